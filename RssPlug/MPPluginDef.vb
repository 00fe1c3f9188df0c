' Declares the messenger plugin entry points with empty bodies, so each method does nothing,
' leaves its ByRef arguments as passed and returns its type's default value.
Option Strict Off
Option Explicit On 
''' <summary>
''' The Boolean functions return False here, and the functions declared without a return type return
''' Object and so give Nothing.
''' </summary>
Public Class MPPluginDef

    Public Function Initialize(ByVal nVersion As Long, ByVal sUserEmail As String, ByVal oMessenger As Object) As Boolean
    End Function

    Public Function Uninitialize()
    End Function

    Public Function Configure()
    End Function

    Public Function GetPublishInfo(ByRef sPluginName As String, ByRef nCommandCount As Long, ByRef nTagCount As Long) As Boolean
    End Function

    Public Function GetPublishCommandInfo(ByVal nCommandIdx As Long, ByRef sName As String, ByRef sValue As String, ByRef sHelp As String)
    End Function

    Public Function GetPublishTagInfo(ByVal nTagIdx As Long, ByRef sName As String, ByRef sValue As String)
    End Function

    Public Overloads Function ParseCommand(ByVal sCommand As String, ByVal sCommandArg As String, ByVal oConversationWnd As Object, ByRef sResult As String) As Boolean
    End Function

    Public Overloads Function ParseTag(ByVal sTag As String, ByVal oConversationWnd As Object, ByRef sResult As String) As Boolean
    End Function

    Public Overloads Function ReceiveNotify(ByVal sNotifyCode As String, ByVal sText As String, _
ByVal sContactName As String, ByVal oConversationWnd As Object, _
ByRef sTextToSend As String) As Boolean
    End Function
End Class

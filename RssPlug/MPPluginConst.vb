Option Strict Off
Option Explicit On 
Imports System.Runtime.InteropServices

'This holds general functions and Messenger-Interface constants
Module MPPluginConst
#Region " Messenger-Interface Constants "
    Public Const nCCNotify As Integer = 18
    Public Const nCCColor As Integer = 3
    Public Const nCCBold As Integer = 2
    Public Const nCCItalic As Integer = 5
    Public Const nCCUnderline As Integer = 31
    Public Const nCCStrikeout As Integer = 6
    Public Const nCCReset As Integer = 15
    Public Const nCCNoIcon As Integer = 8
    Public Const sCCMeStart As String = "«I "
    Public Const sCCMeEnd As String = "»"
    Public Const sMessengerServiceName As String = ".NET Messenger Service"
    Public Const sMessengerServiceID As String = "{9b017612-c9f1-11d2-8d9f-0000f875c541}"
#End Region
    ''' <summary>
    ''' Sending to this handle broadcasts to every top-level window, so no specific receiving window
    ''' is needed.
    ''' </summary>
    Private Const HWND_BROADCAST As Integer = &HFFFF&
    ''' <summary>
    ''' Each string field holds either a pinned string address cast to Integer or 0 for an absent
    ''' value.
    ''' </summary>
    Private Structure MPL_TOAST_INFO
        Public sTitle As Integer
        Public sMessage As Integer
        Public sProgram As Integer
        Public sSoundFile As Integer
        Public nReserved As Integer
    End Structure

    ''' <summary>
    ''' Pins each non-empty string and packs its address into the record, then pins the record and
    ''' broadcasts its address as wParam. Every handle it allocated is freed afterwards, and the
    ''' function returns True whatever the receivers answer.
    ''' </summary>
    Public Function DisplayToast(ByVal sMessage As String, ByVal sTitle As String, ByVal sProgram As String, ByVal bPlaySound As Boolean) As Boolean

        'make sure that the message is not too long
        If sMessage.Length > 255 Then sMessage = sMessage.Substring(0, 255)

        Dim clsToast As MPL_TOAST_INFO
        Dim nMsg As Integer
        Dim nRetVal As Integer

        Dim hToast As GCHandle
        Dim hProgram As GCHandle
        Dim hTitle As GCHandle
        Dim hMessage As GCHandle

        ' An empty string is sent as 0 and never pinned, and that 0 later marks which handles need
        ' freeing.
        If sTitle.Length < 1 Then
            clsToast.sTitle = 0
        Else
            hTitle = GCHandle.Alloc(sTitle, GCHandleType.Pinned)
            clsToast.sTitle = CInt(hTitle.AddrOfPinnedObject)
        End If

        If sProgram.Length < 1 Then
            clsToast.sProgram = 0
        Else
            hProgram = GCHandle.Alloc(sProgram, GCHandleType.Pinned)
            clsToast.sProgram = CInt(hProgram.AddrOfPinnedObject)
        End If

        If sMessage.Length < 1 Then
            clsToast.sMessage = 0
        Else
            hMessage = GCHandle.Alloc(sMessage, GCHandleType.Pinned)
            clsToast.sMessage = CInt(hMessage.AddrOfPinnedObject)
        End If

        ' A True bPlaySound stores -1 in the sound field, and False stores 0.
        If bPlaySound Then clsToast.sSoundFile = -1 Else clsToast.sSoundFile = 0

        ' RegisterWindowMessage gives the same number for the same name in every process, which is
        ' how receivers recognise this message.
        nMsg = RegisterWindowMessage("MessengerPlus_DisplayToast")
        hToast = GCHandle.Alloc(clsToast, GCHandleType.Pinned)
        nRetVal = SendMessage(HWND_BROADCAST, nMsg, CInt(hToast.AddrOfPinnedObject), 1)

        ' The handles are freed only after SendMessage returns, because the receivers read the
        ' pinned memory while the call is still in progress.
        If Not clsToast.sTitle = 0 Then hTitle.Free()
        If Not clsToast.sProgram = 0 Then hProgram.Free()
        If Not clsToast.sMessage = 0 Then hMessage.Free()
        hToast.Free()

        Return True
    End Function

    ''' <summary>
    ''' Pins the name and broadcasts its address the same way DisplayToast does, returning True only
    ''' when SendMessage returns a non-zero value.
    ''' </summary>
    Public Function SetNewName(ByVal sName As String) As Boolean

        Dim hName As GCHandle = GCHandle.Alloc(sName, GCHandleType.Pinned)
        Dim nMsg As Long
        Dim nRetVal As Long

        nMsg = RegisterWindowMessage("MessengerPlus_SetName")
        nRetVal = SendMessage(HWND_BROADCAST, nMsg, CInt(hName.AddrOfPinnedObject), 1)
        hName.Free()

        If nRetVal = 0 Then
            Return False
        Else
            Return True
        End If

    End Function

    Private Declare Function RegisterWindowMessage Lib "user32" Alias _
        "RegisterWindowMessageA" (ByVal lpString As String) As Integer

    ''' <summary>
    ''' Pointer-sized parameters are declared as 32-bit Integer, matching the CInt casts of the
    ''' pinned addresses.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal nMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer


End Module

' Does the host program's part and no more: it records the plug-in folder where the plug-in looks
' for it, asks what the plug-in publishes, initializes it, then runs each line read on standard
' input on the Windows Forms thread: "configure", or a command starting with /. End of input
' uninitializes the plug-in and ends the program.
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32

Module Host

    Private plugin As RssPlug.Sample

    Sub Main(ByVal args() As String)
        If args.Length <> 1 Then
            Console.WriteLine("Usage: mono HostExample.exe <plug-in folder>")
            Return
        End If
        IO.Directory.CreateDirectory(args(0))
        ' Spelled as Sample.RegistryRestore spells it: Mono caches a key's values under its spelling.
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\\Patchou\\MsgPlus2")
        key.SetValue("PluginDir", IO.Path.GetFullPath(args(0)))
        key.Close()

        plugin = New RssPlug.Sample
        Dim pluginName As String = "", commandCount, tagCount As Integer
        plugin.GetPublishInfo(pluginName, commandCount, tagCount)
        Console.WriteLine("Plug-in " & pluginName & ": " & commandCount & " commands, " & tagCount & " tags")
        For i As Integer = 1 To commandCount
            Dim name As String = "", value As String = "", help As String = ""
            plugin.GetPublishCommandInfo(i, name, value, help)
            Console.WriteLine("  /" & value & " " & help & " - " & name)
        Next
        For i As Integer = 1 To tagCount
            Dim name As String = "", value As String = ""
            plugin.GetPublishTagInfo(i, name, value)
            Console.WriteLine("  tag " & value & " - " & name)
        Next
        plugin.Initialize(1, "user@localhost", Nothing)

        Dim input As New Thread(AddressOf ReadInput)
        input.IsBackground = True
        input.Start()
        Application.Run()
    End Sub

    Private Sub ReadInput()
        Dim line As String = Console.ReadLine()
        While line IsNot Nothing
            Try
                plugin.Invoke(New Action(Of String)(AddressOf RunLine), line)
            Catch ex As Exception
                Console.WriteLine("The plug-in failed: " & ex.GetBaseException().Message)
            End Try
            line = Console.ReadLine()
        End While
        plugin.Invoke(New MethodInvoker(AddressOf Finish))
    End Sub

    Private Sub RunLine(ByVal line As String)
        line = line.Trim()
        If line = "configure" Then
            plugin.Configure()
        ElseIf line.StartsWith("/") Then
            Dim space As Integer = line.IndexOf(" "c)
            Dim command As String = If(space < 0, line, line.Substring(0, space))
            Dim argument As String = If(space < 0, "", line.Substring(space + 1).Trim())
            Dim result As String = ""
            Dim handled As Boolean = plugin.ParseCommand(command, argument, Nothing, result)
            Console.WriteLine(command & If(handled, " handled", " not handled"))
        ElseIf line <> "" Then
            Console.WriteLine("Type configure, a command starting with /, or end the input.")
        End If
    End Sub

    Private Sub Finish()
        plugin.Uninitialize()
        Console.WriteLine("Uninitialized; configuration saved in " & RssPlug.Sample.configure_path)
        Application.ExitThread()
    End Sub

End Module

' Stand-in for Visual Basic's Shell, whose Mono run-time runs a .bat file itself and fails. Compiled
' only where the OS is not Windows. As Windows does, it hands the batch file to cmd.exe in
' Environment.SystemDirectory (here the stand-in cmd.exe), hidden, and waits when asked to.
Module ShellStandIn
    Public Function Shell(ByVal PathName As String, ByVal Style As AppWinStyle, ByVal Wait As Boolean) As Integer
        ' Process.Start does not follow MONO_IOMAP, so the path of cmd.exe gets this system's separator.
        Dim cmd As String = (Environment.SystemDirectory & "\cmd.exe").Replace("\"c, IO.Path.DirectorySeparatorChar)
        Dim info As New ProcessStartInfo(cmd, "/c """ & PathName & """")
        info.UseShellExecute = False
        info.CreateNoWindow = (Style = AppWinStyle.Hide)
        Using pro As Process = Process.Start(info)
            If Wait Then
                pro.WaitForExit()
                Return 0
            End If
            Return pro.Id
        End Using
    End Function
End Module

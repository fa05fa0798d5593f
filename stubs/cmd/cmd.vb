' Stand-in for Windows' cmd.exe, to be installed where the console looks for it
' (Environment.SystemDirectory & "\cmd.exe"; under Mono with MONO_IOMAP=all that is /cmd.exe).
' Run as "cmd.exe /c FILE", it changes nothing on the system: it appends each line of FILE to
' cmd.log in FILE's folder.
Module Cmd
    Function Main(ByVal args() As String) As Integer
        If args.Length <> 2 OrElse Not String.Equals(args(0), "/c", StringComparison.OrdinalIgnoreCase) Then
            Console.Error.WriteLine("usage: cmd.exe /c FILE")
            Return 1
        End If
        Dim batch As String = args(1).Replace("\"c, IO.Path.DirectorySeparatorChar)
        IO.File.AppendAllLines(IO.Path.Combine(IO.Path.GetDirectoryName(batch), "cmd.log"), IO.File.ReadAllLines(batch))
        Return 0
    End Function
End Module

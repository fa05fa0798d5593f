Imports System.Reflection
Imports System.Runtime.InteropServices

''' <summary>
''' Runs the console in the test process as the program does: from the program's folder (the test
''' output, where the build puts QzSafe.exe, QzSafe.ini and the stand-ins), started through
''' My.Application, with its message boxes and folder dialogs answered.
''' </summary>
Module Harness
    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory

    ' Mono's Application.StartupPath follows the process's first argument, which here is the test
    ' host's; this points it at QzSafe.exe in the test output.
    <DllImport("__Internal")>
    Private Function mono_runtime_set_main_args(ByVal argc As Integer, ByVal argv() As String) As Integer
    End Function

    Private Class Program
        Inherits Global.服务器安全管理工具.My.MyApplication

        Function CreateMainForm() As QzSafe
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    Function Settings(Optional ByVal allDisk As String = "True", Optional ByVal lstV As String = "", Optional ByVal backFile As String = "True") As String
        Return String.Join(vbCrLf, "[WebSafe]", "fileSize=4096", "Filter=asp,php", "AllDisk=" & allDisk, "lstV=" & lstV, "WriteLog=True", "BackFile=" & backFile)
    End Function

    ''' <summary>
    ''' A fresh program folder: these settings, QzSafeService installed and stopped, empty dat, Log
    ''' and back folders, and the stand-in cmd.exe where the console looks for it.
    ''' </summary>
    Sub Reset(Optional ByVal ini As String = Nothing)
        mono_runtime_set_main_args(1, {Path.Combine(Folder, "QzSafe.exe")})
        File.WriteAllText(Path.Combine(Folder, "QzSafe.ini"), If(ini, Settings()))
        File.WriteAllText(Path.Combine(Folder, "services.txt"), "QzSafeService=Stopped")
        For Each name In {"dat", "Log", "back"}
            If Directory.Exists(Path.Combine(Folder, name)) Then
                Directory.Delete(Path.Combine(Folder, name), True)
            End If
            Directory.CreateDirectory(Path.Combine(Folder, name))
        Next
        File.Copy(Path.Combine(Folder, "cmd.exe"), Environment.SystemDirectory & "\cmd.exe", True)
    End Sub

    Function IniLines() As String()
        Return File.ReadAllLines(Path.Combine(Folder, "QzSafe.ini"))
    End Function

    Sub AddKeys(ByVal ParamArray keys() As String)
        Using form As New FormAddCode
            form.Show()
            For Each key In keys
                form.txt_code.Text = key
                form.btn_add.PerformClick()
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Starts the console as My.Application does: its main form, shown, so that Load runs.
    ''' </summary>
    Function StartConsole() As QzSafe
        Dim console As QzSafe = New Program().CreateMainForm()
        console.Show()
        Application.DoEvents()
        Return console
    End Function

    ''' <summary>
    ''' Reset with these settings and the key "eval(", then StartConsole.
    ''' </summary>
    Function StartWithAKey(Optional ByVal ini As String = Nothing) As QzSafe
        Reset(ini)
        AddKeys("eval(")
        Return StartConsole()
    End Function

    ''' <summary>
    ''' Runs act, confirming each modal dialog it opens: the text of each message box, or the title
    ''' of each other dialog, is returned in order. A folder dialog answers with its SelectedPath.
    ''' </summary>
    Function Answering(ByVal act As Action) As List(Of String)
        Dim said As New List(Of String)
        Using answer As New Timer With {.Interval = 50}
            AddHandler answer.Tick,
                Sub()
                    For Each open As Form In Application.OpenForms
                        If open.Modal Then
                            Dim text As FieldInfo = open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                            said.Add(If(text Is Nothing, open.Text, CStr(text.GetValue(open))))
                            CType(open.AcceptButton, Button).PerformClick()
                            Exit For
                        End If
                    Next
                End Sub
            answer.Start()
            act()
        End Using
        Return said
    End Function

    ''' <summary>
    ''' Lets the console's timers run for a while.
    ''' </summary>
    Sub Pump(ByVal milliseconds As Integer)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        Do While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' A new empty folder under the system's temporary folder.
    ''' </summary>
    Function NewFolder(ByVal name As String) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "qzsafe-tests", name)
        If Directory.Exists(dir) Then
            Directory.Delete(dir, True)
        End If
        Directory.CreateDirectory(dir)
        Return dir
    End Function
End Module

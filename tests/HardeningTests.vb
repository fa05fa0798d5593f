Public Class HardeningTests
    Private ReadOnly CmdLog As String = Path.Combine(Folder, "dat", "cmd.log")

    <Fact>
    Public Sub RunsTheCommandsOfTheCheckedOptionsThroughCmd()
        Using console = StartWithAKey()
            console.TabControl1.SelectedTab = console.TabPage3
            console.che445.Checked = True
            console.Chehappy.Checked = True
            console.butsyssafe.PerformClick()
            Assert.Equal({
                "reg add ""HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\NetBT\Parameters"" /v SMBDeviceEnabled /t REG_DWORD /d ""00000000"" /f",
                "reg delete HKCR\CLSID\{06290BD5-48AA-11D2-8432-006008C3FBFC} /f",
                "reg delete HKCR\Scriptlet.TypeLib /f"}, File.ReadAllLines(CmdLog))
            ' The batch file is gone after the run, while cmd.log, written beside it, remains.
            Assert.False(File.Exists(Path.Combine(Folder, "dat", "do.bat")))
            Assert.Equal("系统安全设置已完成。", console.labsys.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SelectAllRunsEveryOptionAndTheProgressReachesItsEnd()
        Using console = StartWithAKey()
            console.TabControl1.SelectedTab = console.TabPage3
            ' CheAll checks every option, so the log holds commands from all of them and the
            ' progress bar reaches its Maximum.
            console.CheAll.Checked = True
            console.butsyssafe.PerformClick()
            Assert.Equal(console.PbarSys.Maximum, console.PbarSys.Value)
            Assert.Equal("100%", console.xitonganquanjindu.Text)
            Dim lines = File.ReadAllLines(CmdLog)
            Assert.Contains("echo y|cacls %SystemRoot%\system32\sethc.exe /D Everyone /E", lines)
            Assert.Contains("net start mysql", lines)
            Assert.Contains("del %SystemRoot%\MEMORY.DMP /s /q /f", lines)
            ' Unchecking CheAll clears the options again, as three of them show.
            console.CheAll.Checked = False
            Assert.False(console.cheUDF.Checked Or console.CheSet.Checked Or console.cheSata.Checked)
        End Using
    End Sub
End Class

Imports Microsoft.Win32

Public Class StartTests
    <Fact>
    Public Sub StartsWithTheSettingsFileAndTheRegistryPort()
        Dim sites As String = NewFolder("start")
        ' BackFile=False and AllDisk=False with two folders, so that each setting can be seen in
        ' the controls.
        Reset(Settings(allDisk:="False", lstV:=sites & "/a||" & sites & "/b", backFile:="False"))
        ' The console shows this value of the Tds key as its port.
        Registry.SetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\Terminal Server\Wds\rdpwd\Tds\tcp", "PortNumber", 3391, RegistryValueKind.DWord)
        Dim console As QzSafe = Nothing
        ' No keys were added, so the start shows the refusal message, which Answering confirms.
        Dim said = Answering(Sub() console = StartConsole())
        Using console
            Assert.Equal({"您还未添加关键字，禁止使用WEB防火墙功能"}, said)
            Assert.Equal("4096", console.txt_macSize.Text)
            Assert.Equal("asp,php", console.TextFilter.Text)
            Assert.False(console.chk_AllDisk.Checked)
            Assert.True(console.btn_addmca.Enabled)
            Assert.Equal({sites & "/a", sites & "/b"}, console.lstV.Items.Cast(Of ListViewItem).Select(Function(item) item.Text))
            Assert.True(console.CheSafe_Log.Checked)
            Assert.False(console.CheBack.Checked)
            Assert.Equal("3391", console.T_Port.Text)
            Pump(1500)
            Assert.Equal("服务状态：已停止", console.lab_ServiceState.Text)
        End Using
    End Sub

    <Fact>
    Public Sub StopsBeforeTheSettingsWithoutCmdExe()
        Reset()
        AddKeys("eval(")
        File.Delete(Environment.SystemDirectory & "\cmd.exe")
        Dim console As QzSafe = Nothing
        Dim said = Answering(Sub() console = StartConsole())
        Using console
            Assert.Equal({"对不起，系统需要cmd.exe文件才能操作"}, said)
            ' The filter box stays empty, which shows the settings were never loaded.
            Assert.Equal("", console.TextFilter.Text)
        End Using
    End Sub
End Class

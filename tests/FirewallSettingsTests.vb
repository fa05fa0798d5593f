''' <summary>
''' Checks how the console saves its web firewall settings to QzSafe.ini. Each test starts from the
''' Harness settings (Filter=asp,php, fileSize=4096, AllDisk=True, WriteLog and BackFile True) and
''' the key "eval(". It then changes controls and reads the file's lines back. The save button
''' writes the filter and the size together, while each checkbox writes its value as soon as it
''' changes, with no button pressed.
''' </summary>
Public Class FirewallSettingsTests
    <Fact>
    Public Sub SavesTheFileTypesAndSize()
        Using console = StartWithAKey()
            console.TextFilter.Text = "asp,aspx,jsp"
            console.txt_macSize.Text = "2048"
            Dim said = Answering(Sub() console.ButChanFilTer.PerformClick())
            ' The success message is the only dialog, since Answering returns the text of each
            ' message box it confirms, in order.
            Assert.Equal({"保存配置成功，您需要重启监控服务及本控制台配置才能生效！"}, said)
            Assert.Contains("Filter=asp,aspx,jsp", IniLines())
            Assert.Contains("fileSize=2048", IniLines())
        End Using
    End Sub

    <Fact>
    Public Sub RefusesASizeThatIsNotANumberAndSavesNothing()
        Using console = StartWithAKey()
            console.TextFilter.Text = "asp,aspx,jsp"
            console.txt_macSize.Text = "2k"
            Dim said = Answering(Sub() console.ButChanFilTer.PerformClick())
            Assert.Equal({"文件大小必须为数字！"}, said)
            ' The values from Settings are still there, so a size that fails the check also stops
            ' the filter from being saved, even though the filter was changed.
            Assert.Contains("Filter=asp,php", IniLines())
            Assert.Contains("fileSize=4096", IniLines())
        End Using
    End Sub

    <Fact>
    Public Sub LogAndBackupSwitchesWriteTrueOrFalse()
        Using console = StartWithAKey()
            ' No button is pressed here: the ini changes as each checkbox changes, as the next
            ' asserts show.
            console.CheSafe_Log.Checked = False
            console.CheBack.Checked = False
            Assert.Contains("WriteLog=False", IniLines())
            Assert.Contains("BackFile=False", IniLines())
            console.CheSafe_Log.Checked = True
            console.CheBack.Checked = True
            Assert.Contains("WriteLog=True", IniLines())
            Assert.Contains("BackFile=True", IniLines())
        End Using
    End Sub

    <Fact>
    Public Sub WholeDiskMonitoringLocksTheFolderListAndWarnsWhenOffWithNoFolder()
        Using console = StartWithAKey()
            ' Settings starts with AllDisk=True, so the folder list is locked from the start.
            Assert.False(console.lstV.Enabled)
            Dim said = Answering(Sub() console.chk_AllDisk.Checked = False)
            Assert.Equal({"提示，您已取消全盘监控，请选择要监控的文件夹。"}, said)
            Assert.Contains("AllDisk=False", IniLines())
            ' Unchecking unlocks the list and both of its buttons, and checking again locks all
            ' three.
            Assert.True(console.lstV.Enabled And console.btn_addmca.Enabled And console.btn_delmca.Enabled)
            console.chk_AllDisk.Checked = True
            Assert.Contains("AllDisk=True", IniLines())
            Assert.False(console.lstV.Enabled Or console.btn_addmca.Enabled Or console.btn_delmca.Enabled)
        End Using
    End Sub
End Class

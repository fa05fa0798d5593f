Public Class ServiceTests
    <Fact>
    Public Sub StartsAndStopsTheServiceAndTheTimerShowsItsStatus()
        Using console = StartWithAKey()
            ' Pumping for 1.5 seconds gives the timer time to tick, so the label catches up before
            ' and after each click.
            Pump(1500)
            console.btn_start.PerformClick()
            Pump(1500)
            Assert.Equal("服务状态：已启动", console.lab_ServiceState.Text)
            Assert.False(console.btn_start.Enabled)
            Assert.True(console.btn_stop.Enabled)
            console.btn_stop.PerformClick()
            Pump(1500)
            Assert.Equal("服务状态：已停止", console.lab_ServiceState.Text)
            Assert.True(console.btn_start.Enabled)
            Assert.False(console.btn_stop.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub RefusesToStartTheServiceOrScanWithoutKeys()
        Reset()
        Dim console As QzSafe = Nothing
        ' Without keys, the console shows a message as it starts, so starting also runs inside
        ' Answering.
        Answering(Sub() console = StartConsole())
        Using console
            console.txt_SearchFloder.Text = NewFolder("nokeys")
            Dim said = Answering(Sub()
                                     console.btn_start.PerformClick()
                                     console.TabControl1.SelectedTab = console.TabPage4
                                     console.SafeBut.PerformClick()
                                 End Sub)
            ' Both the start button and the scan answer with the same refusal, and neither the
            ' service nor the scan starts.
            Assert.Equal({"您还未添加关键字，禁止使用WEB防火墙功能", "您还未添加关键字，禁止使用WEB防火墙功能"}, said)
            Pump(1500)
            Assert.Equal("服务状态：已停止", console.lab_ServiceState.Text)
            Assert.Equal("开始查杀", console.SafeBut.Text)
        End Using
    End Sub
End Class

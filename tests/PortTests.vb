Imports Microsoft.Win32

Public Class PortTests
    ''' <summary>
    ''' The port is kept in both of these registry keys, and the tests read and set them directly as
    ''' DWORD values.
    ''' </summary>
    Private Const Tds As String = "HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\Terminal Server\Wds\rdpwd\Tds\tcp"
    Private Const RdpTcp As String = "HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\Terminal Server\WinStations\RDP-Tcp"

    <Fact>
    Public Sub WritesThePortToBothKeysAndShowsItAtTheNextStart()
        Using console = StartWithAKey()
            console.TabControl1.SelectedTab = console.TabPage2
            console.T_Port.Text = "65535"
            Assert.Equal({"恭喜，设置成功！"}, Answering(Sub() console.setServerValue.PerformClick()))
        End Using
        ' Checked after the console is disposed: clicking the button wrote the port as a number,
        ' not as text.
        Assert.Equal(65535, Registry.GetValue(Tds, "PortNumber", Nothing))
        Assert.Equal(65535, Registry.GetValue(RdpTcp, "PortNumber", Nothing))
        ' StartConsole without Reset keeps the registry, so the new console shows the port it
        ' reads back.
        Using console = StartConsole()
            Assert.Equal("65535", console.T_Port.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RefusesAPortOutsideOneTo65535OrNotAWholeNumber()
        ' Seeding a known port shows that a refused input leaves both keys alone.
        Registry.SetValue(Tds, "PortNumber", 3389, RegistryValueKind.DWord)
        Registry.SetValue(RdpTcp, "PortNumber", 3389, RegistryValueKind.DWord)
        Using console = StartWithAKey()
            console.TabControl1.SelectedTab = console.TabPage2
            ' Zero and 65536 fall just outside 1 to 65535, while "33.9" and "rdp" are not whole
            ' numbers, and each of them gets the same message.
            For Each port In {"0", "65536", "33.9", "rdp"}
                console.T_Port.Text = port
                Assert.Equal({"远程桌面端口号必须为数字"}, Answering(Sub() console.setServerValue.PerformClick()))
            Next
        End Using
        Assert.Equal(3389, Registry.GetValue(Tds, "PortNumber", Nothing))
        Assert.Equal(3389, Registry.GetValue(RdpTcp, "PortNumber", Nothing))
    End Sub
End Class

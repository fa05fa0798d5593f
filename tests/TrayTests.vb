Imports System.Reflection

Public Class TrayTests
    ''' <summary>
    ''' Minimising needs a window manager on the display, which the tests run without.
    ''' </summary>
    <Fact>
    Public Sub TheTrayMenuHidesShowsAndExits()
        Using console = StartWithAKey()
            console.隐藏程序ToolStripMenuItem.PerformClick()
            Assert.False(console.Visible)
            console.显示程序ToolStripMenuItem.PerformClick()
            Assert.True(console.Visible)
            console.退出程序ToolStripMenuItem1.PerformClick()
            Assert.True(console.IsDisposed)
        End Using
    End Sub

    ''' <summary>
    ''' Mono here cannot hand a URL to a browser, so each click is seen as the failed start of the
    ''' maker's site.
    ''' </summary>
    <Fact>
    Public Sub TheLinkAndTheBannerOpenTheMakersSite()
        Using console = StartWithAKey()
            console.TabControl1.SelectedTab = console.TabPage5
            Dim link = Assert.Throws(Of TargetInvocationException)(
                Sub() GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(console.LinkLabel1, {New LinkLabelLinkClickedEventArgs(console.LinkLabel1.Links(0))}))
            Dim banner = Assert.Throws(Of TargetInvocationException)(
                Sub() GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(console.PictureBox1, {EventArgs.Empty}))
            For Each click In {link, banner}
                Assert.IsType(Of ComponentModel.Win32Exception)(click.InnerException)
                Assert.Contains("Process.Start", click.InnerException.StackTrace)
            Next
        End Using
    End Sub
End Class

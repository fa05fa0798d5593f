''' <summary>
''' Checks the list of monitored folders, which is shown in lstV and saved to QzSafe.ini as one lstV
''' line joined by "||". Each test starts with whole-disk monitoring off and one folder listed. It
''' picks folders through a folder dialog that Answering confirms, then compares both the list and
''' the ini.
''' </summary>
Public Class FolderTests
    ''' <summary>
    ''' Sets the path that the folder dialog will return, then clicks add. The result holds the
    ''' dialog's title followed by the text of any message box.
    ''' </summary>
    Private Function Choose(ByVal console As QzSafe, ByVal folder As String) As List(Of String)
        console.fbd_mcalist.SelectedPath = folder
        Return Answering(Sub() console.btn_addmca.PerformClick())
    End Function

    Private Function Listed(ByVal console As QzSafe) As IEnumerable(Of String)
        Return console.lstV.Items.Cast(Of ListViewItem).Select(Function(item) item.Text)
    End Function

    <Fact>
    Public Sub AddsChosenFoldersAndDeletesTheSelectedOne()
        Dim web As String = NewFolder("web")
        Directory.CreateDirectory(web & "/site1")
        Directory.CreateDirectory(web & "/site2")
        Using console = StartWithAKey(Settings(allDisk:="False", lstV:=web & "/site1"))
            Choose(console, web & "/site2")
            Assert.Equal({web & "/site1", web & "/site2"}, Listed(console))
            Assert.Contains("lstV=" & web & "/site1||" & web & "/site2", IniLines())
            console.lstV.Items(0).Selected = True
            console.btn_delmca.PerformClick()
            Assert.Equal({web & "/site2"}, Listed(console))
            Assert.Contains("lstV=" & web & "/site2", IniLines())
        End Using
    End Sub

    <Fact>
    Public Sub RefusesARepeatAParentAChildAndADeleteWithNothingSelected()
        Dim web As String = NewFolder("nested")
        Directory.CreateDirectory(web & "/site1/images")
        Using console = StartWithAKey(Settings(allDisk:="False", lstV:=web & "/site1"))
            ' The same folder and its parent give one message, and a child of a listed folder
            ' gives another. Each refusal leaves the list and the ini as they were.
            Assert.Equal({"Browse For Folder", "错误，路径已经存在或有已包子目录包含！"}, Choose(console, web & "/site1"))
            Assert.Equal({"Browse For Folder", "错误，路径已经存在或有已包子目录包含！"}, Choose(console, web))
            Assert.Equal({"Browse For Folder", "错误，该目录已有父目录添加在监控列表！"}, Choose(console, web & "/site1/images"))
            ' With no item selected, delete shows its message and opens no folder dialog.
            Assert.Equal({"错误，未选择要删除的路径！"}, Answering(Sub() console.btn_delmca.PerformClick()))
            Assert.Equal({web & "/site1"}, Listed(console))
            Assert.Contains("lstV=" & web & "/site1", IniLines())
        End Using
    End Sub
End Class

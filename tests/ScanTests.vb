''' <summary>
''' Runs a scan of one folder with the keys "WScript.Shell" and "eval(" and the Harness settings
''' (types asp and php, size 4096, backup and logging on). It then checks the log box, the deleted
''' files, the backups in back and the log in Log.
''' </summary>
Public Class ScanTests
    <Fact>
    Public Sub ListsBacksUpDeletesAndLogsTheFilesOfListedTypesThatHoldAKey()
        Dim site As String = NewFolder("scan")
        Directory.CreateDirectory(site & "/upload")
        File.WriteAllText(site & "/shell.asp", "<%" & vbCrLf & "Set o = CreateObject(""WScript.Shell"")" & vbCrLf & "%>")
        File.WriteAllText(site & "/upload/x.php", "<?php eval($_POST[1]); ?>")
        ' This file holds a key but is not an asp or php file, so it stays.
        File.WriteAllText(site & "/notes.txt", "WScript.Shell")
        ' This file holds a key and has a listed type. Only its size, above the fileSize=4096 of
        ' Settings, keeps it out of the results.
        File.WriteAllText(site & "/big.php", "eval(" & New String(" "c, 5000))
        ' This file has a listed type but holds no key, so it stays.
        File.WriteAllText(site & "/index.php", "<?php echo 1; ?>")
        Reset()
        AddKeys("WScript.Shell", "eval(")
        Using console = StartConsole()
            console.TabControl1.SelectedTab = console.TabPage4
            console.fbd_search.SelectedPath = site
            ' The browse button opens the folder dialog, which answers with
            ' fbd_search.SelectedPath before the scan runs, so the dialog title comes first.
            Dim said = Answering(Sub()
                                     console.btn_search.PerformClick()
                                     console.SafeBut.PerformClick()
                                 End Sub)
            Assert.Equal({"Browse For Folder", "扫描完成。"}, said)
            ' Found files are reported in the order shown, each on a line ending in vbCrLf.
            Assert.Equal("发现木马：" & site & "/shell.asp" & vbCrLf & "发现木马：" & site & "/upload/x.php" & vbCrLf, console.GroupLog.Text)
            Assert.False(File.Exists(site & "/shell.asp"))
            Assert.False(File.Exists(site & "/upload/x.php"))
            Assert.True(File.Exists(site & "/notes.txt") And File.Exists(site & "/big.php") And File.Exists(site & "/index.php"))
            Dim backups = Directory.GetFiles(Path.Combine(Folder, "back"))
            Assert.Equal(2, backups.Length)
            ' A backup's name ends in "_" plus the file's name and ".bak", and the backup keeps
            ' the file's content.
            Assert.Equal("<?php eval($_POST[1]); ?>", File.ReadAllText(Assert.Single(backups, Function(f) f.EndsWith("_x.php.bak"))))
            Assert.Contains("删除文件：" & site & "/shell.asp", File.ReadAllText(Directory.GetFiles(Path.Combine(Folder, "Log")).Single()))
            Assert.Equal("开始查杀", console.SafeBut.Text)
        End Using
    End Sub
End Class

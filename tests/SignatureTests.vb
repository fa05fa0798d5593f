''' <summary>
''' Drives FormAddCode, opened from the console, and checks both its list and the console's
''' GetKeyStr, which joins the keys in dat\codes.dat with "&amp;mykeysplit".
''' </summary>
Public Class SignatureTests
    Private Function OpenSignatures(ByVal console As QzSafe) As FormAddCode
        ' The menu click opens the form without blocking, so the form can be found among the open
        ' forms.
        console.AddCodes.PerformClick()
        Return Application.OpenForms.OfType(Of FormAddCode).Single()
    End Function

    <Fact>
    Public Sub AddsKeysAndDeletesTheSelectedOne()
        Using console = StartWithAKey(), codes = OpenSignatures(console)
            Assert.Equal({"eval("}, codes.lst_codes.Items.Cast(Of String))
            For Each key In {"WScript.Shell", "cmd.exe /c"}
                codes.txt_code.Text = key
                codes.btn_add.PerformClick()
            Next
            ' The newest key comes first: "cmd.exe /c", then "WScript.Shell", then the "eval("
            ' that StartWithAKey added.
            Assert.Equal("cmd.exe /c&mykeysplitWScript.Shell&mykeyspliteval(", console.GetKeyStr())
            codes.lst_codes.SelectedItem = "WScript.Shell"
            codes.btn_del.PerformClick()
            Assert.Equal({"cmd.exe /c", "eval("}, codes.lst_codes.Items.Cast(Of String))
            Assert.Equal("cmd.exe /c&mykeyspliteval(", console.GetKeyStr())
        End Using
    End Sub

    <Fact>
    Public Sub RefusesAnEmptyKeyAndADeleteWithNothingSelected()
        Using console = StartWithAKey(), codes = OpenSignatures(console)
            Dim said = Answering(Sub()
                                     codes.txt_code.Text = ""
                                     codes.btn_add.PerformClick()
                                     codes.btn_del.PerformClick()
                                 End Sub)
            ' Neither refusal touches the database, so only "eval(" is left.
            Assert.Equal({"特征码不能为空！", "错误，未选择要删除的特征码！"}, said)
            Assert.Equal("eval(", console.GetKeyStr())
        End Using
    End Sub
End Class

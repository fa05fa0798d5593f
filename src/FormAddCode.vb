Imports System.Data.OleDb
''' <summary>
''' Manages the signatures in the keys table (column keycodes) of dat\codes.dat: lists them, adds
''' the typed key and deletes the selected one. The console reads the keys only when it starts.
''' </summary>
Public Class FormAddCode

    ''' <summary>
    ''' Runs one statement on dat\codes.dat, with the connection string of GetKeyStr and the key
    ''' passed as the parameter @keycodes.
    ''' </summary>
    Private Sub ExecSql(ByVal Sqlstr As String, ByVal keycodes As String)
        Dim conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\codes.dat;Persist Security Info=true")
        Dim cmd As New OleDbCommand(Sqlstr, conn)
        cmd.Parameters.AddWithValue("@keycodes", keycodes)
        conn.Open()
        cmd.ExecuteNonQuery()
        conn.Close()
    End Sub

    Private Sub LoadCodes()
        lst_codes.Items.Clear()
        Dim keystr As String = QzSafe.GetKeyStr()
        If keystr <> "" Then
            lst_codes.Items.AddRange(Split(keystr, "&mykeysplit"))
        End If
    End Sub

    Private Sub FormAddCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadCodes()
    End Sub

    Private Sub btn_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_add.Click
        If txt_code.Text = "" Then
            MsgBox("特征码不能为空！")
            Exit Sub
        End If
        ExecSql("insert into keys (keycodes) values (@keycodes)", txt_code.Text)
        txt_code.Text = ""
        LoadCodes()
    End Sub

    Private Sub btn_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del.Click
        If lst_codes.SelectedIndex < 0 Then
            MsgBox("错误，未选择要删除的特征码！")
            Exit Sub
        End If
        ExecSql("delete from keys where keycodes = @keycodes", lst_codes.SelectedItem)
        LoadCodes()
    End Sub
End Class

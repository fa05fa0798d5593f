<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAddCode
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lst_codes = New System.Windows.Forms.ListBox()
        Me.txt_code = New System.Windows.Forms.TextBox()
        Me.btn_add = New System.Windows.Forms.Button()
        Me.btn_del = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lst_codes
        '
        Me.lst_codes.FormattingEnabled = True
        Me.lst_codes.ItemHeight = 12
        Me.lst_codes.Location = New System.Drawing.Point(12, 12)
        Me.lst_codes.Name = "lst_codes"
        Me.lst_codes.Size = New System.Drawing.Size(360, 196)
        Me.lst_codes.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 223)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "特征码："
        '
        'txt_code
        '
        Me.txt_code.Location = New System.Drawing.Point(69, 220)
        Me.txt_code.Name = "txt_code"
        Me.txt_code.Size = New System.Drawing.Size(141, 21)
        Me.txt_code.TabIndex = 2
        '
        'btn_add
        '
        Me.btn_add.Location = New System.Drawing.Point(216, 218)
        Me.btn_add.Name = "btn_add"
        Me.btn_add.Size = New System.Drawing.Size(75, 23)
        Me.btn_add.TabIndex = 3
        Me.btn_add.Text = "添加"
        Me.btn_add.UseVisualStyleBackColor = True
        '
        'btn_del
        '
        Me.btn_del.Location = New System.Drawing.Point(297, 218)
        Me.btn_del.Name = "btn_del"
        Me.btn_del.Size = New System.Drawing.Size(75, 23)
        Me.btn_del.TabIndex = 4
        Me.btn_del.Text = "删除"
        Me.btn_del.UseVisualStyleBackColor = True
        '
        'FormAddCode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 253)
        Me.Controls.Add(Me.lst_codes)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txt_code)
        Me.Controls.Add(Me.btn_add)
        Me.Controls.Add(Me.btn_del)
        Me.MaximizeBox = False
        Me.Name = "FormAddCode"
        Me.Text = "特征码管理"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lst_codes As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_code As System.Windows.Forms.TextBox
    Friend WithEvents btn_add As System.Windows.Forms.Button
    Friend WithEvents btn_del As System.Windows.Forms.Button
End Class

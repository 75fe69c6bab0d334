<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSQL
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtSEND = New System.Windows.Forms.TextBox
        Me.btnSEND = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.txtRET = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'txtSEND
        '
        Me.txtSEND.Location = New System.Drawing.Point(13, 13)
        Me.txtSEND.MaxLength = 655350
        Me.txtSEND.Multiline = True
        Me.txtSEND.Name = "txtSEND"
        Me.txtSEND.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSEND.Size = New System.Drawing.Size(639, 303)
        Me.txtSEND.TabIndex = 0
        '
        'btnSEND
        '
        Me.btnSEND.Location = New System.Drawing.Point(479, 327)
        Me.btnSEND.Name = "btnSEND"
        Me.btnSEND.Size = New System.Drawing.Size(75, 23)
        Me.btnSEND.TabIndex = 1
        Me.btnSEND.Text = "SQL送信"
        Me.btnSEND.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(576, 327)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'txtRET
        '
        Me.txtRET.Location = New System.Drawing.Point(13, 363)
        Me.txtRET.Multiline = True
        Me.txtRET.Name = "txtRET"
        Me.txtRET.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRET.Size = New System.Drawing.Size(639, 157)
        Me.txtRET.TabIndex = 3
        '
        'frmSQL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(664, 532)
        Me.Controls.Add(Me.txtRET)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSEND)
        Me.Controls.Add(Me.txtSEND)
        Me.Name = "frmSQL"
        Me.Text = "SQL送信フォーム"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSEND As System.Windows.Forms.TextBox
    Friend WithEvents btnSEND As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtRET As System.Windows.Forms.TextBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImport
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFilePath = New System.Windows.Forms.TextBox()
        Me.btnFile = New System.Windows.Forms.Button()
        Me.btnEXEC = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblNow = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblFin = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbD = New System.Windows.Forms.RadioButton()
        Me.rbK = New System.Windows.Forms.RadioButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(12, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(194, 15)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "****ファイルを取り込みます。"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(312, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "登録した原価データと、新規に追加したデータはそのまま残ります。"
        '
        'txtFilePath
        '
        Me.txtFilePath.Location = New System.Drawing.Point(12, 77)
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.Size = New System.Drawing.Size(354, 19)
        Me.txtFilePath.TabIndex = 2
        '
        'btnFile
        '
        Me.btnFile.Location = New System.Drawing.Point(262, 102)
        Me.btnFile.Name = "btnFile"
        Me.btnFile.Size = New System.Drawing.Size(104, 23)
        Me.btnFile.TabIndex = 3
        Me.btnFile.Text = "ファイル参照"
        Me.btnFile.UseVisualStyleBackColor = True
        '
        'btnEXEC
        '
        Me.btnEXEC.Location = New System.Drawing.Point(138, 133)
        Me.btnEXEC.Name = "btnEXEC"
        Me.btnEXEC.Size = New System.Drawing.Size(104, 23)
        Me.btnEXEC.TabIndex = 4
        Me.btnEXEC.Text = "取り込み実行"
        Me.btnEXEC.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(262, 220)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(104, 23)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "閉じる"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(15, 191)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(354, 23)
        Me.ProgressBar1.TabIndex = 6
        '
        'lblNow
        '
        Me.lblNow.AutoSize = True
        Me.lblNow.Location = New System.Drawing.Point(33, 221)
        Me.lblNow.Name = "lblNow"
        Me.lblNow.Size = New System.Drawing.Size(35, 12)
        Me.lblNow.TabIndex = 7
        Me.lblNow.Text = "-----"
        Me.lblNow.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(74, 221)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(11, 12)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "/"
        '
        'lblFin
        '
        Me.lblFin.AutoSize = True
        Me.lblFin.Location = New System.Drawing.Point(91, 221)
        Me.lblFin.Name = "lblFin"
        Me.lblFin.Size = New System.Drawing.Size(41, 12)
        Me.lblFin.TabIndex = 9
        Me.lblFin.Text = "------"
        Me.lblFin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "pt2"
        Me.OpenFileDialog1.Filter = "e-sys読み込み可能ファイル|*.pts|すべてのファイル|*.*"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(354, 12)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "最初からあるデータを上書きしたデータは、元に戻りますのでご注意ください。"
        '
        'rbD
        '
        Me.rbD.AutoSize = True
        Me.rbD.Checked = True
        Me.rbD.Location = New System.Drawing.Point(15, 124)
        Me.rbD.Name = "rbD"
        Me.rbD.Size = New System.Drawing.Size(99, 16)
        Me.rbD.TabIndex = 11
        Me.rbD.TabStop = True
        Me.rbD.Text = "電気工事データ"
        Me.rbD.UseVisualStyleBackColor = True
        '
        'rbK
        '
        Me.rbK.AutoSize = True
        Me.rbK.Location = New System.Drawing.Point(15, 149)
        Me.rbK.Name = "rbK"
        Me.rbK.Size = New System.Drawing.Size(99, 16)
        Me.rbK.TabIndex = 12
        Me.rbK.Text = "解体工事データ"
        Me.rbK.UseVisualStyleBackColor = True
        Me.rbK.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(262, 133)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 23)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "最適化実行"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'frmImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(378, 255)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.rbK)
        Me.Controls.Add(Me.rbD)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblFin)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblNow)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.btnEXEC)
        Me.Controls.Add(Me.btnFile)
        Me.Controls.Add(Me.txtFilePath)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImport"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "****ファイル取り込み処理"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFilePath As System.Windows.Forms.TextBox
    Friend WithEvents btnFile As System.Windows.Forms.Button
    Friend WithEvents btnEXEC As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblNow As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblFin As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rbD As System.Windows.Forms.RadioButton
    Friend WithEvents rbK As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJisha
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNAMAE = New System.Windows.Forms.TextBox
        Me.chkCHK1 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDAIHYO = New System.Windows.Forms.TextBox
        Me.chkCHK2 = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtYUBIN = New System.Windows.Forms.TextBox
        Me.chkCHK3 = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtJUSHO = New System.Windows.Forms.TextBox
        Me.chkCHK4 = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtTEL = New System.Windows.Forms.TextBox
        Me.chkCHK5 = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtFAX = New System.Windows.Forms.TextBox
        Me.chkCHK6 = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtEMAIL = New System.Windows.Forms.TextBox
        Me.chkCHK7 = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtHP = New System.Windows.Forms.TextBox
        Me.chkCHK8 = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtBIKOU1 = New System.Windows.Forms.TextBox
        Me.chkCHK9 = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtBIKOU2 = New System.Windows.Forms.TextBox
        Me.chkCHK10 = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtIMG1 = New System.Windows.Forms.TextBox
        Me.btnImage1 = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtIMG2 = New System.Windows.Forms.TextBox
        Me.btnImage2 = New System.Windows.Forms.Button
        Me.lblAUTONO = New System.Windows.Forms.Label
        Me.btnADD = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "社名(*)"
        '
        'txtNAMAE
        '
        Me.txtNAMAE.MaxLength = 100
        Me.txtNAMAE.Location = New System.Drawing.Point(110, 20)
        Me.txtNAMAE.Name = "txtNAMAE"
        Me.txtNAMAE.Size = New System.Drawing.Size(300, 19)
        Me.txtNAMAE.TabIndex = 1
        '
        'chkCHK1
        '
        Me.chkCHK1.AutoSize = True
        Me.chkCHK1.Location = New System.Drawing.Point(545, 21)
        Me.chkCHK1.Name = "chkCHK1"
        Me.chkCHK1.Size = New System.Drawing.Size(100, 16)
        Me.chkCHK1.TabIndex = 2
        Me.chkCHK1.Text = "表紙に印字"
        Me.chkCHK1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "代表者"
        '
        'txtDAIHYO
        '
        Me.txtDAIHYO.MaxLength = 100
        Me.txtDAIHYO.Location = New System.Drawing.Point(110, 48)
        Me.txtDAIHYO.Name = "txtDAIHYO"
        Me.txtDAIHYO.Size = New System.Drawing.Size(300, 19)
        Me.txtDAIHYO.TabIndex = 4
        '
        'chkCHK2
        '
        Me.chkCHK2.AutoSize = True
        Me.chkCHK2.Location = New System.Drawing.Point(545, 49)
        Me.chkCHK2.Name = "chkCHK2"
        Me.chkCHK2.Size = New System.Drawing.Size(100, 16)
        Me.chkCHK2.TabIndex = 5
        Me.chkCHK2.Text = "表紙に印字"
        Me.chkCHK2.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "郵便番号"
        '
        'txtYUBIN
        '
        Me.txtYUBIN.MaxLength = 100
        Me.txtYUBIN.Location = New System.Drawing.Point(110, 76)
        Me.txtYUBIN.Name = "txtYUBIN"
        Me.txtYUBIN.Size = New System.Drawing.Size(100, 19)
        Me.txtYUBIN.TabIndex = 7
        '
        'chkCHK3
        '
        Me.chkCHK3.AutoSize = True
        Me.chkCHK3.Location = New System.Drawing.Point(545, 77)
        Me.chkCHK3.Name = "chkCHK3"
        Me.chkCHK3.Size = New System.Drawing.Size(100, 16)
        Me.chkCHK3.TabIndex = 8
        Me.chkCHK3.Text = "表紙に印字"
        Me.chkCHK3.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 107)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 12)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "住所"
        '
        'txtJUSHO
        '
        Me.txtJUSHO.MaxLength = 100
        Me.txtJUSHO.Location = New System.Drawing.Point(110, 104)
        Me.txtJUSHO.Name = "txtJUSHO"
        Me.txtJUSHO.Size = New System.Drawing.Size(420, 19)
        Me.txtJUSHO.TabIndex = 10
        '
        'chkCHK4
        '
        Me.chkCHK4.AutoSize = True
        Me.chkCHK4.Location = New System.Drawing.Point(545, 105)
        Me.chkCHK4.Name = "chkCHK4"
        Me.chkCHK4.Size = New System.Drawing.Size(100, 16)
        Me.chkCHK4.TabIndex = 11
        Me.chkCHK4.Text = "表紙に印字"
        Me.chkCHK4.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 135)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 12)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "電話番号"
        '
        'txtTEL
        '
        Me.txtTEL.MaxLength = 100
        Me.txtTEL.Location = New System.Drawing.Point(110, 132)
        Me.txtTEL.Name = "txtTEL"
        Me.txtTEL.Size = New System.Drawing.Size(180, 19)
        Me.txtTEL.TabIndex = 13
        '
        'chkCHK5
        '
        Me.chkCHK5.AutoSize = True
        Me.chkCHK5.Location = New System.Drawing.Point(545, 133)
        Me.chkCHK5.Name = "chkCHK5"
        Me.chkCHK5.Size = New System.Drawing.Size(100, 16)
        Me.chkCHK5.TabIndex = 14
        Me.chkCHK5.Text = "表紙に印字"
        Me.chkCHK5.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 163)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 12)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "FAX番号"
        '
        'txtFAX
        '
        Me.txtFAX.MaxLength = 100
        Me.txtFAX.Location = New System.Drawing.Point(110, 160)
        Me.txtFAX.Name = "txtFAX"
        Me.txtFAX.Size = New System.Drawing.Size(180, 19)
        Me.txtFAX.TabIndex = 16
        '
        'chkCHK6
        '
        Me.chkCHK6.AutoSize = True
        Me.chkCHK6.Location = New System.Drawing.Point(545, 161)
        Me.chkCHK6.Name = "chkCHK6"
        Me.chkCHK6.Size = New System.Drawing.Size(100, 16)
        Me.chkCHK6.TabIndex = 17
        Me.chkCHK6.Text = "表紙に印字"
        Me.chkCHK6.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 191)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 12)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Mail"
        '
        'txtEMAIL
        '
        Me.txtEMAIL.MaxLength = 100
        Me.txtEMAIL.Location = New System.Drawing.Point(110, 188)
        Me.txtEMAIL.Name = "txtEMAIL"
        Me.txtEMAIL.Size = New System.Drawing.Size(300, 19)
        Me.txtEMAIL.TabIndex = 19
        '
        'chkCHK7
        '
        Me.chkCHK7.AutoSize = True
        Me.chkCHK7.Location = New System.Drawing.Point(545, 189)
        Me.chkCHK7.Name = "chkCHK7"
        Me.chkCHK7.Size = New System.Drawing.Size(100, 16)
        Me.chkCHK7.TabIndex = 20
        Me.chkCHK7.Text = "表紙に印字"
        Me.chkCHK7.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 219)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 12)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "ホームページ"
        '
        'txtHP
        '
        Me.txtHP.MaxLength = 100
        Me.txtHP.Location = New System.Drawing.Point(110, 216)
        Me.txtHP.Name = "txtHP"
        Me.txtHP.Size = New System.Drawing.Size(300, 19)
        Me.txtHP.TabIndex = 22
        '
        'chkCHK8
        '
        Me.chkCHK8.AutoSize = True
        Me.chkCHK8.Location = New System.Drawing.Point(545, 217)
        Me.chkCHK8.Name = "chkCHK8"
        Me.chkCHK8.Size = New System.Drawing.Size(100, 16)
        Me.chkCHK8.TabIndex = 23
        Me.chkCHK8.Text = "表紙に印字"
        Me.chkCHK8.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 247)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 12)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "備考1"
        '
        'txtBIKOU1
        '
        Me.txtBIKOU1.MaxLength = 100
        Me.txtBIKOU1.Location = New System.Drawing.Point(110, 244)
        Me.txtBIKOU1.Name = "txtBIKOU1"
        Me.txtBIKOU1.Size = New System.Drawing.Size(420, 19)
        Me.txtBIKOU1.TabIndex = 25
        '
        'chkCHK9
        '
        Me.chkCHK9.AutoSize = True
        Me.chkCHK9.Location = New System.Drawing.Point(545, 245)
        Me.chkCHK9.Name = "chkCHK9"
        Me.chkCHK9.Size = New System.Drawing.Size(100, 16)
        Me.chkCHK9.TabIndex = 26
        Me.chkCHK9.Text = "表紙に印字"
        Me.chkCHK9.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 275)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(90, 12)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "備考2"
        '
        'txtBIKOU2
        '
        Me.txtBIKOU2.MaxLength = 100
        Me.txtBIKOU2.Location = New System.Drawing.Point(110, 272)
        Me.txtBIKOU2.Name = "txtBIKOU2"
        Me.txtBIKOU2.Size = New System.Drawing.Size(420, 19)
        Me.txtBIKOU2.TabIndex = 28
        '
        'chkCHK10
        '
        Me.chkCHK10.AutoSize = True
        Me.chkCHK10.Location = New System.Drawing.Point(545, 273)
        Me.chkCHK10.Name = "chkCHK10"
        Me.chkCHK10.Size = New System.Drawing.Size(100, 16)
        Me.chkCHK10.TabIndex = 29
        Me.chkCHK10.Text = "表紙に印字"
        Me.chkCHK10.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 303)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(90, 12)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "画像1"
        '
        'txtIMG1
        '
        Me.txtIMG1.Location = New System.Drawing.Point(110, 300)
        Me.txtIMG1.Name = "txtIMG1"
        Me.txtIMG1.Size = New System.Drawing.Size(420, 19)
        Me.txtIMG1.TabIndex = 31
        '
        'btnImage1
        '
        Me.btnImage1.Location = New System.Drawing.Point(545, 298)
        Me.btnImage1.Name = "btnImage1"
        Me.btnImage1.Size = New System.Drawing.Size(80, 23)
        Me.btnImage1.TabIndex = 32
        Me.btnImage1.Text = "参照..."
        Me.btnImage1.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 331)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 12)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "画像2"
        '
        'txtIMG2
        '
        Me.txtIMG2.Location = New System.Drawing.Point(110, 328)
        Me.txtIMG2.Name = "txtIMG2"
        Me.txtIMG2.Size = New System.Drawing.Size(420, 19)
        Me.txtIMG2.TabIndex = 34
        '
        'btnImage2
        '
        Me.btnImage2.Location = New System.Drawing.Point(545, 326)
        Me.btnImage2.Name = "btnImage2"
        Me.btnImage2.Size = New System.Drawing.Size(80, 23)
        Me.btnImage2.TabIndex = 35
        Me.btnImage2.Text = "参照..."
        Me.btnImage2.UseVisualStyleBackColor = True
        '
        'lblAUTONO
        '
        Me.lblAUTONO.ForeColor = System.Drawing.Color.Gray
        Me.lblAUTONO.Location = New System.Drawing.Point(12, 368)
        Me.lblAUTONO.Name = "lblAUTONO"
        Me.lblAUTONO.Size = New System.Drawing.Size(120, 12)
        Me.lblAUTONO.TabIndex = 36
        Me.lblAUTONO.Text = ""
        '
        'btnADD
        '
        Me.btnADD.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnADD.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnADD.Location = New System.Drawing.Point(430, 360)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(96, 34)
        Me.btnADD.TabIndex = 37
        Me.btnADD.Text = "登録する(&A)"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(535, 360)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 34)
        Me.btnClose.TabIndex = 38
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "画像ファイル|*.bmp;*.jpg;*.jpeg;*.png;*.gif|すべてのファイル|*.*"
        '
        'frmJisha
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PapayaWhip
        Me.ShowInTaskbar = False
        Me.ClientSize = New System.Drawing.Size(660, 406)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNAMAE)
        Me.Controls.Add(Me.chkCHK1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtDAIHYO)
        Me.Controls.Add(Me.chkCHK2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtYUBIN)
        Me.Controls.Add(Me.chkCHK3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtJUSHO)
        Me.Controls.Add(Me.chkCHK4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtTEL)
        Me.Controls.Add(Me.chkCHK5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtFAX)
        Me.Controls.Add(Me.chkCHK6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtEMAIL)
        Me.Controls.Add(Me.chkCHK7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtHP)
        Me.Controls.Add(Me.chkCHK8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtBIKOU1)
        Me.Controls.Add(Me.chkCHK9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtBIKOU2)
        Me.Controls.Add(Me.chkCHK10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtIMG1)
        Me.Controls.Add(Me.btnImage1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtIMG2)
        Me.Controls.Add(Me.btnImage2)
        Me.Controls.Add(Me.lblAUTONO)
        Me.Controls.Add(Me.btnADD)
        Me.Controls.Add(Me.btnClose)
        Me.Name = "frmJisha"
        Me.Text = "自社情報登録修正フォーム"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNAMAE As System.Windows.Forms.TextBox
    Friend WithEvents chkCHK1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDAIHYO As System.Windows.Forms.TextBox
    Friend WithEvents chkCHK2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtYUBIN As System.Windows.Forms.TextBox
    Friend WithEvents chkCHK3 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtJUSHO As System.Windows.Forms.TextBox
    Friend WithEvents chkCHK4 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTEL As System.Windows.Forms.TextBox
    Friend WithEvents chkCHK5 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtFAX As System.Windows.Forms.TextBox
    Friend WithEvents chkCHK6 As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtEMAIL As System.Windows.Forms.TextBox
    Friend WithEvents chkCHK7 As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtHP As System.Windows.Forms.TextBox
    Friend WithEvents chkCHK8 As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtBIKOU1 As System.Windows.Forms.TextBox
    Friend WithEvents chkCHK9 As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtBIKOU2 As System.Windows.Forms.TextBox
    Friend WithEvents chkCHK10 As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtIMG1 As System.Windows.Forms.TextBox
    Friend WithEvents btnImage1 As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtIMG2 As System.Windows.Forms.TextBox
    Friend WithEvents btnImage2 As System.Windows.Forms.Button
    Friend WithEvents lblAUTONO As System.Windows.Forms.Label
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class

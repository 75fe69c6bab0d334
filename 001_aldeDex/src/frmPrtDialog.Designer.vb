Partial Class frmPrtDialog
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrtDialog))
        Me.btnPreview = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rbLastKadd = New System.Windows.Forms.RadioButton
        Me.rbMEISAI = New System.Windows.Forms.RadioButton
        Me.rbBETSU = New System.Windows.Forms.RadioButton
        Me.rbNo = New System.Windows.Forms.RadioButton
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.chkSHOHIZEI = New System.Windows.Forms.CheckBox
        Me.chkKAGAMI = New System.Windows.Forms.CheckBox
        Me.chkKoujiPage = New System.Windows.Forms.CheckBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.cmbKKNo = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbTeishutu = New System.Windows.Forms.RadioButton
        Me.rbNormal = New System.Windows.Forms.RadioButton
        Me.rbGenka = New System.Windows.Forms.RadioButton
        Me.btnClose = New System.Windows.Forms.Button
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.PrintDocument3 = New System.Drawing.Printing.PrintDocument
        Me.CHKSHOSAI = New System.Windows.Forms.CheckBox
        Me.CHKKOUJI = New System.Windows.Forms.CheckBox
        Me.chkHYOSHI = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.rbEXCEL = New System.Windows.Forms.RadioButton
        Me.Button1 = New System.Windows.Forms.Button
        Me.rbCSV = New System.Windows.Forms.RadioButton
        Me.lblSTATUS = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnPreview
        '
        Me.btnPreview.BackColor = System.Drawing.SystemColors.Control
        Me.btnPreview.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPreview.Image = My.Resources.Resource1.printer
        Me.btnPreview.Location = New System.Drawing.Point(356, 20)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(113, 33)
        Me.btnPreview.TabIndex = 4
        Me.btnPreview.Text = "印刷プレビュー"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPreview.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.PapayaWhip
        Me.GroupBox3.Controls.Add(Me.rbLastKadd)
        Me.GroupBox3.Controls.Add(Me.rbMEISAI)
        Me.GroupBox3.Controls.Add(Me.rbBETSU)
        Me.GroupBox3.Controls.Add(Me.rbNo)
        Me.GroupBox3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(13, 128)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(235, 101)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "補助データの表示方法"
        '
        'rbLastKadd
        '
        Me.rbLastKadd.AutoSize = True
        Me.rbLastKadd.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbLastKadd.Location = New System.Drawing.Point(23, 59)
        Me.rbLastKadd.Name = "rbLastKadd"
        Me.rbLastKadd.Size = New System.Drawing.Size(174, 16)
        Me.rbLastKadd.TabIndex = 4
        Me.rbLastKadd.Text = "工事項目の最後にまとめて表示"
        Me.rbLastKadd.UseVisualStyleBackColor = True
        '
        'rbMEISAI
        '
        Me.rbMEISAI.AutoSize = True
        Me.rbMEISAI.Checked = True
        Me.rbMEISAI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbMEISAI.Location = New System.Drawing.Point(23, 37)
        Me.rbMEISAI.Name = "rbMEISAI"
        Me.rbMEISAI.Size = New System.Drawing.Size(160, 16)
        Me.rbMEISAI.TabIndex = 2
        Me.rbMEISAI.TabStop = True
        Me.rbMEISAI.Text = "表示明細順で次の行に表示"
        Me.rbMEISAI.UseVisualStyleBackColor = True
        '
        'rbBETSU
        '
        Me.rbBETSU.AutoSize = True
        Me.rbBETSU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbBETSU.Location = New System.Drawing.Point(23, 79)
        Me.rbBETSU.Name = "rbBETSU"
        Me.rbBETSU.Size = New System.Drawing.Size(91, 16)
        Me.rbBETSU.TabIndex = 1
        Me.rbBETSU.Text = "別な枠で表示"
        Me.rbBETSU.UseVisualStyleBackColor = True
        '
        'rbNo
        '
        Me.rbNo.AutoSize = True
        Me.rbNo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbNo.Location = New System.Drawing.Point(23, 17)
        Me.rbNo.Name = "rbNo"
        Me.rbNo.Size = New System.Drawing.Size(76, 16)
        Me.rbNo.TabIndex = 0
        Me.rbNo.Text = "表示しない"
        Me.rbNo.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.PapayaWhip
        Me.GroupBox6.Controls.Add(Me.chkSHOHIZEI)
        Me.GroupBox6.Controls.Add(Me.chkKAGAMI)
        Me.GroupBox6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(13, 12)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(235, 110)
        Me.GroupBox6.TabIndex = 152
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "計算・表示"
        '
        'chkSHOHIZEI
        '
        Me.chkSHOHIZEI.AutoSize = True
        Me.chkSHOHIZEI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSHOHIZEI.Location = New System.Drawing.Point(23, 36)
        Me.chkSHOHIZEI.Name = "chkSHOHIZEI"
        Me.chkSHOHIZEI.Size = New System.Drawing.Size(112, 16)
        Me.chkSHOHIZEI.TabIndex = 150
        Me.chkSHOHIZEI.Text = "消費税を表示する"
        Me.chkSHOHIZEI.UseVisualStyleBackColor = True
        '
        'chkKAGAMI
        '
        Me.chkKAGAMI.AutoSize = True
        Me.chkKAGAMI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkKAGAMI.Location = New System.Drawing.Point(23, 65)
        Me.chkKAGAMI.Name = "chkKAGAMI"
        Me.chkKAGAMI.Size = New System.Drawing.Size(131, 16)
        Me.chkKAGAMI.TabIndex = 151
        Me.chkKAGAMI.Text = "表紙かがみを使用する"
        Me.chkKAGAMI.UseVisualStyleBackColor = True
        '
        'chkKoujiPage
        '
        Me.chkKoujiPage.AutoSize = True
        Me.chkKoujiPage.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkKoujiPage.Location = New System.Drawing.Point(19, 74)
        Me.chkKoujiPage.Name = "chkKoujiPage"
        Me.chkKoujiPage.Size = New System.Drawing.Size(140, 16)
        Me.chkKoujiPage.TabIndex = 149
        Me.chkKoujiPage.Text = "工事項目ごとに改ページ"
        Me.chkKoujiPage.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Red
        Me.Label26.Location = New System.Drawing.Point(20, 57)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(177, 11)
        Me.Label26.TabIndex = 155
        Me.Label26.Text = "※数字以外は環境依存文字になります"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.Location = New System.Drawing.Point(19, 20)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(103, 12)
        Me.Label25.TabIndex = 154
        Me.Label25.Text = "工事項目数字タイプ"
        '
        'cmbKKNo
        '
        Me.cmbKKNo.DropDownWidth = 200
        Me.cmbKKNo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbKKNo.FormattingEnabled = True
        Me.cmbKKNo.Items.AddRange(New Object() {"1段階：1,2,3,4…／2段階目：1,2,3,4…", "1段階：Ⅰ,Ⅱ,Ⅲ,Ⅳ…／2段階目：1,2,3,4…", "1段階：1,2,3,4…／2段階目：①,②,③,④…", "1段階：一,二,三,四…／2段階目：1,2,3,4…"})
        Me.cmbKKNo.Location = New System.Drawing.Point(19, 35)
        Me.cmbKKNo.Name = "cmbKKNo"
        Me.cmbKKNo.Size = New System.Drawing.Size(198, 20)
        Me.cmbKKNo.TabIndex = 153
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.PapayaWhip
        Me.GroupBox1.Controls.Add(Me.chkKoujiPage)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.cmbKKNo)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(254, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(235, 109)
        Me.GroupBox1.TabIndex = 156
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "工事項目関連"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.PapayaWhip
        Me.GroupBox2.Controls.Add(Me.rbTeishutu)
        Me.GroupBox2.Controls.Add(Me.rbNormal)
        Me.GroupBox2.Controls.Add(Me.rbGenka)
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(254, 129)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(235, 100)
        Me.GroupBox2.TabIndex = 157
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "率計算方法"
        '
        'rbTeishutu
        '
        Me.rbTeishutu.AutoSize = True
        Me.rbTeishutu.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbTeishutu.Location = New System.Drawing.Point(28, 47)
        Me.rbTeishutu.Name = "rbTeishutu"
        Me.rbTeishutu.Size = New System.Drawing.Size(157, 16)
        Me.rbTeishutu.TabIndex = 7
        Me.rbTeishutu.Text = "提出掛け率で計算して表示"
        Me.rbTeishutu.UseVisualStyleBackColor = True
        '
        'rbNormal
        '
        Me.rbNormal.AutoSize = True
        Me.rbNormal.Checked = True
        Me.rbNormal.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbNormal.Location = New System.Drawing.Point(28, 22)
        Me.rbNormal.Name = "rbNormal"
        Me.rbNormal.Size = New System.Drawing.Size(159, 16)
        Me.rbNormal.TabIndex = 6
        Me.rbNormal.TabStop = True
        Me.rbNormal.Text = "登録した内容をそのまま表示"
        Me.rbNormal.UseVisualStyleBackColor = True
        '
        'rbGenka
        '
        Me.rbGenka.AutoSize = True
        Me.rbGenka.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbGenka.Location = New System.Drawing.Point(28, 73)
        Me.rbGenka.Name = "rbGenka"
        Me.rbGenka.Size = New System.Drawing.Size(157, 16)
        Me.rbGenka.TabIndex = 5
        Me.rbGenka.Text = "原価掛け率で計算して表示"
        Me.rbGenka.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.Color.PapayaWhip
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnClose.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.SaddleBrown
        Me.btnClose.Location = New System.Drawing.Point(368, 391)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(113, 33)
        Me.btnClose.TabIndex = 158
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'PrintDocument1
        '
        Me.PrintDocument1.DocumentName = "見積書表紙"
        '
        'PrintDocument2
        '
        Me.PrintDocument2.DocumentName = "工事項目内訳書"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'PrintDocument3
        '
        Me.PrintDocument3.DocumentName = "見積り詳細"
        '
        'CHKSHOSAI
        '
        Me.CHKSHOSAI.AutoSize = True
        Me.CHKSHOSAI.Checked = True
        Me.CHKSHOSAI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHKSHOSAI.Location = New System.Drawing.Point(231, 27)
        Me.CHKSHOSAI.Name = "CHKSHOSAI"
        Me.CHKSHOSAI.Size = New System.Drawing.Size(116, 16)
        Me.CHKSHOSAI.TabIndex = 162
        Me.CHKSHOSAI.Text = "詳細見積りデータ"
        Me.CHKSHOSAI.UseVisualStyleBackColor = True
        '
        'CHKKOUJI
        '
        Me.CHKKOUJI.AutoSize = True
        Me.CHKKOUJI.Checked = True
        Me.CHKKOUJI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHKKOUJI.Location = New System.Drawing.Point(110, 27)
        Me.CHKKOUJI.Name = "CHKKOUJI"
        Me.CHKKOUJI.Size = New System.Drawing.Size(115, 16)
        Me.CHKKOUJI.TabIndex = 161
        Me.CHKKOUJI.Text = "工事項目内訳書"
        Me.CHKKOUJI.UseVisualStyleBackColor = True
        '
        'chkHYOSHI
        '
        Me.chkHYOSHI.AutoSize = True
        Me.chkHYOSHI.Checked = True
        Me.chkHYOSHI.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHYOSHI.Location = New System.Drawing.Point(20, 27)
        Me.chkHYOSHI.Name = "chkHYOSHI"
        Me.chkHYOSHI.Size = New System.Drawing.Size(81, 16)
        Me.chkHYOSHI.TabIndex = 160
        Me.chkHYOSHI.Text = "表紙データ"
        Me.chkHYOSHI.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Bisque
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Controls.Add(Me.CHKKOUJI)
        Me.GroupBox4.Controls.Add(Me.CHKSHOSAI)
        Me.GroupBox4.Controls.Add(Me.chkHYOSHI)
        Me.GroupBox4.Controls.Add(Me.btnPreview)
        Me.GroupBox4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(12, 238)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(477, 139)
        Me.GroupBox4.TabIndex = 163
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "出力データ選択"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.LemonChiffon
        Me.GroupBox5.Controls.Add(Me.rbEXCEL)
        Me.GroupBox5.Controls.Add(Me.Button1)
        Me.GroupBox5.Controls.Add(Me.rbCSV)
        Me.GroupBox5.Controls.Add(Me.lblSTATUS)
        Me.GroupBox5.Controls.Add(Me.ProgressBar1)
        Me.GroupBox5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.Maroon
        Me.GroupBox5.Location = New System.Drawing.Point(1, 59)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(476, 79)
        Me.GroupBox5.TabIndex = 164
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "エクスポート"
        '
        'rbEXCEL
        '
        Me.rbEXCEL.AutoSize = True
        Me.rbEXCEL.Checked = True
        Me.rbEXCEL.ForeColor = System.Drawing.Color.Black
        Me.rbEXCEL.Location = New System.Drawing.Point(237, 47)
        Me.rbEXCEL.Name = "rbEXCEL"
        Me.rbEXCEL.Size = New System.Drawing.Size(100, 16)
        Me.rbEXCEL.TabIndex = 155
        Me.rbEXCEL.TabStop = True
        Me.rbEXCEL.Text = "EXCELで出力"
        Me.rbEXCEL.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.ForeColor = System.Drawing.Color.ForestGreen
        Me.Button1.Image = My.Resources.Resource1.add_icon
        Me.Button1.Location = New System.Drawing.Point(355, 40)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(113, 33)
        Me.Button1.TabIndex = 164
        Me.Button1.Text = "エクスポート"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'rbCSV
        '
        Me.rbCSV.AutoSize = True
        Me.rbCSV.ForeColor = System.Drawing.Color.Black
        Me.rbCSV.Location = New System.Drawing.Point(145, 47)
        Me.rbCSV.Name = "rbCSV"
        Me.rbCSV.Size = New System.Drawing.Size(86, 16)
        Me.rbCSV.TabIndex = 154
        Me.rbCSV.Text = "CSVで出力"
        Me.rbCSV.UseVisualStyleBackColor = True
        '
        'lblSTATUS
        '
        Me.lblSTATUS.AutoSize = True
        Me.lblSTATUS.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSTATUS.Location = New System.Drawing.Point(6, 40)
        Me.lblSTATUS.Name = "lblSTATUS"
        Me.lblSTATUS.Size = New System.Drawing.Size(100, 13)
        Me.lblSTATUS.TabIndex = 165
        Me.lblSTATUS.Text = "エクスポート状況："
        '
        'ProgressBar1
        '
        Me.ProgressBar1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.ProgressBar1.Location = New System.Drawing.Point(6, 19)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(462, 16)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 164
        '
        'frmPrtDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.OldLace
        Me.ClientSize = New System.Drawing.Size(497, 431)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmPrtDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "印刷メニュー"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbLastKadd As System.Windows.Forms.RadioButton
    Friend WithEvents rbMEISAI As System.Windows.Forms.RadioButton
    Friend WithEvents rbBETSU As System.Windows.Forms.RadioButton
End Class

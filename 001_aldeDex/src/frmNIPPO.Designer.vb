<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNIPPO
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtKenmeiID = New System.Windows.Forms.TextBox
        Me.txtKENMEIEDA = New System.Windows.Forms.TextBox
        Me.btnKenmei = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtKENMEI = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtimeSAGYO = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbShain = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbKOUJI = New System.Windows.Forms.ComboBox
        Me.rbSAGYO = New System.Windows.Forms.RadioButton
        Me.rbZAIRYO = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbSAGYOS = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbSAGYOE = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.numSAGYOT = New System.Windows.Forms.NumericUpDown
        Me.btnZAIRYO = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtNAMAE = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtKIKAKU = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtSURYO = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmbTANI = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtTANKA = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbSHIIRE = New System.Windows.Forms.ComboBox
        Me.lblZID = New System.Windows.Forms.Label
        Me.lblROOTNO = New System.Windows.Forms.Label
        Me.lblBUNRUICD = New System.Windows.Forms.Label
        Me.lblAUTONO = New System.Windows.Forms.Label
        Me.chkUPDATE = New System.Windows.Forms.CheckBox
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnADD = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.btnClose = New System.Windows.Forms.Button
        CType(Me.numSAGYOT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtKenmeiID)
        Me.GroupBox1.Controls.Add(Me.txtKENMEIEDA)
        Me.GroupBox1.Controls.Add(Me.btnKenmei)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtKENMEI)
        Me.GroupBox1.BackColor = System.Drawing.Color.OldLace
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(809, 51)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.Text = "物件情報"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(11, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 12)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "件名ID"
        '
        'txtKenmeiID
        '
        Me.txtKenmeiID.ReadOnly = True
        Me.txtKenmeiID.Location = New System.Drawing.Point(74, 20)
        Me.txtKenmeiID.Name = "txtKenmeiID"
        Me.txtKenmeiID.Size = New System.Drawing.Size(85, 19)
        Me.txtKenmeiID.TabIndex = 1
        '
        'txtKENMEIEDA
        '
        Me.txtKENMEIEDA.ReadOnly = True
        Me.txtKENMEIEDA.Location = New System.Drawing.Point(165, 20)
        Me.txtKENMEIEDA.Name = "txtKENMEIEDA"
        Me.txtKENMEIEDA.Size = New System.Drawing.Size(31, 19)
        Me.txtKENMEIEDA.TabIndex = 2
        '
        'btnKenmei
        '
        Me.btnKenmei.Location = New System.Drawing.Point(202, 17)
        Me.btnKenmei.Name = "btnKenmei"
        Me.btnKenmei.Size = New System.Drawing.Size(80, 24)
        Me.btnKenmei.TabIndex = 3
        Me.btnKenmei.Text = "件名変更"
        Me.btnKenmei.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(292, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 12)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "作業件名"
        '
        'txtKENMEI
        '
        Me.txtKENMEI.ReadOnly = True
        Me.txtKENMEI.Location = New System.Drawing.Point(355, 20)
        Me.txtKENMEI.Name = "txtKENMEI"
        Me.txtKENMEI.Size = New System.Drawing.Size(440, 19)
        Me.txtKENMEI.TabIndex = 5
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.dtimeSAGYO)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.cmbShain)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cmbKOUJI)
        Me.GroupBox2.Controls.Add(Me.rbSAGYO)
        Me.GroupBox2.Controls.Add(Me.rbZAIRYO)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cmbSAGYOS)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.cmbSAGYOE)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.numSAGYOT)
        Me.GroupBox2.Controls.Add(Me.btnZAIRYO)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtNAMAE)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtKIKAKU)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtSURYO)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.cmbTANI)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtTANKA)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.cmbSHIIRE)
        Me.GroupBox2.Controls.Add(Me.lblZID)
        Me.GroupBox2.Controls.Add(Me.lblROOTNO)
        Me.GroupBox2.Controls.Add(Me.lblBUNRUICD)
        Me.GroupBox2.Controls.Add(Me.lblAUTONO)
        Me.GroupBox2.Controls.Add(Me.chkUPDATE)
        Me.GroupBox2.Controls.Add(Me.btnClear)
        Me.GroupBox2.Controls.Add(Me.btnADD)
        Me.GroupBox2.BackColor = System.Drawing.Color.OldLace
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(8, 65)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(809, 200)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.Text = "日報入力"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "作業日"
        '
        'dtimeSAGYO
        '
        Me.dtimeSAGYO.Location = New System.Drawing.Point(74, 20)
        Me.dtimeSAGYO.Name = "dtimeSAGYO"
        Me.dtimeSAGYO.Size = New System.Drawing.Size(130, 19)
        Me.dtimeSAGYO.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(220, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "作業担当者"
        '
        'cmbShain
        '
        Me.cmbShain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShain.Location = New System.Drawing.Point(290, 20)
        Me.cmbShain.Name = "cmbShain"
        Me.cmbShain.Size = New System.Drawing.Size(180, 20)
        Me.cmbShain.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(486, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "工事項目"
        '
        'cmbKOUJI
        '
        Me.cmbKOUJI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKOUJI.Location = New System.Drawing.Point(546, 20)
        Me.cmbKOUJI.Name = "cmbKOUJI"
        Me.cmbKOUJI.Size = New System.Drawing.Size(250, 20)
        Me.cmbKOUJI.TabIndex = 5
        '
        'rbSAGYO
        '
        Me.rbSAGYO.AutoSize = True
        Me.rbSAGYO.Location = New System.Drawing.Point(74, 50)
        Me.rbSAGYO.Name = "rbSAGYO"
        Me.rbSAGYO.Size = New System.Drawing.Size(90, 16)
        Me.rbSAGYO.TabIndex = 6
        Me.rbSAGYO.Text = "作業時間"
        Me.rbSAGYO.UseVisualStyleBackColor = True
        '
        'rbZAIRYO
        '
        Me.rbZAIRYO.AutoSize = True
        Me.rbZAIRYO.Location = New System.Drawing.Point(180, 50)
        Me.rbZAIRYO.Name = "rbZAIRYO"
        Me.rbZAIRYO.Size = New System.Drawing.Size(100, 16)
        Me.rbZAIRYO.TabIndex = 7
        Me.rbZAIRYO.Text = "材料・作業"
        Me.rbZAIRYO.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 12)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "作業開始"
        '
        'cmbSAGYOS
        '
        Me.cmbSAGYOS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSAGYOS.Location = New System.Drawing.Point(74, 76)
        Me.cmbSAGYOS.Name = "cmbSAGYOS"
        Me.cmbSAGYOS.Size = New System.Drawing.Size(70, 20)
        Me.cmbSAGYOS.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(160, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 12)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "作業終了"
        '
        'cmbSAGYOE
        '
        Me.cmbSAGYOE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSAGYOE.Location = New System.Drawing.Point(220, 76)
        Me.cmbSAGYOE.Name = "cmbSAGYOE"
        Me.cmbSAGYOE.Size = New System.Drawing.Size(70, 20)
        Me.cmbSAGYOE.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(306, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 12)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "作業時間(h)"
        '
        'numSAGYOT
        '
        Me.numSAGYOT.DecimalPlaces = 2
        Me.numSAGYOT.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.numSAGYOT.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.numSAGYOT.Location = New System.Drawing.Point(380, 76)
        Me.numSAGYOT.Name = "numSAGYOT"
        Me.numSAGYOT.Size = New System.Drawing.Size(70, 19)
        Me.numSAGYOT.TabIndex = 13
        '
        'btnZAIRYO
        '
        Me.btnZAIRYO.Location = New System.Drawing.Point(11, 105)
        Me.btnZAIRYO.Name = "btnZAIRYO"
        Me.btnZAIRYO.Size = New System.Drawing.Size(100, 24)
        Me.btnZAIRYO.TabIndex = 14
        Me.btnZAIRYO.Text = "材料選択..."
        Me.btnZAIRYO.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(120, 111)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 12)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "作業内容"
        '
        'txtNAMAE
        '
        Me.txtNAMAE.MaxLength = 100
        Me.txtNAMAE.Location = New System.Drawing.Point(180, 108)
        Me.txtNAMAE.Name = "txtNAMAE"
        Me.txtNAMAE.Size = New System.Drawing.Size(250, 19)
        Me.txtNAMAE.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(446, 111)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 12)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "規格"
        '
        'txtKIKAKU
        '
        Me.txtKIKAKU.MaxLength = 100
        Me.txtKIKAKU.Location = New System.Drawing.Point(486, 108)
        Me.txtKIKAKU.Name = "txtKIKAKU"
        Me.txtKIKAKU.Size = New System.Drawing.Size(310, 19)
        Me.txtKIKAKU.TabIndex = 18
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(11, 141)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 12)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "数量"
        '
        'txtSURYO
        '
        Me.txtSURYO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSURYO.Location = New System.Drawing.Point(74, 138)
        Me.txtSURYO.Name = "txtSURYO"
        Me.txtSURYO.Size = New System.Drawing.Size(70, 19)
        Me.txtSURYO.TabIndex = 20
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(160, 141)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 12)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "単位"
        '
        'cmbTANI
        '
        Me.cmbTANI.Location = New System.Drawing.Point(200, 137)
        Me.cmbTANI.Name = "cmbTANI"
        Me.cmbTANI.Size = New System.Drawing.Size(80, 20)
        Me.cmbTANI.TabIndex = 22
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(296, 141)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 12)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "単価"
        '
        'txtTANKA
        '
        Me.txtTANKA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTANKA.Location = New System.Drawing.Point(336, 138)
        Me.txtTANKA.Name = "txtTANKA"
        Me.txtTANKA.Size = New System.Drawing.Size(90, 19)
        Me.txtTANKA.TabIndex = 24
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(446, 141)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 12)
        Me.Label14.TabIndex = 25
        Me.Label14.Text = "仕入先"
        '
        'cmbSHIIRE
        '
        Me.cmbSHIIRE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSHIIRE.Location = New System.Drawing.Point(496, 137)
        Me.cmbSHIIRE.Name = "cmbSHIIRE"
        Me.cmbSHIIRE.Size = New System.Drawing.Size(300, 20)
        Me.cmbSHIIRE.TabIndex = 26
        '
        'lblZID
        '
        Me.lblZID.AutoSize = True
        Me.lblZID.ForeColor = System.Drawing.Color.Gray
        Me.lblZID.Location = New System.Drawing.Point(11, 172)
        Me.lblZID.Name = "lblZID"
        Me.lblZID.Size = New System.Drawing.Size(150, 12)
        Me.lblZID.TabIndex = 27
        Me.lblZID.Text = ""
        '
        'lblROOTNO
        '
        Me.lblROOTNO.AutoSize = True
        Me.lblROOTNO.ForeColor = System.Drawing.Color.Gray
        Me.lblROOTNO.Location = New System.Drawing.Point(170, 172)
        Me.lblROOTNO.Name = "lblROOTNO"
        Me.lblROOTNO.Size = New System.Drawing.Size(60, 12)
        Me.lblROOTNO.TabIndex = 28
        Me.lblROOTNO.Text = ""
        '
        'lblBUNRUICD
        '
        Me.lblBUNRUICD.AutoSize = True
        Me.lblBUNRUICD.ForeColor = System.Drawing.Color.Gray
        Me.lblBUNRUICD.Location = New System.Drawing.Point(240, 172)
        Me.lblBUNRUICD.Name = "lblBUNRUICD"
        Me.lblBUNRUICD.Size = New System.Drawing.Size(60, 12)
        Me.lblBUNRUICD.TabIndex = 29
        Me.lblBUNRUICD.Text = ""
        '
        'lblAUTONO
        '
        Me.lblAUTONO.AutoSize = True
        Me.lblAUTONO.ForeColor = System.Drawing.Color.Gray
        Me.lblAUTONO.Location = New System.Drawing.Point(320, 172)
        Me.lblAUTONO.Name = "lblAUTONO"
        Me.lblAUTONO.Size = New System.Drawing.Size(60, 12)
        Me.lblAUTONO.TabIndex = 30
        Me.lblAUTONO.Text = ""
        '
        'chkUPDATE
        '
        Me.chkUPDATE.AutoSize = True
        Me.chkUPDATE.Location = New System.Drawing.Point(420, 170)
        Me.chkUPDATE.Name = "chkUPDATE"
        Me.chkUPDATE.Size = New System.Drawing.Size(90, 16)
        Me.chkUPDATE.TabIndex = 31
        Me.chkUPDATE.Text = "上書き登録"
        Me.chkUPDATE.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(560, 162)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(80, 30)
        Me.btnClear.TabIndex = 32
        Me.btnClear.Text = "クリア"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnADD
        '
        Me.btnADD.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnADD.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnADD.Location = New System.Drawing.Point(650, 160)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(146, 34)
        Me.btnADD.TabIndex = 33
        Me.btnADD.Text = "登録する(&A)"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.Location = New System.Drawing.Point(8, 272)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(809, 320)
        Me.DataGridView1.TabIndex = 2
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(721, 600)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 34)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmNIPPO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PapayaWhip
        Me.ShowInTaskbar = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ClientSize = New System.Drawing.Size(825, 642)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.btnClose)
        Me.Name = "frmNIPPO"
        Me.Text = "日報データ登録フォーム"
        CType(Me.numSAGYOT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtKenmeiID As System.Windows.Forms.TextBox
    Friend WithEvents txtKENMEIEDA As System.Windows.Forms.TextBox
    Friend WithEvents btnKenmei As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtKENMEI As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtimeSAGYO As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbShain As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbKOUJI As System.Windows.Forms.ComboBox
    Friend WithEvents rbSAGYO As System.Windows.Forms.RadioButton
    Friend WithEvents rbZAIRYO As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbSAGYOS As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbSAGYOE As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents numSAGYOT As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnZAIRYO As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNAMAE As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtKIKAKU As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtSURYO As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbTANI As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtTANKA As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbSHIIRE As System.Windows.Forms.ComboBox
    Friend WithEvents lblZID As System.Windows.Forms.Label
    Friend WithEvents lblROOTNO As System.Windows.Forms.Label
    Friend WithEvents lblBUNRUICD As System.Windows.Forms.Label
    Friend WithEvents lblAUTONO As System.Windows.Forms.Label
    Friend WithEvents chkUPDATE As System.Windows.Forms.CheckBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShain))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.txtID = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnADD = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkData = New System.Windows.Forms.CheckBox
        Me.chkMaster = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtYUBIN = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtJUSHO = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtTEL = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtKEITAI = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtMAIL = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtBIKOU = New System.Windows.Forms.TextBox
        Me.lblAUTONO = New System.Windows.Forms.Label
        Me.btnClear = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtPASS = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtFURIGANA = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbRoumu = New System.Windows.Forms.ComboBox
        Me.btnRoumuTanka = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtKINKYU = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtKENKO = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtMENKYO = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtBUSHO = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtBirth = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.btnFILE = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.txtNAME = New aldeDex.CustomTextBox
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.Location = New System.Drawing.Point(8, 412)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidth = 20
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(767, 203)
        Me.DataGridView1.TabIndex = 23
        '
        'txtID
        '
        Me.txtID.BackColor = System.Drawing.Color.FloralWhite
        Me.txtID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtID.Location = New System.Drawing.Point(108, 17)
        Me.txtID.MaxLength = 4
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(62, 19)
        Me.txtID.TabIndex = 0
        Me.txtID.Text = "S"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(19, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 24)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "社員コード" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(重複不可)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label3.Location = New System.Drawing.Point(174, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 12)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "(4桁)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(19, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 12)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "名前"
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
        Me.btnClose.Location = New System.Drawing.Point(670, 372)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 34)
        Me.btnClose.TabIndex = 22
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnADD
        '
        Me.btnADD.BackColor = System.Drawing.SystemColors.Control
        Me.btnADD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnADD.FlatAppearance.BorderColor = System.Drawing.Color.PapayaWhip
        Me.btnADD.FlatAppearance.BorderSize = 0
        Me.btnADD.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnADD.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnADD.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnADD.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnADD.Location = New System.Drawing.Point(550, 372)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(96, 34)
        Me.btnADD.TabIndex = 21
        Me.btnADD.Text = "登録する(&A)"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(19, 83)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 12)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "ﾌﾘｶﾞﾅ(半角)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Firebrick
        Me.Label6.Location = New System.Drawing.Point(45, 61)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(257, 12)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "それぞれのチェックをはずすと閲覧のみ可能になります。"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkData)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.chkMaster)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(429, 30)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(309, 85)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "権限設定"
        '
        'chkData
        '
        Me.chkData.AutoSize = True
        Me.chkData.BackColor = System.Drawing.Color.Transparent
        Me.chkData.Checked = True
        Me.chkData.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkData.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkData.Location = New System.Drawing.Point(47, 39)
        Me.chkData.Name = "chkData"
        Me.chkData.Size = New System.Drawing.Size(114, 17)
        Me.chkData.TabIndex = 1
        Me.chkData.Text = "データ更新可能"
        Me.chkData.UseVisualStyleBackColor = True
        '
        'chkMaster
        '
        Me.chkMaster.AutoSize = True
        Me.chkMaster.BackColor = System.Drawing.Color.Transparent
        Me.chkMaster.Checked = True
        Me.chkMaster.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMaster.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkMaster.Location = New System.Drawing.Point(47, 18)
        Me.chkMaster.Name = "chkMaster"
        Me.chkMaster.Size = New System.Drawing.Size(124, 17)
        Me.chkMaster.TabIndex = 0
        Me.chkMaster.Text = "マスター更新可能"
        Me.chkMaster.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(21, 222)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 12)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "郵便番号"
        '
        'txtYUBIN
        '
        Me.txtYUBIN.BackColor = System.Drawing.Color.FloralWhite
        Me.txtYUBIN.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtYUBIN.Location = New System.Drawing.Point(108, 218)
        Me.txtYUBIN.MaxLength = 8
        Me.txtYUBIN.Name = "txtYUBIN"
        Me.txtYUBIN.Size = New System.Drawing.Size(103, 19)
        Me.txtYUBIN.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(23, 254)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 12)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "住所"
        '
        'txtJUSHO
        '
        Me.txtJUSHO.BackColor = System.Drawing.Color.FloralWhite
        Me.txtJUSHO.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtJUSHO.Location = New System.Drawing.Point(108, 250)
        Me.txtJUSHO.MaxLength = 150
        Me.txtJUSHO.Name = "txtJUSHO"
        Me.txtJUSHO.Size = New System.Drawing.Size(276, 19)
        Me.txtJUSHO.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(21, 286)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 12)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = "電話番号"
        '
        'txtTEL
        '
        Me.txtTEL.BackColor = System.Drawing.Color.FloralWhite
        Me.txtTEL.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtTEL.Location = New System.Drawing.Point(108, 282)
        Me.txtTEL.MaxLength = 15
        Me.txtTEL.Name = "txtTEL"
        Me.txtTEL.Size = New System.Drawing.Size(153, 19)
        Me.txtTEL.TabIndex = 10
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(20, 318)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(83, 12)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "携帯電話番号"
        '
        'txtKEITAI
        '
        Me.txtKEITAI.BackColor = System.Drawing.Color.FloralWhite
        Me.txtKEITAI.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKEITAI.Location = New System.Drawing.Point(108, 314)
        Me.txtKEITAI.MaxLength = 15
        Me.txtKEITAI.Name = "txtKEITAI"
        Me.txtKEITAI.Size = New System.Drawing.Size(153, 19)
        Me.txtKEITAI.TabIndex = 11
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(21, 350)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(45, 12)
        Me.Label10.TabIndex = 40
        Me.Label10.Text = "E-mail"
        '
        'txtMAIL
        '
        Me.txtMAIL.BackColor = System.Drawing.Color.FloralWhite
        Me.txtMAIL.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtMAIL.Location = New System.Drawing.Point(108, 346)
        Me.txtMAIL.MaxLength = 100
        Me.txtMAIL.Name = "txtMAIL"
        Me.txtMAIL.Size = New System.Drawing.Size(276, 19)
        Me.txtMAIL.TabIndex = 12
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(425, 296)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 12)
        Me.Label11.TabIndex = 42
        Me.Label11.Text = "備考"
        '
        'txtBIKOU
        '
        Me.txtBIKOU.BackColor = System.Drawing.Color.FloralWhite
        Me.txtBIKOU.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtBIKOU.Location = New System.Drawing.Point(427, 311)
        Me.txtBIKOU.MaxLength = 512
        Me.txtBIKOU.Multiline = True
        Me.txtBIKOU.Name = "txtBIKOU"
        Me.txtBIKOU.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBIKOU.Size = New System.Drawing.Size(339, 43)
        Me.txtBIKOU.TabIndex = 19
        '
        'lblAUTONO
        '
        Me.lblAUTONO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAUTONO.Location = New System.Drawing.Point(717, 9)
        Me.lblAUTONO.Name = "lblAUTONO"
        Me.lblAUTONO.Size = New System.Drawing.Size(49, 20)
        Me.lblAUTONO.TabIndex = 71
        Me.lblAUTONO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClear.Image = CType(resources.GetObject("btnClear.Image"), System.Drawing.Image)
        Me.btnClear.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnClear.Location = New System.Drawing.Point(430, 372)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 34)
        Me.btnClear.TabIndex = 20
        Me.btnClear.Text = "クリア"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(236, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(57, 12)
        Me.Label12.TabIndex = 74
        Me.Label12.Text = "パスワード"
        '
        'txtPASS
        '
        Me.txtPASS.BackColor = System.Drawing.Color.FloralWhite
        Me.txtPASS.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtPASS.Location = New System.Drawing.Point(299, 17)
        Me.txtPASS.MaxLength = 3
        Me.txtPASS.Name = "txtPASS"
        Me.txtPASS.Size = New System.Drawing.Size(51, 19)
        Me.txtPASS.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(611, 13)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(100, 12)
        Me.Label14.TabIndex = 135
        Me.Label14.Text = "作業中のシステムID"
        '
        'txtFURIGANA
        '
        Me.txtFURIGANA.BackColor = System.Drawing.Color.FloralWhite
        Me.txtFURIGANA.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtFURIGANA.Location = New System.Drawing.Point(108, 81)
        Me.txtFURIGANA.MaxLength = 1024
        Me.txtFURIGANA.Name = "txtFURIGANA"
        Me.txtFURIGANA.Size = New System.Drawing.Size(153, 19)
        Me.txtFURIGANA.TabIndex = 3
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(20, 151)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(57, 24)
        Me.Label13.TabIndex = 136
        Me.Label13.Text = "見積り用" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "労務単価"
        '
        'cmbRoumu
        '
        Me.cmbRoumu.FormattingEnabled = True
        Me.cmbRoumu.Location = New System.Drawing.Point(108, 153)
        Me.cmbRoumu.Name = "cmbRoumu"
        Me.cmbRoumu.Size = New System.Drawing.Size(185, 20)
        Me.cmbRoumu.TabIndex = 5
        '
        'btnRoumuTanka
        '
        Me.btnRoumuTanka.BackColor = System.Drawing.SystemColors.Control
        Me.btnRoumuTanka.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnRoumuTanka.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRoumuTanka.Image = CType(resources.GetObject("btnRoumuTanka.Image"), System.Drawing.Image)
        Me.btnRoumuTanka.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnRoumuTanka.Location = New System.Drawing.Point(299, 153)
        Me.btnRoumuTanka.Name = "btnRoumuTanka"
        Me.btnRoumuTanka.Size = New System.Drawing.Size(55, 21)
        Me.btnRoumuTanka.TabIndex = 6
        Me.btnRoumuTanka.TabStop = False
        Me.btnRoumuTanka.Text = "編集"
        Me.btnRoumuTanka.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRoumuTanka.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(428, 126)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(70, 12)
        Me.Label15.TabIndex = 278
        Me.Label15.Text = "緊急連絡先"
        '
        'txtKINKYU
        '
        Me.txtKINKYU.BackColor = System.Drawing.Color.FloralWhite
        Me.txtKINKYU.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKINKYU.Location = New System.Drawing.Point(427, 143)
        Me.txtKINKYU.MaxLength = 128
        Me.txtKINKYU.Name = "txtKINKYU"
        Me.txtKINKYU.Size = New System.Drawing.Size(276, 19)
        Me.txtKINKYU.TabIndex = 16
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(428, 170)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(117, 12)
        Me.Label16.TabIndex = 280
        Me.Label16.Text = "血液型健康状態など"
        '
        'txtKENKO
        '
        Me.txtKENKO.BackColor = System.Drawing.Color.FloralWhite
        Me.txtKENKO.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKENKO.Location = New System.Drawing.Point(427, 185)
        Me.txtKENKO.MaxLength = 512
        Me.txtKENKO.Multiline = True
        Me.txtKENKO.Name = "txtKENKO"
        Me.txtKENKO.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtKENKO.Size = New System.Drawing.Size(339, 43)
        Me.txtKENKO.TabIndex = 17
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(425, 235)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(85, 12)
        Me.Label17.TabIndex = 282
        Me.Label17.Text = "資格・免許など"
        '
        'txtMENKYO
        '
        Me.txtMENKYO.BackColor = System.Drawing.Color.FloralWhite
        Me.txtMENKYO.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtMENKYO.Location = New System.Drawing.Point(427, 248)
        Me.txtMENKYO.MaxLength = 512
        Me.txtMENKYO.Multiline = True
        Me.txtMENKYO.Name = "txtMENKYO"
        Me.txtMENKYO.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtMENKYO.Size = New System.Drawing.Size(339, 43)
        Me.txtMENKYO.TabIndex = 18
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(21, 119)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(31, 12)
        Me.Label18.TabIndex = 284
        Me.Label18.Text = "部署"
        '
        'txtBUSHO
        '
        Me.txtBUSHO.BackColor = System.Drawing.Color.FloralWhite
        Me.txtBUSHO.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtBUSHO.Location = New System.Drawing.Point(108, 118)
        Me.txtBUSHO.MaxLength = 100
        Me.txtBUSHO.Name = "txtBUSHO"
        Me.txtBUSHO.Size = New System.Drawing.Size(103, 19)
        Me.txtBUSHO.TabIndex = 4
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.Location = New System.Drawing.Point(21, 190)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(57, 12)
        Me.Label19.TabIndex = 286
        Me.Label19.Text = "生年月日"
        '
        'txtBirth
        '
        Me.txtBirth.BackColor = System.Drawing.Color.FloralWhite
        Me.txtBirth.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtBirth.Location = New System.Drawing.Point(108, 186)
        Me.txtBirth.MaxLength = 100
        Me.txtBirth.Name = "txtBirth"
        Me.txtBirth.Size = New System.Drawing.Size(103, 19)
        Me.txtBirth.TabIndex = 7
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(16, 380)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(91, 24)
        Me.Label20.TabIndex = 288
        Me.Label20.Text = "資格証明書など" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "保存ファイル"
        '
        'txtFile
        '
        Me.txtFile.BackColor = System.Drawing.Color.FloralWhite
        Me.txtFile.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtFile.Location = New System.Drawing.Point(108, 381)
        Me.txtFile.MaxLength = 100
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(242, 19)
        Me.txtFile.TabIndex = 13
        '
        'btnFILE
        '
        Me.btnFILE.BackColor = System.Drawing.SystemColors.Control
        Me.btnFILE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnFILE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFILE.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnFILE.Location = New System.Drawing.Point(356, 380)
        Me.btnFILE.Name = "btnFILE"
        Me.btnFILE.Size = New System.Drawing.Size(55, 21)
        Me.btnFILE.TabIndex = 14
        Me.btnFILE.TabStop = False
        Me.btnFILE.Text = "参照..."
        Me.btnFILE.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'txtNAME
        '
        Me.txtNAME.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtNAME.Location = New System.Drawing.Point(108, 49)
        Me.txtNAME.Name = "txtNAME"
        Me.txtNAME.Size = New System.Drawing.Size(153, 19)
        Me.txtNAME.TabIndex = 2
        '
        'frmShain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PapayaWhip
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(783, 618)
        Me.Controls.Add(Me.btnFILE)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtBirth)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtBUSHO)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtMENKYO)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtKENKO)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtKINKYU)
        Me.Controls.Add(Me.btnRoumuTanka)
        Me.Controls.Add(Me.cmbRoumu)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtNAME)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtPASS)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.lblAUTONO)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtBIKOU)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtMAIL)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtKEITAI)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtTEL)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtJUSHO)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtYUBIN)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtFURIGANA)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnADD)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmShain"
        Me.ShowInTaskbar = False
        Me.Text = "社員情報登録修正フォーム"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkMaster As System.Windows.Forms.CheckBox
    Friend WithEvents chkData As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtYUBIN As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtJUSHO As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtTEL As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtKEITAI As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtMAIL As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtBIKOU As System.Windows.Forms.TextBox
    Friend WithEvents lblAUTONO As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPASS As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtNAME As aldeDex.CustomTextBox
    Friend WithEvents txtFURIGANA As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbRoumu As System.Windows.Forms.ComboBox
    Friend WithEvents btnRoumuTanka As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtKINKYU As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtKENKO As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtMENKYO As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtBUSHO As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtBirth As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnFILE As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class

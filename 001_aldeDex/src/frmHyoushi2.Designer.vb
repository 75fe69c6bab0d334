<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHyoushi2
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHyoushi2))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Label29 = New System.Windows.Forms.Label
        Me.btnPreview = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label26 = New System.Windows.Forms.Label
        Me.numCal = New System.Windows.Forms.NumericUpDown
        Me.chkDePlace = New System.Windows.Forms.CheckBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtKJUSHO = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtEDA = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtNAME = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtID = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtMes = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnClear = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmbTANTO = New System.Windows.Forms.ComboBox
        Me.lblAUTONO = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.btnADD = New System.Windows.Forms.Button
        Me.txtHNO = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtTSAKI = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtAITETANTO = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtF_Furigana = New System.Windows.Forms.TextBox
        Me.cmbTOKUISAKI = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtKOUMOKU = New System.Windows.Forms.TextBox
        Me.chkKoumoku = New System.Windows.Forms.CheckBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtKIGEN = New System.Windows.Forms.TextBox
        Me.txtBIKOU = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtKOUKIE = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtKOUKIS = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtTOTAL = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtNEBIKI = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtKINGAKU = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.btnImage2 = New System.Windows.Forms.Button
        Me.txtImgPath2 = New System.Windows.Forms.TextBox
        Me.lblYUBIN = New System.Windows.Forms.Label
        Me.chkYUBIN = New System.Windows.Forms.CheckBox
        Me.lblBIKOU2 = New System.Windows.Forms.Label
        Me.chkBIKOU2 = New System.Windows.Forms.CheckBox
        Me.lblBIKOU1 = New System.Windows.Forms.Label
        Me.chkBIKOU1 = New System.Windows.Forms.CheckBox
        Me.lblHP = New System.Windows.Forms.Label
        Me.chkHP = New System.Windows.Forms.CheckBox
        Me.lblMAIL = New System.Windows.Forms.Label
        Me.chkMAIL = New System.Windows.Forms.CheckBox
        Me.lblFAX = New System.Windows.Forms.Label
        Me.chkFAX = New System.Windows.Forms.CheckBox
        Me.lblTEL = New System.Windows.Forms.Label
        Me.chkTEL = New System.Windows.Forms.CheckBox
        Me.lblJUSHO = New System.Windows.Forms.Label
        Me.chkJUSHO = New System.Windows.Forms.CheckBox
        Me.lblDAIHYO = New System.Windows.Forms.Label
        Me.chkDAIHYO = New System.Windows.Forms.CheckBox
        Me.lblShamei = New System.Windows.Forms.Label
        Me.chkShamei = New System.Windows.Forms.CheckBox
        Me.btnImage = New System.Windows.Forms.Button
        Me.txtImgPath1 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.Label7 = New System.Windows.Forms.Label
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument
        Me.PrintDocument3 = New System.Drawing.Printing.PrintDocument
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.numCal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.Location = New System.Drawing.Point(5, 474)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidth = 20
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(481, 148)
        Me.DataGridView1.TabIndex = 4
        '
        'PrintDocument1
        '
        Me.PrintDocument1.DocumentName = "見積書表紙"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.BlanchedAlmond
        Me.GroupBox4.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Controls.Add(Me.btnPreview)
        Me.GroupBox4.Controls.Add(Me.GroupBox6)
        Me.GroupBox4.Controls.Add(Me.btnClose)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.txtMes)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.btnClear)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.cmbTANTO)
        Me.GroupBox4.Controls.Add(Me.lblAUTONO)
        Me.GroupBox4.Controls.Add(Me.Label28)
        Me.GroupBox4.Controls.Add(Me.btnADD)
        Me.GroupBox4.Controls.Add(Me.txtHNO)
        Me.GroupBox4.Controls.Add(Me.GroupBox2)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.txtKOUMOKU)
        Me.GroupBox4.Controls.Add(Me.chkKoumoku)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.txtKIGEN)
        Me.GroupBox4.Controls.Add(Me.txtBIKOU)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.txtKOUKIE)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.txtKOUKIS)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.txtTOTAL)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.txtNEBIKI)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.txtKINGAKU)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(830, 451)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "印刷情報"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(103, 187)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(141, 19)
        Me.DateTimePicker1.TabIndex = 16
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.LightYellow
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label29.ForeColor = System.Drawing.Color.Goldenrod
        Me.Label29.Location = New System.Drawing.Point(55, 281)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(20, 14)
        Me.Label29.TabIndex = 149
        Me.Label29.Text = "？"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label29, "西暦(20**から始まる)で入力の場合" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "共通費算出時の工期範囲を自動で取得します")
        '
        'btnPreview
        '
        Me.btnPreview.BackColor = System.Drawing.SystemColors.Control
        Me.btnPreview.Image = Global.aldeDex.My.Resources.Resource1.printer
        Me.btnPreview.Location = New System.Drawing.Point(598, 403)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(96, 34)
        Me.btnPreview.TabIndex = 0
        Me.btnPreview.Text = "印刷メニュー"
        Me.btnPreview.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPreview.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox6.Controls.Add(Me.Label25)
        Me.GroupBox6.Controls.Add(Me.Button2)
        Me.GroupBox6.Controls.Add(Me.Label26)
        Me.GroupBox6.Controls.Add(Me.numCal)
        Me.GroupBox6.Controls.Add(Me.chkDePlace)
        Me.GroupBox6.Location = New System.Drawing.Point(0, 329)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(481, 61)
        Me.GroupBox6.TabIndex = 12
        Me.GroupBox6.TabStop = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(264, 37)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(18, 12)
        Me.Label25.TabIndex = 163
        Me.Label25.Text = "桁"
        '
        'Button2
        '
        Me.Button2.ForeColor = System.Drawing.Color.Green
        Me.Button2.Location = New System.Drawing.Point(376, 18)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(96, 34)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "再計算"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.Location = New System.Drawing.Point(183, 19)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(133, 12)
        Me.Label26.TabIndex = 162
        Me.Label26.Text = "数量の小数点以下桁数"
        '
        'numCal
        '
        Me.numCal.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.numCal.Location = New System.Drawing.Point(229, 34)
        Me.numCal.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numCal.Name = "numCal"
        Me.numCal.Size = New System.Drawing.Size(36, 19)
        Me.numCal.TabIndex = 1
        Me.numCal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numCal.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkDePlace
        '
        Me.chkDePlace.AutoSize = True
        Me.chkDePlace.Checked = True
        Me.chkDePlace.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDePlace.Location = New System.Drawing.Point(10, 21)
        Me.chkDePlace.Name = "chkDePlace"
        Me.chkDePlace.Size = New System.Drawing.Size(145, 28)
        Me.chkDePlace.TabIndex = 0
        Me.chkDePlace.Text = "単価と合計金額の" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "小数点を切り上げ表示"
        Me.chkDePlace.UseVisualStyleBackColor = True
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
        Me.btnClose.Location = New System.Drawing.Point(723, 403)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 34)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.txtKJUSHO)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Controls.Add(Me.txtEDA)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.txtNAME)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.txtID)
        Me.GroupBox5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(13, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(460, 82)
        Me.GroupBox5.TabIndex = 143
        Me.GroupBox5.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(18, 60)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 12)
        Me.Label9.TabIndex = 69
        Me.Label9.Text = "件名住所"
        '
        'txtKJUSHO
        '
        Me.txtKJUSHO.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtKJUSHO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKJUSHO.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKJUSHO.Location = New System.Drawing.Point(89, 57)
        Me.txtKJUSHO.MaxLength = 50
        Me.txtKJUSHO.Name = "txtKJUSHO"
        Me.txtKJUSHO.ReadOnly = True
        Me.txtKJUSHO.Size = New System.Drawing.Size(343, 19)
        Me.txtKJUSHO.TabIndex = 68
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(200, 17)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(31, 12)
        Me.Label15.TabIndex = 67
        Me.Label15.Text = "枝番"
        '
        'txtEDA
        '
        Me.txtEDA.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtEDA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtEDA.Location = New System.Drawing.Point(234, 14)
        Me.txtEDA.Name = "txtEDA"
        Me.txtEDA.ReadOnly = True
        Me.txtEDA.Size = New System.Drawing.Size(33, 19)
        Me.txtEDA.TabIndex = 66
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(18, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 12)
        Me.Label5.TabIndex = 52
        Me.Label5.Text = "件名名称"
        '
        'txtNAME
        '
        Me.txtNAME.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtNAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNAME.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtNAME.Location = New System.Drawing.Point(89, 35)
        Me.txtNAME.MaxLength = 50
        Me.txtNAME.Name = "txtNAME"
        Me.txtNAME.ReadOnly = True
        Me.txtNAME.Size = New System.Drawing.Size(343, 19)
        Me.txtNAME.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 12)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "件名ID"
        '
        'txtID
        '
        Me.txtID.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtID.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtID.Location = New System.Drawing.Point(89, 14)
        Me.txtID.MaxLength = 9
        Me.txtID.Name = "txtID"
        Me.txtID.ReadOnly = True
        Me.txtID.Size = New System.Drawing.Size(103, 19)
        Me.txtID.TabIndex = 0
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(268, 213)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(40, 12)
        Me.Label21.TabIndex = 70
        Me.Label21.Text = "備考２"
        '
        'txtMes
        '
        Me.txtMes.BackColor = System.Drawing.SystemColors.Window
        Me.txtMes.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMes.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtMes.Location = New System.Drawing.Point(310, 210)
        Me.txtMes.MaxLength = 150
        Me.txtMes.Multiline = True
        Me.txtMes.Name = "txtMes"
        Me.txtMes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMes.Size = New System.Drawing.Size(163, 38)
        Me.txtMes.TabIndex = 28
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(309, 294)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(0, 12)
        Me.Label13.TabIndex = 31
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClear.ForeColor = System.Drawing.Color.Brown
        Me.btnClear.Image = CType(resources.GetObject("btnClear.Image"), System.Drawing.Image)
        Me.btnClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClear.Location = New System.Drawing.Point(486, 403)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 34)
        Me.btnClear.TabIndex = 34
        Me.btnClear.Text = "クリア"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(18, 167)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 12)
        Me.Label11.TabIndex = 103
        Me.Label11.Text = "見積り担当者"
        '
        'cmbTANTO
        '
        Me.cmbTANTO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbTANTO.FormattingEnabled = True
        Me.cmbTANTO.Location = New System.Drawing.Point(103, 164)
        Me.cmbTANTO.Name = "cmbTANTO"
        Me.cmbTANTO.Size = New System.Drawing.Size(141, 20)
        Me.cmbTANTO.TabIndex = 15
        '
        'lblAUTONO
        '
        Me.lblAUTONO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAUTONO.Location = New System.Drawing.Point(206, 410)
        Me.lblAUTONO.Name = "lblAUTONO"
        Me.lblAUTONO.Size = New System.Drawing.Size(59, 20)
        Me.lblAUTONO.TabIndex = 135
        Me.lblAUTONO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(148, 415)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(52, 12)
        Me.Label28.TabIndex = 136
        Me.Label28.Text = "ｼｽﾃﾑID"
        '
        'btnADD
        '
        Me.btnADD.BackColor = System.Drawing.SystemColors.Control
        Me.btnADD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnADD.FlatAppearance.BorderColor = System.Drawing.Color.PapayaWhip
        Me.btnADD.FlatAppearance.BorderSize = 0
        Me.btnADD.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnADD.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnADD.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnADD.ForeColor = System.Drawing.Color.RoyalBlue
        Me.btnADD.Location = New System.Drawing.Point(376, 403)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(96, 34)
        Me.btnADD.TabIndex = 33
        Me.btnADD.Text = "登録"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'txtHNO
        '
        Me.txtHNO.BackColor = System.Drawing.SystemColors.Window
        Me.txtHNO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtHNO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtHNO.Location = New System.Drawing.Point(68, 412)
        Me.txtHNO.MaxLength = 8
        Me.txtHNO.Name = "txtHNO"
        Me.txtHNO.Size = New System.Drawing.Size(60, 19)
        Me.txtHNO.TabIndex = 32
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.AntiqueWhite
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.txtTSAKI)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtAITETANTO)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtF_Furigana)
        Me.GroupBox2.Controls.Add(Me.cmbTOKUISAKI)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(13, 90)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(460, 67)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "提出先情報"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label27.Location = New System.Drawing.Point(9, 45)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(70, 12)
        Me.Label27.TabIndex = 65
        Me.Label27.Text = "提出先名称"
        '
        'txtTSAKI
        '
        Me.txtTSAKI.Location = New System.Drawing.Point(89, 42)
        Me.txtTSAKI.Name = "txtTSAKI"
        Me.txtTSAKI.Size = New System.Drawing.Size(181, 19)
        Me.txtTSAKI.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(276, 46)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 12)
        Me.Label8.TabIndex = 63
        Me.Label8.Text = "提出先担当者"
        '
        'txtAITETANTO
        '
        Me.txtAITETANTO.BackColor = System.Drawing.SystemColors.Window
        Me.txtAITETANTO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAITETANTO.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtAITETANTO.Location = New System.Drawing.Point(354, 43)
        Me.txtAITETANTO.MaxLength = 100
        Me.txtAITETANTO.Name = "txtAITETANTO"
        Me.txtAITETANTO.Size = New System.Drawing.Size(78, 19)
        Me.txtAITETANTO.TabIndex = 3
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(312, 15)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 24)
        Me.Label14.TabIndex = 61
        Me.Label14.Text = "ﾌﾘｶﾞﾅ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "絞込み"
        '
        'txtF_Furigana
        '
        Me.txtF_Furigana.BackColor = System.Drawing.SystemColors.Window
        Me.txtF_Furigana.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtF_Furigana.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtF_Furigana.Location = New System.Drawing.Point(354, 18)
        Me.txtF_Furigana.MaxLength = 100
        Me.txtF_Furigana.Name = "txtF_Furigana"
        Me.txtF_Furigana.Size = New System.Drawing.Size(78, 19)
        Me.txtF_Furigana.TabIndex = 2
        '
        'cmbTOKUISAKI
        '
        Me.cmbTOKUISAKI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbTOKUISAKI.FormattingEnabled = True
        Me.cmbTOKUISAKI.Location = New System.Drawing.Point(89, 18)
        Me.cmbTOKUISAKI.Name = "cmbTOKUISAKI"
        Me.cmbTOKUISAKI.Size = New System.Drawing.Size(181, 20)
        Me.cmbTOKUISAKI.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(9, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(71, 12)
        Me.Label10.TabIndex = 55
        Me.Label10.Text = "提出先ｺｰﾄﾞ"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(9, 415)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 12)
        Me.Label6.TabIndex = 97
        Me.Label6.Text = "表紙番号"
        '
        'txtKOUMOKU
        '
        Me.txtKOUMOKU.BackColor = System.Drawing.SystemColors.Control
        Me.txtKOUMOKU.Enabled = False
        Me.txtKOUMOKU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKOUMOKU.Location = New System.Drawing.Point(310, 287)
        Me.txtKOUMOKU.MaxLength = 150
        Me.txtKOUMOKU.Multiline = True
        Me.txtKOUMOKU.Name = "txtKOUMOKU"
        Me.txtKOUMOKU.Size = New System.Drawing.Size(163, 34)
        Me.txtKOUMOKU.TabIndex = 30
        Me.txtKOUMOKU.Text = "別紙内訳書通り"
        '
        'chkKoumoku
        '
        Me.chkKoumoku.AutoSize = True
        Me.chkKoumoku.Location = New System.Drawing.Point(310, 260)
        Me.chkKoumoku.Name = "chkKoumoku"
        Me.chkKoumoku.Size = New System.Drawing.Size(131, 28)
        Me.chkKoumoku.TabIndex = 29
        Me.chkKoumoku.Text = "工事項目の代わりに" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "次の内容を印刷する"
        Me.chkKoumoku.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(8, 305)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(92, 12)
        Me.Label20.TabIndex = 93
        Me.Label20.Text = "見積り有効期限"
        '
        'txtKIGEN
        '
        Me.txtKIGEN.BackColor = System.Drawing.SystemColors.Window
        Me.txtKIGEN.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKIGEN.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKIGEN.Location = New System.Drawing.Point(103, 302)
        Me.txtKIGEN.MaxLength = 30
        Me.txtKIGEN.Name = "txtKIGEN"
        Me.txtKIGEN.Size = New System.Drawing.Size(141, 19)
        Me.txtKIGEN.TabIndex = 26
        '
        'txtBIKOU
        '
        Me.txtBIKOU.BackColor = System.Drawing.SystemColors.Window
        Me.txtBIKOU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBIKOU.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtBIKOU.Location = New System.Drawing.Point(310, 164)
        Me.txtBIKOU.MaxLength = 150
        Me.txtBIKOU.Multiline = True
        Me.txtBIKOU.Name = "txtBIKOU"
        Me.txtBIKOU.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBIKOU.Size = New System.Drawing.Size(163, 38)
        Me.txtBIKOU.TabIndex = 27
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(268, 167)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(40, 12)
        Me.Label18.TabIndex = 91
        Me.Label18.Text = "備考１"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.Location = New System.Drawing.Point(186, 282)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(17, 12)
        Me.Label19.TabIndex = 92
        Me.Label19.Text = "～"
        '
        'txtKOUKIE
        '
        Me.txtKOUKIE.BackColor = System.Drawing.SystemColors.Window
        Me.txtKOUKIE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKOUKIE.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKOUKIE.Location = New System.Drawing.Point(207, 279)
        Me.txtKOUKIE.MaxLength = 30
        Me.txtKOUKIE.Name = "txtKOUKIE"
        Me.txtKOUKIE.Size = New System.Drawing.Size(80, 19)
        Me.txtKOUKIE.TabIndex = 25
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(18, 282)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(31, 12)
        Me.Label16.TabIndex = 90
        Me.Label16.Text = "工期"
        '
        'txtKOUKIS
        '
        Me.txtKOUKIS.BackColor = System.Drawing.SystemColors.Window
        Me.txtKOUKIS.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKOUKIS.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKOUKIS.Location = New System.Drawing.Point(103, 279)
        Me.txtKOUKIS.MaxLength = 30
        Me.txtKOUKIS.Name = "txtKOUKIS"
        Me.txtKOUKIS.Size = New System.Drawing.Size(80, 19)
        Me.txtKOUKIS.TabIndex = 24
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.Location = New System.Drawing.Point(18, 259)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(79, 12)
        Me.Label24.TabIndex = 84
        Me.Label24.Text = "見積り総合計"
        '
        'txtTOTAL
        '
        Me.txtTOTAL.BackColor = System.Drawing.Color.Gainsboro
        Me.txtTOTAL.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTOTAL.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTOTAL.Location = New System.Drawing.Point(103, 256)
        Me.txtTOTAL.MaxLength = 40
        Me.txtTOTAL.Name = "txtTOTAL"
        Me.txtTOTAL.ReadOnly = True
        Me.txtTOTAL.Size = New System.Drawing.Size(103, 19)
        Me.txtTOTAL.TabIndex = 23
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.Location = New System.Drawing.Point(18, 236)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(67, 12)
        Me.Label23.TabIndex = 82
        Me.Label23.Text = "出精値引き"
        '
        'txtNEBIKI
        '
        Me.txtNEBIKI.BackColor = System.Drawing.SystemColors.Window
        Me.txtNEBIKI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNEBIKI.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtNEBIKI.Location = New System.Drawing.Point(103, 233)
        Me.txtNEBIKI.MaxLength = 40
        Me.txtNEBIKI.Name = "txtNEBIKI"
        Me.txtNEBIKI.Size = New System.Drawing.Size(103, 19)
        Me.txtNEBIKI.TabIndex = 18
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.Location = New System.Drawing.Point(18, 213)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(66, 12)
        Me.Label22.TabIndex = 80
        Me.Label22.Text = "見積り金額"
        '
        'txtKINGAKU
        '
        Me.txtKINGAKU.BackColor = System.Drawing.SystemColors.Window
        Me.txtKINGAKU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKINGAKU.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtKINGAKU.Location = New System.Drawing.Point(103, 210)
        Me.txtKINGAKU.MaxLength = 40
        Me.txtKINGAKU.Name = "txtKINGAKU"
        Me.txtKINGAKU.Size = New System.Drawing.Size(103, 19)
        Me.txtKINGAKU.TabIndex = 17
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(18, 190)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(79, 12)
        Me.Label17.TabIndex = 78
        Me.Label17.Text = "見積り年月日"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.btnImage2)
        Me.GroupBox1.Controls.Add(Me.txtImgPath2)
        Me.GroupBox1.Controls.Add(Me.lblYUBIN)
        Me.GroupBox1.Controls.Add(Me.chkYUBIN)
        Me.GroupBox1.Controls.Add(Me.lblBIKOU2)
        Me.GroupBox1.Controls.Add(Me.chkBIKOU2)
        Me.GroupBox1.Controls.Add(Me.lblBIKOU1)
        Me.GroupBox1.Controls.Add(Me.chkBIKOU1)
        Me.GroupBox1.Controls.Add(Me.lblHP)
        Me.GroupBox1.Controls.Add(Me.chkHP)
        Me.GroupBox1.Controls.Add(Me.lblMAIL)
        Me.GroupBox1.Controls.Add(Me.chkMAIL)
        Me.GroupBox1.Controls.Add(Me.lblFAX)
        Me.GroupBox1.Controls.Add(Me.chkFAX)
        Me.GroupBox1.Controls.Add(Me.lblTEL)
        Me.GroupBox1.Controls.Add(Me.chkTEL)
        Me.GroupBox1.Controls.Add(Me.lblJUSHO)
        Me.GroupBox1.Controls.Add(Me.chkJUSHO)
        Me.GroupBox1.Controls.Add(Me.lblDAIHYO)
        Me.GroupBox1.Controls.Add(Me.chkDAIHYO)
        Me.GroupBox1.Controls.Add(Me.lblShamei)
        Me.GroupBox1.Controls.Add(Me.chkShamei)
        Me.GroupBox1.Controls.Add(Me.btnImage)
        Me.GroupBox1.Controls.Add(Me.txtImgPath1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(492, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(344, 390)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "表紙自社情報（チェック付の項目のみ印刷します）"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(14, 339)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(176, 12)
        Me.Label12.TabIndex = 30
        Me.Label12.Text = "社名の前に表示する画像ファイル"
        '
        'btnImage2
        '
        Me.btnImage2.BackColor = System.Drawing.SystemColors.Control
        Me.btnImage2.Location = New System.Drawing.Point(258, 350)
        Me.btnImage2.Name = "btnImage2"
        Me.btnImage2.Size = New System.Drawing.Size(75, 23)
        Me.btnImage2.TabIndex = 16
        Me.btnImage2.Text = "参照"
        Me.btnImage2.UseVisualStyleBackColor = False
        '
        'txtImgPath2
        '
        Me.txtImgPath2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtImgPath2.Location = New System.Drawing.Point(14, 353)
        Me.txtImgPath2.Name = "txtImgPath2"
        Me.txtImgPath2.Size = New System.Drawing.Size(236, 19)
        Me.txtImgPath2.TabIndex = 15
        '
        'lblYUBIN
        '
        Me.lblYUBIN.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblYUBIN.Location = New System.Drawing.Point(110, 78)
        Me.lblYUBIN.Name = "lblYUBIN"
        Me.lblYUBIN.Size = New System.Drawing.Size(227, 16)
        Me.lblYUBIN.TabIndex = 2
        Me.lblYUBIN.Text = "----"
        '
        'chkYUBIN
        '
        Me.chkYUBIN.AutoSize = True
        Me.chkYUBIN.Location = New System.Drawing.Point(15, 78)
        Me.chkYUBIN.Name = "chkYUBIN"
        Me.chkYUBIN.Size = New System.Drawing.Size(76, 16)
        Me.chkYUBIN.TabIndex = 5
        Me.chkYUBIN.Text = "郵便番号"
        Me.chkYUBIN.UseVisualStyleBackColor = True
        '
        'lblBIKOU2
        '
        Me.lblBIKOU2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBIKOU2.Location = New System.Drawing.Point(110, 260)
        Me.lblBIKOU2.Name = "lblBIKOU2"
        Me.lblBIKOU2.Size = New System.Drawing.Size(227, 16)
        Me.lblBIKOU2.TabIndex = 25
        Me.lblBIKOU2.Text = "----"
        '
        'chkBIKOU2
        '
        Me.chkBIKOU2.AutoSize = True
        Me.chkBIKOU2.Location = New System.Drawing.Point(15, 260)
        Me.chkBIKOU2.Name = "chkBIKOU2"
        Me.chkBIKOU2.Size = New System.Drawing.Size(59, 16)
        Me.chkBIKOU2.TabIndex = 12
        Me.chkBIKOU2.Text = "備考２"
        Me.chkBIKOU2.UseVisualStyleBackColor = True
        '
        'lblBIKOU1
        '
        Me.lblBIKOU1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBIKOU1.Location = New System.Drawing.Point(110, 234)
        Me.lblBIKOU1.Name = "lblBIKOU1"
        Me.lblBIKOU1.Size = New System.Drawing.Size(227, 16)
        Me.lblBIKOU1.TabIndex = 23
        Me.lblBIKOU1.Text = "----"
        '
        'chkBIKOU1
        '
        Me.chkBIKOU1.AutoSize = True
        Me.chkBIKOU1.Location = New System.Drawing.Point(15, 234)
        Me.chkBIKOU1.Name = "chkBIKOU1"
        Me.chkBIKOU1.Size = New System.Drawing.Size(59, 16)
        Me.chkBIKOU1.TabIndex = 11
        Me.chkBIKOU1.Text = "備考１"
        Me.chkBIKOU1.UseVisualStyleBackColor = True
        '
        'lblHP
        '
        Me.lblHP.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHP.Location = New System.Drawing.Point(110, 208)
        Me.lblHP.Name = "lblHP"
        Me.lblHP.Size = New System.Drawing.Size(227, 16)
        Me.lblHP.TabIndex = 21
        Me.lblHP.Text = "----"
        '
        'chkHP
        '
        Me.chkHP.AutoSize = True
        Me.chkHP.Location = New System.Drawing.Point(15, 208)
        Me.chkHP.Name = "chkHP"
        Me.chkHP.Size = New System.Drawing.Size(90, 16)
        Me.chkHP.TabIndex = 10
        Me.chkHP.Text = "ホームページ"
        Me.chkHP.UseVisualStyleBackColor = True
        '
        'lblMAIL
        '
        Me.lblMAIL.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMAIL.Location = New System.Drawing.Point(110, 182)
        Me.lblMAIL.Name = "lblMAIL"
        Me.lblMAIL.Size = New System.Drawing.Size(227, 16)
        Me.lblMAIL.TabIndex = 19
        Me.lblMAIL.Text = "----"
        '
        'chkMAIL
        '
        Me.chkMAIL.AutoSize = True
        Me.chkMAIL.Location = New System.Drawing.Point(15, 182)
        Me.chkMAIL.Name = "chkMAIL"
        Me.chkMAIL.Size = New System.Drawing.Size(95, 16)
        Me.chkMAIL.TabIndex = 9
        Me.chkMAIL.Text = "メールアドレス"
        Me.chkMAIL.UseVisualStyleBackColor = True
        '
        'lblFAX
        '
        Me.lblFAX.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFAX.Location = New System.Drawing.Point(110, 156)
        Me.lblFAX.Name = "lblFAX"
        Me.lblFAX.Size = New System.Drawing.Size(227, 16)
        Me.lblFAX.TabIndex = 17
        Me.lblFAX.Text = "----"
        '
        'chkFAX
        '
        Me.chkFAX.AutoSize = True
        Me.chkFAX.Location = New System.Drawing.Point(15, 156)
        Me.chkFAX.Name = "chkFAX"
        Me.chkFAX.Size = New System.Drawing.Size(75, 16)
        Me.chkFAX.TabIndex = 8
        Me.chkFAX.Text = "FAX番号"
        Me.chkFAX.UseVisualStyleBackColor = True
        '
        'lblTEL
        '
        Me.lblTEL.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTEL.Location = New System.Drawing.Point(110, 130)
        Me.lblTEL.Name = "lblTEL"
        Me.lblTEL.Size = New System.Drawing.Size(227, 16)
        Me.lblTEL.TabIndex = 15
        Me.lblTEL.Text = "----"
        '
        'chkTEL
        '
        Me.chkTEL.AutoSize = True
        Me.chkTEL.Location = New System.Drawing.Point(15, 130)
        Me.chkTEL.Name = "chkTEL"
        Me.chkTEL.Size = New System.Drawing.Size(76, 16)
        Me.chkTEL.TabIndex = 7
        Me.chkTEL.Text = "電話番号"
        Me.chkTEL.UseVisualStyleBackColor = True
        '
        'lblJUSHO
        '
        Me.lblJUSHO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblJUSHO.Location = New System.Drawing.Point(110, 104)
        Me.lblJUSHO.Name = "lblJUSHO"
        Me.lblJUSHO.Size = New System.Drawing.Size(227, 16)
        Me.lblJUSHO.TabIndex = 3
        Me.lblJUSHO.Text = "----"
        '
        'chkJUSHO
        '
        Me.chkJUSHO.AutoSize = True
        Me.chkJUSHO.Location = New System.Drawing.Point(15, 104)
        Me.chkJUSHO.Name = "chkJUSHO"
        Me.chkJUSHO.Size = New System.Drawing.Size(50, 16)
        Me.chkJUSHO.TabIndex = 6
        Me.chkJUSHO.Text = "住所"
        Me.chkJUSHO.UseVisualStyleBackColor = True
        '
        'lblDAIHYO
        '
        Me.lblDAIHYO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDAIHYO.Location = New System.Drawing.Point(110, 52)
        Me.lblDAIHYO.Name = "lblDAIHYO"
        Me.lblDAIHYO.Size = New System.Drawing.Size(227, 16)
        Me.lblDAIHYO.TabIndex = 1
        Me.lblDAIHYO.Text = "----"
        '
        'chkDAIHYO
        '
        Me.chkDAIHYO.AutoSize = True
        Me.chkDAIHYO.Location = New System.Drawing.Point(15, 52)
        Me.chkDAIHYO.Name = "chkDAIHYO"
        Me.chkDAIHYO.Size = New System.Drawing.Size(76, 16)
        Me.chkDAIHYO.TabIndex = 4
        Me.chkDAIHYO.Text = "代表者名"
        Me.chkDAIHYO.UseVisualStyleBackColor = True
        '
        'lblShamei
        '
        Me.lblShamei.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblShamei.Location = New System.Drawing.Point(110, 26)
        Me.lblShamei.Name = "lblShamei"
        Me.lblShamei.Size = New System.Drawing.Size(227, 16)
        Me.lblShamei.TabIndex = 0
        Me.lblShamei.Text = "----"
        '
        'chkShamei
        '
        Me.chkShamei.AutoSize = True
        Me.chkShamei.Location = New System.Drawing.Point(15, 26)
        Me.chkShamei.Name = "chkShamei"
        Me.chkShamei.Size = New System.Drawing.Size(63, 16)
        Me.chkShamei.TabIndex = 3
        Me.chkShamei.Text = "自社名"
        Me.chkShamei.UseVisualStyleBackColor = True
        '
        'btnImage
        '
        Me.btnImage.BackColor = System.Drawing.SystemColors.Control
        Me.btnImage.Location = New System.Drawing.Point(258, 306)
        Me.btnImage.Name = "btnImage"
        Me.btnImage.Size = New System.Drawing.Size(75, 23)
        Me.btnImage.TabIndex = 14
        Me.btnImage.Text = "参照"
        Me.btnImage.UseVisualStyleBackColor = False
        '
        'txtImgPath1
        '
        Me.txtImgPath1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtImgPath1.Location = New System.Drawing.Point(14, 309)
        Me.txtImgPath1.Name = "txtImgPath1"
        Me.txtImgPath1.Size = New System.Drawing.Size(236, 19)
        Me.txtImgPath1.TabIndex = 13
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 12)
        Me.Label4.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 294)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(176, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "社名の下に表示する画像ファイル"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 459)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 12)
        Me.Label1.TabIndex = 86
        Me.Label1.Text = "登録済み表紙データリスト"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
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
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(490, 458)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(83, 12)
        Me.Label7.TabIndex = 138
        Me.Label7.Text = "工事項目内容"
        '
        'PrintDocument2
        '
        Me.PrintDocument2.DocumentName = "工事項目内訳書"
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.Location = New System.Drawing.Point(517, 474)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(319, 148)
        Me.TreeView1.TabIndex = 140
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(492, 474)
        Me.DataGridView2.MultiSelect = False
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.RowTemplate.Height = 21
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.Size = New System.Drawing.Size(344, 148)
        Me.DataGridView2.TabIndex = 5
        '
        'frmHyoushi2
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.PapayaWhip
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(841, 625)
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.DataGridView1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmHyoushi2"
        Me.ShowInTaskbar = False
        Me.Text = "---"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.numCal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtF_Furigana As System.Windows.Forms.TextBox
    Friend WithEvents cmbTOKUISAKI As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtTOTAL As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtNEBIKI As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtKINGAKU As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtKIGEN As System.Windows.Forms.TextBox
    Friend WithEvents txtBIKOU As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtKOUKIE As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtKOUKIS As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnImage As System.Windows.Forms.Button
    Friend WithEvents txtImgPath1 As System.Windows.Forms.TextBox
    Friend WithEvents lblJUSHO As System.Windows.Forms.Label
    Friend WithEvents chkJUSHO As System.Windows.Forms.CheckBox
    Friend WithEvents lblDAIHYO As System.Windows.Forms.Label
    Friend WithEvents chkDAIHYO As System.Windows.Forms.CheckBox
    Friend WithEvents lblShamei As System.Windows.Forms.Label
    Friend WithEvents chkShamei As System.Windows.Forms.CheckBox
    Friend WithEvents lblFAX As System.Windows.Forms.Label
    Friend WithEvents chkFAX As System.Windows.Forms.CheckBox
    Friend WithEvents lblTEL As System.Windows.Forms.Label
    Friend WithEvents chkTEL As System.Windows.Forms.CheckBox
    Friend WithEvents lblBIKOU2 As System.Windows.Forms.Label
    Friend WithEvents chkBIKOU2 As System.Windows.Forms.CheckBox
    Friend WithEvents lblBIKOU1 As System.Windows.Forms.Label
    Friend WithEvents chkBIKOU1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblHP As System.Windows.Forms.Label
    Friend WithEvents chkHP As System.Windows.Forms.CheckBox
    Friend WithEvents lblMAIL As System.Windows.Forms.Label
    Friend WithEvents chkMAIL As System.Windows.Forms.CheckBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lblAUTONO As System.Windows.Forms.Label
    Friend WithEvents lblYUBIN As System.Windows.Forms.Label
    Friend WithEvents chkYUBIN As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtHNO As System.Windows.Forms.TextBox
    Friend WithEvents txtKOUMOKU As System.Windows.Forms.TextBox
    Friend WithEvents chkKoumoku As System.Windows.Forms.CheckBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtAITETANTO As System.Windows.Forms.TextBox
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDocument3 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbTANTO As System.Windows.Forms.ComboBox
    Friend WithEvents btnImage2 As System.Windows.Forms.Button
    Friend WithEvents txtImgPath2 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtMes As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtKJUSHO As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtEDA As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNAME As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents chkDePlace As System.Windows.Forms.CheckBox
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents numCal As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtTSAKI As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKenmei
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKenmei))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnFTSaKI = New System.Windows.Forms.Button()
        Me.btnFTANTO = New System.Windows.Forms.Button()
        Me.btnFFURI = New System.Windows.Forms.Button()
        Me.cmbTSAKI = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbF_TANTO = New System.Windows.Forms.ComboBox()
        Me.btnF_KENMEI = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtF_KENMEI = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.txtDATE = New System.Windows.Forms.TextBox()
        Me.btnJUCHUADD = New System.Windows.Forms.Button()
        Me.btnJUCHU = New System.Windows.Forms.Button()
        Me.txtKINGAKU = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbJUCHU = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtBIKOU = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtKOUKIS = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtKOUKIE = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.dgHYOUSHI = New System.Windows.Forms.DataGridView()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnTANTOADD = New System.Windows.Forms.Button()
        Me.btnTANTO = New System.Windows.Forms.Button()
        Me.txtNAME = New aldeDex.CustomTextBox()
        Me.cmbTANTO = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblAUTONO = New System.Windows.Forms.Label()
        Me.txtEDA = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.chkAuto = New System.Windows.Forms.CheckBox()
        Me.btnADD = New System.Windows.Forms.Button()
        Me.btnCOPY = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtTEL = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtJUSHO = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtYUBIN = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFURIGANA = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgHYOUSHI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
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
        Me.DataGridView1.Location = New System.Drawing.Point(4, 453)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidth = 20
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(828, 196)
        Me.DataGridView1.TabIndex = 17
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Moccasin
        Me.GroupBox1.Controls.Add(Me.btnFTSaKI)
        Me.GroupBox1.Controls.Add(Me.btnFTANTO)
        Me.GroupBox1.Controls.Add(Me.btnFFURI)
        Me.GroupBox1.Controls.Add(Me.cmbTSAKI)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.cmbF_TANTO)
        Me.GroupBox1.Controls.Add(Me.btnF_KENMEI)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtF_KENMEI)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(2, 188)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(828, 52)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "表紙データ登録内容で絞込み"
        '
        'btnFTSaKI
        '
        Me.btnFTSaKI.BackColor = System.Drawing.Color.LemonChiffon
        Me.btnFTSaKI.Image = My.Resources.Resource1.cmbClear
        Me.btnFTSaKI.Location = New System.Drawing.Point(686, 20)
        Me.btnFTSaKI.Name = "btnFTSaKI"
        Me.btnFTSaKI.Size = New System.Drawing.Size(24, 23)
        Me.btnFTSaKI.TabIndex = 51
        Me.btnFTSaKI.TabStop = False
        Me.btnFTSaKI.UseVisualStyleBackColor = False
        '
        'btnFTANTO
        '
        Me.btnFTANTO.BackColor = System.Drawing.Color.LemonChiffon
        Me.btnFTANTO.Image = My.Resources.Resource1.cmbClear
        Me.btnFTANTO.Location = New System.Drawing.Point(443, 20)
        Me.btnFTANTO.Name = "btnFTANTO"
        Me.btnFTANTO.Size = New System.Drawing.Size(24, 23)
        Me.btnFTANTO.TabIndex = 50
        Me.btnFTANTO.TabStop = False
        Me.btnFTANTO.UseVisualStyleBackColor = False
        '
        'btnFFURI
        '
        Me.btnFFURI.BackColor = System.Drawing.Color.LemonChiffon
        Me.btnFFURI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnFFURI.Image = My.Resources.Resource1.cmbClear
        Me.btnFFURI.Location = New System.Drawing.Point(185, 20)
        Me.btnFFURI.Name = "btnFFURI"
        Me.btnFFURI.Size = New System.Drawing.Size(24, 23)
        Me.btnFFURI.TabIndex = 49
        Me.btnFFURI.TabStop = False
        Me.btnFFURI.UseVisualStyleBackColor = False
        '
        'cmbTSAKI
        '
        Me.cmbTSAKI.DropDownWidth = 200
        Me.cmbTSAKI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbTSAKI.FormattingEnabled = True
        Me.cmbTSAKI.Location = New System.Drawing.Point(563, 21)
        Me.cmbTSAKI.Name = "cmbTSAKI"
        Me.cmbTSAKI.Size = New System.Drawing.Size(121, 20)
        Me.cmbTSAKI.TabIndex = 47
        Me.cmbTSAKI.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(485, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 12)
        Me.Label11.TabIndex = 48
        Me.Label11.Text = "得意先絞込み"
        '
        'cmbF_TANTO
        '
        Me.cmbF_TANTO.DropDownWidth = 200
        Me.cmbF_TANTO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbF_TANTO.FormattingEnabled = True
        Me.cmbF_TANTO.Location = New System.Drawing.Point(318, 21)
        Me.cmbF_TANTO.Name = "cmbF_TANTO"
        Me.cmbF_TANTO.Size = New System.Drawing.Size(121, 20)
        Me.cmbF_TANTO.TabIndex = 1
        Me.cmbF_TANTO.TabStop = False
        '
        'btnF_KENMEI
        '
        Me.btnF_KENMEI.BackColor = System.Drawing.SystemColors.Control
        Me.btnF_KENMEI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnF_KENMEI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF_KENMEI.Location = New System.Drawing.Point(733, 19)
        Me.btnF_KENMEI.Name = "btnF_KENMEI"
        Me.btnF_KENMEI.Size = New System.Drawing.Size(77, 23)
        Me.btnF_KENMEI.TabIndex = 2
        Me.btnF_KENMEI.TabStop = False
        Me.btnF_KENMEI.Text = "絞込み実行"
        Me.btnF_KENMEI.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(24, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 12)
        Me.Label9.TabIndex = 46
        Me.Label9.Text = "ﾌﾘｶﾞﾅ絞込み"
        '
        'txtF_KENMEI
        '
        Me.txtF_KENMEI.BackColor = System.Drawing.SystemColors.Window
        Me.txtF_KENMEI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtF_KENMEI.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtF_KENMEI.Location = New System.Drawing.Point(96, 21)
        Me.txtF_KENMEI.MaxLength = 15
        Me.txtF_KENMEI.Name = "txtF_KENMEI"
        Me.txtF_KENMEI.Size = New System.Drawing.Size(85, 19)
        Me.txtF_KENMEI.TabIndex = 0
        Me.txtF_KENMEI.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(242, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 12)
        Me.Label6.TabIndex = 39
        Me.Label6.Text = "担当者絞込み"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox3.Controls.Add(Me.TextBox1)
        Me.GroupBox3.Controls.Add(Me.txtDATE)
        Me.GroupBox3.Controls.Add(Me.btnJUCHUADD)
        Me.GroupBox3.Controls.Add(Me.btnJUCHU)
        Me.GroupBox3.Controls.Add(Me.txtKINGAKU)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.cmbJUCHU)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.txtBIKOU)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.txtKOUKIS)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.txtKOUKIE)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(394, 9)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(430, 162)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "受注状況"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox1.Location = New System.Drawing.Point(160, 44)
        Me.TextBox1.MaxLength = 15
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(198, 19)
        Me.TextBox1.TabIndex = 79
        '
        'txtDATE
        '
        Me.txtDATE.BackColor = System.Drawing.SystemColors.Window
        Me.txtDATE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDATE.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtDATE.Location = New System.Drawing.Point(63, 18)
        Me.txtDATE.MaxLength = 15
        Me.txtDATE.Name = "txtDATE"
        Me.txtDATE.Size = New System.Drawing.Size(114, 19)
        Me.txtDATE.TabIndex = 78
        '
        'btnJUCHUADD
        '
        Me.btnJUCHUADD.BackColor = System.Drawing.Color.White
        Me.btnJUCHUADD.Image = My.Resources.Resource1.add_icon
        Me.btnJUCHUADD.Location = New System.Drawing.Point(390, 41)
        Me.btnJUCHUADD.Name = "btnJUCHUADD"
        Me.btnJUCHUADD.Size = New System.Drawing.Size(24, 23)
        Me.btnJUCHUADD.TabIndex = 77
        Me.btnJUCHUADD.TabStop = False
        Me.btnJUCHUADD.UseVisualStyleBackColor = False
        '
        'btnJUCHU
        '
        Me.btnJUCHU.BackColor = System.Drawing.Color.LemonChiffon
        Me.btnJUCHU.Image = My.Resources.Resource1.cmbClear
        Me.btnJUCHU.Location = New System.Drawing.Point(364, 41)
        Me.btnJUCHU.Name = "btnJUCHU"
        Me.btnJUCHU.Size = New System.Drawing.Size(24, 23)
        Me.btnJUCHU.TabIndex = 52
        Me.btnJUCHU.TabStop = False
        Me.btnJUCHU.UseVisualStyleBackColor = False
        '
        'txtKINGAKU
        '
        Me.txtKINGAKU.BackColor = System.Drawing.SystemColors.Window
        Me.txtKINGAKU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKINGAKU.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtKINGAKU.Location = New System.Drawing.Point(241, 19)
        Me.txtKINGAKU.MaxLength = 15
        Me.txtKINGAKU.Name = "txtKINGAKU"
        Me.txtKINGAKU.Size = New System.Drawing.Size(117, 19)
        Me.txtKINGAKU.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(183, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(57, 12)
        Me.Label13.TabIndex = 76
        Me.Label13.Text = "受注金額"
        '
        'cmbJUCHU
        '
        Me.cmbJUCHU.DropDownWidth = 200
        Me.cmbJUCHU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbJUCHU.FormattingEnabled = True
        Me.cmbJUCHU.Location = New System.Drawing.Point(63, 44)
        Me.cmbJUCHU.Name = "cmbJUCHU"
        Me.cmbJUCHU.Size = New System.Drawing.Size(93, 20)
        Me.cmbJUCHU.TabIndex = 3
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(13, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(44, 12)
        Me.Label12.TabIndex = 74
        Me.Label12.Text = "受注先"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(13, 21)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(44, 12)
        Me.Label20.TabIndex = 73
        Me.Label20.Text = "受注日"
        '
        'txtBIKOU
        '
        Me.txtBIKOU.BackColor = System.Drawing.SystemColors.Window
        Me.txtBIKOU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBIKOU.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtBIKOU.Location = New System.Drawing.Point(63, 99)
        Me.txtBIKOU.MaxLength = 150
        Me.txtBIKOU.Multiline = True
        Me.txtBIKOU.Name = "txtBIKOU"
        Me.txtBIKOU.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBIKOU.Size = New System.Drawing.Size(351, 53)
        Me.txtBIKOU.TabIndex = 4
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(178, 76)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(18, 12)
        Me.Label19.TabIndex = 70
        Me.Label19.Text = "～"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(26, 102)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(31, 12)
        Me.Label18.TabIndex = 69
        Me.Label18.Text = "備考"
        '
        'txtKOUKIS
        '
        Me.txtKOUKIS.BackColor = System.Drawing.SystemColors.Window
        Me.txtKOUKIS.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKOUKIS.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtKOUKIS.Location = New System.Drawing.Point(63, 72)
        Me.txtKOUKIS.MaxLength = 15
        Me.txtKOUKIS.Name = "txtKOUKIS"
        Me.txtKOUKIS.Size = New System.Drawing.Size(114, 19)
        Me.txtKOUKIS.TabIndex = 0
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(26, 75)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(31, 12)
        Me.Label16.TabIndex = 67
        Me.Label16.Text = "工期"
        '
        'txtKOUKIE
        '
        Me.txtKOUKIE.BackColor = System.Drawing.SystemColors.Window
        Me.txtKOUKIE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKOUKIE.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtKOUKIE.Location = New System.Drawing.Point(198, 72)
        Me.txtKOUKIE.MaxLength = 15
        Me.txtKOUKIE.Name = "txtKOUKIE"
        Me.txtKOUKIE.Size = New System.Drawing.Size(114, 19)
        Me.txtKOUKIE.TabIndex = 1
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.BlanchedAlmond
        Me.GroupBox4.Controls.Add(Me.DataGridView2)
        Me.GroupBox4.Controls.Add(Me.GroupBox1)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.TreeView1)
        Me.GroupBox4.Controls.Add(Me.dgHYOUSHI)
        Me.GroupBox4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(2, 207)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(830, 245)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(6, 31)
        Me.DataGridView2.MultiSelect = False
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.RowTemplate.Height = 21
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.Size = New System.Drawing.Size(352, 151)
        Me.DataGridView2.TabIndex = 160
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(362, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(92, 12)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "見積り表紙情報"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 17)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(171, 12)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "工事項目情報(最新提出金額)"
        '
        'TreeView1
        '
        Me.TreeView1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TreeView1.Location = New System.Drawing.Point(7, 31)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(312, 135)
        Me.TreeView1.TabIndex = 2
        '
        'dgHYOUSHI
        '
        Me.dgHYOUSHI.AllowUserToAddRows = False
        Me.dgHYOUSHI.AllowUserToDeleteRows = False
        Me.dgHYOUSHI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgHYOUSHI.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgHYOUSHI.Location = New System.Drawing.Point(364, 31)
        Me.dgHYOUSHI.Name = "dgHYOUSHI"
        Me.dgHYOUSHI.ReadOnly = True
        Me.dgHYOUSHI.RowHeadersVisible = False
        Me.dgHYOUSHI.RowTemplate.Height = 21
        Me.dgHYOUSHI.Size = New System.Drawing.Size(458, 151)
        Me.dgHYOUSHI.TabIndex = 1
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.BlanchedAlmond
        Me.GroupBox5.Controls.Add(Me.btnTANTOADD)
        Me.GroupBox5.Controls.Add(Me.btnTANTO)
        Me.GroupBox5.Controls.Add(Me.txtNAME)
        Me.GroupBox5.Controls.Add(Me.cmbTANTO)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.btnClear)
        Me.GroupBox5.Controls.Add(Me.Label15)
        Me.GroupBox5.Controls.Add(Me.lblAUTONO)
        Me.GroupBox5.Controls.Add(Me.txtEDA)
        Me.GroupBox5.Controls.Add(Me.btnClose)
        Me.GroupBox5.Controls.Add(Me.chkAuto)
        Me.GroupBox5.Controls.Add(Me.btnADD)
        Me.GroupBox5.Controls.Add(Me.btnCOPY)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.txtTEL)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.txtJUSHO)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.txtYUBIN)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.txtFURIGANA)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.txtID)
        Me.GroupBox5.Controls.Add(Me.GroupBox3)
        Me.GroupBox5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(2, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(830, 216)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "件名固有情報"
        '
        'btnTANTOADD
        '
        Me.btnTANTOADD.BackColor = System.Drawing.Color.White
        Me.btnTANTOADD.Image = My.Resources.Resource1.add_icon
        Me.btnTANTOADD.Location = New System.Drawing.Point(299, 178)
        Me.btnTANTOADD.Name = "btnTANTOADD"
        Me.btnTANTOADD.Size = New System.Drawing.Size(24, 23)
        Me.btnTANTOADD.TabIndex = 79
        Me.btnTANTOADD.TabStop = False
        Me.btnTANTOADD.UseVisualStyleBackColor = False
        '
        'btnTANTO
        '
        Me.btnTANTO.BackColor = System.Drawing.Color.LemonChiffon
        Me.btnTANTO.Image = My.Resources.Resource1.cmbClear
        Me.btnTANTO.Location = New System.Drawing.Point(273, 178)
        Me.btnTANTO.Name = "btnTANTO"
        Me.btnTANTO.Size = New System.Drawing.Size(24, 23)
        Me.btnTANTO.TabIndex = 78
        Me.btnTANTO.TabStop = False
        Me.btnTANTO.UseVisualStyleBackColor = False
        '
        'txtNAME
        '
        Me.txtNAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNAME.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtNAME.Location = New System.Drawing.Point(91, 48)
        Me.txtNAME.Name = "txtNAME"
        Me.txtNAME.Size = New System.Drawing.Size(288, 19)
        Me.txtNAME.TabIndex = 1
        '
        'cmbTANTO
        '
        Me.cmbTANTO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbTANTO.FormattingEnabled = True
        Me.cmbTANTO.Location = New System.Drawing.Point(91, 180)
        Me.cmbTANTO.Name = "cmbTANTO"
        Me.cmbTANTO.Size = New System.Drawing.Size(176, 20)
        Me.cmbTANTO.TabIndex = 6
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.BlanchedAlmond
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(15, 183)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 12)
        Me.Label10.TabIndex = 141
        Me.Label10.Text = "件名担当者"
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClear.ForeColor = System.Drawing.Color.Brown
        Me.btnClear.Image = CType(resources.GetObject("btnClear.Image"), System.Drawing.Image)
        Me.btnClear.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnClear.Location = New System.Drawing.Point(492, 178)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 32)
        Me.btnClear.TabIndex = 9
        Me.btnClear.TabStop = False
        Me.btnClear.Text = "クリア"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(250, 9)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(31, 12)
        Me.Label15.TabIndex = 67
        Me.Label15.Text = "枝番"
        '
        'lblAUTONO
        '
        Me.lblAUTONO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAUTONO.Location = New System.Drawing.Point(200, 150)
        Me.lblAUTONO.Name = "lblAUTONO"
        Me.lblAUTONO.Size = New System.Drawing.Size(55, 20)
        Me.lblAUTONO.TabIndex = 138
        Me.lblAUTONO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAUTONO.Visible = False
        '
        'txtEDA
        '
        Me.txtEDA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtEDA.Location = New System.Drawing.Point(248, 21)
        Me.txtEDA.Name = "txtEDA"
        Me.txtEDA.ReadOnly = True
        Me.txtEDA.Size = New System.Drawing.Size(33, 19)
        Me.txtEDA.TabIndex = 66
        Me.txtEDA.Text = "0"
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
        Me.btnClose.Location = New System.Drawing.Point(722, 177)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 34)
        Me.btnClose.TabIndex = 11
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'chkAuto
        '
        Me.chkAuto.AutoSize = True
        Me.chkAuto.Location = New System.Drawing.Point(299, 23)
        Me.chkAuto.Name = "chkAuto"
        Me.chkAuto.Size = New System.Drawing.Size(89, 16)
        Me.chkAuto.TabIndex = 57
        Me.chkAuto.Text = "自動ID作成"
        Me.chkAuto.UseVisualStyleBackColor = True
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
        Me.btnADD.ForeColor = System.Drawing.Color.RoyalBlue
        Me.btnADD.Location = New System.Drawing.Point(607, 177)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(96, 34)
        Me.btnADD.TabIndex = 10
        Me.btnADD.Text = "登録する(&A)"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'btnCOPY
        '
        Me.btnCOPY.BackColor = System.Drawing.SystemColors.Control
        Me.btnCOPY.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCOPY.Image = My.Resources.Resource1.copy_icon
        Me.btnCOPY.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnCOPY.Location = New System.Drawing.Point(377, 178)
        Me.btnCOPY.Name = "btnCOPY"
        Me.btnCOPY.Size = New System.Drawing.Size(96, 32)
        Me.btnCOPY.TabIndex = 8
        Me.btnCOPY.TabStop = False
        Me.btnCOPY.Text = "コピーする"
        Me.btnCOPY.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCOPY.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(20, 154)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 12)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "電話番号"
        '
        'txtTEL
        '
        Me.txtTEL.BackColor = System.Drawing.SystemColors.Window
        Me.txtTEL.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTEL.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTEL.Location = New System.Drawing.Point(91, 151)
        Me.txtTEL.MaxLength = 15
        Me.txtTEL.Name = "txtTEL"
        Me.txtTEL.Size = New System.Drawing.Size(103, 19)
        Me.txtTEL.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(20, 128)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 12)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "住所"
        '
        'txtJUSHO
        '
        Me.txtJUSHO.BackColor = System.Drawing.SystemColors.Window
        Me.txtJUSHO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtJUSHO.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtJUSHO.Location = New System.Drawing.Point(91, 125)
        Me.txtJUSHO.MaxLength = 150
        Me.txtJUSHO.Name = "txtJUSHO"
        Me.txtJUSHO.Size = New System.Drawing.Size(288, 19)
        Me.txtJUSHO.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 102)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 12)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "郵便番号"
        '
        'txtYUBIN
        '
        Me.txtYUBIN.BackColor = System.Drawing.SystemColors.Window
        Me.txtYUBIN.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtYUBIN.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtYUBIN.Location = New System.Drawing.Point(91, 99)
        Me.txtYUBIN.MaxLength = 8
        Me.txtYUBIN.Name = "txtYUBIN"
        Me.txtYUBIN.Size = New System.Drawing.Size(103, 19)
        Me.txtYUBIN.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(29, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 53
        Me.Label4.Text = "ﾌﾘｶﾞﾅ"
        '
        'txtFURIGANA
        '
        Me.txtFURIGANA.BackColor = System.Drawing.SystemColors.Window
        Me.txtFURIGANA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFURIGANA.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtFURIGANA.Location = New System.Drawing.Point(91, 73)
        Me.txtFURIGANA.MaxLength = 50
        Me.txtFURIGANA.Name = "txtFURIGANA"
        Me.txtFURIGANA.Size = New System.Drawing.Size(288, 19)
        Me.txtFURIGANA.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(20, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 12)
        Me.Label5.TabIndex = 52
        Me.Label5.Text = "件名名称"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label3.Location = New System.Drawing.Point(194, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 12)
        Me.Label3.TabIndex = 51
        Me.Label3.Text = "(9桁)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 12)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "件名ID"
        '
        'txtID
        '
        Me.txtID.BackColor = System.Drawing.SystemColors.Window
        Me.txtID.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtID.Location = New System.Drawing.Point(91, 21)
        Me.txtID.MaxLength = 9
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(103, 19)
        Me.txtID.TabIndex = 0
        '
        'frmKenmei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PapayaWhip
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(844, 652)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmKenmei"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "情報登録修正フォーム"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgHYOUSHI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbF_TANTO As System.Windows.Forms.ComboBox
    Friend WithEvents btnF_KENMEI As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtF_KENMEI As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtBIKOU As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtKOUKIE As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtKOUKIS As System.Windows.Forms.TextBox
    Friend WithEvents chkAuto As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtTEL As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtJUSHO As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtYUBIN As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFURIGANA As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents btnCOPY As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtEDA As System.Windows.Forms.TextBox
    Friend WithEvents lblAUTONO As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents dgHYOUSHI As System.Windows.Forms.DataGridView
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents cmbTANTO As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbTSAKI As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbJUCHU As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtKINGAKU As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtNAME As aldeDex.CustomTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnFFURI As System.Windows.Forms.Button
    Friend WithEvents btnFTSaKI As System.Windows.Forms.Button
    Friend WithEvents btnFTANTO As System.Windows.Forms.Button
    Friend WithEvents btnJUCHU As System.Windows.Forms.Button
    Friend WithEvents btnJUCHUADD As System.Windows.Forms.Button
    Friend WithEvents btnTANTOADD As System.Windows.Forms.Button
    Friend WithEvents btnTANTO As System.Windows.Forms.Button
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents txtDATE As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

End Class

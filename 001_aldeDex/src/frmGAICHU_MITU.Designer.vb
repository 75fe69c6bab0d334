<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGAICHU_MITU
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGAICHU_MITU))
        Me.lblGaichuTOTAL = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblMTOTAL = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.txtKENMEIEDA = New System.Windows.Forms.TextBox
        Me.txtKenmeiID = New System.Windows.Forms.TextBox
        Me.btnKenmei = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtJSAKI = New System.Windows.Forms.TextBox
        Me.txtJKINGAKU = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtKOUKIE = New System.Windows.Forms.TextBox
        Me.txtKOUKIS = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtKENMEI = New System.Windows.Forms.TextBox
        Me.lblGTOTAL = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbGroup3 = New System.Windows.Forms.RadioButton
        Me.rbGroup2 = New System.Windows.Forms.RadioButton
        Me.rbGroup1 = New System.Windows.Forms.RadioButton
        Me.btnSTART = New System.Windows.Forms.Button
        Me.btnGAICHU = New System.Windows.Forms.Button
        Me.btnJUCHUADD = New System.Windows.Forms.Button
        Me.cmbGAICHU = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtBIKOU = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtGAICHU = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbSHO = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbDAI = New System.Windows.Forms.ComboBox
        Me.dgGAICHU = New System.Windows.Forms.DataGridView
        Me.btnCFile = New System.Windows.Forms.Button
        Me.txtCHUMON_File = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnMfile = New System.Windows.Forms.Button
        Me.txtMITU_File = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgGAICHU, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblGaichuTOTAL
        '
        Me.lblGaichuTOTAL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGaichuTOTAL.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGaichuTOTAL.Location = New System.Drawing.Point(679, 617)
        Me.lblGaichuTOTAL.Name = "lblGaichuTOTAL"
        Me.lblGaichuTOTAL.Size = New System.Drawing.Size(153, 19)
        Me.lblGaichuTOTAL.TabIndex = 218
        Me.lblGaichuTOTAL.Text = "0"
        Me.lblGaichuTOTAL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(296, 620)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(118, 12)
        Me.Label17.TabIndex = 217
        Me.Label17.Text = "見積り提出金額合計"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(581, 118)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(0, 12)
        Me.Label13.TabIndex = 216
        '
        'lblMTOTAL
        '
        Me.lblMTOTAL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMTOTAL.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMTOTAL.Location = New System.Drawing.Point(413, 617)
        Me.lblMTOTAL.Name = "lblMTOTAL"
        Me.lblMTOTAL.Size = New System.Drawing.Size(153, 19)
        Me.lblMTOTAL.TabIndex = 215
        Me.lblMTOTAL.Text = "0"
        Me.lblMTOTAL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(47, 620)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(92, 12)
        Me.Label11.TabIndex = 214
        Me.Label11.Text = "見積り原価合計"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Location = New System.Drawing.Point(3, 372)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(837, 238)
        Me.DataGridView1.TabIndex = 207
        '
        'txtKENMEIEDA
        '
        Me.txtKENMEIEDA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKENMEIEDA.Location = New System.Drawing.Point(146, 16)
        Me.txtKENMEIEDA.MaxLength = 2
        Me.txtKENMEIEDA.Name = "txtKENMEIEDA"
        Me.txtKENMEIEDA.ReadOnly = True
        Me.txtKENMEIEDA.Size = New System.Drawing.Size(31, 19)
        Me.txtKENMEIEDA.TabIndex = 157
        Me.txtKENMEIEDA.Text = "1"
        '
        'txtKenmeiID
        '
        Me.txtKenmeiID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKenmeiID.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKenmeiID.Location = New System.Drawing.Point(59, 16)
        Me.txtKenmeiID.MaxLength = 20
        Me.txtKenmeiID.Name = "txtKenmeiID"
        Me.txtKenmeiID.ReadOnly = True
        Me.txtKenmeiID.Size = New System.Drawing.Size(85, 19)
        Me.txtKenmeiID.TabIndex = 151
        '
        'btnKenmei
        '
        Me.btnKenmei.BackColor = System.Drawing.SystemColors.Control
        Me.btnKenmei.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnKenmei.Location = New System.Drawing.Point(59, 40)
        Me.btnKenmei.Name = "btnKenmei"
        Me.btnKenmei.Size = New System.Drawing.Size(86, 23)
        Me.btnKenmei.TabIndex = 193
        Me.btnKenmei.Text = "別件名選択"
        Me.btnKenmei.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Bisque
        Me.GroupBox1.Controls.Add(Me.txtJSAKI)
        Me.GroupBox1.Controls.Add(Me.txtJKINGAKU)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtKOUKIE)
        Me.GroupBox1.Controls.Add(Me.txtKOUKIS)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.btnKenmei)
        Me.GroupBox1.Controls.Add(Me.txtKENMEIEDA)
        Me.GroupBox1.Controls.Add(Me.txtKenmeiID)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtKENMEI)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(837, 70)
        Me.GroupBox1.TabIndex = 204
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "件名情報"
        '
        'txtJSAKI
        '
        Me.txtJSAKI.BackColor = System.Drawing.SystemColors.Window
        Me.txtJSAKI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtJSAKI.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtJSAKI.Location = New System.Drawing.Point(628, 15)
        Me.txtJSAKI.MaxLength = 15
        Me.txtJSAKI.Name = "txtJSAKI"
        Me.txtJSAKI.Size = New System.Drawing.Size(138, 19)
        Me.txtJSAKI.TabIndex = 225
        '
        'txtJKINGAKU
        '
        Me.txtJKINGAKU.BackColor = System.Drawing.SystemColors.Window
        Me.txtJKINGAKU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtJKINGAKU.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtJKINGAKU.Location = New System.Drawing.Point(628, 41)
        Me.txtJKINGAKU.MaxLength = 15
        Me.txtJKINGAKU.Name = "txtJKINGAKU"
        Me.txtJKINGAKU.Size = New System.Drawing.Size(138, 19)
        Me.txtJKINGAKU.TabIndex = 224
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(578, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(44, 12)
        Me.Label12.TabIndex = 221
        Me.Label12.Text = "受注先"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.Location = New System.Drawing.Point(278, 45)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(17, 12)
        Me.Label19.TabIndex = 197
        Me.Label19.Text = "～"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(570, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 12)
        Me.Label2.TabIndex = 223
        Me.Label2.Text = "受注金額"
        '
        'txtKOUKIE
        '
        Me.txtKOUKIE.BackColor = System.Drawing.SystemColors.Window
        Me.txtKOUKIE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKOUKIE.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtKOUKIE.Location = New System.Drawing.Point(306, 42)
        Me.txtKOUKIE.MaxLength = 15
        Me.txtKOUKIE.Name = "txtKOUKIE"
        Me.txtKOUKIE.Size = New System.Drawing.Size(83, 19)
        Me.txtKOUKIE.TabIndex = 196
        '
        'txtKOUKIS
        '
        Me.txtKOUKIS.BackColor = System.Drawing.SystemColors.Window
        Me.txtKOUKIS.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKOUKIS.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtKOUKIS.Location = New System.Drawing.Point(183, 42)
        Me.txtKOUKIS.MaxLength = 15
        Me.txtKOUKIS.Name = "txtKOUKIS"
        Me.txtKOUKIS.Size = New System.Drawing.Size(83, 19)
        Me.txtKOUKIS.TabIndex = 195
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(151, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 12)
        Me.Label1.TabIndex = 194
        Me.Label1.Text = "工期"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(14, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 12)
        Me.Label10.TabIndex = 150
        Me.Label10.Text = "件名ID"
        '
        'txtKENMEI
        '
        Me.txtKENMEI.BackColor = System.Drawing.SystemColors.Window
        Me.txtKENMEI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKENMEI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKENMEI.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKENMEI.Location = New System.Drawing.Point(183, 16)
        Me.txtKENMEI.MaxLength = 50
        Me.txtKENMEI.Name = "txtKENMEI"
        Me.txtKENMEI.ReadOnly = True
        Me.txtKENMEI.Size = New System.Drawing.Size(377, 19)
        Me.txtKENMEI.TabIndex = 113
        Me.txtKENMEI.TabStop = False
        '
        'lblGTOTAL
        '
        Me.lblGTOTAL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGTOTAL.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGTOTAL.Location = New System.Drawing.Point(138, 617)
        Me.lblGTOTAL.Name = "lblGTOTAL"
        Me.lblGTOTAL.Size = New System.Drawing.Size(153, 19)
        Me.lblGTOTAL.TabIndex = 210
        Me.lblGTOTAL.Text = "0"
        Me.lblGTOTAL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(616, 620)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(57, 12)
        Me.Label16.TabIndex = 209
        Me.Label16.Text = "外注合計"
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
        Me.btnClose.Location = New System.Drawing.Point(718, 333)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(116, 37)
        Me.btnClose.TabIndex = 208
        Me.btnClose.Text = "閉じる(&C)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Wheat
        Me.GroupBox2.Controls.Add(Me.rbGroup3)
        Me.GroupBox2.Controls.Add(Me.rbGroup2)
        Me.GroupBox2.Controls.Add(Me.rbGroup1)
        Me.GroupBox2.Controls.Add(Me.btnSTART)
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(3, 330)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(374, 42)
        Me.GroupBox2.TabIndex = 219
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "データ表示設定"
        '
        'rbGroup3
        '
        Me.rbGroup3.AutoSize = True
        Me.rbGroup3.Location = New System.Drawing.Point(177, 16)
        Me.rbGroup3.Name = "rbGroup3"
        Me.rbGroup3.Size = New System.Drawing.Size(88, 16)
        Me.rbGroup3.TabIndex = 276
        Me.rbGroup3.Text = "全明細表示"
        Me.rbGroup3.UseVisualStyleBackColor = True
        '
        'rbGroup2
        '
        Me.rbGroup2.AutoSize = True
        Me.rbGroup2.Location = New System.Drawing.Point(96, 16)
        Me.rbGroup2.Name = "rbGroup2"
        Me.rbGroup2.Size = New System.Drawing.Size(62, 16)
        Me.rbGroup2.TabIndex = 275
        Me.rbGroup2.Text = "小分類"
        Me.rbGroup2.UseVisualStyleBackColor = True
        '
        'rbGroup1
        '
        Me.rbGroup1.AutoSize = True
        Me.rbGroup1.Checked = True
        Me.rbGroup1.Location = New System.Drawing.Point(15, 16)
        Me.rbGroup1.Name = "rbGroup1"
        Me.rbGroup1.Size = New System.Drawing.Size(62, 16)
        Me.rbGroup1.TabIndex = 274
        Me.rbGroup1.TabStop = True
        Me.rbGroup1.Text = "大分類"
        Me.rbGroup1.UseVisualStyleBackColor = True
        '
        'btnSTART
        '
        Me.btnSTART.BackColor = System.Drawing.SystemColors.Control
        Me.btnSTART.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSTART.ForeColor = System.Drawing.Color.Green
        Me.btnSTART.Location = New System.Drawing.Point(274, 11)
        Me.btnSTART.Name = "btnSTART"
        Me.btnSTART.Size = New System.Drawing.Size(88, 26)
        Me.btnSTART.TabIndex = 166
        Me.btnSTART.Text = "表示"
        Me.btnSTART.UseVisualStyleBackColor = True
        '
        'btnGAICHU
        '
        Me.btnGAICHU.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnGAICHU.ForeColor = System.Drawing.Color.RoyalBlue
        Me.btnGAICHU.Location = New System.Drawing.Point(715, 67)
        Me.btnGAICHU.Name = "btnGAICHU"
        Me.btnGAICHU.Size = New System.Drawing.Size(116, 37)
        Me.btnGAICHU.TabIndex = 274
        Me.btnGAICHU.Text = "外注情報登録"
        Me.btnGAICHU.UseVisualStyleBackColor = True
        '
        'btnJUCHUADD
        '
        Me.btnJUCHUADD.BackColor = System.Drawing.Color.White
        Me.btnJUCHUADD.Image = My.Resources.Resource1.add_icon
        Me.btnJUCHUADD.Location = New System.Drawing.Point(295, 15)
        Me.btnJUCHUADD.Name = "btnJUCHUADD"
        Me.btnJUCHUADD.Size = New System.Drawing.Size(24, 23)
        Me.btnJUCHUADD.TabIndex = 275
        Me.btnJUCHUADD.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnJUCHUADD, "外注名称を追加")
        Me.btnJUCHUADD.UseVisualStyleBackColor = False
        '
        'cmbGAICHU
        '
        Me.cmbGAICHU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbGAICHU.FormattingEnabled = True
        Me.cmbGAICHU.Location = New System.Drawing.Point(65, 16)
        Me.cmbGAICHU.Name = "cmbGAICHU"
        Me.cmbGAICHU.Size = New System.Drawing.Size(226, 20)
        Me.cmbGAICHU.TabIndex = 274
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(18, 20)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(44, 12)
        Me.Label18.TabIndex = 273
        Me.Label18.Text = "外注先"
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
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox3.Controls.Add(Me.CheckBox1)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.txtBIKOU)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.txtGAICHU)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.cmbSHO)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.cmbDAI)
        Me.GroupBox3.Controls.Add(Me.dgGAICHU)
        Me.GroupBox3.Controls.Add(Me.btnCFile)
        Me.GroupBox3.Controls.Add(Me.txtCHUMON_File)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.btnMfile)
        Me.GroupBox3.Controls.Add(Me.txtMITU_File)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.cmbGAICHU)
        Me.GroupBox3.Controls.Add(Me.btnJUCHUADD)
        Me.GroupBox3.Controls.Add(Me.btnGAICHU)
        Me.GroupBox3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(3, 78)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(837, 252)
        Me.GroupBox3.TabIndex = 278
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "外注情報"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(437, 92)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(184, 16)
        Me.CheckBox1.TabIndex = 295
        Me.CheckBox1.Text = "外注先の名称で絞り込み実行"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(181, 88)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 24)
        Me.Label9.TabIndex = 294
        Me.Label9.Text = "0で登録の場合に" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "削除になります。"
        '
        'txtBIKOU
        '
        Me.txtBIKOU.BackColor = System.Drawing.SystemColors.Window
        Me.txtBIKOU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBIKOU.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtBIKOU.Location = New System.Drawing.Point(437, 66)
        Me.txtBIKOU.MaxLength = 15
        Me.txtBIKOU.Name = "txtBIKOU"
        Me.txtBIKOU.Size = New System.Drawing.Size(249, 19)
        Me.txtBIKOU.TabIndex = 293
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(403, 70)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 12)
        Me.Label8.TabIndex = 292
        Me.Label8.Text = "備考"
        '
        'txtGAICHU
        '
        Me.txtGAICHU.BackColor = System.Drawing.SystemColors.Window
        Me.txtGAICHU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtGAICHU.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtGAICHU.Location = New System.Drawing.Point(65, 89)
        Me.txtGAICHU.MaxLength = 15
        Me.txtGAICHU.Name = "txtGAICHU"
        Me.txtGAICHU.Size = New System.Drawing.Size(105, 19)
        Me.txtGAICHU.TabIndex = 291
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 92)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(57, 12)
        Me.Label7.TabIndex = 290
        Me.Label7.Text = "外注金額"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(19, 69)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 12)
        Me.Label6.TabIndex = 288
        Me.Label6.Text = "小分類"
        '
        'cmbSHO
        '
        Me.cmbSHO.DropDownWidth = 300
        Me.cmbSHO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSHO.FormattingEnabled = True
        Me.cmbSHO.Location = New System.Drawing.Point(65, 65)
        Me.cmbSHO.Name = "cmbSHO"
        Me.cmbSHO.Size = New System.Drawing.Size(226, 20)
        Me.cmbSHO.TabIndex = 289
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(19, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 12)
        Me.Label5.TabIndex = 286
        Me.Label5.Text = "大分類"
        '
        'cmbDAI
        '
        Me.cmbDAI.DropDownWidth = 300
        Me.cmbDAI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbDAI.FormattingEnabled = True
        Me.cmbDAI.Location = New System.Drawing.Point(65, 40)
        Me.cmbDAI.Name = "cmbDAI"
        Me.cmbDAI.Size = New System.Drawing.Size(226, 20)
        Me.cmbDAI.TabIndex = 287
        '
        'dgGAICHU
        '
        Me.dgGAICHU.AllowUserToAddRows = False
        Me.dgGAICHU.AllowUserToDeleteRows = False
        Me.dgGAICHU.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgGAICHU.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgGAICHU.Location = New System.Drawing.Point(6, 114)
        Me.dgGAICHU.Name = "dgGAICHU"
        Me.dgGAICHU.RowHeadersVisible = False
        Me.dgGAICHU.RowTemplate.Height = 21
        Me.dgGAICHU.Size = New System.Drawing.Size(823, 132)
        Me.dgGAICHU.TabIndex = 285
        '
        'btnCFile
        '
        Me.btnCFile.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCFile.Location = New System.Drawing.Point(754, 38)
        Me.btnCFile.Name = "btnCFile"
        Me.btnCFile.Size = New System.Drawing.Size(75, 23)
        Me.btnCFile.TabIndex = 284
        Me.btnCFile.Text = "参照..."
        Me.btnCFile.UseVisualStyleBackColor = True
        '
        'txtCHUMON_File
        '
        Me.txtCHUMON_File.BackColor = System.Drawing.SystemColors.Window
        Me.txtCHUMON_File.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCHUMON_File.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtCHUMON_File.Location = New System.Drawing.Point(437, 40)
        Me.txtCHUMON_File.MaxLength = 15
        Me.txtCHUMON_File.Name = "txtCHUMON_File"
        Me.txtCHUMON_File.Size = New System.Drawing.Size(311, 19)
        Me.txtCHUMON_File.TabIndex = 283
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(355, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 12)
        Me.Label4.TabIndex = 282
        Me.Label4.Text = "注文書ファイル"
        '
        'btnMfile
        '
        Me.btnMfile.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMfile.Location = New System.Drawing.Point(754, 13)
        Me.btnMfile.Name = "btnMfile"
        Me.btnMfile.Size = New System.Drawing.Size(75, 23)
        Me.btnMfile.TabIndex = 281
        Me.btnMfile.Text = "参照..."
        Me.btnMfile.UseVisualStyleBackColor = True
        '
        'txtMITU_File
        '
        Me.txtMITU_File.BackColor = System.Drawing.SystemColors.Window
        Me.txtMITU_File.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMITU_File.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtMITU_File.Location = New System.Drawing.Point(437, 16)
        Me.txtMITU_File.MaxLength = 15
        Me.txtMITU_File.Name = "txtMITU_File"
        Me.txtMITU_File.Size = New System.Drawing.Size(311, 19)
        Me.txtMITU_File.TabIndex = 280
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(355, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 12)
        Me.Label3.TabIndex = 279
        Me.Label3.Text = "見積りファイル"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmGAICHU_MITU
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PapayaWhip
        Me.ClientSize = New System.Drawing.Size(844, 642)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.lblGaichuTOTAL)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lblMTOTAL)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblGTOTAL)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.btnClose)
        Me.Name = "frmGAICHU_MITU"
        Me.Text = "外注予算管理フォーム"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.dgGAICHU, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblGaichuTOTAL As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblMTOTAL As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents txtKENMEIEDA As System.Windows.Forms.TextBox
    Friend WithEvents txtKenmeiID As System.Windows.Forms.TextBox
    Friend WithEvents btnKenmei As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtKENMEI As System.Windows.Forms.TextBox
    Friend WithEvents lblGTOTAL As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtKOUKIE As System.Windows.Forms.TextBox
    Friend WithEvents txtKOUKIS As System.Windows.Forms.TextBox
    Friend WithEvents txtJKINGAKU As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtJSAKI As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSTART As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents btnJUCHUADD As System.Windows.Forms.Button
    Friend WithEvents cmbGAICHU As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btnGAICHU As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents rbGroup3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbGroup2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbGroup1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtMITU_File As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnMfile As System.Windows.Forms.Button
    Friend WithEvents btnCFile As System.Windows.Forms.Button
    Friend WithEvents txtCHUMON_File As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dgGAICHU As System.Windows.Forms.DataGridView
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbSHO As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbDAI As System.Windows.Forms.ComboBox
    Friend WithEvents txtBIKOU As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtGAICHU As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

End Class

Partial Class frmHOJOGenkaAdd
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHOJOGenkaAdd))
        Me.btnHOJOADD = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblAUTONO = New System.Windows.Forms.Label()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.lblZIDMain = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.lblZTANKAMain = New System.Windows.Forms.Label()
        Me.lblZTANIMain = New System.Windows.Forms.Label()
        Me.lblZKIKAKUMain = New System.Windows.Forms.Label()
        Me.lblZNAMEMain = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lblTOTAL_CAL = New System.Windows.Forms.Label()
        Me.lblTUIKA_CAL = New System.Windows.Forms.Label()
        Me.lblFUKUGO_CAL = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblZKIKAKU = New System.Windows.Forms.Label()
        Me.lblSBUNRUI = New System.Windows.Forms.Label()
        Me.lblDBUNRUI = New System.Windows.Forms.Label()
        Me.txtROOT = New System.Windows.Forms.TextBox()
        Me.rbHANI1 = New System.Windows.Forms.RadioButton()
        Me.txtZID = New System.Windows.Forms.TextBox()
        Me.txtBUNRUICD = New System.Windows.Forms.TextBox()
        Me.rbHANI3 = New System.Windows.Forms.RadioButton()
        Me.rbHANI2 = New System.Windows.Forms.RadioButton()
        Me.rbHANI0 = New System.Windows.Forms.RadioButton()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.btnCLS = New System.Windows.Forms.Button()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtViewName = New System.Windows.Forms.TextBox()
        Me.dgTUIKA = New System.Windows.Forms.DataGridView()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtTSUIKAKIKAKU = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.cmbCATE = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtTUIKASETU1 = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.lblCALT = New System.Windows.Forms.Label()
        Me.lblCALID = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblTUSURYO = New System.Windows.Forms.Label()
        Me.lblTUTANKA = New System.Windows.Forms.Label()
        Me.lblTUTANI = New System.Windows.Forms.Label()
        Me.lblTUKIKAKU = New System.Windows.Forms.Label()
        Me.lblTUNAME = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkTUIKAZGET = New System.Windows.Forms.CheckBox()
        Me.chkTUIKA = New System.Windows.Forms.CheckBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtTUIKAMASHI = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtTourokuNAME = New System.Windows.Forms.TextBox()
        Me.btnTUIKA = New System.Windows.Forms.Button()
        Me.txtTUIKATANKA = New System.Windows.Forms.TextBox()
        Me.txtTUIKASURYO = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTUIKATANI = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtTUIKASETU2 = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnCLS2 = New System.Windows.Forms.Button()
        Me.dgFUKUGO = New System.Windows.Forms.DataGridView()
        Me.lblROUMUTANKA = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.lblFUKUGO = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.chkFUKUGO = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFUKUGO = New System.Windows.Forms.TextBox()
        Me.btnFUKUGO = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.btnRoumuTanka = New System.Windows.Forms.Button()
        Me.ListViewRoumu = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lblDelete = New System.Windows.Forms.Label()
        Me.lblUD = New System.Windows.Forms.Label()
        Me.lblCHK = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblTANKA = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtH3 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtH2 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtH1 = New System.Windows.Forms.TextBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.dgTUIKA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.dgFUKUGO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHOJOADD
        '
        Me.btnHOJOADD.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnHOJOADD.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnHOJOADD.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnHOJOADD.Location = New System.Drawing.Point(629, 678)
        Me.btnHOJOADD.Name = "btnHOJOADD"
        Me.btnHOJOADD.Size = New System.Drawing.Size(106, 35)
        Me.btnHOJOADD.TabIndex = 2
        Me.btnHOJOADD.TabStop = False
        Me.btnHOJOADD.Text = "登録する"
        Me.btnHOJOADD.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Button1.Location = New System.Drawing.Point(768, 678)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(106, 35)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "閉じる"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Khaki
        Me.GroupBox1.Controls.Add(Me.lblAUTONO)
        Me.GroupBox1.Controls.Add(Me.btnNext)
        Me.GroupBox1.Controls.Add(Me.btnBack)
        Me.GroupBox1.Controls.Add(Me.lblZIDMain)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.lblZTANKAMain)
        Me.GroupBox1.Controls.Add(Me.lblZTANIMain)
        Me.GroupBox1.Controls.Add(Me.lblZKIKAKUMain)
        Me.GroupBox1.Controls.Add(Me.lblZNAMEMain)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.GroupBox7)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(5, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(351, 211)
        Me.GroupBox1.TabIndex = 221
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "追加先マスターデータ"
        '
        'lblAUTONO
        '
        Me.lblAUTONO.AutoSize = True
        Me.lblAUTONO.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAUTONO.Location = New System.Drawing.Point(287, 21)
        Me.lblAUTONO.Name = "lblAUTONO"
        Me.lblAUTONO.Size = New System.Drawing.Size(0, 14)
        Me.lblAUTONO.TabIndex = 285
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(245, 15)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(34, 23)
        Me.btnNext.TabIndex = 284
        Me.btnNext.Text = ">>"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(200, 15)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(34, 23)
        Me.btnBack.TabIndex = 283
        Me.btnBack.Text = "<<"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'lblZIDMain
        '
        Me.lblZIDMain.BackColor = System.Drawing.Color.White
        Me.lblZIDMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZIDMain.Location = New System.Drawing.Point(44, 17)
        Me.lblZIDMain.Name = "lblZIDMain"
        Me.lblZIDMain.Size = New System.Drawing.Size(147, 19)
        Me.lblZIDMain.TabIndex = 282
        Me.lblZIDMain.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(23, 20)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(25, 12)
        Me.Label36.TabIndex = 281
        Me.Label36.Text = "ID："
        '
        'lblZTANKAMain
        '
        Me.lblZTANKAMain.BackColor = System.Drawing.Color.White
        Me.lblZTANKAMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZTANKAMain.Location = New System.Drawing.Point(207, 116)
        Me.lblZTANKAMain.Name = "lblZTANKAMain"
        Me.lblZTANKAMain.Size = New System.Drawing.Size(98, 19)
        Me.lblZTANKAMain.TabIndex = 280
        Me.lblZTANKAMain.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblZTANIMain
        '
        Me.lblZTANIMain.BackColor = System.Drawing.Color.White
        Me.lblZTANIMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZTANIMain.Location = New System.Drawing.Point(44, 116)
        Me.lblZTANIMain.Name = "lblZTANIMain"
        Me.lblZTANIMain.Size = New System.Drawing.Size(49, 19)
        Me.lblZTANIMain.TabIndex = 279
        Me.lblZTANIMain.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblZKIKAKUMain
        '
        Me.lblZKIKAKUMain.BackColor = System.Drawing.Color.White
        Me.lblZKIKAKUMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZKIKAKUMain.Location = New System.Drawing.Point(44, 66)
        Me.lblZKIKAKUMain.Name = "lblZKIKAKUMain"
        Me.lblZKIKAKUMain.Size = New System.Drawing.Size(288, 43)
        Me.lblZKIKAKUMain.TabIndex = 278
        Me.lblZKIKAKUMain.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblZNAMEMain
        '
        Me.lblZNAMEMain.BackColor = System.Drawing.Color.White
        Me.lblZNAMEMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZNAMEMain.Location = New System.Drawing.Point(44, 41)
        Me.lblZNAMEMain.Name = "lblZNAMEMain"
        Me.lblZNAMEMain.Size = New System.Drawing.Size(288, 19)
        Me.lblZNAMEMain.TabIndex = 277
        Me.lblZNAMEMain.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(120, 119)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(89, 12)
        Me.Label16.TabIndex = 276
        Me.Label16.Text = "登録済み単価："
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(9, 119)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(38, 12)
        Me.Label15.TabIndex = 275
        Me.Label15.Text = "単位："
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 69)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 12)
        Me.Label11.TabIndex = 274
        Me.Label11.Text = "規格："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 12)
        Me.Label1.TabIndex = 273
        Me.Label1.Text = "名称："
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.GroupBox7.Controls.Add(Me.Label34)
        Me.GroupBox7.Controls.Add(Me.Label33)
        Me.GroupBox7.Controls.Add(Me.Label32)
        Me.GroupBox7.Controls.Add(Me.lblTOTAL_CAL)
        Me.GroupBox7.Controls.Add(Me.lblTUIKA_CAL)
        Me.GroupBox7.Controls.Add(Me.lblFUKUGO_CAL)
        Me.GroupBox7.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(7, 144)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(334, 62)
        Me.GroupBox7.TabIndex = 272
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "チェック付き項目計算結果"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label34.Location = New System.Drawing.Point(226, 17)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(29, 12)
        Me.Label34.TabIndex = 275
        Me.Label34.Text = "合計"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label33.Location = New System.Drawing.Point(115, 17)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(53, 12)
        Me.Label33.TabIndex = 274
        Me.Label33.Text = "追加単価"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label32.Location = New System.Drawing.Point(6, 17)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(53, 12)
        Me.Label32.TabIndex = 273
        Me.Label32.Text = "複合単価"
        '
        'lblTOTAL_CAL
        '
        Me.lblTOTAL_CAL.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTOTAL_CAL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTOTAL_CAL.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTOTAL_CAL.Location = New System.Drawing.Point(228, 33)
        Me.lblTOTAL_CAL.Name = "lblTOTAL_CAL"
        Me.lblTOTAL_CAL.Size = New System.Drawing.Size(98, 23)
        Me.lblTOTAL_CAL.TabIndex = 272
        Me.lblTOTAL_CAL.Text = "0"
        Me.lblTOTAL_CAL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTUIKA_CAL
        '
        Me.lblTUIKA_CAL.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTUIKA_CAL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTUIKA_CAL.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTUIKA_CAL.Location = New System.Drawing.Point(117, 33)
        Me.lblTUIKA_CAL.Name = "lblTUIKA_CAL"
        Me.lblTUIKA_CAL.Size = New System.Drawing.Size(98, 23)
        Me.lblTUIKA_CAL.TabIndex = 271
        Me.lblTUIKA_CAL.Text = "0"
        Me.lblTUIKA_CAL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFUKUGO_CAL
        '
        Me.lblFUKUGO_CAL.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblFUKUGO_CAL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFUKUGO_CAL.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFUKUGO_CAL.Location = New System.Drawing.Point(6, 33)
        Me.lblFUKUGO_CAL.Name = "lblFUKUGO_CAL"
        Me.lblFUKUGO_CAL.Size = New System.Drawing.Size(98, 23)
        Me.lblFUKUGO_CAL.TabIndex = 270
        Me.lblFUKUGO_CAL.Text = "0"
        Me.lblFUKUGO_CAL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.GroupBox3.Controls.Add(Me.lblZKIKAKU)
        Me.GroupBox3.Controls.Add(Me.lblSBUNRUI)
        Me.GroupBox3.Controls.Add(Me.lblDBUNRUI)
        Me.GroupBox3.Controls.Add(Me.txtROOT)
        Me.GroupBox3.Controls.Add(Me.rbHANI1)
        Me.GroupBox3.Controls.Add(Me.txtZID)
        Me.GroupBox3.Controls.Add(Me.txtBUNRUICD)
        Me.GroupBox3.Controls.Add(Me.rbHANI3)
        Me.GroupBox3.Controls.Add(Me.rbHANI2)
        Me.GroupBox3.Controls.Add(Me.rbHANI0)
        Me.GroupBox3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(361, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(514, 117)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "参照・表示する範囲"
        '
        'lblZKIKAKU
        '
        Me.lblZKIKAKU.AutoEllipsis = True
        Me.lblZKIKAKU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblZKIKAKU.Location = New System.Drawing.Point(304, 87)
        Me.lblZKIKAKU.Name = "lblZKIKAKU"
        Me.lblZKIKAKU.Size = New System.Drawing.Size(201, 24)
        Me.lblZKIKAKU.TabIndex = 245
        Me.lblZKIKAKU.Text = "名称"
        Me.lblZKIKAKU.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSBUNRUI
        '
        Me.lblSBUNRUI.AutoEllipsis = True
        Me.lblSBUNRUI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSBUNRUI.Location = New System.Drawing.Point(304, 61)
        Me.lblSBUNRUI.Name = "lblSBUNRUI"
        Me.lblSBUNRUI.Size = New System.Drawing.Size(201, 28)
        Me.lblSBUNRUI.TabIndex = 244
        Me.lblSBUNRUI.Text = "小分類名称"
        Me.lblSBUNRUI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDBUNRUI
        '
        Me.lblDBUNRUI.AutoEllipsis = True
        Me.lblDBUNRUI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDBUNRUI.Location = New System.Drawing.Point(304, 41)
        Me.lblDBUNRUI.Name = "lblDBUNRUI"
        Me.lblDBUNRUI.Size = New System.Drawing.Size(201, 18)
        Me.lblDBUNRUI.TabIndex = 243
        Me.lblDBUNRUI.Text = "大分類名称"
        Me.lblDBUNRUI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtROOT
        '
        Me.txtROOT.BackColor = System.Drawing.Color.FloralWhite
        Me.txtROOT.Enabled = False
        Me.txtROOT.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtROOT.Location = New System.Drawing.Point(180, 41)
        Me.txtROOT.Name = "txtROOT"
        Me.txtROOT.Size = New System.Drawing.Size(118, 20)
        Me.txtROOT.TabIndex = 2
        '
        'rbHANI1
        '
        Me.rbHANI1.AutoSize = True
        Me.rbHANI1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbHANI1.Location = New System.Drawing.Point(10, 43)
        Me.rbHANI1.Name = "rbHANI1"
        Me.rbHANI1.Size = New System.Drawing.Size(142, 16)
        Me.rbHANI1.TabIndex = 1
        Me.rbHANI1.Text = "次の大分類コードで表示"
        Me.rbHANI1.UseVisualStyleBackColor = True
        '
        'txtZID
        '
        Me.txtZID.BackColor = System.Drawing.Color.FloralWhite
        Me.txtZID.Enabled = False
        Me.txtZID.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtZID.Location = New System.Drawing.Point(180, 90)
        Me.txtZID.Name = "txtZID"
        Me.txtZID.Size = New System.Drawing.Size(118, 20)
        Me.txtZID.TabIndex = 6
        '
        'txtBUNRUICD
        '
        Me.txtBUNRUICD.BackColor = System.Drawing.Color.FloralWhite
        Me.txtBUNRUICD.Enabled = False
        Me.txtBUNRUICD.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBUNRUICD.Location = New System.Drawing.Point(180, 65)
        Me.txtBUNRUICD.Name = "txtBUNRUICD"
        Me.txtBUNRUICD.Size = New System.Drawing.Size(118, 20)
        Me.txtBUNRUICD.TabIndex = 4
        '
        'rbHANI3
        '
        Me.rbHANI3.AutoSize = True
        Me.rbHANI3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbHANI3.Location = New System.Drawing.Point(10, 93)
        Me.rbHANI3.Name = "rbHANI3"
        Me.rbHANI3.Size = New System.Drawing.Size(166, 16)
        Me.rbHANI3.TabIndex = 5
        Me.rbHANI3.Text = "次の材料マスターコードで表示"
        Me.rbHANI3.UseVisualStyleBackColor = True
        '
        'rbHANI2
        '
        Me.rbHANI2.AutoSize = True
        Me.rbHANI2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbHANI2.Location = New System.Drawing.Point(10, 69)
        Me.rbHANI2.Name = "rbHANI2"
        Me.rbHANI2.Size = New System.Drawing.Size(142, 16)
        Me.rbHANI2.TabIndex = 3
        Me.rbHANI2.Text = "次の小分類コードで表示"
        Me.rbHANI2.UseVisualStyleBackColor = True
        '
        'rbHANI0
        '
        Me.rbHANI0.AutoSize = True
        Me.rbHANI0.Checked = True
        Me.rbHANI0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbHANI0.Location = New System.Drawing.Point(10, 19)
        Me.rbHANI0.Name = "rbHANI0"
        Me.rbHANI0.Size = New System.Drawing.Size(148, 16)
        Me.rbHANI0.TabIndex = 0
        Me.rbHANI0.TabStop = True
        Me.rbHANI0.Text = "全ての材料マスターで表示"
        Me.rbHANI0.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.Bisque
        Me.GroupBox8.Controls.Add(Me.btnCLS)
        Me.GroupBox8.Controls.Add(Me.Label42)
        Me.GroupBox8.Controls.Add(Me.Label40)
        Me.GroupBox8.Controls.Add(Me.txtViewName)
        Me.GroupBox8.Controls.Add(Me.dgTUIKA)
        Me.GroupBox8.Controls.Add(Me.Label37)
        Me.GroupBox8.Controls.Add(Me.txtTSUIKAKIKAKU)
        Me.GroupBox8.Controls.Add(Me.Label35)
        Me.GroupBox8.Controls.Add(Me.cmbCATE)
        Me.GroupBox8.Controls.Add(Me.Label31)
        Me.GroupBox8.Controls.Add(Me.txtTUIKASETU1)
        Me.GroupBox8.Controls.Add(Me.GroupBox2)
        Me.GroupBox8.Controls.Add(Me.chkTUIKA)
        Me.GroupBox8.Controls.Add(Me.Label28)
        Me.GroupBox8.Controls.Add(Me.txtTUIKAMASHI)
        Me.GroupBox8.Controls.Add(Me.Label13)
        Me.GroupBox8.Controls.Add(Me.txtTourokuNAME)
        Me.GroupBox8.Controls.Add(Me.btnTUIKA)
        Me.GroupBox8.Controls.Add(Me.txtTUIKATANKA)
        Me.GroupBox8.Controls.Add(Me.txtTUIKASURYO)
        Me.GroupBox8.Controls.Add(Me.Label24)
        Me.GroupBox8.Controls.Add(Me.Label6)
        Me.GroupBox8.Controls.Add(Me.txtTUIKATANI)
        Me.GroupBox8.Controls.Add(Me.Label29)
        Me.GroupBox8.Controls.Add(Me.Label5)
        Me.GroupBox8.Controls.Add(Me.Label30)
        Me.GroupBox8.Controls.Add(Me.txtTUIKASETU2)
        Me.GroupBox8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(0, 365)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(874, 307)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "追加項目設定"
        '
        'btnCLS
        '
        Me.btnCLS.BackColor = System.Drawing.Color.LemonChiffon
        Me.btnCLS.Image = My.Resources.Resource1.cmbClear
        Me.btnCLS.Location = New System.Drawing.Point(462, 15)
        Me.btnCLS.Name = "btnCLS"
        Me.btnCLS.Size = New System.Drawing.Size(24, 23)
        Me.btnCLS.TabIndex = 279
        Me.btnCLS.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnCLS, "入力内容をクリアします")
        Me.btnCLS.UseVisualStyleBackColor = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.Maroon
        Me.Label42.Location = New System.Drawing.Point(206, 120)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(273, 12)
        Me.Label42.TabIndex = 306
        Me.Label42.Text = "工事項目単位で同じ名称は、同じ明細として集計します"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label40.Location = New System.Drawing.Point(19, 119)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(53, 12)
        Me.Label40.TabIndex = 305
        Me.Label40.Text = "表示名称"
        '
        'txtViewName
        '
        Me.txtViewName.BackColor = System.Drawing.Color.FloralWhite
        Me.txtViewName.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtViewName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtViewName.Location = New System.Drawing.Point(74, 117)
        Me.txtViewName.MaxLength = 100
        Me.txtViewName.Name = "txtViewName"
        Me.txtViewName.Size = New System.Drawing.Size(129, 19)
        Me.txtViewName.TabIndex = 304
        '
        'dgTUIKA
        '
        Me.dgTUIKA.AllowUserToAddRows = False
        Me.dgTUIKA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgTUIKA.Location = New System.Drawing.Point(4, 166)
        Me.dgTUIKA.Name = "dgTUIKA"
        Me.dgTUIKA.RowHeadersVisible = False
        Me.dgTUIKA.RowTemplate.Height = 21
        Me.dgTUIKA.Size = New System.Drawing.Size(862, 135)
        Me.dgTUIKA.TabIndex = 303
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label37.Location = New System.Drawing.Point(41, 44)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(31, 12)
        Me.Label37.TabIndex = 302
        Me.Label37.Text = "規格"
        '
        'txtTSUIKAKIKAKU
        '
        Me.txtTSUIKAKIKAKU.BackColor = System.Drawing.Color.FloralWhite
        Me.txtTSUIKAKIKAKU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTSUIKAKIKAKU.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtTSUIKAKIKAKU.Location = New System.Drawing.Point(74, 41)
        Me.txtTSUIKAKIKAKU.MaxLength = 100
        Me.txtTSUIKAKIKAKU.Name = "txtTSUIKAKIKAKU"
        Me.txtTSUIKAKIKAKU.Size = New System.Drawing.Size(129, 19)
        Me.txtTSUIKAKIKAKU.TabIndex = 1
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label35.Location = New System.Drawing.Point(207, 45)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(43, 12)
        Me.Label35.TabIndex = 299
        Me.Label35.Text = "カテゴリ"
        '
        'cmbCATE
        '
        Me.cmbCATE.DropDownWidth = 180
        Me.cmbCATE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbCATE.FormattingEnabled = True
        Me.cmbCATE.Items.AddRange(New Object() {"T:合計単価を割増率で計算し別明細として追加(1式計算)", "B:歩掛りデータとして登録(単価＝作業員労務費)", "X:登録済みマスター×数量率", "Z:計算後の単価を割増"})
        Me.cmbCATE.Location = New System.Drawing.Point(250, 41)
        Me.cmbCATE.Name = "cmbCATE"
        Me.cmbCATE.Size = New System.Drawing.Size(236, 20)
        Me.cmbCATE.TabIndex = 2
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label31.Location = New System.Drawing.Point(25, 144)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(47, 12)
        Me.Label31.TabIndex = 297
        Me.Label31.Text = "説明文1"
        '
        'txtTUIKASETU1
        '
        Me.txtTUIKASETU1.BackColor = System.Drawing.Color.FloralWhite
        Me.txtTUIKASETU1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTUIKASETU1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtTUIKASETU1.Location = New System.Drawing.Point(74, 141)
        Me.txtTUIKASETU1.Name = "txtTUIKASETU1"
        Me.txtTUIKASETU1.Size = New System.Drawing.Size(200, 19)
        Me.txtTUIKASETU1.TabIndex = 6
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.PapayaWhip
        Me.GroupBox2.Controls.Add(Me.Label38)
        Me.GroupBox2.Controls.Add(Me.lblCALT)
        Me.GroupBox2.Controls.Add(Me.lblCALID)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.lblTUSURYO)
        Me.GroupBox2.Controls.Add(Me.lblTUTANKA)
        Me.GroupBox2.Controls.Add(Me.lblTUTANI)
        Me.GroupBox2.Controls.Add(Me.lblTUKIKAKU)
        Me.GroupBox2.Controls.Add(Me.lblTUNAME)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.chkTUIKAZGET)
        Me.GroupBox2.Location = New System.Drawing.Point(493, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(375, 148)
        Me.GroupBox2.TabIndex = 295
        Me.GroupBox2.TabStop = False
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label38.Location = New System.Drawing.Point(203, 2)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(162, 12)
        Me.Label38.TabIndex = 312
        Me.Label38.Text = "（マスター選択フォームを開きます）"
        '
        'lblCALT
        '
        Me.lblCALT.Location = New System.Drawing.Point(248, 116)
        Me.lblCALT.Name = "lblCALT"
        Me.lblCALT.Size = New System.Drawing.Size(76, 16)
        Me.lblCALT.TabIndex = 311
        Me.lblCALT.Text = "(------)"
        Me.lblCALT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCALID
        '
        Me.lblCALID.BackColor = System.Drawing.Color.Linen
        Me.lblCALID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCALID.Location = New System.Drawing.Point(66, 26)
        Me.lblCALID.Name = "lblCALID"
        Me.lblCALID.Size = New System.Drawing.Size(100, 19)
        Me.lblCALID.TabIndex = 296
        Me.lblCALID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(180, 119)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(18, 12)
        Me.Label27.TabIndex = 308
        Me.Label27.Text = "×"
        '
        'lblTUSURYO
        '
        Me.lblTUSURYO.BackColor = System.Drawing.Color.White
        Me.lblTUSURYO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTUSURYO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTUSURYO.Location = New System.Drawing.Point(199, 116)
        Me.lblTUSURYO.Name = "lblTUSURYO"
        Me.lblTUSURYO.Size = New System.Drawing.Size(43, 19)
        Me.lblTUSURYO.TabIndex = 307
        Me.lblTUSURYO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTUTANKA
        '
        Me.lblTUTANKA.BackColor = System.Drawing.Color.Linen
        Me.lblTUTANKA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTUTANKA.Location = New System.Drawing.Point(93, 116)
        Me.lblTUTANKA.Name = "lblTUTANKA"
        Me.lblTUTANKA.Size = New System.Drawing.Size(84, 19)
        Me.lblTUTANKA.TabIndex = 306
        Me.lblTUTANKA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTUTANI
        '
        Me.lblTUTANI.BackColor = System.Drawing.Color.Linen
        Me.lblTUTANI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTUTANI.Location = New System.Drawing.Point(211, 26)
        Me.lblTUTANI.Name = "lblTUTANI"
        Me.lblTUTANI.Size = New System.Drawing.Size(49, 19)
        Me.lblTUTANI.TabIndex = 305
        Me.lblTUTANI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTUKIKAKU
        '
        Me.lblTUKIKAKU.BackColor = System.Drawing.Color.Linen
        Me.lblTUKIKAKU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTUKIKAKU.Location = New System.Drawing.Point(66, 78)
        Me.lblTUKIKAKU.Name = "lblTUKIKAKU"
        Me.lblTUKIKAKU.Size = New System.Drawing.Size(288, 19)
        Me.lblTUKIKAKU.TabIndex = 304
        Me.lblTUKIKAKU.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTUNAME
        '
        Me.lblTUNAME.BackColor = System.Drawing.Color.Linen
        Me.lblTUNAME.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTUNAME.Location = New System.Drawing.Point(66, 52)
        Me.lblTUNAME.Name = "lblTUNAME"
        Me.lblTUNAME.Size = New System.Drawing.Size(288, 19)
        Me.lblTUNAME.TabIndex = 303
        Me.lblTUNAME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(11, 118)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(76, 12)
        Me.Label20.TabIndex = 302
        Me.Label20.Text = "登録済み単価"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.Location = New System.Drawing.Point(177, 29)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(35, 12)
        Me.Label21.TabIndex = 301
        Me.Label21.Text = "単位："
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.Location = New System.Drawing.Point(32, 81)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(35, 12)
        Me.Label22.TabIndex = 300
        Me.Label22.Text = "規格："
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.Location = New System.Drawing.Point(32, 55)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(35, 12)
        Me.Label26.TabIndex = 299
        Me.Label26.Text = "名称："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 12)
        Me.Label3.TabIndex = 298
        Me.Label3.Text = "マスターID："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(197, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 297
        Me.Label2.Text = "数量率"
        '
        'chkTUIKAZGET
        '
        Me.chkTUIKAZGET.AutoSize = True
        Me.chkTUIKAZGET.Location = New System.Drawing.Point(3, 1)
        Me.chkTUIKAZGET.Name = "chkTUIKAZGET"
        Me.chkTUIKAZGET.Size = New System.Drawing.Size(205, 16)
        Me.chkTUIKAZGET.TabIndex = 0
        Me.chkTUIKAZGET.Text = "特定のマスターの単価を基準にする"
        Me.chkTUIKAZGET.UseVisualStyleBackColor = True
        '
        'chkTUIKA
        '
        Me.chkTUIKA.AutoSize = True
        Me.chkTUIKA.Checked = True
        Me.chkTUIKA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTUIKA.ForeColor = System.Drawing.Color.RoyalBlue
        Me.chkTUIKA.Location = New System.Drawing.Point(262, 18)
        Me.chkTUIKA.Name = "chkTUIKA"
        Me.chkTUIKA.Size = New System.Drawing.Size(162, 16)
        Me.chkTUIKA.TabIndex = 285
        Me.chkTUIKA.Text = "常時追加データとして登録"
        Me.ToolTip1.SetToolTip(Me.chkTUIKA, "チェックをすると選択状態で読み込みます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "常に反映させたいデータはチェックしてください。")
        Me.chkTUIKA.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.Location = New System.Drawing.Point(296, 69)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(72, 12)
        Me.Label28.TabIndex = 281
        Me.Label28.Text = "その他割増率"
        '
        'txtTUIKAMASHI
        '
        Me.txtTUIKAMASHI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTUIKAMASHI.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTUIKAMASHI.Location = New System.Drawing.Point(368, 66)
        Me.txtTUIKAMASHI.Name = "txtTUIKAMASHI"
        Me.txtTUIKAMASHI.Size = New System.Drawing.Size(56, 19)
        Me.txtTUIKAMASHI.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtTUIKAMASHI, "労務費に対しての割増率です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "労務費と歩掛と数量を計算したのちに" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "設定した率を上乗せして単価に" &
        "なります。")
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(15, 20)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(57, 12)
        Me.Label13.TabIndex = 279
        Me.Label13.Text = "登録名称"
        '
        'txtTourokuNAME
        '
        Me.txtTourokuNAME.BackColor = System.Drawing.Color.FloralWhite
        Me.txtTourokuNAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTourokuNAME.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtTourokuNAME.Location = New System.Drawing.Point(74, 17)
        Me.txtTourokuNAME.MaxLength = 100
        Me.txtTourokuNAME.Name = "txtTourokuNAME"
        Me.txtTourokuNAME.Size = New System.Drawing.Size(129, 19)
        Me.txtTourokuNAME.TabIndex = 0
        '
        'btnTUIKA
        '
        Me.btnTUIKA.Location = New System.Drawing.Point(209, 15)
        Me.btnTUIKA.Name = "btnTUIKA"
        Me.btnTUIKA.Size = New System.Drawing.Size(45, 23)
        Me.btnTUIKA.TabIndex = 277
        Me.btnTUIKA.Text = "追加"
        Me.btnTUIKA.UseVisualStyleBackColor = True
        '
        'txtTUIKATANKA
        '
        Me.txtTUIKATANKA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTUIKATANKA.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTUIKATANKA.Location = New System.Drawing.Point(215, 66)
        Me.txtTUIKATANKA.Name = "txtTUIKATANKA"
        Me.txtTUIKATANKA.Size = New System.Drawing.Size(59, 19)
        Me.txtTUIKATANKA.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtTUIKATANKA, "単価0の場合は、基準となる明細の単価を使用します。")
        '
        'txtTUIKASURYO
        '
        Me.txtTUIKASURYO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTUIKASURYO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTUIKASURYO.Location = New System.Drawing.Point(74, 66)
        Me.txtTUIKASURYO.Name = "txtTUIKASURYO"
        Me.txtTUIKASURYO.Size = New System.Drawing.Size(59, 19)
        Me.txtTUIKASURYO.TabIndex = 3
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Maroon
        Me.Label24.Location = New System.Drawing.Point(127, 96)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(232, 12)
        Me.Label24.TabIndex = 272
        Me.Label24.Text = "「式」以外の場合は、計算した数量を表示します"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(19, 95)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 271
        Me.Label6.Text = "表示単位"
        '
        'txtTUIKATANI
        '
        Me.txtTUIKATANI.BackColor = System.Drawing.Color.FloralWhite
        Me.txtTUIKATANI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTUIKATANI.Location = New System.Drawing.Point(74, 92)
        Me.txtTUIKATANI.Name = "txtTUIKATANI"
        Me.txtTUIKATANI.Size = New System.Drawing.Size(49, 19)
        Me.txtTUIKATANI.TabIndex = 269
        Me.txtTUIKATANI.Text = "式"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label29.Location = New System.Drawing.Point(166, 69)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(49, 12)
        Me.Label29.TabIndex = 268
        Me.Label29.Text = "単価(率)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(284, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 12)
        Me.Label5.TabIndex = 270
        Me.Label5.Text = "説明文2"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label30.Location = New System.Drawing.Point(23, 69)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(49, 12)
        Me.Label30.TabIndex = 267
        Me.Label30.Text = "数量(率)"
        '
        'txtTUIKASETU2
        '
        Me.txtTUIKASETU2.BackColor = System.Drawing.Color.FloralWhite
        Me.txtTUIKASETU2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTUIKASETU2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtTUIKASETU2.Location = New System.Drawing.Point(333, 141)
        Me.txtTUIKASETU2.Name = "txtTUIKASETU2"
        Me.txtTUIKASETU2.Size = New System.Drawing.Size(153, 19)
        Me.txtTUIKASETU2.TabIndex = 7
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Wheat
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.lbl3)
        Me.GroupBox5.Controls.Add(Me.lbl2)
        Me.GroupBox5.Controls.Add(Me.lbl1)
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Controls.Add(Me.lblTANKA)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.txtH3)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.txtH2)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.txtH1)
        Me.GroupBox5.Controls.Add(Me.btnCLS2)
        Me.GroupBox5.Controls.Add(Me.dgFUKUGO)
        Me.GroupBox5.Controls.Add(Me.lblROUMUTANKA)
        Me.GroupBox5.Controls.Add(Me.Label41)
        Me.GroupBox5.Controls.Add(Me.lblFUKUGO)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.chkFUKUGO)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.txtFUKUGO)
        Me.GroupBox5.Controls.Add(Me.btnFUKUGO)
        Me.GroupBox5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(361, 125)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(514, 236)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "複合単価　①＋②＋③＋労務費"
        '
        'btnCLS2
        '
        Me.btnCLS2.BackColor = System.Drawing.Color.LemonChiffon
        Me.btnCLS2.Image = My.Resources.Resource1.cmbClear
        Me.btnCLS2.Location = New System.Drawing.Point(481, 14)
        Me.btnCLS2.Name = "btnCLS2"
        Me.btnCLS2.Size = New System.Drawing.Size(24, 23)
        Me.btnCLS2.TabIndex = 290
        Me.btnCLS2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnCLS2, "入力内容をクリアします")
        Me.btnCLS2.UseVisualStyleBackColor = False
        '
        'dgFUKUGO
        '
        Me.dgFUKUGO.AllowUserToAddRows = False
        Me.dgFUKUGO.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgFUKUGO.Location = New System.Drawing.Point(10, 130)
        Me.dgFUKUGO.Name = "dgFUKUGO"
        Me.dgFUKUGO.RowHeadersVisible = False
        Me.dgFUKUGO.RowTemplate.Height = 21
        Me.dgFUKUGO.Size = New System.Drawing.Size(498, 100)
        Me.dgFUKUGO.TabIndex = 289
        '
        'lblROUMUTANKA
        '
        Me.lblROUMUTANKA.BackColor = System.Drawing.Color.Snow
        Me.lblROUMUTANKA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblROUMUTANKA.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblROUMUTANKA.Location = New System.Drawing.Point(355, 56)
        Me.lblROUMUTANKA.Name = "lblROUMUTANKA"
        Me.lblROUMUTANKA.Size = New System.Drawing.Size(89, 22)
        Me.lblROUMUTANKA.TabIndex = 288
        Me.lblROUMUTANKA.Text = "0"
        Me.lblROUMUTANKA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(353, 43)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(44, 12)
        Me.Label41.TabIndex = 287
        Me.Label41.Text = "労務費"
        '
        'lblFUKUGO
        '
        Me.lblFUKUGO.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblFUKUGO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFUKUGO.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFUKUGO.Location = New System.Drawing.Point(355, 101)
        Me.lblFUKUGO.Name = "lblFUKUGO"
        Me.lblFUKUGO.Size = New System.Drawing.Size(89, 23)
        Me.lblFUKUGO.TabIndex = 286
        Me.lblFUKUGO.Text = "0"
        Me.lblFUKUGO.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(355, 88)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(57, 12)
        Me.Label19.TabIndex = 285
        Me.Label19.Text = "計算結果"
        '
        'chkFUKUGO
        '
        Me.chkFUKUGO.AutoSize = True
        Me.chkFUKUGO.Checked = True
        Me.chkFUKUGO.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFUKUGO.ForeColor = System.Drawing.Color.RoyalBlue
        Me.chkFUKUGO.Location = New System.Drawing.Point(264, 21)
        Me.chkFUKUGO.Name = "chkFUKUGO"
        Me.chkFUKUGO.Size = New System.Drawing.Size(162, 16)
        Me.chkFUKUGO.TabIndex = 284
        Me.chkFUKUGO.Text = "常時追加データとして登録"
        Me.ToolTip1.SetToolTip(Me.chkFUKUGO, "チェックをすると選択状態で読み込みます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "常に反映させたいデータはチェックしてください。")
        Me.chkFUKUGO.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(14, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 12)
        Me.Label4.TabIndex = 274
        Me.Label4.Text = "登録名称"
        '
        'txtFUKUGO
        '
        Me.txtFUKUGO.BackColor = System.Drawing.Color.FloralWhite
        Me.txtFUKUGO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFUKUGO.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtFUKUGO.Location = New System.Drawing.Point(74, 19)
        Me.txtFUKUGO.MaxLength = 50
        Me.txtFUKUGO.Name = "txtFUKUGO"
        Me.txtFUKUGO.Size = New System.Drawing.Size(129, 19)
        Me.txtFUKUGO.TabIndex = 0
        '
        'btnFUKUGO
        '
        Me.btnFUKUGO.Location = New System.Drawing.Point(209, 17)
        Me.btnFUKUGO.Name = "btnFUKUGO"
        Me.btnFUKUGO.Size = New System.Drawing.Size(42, 23)
        Me.btnFUKUGO.TabIndex = 272
        Me.btnFUKUGO.Text = "追加"
        Me.btnFUKUGO.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.GroupBox6.Controls.Add(Me.btnRoumuTanka)
        Me.GroupBox6.Controls.Add(Me.ListViewRoumu)
        Me.GroupBox6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.Black
        Me.GroupBox6.Location = New System.Drawing.Point(5, 218)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(351, 143)
        Me.GroupBox6.TabIndex = 273
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "労務費データ設定（すべての部材・作業共通使用）"
        '
        'btnRoumuTanka
        '
        Me.btnRoumuTanka.BackColor = System.Drawing.SystemColors.Control
        Me.btnRoumuTanka.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnRoumuTanka.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRoumuTanka.Image = CType(resources.GetObject("btnRoumuTanka.Image"), System.Drawing.Image)
        Me.btnRoumuTanka.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnRoumuTanka.Location = New System.Drawing.Point(281, 10)
        Me.btnRoumuTanka.Name = "btnRoumuTanka"
        Me.btnRoumuTanka.Size = New System.Drawing.Size(57, 21)
        Me.btnRoumuTanka.TabIndex = 275
        Me.btnRoumuTanka.TabStop = False
        Me.btnRoumuTanka.Text = "編集"
        Me.btnRoumuTanka.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRoumuTanka.UseVisualStyleBackColor = False
        '
        'ListViewRoumu
        '
        Me.ListViewRoumu.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader4, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.ListViewRoumu.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListViewRoumu.FullRowSelect = True
        Me.ListViewRoumu.GridLines = True
        Me.ListViewRoumu.HideSelection = False
        Me.ListViewRoumu.Location = New System.Drawing.Point(10, 32)
        Me.ListViewRoumu.MultiSelect = False
        Me.ListViewRoumu.Name = "ListViewRoumu"
        Me.ListViewRoumu.Size = New System.Drawing.Size(328, 103)
        Me.ListViewRoumu.TabIndex = 279
        Me.ListViewRoumu.UseCompatibleStateImageBehavior = False
        Me.ListViewRoumu.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "ID"
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "分類"
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "単価名称"
        Me.ColumnHeader2.Width = 100
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "単価"
        Me.ColumnHeader3.Width = 58
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.DarkRed
        Me.Label39.Location = New System.Drawing.Point(8, 678)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(607, 26)
        Me.Label39.TabIndex = 275
        Me.Label39.Text = "※複合リストと追加項目リストは選択後、DELETEキーまたは、列の最後にある「削除」ボタンで削除できます" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※同一登録名称は上書きになります"
        '
        'lblDelete
        '
        Me.lblDelete.AutoSize = True
        Me.lblDelete.Font = New System.Drawing.Font("Georgia", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelete.ForeColor = System.Drawing.Color.OrangeRed
        Me.lblDelete.Location = New System.Drawing.Point(18, 701)
        Me.lblDelete.Name = "lblDelete"
        Me.lblDelete.Size = New System.Drawing.Size(0, 15)
        Me.lblDelete.TabIndex = 276
        '
        'lblUD
        '
        Me.lblUD.AutoSize = True
        Me.lblUD.Location = New System.Drawing.Point(10, 701)
        Me.lblUD.Name = "lblUD"
        Me.lblUD.Size = New System.Drawing.Size(0, 12)
        Me.lblUD.TabIndex = 277
        '
        'lblCHK
        '
        Me.lblCHK.AutoSize = True
        Me.lblCHK.Font = New System.Drawing.Font("Georgia", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCHK.ForeColor = System.Drawing.Color.OrangeRed
        Me.lblCHK.Location = New System.Drawing.Point(133, 698)
        Me.lblCHK.Name = "lblCHK"
        Me.lblCHK.Size = New System.Drawing.Size(0, 15)
        Me.lblCHK.TabIndex = 278
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(330, 109)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(19, 12)
        Me.Label7.TabIndex = 325
        Me.Label7.Text = ">>"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(281, 82)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(26, 12)
        Me.lbl2.TabIndex = 323
        Me.lbl2.Text = "（0）"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(281, 53)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(26, 12)
        Me.lbl1.TabIndex = 322
        Me.lbl1.Text = "（0）"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.Location = New System.Drawing.Point(184, 53)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(17, 12)
        Me.Label25.TabIndex = 321
        Me.Label25.Text = "×"
        '
        'lblTANKA
        '
        Me.lblTANKA.Location = New System.Drawing.Point(130, 51)
        Me.lblTANKA.Name = "lblTANKA"
        Me.lblTANKA.Size = New System.Drawing.Size(57, 16)
        Me.lblTANKA.TabIndex = 320
        Me.lblTANKA.Text = "----"
        Me.lblTANKA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(116, 109)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 12)
        Me.Label8.TabIndex = 319
        Me.Label8.Text = "②＋(労務費)×"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(258, 82)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(17, 12)
        Me.Label9.TabIndex = 318
        Me.Label9.Text = "②"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(172, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 317
        Me.Label10.Text = "①×"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(258, 55)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(17, 12)
        Me.Label12.TabIndex = 316
        Me.Label12.Text = "①"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(57, 81)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(57, 12)
        Me.Label14.TabIndex = 315
        Me.Label14.Text = "雑材料率"
        '
        'txtH3
        '
        Me.txtH3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtH3.Location = New System.Drawing.Point(201, 105)
        Me.txtH3.Name = "txtH3"
        Me.txtH3.Size = New System.Drawing.Size(53, 19)
        Me.txtH3.TabIndex = 313
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(44, 108)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(70, 12)
        Me.Label17.TabIndex = 314
        Me.Label17.Text = "労務割増率"
        '
        'txtH2
        '
        Me.txtH2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtH2.Location = New System.Drawing.Point(201, 77)
        Me.txtH2.Name = "txtH2"
        Me.txtH2.Size = New System.Drawing.Size(53, 19)
        Me.txtH2.TabIndex = 311
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(14, 53)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(116, 12)
        Me.Label18.TabIndex = 312
        Me.Label18.Text = "数量割増・付属品率"
        '
        'txtH1
        '
        Me.txtH1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtH1.Location = New System.Drawing.Point(201, 50)
        Me.txtH1.Name = "txtH1"
        Me.txtH1.Size = New System.Drawing.Size(53, 19)
        Me.txtH1.TabIndex = 310
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(281, 108)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(26, 12)
        Me.lbl3.TabIndex = 324
        Me.lbl3.Text = "（0）"
        '
        'frmHOJOGenkaAdd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(880, 722)
        Me.Controls.Add(Me.lblCHK)
        Me.Controls.Add(Me.lblUD)
        Me.Controls.Add(Me.lblDelete)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnHOJOADD)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHOJOGenkaAdd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "補助項目データ登録フォーム"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.dgTUIKA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.dgFUKUGO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdd_OYA
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnROOTADD = New System.Windows.Forms.Button
        Me.txtROOTNO = New System.Windows.Forms.TextBox
        Me.txtROOTNAME = New System.Windows.Forms.TextBox
        Me.lstROOT = New System.Windows.Forms.ListBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblOYANAME = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblROOTNO = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnBUNRUIADD = New System.Windows.Forms.Button
        Me.txtBUNRUIID = New System.Windows.Forms.TextBox
        Me.txtBUNRUINAME = New System.Windows.Forms.TextBox
        Me.lstBUNRUI = New System.Windows.Forms.ListBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnDEL = New System.Windows.Forms.Button
        Me.chkAUTO = New System.Windows.Forms.CheckBox
        Me.lblBUNRUIMASTER = New System.Windows.Forms.Label
        Me.dgLAST = New System.Windows.Forms.DataGridView
        Me.IID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NAMAE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.KIKAKU = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TANI = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TANKA = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblROOTMASTER = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtSHOSAIID = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtSNAME = New System.Windows.Forms.TextBox
        Me.btnSADD = New System.Windows.Forms.Button
        Me.txtSTANKA = New System.Windows.Forms.TextBox
        Me.txtSTANI = New System.Windows.Forms.TextBox
        Me.txtSKIKAKU = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.dgLAST, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.SaddleBrown
        Me.btnClose.Location = New System.Drawing.Point(733, 601)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(89, 33)
        Me.btnClose.TabIndex = 13
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.btnROOTADD)
        Me.GroupBox1.Controls.Add(Me.txtROOTNO)
        Me.GroupBox1.Controls.Add(Me.txtROOTNAME)
        Me.GroupBox1.Controls.Add(Me.lstROOT)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(270, 577)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "大分類項目(一番最初に選択するリストです)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(12, 117)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(215, 12)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "行選択後DELETEキーで削除になります"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 12)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "データID"
        '
        'btnROOTADD
        '
        Me.btnROOTADD.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnROOTADD.Location = New System.Drawing.Point(11, 87)
        Me.btnROOTADD.Name = "btnROOTADD"
        Me.btnROOTADD.Size = New System.Drawing.Size(75, 23)
        Me.btnROOTADD.TabIndex = 2
        Me.btnROOTADD.Text = "登録"
        Me.btnROOTADD.UseVisualStyleBackColor = True
        '
        'txtROOTNO
        '
        Me.txtROOTNO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtROOTNO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtROOTNO.Location = New System.Drawing.Point(12, 37)
        Me.txtROOTNO.MaxLength = 3
        Me.txtROOTNO.Name = "txtROOTNO"
        Me.txtROOTNO.Size = New System.Drawing.Size(108, 19)
        Me.txtROOTNO.TabIndex = 0
        '
        'txtROOTNAME
        '
        Me.txtROOTNAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtROOTNAME.Location = New System.Drawing.Point(11, 62)
        Me.txtROOTNAME.Name = "txtROOTNAME"
        Me.txtROOTNAME.Size = New System.Drawing.Size(206, 19)
        Me.txtROOTNAME.TabIndex = 1
        '
        'lstROOT
        '
        Me.lstROOT.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstROOT.FormattingEnabled = True
        Me.lstROOT.ItemHeight = 12
        Me.lstROOT.Location = New System.Drawing.Point(12, 131)
        Me.lstROOT.Name = "lstROOT"
        Me.lstROOT.Size = New System.Drawing.Size(243, 436)
        Me.lstROOT.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblOYANAME)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.lblROOTNO)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.btnBUNRUIADD)
        Me.GroupBox2.Controls.Add(Me.txtBUNRUIID)
        Me.GroupBox2.Controls.Add(Me.txtBUNRUINAME)
        Me.GroupBox2.Controls.Add(Me.lstBUNRUI)
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(296, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(520, 203)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "小分類項目(入力ID:３ケタ以上)"
        '
        'lblOYANAME
        '
        Me.lblOYANAME.AutoSize = True
        Me.lblOYANAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOYANAME.Location = New System.Drawing.Point(401, 22)
        Me.lblOYANAME.Name = "lblOYANAME"
        Me.lblOYANAME.Size = New System.Drawing.Size(23, 12)
        Me.lblOYANAME.TabIndex = 19
        Me.lblOYANAME.Text = "---"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(288, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(116, 12)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "選択中大分類名称："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(19, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(215, 12)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "行選択後DELETEキーで削除になります"
        '
        'lblROOTNO
        '
        Me.lblROOTNO.AutoSize = True
        Me.lblROOTNO.Location = New System.Drawing.Point(69, 22)
        Me.lblROOTNO.Name = "lblROOTNO"
        Me.lblROOTNO.Size = New System.Drawing.Size(26, 12)
        Me.lblROOTNO.TabIndex = 0
        Me.lblROOTNO.Text = "000"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(19, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 12)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "分類ID"
        '
        'btnBUNRUIADD
        '
        Me.btnBUNRUIADD.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnBUNRUIADD.Location = New System.Drawing.Point(298, 40)
        Me.btnBUNRUIADD.Name = "btnBUNRUIADD"
        Me.btnBUNRUIADD.Size = New System.Drawing.Size(75, 23)
        Me.btnBUNRUIADD.TabIndex = 3
        Me.btnBUNRUIADD.Text = "登録"
        Me.btnBUNRUIADD.UseVisualStyleBackColor = True
        '
        'txtBUNRUIID
        '
        Me.txtBUNRUIID.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBUNRUIID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtBUNRUIID.Location = New System.Drawing.Point(161, 18)
        Me.txtBUNRUIID.MaxLength = 3
        Me.txtBUNRUIID.Name = "txtBUNRUIID"
        Me.txtBUNRUIID.Size = New System.Drawing.Size(86, 19)
        Me.txtBUNRUIID.TabIndex = 1
        '
        'txtBUNRUINAME
        '
        Me.txtBUNRUINAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBUNRUINAME.Location = New System.Drawing.Point(20, 42)
        Me.txtBUNRUINAME.Name = "txtBUNRUINAME"
        Me.txtBUNRUINAME.Size = New System.Drawing.Size(272, 19)
        Me.txtBUNRUINAME.TabIndex = 2
        '
        'lstBUNRUI
        '
        Me.lstBUNRUI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstBUNRUI.FormattingEnabled = True
        Me.lstBUNRUI.ItemHeight = 12
        Me.lstBUNRUI.Location = New System.Drawing.Point(19, 80)
        Me.lstBUNRUI.Name = "lstBUNRUI"
        Me.lstBUNRUI.Size = New System.Drawing.Size(488, 112)
        Me.lstBUNRUI.TabIndex = 4
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.btnDEL)
        Me.GroupBox4.Controls.Add(Me.chkAUTO)
        Me.GroupBox4.Controls.Add(Me.lblBUNRUIMASTER)
        Me.GroupBox4.Controls.Add(Me.dgLAST)
        Me.GroupBox4.Controls.Add(Me.lblROOTMASTER)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.txtSHOSAIID)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.txtSNAME)
        Me.GroupBox4.Controls.Add(Me.btnSADD)
        Me.GroupBox4.Controls.Add(Me.txtSTANKA)
        Me.GroupBox4.Controls.Add(Me.txtSTANI)
        Me.GroupBox4.Controls.Add(Me.txtSKIKAKU)
        Me.GroupBox4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(296, 219)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(526, 370)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "名称／規格"
        '
        'btnDEL
        '
        Me.btnDEL.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDEL.ForeColor = System.Drawing.Color.Red
        Me.btnDEL.Location = New System.Drawing.Point(402, 123)
        Me.btnDEL.Name = "btnDEL"
        Me.btnDEL.Size = New System.Drawing.Size(75, 23)
        Me.btnDEL.TabIndex = 149
        Me.btnDEL.Text = "削除"
        Me.btnDEL.UseVisualStyleBackColor = True
        '
        'chkAUTO
        '
        Me.chkAUTO.AutoSize = True
        Me.chkAUTO.Location = New System.Drawing.Point(402, 19)
        Me.chkAUTO.Name = "chkAUTO"
        Me.chkAUTO.Size = New System.Drawing.Size(114, 16)
        Me.chkAUTO.TabIndex = 148
        Me.chkAUTO.Text = "ID加算(下4けた)"
        Me.chkAUTO.UseVisualStyleBackColor = True
        '
        'lblBUNRUIMASTER
        '
        Me.lblBUNRUIMASTER.AutoSize = True
        Me.lblBUNRUIMASTER.Location = New System.Drawing.Point(305, 19)
        Me.lblBUNRUIMASTER.Name = "lblBUNRUIMASTER"
        Me.lblBUNRUIMASTER.Size = New System.Drawing.Size(47, 12)
        Me.lblBUNRUIMASTER.TabIndex = 147
        Me.lblBUNRUIMASTER.Text = "000000"
        '
        'dgLAST
        '
        Me.dgLAST.AllowUserToAddRows = False
        Me.dgLAST.AllowUserToDeleteRows = False
        Me.dgLAST.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLAST.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLAST.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IID, Me.NAMAE, Me.KIKAKU, Me.TANI, Me.TANKA})
        Me.dgLAST.Location = New System.Drawing.Point(19, 156)
        Me.dgLAST.MultiSelect = False
        Me.dgLAST.Name = "dgLAST"
        Me.dgLAST.ReadOnly = True
        Me.dgLAST.RowTemplate.Height = 21
        Me.dgLAST.Size = New System.Drawing.Size(488, 204)
        Me.dgLAST.TabIndex = 6
        '
        'IID
        '
        Me.IID.DataPropertyName = "IID"
        Me.IID.HeaderText = "ID"
        Me.IID.Name = "IID"
        Me.IID.ReadOnly = True
        Me.IID.Width = 80
        '
        'NAMAE
        '
        Me.NAMAE.DataPropertyName = "NAMAE"
        Me.NAMAE.HeaderText = "名称"
        Me.NAMAE.Name = "NAMAE"
        Me.NAMAE.ReadOnly = True
        Me.NAMAE.Width = 200
        '
        'KIKAKU
        '
        Me.KIKAKU.DataPropertyName = "KIKAKU"
        Me.KIKAKU.HeaderText = "規格"
        Me.KIKAKU.Name = "KIKAKU"
        Me.KIKAKU.ReadOnly = True
        Me.KIKAKU.Width = 180
        '
        'TANI
        '
        Me.TANI.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.TANI.DataPropertyName = "TANI"
        Me.TANI.HeaderText = "単位"
        Me.TANI.Name = "TANI"
        Me.TANI.ReadOnly = True
        Me.TANI.Width = 56
        '
        'TANKA
        '
        Me.TANKA.DataPropertyName = "TANKA"
        Me.TANKA.HeaderText = "単価"
        Me.TANKA.Name = "TANKA"
        Me.TANKA.ReadOnly = True
        Me.TANKA.Width = 60
        '
        'lblROOTMASTER
        '
        Me.lblROOTMASTER.AutoSize = True
        Me.lblROOTMASTER.Location = New System.Drawing.Point(207, 19)
        Me.lblROOTMASTER.Name = "lblROOTMASTER"
        Me.lblROOTMASTER.Size = New System.Drawing.Size(47, 12)
        Me.lblROOTMASTER.TabIndex = 18
        Me.lblROOTMASTER.Text = "000000"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(18, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 12)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "詳細ID"
        '
        'txtSHOSAIID
        '
        Me.txtSHOSAIID.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSHOSAIID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtSHOSAIID.Location = New System.Drawing.Point(61, 16)
        Me.txtSHOSAIID.MaxLength = 20
        Me.txtSHOSAIID.Name = "txtSHOSAIID"
        Me.txtSHOSAIID.Size = New System.Drawing.Size(110, 19)
        Me.txtSHOSAIID.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(124, 112)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "単価"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(17, 112)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 12)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "単位"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(17, 35)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(29, 12)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "名称"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(17, 72)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 12)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "規格"
        '
        'txtSNAME
        '
        Me.txtSNAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSNAME.Location = New System.Drawing.Point(19, 50)
        Me.txtSNAME.Name = "txtSNAME"
        Me.txtSNAME.Size = New System.Drawing.Size(436, 19)
        Me.txtSNAME.TabIndex = 1
        '
        'btnSADD
        '
        Me.btnSADD.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSADD.Location = New System.Drawing.Point(307, 123)
        Me.btnSADD.Name = "btnSADD"
        Me.btnSADD.Size = New System.Drawing.Size(75, 23)
        Me.btnSADD.TabIndex = 5
        Me.btnSADD.Text = "登録"
        Me.btnSADD.UseVisualStyleBackColor = True
        '
        'txtSTANKA
        '
        Me.txtSTANKA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSTANKA.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtSTANKA.Location = New System.Drawing.Point(126, 126)
        Me.txtSTANKA.Name = "txtSTANKA"
        Me.txtSTANKA.Size = New System.Drawing.Size(100, 19)
        Me.txtSTANKA.TabIndex = 4
        '
        'txtSTANI
        '
        Me.txtSTANI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSTANI.Location = New System.Drawing.Point(19, 127)
        Me.txtSTANI.Name = "txtSTANI"
        Me.txtSTANI.Size = New System.Drawing.Size(76, 19)
        Me.txtSTANI.TabIndex = 3
        '
        'txtSKIKAKU
        '
        Me.txtSKIKAKU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSKIKAKU.Location = New System.Drawing.Point(19, 87)
        Me.txtSKIKAKU.Name = "txtSKIKAKU"
        Me.txtSKIKAKU.Size = New System.Drawing.Size(436, 19)
        Me.txtSKIKAKU.TabIndex = 2
        '
        'frmAdd_OYA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(828, 643)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnClose)
        Me.Name = "frmAdd_OYA"
        Me.Text = "作業項目マスター編集フォーム"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.dgLAST, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnROOTADD As System.Windows.Forms.Button
    Friend WithEvents txtROOTNO As System.Windows.Forms.TextBox
    Friend WithEvents txtROOTNAME As System.Windows.Forms.TextBox
    Friend WithEvents lstROOT As System.Windows.Forms.ListBox
    Friend WithEvents btnBUNRUIADD As System.Windows.Forms.Button
    Friend WithEvents txtBUNRUIID As System.Windows.Forms.TextBox
    Friend WithEvents txtBUNRUINAME As System.Windows.Forms.TextBox
    Friend WithEvents lstBUNRUI As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtSHOSAIID As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtSNAME As System.Windows.Forms.TextBox
    Friend WithEvents btnSADD As System.Windows.Forms.Button
    Friend WithEvents txtSTANKA As System.Windows.Forms.TextBox
    Friend WithEvents txtSTANI As System.Windows.Forms.TextBox
    Friend WithEvents txtSKIKAKU As System.Windows.Forms.TextBox
    Friend WithEvents lblROOTNO As System.Windows.Forms.Label
    Friend WithEvents lblROOTMASTER As System.Windows.Forms.Label
    Friend WithEvents dgLAST As System.Windows.Forms.DataGridView
    Friend WithEvents lblBUNRUIMASTER As System.Windows.Forms.Label
    Friend WithEvents chkAUTO As System.Windows.Forms.CheckBox
    Friend WithEvents IID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NAMAE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KIKAKU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TANI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TANKA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnDEL As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblOYANAME As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class

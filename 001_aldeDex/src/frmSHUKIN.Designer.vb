<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSHUKIN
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSHUKIN))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.rbDay = New System.Windows.Forms.RadioButton()
        Me.rbSHAIN = New System.Windows.Forms.RadioButton()
        Me.rbSHIIRE = New System.Windows.Forms.RadioButton()
        Me.rbKENMEI = New System.Windows.Forms.RadioButton()
        Me.cmbSHIIRE = New System.Windows.Forms.ComboBox()
        Me.txtEDA = New System.Windows.Forms.TextBox()
        Me.dtpEND = New System.Windows.Forms.DateTimePicker()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.dtpSTART = New System.Windows.Forms.DateTimePicker()
        Me.btnKENMEI = New System.Windows.Forms.Button()
        Me.btnSTART = New System.Windows.Forms.Button()
        Me.cmbShain = New System.Windows.Forms.ComboBox()
        Me.txtKENMEIID = New System.Windows.Forms.TextBox()
        Me.txtKENMEI = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.dgSHUKEI = New System.Windows.Forms.DataGridView()
        Me.btnPRT = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.dgSHUKEI2 = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgSHUKEI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.dgSHUKEI2, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.DataGridView1.Location = New System.Drawing.Point(6, 406)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(839, 236)
        Me.DataGridView1.TabIndex = 11
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.rbDay)
        Me.GroupBox1.Controls.Add(Me.rbSHAIN)
        Me.GroupBox1.Controls.Add(Me.rbSHIIRE)
        Me.GroupBox1.Controls.Add(Me.rbKENMEI)
        Me.GroupBox1.Controls.Add(Me.cmbSHIIRE)
        Me.GroupBox1.Controls.Add(Me.txtEDA)
        Me.GroupBox1.Controls.Add(Me.dtpEND)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.dtpSTART)
        Me.GroupBox1.Controls.Add(Me.btnKENMEI)
        Me.GroupBox1.Controls.Add(Me.btnSTART)
        Me.GroupBox1.Controls.Add(Me.cmbShain)
        Me.GroupBox1.Controls.Add(Me.txtKENMEIID)
        Me.GroupBox1.Controls.Add(Me.txtKENMEI)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(6, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(667, 158)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "検索条件"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(332, 55)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(88, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "クリア(全選択)"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'rbDay
        '
        Me.rbDay.AutoSize = True
        Me.rbDay.Checked = True
        Me.rbDay.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbDay.Location = New System.Drawing.Point(474, 19)
        Me.rbDay.Name = "rbDay"
        Me.rbDay.Size = New System.Drawing.Size(125, 19)
        Me.rbDay.TabIndex = 2
        Me.rbDay.TabStop = True
        Me.rbDay.Text = "日付ごとに集計"
        Me.rbDay.UseVisualStyleBackColor = True
        '
        'rbSHAIN
        '
        Me.rbSHAIN.AutoSize = True
        Me.rbSHAIN.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbSHAIN.Location = New System.Drawing.Point(474, 50)
        Me.rbSHAIN.Name = "rbSHAIN"
        Me.rbSHAIN.Size = New System.Drawing.Size(102, 19)
        Me.rbSHAIN.TabIndex = 6
        Me.rbSHAIN.Text = "社員で集計"
        Me.rbSHAIN.UseVisualStyleBackColor = True
        '
        'rbSHIIRE
        '
        Me.rbSHIIRE.AutoSize = True
        Me.rbSHIIRE.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbSHIIRE.Location = New System.Drawing.Point(7, 120)
        Me.rbSHIIRE.Name = "rbSHIIRE"
        Me.rbSHIIRE.Size = New System.Drawing.Size(168, 19)
        Me.rbSHIIRE.TabIndex = 8
        Me.rbSHIIRE.Text = "支払（仕入）先で集計"
        Me.rbSHIIRE.UseVisualStyleBackColor = True
        '
        'rbKENMEI
        '
        Me.rbKENMEI.AutoSize = True
        Me.rbKENMEI.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbKENMEI.Location = New System.Drawing.Point(7, 68)
        Me.rbKENMEI.Name = "rbKENMEI"
        Me.rbKENMEI.Size = New System.Drawing.Size(102, 19)
        Me.rbKENMEI.TabIndex = 3
        Me.rbKENMEI.Text = "物件で集計"
        Me.rbKENMEI.UseVisualStyleBackColor = True
        '
        'cmbSHIIRE
        '
        Me.cmbSHIIRE.FormattingEnabled = True
        Me.cmbSHIIRE.Location = New System.Drawing.Point(175, 120)
        Me.cmbSHIIRE.Name = "cmbSHIIRE"
        Me.cmbSHIIRE.Size = New System.Drawing.Size(245, 20)
        Me.cmbSHIIRE.TabIndex = 9
        '
        'txtEDA
        '
        Me.txtEDA.Location = New System.Drawing.Point(209, 57)
        Me.txtEDA.MaxLength = 2
        Me.txtEDA.Name = "txtEDA"
        Me.txtEDA.ReadOnly = True
        Me.txtEDA.Size = New System.Drawing.Size(31, 19)
        Me.txtEDA.TabIndex = 169
        Me.txtEDA.Text = "1"
        '
        'dtpEND
        '
        Me.dtpEND.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dtpEND.Location = New System.Drawing.Point(277, 18)
        Me.dtpEND.Name = "dtpEND"
        Me.dtpEND.Size = New System.Drawing.Size(163, 22)
        Me.dtpEND.TabIndex = 1
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(253, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(23, 15)
        Me.Label17.TabIndex = 161
        Me.Label17.Text = "～"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(7, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(71, 15)
        Me.Label15.TabIndex = 160
        Me.Label15.Text = "日付範囲"
        '
        'dtpSTART
        '
        Me.dtpSTART.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dtpSTART.Location = New System.Drawing.Point(84, 18)
        Me.dtpSTART.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.dtpSTART.Name = "dtpSTART"
        Me.dtpSTART.Size = New System.Drawing.Size(163, 22)
        Me.dtpSTART.TabIndex = 0
        '
        'btnKENMEI
        '
        Me.btnKENMEI.BackColor = System.Drawing.SystemColors.Control
        Me.btnKENMEI.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnKENMEI.Location = New System.Drawing.Point(247, 55)
        Me.btnKENMEI.Name = "btnKENMEI"
        Me.btnKENMEI.Size = New System.Drawing.Size(78, 24)
        Me.btnKENMEI.TabIndex = 4
        Me.btnKENMEI.Text = "件名選択"
        Me.btnKENMEI.UseVisualStyleBackColor = True
        '
        'btnSTART
        '
        Me.btnSTART.BackColor = System.Drawing.SystemColors.Control
        Me.btnSTART.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSTART.ForeColor = System.Drawing.Color.RoyalBlue
        Me.btnSTART.Location = New System.Drawing.Point(491, 109)
        Me.btnSTART.Name = "btnSTART"
        Me.btnSTART.Size = New System.Drawing.Size(148, 36)
        Me.btnSTART.TabIndex = 10
        Me.btnSTART.Text = "集計表示実行"
        Me.btnSTART.UseVisualStyleBackColor = True
        '
        'cmbShain
        '
        Me.cmbShain.FormattingEnabled = True
        Me.cmbShain.Location = New System.Drawing.Point(491, 75)
        Me.cmbShain.Name = "cmbShain"
        Me.cmbShain.Size = New System.Drawing.Size(148, 20)
        Me.cmbShain.TabIndex = 7
        '
        'txtKENMEIID
        '
        Me.txtKENMEIID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtKENMEIID.Location = New System.Drawing.Point(121, 57)
        Me.txtKENMEIID.MaxLength = 20
        Me.txtKENMEIID.Name = "txtKENMEIID"
        Me.txtKENMEIID.ReadOnly = True
        Me.txtKENMEIID.Size = New System.Drawing.Size(85, 19)
        Me.txtKENMEIID.TabIndex = 166
        '
        'txtKENMEI
        '
        Me.txtKENMEI.BackColor = System.Drawing.SystemColors.Window
        Me.txtKENMEI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKENMEI.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKENMEI.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKENMEI.Location = New System.Drawing.Point(121, 84)
        Me.txtKENMEI.MaxLength = 50
        Me.txtKENMEI.Name = "txtKENMEI"
        Me.txtKENMEI.ReadOnly = True
        Me.txtKENMEI.Size = New System.Drawing.Size(299, 20)
        Me.txtKENMEI.TabIndex = 163
        Me.txtKENMEI.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 391)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(215, 12)
        Me.Label2.TabIndex = 166
        Me.Label2.Text = "日報内容（日付範囲分　全登録データ）"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(4, 167)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(151, 12)
        Me.Label9.TabIndex = 168
        Me.Label9.Text = "期間範囲で集計データ表示"
        '
        'dgSHUKEI
        '
        Me.dgSHUKEI.AllowUserToAddRows = False
        Me.dgSHUKEI.AllowUserToDeleteRows = False
        Me.dgSHUKEI.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSHUKEI.Location = New System.Drawing.Point(6, 182)
        Me.dgSHUKEI.Name = "dgSHUKEI"
        Me.dgSHUKEI.ReadOnly = True
        Me.dgSHUKEI.RowHeadersVisible = False
        Me.dgSHUKEI.RowTemplate.Height = 21
        Me.dgSHUKEI.Size = New System.Drawing.Size(520, 206)
        Me.dgSHUKEI.TabIndex = 170
        '
        'btnPRT
        '
        Me.btnPRT.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPRT.Location = New System.Drawing.Point(19, 31)
        Me.btnPRT.Name = "btnPRT"
        Me.btnPRT.Size = New System.Drawing.Size(100, 28)
        Me.btnPRT.TabIndex = 0
        Me.btnPRT.Text = "出勤リスト印刷"
        Me.btnPRT.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnPRT)
        Me.GroupBox4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(698, 13)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(135, 80)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "印刷メニュー"
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.SaddleBrown
        Me.btnClose.Location = New System.Drawing.Point(717, 109)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 43)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'dgSHUKEI2
        '
        Me.dgSHUKEI2.AllowUserToAddRows = False
        Me.dgSHUKEI2.AllowUserToDeleteRows = False
        Me.dgSHUKEI2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgSHUKEI2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSHUKEI2.Location = New System.Drawing.Point(532, 182)
        Me.dgSHUKEI2.Name = "dgSHUKEI2"
        Me.dgSHUKEI2.ReadOnly = True
        Me.dgSHUKEI2.RowHeadersVisible = False
        Me.dgSHUKEI2.RowTemplate.Height = 21
        Me.dgSHUKEI2.Size = New System.Drawing.Size(313, 206)
        Me.dgSHUKEI2.TabIndex = 185
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(534, 168)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 12)
        Me.Label1.TabIndex = 186
        Me.Label1.Text = "集計結果の集計"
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
        'frmSHUKIN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PapayaWhip
        Me.ClientSize = New System.Drawing.Size(848, 643)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgSHUKEI2)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.dgSHUKEI)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DataGridView1)
        Me.KeyPreview = True
        Me.Name = "frmSHUKIN"
        Me.Text = "日報集計フォーム"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgSHUKEI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.dgSHUKEI2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbShain As System.Windows.Forms.ComboBox
    Friend WithEvents btnSTART As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpEND As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents dtpSTART As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dgSHUKEI As System.Windows.Forms.DataGridView
    Friend WithEvents txtEDA As System.Windows.Forms.TextBox
    Friend WithEvents btnKENMEI As System.Windows.Forms.Button
    Friend WithEvents txtKENMEIID As System.Windows.Forms.TextBox
    Friend WithEvents txtKENMEI As System.Windows.Forms.TextBox
    Friend WithEvents btnPRT As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSHIIRE As System.Windows.Forms.ComboBox
    Friend WithEvents rbKENMEI As System.Windows.Forms.RadioButton
    Friend WithEvents rbSHAIN As System.Windows.Forms.RadioButton
    Friend WithEvents rbSHIIRE As System.Windows.Forms.RadioButton
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents dgSHUKEI2 As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rbDay As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
End Class

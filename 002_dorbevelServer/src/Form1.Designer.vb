<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.txtMes = New System.Windows.Forms.TextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.menu1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmenu1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmenu2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.データ修正ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.旧データ区切りなしへToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.通常読み込みToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtIP = New System.Windows.Forms.TextBox()
        Me.lblTIME = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblSTATUS = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblIP = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPORT = New System.Windows.Forms.Label()
        Me.pgBar = New System.Windows.Forms.ProgressBar()
        Me.lblCNT = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblMaxClient = New System.Windows.Forms.Label()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.サーバーを終了するToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblMes = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtMes
        '
        Me.txtMes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMes.BackColor = System.Drawing.SystemColors.Window
        Me.txtMes.Location = New System.Drawing.Point(3, 3)
        Me.txtMes.Multiline = True
        Me.txtMes.Name = "txtMes"
        Me.txtMes.ReadOnly = True
        Me.txtMes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMes.Size = New System.Drawing.Size(427, 0)
        Me.txtMes.TabIndex = 0
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu1, Me.データ修正ToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(414, 26)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'menu1
        '
        Me.menu1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmenu1, Me.tmenu2})
        Me.menu1.Name = "menu1"
        Me.menu1.Size = New System.Drawing.Size(152, 22)
        Me.menu1.Text = "マスターデータ取り込み"
        '
        'tmenu1
        '
        Me.tmenu1.Name = "tmenu1"
        Me.tmenu1.Size = New System.Drawing.Size(184, 22)
        Me.tmenu1.Text = "資材項目ファイル"
        '
        'tmenu2
        '
        Me.tmenu2.Name = "tmenu2"
        Me.tmenu2.Size = New System.Drawing.Size(184, 22)
        Me.tmenu2.Text = "材料データファイル"
        '
        'データ修正ToolStripMenuItem
        '
        Me.データ修正ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.旧データ区切りなしへToolStripMenuItem, Me.通常読み込みToolStripMenuItem})
        Me.データ修正ToolStripMenuItem.Name = "データ修正ToolStripMenuItem"
        Me.データ修正ToolStripMenuItem.Size = New System.Drawing.Size(80, 22)
        Me.データ修正ToolStripMenuItem.Text = "データ修正"
        Me.データ修正ToolStripMenuItem.Visible = False
        '
        '旧データ区切りなしへToolStripMenuItem
        '
        Me.旧データ区切りなしへToolStripMenuItem.Name = "旧データ区切りなしへToolStripMenuItem"
        Me.旧データ区切りなしへToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.旧データ区切りなしへToolStripMenuItem.Text = "旧データ→区切りなしへ"
        '
        '通常読み込みToolStripMenuItem
        '
        Me.通常読み込みToolStripMenuItem.Name = "通常読み込みToolStripMenuItem"
        Me.通常読み込みToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.通常読み込みToolStripMenuItem.Text = "通常読み込み"
        '
        'txtIP
        '
        Me.txtIP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIP.Location = New System.Drawing.Point(513, 73)
        Me.txtIP.MaxLength = 65535
        Me.txtIP.Multiline = True
        Me.txtIP.Name = "txtIP"
        Me.txtIP.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtIP.Size = New System.Drawing.Size(73, 0)
        Me.txtIP.TabIndex = 2
        Me.txtIP.Visible = False
        '
        'lblTIME
        '
        Me.lblTIME.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTIME.AutoSize = True
        Me.lblTIME.Location = New System.Drawing.Point(293, 33)
        Me.lblTIME.Name = "lblTIME"
        Me.lblTIME.Size = New System.Drawing.Size(0, 12)
        Me.lblTIME.TabIndex = 3
        '
        'lblSTATUS
        '
        Me.lblSTATUS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSTATUS.AutoSize = True
        Me.lblSTATUS.Location = New System.Drawing.Point(-10, 57)
        Me.lblSTATUS.Name = "lblSTATUS"
        Me.lblSTATUS.Size = New System.Drawing.Size(0, 12)
        Me.lblSTATUS.TabIndex = 4
        Me.lblSTATUS.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 12)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "受信アドレス："
        '
        'lblIP
        '
        Me.lblIP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblIP.AutoSize = True
        Me.lblIP.Location = New System.Drawing.Point(81, 53)
        Me.lblIP.Name = "lblIP"
        Me.lblIP.Size = New System.Drawing.Size(15, 12)
        Me.lblIP.TabIndex = 8
        Me.lblIP.Text = "IP"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(154, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 12)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "待ち受けポート："
        '
        'lblPORT
        '
        Me.lblPORT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPORT.AutoSize = True
        Me.lblPORT.Location = New System.Drawing.Point(236, 53)
        Me.lblPORT.Name = "lblPORT"
        Me.lblPORT.Size = New System.Drawing.Size(35, 12)
        Me.lblPORT.TabIndex = 10
        Me.lblPORT.Text = "PORT"
        '
        'pgBar
        '
        Me.pgBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pgBar.Location = New System.Drawing.Point(157, 34)
        Me.pgBar.Name = "pgBar"
        Me.pgBar.Size = New System.Drawing.Size(73, 10)
        Me.pgBar.TabIndex = 14
        '
        'lblCNT
        '
        Me.lblCNT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCNT.AutoSize = True
        Me.lblCNT.Location = New System.Drawing.Point(247, 33)
        Me.lblCNT.Name = "lblCNT"
        Me.lblCNT.Size = New System.Drawing.Size(0, 12)
        Me.lblCNT.TabIndex = 15
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 29)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtMes)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TextBox1)
        Me.SplitContainer1.Size = New System.Drawing.Size(402, 0)
        Me.SplitContainer1.SplitterDistance = 373
        Me.SplitContainer1.TabIndex = 17
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.Location = New System.Drawing.Point(3, 3)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(30, 0)
        Me.TextBox1.TabIndex = 16
        Me.TextBox1.Visible = False
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(618, 23)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(48, 23)
        Me.Button1.TabIndex = 18
        Me.Button1.Text = "TEST1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(512, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "ClientCount"
        Me.Label3.Visible = False
        '
        'lblMaxClient
        '
        Me.lblMaxClient.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMaxClient.AutoSize = True
        Me.lblMaxClient.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMaxClient.Location = New System.Drawing.Point(583, 26)
        Me.lblMaxClient.Name = "lblMaxClient"
        Me.lblMaxClient.Size = New System.Drawing.Size(16, 15)
        Me.lblMaxClient.TabIndex = 20
        Me.lblMaxClient.Text = "0"
        Me.lblMaxClient.Visible = False
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.サーバーを終了するToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(160, 48)
        Me.ContextMenuStrip1.Text = "e-sysDBサーバー"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(159, 22)
        Me.ToolStripMenuItem1.Text = "ウインドウを開く"
        '
        'サーバーを終了するToolStripMenuItem
        '
        Me.サーバーを終了するToolStripMenuItem.Name = "サーバーを終了するToolStripMenuItem"
        Me.サーバーを終了するToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.サーバーを終了するToolStripMenuItem.Text = "サーバーを終了する"
        '
        'lblMes
        '
        Me.lblMes.AutoSize = True
        Me.lblMes.Location = New System.Drawing.Point(12, 32)
        Me.lblMes.Name = "lblMes"
        Me.lblMes.Size = New System.Drawing.Size(0, 12)
        Me.lblMes.TabIndex = 21
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(415, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 12)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Label4"
        Me.Label4.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(414, 72)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblMes)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.lblMaxClient)
        Me.Controls.Add(Me.pgBar)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblCNT)
        Me.Controls.Add(Me.lblPORT)
        Me.Controls.Add(Me.lblSTATUS)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblIP)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.lblTIME)
        Me.Controls.Add(Me.txtIP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "e-dbサーバプログラム"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtMes As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents txtIP As System.Windows.Forms.TextBox
    Friend WithEvents lblTIME As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblSTATUS As System.Windows.Forms.Label
    Friend WithEvents menu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tmenu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmenu2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblIP As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblPORT As System.Windows.Forms.Label
    Friend WithEvents pgBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblCNT As System.Windows.Forms.Label
    Friend WithEvents データ修正ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblMaxClient As System.Windows.Forms.Label
    Friend WithEvents 旧データ区切りなしへToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 通常読み込みToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents サーバーを終了するToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents lblMes As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class

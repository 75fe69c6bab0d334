<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADD_Keihi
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
        Me.lblKOUJIHI = New System.Windows.Forms.Label
        Me.lblKOUKI = New System.Windows.Forms.Label
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnADD = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblKOUJIHI
        '
        Me.lblKOUJIHI.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKOUJIHI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblKOUJIHI.Location = New System.Drawing.Point(12, 12)
        Me.lblKOUJIHI.Name = "lblKOUJIHI"
        Me.lblKOUJIHI.Size = New System.Drawing.Size(260, 20)
        Me.lblKOUJIHI.TabIndex = 0
        Me.lblKOUJIHI.Text = ""
        '
        'lblKOUKI
        '
        Me.lblKOUKI.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKOUKI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblKOUKI.Location = New System.Drawing.Point(284, 12)
        Me.lblKOUKI.Name = "lblKOUKI"
        Me.lblKOUKI.Size = New System.Drawing.Size(150, 20)
        Me.lblKOUKI.TabIndex = 1
        Me.lblKOUKI.Text = ""
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Location = New System.Drawing.Point(12, 40)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(600, 230)
        Me.DataGridView1.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 278)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(600, 30)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "チェックした項目を登録します。率(%)、金額、月額(×工期)のいずれかを入力してください。金額・月額は工事費合計に対する率に換算します。チェックを外した登録済みの項目は削除されます。"
        '
        'btnADD
        '
        Me.btnADD.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnADD.ForeColor = System.Drawing.Color.DarkGreen
        Me.btnADD.Location = New System.Drawing.Point(412, 314)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(96, 34)
        Me.btnADD.TabIndex = 4
        Me.btnADD.Text = "登録する(&A)"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(516, 314)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 34)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "キャンセル"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmADD_Keihi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PapayaWhip
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(624, 360)
        Me.Controls.Add(Me.lblKOUJIHI)
        Me.Controls.Add(Me.lblKOUKI)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnADD)
        Me.Controls.Add(Me.btnClose)
        Me.Name = "frmADD_Keihi"
        Me.Text = "諸経費・管理費 仮設費など登録"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblKOUJIHI As System.Windows.Forms.Label
    Friend WithEvents lblKOUKI As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class

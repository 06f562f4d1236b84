<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmVersion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmVersion))
        Me.lbMailAddress = New System.Windows.Forms.Label()
        Me.LLB_HomePage = New System.Windows.Forms.LinkLabel()
        Me.BT_Close = New System.Windows.Forms.Button()
        Me.lbLine = New System.Windows.Forms.Label()
        Me.lbCopyright = New System.Windows.Forms.Label()
        Me.LB_AppName = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbMailAddress
        '
        Me.lbMailAddress.AutoSize = True
        Me.lbMailAddress.Location = New System.Drawing.Point(71, 154)
        Me.lbMailAddress.Name = "lbMailAddress"
        Me.lbMailAddress.Size = New System.Drawing.Size(115, 12)
        Me.lbMailAddress.TabIndex = 17
        Me.lbMailAddress.Text = "contact@tool-author.example"
        '
        'LLB_HomePage
        '
        Me.LLB_HomePage.AutoSize = True
        Me.LLB_HomePage.Location = New System.Drawing.Point(71, 135)
        Me.LLB_HomePage.Name = "LLB_HomePage"
        Me.LLB_HomePage.Size = New System.Drawing.Size(178, 12)
        Me.LLB_HomePage.TabIndex = 13
        Me.LLB_HomePage.TabStop = True
        Me.LLB_HomePage.Text = "http://www.tool-author.example/"
        '
        'BT_Close
        '
        Me.BT_Close.AccessibleName = "_"
        Me.BT_Close.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BT_Close.Location = New System.Drawing.Point(284, 141)
        Me.BT_Close.Name = "BT_Close"
        Me.BT_Close.Size = New System.Drawing.Size(57, 30)
        Me.BT_Close.TabIndex = 12
        Me.BT_Close.Text = "閉じる"
        Me.BT_Close.UseVisualStyleBackColor = True
        '
        'lbLine
        '
        Me.lbLine.AutoSize = True
        Me.lbLine.Location = New System.Drawing.Point(46, 118)
        Me.lbLine.Name = "lbLine"
        Me.lbLine.Size = New System.Drawing.Size(329, 12)
        Me.lbLine.TabIndex = 16
        Me.lbLine.Text = "------------------------------------------------------"
        '
        'lbCopyright
        '
        Me.lbCopyright.AutoSize = True
        Me.lbCopyright.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbCopyright.Location = New System.Drawing.Point(115, 93)
        Me.lbCopyright.Name = "lbCopyright"
        Me.lbCopyright.Size = New System.Drawing.Size(169, 17)
        Me.lbCopyright.TabIndex = 15
        Me.lbCopyright.Text = "Copyright (C) 2025　山田太郎"
        '
        'LB_AppName
        '
        Me.LB_AppName.AutoSize = True
        Me.LB_AppName.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LB_AppName.Location = New System.Drawing.Point(103, 38)
        Me.LB_AppName.Name = "LB_AppName"
        Me.LB_AppName.Size = New System.Drawing.Size(210, 23)
        Me.LB_AppName.TabIndex = 14
        Me.LB_AppName.Text = "Word 異体字入力ツール 1.00"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(56, 28)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 18
        Me.PictureBox1.TabStop = False
        '
        'FrmVersion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 191)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lbMailAddress)
        Me.Controls.Add(Me.LLB_HomePage)
        Me.Controls.Add(Me.BT_Close)
        Me.Controls.Add(Me.lbLine)
        Me.Controls.Add(Me.lbCopyright)
        Me.Controls.Add(Me.LB_AppName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmVersion"
        Me.Text = "Word 異体字入力ツール 1.00 について"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbMailAddress As Label
    Friend WithEvents LLB_HomePage As LinkLabel
    Friend WithEvents BT_Close As Button
    Friend WithEvents lbLine As Label
    Friend WithEvents lbCopyright As Label
    Friend WithEvents LB_AppName As Label
    Friend WithEvents PictureBox1 As PictureBox
End Class

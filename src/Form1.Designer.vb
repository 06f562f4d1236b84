<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.BT_WordOpen = New System.Windows.Forms.Button()
        Me.BT_WordIVSSearch = New System.Windows.Forms.Button()
        Me.BT_WordClose = New System.Windows.Forms.Button()
        Me.BT_End = New System.Windows.Forms.Button()
        Me.FlowLayoutPanelA = New System.Windows.Forms.FlowLayoutPanel()
        Me.LB_Manual = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.TB_MJUnicode = New System.Windows.Forms.TextBox()
        Me.TB_BaseUnicode = New System.Windows.Forms.TextBox()
        Me.TB_MJNumber = New System.Windows.Forms.TextBox()
        Me.ContextMenuStripS = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TB_CharacterInfo_A1 = New System.Windows.Forms.TextBox()
        Me.TB_CharacterInfo_A2 = New System.Windows.Forms.TextBox()
        Me.LB_CharUnicode = New System.Windows.Forms.Label()
        Me.LLB_Version = New System.Windows.Forms.LinkLabel()
        Me.FlowLayoutPanelA.SuspendLayout()
        Me.SuspendLayout()
        '
        'BT_WordOpen
        '
        Me.BT_WordOpen.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BT_WordOpen.Location = New System.Drawing.Point(12, 12)
        Me.BT_WordOpen.Name = "BT_WordOpen"
        Me.BT_WordOpen.Size = New System.Drawing.Size(71, 38)
        Me.BT_WordOpen.TabIndex = 0
        Me.BT_WordOpen.Text = "開く"
        Me.BT_WordOpen.UseVisualStyleBackColor = True
        '
        'BT_WordIVSSearch
        '
        Me.BT_WordIVSSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BT_WordIVSSearch.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BT_WordIVSSearch.ForeColor = System.Drawing.Color.Brown
        Me.BT_WordIVSSearch.Location = New System.Drawing.Point(121, 12)
        Me.BT_WordIVSSearch.Name = "BT_WordIVSSearch"
        Me.BT_WordIVSSearch.Size = New System.Drawing.Size(102, 38)
        Me.BT_WordIVSSearch.TabIndex = 1
        Me.BT_WordIVSSearch.Text = "検索"
        Me.BT_WordIVSSearch.UseVisualStyleBackColor = False
        '
        'BT_WordClose
        '
        Me.BT_WordClose.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BT_WordClose.Location = New System.Drawing.Point(261, 12)
        Me.BT_WordClose.Name = "BT_WordClose"
        Me.BT_WordClose.Size = New System.Drawing.Size(71, 38)
        Me.BT_WordClose.TabIndex = 3
        Me.BT_WordClose.Text = "閉じる"
        Me.BT_WordClose.UseVisualStyleBackColor = True
        '
        'BT_End
        '
        Me.BT_End.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BT_End.Location = New System.Drawing.Point(336, 12)
        Me.BT_End.Name = "BT_End"
        Me.BT_End.Size = New System.Drawing.Size(71, 38)
        Me.BT_End.TabIndex = 4
        Me.BT_End.Text = "終了"
        Me.BT_End.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanelA
        '
        Me.FlowLayoutPanelA.AutoScroll = True
        Me.FlowLayoutPanelA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FlowLayoutPanelA.Controls.Add(Me.LB_Manual)
        Me.FlowLayoutPanelA.Location = New System.Drawing.Point(14, 94)
        Me.FlowLayoutPanelA.Name = "FlowLayoutPanelA"
        Me.FlowLayoutPanelA.Size = New System.Drawing.Size(392, 442)
        Me.FlowLayoutPanelA.TabIndex = 2
        '
        'LB_Manual
        '
        Me.LB_Manual.AutoSize = True
        Me.LB_Manual.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LB_Manual.ForeColor = System.Drawing.Color.DarkBlue
        Me.LB_Manual.Location = New System.Drawing.Point(4, 5)
        Me.LB_Manual.Margin = New System.Windows.Forms.Padding(4, 5, 3, 0)
        Me.LB_Manual.Name = "LB_Manual"
        Me.LB_Manual.Size = New System.Drawing.Size(13, 12)
        Me.LB_Manual.TabIndex = 161
        Me.LB_Manual.Text = "　"
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("DWPI明朝", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 18
        Me.ListBox1.Location = New System.Drawing.Point(459, 112)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(478, 112)
        Me.ListBox1.TabIndex = 8
        '
        'ListBox2
        '
        Me.ListBox2.Font = New System.Drawing.Font("DWPI明朝", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 18
        Me.ListBox2.Location = New System.Drawing.Point(459, 268)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(478, 112)
        Me.ListBox2.TabIndex = 9
        '
        'TB_MJUnicode
        '
        Me.TB_MJUnicode.Font = New System.Drawing.Font("游ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TB_MJUnicode.Location = New System.Drawing.Point(600, 7)
        Me.TB_MJUnicode.Name = "TB_MJUnicode"
        Me.TB_MJUnicode.Size = New System.Drawing.Size(128, 28)
        Me.TB_MJUnicode.TabIndex = 5
        '
        'TB_BaseUnicode
        '
        Me.TB_BaseUnicode.Font = New System.Drawing.Font("游ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TB_BaseUnicode.Location = New System.Drawing.Point(600, 40)
        Me.TB_BaseUnicode.Name = "TB_BaseUnicode"
        Me.TB_BaseUnicode.Size = New System.Drawing.Size(128, 28)
        Me.TB_BaseUnicode.TabIndex = 6
        '
        'TB_MJNumber
        '
        Me.TB_MJNumber.Font = New System.Drawing.Font("游ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TB_MJNumber.Location = New System.Drawing.Point(600, 71)
        Me.TB_MJNumber.Name = "TB_MJNumber"
        Me.TB_MJNumber.Size = New System.Drawing.Size(128, 28)
        Me.TB_MJNumber.TabIndex = 7
        '
        'ContextMenuStripS
        '
        Me.ContextMenuStripS.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStripS.Name = "ContextMenuStripS"
        Me.ContextMenuStripS.Size = New System.Drawing.Size(61, 4)
        '
        'TB_CharacterInfo_A1
        '
        Me.TB_CharacterInfo_A1.Font = New System.Drawing.Font("游ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TB_CharacterInfo_A1.Location = New System.Drawing.Point(459, 417)
        Me.TB_CharacterInfo_A1.Multiline = True
        Me.TB_CharacterInfo_A1.Name = "TB_CharacterInfo_A1"
        Me.TB_CharacterInfo_A1.Size = New System.Drawing.Size(225, 118)
        Me.TB_CharacterInfo_A1.TabIndex = 10
        '
        'TB_CharacterInfo_A2
        '
        Me.TB_CharacterInfo_A2.Font = New System.Drawing.Font("游ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TB_CharacterInfo_A2.Location = New System.Drawing.Point(712, 417)
        Me.TB_CharacterInfo_A2.Multiline = True
        Me.TB_CharacterInfo_A2.Name = "TB_CharacterInfo_A2"
        Me.TB_CharacterInfo_A2.Size = New System.Drawing.Size(225, 118)
        Me.TB_CharacterInfo_A2.TabIndex = 11
        '
        'LB_CharUnicode
        '
        Me.LB_CharUnicode.AutoSize = True
        Me.LB_CharUnicode.Font = New System.Drawing.Font("游ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LB_CharUnicode.ForeColor = System.Drawing.Color.DarkBlue
        Me.LB_CharUnicode.Location = New System.Drawing.Point(119, 65)
        Me.LB_CharUnicode.Name = "LB_CharUnicode"
        Me.LB_CharUnicode.Size = New System.Drawing.Size(19, 16)
        Me.LB_CharUnicode.TabIndex = 160
        Me.LB_CharUnicode.Text = "　"
        '
        'LLB_Version
        '
        Me.LLB_Version.AutoSize = True
        Me.LLB_Version.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LLB_Version.Location = New System.Drawing.Point(321, 64)
        Me.LLB_Version.Name = "LLB_Version"
        Me.LLB_Version.Size = New System.Drawing.Size(85, 17)
        Me.LLB_Version.TabIndex = 201
        Me.LLB_Version.TabStop = True
        Me.LLB_Version.Text = "バージョン情報"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(419, 551)
        Me.Controls.Add(Me.LLB_Version)
        Me.Controls.Add(Me.LB_CharUnicode)
        Me.Controls.Add(Me.TB_CharacterInfo_A2)
        Me.Controls.Add(Me.TB_CharacterInfo_A1)
        Me.Controls.Add(Me.TB_MJNumber)
        Me.Controls.Add(Me.TB_BaseUnicode)
        Me.Controls.Add(Me.TB_MJUnicode)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.FlowLayoutPanelA)
        Me.Controls.Add(Me.BT_End)
        Me.Controls.Add(Me.BT_WordClose)
        Me.Controls.Add(Me.BT_WordIVSSearch)
        Me.Controls.Add(Me.BT_WordOpen)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Word 異体字入力ツール 1.00"
        Me.FlowLayoutPanelA.ResumeLayout(False)
        Me.FlowLayoutPanelA.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BT_WordOpen As Button
    Friend WithEvents BT_WordIVSSearch As Button
    Friend WithEvents BT_WordClose As Button
    Friend WithEvents BT_End As Button
    Friend WithEvents FlowLayoutPanelA As FlowLayoutPanel
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents ListBox2 As ListBox
    Friend WithEvents TB_MJUnicode As TextBox
    Friend WithEvents TB_BaseUnicode As TextBox
    Friend WithEvents TB_MJNumber As TextBox
    Friend WithEvents ContextMenuStripS As ContextMenuStrip
    Friend WithEvents TB_CharacterInfo_A1 As TextBox
    Friend WithEvents TB_CharacterInfo_A2 As TextBox
    Friend WithEvents LB_CharUnicode As Label
    Friend WithEvents LB_Manual As Label
    Friend WithEvents LLB_Version As LinkLabel
End Class

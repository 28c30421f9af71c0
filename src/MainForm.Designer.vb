<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.机型选择ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C6效果器 = New System.Windows.Forms.ToolStripMenuItem()
        Me.C8效果器 = New System.Windows.Forms.ToolStripMenuItem()
        Me.C6PRO效果器 = New System.Windows.Forms.ToolStripMenuItem()
        Me.C8PRO效果器 = New System.Windows.Forms.ToolStripMenuItem()
        Me.语言ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.中文ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.英文ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.机型选择ToolStripMenuItem, Me.语言ToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1284, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        '机型选择ToolStripMenuItem
        '
        Me.机型选择ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.C6效果器, Me.C8效果器, Me.C6PRO效果器, Me.C8PRO效果器})
        Me.机型选择ToolStripMenuItem.Name = "机型选择ToolStripMenuItem"
        Me.机型选择ToolStripMenuItem.Size = New System.Drawing.Size(68, 20)
        Me.机型选择ToolStripMenuItem.Text = "机型选择"
        '
        'C6效果器
        '
        Me.C6效果器.Name = "C6效果器"
        Me.C6效果器.Size = New System.Drawing.Size(152, 22)
        Me.C6效果器.Text = "C6效果器"
        '
        'C8效果器
        '
        Me.C8效果器.Name = "C8效果器"
        Me.C8效果器.Size = New System.Drawing.Size(152, 22)
        Me.C8效果器.Text = "C8效果器"
        '
        'C6PRO效果器
        '
        Me.C6PRO效果器.Name = "C6PRO效果器"
        Me.C6PRO效果器.Size = New System.Drawing.Size(152, 22)
        Me.C6PRO效果器.Text = "C6PRO效果器"
        '
        'C8PRO效果器
        '
        Me.C8PRO效果器.Name = "C8PRO效果器"
        Me.C8PRO效果器.Size = New System.Drawing.Size(152, 22)
        Me.C8PRO效果器.Text = "C8PRO效果器"
        '
        '语言ToolStripMenuItem
        '
        Me.语言ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.中文ToolStripMenuItem, Me.英文ToolStripMenuItem})
        Me.语言ToolStripMenuItem.Name = "语言ToolStripMenuItem"
        Me.语言ToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.语言ToolStripMenuItem.Text = "语言"
        '
        '中文ToolStripMenuItem
        '
        Me.中文ToolStripMenuItem.Name = "中文ToolStripMenuItem"
        Me.中文ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.中文ToolStripMenuItem.Tag = "0"
        Me.中文ToolStripMenuItem.Text = "中文"
        '
        '英文ToolStripMenuItem
        '
        Me.英文ToolStripMenuItem.Name = "英文ToolStripMenuItem"
        Me.英文ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.英文ToolStripMenuItem.Tag = "1"
        Me.英文ToolStripMenuItem.Text = "英文"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1284, 760)
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.Text = "MainForm"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents 机型选择ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C6效果器 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C8效果器 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C6PRO效果器 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C8PRO效果器 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 语言ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 中文ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 英文ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class

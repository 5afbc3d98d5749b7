<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form9
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form9))
        Me.L109 = New System.Windows.Forms.Label
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemFont = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemCenter = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemHide = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemMainAuto = New System.Windows.Forms.ToolStripMenuItem
        Me.L113 = New System.Windows.Forms.Label
        Me.PLogo = New System.Windows.Forms.Panel
        Me.MRight = New System.Windows.Forms.Label
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'L109
        '
        Me.L109.AutoSize = True
        Me.L109.BackColor = System.Drawing.Color.Transparent
        Me.L109.ContextMenuStrip = Me.ContextMenuStrip1
        Me.L109.Location = New System.Drawing.Point(392, 275)
        Me.L109.Name = "L109"
        Me.L109.Size = New System.Drawing.Size(0, 12)
        Me.L109.TabIndex = 1
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemFont, Me.ToolStripMenuItem, Me.ToolStripMenuItemCenter, Me.ToolStripMenuItemHide, Me.ToolStripMenuItemMainAuto})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(161, 114)
        '
        'ToolStripMenuItemFont
        '
        Me.ToolStripMenuItemFont.Name = "ToolStripMenuItemFont"
        Me.ToolStripMenuItemFont.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItemFont.Text = "设置字体"
        '
        'ToolStripMenuItem
        '
        Me.ToolStripMenuItem.Name = "ToolStripMenuItem"
        Me.ToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem.Text = "字体颜色"
        '
        'ToolStripMenuItemCenter
        '
        Me.ToolStripMenuItemCenter.Name = "ToolStripMenuItemCenter"
        Me.ToolStripMenuItemCenter.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItemCenter.Text = "居中"
        '
        'ToolStripMenuItemHide
        '
        Me.ToolStripMenuItemHide.Name = "ToolStripMenuItemHide"
        Me.ToolStripMenuItemHide.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItemHide.Text = "隐藏"
        '
        'ToolStripMenuItemMainAuto
        '
        Me.ToolStripMenuItemMainAuto.Name = "ToolStripMenuItemMainAuto"
        Me.ToolStripMenuItemMainAuto.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItemMainAuto.Text = "主界面自动排版"
        '
        'L113
        '
        Me.L113.AutoSize = True
        Me.L113.BackColor = System.Drawing.Color.Transparent
        Me.L113.ContextMenuStrip = Me.ContextMenuStrip1
        Me.L113.Location = New System.Drawing.Point(400, 283)
        Me.L113.Name = "L113"
        Me.L113.Size = New System.Drawing.Size(0, 12)
        Me.L113.TabIndex = 2
        '
        'PLogo
        '
        Me.PLogo.BackColor = System.Drawing.Color.Transparent
        Me.PLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PLogo.ContextMenuStrip = Me.ContextMenuStrip1
        Me.PLogo.Location = New System.Drawing.Point(38, 23)
        Me.PLogo.Name = "PLogo"
        Me.PLogo.Size = New System.Drawing.Size(52, 55)
        Me.PLogo.TabIndex = 34
        '
        'MRight
        '
        Me.MRight.AutoSize = True
        Me.MRight.BackColor = System.Drawing.Color.LightGray
        Me.MRight.Font = New System.Drawing.Font("宋体", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MRight.ForeColor = System.Drawing.Color.Red
        Me.MRight.Location = New System.Drawing.Point(333, 267)
        Me.MRight.Name = "MRight"
        Me.MRight.Size = New System.Drawing.Size(118, 29)
        Me.MRight.TabIndex = 35
        Me.MRight.Text = "Label10"
        Me.MRight.Visible = False
        '
        'Form9
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.MRight)
        Me.Controls.Add(Me.PLogo)
        Me.Controls.Add(Me.L113)
        Me.Controls.Add(Me.L109)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "Form9"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents L109 As System.Windows.Forms.Label
    Friend WithEvents L113 As System.Windows.Forms.Label
    Friend WithEvents PLogo As System.Windows.Forms.Panel
    Friend WithEvents MRight As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemCenter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemHide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents ToolStripMenuItemMainAuto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
End Class

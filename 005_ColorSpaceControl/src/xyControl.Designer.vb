<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class xyControl
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.components = New System.ComponentModel.Container()
        Me.xyDiagramPic = New System.Windows.Forms.Panel()
        Me._linX_0 = New System.Windows.Forms.Label()
        Me._linY_0 = New System.Windows.Forms.Label()
        Me.picBack = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.X100ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X200ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X300ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.X400ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XyPanel = New System.Windows.Forms.Panel()
        Me.xyDiagramPic.SuspendLayout()
        CType(Me.picBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.XyPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'xyDiagramPic
        '
        Me.xyDiagramPic.BackColor = System.Drawing.SystemColors.Window
        Me.xyDiagramPic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xyDiagramPic.Controls.Add(Me._linX_0)
        Me.xyDiagramPic.Controls.Add(Me._linY_0)
        Me.xyDiagramPic.Controls.Add(Me.picBack)
        Me.xyDiagramPic.Cursor = System.Windows.Forms.Cursors.Default
        Me.xyDiagramPic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.xyDiagramPic.Location = New System.Drawing.Point(0, 1)
        Me.xyDiagramPic.Name = "xyDiagramPic"
        Me.xyDiagramPic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.xyDiagramPic.Size = New System.Drawing.Size(227, 227)
        Me.xyDiagramPic.TabIndex = 2
        Me.xyDiagramPic.TabStop = True
        Me.xyDiagramPic.Visible = False
        '
        '_linX_0
        '
        Me._linX_0.BackColor = System.Drawing.SystemColors.WindowText
        Me._linX_0.Location = New System.Drawing.Point(0, 114)
        Me._linX_0.Name = "_linX_0"
        Me._linX_0.Size = New System.Drawing.Size(227, 1)
        Me._linX_0.TabIndex = 1
        '
        '_linY_0
        '
        Me._linY_0.BackColor = System.Drawing.SystemColors.WindowText
        Me._linY_0.Location = New System.Drawing.Point(114, 0)
        Me._linY_0.Name = "_linY_0"
        Me._linY_0.Size = New System.Drawing.Size(1, 227)
        Me._linY_0.TabIndex = 2
        '
        'picBack
        '
        Me.picBack.Location = New System.Drawing.Point(-26, 216)
        Me.picBack.Name = "picBack"
        Me.picBack.Size = New System.Drawing.Size(248, 42)
        Me.picBack.TabIndex = 3
        Me.picBack.TabStop = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.X100ToolStripMenuItem, Me.X200ToolStripMenuItem, Me.X300ToolStripMenuItem, Me.X400ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(113, 92)
        '
        'X100ToolStripMenuItem
        '
        Me.X100ToolStripMenuItem.Name = "X100ToolStripMenuItem"
        Me.X100ToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.X100ToolStripMenuItem.Text = "X 100%"
        '
        'X200ToolStripMenuItem
        '
        Me.X200ToolStripMenuItem.Name = "X200ToolStripMenuItem"
        Me.X200ToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.X200ToolStripMenuItem.Text = "X 200%"
        '
        'X300ToolStripMenuItem
        '
        Me.X300ToolStripMenuItem.Name = "X300ToolStripMenuItem"
        Me.X300ToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.X300ToolStripMenuItem.Text = "X 300%"
        '
        'X400ToolStripMenuItem
        '
        Me.X400ToolStripMenuItem.Name = "X400ToolStripMenuItem"
        Me.X400ToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.X400ToolStripMenuItem.Text = "X 400%"
        '
        'XyPanel
        '
        Me.XyPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XyPanel.Controls.Add(Me.xyDiagramPic)
        Me.XyPanel.Location = New System.Drawing.Point(xyControl.XYPANELLOCX, 0)
        Me.XyPanel.Name = "XyPanel"
        Me.XyPanel.Size = New System.Drawing.Size(227, 227)
        Me.XyPanel.TabIndex = 3
        '
        'xyControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(xyControl.XYSIZEX, xyControl.XYSIZEY)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ControlBox = False
        Me.Controls.Add(Me.XyPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "xyControl"
        Me.ShowIcon = False
        Me.Text = "ColorSpaceControl"
        Me.xyDiagramPic.ResumeLayout(False)
        CType(Me.picBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.XyPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents xyDiagramPic As System.Windows.Forms.Panel
    Friend WithEvents _linX_0 As System.Windows.Forms.Label
    Friend WithEvents _linY_0 As System.Windows.Forms.Label
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents B100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents B200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents B400 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents B800 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Bzoom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picBack As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents X100ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X200ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X300ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X400ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XyPanel As System.Windows.Forms.Panel
End Class

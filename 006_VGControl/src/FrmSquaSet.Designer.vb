<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSquaSet
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtBoxSizeX = New System.Windows.Forms.TextBox()
        Me.udBSizeY = New System.Windows.Forms.Label()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSet = New System.Windows.Forms.Button()
        Me.udX = New System.Windows.Forms.Label()
        Me.txtPosY = New System.Windows.Forms.TextBox()
        Me.txtPosX = New System.Windows.Forms.TextBox()
        Me.txtBoxSizeY = New System.Windows.Forms.TextBox()
        Me.picBack = New System.Windows.Forms.Panel()
        Me.shpSQA = New System.Windows.Forms.PictureBox()
        Me.udY = New System.Windows.Forms.Label()
        Me.udBSizeX = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.picBack.SuspendLayout()
        CType(Me.shpSQA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtBoxSizeX
        '
        Me.txtBoxSizeX.AcceptsReturn = True
        Me.txtBoxSizeX.BackColor = System.Drawing.SystemColors.Window
        Me.txtBoxSizeX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBoxSizeX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBoxSizeX.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBoxSizeX.Location = New System.Drawing.Point(89, 202)
        Me.txtBoxSizeX.MaxLength = 0
        Me.txtBoxSizeX.Name = "txtBoxSizeX"
        Me.txtBoxSizeX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBoxSizeX.Size = New System.Drawing.Size(29, 20)
        Me.txtBoxSizeX.TabIndex = 27
        Me.txtBoxSizeX.Text = "20"
        Me.txtBoxSizeX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'udBSizeY
        '
        Me.udBSizeY.BackColor = System.Drawing.Color.Red
        Me.udBSizeY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udBSizeY.Location = New System.Drawing.Point(257, 202)
        Me.udBSizeY.Name = "udBSizeY"
        Me.udBSizeY.Size = New System.Drawing.Size(16, 17)
        Me.udBSizeY.TabIndex = 25
        Me.udBSizeY.Text = "udBSizeY"
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Location = New System.Drawing.Point(197, 246)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOk.Size = New System.Drawing.Size(73, 20)
        Me.cmdOk.TabIndex = 24
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(121, 246)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(73, 20)
        Me.cmdCancel.TabIndex = 23
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSet
        '
        Me.cmdSet.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSet.Location = New System.Drawing.Point(45, 246)
        Me.cmdSet.Name = "cmdSet"
        Me.cmdSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSet.Size = New System.Drawing.Size(73, 20)
        Me.cmdSet.TabIndex = 22
        Me.cmdSet.Text = "Set"
        Me.cmdSet.UseVisualStyleBackColor = False
        '
        'udX
        '
        Me.udX.BackColor = System.Drawing.Color.Red
        Me.udX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udX.Location = New System.Drawing.Point(121, 222)
        Me.udX.Name = "udX"
        Me.udX.Size = New System.Drawing.Size(16, 17)
        Me.udX.TabIndex = 20
        Me.udX.Text = "udX"
        '
        'txtPosY
        '
        Me.txtPosY.AcceptsReturn = True
        Me.txtPosY.BackColor = System.Drawing.SystemColors.Window
        Me.txtPosY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPosY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPosY.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPosY.Location = New System.Drawing.Point(225, 222)
        Me.txtPosY.MaxLength = 0
        Me.txtPosY.Name = "txtPosY"
        Me.txtPosY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPosY.Size = New System.Drawing.Size(29, 20)
        Me.txtPosY.TabIndex = 19
        Me.txtPosY.Text = "10"
        Me.txtPosY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPosX
        '
        Me.txtPosX.AcceptsReturn = True
        Me.txtPosX.BackColor = System.Drawing.SystemColors.Window
        Me.txtPosX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPosX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPosX.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPosX.Location = New System.Drawing.Point(89, 222)
        Me.txtPosX.MaxLength = 0
        Me.txtPosX.Name = "txtPosX"
        Me.txtPosX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPosX.Size = New System.Drawing.Size(29, 20)
        Me.txtPosX.TabIndex = 18
        Me.txtPosX.Text = "10"
        Me.txtPosX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBoxSizeY
        '
        Me.txtBoxSizeY.AcceptsReturn = True
        Me.txtBoxSizeY.BackColor = System.Drawing.SystemColors.Window
        Me.txtBoxSizeY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBoxSizeY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBoxSizeY.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBoxSizeY.Location = New System.Drawing.Point(225, 202)
        Me.txtBoxSizeY.MaxLength = 0
        Me.txtBoxSizeY.Name = "txtBoxSizeY"
        Me.txtBoxSizeY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBoxSizeY.Size = New System.Drawing.Size(29, 20)
        Me.txtBoxSizeY.TabIndex = 17
        Me.txtBoxSizeY.Text = "20"
        Me.txtBoxSizeY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'picBack
        '
        Me.picBack.BackColor = System.Drawing.Color.Black
        Me.picBack.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picBack.Controls.Add(Me.shpSQA)
        Me.picBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.picBack.Font = New System.Drawing.Font("MS PGothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.picBack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picBack.Location = New System.Drawing.Point(9, -2)
        Me.picBack.Name = "picBack"
        Me.picBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picBack.Size = New System.Drawing.Size(267, 200)
        Me.picBack.TabIndex = 16
        Me.picBack.TabStop = True
        '
        'shpSQA
        '
        Me.shpSQA.BackColor = System.Drawing.Color.White
        Me.shpSQA.Location = New System.Drawing.Point(-2, -2)
        Me.shpSQA.Name = "shpSQA"
        Me.shpSQA.Size = New System.Drawing.Size(53, 41)
        Me.shpSQA.TabIndex = 0
        Me.shpSQA.TabStop = False
        '
        'udY
        '
        Me.udY.BackColor = System.Drawing.Color.Red
        Me.udY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udY.Location = New System.Drawing.Point(257, 222)
        Me.udY.Name = "udY"
        Me.udY.Size = New System.Drawing.Size(16, 17)
        Me.udY.TabIndex = 21
        Me.udY.Text = "udY"
        '
        'udBSizeX
        '
        Me.udBSizeX.BackColor = System.Drawing.Color.Red
        Me.udBSizeX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.udBSizeX.Location = New System.Drawing.Point(121, 202)
        Me.udBSizeX.Name = "udBSizeX"
        Me.udBSizeX.Size = New System.Drawing.Size(16, 17)
        Me.udBSizeX.TabIndex = 26
        Me.udBSizeX.Text = "udBSizeX"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(145, 226)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(81, 13)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Location Y[%]:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(9, 226)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(81, 13)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Location X[%]:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(145, 206)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Size Y[%]:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(9, 206)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Size X[%]:"
        '
        'FrmSquaSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 268)
        Me.Controls.Add(Me.txtBoxSizeX)
        Me.Controls.Add(Me.udBSizeY)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSet)
        Me.Controls.Add(Me.udX)
        Me.Controls.Add(Me.txtPosY)
        Me.Controls.Add(Me.txtPosX)
        Me.Controls.Add(Me.txtBoxSizeY)
        Me.Controls.Add(Me.picBack)
        Me.Controls.Add(Me.udY)
        Me.Controls.Add(Me.udBSizeX)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FrmSquaSet"
        Me.Text = "Pattern Edit"
        Me.picBack.ResumeLayout(False)
        CType(Me.shpSQA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public WithEvents txtBoxSizeX As System.Windows.Forms.TextBox
	Public WithEvents udBSizeY As System.Windows.Forms.Label
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdSet As System.Windows.Forms.Button
	Public WithEvents udX As System.Windows.Forms.Label
	Public WithEvents txtPosY As System.Windows.Forms.TextBox
	Public WithEvents txtPosX As System.Windows.Forms.TextBox
	Public WithEvents txtBoxSizeY As System.Windows.Forms.TextBox
	Public WithEvents picBack As System.Windows.Forms.Panel
	Public WithEvents udY As System.Windows.Forms.Label
	Public WithEvents udBSizeX As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents shpSQA As System.Windows.Forms.PictureBox
#End Region
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCom
#Region "Windows フォーム デザイナで生成されたコード "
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
	Public WithEvents cmdDispTiming As System.Windows.Forms.Button
	Public WithEvents cmdWindow As System.Windows.Forms.Button
	Public WithEvents _chkRGB_0 As System.Windows.Forms.CheckBox
	Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdFlicker As System.Windows.Forms.Button
	Public WithEvents txtLabel As System.Windows.Forms.TextBox
	Public WithEvents _chkRGB_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkRGB_2 As System.Windows.Forms.CheckBox
	Public WithEvents txtNum As System.Windows.Forms.TextBox
	Public WithEvents txtStep As System.Windows.Forms.TextBox
	Public WithEvents cmdSquare As System.Windows.Forms.Button
	Public WithEvents cmdTiming As System.Windows.Forms.Button
	Public WithEvents cobTimingName As System.Windows.Forms.ComboBox
	Public WithEvents cmdSqSet As System.Windows.Forms.Button
	Public WithEvents txtData As System.Windows.Forms.TextBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.cmdDispTiming = New System.Windows.Forms.Button()
		Me.cmdWindow = New System.Windows.Forms.Button()
		Me._chkRGB_0 = New System.Windows.Forms.CheckBox()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdFlicker = New System.Windows.Forms.Button()
		Me.txtLabel = New System.Windows.Forms.TextBox()
		Me._chkRGB_1 = New System.Windows.Forms.CheckBox()
		Me._chkRGB_2 = New System.Windows.Forms.CheckBox()
		Me.txtNum = New System.Windows.Forms.TextBox()
		Me.txtStep = New System.Windows.Forms.TextBox()
		Me.cmdSquare = New System.Windows.Forms.Button()
		Me.cmdTiming = New System.Windows.Forms.Button()
		Me.cobTimingName = New System.Windows.Forms.ComboBox()
		Me.cmdSqSet = New System.Windows.Forms.Button()
		Me.txtData = New System.Windows.Forms.TextBox()
		Me.SuspendLayout()
		Me.cmdDispTiming.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDispTiming.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDispTiming.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDispTiming.Location = New System.Drawing.Point(16, 210)
		Me.cmdDispTiming.Name = "cmdDispTiming"
		Me.cmdDispTiming.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDispTiming.Size = New System.Drawing.Size(121, 33)
		Me.cmdDispTiming.TabIndex = 25
		Me.cmdDispTiming.Text = "Timing Display"
		Me.cmdDispTiming.UseVisualStyleBackColor = False
		Me.cmdWindow.BackColor = System.Drawing.SystemColors.Control
		Me.cmdWindow.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdWindow.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdWindow.Location = New System.Drawing.Point(16, 130)
		Me.cmdWindow.Name = "cmdWindow"
		Me.cmdWindow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdWindow.Size = New System.Drawing.Size(121, 33)
		Me.cmdWindow.TabIndex = 24
		Me.cmdWindow.Text = "Window"
		Me.cmdWindow.UseVisualStyleBackColor = False
		Me._chkRGB_0.Appearance = System.Windows.Forms.Appearance.Button
		Me._chkRGB_0.BackColor = System.Drawing.SystemColors.Control
		Me._chkRGB_0.Checked = True
		Me._chkRGB_0.CheckState = System.Windows.Forms.CheckState.Checked
		Me._chkRGB_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkRGB_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkRGB_0.Location = New System.Drawing.Point(16, 98)
		Me._chkRGB_0.Name = "_chkRGB_0"
		Me._chkRGB_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkRGB_0.Size = New System.Drawing.Size(41, 25)
		Me._chkRGB_0.TabIndex = 23
		Me._chkRGB_0.Text = "R"
		Me._chkRGB_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me._chkRGB_0.UseVisualStyleBackColor = False
		Me.cmdFlicker.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFlicker.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFlicker.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFlicker.Location = New System.Drawing.Point(16, 250)
		Me.cmdFlicker.Name = "cmdFlicker"
		Me.cmdFlicker.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFlicker.Size = New System.Drawing.Size(121, 33)
		Me.cmdFlicker.TabIndex = 27
		Me.cmdFlicker.Text = "Flicker"
		Me.cmdFlicker.UseVisualStyleBackColor = False
		Me.txtLabel.AcceptsReturn = True
		Me.txtLabel.BackColor = System.Drawing.SystemColors.Menu
		Me.txtLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtLabel.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLabel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLabel.Location = New System.Drawing.Point(152, 106)
		Me.txtLabel.MaxLength = 0
		Me.txtLabel.Name = "txtLabel"
		Me.txtLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLabel.Size = New System.Drawing.Size(41, 20)
		Me.txtLabel.TabIndex = 26
		Me.txtLabel.Text = "Step:"
		Me.txtLabel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me._chkRGB_1.Appearance = System.Windows.Forms.Appearance.Button
		Me._chkRGB_1.BackColor = System.Drawing.SystemColors.Control
		Me._chkRGB_1.Checked = True
		Me._chkRGB_1.CheckState = System.Windows.Forms.CheckState.Checked
		Me._chkRGB_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkRGB_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkRGB_1.Location = New System.Drawing.Point(56, 98)
		Me._chkRGB_1.Name = "_chkRGB_1"
		Me._chkRGB_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkRGB_1.Size = New System.Drawing.Size(41, 25)
		Me._chkRGB_1.TabIndex = 22
		Me._chkRGB_1.Text = "G"
		Me._chkRGB_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me._chkRGB_1.UseVisualStyleBackColor = False
		Me._chkRGB_2.Appearance = System.Windows.Forms.Appearance.Button
		Me._chkRGB_2.BackColor = System.Drawing.SystemColors.Control
		Me._chkRGB_2.Checked = True
		Me._chkRGB_2.CheckState = System.Windows.Forms.CheckState.Checked
		Me._chkRGB_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkRGB_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkRGB_2.Location = New System.Drawing.Point(96, 98)
		Me._chkRGB_2.Name = "_chkRGB_2"
		Me._chkRGB_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkRGB_2.Size = New System.Drawing.Size(41, 25)
		Me._chkRGB_2.TabIndex = 21
		Me._chkRGB_2.Text = "B"
		Me._chkRGB_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me._chkRGB_2.UseVisualStyleBackColor = False
		Me.txtNum.AcceptsReturn = True
		Me.txtNum.BackColor = System.Drawing.SystemColors.Menu
		Me.txtNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtNum.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNum.Location = New System.Drawing.Point(152, 138)
		Me.txtNum.MaxLength = 0
		Me.txtNum.Name = "txtNum"
		Me.txtNum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNum.Size = New System.Drawing.Size(97, 20)
		Me.txtNum.TabIndex = 20
		Me.txtNum.Text = "0"
		Me.txtNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtStep.AcceptsReturn = True
		Me.txtStep.BackColor = System.Drawing.SystemColors.Window
		Me.txtStep.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStep.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStep.Location = New System.Drawing.Point(192, 106)
		Me.txtStep.MaxLength = 0
		Me.txtStep.Name = "txtStep"
		Me.txtStep.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStep.Size = New System.Drawing.Size(57, 20)
		Me.txtStep.TabIndex = 19
		Me.txtStep.Text = "20"
		Me.cmdSquare.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSquare.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSquare.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSquare.Location = New System.Drawing.Point(16, 170)
		Me.cmdSquare.Name = "cmdSquare"
		Me.cmdSquare.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSquare.Size = New System.Drawing.Size(121, 33)
		Me.cmdSquare.TabIndex = 18
		Me.cmdSquare.Text = "Square"
		Me.cmdSquare.UseVisualStyleBackColor = False
		Me.cmdTiming.BackColor = System.Drawing.SystemColors.Control
		Me.cmdTiming.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdTiming.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdTiming.Location = New System.Drawing.Point(0, 2)
		Me.cmdTiming.Name = "cmdTiming"
		Me.cmdTiming.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdTiming.Size = New System.Drawing.Size(89, 21)
		Me.cmdTiming.TabIndex = 17
		Me.cmdTiming.Text = "Timing Edit"
		Me.cmdTiming.UseVisualStyleBackColor = False
		Me.cobTimingName.BackColor = System.Drawing.SystemColors.Window
		Me.cobTimingName.Cursor = System.Windows.Forms.Cursors.Default
		Me.cobTimingName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cobTimingName.Location = New System.Drawing.Point(12, 290)
		Me.cobTimingName.Name = "cobTimingName"
		Me.cobTimingName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cobTimingName.Size = New System.Drawing.Size(205, 21)
		Me.cobTimingName.TabIndex = 16
		Me.cobTimingName.Text = "Combo1"
		Me.cmdSqSet.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSqSet.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSqSet.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSqSet.Location = New System.Drawing.Point(0, 26)
		Me.cmdSqSet.Name = "cmdSqSet"
		Me.cmdSqSet.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSqSet.Size = New System.Drawing.Size(89, 21)
		Me.cmdSqSet.TabIndex = 15
		Me.cmdSqSet.Text = "Pattern Edit"
		Me.cmdSqSet.UseVisualStyleBackColor = False
		Me.txtData.AcceptsReturn = True
		Me.txtData.BackColor = System.Drawing.SystemColors.Window
		Me.txtData.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtData.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtData.Location = New System.Drawing.Point(16, 314)
		Me.txtData.MaxLength = 0
		Me.txtData.Name = "txtData"
		Me.txtData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtData.Size = New System.Drawing.Size(329, 20)
		Me.txtData.TabIndex = 14
		Me.txtData.Text = "Text1"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(124, 50)
		Me.Controls.Add(Me.cmdDispTiming)
		Me.Controls.Add(Me.cmdWindow)
		Me.Controls.Add(Me._chkRGB_0)
		Me.Controls.Add(Me.cmdFlicker)
		Me.Controls.Add(Me.txtLabel)
		Me.Controls.Add(Me._chkRGB_1)
		Me.Controls.Add(Me._chkRGB_2)
		Me.Controls.Add(Me.txtNum)
		Me.Controls.Add(Me.txtStep)
		Me.Controls.Add(Me.cmdSquare)
		Me.Controls.Add(Me.cmdTiming)
		Me.Controls.Add(Me.cobTimingName)
		Me.Controls.Add(Me.cmdSqSet)
		Me.Controls.Add(Me.txtData)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmCom"
		Me.Text = "Com"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CaControl
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CommandCaSetting = New System.Windows.Forms.Button()
        Me.ComboSettingData = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'CommandCaSetting
        '
        Me.CommandCaSetting.BackColor = System.Drawing.SystemColors.Control
        Me.CommandCaSetting.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandCaSetting.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommandCaSetting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandCaSetting.Location = New System.Drawing.Point(164, 22)
        Me.CommandCaSetting.Name = "CommandCaSetting"
        Me.CommandCaSetting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandCaSetting.Size = New System.Drawing.Size(21, 21)
        Me.CommandCaSetting.TabIndex = 4
        Me.CommandCaSetting.Text = "..."
        Me.CommandCaSetting.UseVisualStyleBackColor = False
        '
        'ComboSettingData
        '
        Me.ComboSettingData.BackColor = System.Drawing.SystemColors.Window
        Me.ComboSettingData.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboSettingData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboSettingData.Location = New System.Drawing.Point(12, 21)
        Me.ComboSettingData.Name = "ComboSettingData"
        Me.ComboSettingData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboSettingData.Size = New System.Drawing.Size(149, 21)
        Me.ComboSettingData.TabIndex = 3
        Me.ComboSettingData.Text = "ComboSettingData"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(124, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "CA Data:"
        '
        'CaControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(195, 59)
        Me.ControlBox = False
        Me.Controls.Add(Me.CommandCaSetting)
        Me.Controls.Add(Me.ComboSettingData)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CaControl"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CommandCaSetting As System.Windows.Forms.Button
    Friend WithEvents ComboSettingData As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class

Partial Friend Class Form1
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents tmrScreenSize As System.Windows.Forms.Timer
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents lblScreenSize As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.tmrScreenSize = New System.Windows.Forms.Timer(components)
		Me.Command1 = New System.Windows.Forms.Button
		Me.lblScreenSize = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'tmrScreenSize
		'
		Me.tmrScreenSize.Enabled = True
		Me.tmrScreenSize.Interval = 1000
		'
		'Command1
		'
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(16, 12)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(185, 33)
		Me.Command1.TabIndex = 0
		Me.Command1.Text = "Test GPP"
		'
		'lblScreenSize
		'
		Me.lblScreenSize.BackColor = System.Drawing.SystemColors.Control
		Me.lblScreenSize.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblScreenSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblScreenSize.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblScreenSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblScreenSize.Location = New System.Drawing.Point(16, 56)
		Me.lblScreenSize.Name = "lblScreenSize"
		Me.lblScreenSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblScreenSize.Size = New System.Drawing.Size(185, 17)
		Me.lblScreenSize.TabIndex = 1
		Me.lblScreenSize.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Form1
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(215, 84)
		Me.Controls.Add(Me.Command1)
		Me.Controls.Add(Me.lblScreenSize)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Form1"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Test GPP"
		Me.ResumeLayout(False)

	End Sub
End Class

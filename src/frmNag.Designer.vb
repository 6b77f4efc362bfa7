<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNag
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents cmdEnterCode As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents lblTrialInfo As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.cmdEnterCode = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.Label2 = New System.Windows.Forms.Label
		Me.lblTrialInfo = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'cmdEnterCode
		'
		Me.cmdEnterCode.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEnterCode.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEnterCode.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdEnterCode.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdEnterCode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEnterCode.Location = New System.Drawing.Point(375, 79)
		Me.cmdEnterCode.Name = "cmdEnterCode"
		Me.cmdEnterCode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEnterCode.Size = New System.Drawing.Size(141, 31)
		Me.cmdEnterCode.TabIndex = 1
		Me.cmdEnterCode.Text = "&Enter Code"
		Me.cmdEnterCode.UseVisualStyleBackColor = False
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(375, 119)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(141, 31)
		Me.cmdCancel.TabIndex = 2
		Me.cmdCancel.Text = "&Remind Me Later"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(375, 5)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(141, 31)
		Me.cmdOK.TabIndex = 0
		Me.cmdOK.Text = "&Buy Now Online"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(5, 79)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(361, 79)
		Me.Label2.TabIndex = 5
		Me.Label2.Text = "If you have already purchased the software, you can enter your registration code " & _
			"from the Help / Register menu item in the PC software, or by clicking the Enter C" & _
			"ode button to the right."
		'
		'lblTrialInfo
		'
		Me.lblTrialInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblTrialInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTrialInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTrialInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTrialInfo.Location = New System.Drawing.Point(5, 5)
		Me.lblTrialInfo.Name = "lblTrialInfo"
		Me.lblTrialInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTrialInfo.Size = New System.Drawing.Size(361, 74)
		Me.lblTrialInfo.TabIndex = 1
		Me.lblTrialInfo.Text = "This evaluation version is fully functional with a 14 day trial period. This tria" & _
			"l expires on "" + fExpDate + "". To purchase, visit "" + purchsite + ""."
		'
		'frmNag
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdEnterCode
		Me.ClientSize = New System.Drawing.Size(524, 161)
		Me.Controls.Add(Me.cmdEnterCode)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.lblTrialInfo)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmNag"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Evaluation Version..."
		Me.ControlBox = False
		Me.TopMost = True
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class

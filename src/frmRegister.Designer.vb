<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRegister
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
	Public WithEvents cmdCodeOK As System.Windows.Forms.Button
	Public WithEvents txtID As System.Windows.Forms.TextBox
	Public WithEvents lblCode As System.Windows.Forms.Label
	Public WithEvents lblName As System.Windows.Forms.Label
	Public WithEvents lblText As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegister))
		Me.cmdCodeOK = New System.Windows.Forms.Button
		Me.txtID = New System.Windows.Forms.TextBox
		Me.lblCode = New System.Windows.Forms.Label
		Me.lblName = New System.Windows.Forms.Label
		Me.lblText = New System.Windows.Forms.Label
		Me.txtCode = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.cmdCodeOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCodeOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCodeOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCodeOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCodeOK.Location = New System.Drawing.Point(150, 140)
		Me.cmdCodeOK.Name = "cmdCodeOK"
		Me.cmdCodeOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCodeOK.Size = New System.Drawing.Size(66, 25)
		Me.cmdCodeOK.TabIndex = 2
		Me.cmdCodeOK.Text = "&OK"
		Me.cmdCodeOK.UseVisualStyleBackColor = False
		Me.txtID.AcceptsReturn = True
		Me.txtID.BackColor = System.Drawing.SystemColors.Window
		Me.txtID.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtID.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtID.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtID.Location = New System.Drawing.Point(125, 75)
		Me.txtID.MaxLength = 0
		Me.txtID.Name = "txtID"
		Me.txtID.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtID.Size = New System.Drawing.Size(206, 20)
		Me.txtID.TabIndex = 0
		Me.lblCode.BackColor = System.Drawing.SystemColors.Control
		Me.lblCode.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCode.Location = New System.Drawing.Point(23, 107)
		Me.lblCode.Name = "lblCode"
		Me.lblCode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCode.Size = New System.Drawing.Size(96, 16)
		Me.lblCode.TabIndex = 5
		Me.lblCode.Text = "Registration Code:"
		Me.lblCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblName.BackColor = System.Drawing.SystemColors.Control
		Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblName.Location = New System.Drawing.Point(12, 77)
		Me.lblName.Name = "lblName"
		Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblName.Size = New System.Drawing.Size(107, 16)
		Me.lblName.TabIndex = 4
		Me.lblName.Text = "Owner Name:"
		Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblText.BackColor = System.Drawing.SystemColors.Control
		Me.lblText.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblText.Location = New System.Drawing.Point(10, 10)
		Me.lblText.Name = "lblText"
		Me.lblText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblText.Size = New System.Drawing.Size(351, 61)
		Me.lblText.TabIndex = 3
		Me.lblText.Text = resources.GetString("lblText.Text")
		Me.txtCode.AcceptsReturn = True
		Me.txtCode.BackColor = System.Drawing.SystemColors.Window
		Me.txtCode.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCode.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCode.Location = New System.Drawing.Point(125, 105)
		Me.txtCode.MaxLength = 5
		Me.txtCode.Name = "txtCode"
		Me.txtCode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCode.Size = New System.Drawing.Size(50, 20)
		Me.txtCode.TabIndex = 1
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(181, 107)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(83, 16)
		Me.Label1.TabIndex = 7
		Me.Label1.Text = "(5 numbers)"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.AcceptButton = Me.cmdCodeOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(367, 175)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.txtCode)
		Me.Controls.Add(Me.cmdCodeOK)
		Me.Controls.Add(Me.txtID)
		Me.Controls.Add(Me.lblCode)
		Me.Controls.Add(Me.lblName)
		Me.Controls.Add(Me.lblText)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmRegister"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Register Software"
		Me.ControlBox = False
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Public WithEvents txtCode As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
#End Region
End Class

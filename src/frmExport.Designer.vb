<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExport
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdGetDir As System.Windows.Forms.Button
	Public WithEvents optMealMaster As System.Windows.Forms.RadioButton
	Public WithEvents optMasterCook As System.Windows.Forms.RadioButton
	Public WithEvents txtFileName As System.Windows.Forms.Label
	Public WithEvents lblFilename As System.Windows.Forms.Label
	Public WithEvents lblDL As System.Windows.Forms.Label
	Public WithEvents frameExport As System.Windows.Forms.GroupBox
	Public WithEvents optExportAll As System.Windows.Forms.RadioButton
	Public WithEvents optExportSelected As System.Windows.Forms.RadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdExport As System.Windows.Forms.Button
    Public SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
	Public WithEvents lblNum As System.Windows.Forms.Label
	Public WithEvents lblExported As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frameExport = New System.Windows.Forms.GroupBox
        Me.optLive = New System.Windows.Forms.RadioButton
        Me.cmdGetDir = New System.Windows.Forms.Button
        Me.optMealMaster = New System.Windows.Forms.RadioButton
        Me.optMasterCook = New System.Windows.Forms.RadioButton
        Me.txtFileName = New System.Windows.Forms.Label
        Me.lblFilename = New System.Windows.Forms.Label
        Me.lblDL = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.optExportAll = New System.Windows.Forms.RadioButton
        Me.optExportSelected = New System.Windows.Forms.RadioButton
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdExport = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.lblNum = New System.Windows.Forms.Label
        Me.lblExported = New System.Windows.Forms.Label
        Me.frameExport.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'frameExport
        '
        Me.frameExport.BackColor = System.Drawing.SystemColors.Control
        Me.frameExport.Controls.Add(Me.optLive)
        Me.frameExport.Controls.Add(Me.cmdGetDir)
        Me.frameExport.Controls.Add(Me.optMealMaster)
        Me.frameExport.Controls.Add(Me.optMasterCook)
        Me.frameExport.Controls.Add(Me.txtFileName)
        Me.frameExport.Controls.Add(Me.lblFilename)
        Me.frameExport.Controls.Add(Me.lblDL)
        Me.frameExport.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameExport.Location = New System.Drawing.Point(9, 85)
        Me.frameExport.Name = "frameExport"
        Me.frameExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameExport.Size = New System.Drawing.Size(459, 125)
        Me.frameExport.TabIndex = 5
        Me.frameExport.TabStop = False
        Me.frameExport.Text = "Select directory and filename to save the newly exported file to:"
        '
        'optLive
        '
        Me.optLive.BackColor = System.Drawing.SystemColors.Control
        Me.optLive.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLive.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLive.Location = New System.Drawing.Point(304, 101)
        Me.optLive.Name = "optLive"
        Me.optLive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLive.Size = New System.Drawing.Size(147, 15)
        Me.optLive.TabIndex = 12
        Me.optLive.TabStop = True
        Me.optLive.Text = "PDACookbook LIVE!"
        Me.optLive.UseVisualStyleBackColor = False
        '
        'cmdGetDir
        '
        Me.cmdGetDir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGetDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGetDir.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGetDir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGetDir.Location = New System.Drawing.Point(17, 25)
        Me.cmdGetDir.Name = "cmdGetDir"
        Me.cmdGetDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGetDir.Size = New System.Drawing.Size(223, 25)
        Me.cmdGetDir.TabIndex = 8
        Me.cmdGetDir.Text = "Select File to Save Exported Recipes"
        Me.cmdGetDir.UseVisualStyleBackColor = False
        '
        'optMealMaster
        '
        Me.optMealMaster.BackColor = System.Drawing.SystemColors.Control
        Me.optMealMaster.Checked = True
        Me.optMealMaster.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMealMaster.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMealMaster.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMealMaster.Location = New System.Drawing.Point(90, 101)
        Me.optMealMaster.Name = "optMealMaster"
        Me.optMealMaster.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMealMaster.Size = New System.Drawing.Size(92, 15)
        Me.optMealMaster.TabIndex = 7
        Me.optMealMaster.TabStop = True
        Me.optMealMaster.Text = "Meal-Master"
        Me.optMealMaster.UseVisualStyleBackColor = False
        '
        'optMasterCook
        '
        Me.optMasterCook.BackColor = System.Drawing.SystemColors.Control
        Me.optMasterCook.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMasterCook.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMasterCook.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMasterCook.Location = New System.Drawing.Point(197, 101)
        Me.optMasterCook.Name = "optMasterCook"
        Me.optMasterCook.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMasterCook.Size = New System.Drawing.Size(85, 15)
        Me.optMasterCook.TabIndex = 6
        Me.optMasterCook.TabStop = True
        Me.optMasterCook.Text = "MasterCook"
        Me.optMasterCook.UseVisualStyleBackColor = False
        '
        'txtFileName
        '
        Me.txtFileName.BackColor = System.Drawing.SystemColors.Control
        Me.txtFileName.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtFileName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFileName.Location = New System.Drawing.Point(21, 60)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileName.Size = New System.Drawing.Size(63, 13)
        Me.txtFileName.TabIndex = 11
        Me.txtFileName.Text = "Filename:"
        Me.txtFileName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFilename
        '
        Me.lblFilename.BackColor = System.Drawing.SystemColors.Control
        Me.lblFilename.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilename.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilename.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilename.Location = New System.Drawing.Point(90, 60)
        Me.lblFilename.Name = "lblFilename"
        Me.lblFilename.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilename.Size = New System.Drawing.Size(361, 33)
        Me.lblFilename.TabIndex = 10
        Me.lblFilename.Text = "No Filename Selected"
        '
        'lblDL
        '
        Me.lblDL.BackColor = System.Drawing.SystemColors.Control
        Me.lblDL.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDL.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDL.Location = New System.Drawing.Point(6, 101)
        Me.lblDL.Name = "lblDL"
        Me.lblDL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDL.Size = New System.Drawing.Size(78, 15)
        Me.lblDL.TabIndex = 9
        Me.lblDL.Text = "Export Format:"
        Me.lblDL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.optExportAll)
        Me.Frame1.Controls.Add(Me.optExportSelected)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(9, 10)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(459, 69)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Recipes to Export"
        '
        'optExportAll
        '
        Me.optExportAll.BackColor = System.Drawing.SystemColors.Control
        Me.optExportAll.Checked = True
        Me.optExportAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.optExportAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optExportAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optExportAll.Location = New System.Drawing.Point(51, 20)
        Me.optExportAll.Name = "optExportAll"
        Me.optExportAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optExportAll.Size = New System.Drawing.Size(211, 21)
        Me.optExportAll.TabIndex = 4
        Me.optExportAll.TabStop = True
        Me.optExportAll.Text = "Export ALL Recipes"
        Me.optExportAll.UseVisualStyleBackColor = False
        '
        'optExportSelected
        '
        Me.optExportSelected.BackColor = System.Drawing.SystemColors.Control
        Me.optExportSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.optExportSelected.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optExportSelected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optExportSelected.Location = New System.Drawing.Point(51, 40)
        Me.optExportSelected.Name = "optExportSelected"
        Me.optExportSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optExportSelected.Size = New System.Drawing.Size(211, 21)
        Me.optExportSelected.TabIndex = 3
        Me.optExportSelected.TabStop = True
        Me.optExportSelected.Text = "Export XX Selected Recipes"
        Me.optExportSelected.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(474, 45)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(57, 25)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdExport
        '
        Me.cmdExport.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExport.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExport.Location = New System.Drawing.Point(474, 15)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExport.Size = New System.Drawing.Size(57, 25)
        Me.cmdExport.TabIndex = 0
        Me.cmdExport.Text = "&Export"
        Me.cmdExport.UseVisualStyleBackColor = False
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "Recipes (*.txt,*.mmf,*.lxp)|*.txt;*.mmf;*.lxp|All Files (*.*)|*.*"
        Me.SaveFileDialog1.Title = "Select Export Filename"
        '
        'lblNum
        '
        Me.lblNum.BackColor = System.Drawing.SystemColors.Control
        Me.lblNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNum.Location = New System.Drawing.Point(474, 115)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNum.Size = New System.Drawing.Size(60, 13)
        Me.lblNum.TabIndex = 13
        Me.lblNum.Text = "none"
        Me.lblNum.Visible = False
        '
        'lblExported
        '
        Me.lblExported.BackColor = System.Drawing.SystemColors.Control
        Me.lblExported.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExported.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExported.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExported.Location = New System.Drawing.Point(474, 80)
        Me.lblExported.Name = "lblExported"
        Me.lblExported.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExported.Size = New System.Drawing.Size(59, 29)
        Me.lblExported.TabIndex = 12
        Me.lblExported.Text = "Records Exported:"
        Me.lblExported.Visible = False
        '
        'frmExport
        '
        Me.AcceptButton = Me.cmdExport
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(540, 217)
        Me.Controls.Add(Me.frameExport)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.lblNum)
        Me.Controls.Add(Me.lblExported)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(132, 153)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExport"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export Recipes"
        Me.frameExport.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents optLive As System.Windows.Forms.RadioButton
#End Region 
End Class

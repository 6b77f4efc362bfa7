<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNutrition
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNutrition))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cboNtrn = New System.Windows.Forms.ComboBox
		Me.cboUnit = New System.Windows.Forms.ComboBox
		Me.cmdClear = New System.Windows.Forms.Button
		Me.cmdAdd = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.gridNutrition = New C1.Win.C1FlexGrid.C1FlexGrid
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.txtQty = New System.Windows.Forms.TextBox
		Me.cmdEditIngr = New System.Windows.Forms.Button
		Me.lblItem = New System.Windows.Forms.Label
		Me.lblUnit = New System.Windows.Forms.Label
		Me.lblQty = New System.Windows.Forms.Label
		Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
		Me.menuEdit = New System.Windows.Forms.ToolStripButton
		Me.menuDelete = New System.Windows.Forms.ToolStripButton
		Me.menuUp = New System.Windows.Forms.ToolStripButton
		Me.menuDown = New System.Windows.Forms.ToolStripButton
		CType(Me.gridNutrition, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel1.SuspendLayout()
		Me.ToolStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(72, 309)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(60, 26)
		Me.cmdCancel.TabIndex = 2
		Me.cmdCancel.Text = "&Cancel"
		Me.ToolTip1.SetToolTip(Me.cmdCancel, "Cancel Changes")
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cboNtrn
		'
		Me.cboNtrn.BackColor = System.Drawing.SystemColors.Window
		Me.cboNtrn.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboNtrn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboNtrn.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboNtrn.Location = New System.Drawing.Point(12, 112)
		Me.cboNtrn.MaxLength = 80
		Me.cboNtrn.Name = "cboNtrn"
		Me.cboNtrn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboNtrn.Size = New System.Drawing.Size(217, 22)
		Me.cboNtrn.Sorted = True
		Me.cboNtrn.TabIndex = 2
		Me.ToolTip1.SetToolTip(Me.cboNtrn, "Select or enter an ingredient")
		'
		'cboUnit
		'
		Me.cboUnit.BackColor = System.Drawing.SystemColors.Window
		Me.cboUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboUnit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboUnit.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboUnit.Items.AddRange(New Object() {"", "%", "%DV", "g", "mg", "kcal"})
		Me.cboUnit.Location = New System.Drawing.Point(12, 68)
		Me.cboUnit.MaxLength = 12
		Me.cboUnit.Name = "cboUnit"
		Me.cboUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboUnit.Size = New System.Drawing.Size(88, 22)
		Me.cboUnit.TabIndex = 1
		Me.ToolTip1.SetToolTip(Me.cboUnit, "Select or enter the units")
		'
		'cmdClear
		'
		Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClear.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClear.Location = New System.Drawing.Point(173, 140)
		Me.cmdClear.Name = "cmdClear"
		Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClear.Size = New System.Drawing.Size(56, 24)
		Me.cmdClear.TabIndex = 4
		Me.cmdClear.Text = "C&lear"
		Me.ToolTip1.SetToolTip(Me.cmdClear, "Clear text boxes")
		Me.cmdClear.UseVisualStyleBackColor = False
		'
		'cmdAdd
		'
		Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAdd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAdd.Location = New System.Drawing.Point(107, 140)
		Me.cmdAdd.Name = "cmdAdd"
		Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAdd.Size = New System.Drawing.Size(56, 24)
		Me.cmdAdd.TabIndex = 3
		Me.cmdAdd.Text = "&Add"
		Me.ToolTip1.SetToolTip(Me.cmdAdd, "Add or Update Ingredient")
		Me.cmdAdd.UseVisualStyleBackColor = False
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(6, 309)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(60, 26)
		Me.cmdOK.TabIndex = 1
		Me.cmdOK.Text = "&Save"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'gridNutrition
		'
		Me.gridNutrition.AllowEditing = False
		Me.gridNutrition.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
		Me.gridNutrition.ColumnInfo = "3,0,0,0,0,85,Columns:0{Style:""TextAlign:LeftCenter;"";StyleFixed:""TextAlign:LeftC" & _
			"enter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
		Me.gridNutrition.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
		Me.gridNutrition.Location = New System.Drawing.Point(6, 28)
		Me.gridNutrition.Name = "gridNutrition"
		Me.gridNutrition.Rows.Count = 1
		Me.gridNutrition.Rows.DefaultSize = 17
		Me.gridNutrition.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.gridNutrition.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
		Me.gridNutrition.Size = New System.Drawing.Size(298, 275)
		Me.gridNutrition.StyleInfo = resources.GetString("gridNutrition.StyleInfo")
		Me.gridNutrition.TabIndex = 4
		'
		'Panel1
		'
		Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Panel1.Controls.Add(Me.txtQty)
		Me.Panel1.Controls.Add(Me.cmdEditIngr)
		Me.Panel1.Controls.Add(Me.cboNtrn)
		Me.Panel1.Controls.Add(Me.cboUnit)
		Me.Panel1.Controls.Add(Me.cmdClear)
		Me.Panel1.Controls.Add(Me.cmdAdd)
		Me.Panel1.Controls.Add(Me.lblItem)
		Me.Panel1.Controls.Add(Me.lblUnit)
		Me.Panel1.Controls.Add(Me.lblQty)
		Me.Panel1.Location = New System.Drawing.Point(310, 28)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(238, 171)
		Me.Panel1.TabIndex = 0
		'
		'txtQty
		'
		Me.txtQty.AcceptsReturn = True
		Me.txtQty.BackColor = System.Drawing.SystemColors.Window
		Me.txtQty.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtQty.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtQty.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtQty.Location = New System.Drawing.Point(12, 26)
		Me.txtQty.MaxLength = 12
		Me.txtQty.Name = "txtQty"
		Me.txtQty.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtQty.Size = New System.Drawing.Size(82, 20)
		Me.txtQty.TabIndex = 0
		'
		'cmdEditIngr
		'
		Me.cmdEditIngr.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEditIngr.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEditIngr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdEditIngr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEditIngr.Location = New System.Drawing.Point(151, 87)
		Me.cmdEditIngr.Name = "cmdEditIngr"
		Me.cmdEditIngr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEditIngr.Size = New System.Drawing.Size(78, 22)
		Me.cmdEditIngr.TabIndex = 5
		Me.cmdEditIngr.Text = "Edit List..."
		Me.cmdEditIngr.UseVisualStyleBackColor = False
		'
		'lblItem
		'
		Me.lblItem.BackColor = System.Drawing.SystemColors.Control
		Me.lblItem.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblItem.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblItem.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblItem.Location = New System.Drawing.Point(12, 93)
		Me.lblItem.Name = "lblItem"
		Me.lblItem.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblItem.Size = New System.Drawing.Size(31, 16)
		Me.lblItem.TabIndex = 52
		Me.lblItem.Text = "Item:"
		'
		'lblUnit
		'
		Me.lblUnit.BackColor = System.Drawing.SystemColors.Control
		Me.lblUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnit.Location = New System.Drawing.Point(12, 49)
		Me.lblUnit.Name = "lblUnit"
		Me.lblUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnit.Size = New System.Drawing.Size(28, 16)
		Me.lblUnit.TabIndex = 51
		Me.lblUnit.Text = "Unit:"
		'
		'lblQty
		'
		Me.lblQty.BackColor = System.Drawing.SystemColors.Control
		Me.lblQty.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblQty.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblQty.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblQty.Location = New System.Drawing.Point(9, 7)
		Me.lblQty.Name = "lblQty"
		Me.lblQty.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblQty.Size = New System.Drawing.Size(28, 16)
		Me.lblQty.TabIndex = 50
		Me.lblQty.Text = "Qty:"
		'
		'ToolStrip1
		'
		Me.ToolStrip1.AllowMerge = False
		Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuEdit, Me.menuDelete, Me.menuUp, Me.menuDown})
		Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
		Me.ToolStrip1.Name = "ToolStrip1"
		Me.ToolStrip1.Size = New System.Drawing.Size(555, 25)
		Me.ToolStrip1.TabIndex = 3
		Me.ToolStrip1.Text = "View"
		'
		'menuEdit
		'
		Me.menuEdit.Image = CType(resources.GetObject("menuEdit.Image"), System.Drawing.Image)
		Me.menuEdit.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.menuEdit.Name = "menuEdit"
		Me.menuEdit.Size = New System.Drawing.Size(47, 22)
		Me.menuEdit.Text = "Edit"
		Me.menuEdit.ToolTipText = "Edit Selected Item"
		'
		'menuDelete
		'
		Me.menuDelete.Image = CType(resources.GetObject("menuDelete.Image"), System.Drawing.Image)
		Me.menuDelete.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.menuDelete.Name = "menuDelete"
		Me.menuDelete.Size = New System.Drawing.Size(60, 22)
		Me.menuDelete.Text = "Delete"
		Me.menuDelete.ToolTipText = "Delete Selected Item"
		'
		'menuUp
		'
		Me.menuUp.Image = CType(resources.GetObject("menuUp.Image"), System.Drawing.Image)
		Me.menuUp.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.menuUp.Name = "menuUp"
		Me.menuUp.Size = New System.Drawing.Size(75, 22)
		Me.menuUp.Text = "Move Up"
		'
		'menuDown
		'
		Me.menuDown.Image = CType(resources.GetObject("menuDown.Image"), System.Drawing.Image)
		Me.menuDown.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.menuDown.Name = "menuDown"
		Me.menuDown.Size = New System.Drawing.Size(91, 22)
		Me.menuDown.Text = "Move Down"
		'
		'frmNutrition
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(555, 341)
		Me.Controls.Add(Me.ToolStrip1)
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me.gridNutrition)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmNutrition"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Edit Nutritional Information"
		CType(Me.gridNutrition, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		Me.ToolStrip1.ResumeLayout(False)
		Me.ToolStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents gridNutrition As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Public WithEvents txtQty As System.Windows.Forms.TextBox
	Public WithEvents cmdEditIngr As System.Windows.Forms.Button
	Public WithEvents cboNtrn As System.Windows.Forms.ComboBox
	Public WithEvents cboUnit As System.Windows.Forms.ComboBox
	Public WithEvents cmdClear As System.Windows.Forms.Button
	Public WithEvents cmdAdd As System.Windows.Forms.Button
	Public WithEvents lblItem As System.Windows.Forms.Label
	Public WithEvents lblUnit As System.Windows.Forms.Label
	Public WithEvents lblQty As System.Windows.Forms.Label
	Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
	Friend WithEvents menuEdit As System.Windows.Forms.ToolStripButton
	Friend WithEvents menuDelete As System.Windows.Forms.ToolStripButton
	Friend WithEvents menuUp As System.Windows.Forms.ToolStripButton
	Friend WithEvents menuDown As System.Windows.Forms.ToolStripButton
#End Region 
End Class

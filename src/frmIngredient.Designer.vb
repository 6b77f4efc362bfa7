<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIngredient
	Inherits System.Windows.Forms.Form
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIngredient))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cboIngr = New System.Windows.Forms.ComboBox
        Me.cboUnit = New System.Windows.Forms.ComboBox
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cboQty = New System.Windows.Forms.ComboBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.menuEdit = New System.Windows.Forms.ToolStripButton
        Me.menuDelete = New System.Windows.Forms.ToolStripButton
        Me.menuUp = New System.Windows.Forms.ToolStripButton
        Me.menuDown = New System.Windows.Forms.ToolStripButton
        Me.menuShopping = New System.Windows.Forms.ToolStripDropDownButton
        Me.menuQtyList = New System.Windows.Forms.ToolStripMenuItem
        Me.menuUnitList = New System.Windows.Forms.ToolStripMenuItem
        Me.menuIngrList = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.menuShopAddOne = New System.Windows.Forms.ToolStripMenuItem
        Me.menuShopAddAll = New System.Windows.Forms.ToolStripMenuItem
        Me.gridIngredients = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ToolStrip1.SuspendLayout()
        CType(Me.gridIngredients, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(88, 409)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(60, 30)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "&Cancel"
        Me.ToolTip1.SetToolTip(Me.cmdCancel, "Cancel Changes")
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cboIngr
        '
        Me.cboIngr.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboIngr.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboIngr.BackColor = System.Drawing.SystemColors.Window
        Me.cboIngr.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboIngr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIngr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboIngr.Location = New System.Drawing.Point(12, 112)
        Me.cboIngr.MaxLength = 80
        Me.cboIngr.Name = "cboIngr"
        Me.cboIngr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboIngr.Size = New System.Drawing.Size(217, 22)
        Me.cboIngr.Sorted = True
        Me.cboIngr.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cboIngr, "Select or enter an ingredient")
        '
        'cboUnit
        '
        Me.cboUnit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboUnit.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboUnit.BackColor = System.Drawing.SystemColors.Window
        Me.cboUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUnit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUnit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUnit.Items.AddRange(New Object() {"", "%", "%DV", "g", "mg", "kcal"})
        Me.cboUnit.Location = New System.Drawing.Point(12, 68)
        Me.cboUnit.MaxLength = 12
        Me.cboUnit.Name = "cboUnit"
        Me.cboUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUnit.Size = New System.Drawing.Size(91, 22)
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
        'cboQty
        '
        Me.cboQty.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboQty.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboQty.BackColor = System.Drawing.SystemColors.Window
        Me.cboQty.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboQty.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboQty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboQty.Location = New System.Drawing.Point(15, 24)
        Me.cboQty.MaxLength = 12
        Me.cboQty.Name = "cboQty"
        Me.cboQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboQty.Size = New System.Drawing.Size(88, 22)
        Me.cboQty.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cboQty, "Select or enter the quantity")
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(13, 409)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(60, 30)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AllowMerge = False
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuEdit, Me.menuDelete, Me.menuUp, Me.menuDown, Me.menuShopping, Me.ToolStripDropDownButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(631, 25)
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
        'menuShopping
        '
        Me.menuShopping.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuQtyList, Me.menuUnitList, Me.menuIngrList})
        Me.menuShopping.Image = CType(resources.GetObject("menuShopping.Image"), System.Drawing.Image)
        Me.menuShopping.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuShopping.Name = "menuShopping"
        Me.menuShopping.Size = New System.Drawing.Size(91, 22)
        Me.menuShopping.Text = "Edit Lists..."
        '
        'menuQtyList
        '
        Me.menuQtyList.Name = "menuQtyList"
        Me.menuQtyList.Size = New System.Drawing.Size(177, 22)
        Me.menuQtyList.Text = "Edit Qty List"
        '
        'menuUnitList
        '
        Me.menuUnitList.Name = "menuUnitList"
        Me.menuUnitList.Size = New System.Drawing.Size(177, 22)
        Me.menuUnitList.Text = "Edit Units List"
        '
        'menuIngrList
        '
        Me.menuIngrList.Name = "menuIngrList"
        Me.menuIngrList.Size = New System.Drawing.Size(177, 22)
        Me.menuIngrList.Text = "Edit Ingredients List"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuShopAddOne, Me.menuShopAddAll})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(117, 22)
        Me.ToolStripDropDownButton1.Text = "Shopping List..."
        '
        'menuShopAddOne
        '
        Me.menuShopAddOne.Name = "menuShopAddOne"
        Me.menuShopAddOne.Size = New System.Drawing.Size(259, 22)
        Me.menuShopAddOne.Text = "Add Selected Item to Shopping List"
        '
        'menuShopAddAll
        '
        Me.menuShopAddAll.Name = "menuShopAddAll"
        Me.menuShopAddAll.Size = New System.Drawing.Size(259, 22)
        Me.menuShopAddAll.Text = "Add ALL Items to Shopping List"
        '
        'gridIngredients
        '
        Me.gridIngredients.AllowEditing = False
        Me.gridIngredients.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.gridIngredients.ColumnInfo = "3,0,0,0,0,85,Columns:0{Style:""TextAlign:LeftCenter;"";StyleFixed:""TextAlign:LeftC" & _
            "enter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.gridIngredients.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.gridIngredients.Location = New System.Drawing.Point(12, 28)
        Me.gridIngredients.Name = "gridIngredients"
        Me.gridIngredients.Rows.Count = 1
        Me.gridIngredients.Rows.DefaultSize = 17
        Me.gridIngredients.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.gridIngredients.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.gridIngredients.Size = New System.Drawing.Size(363, 375)
        Me.gridIngredients.StyleInfo = resources.GetString("gridIngredients.StyleInfo")
        Me.gridIngredients.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.cboQty)
        Me.Panel1.Controls.Add(Me.cboIngr)
        Me.Panel1.Controls.Add(Me.cboUnit)
        Me.Panel1.Controls.Add(Me.cmdClear)
        Me.Panel1.Controls.Add(Me.cmdAdd)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Location = New System.Drawing.Point(381, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(238, 174)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 93)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(106, 16)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "Ingredient:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(12, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(28, 16)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "Unit:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(9, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(28, 16)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "Qty:"
        '
        'frmIngredient
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(631, 447)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.gridIngredients)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIngredient"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Ingredients"
        Me.ControlBox = False
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.gridIngredients, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents menuEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents gridIngredients As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents cboIngr As System.Windows.Forms.ComboBox
    Public WithEvents cboUnit As System.Windows.Forms.ComboBox
    Public WithEvents cmdClear As System.Windows.Forms.Button
    Public WithEvents cmdAdd As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents menuShopping As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents menuQtyList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuUnitList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuIngrList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents menuShopAddOne As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuShopAddAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents cboQty As System.Windows.Forms.ComboBox
#End Region
End Class

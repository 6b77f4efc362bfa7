<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMenu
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
	Public WithEvents cmdSave As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMenu))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdAddUpdate = New System.Windows.Forms.Button
        Me.cmdReset = New System.Windows.Forms.Button
        Me.gridMenu = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmdEditMealList = New System.Windows.Forms.Button
        Me.dtMenu = New System.Windows.Forms.DateTimePicker
        Me.cboMeal = New System.Windows.Forms.ComboBox
        Me.txtItem = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.menuView = New System.Windows.Forms.ToolStripButton
        Me.menuEdit = New System.Windows.Forms.ToolStripButton
        Me.menuDelete = New System.Windows.Forms.ToolStripDropDownButton
        Me.menuDeleteOne = New System.Windows.Forms.ToolStripMenuItem
        Me.menuDeleteAll = New System.Windows.Forms.ToolStripMenuItem
        Me.menuShopping = New System.Windows.Forms.ToolStripDropDownButton
        Me.menuAddShopOne = New System.Windows.Forms.ToolStripMenuItem
        Me.menuAddShopAll = New System.Windows.Forms.ToolStripMenuItem
        Me.lblKey = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        CType(Me.gridMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(4, 289)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(60, 26)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "&OK"
        Me.ToolTip1.SetToolTip(Me.cmdSave, "Finished with Menu Planner")
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdAddUpdate
        '
        Me.cmdAddUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddUpdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddUpdate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddUpdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddUpdate.Location = New System.Drawing.Point(107, 185)
        Me.cmdAddUpdate.Name = "cmdAddUpdate"
        Me.cmdAddUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddUpdate.Size = New System.Drawing.Size(56, 24)
        Me.cmdAddUpdate.TabIndex = 26
        Me.cmdAddUpdate.Text = "&Add"
        Me.ToolTip1.SetToolTip(Me.cmdAddUpdate, "Add or Update Item")
        Me.cmdAddUpdate.UseVisualStyleBackColor = False
        '
        'cmdReset
        '
        Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReset.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReset.Location = New System.Drawing.Point(174, 185)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReset.Size = New System.Drawing.Size(56, 24)
        Me.cmdReset.TabIndex = 27
        Me.cmdReset.Text = "&Clear"
        Me.ToolTip1.SetToolTip(Me.cmdReset, "Clear Fields")
        Me.cmdReset.UseVisualStyleBackColor = False
        '
        'gridMenu
        '
        Me.gridMenu.AllowEditing = False
        Me.gridMenu.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.gridMenu.ColumnInfo = "5,0,0,0,0,85,Columns:0{Style:""TextAlign:LeftCenter;"";StyleFixed:""TextAlign:LeftC" & _
            "enter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.gridMenu.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.gridMenu.Location = New System.Drawing.Point(3, 28)
        Me.gridMenu.Name = "gridMenu"
        Me.gridMenu.Rows.Count = 1
        Me.gridMenu.Rows.DefaultSize = 17
        Me.gridMenu.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.gridMenu.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.gridMenu.Size = New System.Drawing.Size(353, 252)
        Me.gridMenu.StyleInfo = resources.GetString("gridMenu.StyleInfo")
        Me.gridMenu.TabIndex = 19
        '
        'Panel1
        '
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.cmdEditMealList)
        Me.Panel1.Controls.Add(Me.dtMenu)
        Me.Panel1.Controls.Add(Me.cboMeal)
        Me.Panel1.Controls.Add(Me.txtItem)
        Me.Panel1.Controls.Add(Me.cmdAddUpdate)
        Me.Panel1.Controls.Add(Me.cmdReset)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Location = New System.Drawing.Point(368, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(240, 216)
        Me.Panel1.TabIndex = 20
        '
        'cmdEditMealList
        '
        Me.cmdEditMealList.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdEditMealList.Location = New System.Drawing.Point(169, 145)
        Me.cmdEditMealList.Name = "cmdEditMealList"
        Me.cmdEditMealList.Size = New System.Drawing.Size(61, 22)
        Me.cmdEditMealList.TabIndex = 32
        Me.cmdEditMealList.Text = "Edit List..."
        Me.cmdEditMealList.UseVisualStyleBackColor = True
        '
        'dtMenu
        '
        Me.dtMenu.Location = New System.Drawing.Point(6, 28)
        Me.dtMenu.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.dtMenu.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.dtMenu.Name = "dtMenu"
        Me.dtMenu.Size = New System.Drawing.Size(224, 20)
        Me.dtMenu.TabIndex = 31
        Me.dtMenu.Value = New Date(2007, 9, 3, 19, 29, 52, 0)
        '
        'cboMeal
        '
        Me.cboMeal.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboMeal.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboMeal.BackColor = System.Drawing.SystemColors.Window
        Me.cboMeal.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMeal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMeal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMeal.Location = New System.Drawing.Point(7, 145)
        Me.cboMeal.MaxLength = 12
        Me.cboMeal.Name = "cboMeal"
        Me.cboMeal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMeal.Size = New System.Drawing.Size(156, 22)
        Me.cboMeal.TabIndex = 24
        '
        'txtItem
        '
        Me.txtItem.AcceptsReturn = True
        Me.txtItem.BackColor = System.Drawing.SystemColors.Window
        Me.txtItem.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItem.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItem.Location = New System.Drawing.Point(7, 75)
        Me.txtItem.MaxLength = 0
        Me.txtItem.Multiline = True
        Me.txtItem.Name = "txtItem"
        Me.txtItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItem.Size = New System.Drawing.Size(224, 46)
        Me.txtItem.TabIndex = 23
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(3, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(36, 16)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Date:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(4, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(104, 16)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Recipe or Item:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(4, 126)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(36, 16)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "Meal:"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AllowMerge = False
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuView, Me.menuEdit, Me.menuDelete, Me.menuShopping})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(620, 25)
        Me.ToolStrip1.TabIndex = 22
        Me.ToolStrip1.Text = "View"
        '
        'menuView
        '
        Me.menuView.Image = CType(resources.GetObject("menuView.Image"), System.Drawing.Image)
        Me.menuView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuView.Name = "menuView"
        Me.menuView.Size = New System.Drawing.Size(52, 22)
        Me.menuView.Text = "View"
        Me.menuView.ToolTipText = "View Selected Item"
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
        Me.menuDelete.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuDeleteOne, Me.menuDeleteAll})
        Me.menuDelete.Image = CType(resources.GetObject("menuDelete.Image"), System.Drawing.Image)
        Me.menuDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuDelete.Name = "menuDelete"
        Me.menuDelete.Size = New System.Drawing.Size(69, 22)
        Me.menuDelete.Text = "Delete"
        Me.menuDelete.ToolTipText = "Delete"
        '
        'menuDeleteOne
        '
        Me.menuDeleteOne.Name = "menuDeleteOne"
        Me.menuDeleteOne.Size = New System.Drawing.Size(181, 22)
        Me.menuDeleteOne.Text = "Delete Selected Item"
        '
        'menuDeleteAll
        '
        Me.menuDeleteAll.Name = "menuDeleteAll"
        Me.menuDeleteAll.Size = New System.Drawing.Size(181, 22)
        Me.menuDeleteAll.Text = "Delete All Items"
        '
        'menuShopping
        '
        Me.menuShopping.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuAddShopOne, Me.menuAddShopAll})
        Me.menuShopping.Image = CType(resources.GetObject("menuShopping.Image"), System.Drawing.Image)
        Me.menuShopping.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuShopping.Name = "menuShopping"
        Me.menuShopping.Size = New System.Drawing.Size(108, 22)
        Me.menuShopping.Text = "Shopping List"
        '
        'menuAddShopOne
        '
        Me.menuAddShopOne.Name = "menuAddShopOne"
        Me.menuAddShopOne.Size = New System.Drawing.Size(333, 22)
        Me.menuAddShopOne.Text = "Add Selected Item's Ingredients to Shopping List"
        '
        'menuAddShopAll
        '
        Me.menuAddShopAll.Name = "menuAddShopAll"
        Me.menuAddShopAll.Size = New System.Drawing.Size(333, 22)
        Me.menuAddShopAll.Text = "Add All Menu Items' Ingredients to Shopping List"
        '
        'lblKey
        '
        Me.lblKey.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblKey.Location = New System.Drawing.Point(416, 266)
        Me.lblKey.Name = "lblKey"
        Me.lblKey.Size = New System.Drawing.Size(172, 14)
        Me.lblKey.TabIndex = 28
        Me.lblKey.Text = "key"
        Me.lblKey.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblStatus.Location = New System.Drawing.Point(373, 266)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(37, 14)
        Me.lblStatus.TabIndex = 27
        Me.lblStatus.Text = "status"
        Me.lblStatus.Visible = False
        '
        'frmMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(620, 322)
        Me.Controls.Add(Me.lblKey)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.gridMenu)
        Me.Controls.Add(Me.cmdSave)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMenu"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Menu Planner"
        CType(Me.gridMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gridMenu As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dtMenu As System.Windows.Forms.DateTimePicker
    Public WithEvents cboMeal As System.Windows.Forms.ComboBox
    Public WithEvents txtItem As System.Windows.Forms.TextBox
    Public WithEvents cmdAddUpdate As System.Windows.Forms.Button
    Public WithEvents cmdReset As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents menuView As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuDelete As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents menuDeleteOne As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuDeleteAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuShopping As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents menuAddShopOne As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAddShopAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdEditMealList As System.Windows.Forms.Button
    Friend WithEvents lblKey As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
#End Region
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShopList
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    Public WithEvents cmdSave As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShopList))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cboStore = New System.Windows.Forms.ComboBox
        Me.cboAisle = New System.Windows.Forms.ComboBox
        Me.cmdReset = New System.Windows.Forms.Button
        Me.cboItem = New System.Windows.Forms.ComboBox
        Me.cboUnit = New System.Windows.Forms.ComboBox
        Me.cboQty = New System.Windows.Forms.ComboBox
        Me.cmdAddUpdate = New System.Windows.Forms.Button
        Me.gridShop = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.menuView = New System.Windows.Forms.ToolStripButton
        Me.menuEdit = New System.Windows.Forms.ToolStripButton
        Me.menuCombine = New System.Windows.Forms.ToolStripButton
        Me.menuDelete = New System.Windows.Forms.ToolStripDropDownButton
        Me.menuDeleteOne = New System.Windows.Forms.ToolStripMenuItem
        Me.menuDeleteChecked = New System.Windows.Forms.ToolStripMenuItem
        Me.menuDeleteAll = New System.Windows.Forms.ToolStripMenuItem
        Me.menuShopping = New System.Windows.Forms.ToolStripDropDownButton
        Me.menuQtyList = New System.Windows.Forms.ToolStripMenuItem
        Me.menuUnitList = New System.Windows.Forms.ToolStripMenuItem
        Me.menuIngrList = New System.Windows.Forms.ToolStripMenuItem
        Me.menuAisleList = New System.Windows.Forms.ToolStripMenuItem
        Me.menuStoreList = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtItem = New System.Windows.Forms.Label
        Me.lblUnit = New System.Windows.Forms.Label
        Me.lblQty = New System.Windows.Forms.Label
        Me.lblAisle = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblKey = New System.Windows.Forms.Label
        CType(Me.gridShop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(7, 412)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(60, 26)
        Me.cmdSave.TabIndex = 7
        Me.cmdSave.Text = "&OK"
        Me.ToolTip1.SetToolTip(Me.cmdSave, "Finished with Shopping List")
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cboStore
        '
        Me.cboStore.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboStore.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboStore.BackColor = System.Drawing.SystemColors.Window
        Me.cboStore.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboStore.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStore.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboStore.Location = New System.Drawing.Point(108, 113)
        Me.cboStore.MaxLength = 20
        Me.cboStore.Name = "cboStore"
        Me.cboStore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboStore.Size = New System.Drawing.Size(113, 22)
        Me.cboStore.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cboStore, "Select or enter the aisle")
        '
        'cboAisle
        '
        Me.cboAisle.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboAisle.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboAisle.BackColor = System.Drawing.SystemColors.Window
        Me.cboAisle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAisle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAisle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAisle.Location = New System.Drawing.Point(3, 113)
        Me.cboAisle.MaxLength = 15
        Me.cboAisle.Name = "cboAisle"
        Me.cboAisle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAisle.Size = New System.Drawing.Size(88, 22)
        Me.cboAisle.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cboAisle, "Select or enter the aisle")
        '
        'cmdReset
        '
        Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReset.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReset.Location = New System.Drawing.Point(165, 141)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReset.Size = New System.Drawing.Size(56, 24)
        Me.cmdReset.TabIndex = 6
        Me.cmdReset.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.cmdReset, "Clear Fields")
        Me.cmdReset.UseVisualStyleBackColor = False
        '
        'cboItem
        '
        Me.cboItem.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboItem.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboItem.BackColor = System.Drawing.SystemColors.Window
        Me.cboItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboItem.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboItem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboItem.Location = New System.Drawing.Point(3, 69)
        Me.cboItem.MaxLength = 80
        Me.cboItem.Name = "cboItem"
        Me.cboItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboItem.Size = New System.Drawing.Size(218, 22)
        Me.cboItem.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cboItem, "Select or enter an ingredient")
        '
        'cboUnit
        '
        Me.cboUnit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboUnit.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboUnit.BackColor = System.Drawing.SystemColors.Window
        Me.cboUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUnit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUnit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUnit.Location = New System.Drawing.Point(108, 26)
        Me.cboUnit.MaxLength = 12
        Me.cboUnit.Name = "cboUnit"
        Me.cboUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUnit.Size = New System.Drawing.Size(113, 22)
        Me.cboUnit.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cboUnit, "Select or enter the units")
        '
        'cboQty
        '
        Me.cboQty.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboQty.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboQty.BackColor = System.Drawing.SystemColors.Window
        Me.cboQty.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboQty.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboQty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboQty.Location = New System.Drawing.Point(3, 26)
        Me.cboQty.MaxLength = 12
        Me.cboQty.Name = "cboQty"
        Me.cboQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboQty.Size = New System.Drawing.Size(88, 22)
        Me.cboQty.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cboQty, "Select or enter the quantity")
        '
        'cmdAddUpdate
        '
        Me.cmdAddUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddUpdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddUpdate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddUpdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddUpdate.Location = New System.Drawing.Point(103, 141)
        Me.cmdAddUpdate.Name = "cmdAddUpdate"
        Me.cmdAddUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddUpdate.Size = New System.Drawing.Size(56, 24)
        Me.cmdAddUpdate.TabIndex = 5
        Me.cmdAddUpdate.Text = "Add"
        Me.ToolTip1.SetToolTip(Me.cmdAddUpdate, "Add New Item")
        Me.cmdAddUpdate.UseVisualStyleBackColor = False
        '
        'gridShop
        '
        Me.gridShop.AllowEditing = False
        Me.gridShop.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.gridShop.ColumnInfo = "9,0,0,0,0,85,Columns:0{Style:""TextAlign:LeftCenter;"";StyleFixed:""TextAlign:LeftCen" & _
            "ter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.gridShop.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.gridShop.Location = New System.Drawing.Point(7, 28)
        Me.gridShop.Name = "gridShop"
        Me.gridShop.Rows.Count = 1
        Me.gridShop.Rows.DefaultSize = 17
        Me.gridShop.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.gridShop.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.gridShop.Size = New System.Drawing.Size(462, 378)
        Me.gridShop.StyleInfo = resources.GetString("gridShop.StyleInfo")
        Me.gridShop.TabIndex = 8
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AllowMerge = False
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuView, Me.menuEdit, Me.menuCombine, Me.menuDelete, Me.menuShopping})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(719, 25)
        Me.ToolStrip1.TabIndex = 9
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
        'menuCombine
        '
        Me.menuCombine.Image = CType(resources.GetObject("menuCombine.Image"), System.Drawing.Image)
        Me.menuCombine.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuCombine.Name = "menuCombine"
        Me.menuCombine.Size = New System.Drawing.Size(85, 22)
        Me.menuCombine.Text = "Combine..."
        '
        'menuDelete
        '
        Me.menuDelete.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuDeleteOne, Me.menuDeleteChecked, Me.menuDeleteAll})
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
        Me.menuDeleteOne.Size = New System.Drawing.Size(188, 22)
        Me.menuDeleteOne.Text = "Delete Selected Item"
        '
        'menuDeleteChecked
        '
        Me.menuDeleteChecked.Name = "menuDeleteChecked"
        Me.menuDeleteChecked.Size = New System.Drawing.Size(188, 22)
        Me.menuDeleteChecked.Text = "Delete Checked Items"
        '
        'menuDeleteAll
        '
        Me.menuDeleteAll.Name = "menuDeleteAll"
        Me.menuDeleteAll.Size = New System.Drawing.Size(188, 22)
        Me.menuDeleteAll.Text = "Delete All Items"
        '
        'menuShopping
        '
        Me.menuShopping.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuQtyList, Me.menuUnitList, Me.menuIngrList, Me.menuAisleList, Me.menuStoreList})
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
        'menuAisleList
        '
        Me.menuAisleList.Name = "menuAisleList"
        Me.menuAisleList.Size = New System.Drawing.Size(177, 22)
        Me.menuAisleList.Text = "Edit Aisles List"
        '
        'menuStoreList
        '
        Me.menuStoreList.Name = "menuStoreList"
        Me.menuStoreList.Size = New System.Drawing.Size(177, 22)
        Me.menuStoreList.Text = "Edit Stores List"
        '
        'Panel1
        '
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.cboStore)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cboAisle)
        Me.Panel1.Controls.Add(Me.cmdReset)
        Me.Panel1.Controls.Add(Me.cboItem)
        Me.Panel1.Controls.Add(Me.cboUnit)
        Me.Panel1.Controls.Add(Me.cboQty)
        Me.Panel1.Controls.Add(Me.cmdAddUpdate)
        Me.Panel1.Controls.Add(Me.txtItem)
        Me.Panel1.Controls.Add(Me.lblUnit)
        Me.Panel1.Controls.Add(Me.lblQty)
        Me.Panel1.Controls.Add(Me.lblAisle)
        Me.Panel1.Location = New System.Drawing.Point(479, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(232, 174)
        Me.Panel1.TabIndex = 24
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(105, 97)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "Store:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItem
        '
        Me.txtItem.BackColor = System.Drawing.SystemColors.Control
        Me.txtItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtItem.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtItem.Location = New System.Drawing.Point(3, 51)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItem.Size = New System.Drawing.Size(64, 16)
        Me.txtItem.TabIndex = 37
        Me.txtItem.Text = "Item:"
        Me.txtItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUnit
        '
        Me.lblUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnit.Location = New System.Drawing.Point(105, 10)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnit.Size = New System.Drawing.Size(56, 16)
        Me.lblUnit.TabIndex = 36
        Me.lblUnit.Text = "Unit:"
        Me.lblUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblQty
        '
        Me.lblQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblQty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQty.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQty.Location = New System.Drawing.Point(3, 10)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQty.Size = New System.Drawing.Size(54, 16)
        Me.lblQty.TabIndex = 35
        Me.lblQty.Text = "Qty:"
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAisle
        '
        Me.lblAisle.BackColor = System.Drawing.SystemColors.Control
        Me.lblAisle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAisle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAisle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAisle.Location = New System.Drawing.Point(3, 97)
        Me.lblAisle.Name = "lblAisle"
        Me.lblAisle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAisle.Size = New System.Drawing.Size(64, 16)
        Me.lblAisle.TabIndex = 34
        Me.lblAisle.Text = "Aisle:"
        Me.lblAisle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblStatus.Location = New System.Drawing.Point(488, 218)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(37, 14)
        Me.lblStatus.TabIndex = 25
        Me.lblStatus.Text = "status"
        Me.lblStatus.Visible = False
        '
        'lblKey
        '
        Me.lblKey.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblKey.Location = New System.Drawing.Point(531, 218)
        Me.lblKey.Name = "lblKey"
        Me.lblKey.Size = New System.Drawing.Size(170, 31)
        Me.lblKey.TabIndex = 26
        Me.lblKey.Text = "key"
        Me.lblKey.Visible = False
        '
        'frmShopList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(719, 445)
        Me.Controls.Add(Me.lblKey)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.gridShop)
        Me.Controls.Add(Me.cmdSave)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShopList"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Shopping List"
        CType(Me.gridShop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gridShop As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents menuView As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuDelete As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents menuDeleteOne As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuDeleteChecked As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuDeleteAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuShopping As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents menuQtyList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuUnitList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuIngrList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAisleList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuStoreList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents cboStore As System.Windows.Forms.ComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cboAisle As System.Windows.Forms.ComboBox
    Public WithEvents cmdReset As System.Windows.Forms.Button
    Public WithEvents cboItem As System.Windows.Forms.ComboBox
    Public WithEvents cboUnit As System.Windows.Forms.ComboBox
    Public WithEvents cboQty As System.Windows.Forms.ComboBox
    Public WithEvents cmdAddUpdate As System.Windows.Forms.Button
    Public WithEvents txtItem As System.Windows.Forms.Label
    Public WithEvents lblUnit As System.Windows.Forms.Label
    Public WithEvents lblQty As System.Windows.Forms.Label
    Public WithEvents lblAisle As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblKey As System.Windows.Forms.Label
    Friend WithEvents menuCombine As System.Windows.Forms.ToolStripButton
#End Region
End Class

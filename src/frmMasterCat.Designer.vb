<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMasterCat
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMasterCat))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdImport = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblAisle = New System.Windows.Forms.Label
        Me.lblStore = New System.Windows.Forms.Label
        Me.lblNew = New System.Windows.Forms.Label
        Me.cboStore = New System.Windows.Forms.ComboBox
        Me.cboAisle = New System.Windows.Forms.ComboBox
        Me.txtCat = New System.Windows.Forms.TextBox
        Me.gridMaster = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.menuEdit = New System.Windows.Forms.ToolStripButton
        Me.menuDelete = New System.Windows.Forms.ToolStripButton
        Me.mnuClearList = New System.Windows.Forms.ToolStripButton
        Me.lblKey = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        CType(Me.gridMaster, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(6, 278)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(60, 26)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "&OK"
        Me.ToolTip1.SetToolTip(Me.cmdSave, "Finished Editing")
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdAdd
        '
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdd.Location = New System.Drawing.Point(54, 106)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(56, 24)
        Me.cmdAdd.TabIndex = 3
        Me.cmdAdd.Text = "&Add"
        Me.ToolTip1.SetToolTip(Me.cmdAdd, "Edit Selected Item")
        Me.cmdAdd.UseVisualStyleBackColor = False
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClear.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Location = New System.Drawing.Point(116, 106)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClear.Size = New System.Drawing.Size(56, 24)
        Me.cmdClear.TabIndex = 4
        Me.cmdClear.Text = "&Clear"
        Me.ToolTip1.SetToolTip(Me.cmdClear, "Edit Selected Item")
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'cmdImport
        '
        Me.cmdImport.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImport.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImport.Location = New System.Drawing.Point(178, 106)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImport.Size = New System.Drawing.Size(56, 24)
        Me.cmdImport.TabIndex = 5
        Me.cmdImport.Text = "&Import..."
        Me.ToolTip1.SetToolTip(Me.cmdImport, "Finished Editing")
        Me.cmdImport.UseVisualStyleBackColor = False
        Me.cmdImport.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.cmdImport)
        Me.Panel1.Controls.Add(Me.cmdClear)
        Me.Panel1.Controls.Add(Me.lblAisle)
        Me.Panel1.Controls.Add(Me.lblStore)
        Me.Panel1.Controls.Add(Me.lblNew)
        Me.Panel1.Controls.Add(Me.cmdAdd)
        Me.Panel1.Controls.Add(Me.cboStore)
        Me.Panel1.Controls.Add(Me.cboAisle)
        Me.Panel1.Controls.Add(Me.txtCat)
        Me.Panel1.Location = New System.Drawing.Point(312, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(242, 138)
        Me.Panel1.TabIndex = 2
        '
        'lblAisle
        '
        Me.lblAisle.AutoSize = True
        Me.lblAisle.Location = New System.Drawing.Point(12, 52)
        Me.lblAisle.Name = "lblAisle"
        Me.lblAisle.Size = New System.Drawing.Size(34, 14)
        Me.lblAisle.TabIndex = 8
        Me.lblAisle.Text = "Aisle:"
        Me.lblAisle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStore
        '
        Me.lblStore.AutoSize = True
        Me.lblStore.Location = New System.Drawing.Point(10, 81)
        Me.lblStore.Name = "lblStore"
        Me.lblStore.Size = New System.Drawing.Size(36, 14)
        Me.lblStore.TabIndex = 7
        Me.lblStore.Text = "Store:"
        Me.lblStore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNew
        '
        Me.lblNew.Location = New System.Drawing.Point(3, 6)
        Me.lblNew.Name = "lblNew"
        Me.lblNew.Size = New System.Drawing.Size(206, 14)
        Me.lblNew.TabIndex = 6
        Me.lblNew.Text = "New Category:"
        '
        'cboStore
        '
        Me.cboStore.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboStore.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboStore.FormattingEnabled = True
        Me.cboStore.Location = New System.Drawing.Point(52, 78)
        Me.cboStore.MaxLength = 20
        Me.cboStore.Name = "cboStore"
        Me.cboStore.Size = New System.Drawing.Size(98, 22)
        Me.cboStore.TabIndex = 2
        '
        'cboAisle
        '
        Me.cboAisle.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboAisle.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboAisle.FormattingEnabled = True
        Me.cboAisle.Location = New System.Drawing.Point(52, 49)
        Me.cboAisle.MaxLength = 15
        Me.cboAisle.Name = "cboAisle"
        Me.cboAisle.Size = New System.Drawing.Size(98, 22)
        Me.cboAisle.TabIndex = 1
        '
        'txtCat
        '
        Me.txtCat.AcceptsReturn = True
        Me.txtCat.Location = New System.Drawing.Point(6, 23)
        Me.txtCat.Name = "txtCat"
        Me.txtCat.Size = New System.Drawing.Size(228, 20)
        Me.txtCat.TabIndex = 0
        '
        'gridMaster
        '
        Me.gridMaster.AllowEditing = False
        Me.gridMaster.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromTop
        Me.gridMaster.AutoSearchDelay = 2
        Me.gridMaster.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.gridMaster.ColumnInfo = "5,0,0,0,0,85,Columns:0{Style:""TextAlign:LeftCenter;"";StyleFixed:""TextAlign:LeftCe" & _
            "nter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.gridMaster.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.gridMaster.Location = New System.Drawing.Point(6, 28)
        Me.gridMaster.Name = "gridMaster"
        Me.gridMaster.Rows.Count = 1
        Me.gridMaster.Rows.DefaultSize = 17
        Me.gridMaster.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.gridMaster.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.gridMaster.Size = New System.Drawing.Size(300, 244)
        Me.gridMaster.StyleInfo = resources.GetString("gridMaster.StyleInfo")
        Me.gridMaster.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AllowMerge = False
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuEdit, Me.menuDelete, Me.mnuClearList})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(561, 25)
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
        'mnuClearList
        '
        Me.mnuClearList.Image = CType(resources.GetObject("mnuClearList.Image"), System.Drawing.Image)
        Me.mnuClearList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuClearList.Name = "mnuClearList"
        Me.mnuClearList.Size = New System.Drawing.Size(75, 22)
        Me.mnuClearList.Text = "Clear List"
        '
        'lblKey
        '
        Me.lblKey.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblKey.Location = New System.Drawing.Point(366, 188)
        Me.lblKey.Name = "lblKey"
        Me.lblKey.Size = New System.Drawing.Size(128, 14)
        Me.lblKey.TabIndex = 30
        Me.lblKey.Text = "key"
        Me.lblKey.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblStatus.Location = New System.Drawing.Point(323, 188)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(37, 14)
        Me.lblStatus.TabIndex = 29
        Me.lblStatus.Text = "status"
        Me.lblStatus.Visible = False
        '
        'frmMasterCat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(561, 310)
        Me.Controls.Add(Me.lblKey)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.gridMaster)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmdSave)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmMasterCat"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Master Category List"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.gridMaster, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cboStore As System.Windows.Forms.ComboBox
    Friend WithEvents cboAisle As System.Windows.Forms.ComboBox
    Friend WithEvents txtCat As System.Windows.Forms.TextBox
    Friend WithEvents lblStore As System.Windows.Forms.Label
    Friend WithEvents lblNew As System.Windows.Forms.Label
    Friend WithEvents lblAisle As System.Windows.Forms.Label
    Friend WithEvents gridMaster As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents cmdClear As System.Windows.Forms.Button
    Public WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents menuEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblKey As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents mnuClearList As System.Windows.Forms.ToolStripButton
#End Region
End Class

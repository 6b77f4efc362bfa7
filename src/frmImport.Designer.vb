<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmImport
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
    Public WithEvents optFormatCSV As System.Windows.Forms.RadioButton
    Public WithEvents optFormatMealMaster As System.Windows.Forms.RadioButton
    Public WithEvents cmdAll As System.Windows.Forms.Button
    Public WithEvents cmdNone As System.Windows.Forms.Button
    Public WithEvents cmdRemove As System.Windows.Forms.Button
    Public WithEvents cmdAdd As System.Windows.Forms.Button
    Public WithEvents lstFieldsAvailable As System.Windows.Forms.ListBox
    Public WithEvents lstFieldsImport As System.Windows.Forms.ListBox
    Public WithEvents cmdUp As System.Windows.Forms.Button
    Public WithEvents cmdDown As System.Windows.Forms.Button
    Public WithEvents lblListImport As System.Windows.Forms.Label
    Public WithEvents lblListAvailable As System.Windows.Forms.Label
    Public WithEvents lblOrder As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents cmdSelect As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdImport As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblCount As System.Windows.Forms.Label
    Public WithEvents lblFilename As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImport))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lstFieldsAvailable = New System.Windows.Forms.ListBox
        Me.cmdSelect = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.optFormatOldVersion = New System.Windows.Forms.RadioButton
        Me.optFormatCSV = New System.Windows.Forms.RadioButton
        Me.optFormatMealMaster = New System.Windows.Forms.RadioButton
        Me.cmdAll = New System.Windows.Forms.Button
        Me.cmdNone = New System.Windows.Forms.Button
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.lstFieldsImport = New System.Windows.Forms.ListBox
        Me.cmdUp = New System.Windows.Forms.Button
        Me.cmdDown = New System.Windows.Forms.Button
        Me.lblListImport = New System.Windows.Forms.Label
        Me.lblListAvailable = New System.Windows.Forms.Label
        Me.lblOrder = New System.Windows.Forms.Label
        Me.cmdImport = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblCount = New System.Windows.Forms.Label
        Me.lblFilename = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkAddMaster = New System.Windows.Forms.CheckBox
        Me.chkAddDupe = New System.Windows.Forms.CheckBox
        Me.Frame2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstFieldsAvailable
        '
        Me.lstFieldsAvailable.BackColor = System.Drawing.SystemColors.Window
        Me.lstFieldsAvailable.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFieldsAvailable.Enabled = False
        Me.lstFieldsAvailable.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFieldsAvailable.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFieldsAvailable.ItemHeight = 14
        Me.lstFieldsAvailable.Items.AddRange(New Object() {"IGNORE this field", "Title", "Ingredients", "Instructions", "Servings", "Source", "Categories"})
        Me.lstFieldsAvailable.Location = New System.Drawing.Point(12, 113)
        Me.lstFieldsAvailable.Name = "lstFieldsAvailable"
        Me.lstFieldsAvailable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstFieldsAvailable.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstFieldsAvailable.Size = New System.Drawing.Size(136, 158)
        Me.lstFieldsAvailable.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.lstFieldsAvailable, "Hold CTRL to select more than one field")
        '
        'cmdSelect
        '
        Me.cmdSelect.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelect.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelect.Location = New System.Drawing.Point(12, 394)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelect.Size = New System.Drawing.Size(81, 25)
        Me.cmdSelect.TabIndex = 0
        Me.cmdSelect.Text = "&Select File"
        Me.ToolTip1.SetToolTip(Me.cmdSelect, "Select the file to import")
        Me.cmdSelect.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(428, 42)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(57, 25)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Canc&el"
        Me.ToolTip1.SetToolTip(Me.cmdCancel, "Cancel Changes")
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.optFormatOldVersion)
        Me.Frame2.Controls.Add(Me.optFormatCSV)
        Me.Frame2.Controls.Add(Me.optFormatMealMaster)
        Me.Frame2.Controls.Add(Me.cmdAll)
        Me.Frame2.Controls.Add(Me.cmdNone)
        Me.Frame2.Controls.Add(Me.cmdRemove)
        Me.Frame2.Controls.Add(Me.cmdAdd)
        Me.Frame2.Controls.Add(Me.lstFieldsAvailable)
        Me.Frame2.Controls.Add(Me.lstFieldsImport)
        Me.Frame2.Controls.Add(Me.cmdUp)
        Me.Frame2.Controls.Add(Me.cmdDown)
        Me.Frame2.Controls.Add(Me.lblListImport)
        Me.Frame2.Controls.Add(Me.lblListAvailable)
        Me.Frame2.Controls.Add(Me.lblOrder)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(12, 12)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(407, 286)
        Me.Frame2.TabIndex = 1
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Import File Format"
        '
        'optFormatOldVersion
        '
        Me.optFormatOldVersion.BackColor = System.Drawing.SystemColors.Control
        Me.optFormatOldVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFormatOldVersion.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFormatOldVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFormatOldVersion.Location = New System.Drawing.Point(12, 41)
        Me.optFormatOldVersion.Name = "optFormatOldVersion"
        Me.optFormatOldVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFormatOldVersion.Size = New System.Drawing.Size(380, 22)
        Me.optFormatOldVersion.TabIndex = 20
        Me.optFormatOldVersion.Text = "PDACookbook Older Version Data (4.x and older)"
        Me.optFormatOldVersion.UseVisualStyleBackColor = False
        '
        'optFormatCSV
        '
        Me.optFormatCSV.BackColor = System.Drawing.SystemColors.Control
        Me.optFormatCSV.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFormatCSV.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFormatCSV.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFormatCSV.Location = New System.Drawing.Point(12, 63)
        Me.optFormatCSV.Name = "optFormatCSV"
        Me.optFormatCSV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFormatCSV.Size = New System.Drawing.Size(380, 22)
        Me.optFormatCSV.TabIndex = 19
        Me.optFormatCSV.Text = "CSV file (specify import field order below)"
        Me.optFormatCSV.UseVisualStyleBackColor = False
        '
        'optFormatMealMaster
        '
        Me.optFormatMealMaster.BackColor = System.Drawing.SystemColors.Control
        Me.optFormatMealMaster.Checked = True
        Me.optFormatMealMaster.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFormatMealMaster.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFormatMealMaster.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFormatMealMaster.Location = New System.Drawing.Point(12, 19)
        Me.optFormatMealMaster.Name = "optFormatMealMaster"
        Me.optFormatMealMaster.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFormatMealMaster.Size = New System.Drawing.Size(380, 22)
        Me.optFormatMealMaster.TabIndex = 18
        Me.optFormatMealMaster.TabStop = True
        Me.optFormatMealMaster.Text = "MealMaster, MasterCook, Pocket Recipes, Cookbook Wizard"
        Me.optFormatMealMaster.UseVisualStyleBackColor = False
        '
        'cmdAll
        '
        Me.cmdAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAll.Enabled = False
        Me.cmdAll.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAll.Location = New System.Drawing.Point(154, 192)
        Me.cmdAll.Name = "cmdAll"
        Me.cmdAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAll.Size = New System.Drawing.Size(70, 24)
        Me.cmdAll.TabIndex = 3
        Me.cmdAll.Text = "&All >>"
        Me.cmdAll.UseVisualStyleBackColor = False
        '
        'cmdNone
        '
        Me.cmdNone.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNone.Enabled = False
        Me.cmdNone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNone.Location = New System.Drawing.Point(154, 222)
        Me.cmdNone.Name = "cmdNone"
        Me.cmdNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNone.Size = New System.Drawing.Size(70, 24)
        Me.cmdNone.TabIndex = 4
        Me.cmdNone.Text = "<< &None"
        Me.cmdNone.UseVisualStyleBackColor = False
        '
        'cmdRemove
        '
        Me.cmdRemove.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRemove.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRemove.Enabled = False
        Me.cmdRemove.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRemove.Location = New System.Drawing.Point(154, 143)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRemove.Size = New System.Drawing.Size(70, 24)
        Me.cmdRemove.TabIndex = 2
        Me.cmdRemove.Text = "<< &Remove"
        Me.cmdRemove.UseVisualStyleBackColor = False
        '
        'cmdAdd
        '
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.Enabled = False
        Me.cmdAdd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdd.Location = New System.Drawing.Point(154, 113)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(70, 24)
        Me.cmdAdd.TabIndex = 1
        Me.cmdAdd.Text = "A&dd >>"
        Me.cmdAdd.UseVisualStyleBackColor = False
        '
        'lstFieldsImport
        '
        Me.lstFieldsImport.BackColor = System.Drawing.SystemColors.Window
        Me.lstFieldsImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFieldsImport.Enabled = False
        Me.lstFieldsImport.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFieldsImport.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFieldsImport.ItemHeight = 14
        Me.lstFieldsImport.Location = New System.Drawing.Point(230, 113)
        Me.lstFieldsImport.Name = "lstFieldsImport"
        Me.lstFieldsImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstFieldsImport.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstFieldsImport.Size = New System.Drawing.Size(135, 158)
        Me.lstFieldsImport.TabIndex = 5
        '
        'cmdUp
        '
        Me.cmdUp.AutoSize = True
        Me.cmdUp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdUp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUp.Enabled = False
        Me.cmdUp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUp.Image = CType(resources.GetObject("cmdUp.Image"), System.Drawing.Image)
        Me.cmdUp.Location = New System.Drawing.Point(371, 127)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUp.Size = New System.Drawing.Size(22, 22)
        Me.cmdUp.TabIndex = 8
        Me.cmdUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdUp.UseVisualStyleBackColor = False
        '
        'cmdDown
        '
        Me.cmdDown.AutoSize = True
        Me.cmdDown.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cmdDown.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDown.Enabled = False
        Me.cmdDown.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDown.Image = CType(resources.GetObject("cmdDown.Image"), System.Drawing.Image)
        Me.cmdDown.Location = New System.Drawing.Point(371, 176)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDown.Size = New System.Drawing.Size(22, 22)
        Me.cmdDown.TabIndex = 7
        Me.cmdDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDown.UseVisualStyleBackColor = False
        '
        'lblListImport
        '
        Me.lblListImport.BackColor = System.Drawing.SystemColors.Control
        Me.lblListImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblListImport.Enabled = False
        Me.lblListImport.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListImport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblListImport.Location = New System.Drawing.Point(231, 98)
        Me.lblListImport.Name = "lblListImport"
        Me.lblListImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblListImport.Size = New System.Drawing.Size(145, 13)
        Me.lblListImport.TabIndex = 17
        Me.lblListImport.Text = "Field Order In File:"
        '
        'lblListAvailable
        '
        Me.lblListAvailable.BackColor = System.Drawing.SystemColors.Control
        Me.lblListAvailable.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblListAvailable.Enabled = False
        Me.lblListAvailable.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListAvailable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblListAvailable.Location = New System.Drawing.Point(14, 98)
        Me.lblListAvailable.Name = "lblListAvailable"
        Me.lblListAvailable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblListAvailable.Size = New System.Drawing.Size(117, 13)
        Me.lblListAvailable.TabIndex = 16
        Me.lblListAvailable.Text = "Available Fields:"
        '
        'lblOrder
        '
        Me.lblOrder.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrder.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOrder.Enabled = False
        Me.lblOrder.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOrder.Location = New System.Drawing.Point(364, 155)
        Me.lblOrder.Name = "lblOrder"
        Me.lblOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOrder.Size = New System.Drawing.Size(35, 13)
        Me.lblOrder.TabIndex = 15
        Me.lblOrder.Text = "Move"
        Me.lblOrder.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdImport
        '
        Me.cmdImport.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImport.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImport.Location = New System.Drawing.Point(428, 12)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImport.Size = New System.Drawing.Size(57, 25)
        Me.cmdImport.TabIndex = 2
        Me.cmdImport.Text = "&Import"
        Me.cmdImport.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(7, 426)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(32, 17)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "File:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCount
        '
        Me.lblCount.BackColor = System.Drawing.SystemColors.Control
        Me.lblCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCount.Location = New System.Drawing.Point(278, 394)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCount.Size = New System.Drawing.Size(207, 17)
        Me.lblCount.TabIndex = 4
        Me.lblCount.Text = "Importing Recipes: "
        Me.lblCount.Visible = False
        '
        'lblFilename
        '
        Me.lblFilename.BackColor = System.Drawing.SystemColors.Control
        Me.lblFilename.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilename.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilename.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilename.Location = New System.Drawing.Point(44, 426)
        Me.lblFilename.Name = "lblFilename"
        Me.lblFilename.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilename.Size = New System.Drawing.Size(438, 32)
        Me.lblFilename.TabIndex = 2
        Me.lblFilename.Text = "No File Selected"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Filter = "MealMaster files (*.mmf)|*.mmf|MasterCook files (*.mxp)|*.mxp|PDACookbook v4 file" & _
            "s (*.cdb)|PDACookbkDB.cdb|CSV files (*.csv)|*.csv|All files (*.*)|*.*"
        Me.OpenFileDialog1.FilterIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkAddMaster)
        Me.GroupBox1.Controls.Add(Me.chkAddDupe)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 304)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(407, 87)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Import Options"
        '
        'chkAddMaster
        '
        Me.chkAddMaster.Checked = True
        Me.chkAddMaster.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAddMaster.Location = New System.Drawing.Point(12, 43)
        Me.chkAddMaster.Name = "chkAddMaster"
        Me.chkAddMaster.Size = New System.Drawing.Size(380, 18)
        Me.chkAddMaster.TabIndex = 9
        Me.chkAddMaster.Text = "Add categories, ingredients, sources, and ratings the Master Lists"
        Me.chkAddMaster.UseVisualStyleBackColor = True
        '
        'chkAddDupe
        '
        Me.chkAddDupe.Checked = True
        Me.chkAddDupe.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAddDupe.Location = New System.Drawing.Point(12, 19)
        Me.chkAddDupe.Name = "chkAddDupe"
        Me.chkAddDupe.Size = New System.Drawing.Size(364, 18)
        Me.chkAddDupe.TabIndex = 8
        Me.chkAddDupe.Text = "Do Not Import Duplicate Recipes"
        Me.chkAddDupe.UseVisualStyleBackColor = True
        '
        'frmImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(492, 471)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.cmdSelect)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.lblFilename)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImport"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Recipes"
        Me.ControlBox = False
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Public WithEvents optFormatOldVersion As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAddDupe As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddMaster As System.Windows.Forms.CheckBox
#End Region
End Class

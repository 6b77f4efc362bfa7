<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPreferences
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents chkIngrAdd As System.Windows.Forms.CheckBox
	Public WithEvents chkSmart As System.Windows.Forms.CheckBox
    Public WithEvents txtEquivalents As System.Windows.Forms.TextBox
    Public WithEvents txtServes As System.Windows.Forms.TextBox
    Public WithEvents cboScaling As System.Windows.Forms.ComboBox
    Public WithEvents chkShoppingList As System.Windows.Forms.CheckBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblScaling As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.chkIngrAdd = New System.Windows.Forms.CheckBox
        Me.chkSmart = New System.Windows.Forms.CheckBox
        Me.txtEquivalents = New System.Windows.Forms.TextBox
        Me.txtServes = New System.Windows.Forms.TextBox
        Me.cboScaling = New System.Windows.Forms.ComboBox
        Me.chkShoppingList = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblScaling = New System.Windows.Forms.Label
        Me.grpPalm = New System.Windows.Forms.GroupBox
        Me.chkBackup = New System.Windows.Forms.CheckBox
        Me.cboInstr = New System.Windows.Forms.ComboBox
        Me.cboIngr = New System.Windows.Forms.ComboBox
        Me.lblPrefsInstr = New System.Windows.Forms.Label
        Me._lblPrefsIngr_2 = New System.Windows.Forms.Label
        Me.grpHH = New System.Windows.Forms.GroupBox
        Me.cboDrive = New System.Windows.Forms.ComboBox
        Me.lblSDdrive = New System.Windows.Forms.Label
        Me.grpWM = New System.Windows.Forms.GroupBox
        Me.lblSyncMode = New System.Windows.Forms.Label
        Me.cboSyncMode = New System.Windows.Forms.ComboBox
        Me.Frame1.SuspendLayout()
        Me.grpPalm.SuspendLayout()
        Me.grpHH.SuspendLayout()
        Me.grpWM.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(120, 319)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(54, 25)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "&OK"
        Me.ToolTip1.SetToolTip(Me.cmdSave, "Save Changes")
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(196, 319)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(54, 25)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "Canc&el"
        Me.ToolTip1.SetToolTip(Me.cmdCancel, "Cancel Changes")
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.chkIngrAdd)
        Me.Frame1.Controls.Add(Me.chkSmart)
        Me.Frame1.Controls.Add(Me.txtEquivalents)
        Me.Frame1.Controls.Add(Me.txtServes)
        Me.Frame1.Controls.Add(Me.cboScaling)
        Me.Frame1.Controls.Add(Me.chkShoppingList)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.lblScaling)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(5, 5)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(363, 308)
        Me.Frame1.TabIndex = 10
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Global Options"
        '
        'chkIngrAdd
        '
        Me.chkIngrAdd.BackColor = System.Drawing.SystemColors.Control
        Me.chkIngrAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIngrAdd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIngrAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIngrAdd.Location = New System.Drawing.Point(18, 106)
        Me.chkIngrAdd.Name = "chkIngrAdd"
        Me.chkIngrAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIngrAdd.Size = New System.Drawing.Size(331, 21)
        Me.chkIngrAdd.TabIndex = 17
        Me.chkIngrAdd.Text = "Auto add new ingredients to the master ingredient list"
        Me.chkIngrAdd.UseVisualStyleBackColor = False
        '
        'chkSmart
        '
        Me.chkSmart.BackColor = System.Drawing.SystemColors.Control
        Me.chkSmart.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSmart.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSmart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSmart.Location = New System.Drawing.Point(18, 88)
        Me.chkSmart.Name = "chkSmart"
        Me.chkSmart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSmart.Size = New System.Drawing.Size(331, 21)
        Me.chkSmart.TabIndex = 3
        Me.chkSmart.Text = "Use abbreviated ingredients on Smart Ingredient Paste"
        Me.chkSmart.UseVisualStyleBackColor = False
        '
        'txtEquivalents
        '
        Me.txtEquivalents.AcceptsReturn = True
        Me.txtEquivalents.BackColor = System.Drawing.SystemColors.Window
        Me.txtEquivalents.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEquivalents.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEquivalents.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEquivalents.Location = New System.Drawing.Point(18, 152)
        Me.txtEquivalents.MaxLength = 4000
        Me.txtEquivalents.Multiline = True
        Me.txtEquivalents.Name = "txtEquivalents"
        Me.txtEquivalents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEquivalents.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtEquivalents.Size = New System.Drawing.Size(331, 142)
        Me.txtEquivalents.TabIndex = 4
        Me.txtEquivalents.WordWrap = False
        '
        'txtServes
        '
        Me.txtServes.AcceptsReturn = True
        Me.txtServes.BackColor = System.Drawing.SystemColors.Window
        Me.txtServes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtServes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtServes.Location = New System.Drawing.Point(157, 15)
        Me.txtServes.MaxLength = 10
        Me.txtServes.Name = "txtServes"
        Me.txtServes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtServes.Size = New System.Drawing.Size(76, 20)
        Me.txtServes.TabIndex = 0
        '
        'cboScaling
        '
        Me.cboScaling.BackColor = System.Drawing.SystemColors.Window
        Me.cboScaling.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboScaling.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboScaling.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboScaling.Items.AddRange(New Object() {"fraction", "decimal"})
        Me.cboScaling.Location = New System.Drawing.Point(157, 40)
        Me.cboScaling.Name = "cboScaling"
        Me.cboScaling.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboScaling.Size = New System.Drawing.Size(76, 22)
        Me.cboScaling.TabIndex = 1
        Me.cboScaling.Text = "fraction"
        '
        'chkShoppingList
        '
        Me.chkShoppingList.BackColor = System.Drawing.SystemColors.Control
        Me.chkShoppingList.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShoppingList.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShoppingList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShoppingList.Location = New System.Drawing.Point(18, 68)
        Me.chkShoppingList.Name = "chkShoppingList"
        Me.chkShoppingList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShoppingList.Size = New System.Drawing.Size(331, 21)
        Me.chkShoppingList.TabIndex = 2
        Me.chkShoppingList.Text = "Confirm adding one ingredient to Shopping List"
        Me.chkShoppingList.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(15, 133)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(71, 16)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Equivalents:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(15, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(143, 16)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Default number of servings"
        '
        'lblScaling
        '
        Me.lblScaling.BackColor = System.Drawing.SystemColors.Control
        Me.lblScaling.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScaling.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScaling.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScaling.Location = New System.Drawing.Point(15, 43)
        Me.lblScaling.Name = "lblScaling"
        Me.lblScaling.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScaling.Size = New System.Drawing.Size(143, 16)
        Me.lblScaling.TabIndex = 14
        Me.lblScaling.Text = "After scaling, show Qty as"
        '
        'grpPalm
        '
        Me.grpPalm.BackColor = System.Drawing.SystemColors.Control
        Me.grpPalm.Controls.Add(Me.chkBackup)
        Me.grpPalm.Controls.Add(Me.cboInstr)
        Me.grpPalm.Controls.Add(Me.cboIngr)
        Me.grpPalm.Controls.Add(Me.lblPrefsInstr)
        Me.grpPalm.Controls.Add(Me._lblPrefsIngr_2)
        Me.grpPalm.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpPalm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpPalm.Location = New System.Drawing.Point(374, 107)
        Me.grpPalm.Name = "grpPalm"
        Me.grpPalm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpPalm.Size = New System.Drawing.Size(237, 110)
        Me.grpPalm.TabIndex = 12
        Me.grpPalm.TabStop = False
        Me.grpPalm.Text = "Palm OS Handheld Options"
        '
        'chkBackup
        '
        Me.chkBackup.BackColor = System.Drawing.SystemColors.Control
        Me.chkBackup.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBackup.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBackup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBackup.Location = New System.Drawing.Point(13, 69)
        Me.chkBackup.Name = "chkBackup"
        Me.chkBackup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBackup.Size = New System.Drawing.Size(218, 21)
        Me.chkBackup.TabIndex = 14
        Me.chkBackup.Text = "Backup databases on hotsync"
        Me.chkBackup.UseVisualStyleBackColor = False
        '
        'cboInstr
        '
        Me.cboInstr.BackColor = System.Drawing.SystemColors.Window
        Me.cboInstr.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboInstr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboInstr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboInstr.Items.AddRange(New Object() {"locked", "editable"})
        Me.cboInstr.Location = New System.Drawing.Point(152, 47)
        Me.cboInstr.Name = "cboInstr"
        Me.cboInstr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboInstr.Size = New System.Drawing.Size(76, 22)
        Me.cboInstr.TabIndex = 6
        Me.cboInstr.Text = "editable"
        '
        'cboIngr
        '
        Me.cboIngr.BackColor = System.Drawing.SystemColors.Window
        Me.cboIngr.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboIngr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIngr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboIngr.Items.AddRange(New Object() {"columns", "wrapped"})
        Me.cboIngr.Location = New System.Drawing.Point(152, 22)
        Me.cboIngr.Name = "cboIngr"
        Me.cboIngr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboIngr.Size = New System.Drawing.Size(76, 22)
        Me.cboIngr.TabIndex = 5
        Me.cboIngr.Text = "columns"
        '
        'lblPrefsInstr
        '
        Me.lblPrefsInstr.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrefsInstr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrefsInstr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrefsInstr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrefsInstr.Location = New System.Drawing.Point(10, 50)
        Me.lblPrefsInstr.Name = "lblPrefsInstr"
        Me.lblPrefsInstr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrefsInstr.Size = New System.Drawing.Size(141, 16)
        Me.lblPrefsInstr.TabIndex = 13
        Me.lblPrefsInstr.Text = "Show instructions as"
        '
        '_lblPrefsIngr_2
        '
        Me._lblPrefsIngr_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblPrefsIngr_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrefsIngr_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPrefsIngr_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPrefsIngr_2.Location = New System.Drawing.Point(10, 25)
        Me._lblPrefsIngr_2.Name = "_lblPrefsIngr_2"
        Me._lblPrefsIngr_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrefsIngr_2.Size = New System.Drawing.Size(141, 16)
        Me._lblPrefsIngr_2.TabIndex = 12
        Me._lblPrefsIngr_2.Text = "Show recipe ingredients as"
        '
        'grpHH
        '
        Me.grpHH.BackColor = System.Drawing.SystemColors.Control
        Me.grpHH.Controls.Add(Me.cboDrive)
        Me.grpHH.Controls.Add(Me.lblSDdrive)
        Me.grpHH.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpHH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpHH.Location = New System.Drawing.Point(374, 5)
        Me.grpHH.Name = "grpHH"
        Me.grpHH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpHH.Size = New System.Drawing.Size(237, 96)
        Me.grpHH.TabIndex = 13
        Me.grpHH.TabStop = False
        Me.grpHH.Text = "Global Handheld Options"
        '
        'cboDrive
        '
        Me.cboDrive.BackColor = System.Drawing.SystemColors.Window
        Me.cboDrive.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDrive.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDrive.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDrive.Items.AddRange(New Object() {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"})
        Me.cboDrive.Location = New System.Drawing.Point(152, 19)
        Me.cboDrive.Name = "cboDrive"
        Me.cboDrive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDrive.Size = New System.Drawing.Size(36, 22)
        Me.cboDrive.TabIndex = 6
        '
        'lblSDdrive
        '
        Me.lblSDdrive.BackColor = System.Drawing.SystemColors.Control
        Me.lblSDdrive.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSDdrive.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSDdrive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSDdrive.Location = New System.Drawing.Point(26, 23)
        Me.lblSDdrive.Name = "lblSDdrive"
        Me.lblSDdrive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSDdrive.Size = New System.Drawing.Size(120, 16)
        Me.lblSDdrive.TabIndex = 13
        Me.lblSDdrive.Text = "SD Card Drive Letter:"
        '
        'grpWM
        '
        Me.grpWM.BackColor = System.Drawing.SystemColors.Control
        Me.grpWM.Controls.Add(Me.lblSyncMode)
        Me.grpWM.Controls.Add(Me.cboSyncMode)
        Me.grpWM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpWM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpWM.Location = New System.Drawing.Point(374, 223)
        Me.grpWM.Name = "grpWM"
        Me.grpWM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpWM.Size = New System.Drawing.Size(237, 90)
        Me.grpWM.TabIndex = 26
        Me.grpWM.TabStop = False
        Me.grpWM.Text = "Windows Mobile Handheld Options"
        '
        'lblSyncMode
        '
        Me.lblSyncMode.BackColor = System.Drawing.SystemColors.Control
        Me.lblSyncMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSyncMode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSyncMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSyncMode.Location = New System.Drawing.Point(17, 26)
        Me.lblSyncMode.Name = "lblSyncMode"
        Me.lblSyncMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSyncMode.Size = New System.Drawing.Size(189, 16)
        Me.lblSyncMode.TabIndex = 29
        Me.lblSyncMode.Text = "Sync Mode for the next sync:"
        '
        'cboSyncMode
        '
        Me.cboSyncMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSyncMode.FormattingEnabled = True
        Me.cboSyncMode.Items.AddRange(New Object() {"Normal Synchronization", "PC Overwrites Handheld", "Handheld Overwrites PC", "Disabled (Manual Only)"})
        Me.cboSyncMode.Location = New System.Drawing.Point(20, 45)
        Me.cboSyncMode.Name = "cboSyncMode"
        Me.cboSyncMode.Size = New System.Drawing.Size(186, 22)
        Me.cboSyncMode.TabIndex = 0
        '
        'frmPreferences
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(618, 353)
        Me.Controls.Add(Me.grpWM)
        Me.Controls.Add(Me.grpHH)
        Me.Controls.Add(Me.grpPalm)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPreferences"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Preferences"
        Me.ControlBox = False
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.grpPalm.ResumeLayout(False)
        Me.grpHH.ResumeLayout(False)
        Me.grpWM.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
	Public WithEvents grpPalm As System.Windows.Forms.GroupBox
	Public WithEvents chkBackup As System.Windows.Forms.CheckBox
	Public WithEvents cboInstr As System.Windows.Forms.ComboBox
	Public WithEvents cboIngr As System.Windows.Forms.ComboBox
	Public WithEvents lblPrefsInstr As System.Windows.Forms.Label
	Public WithEvents _lblPrefsIngr_2 As System.Windows.Forms.Label
	Public WithEvents grpHH As System.Windows.Forms.GroupBox
	Public WithEvents cboDrive As System.Windows.Forms.ComboBox
	Public WithEvents lblSDdrive As System.Windows.Forms.Label
    Public WithEvents grpWM As System.Windows.Forms.GroupBox
    Public WithEvents lblSyncMode As System.Windows.Forms.Label
    Friend WithEvents cboSyncMode As System.Windows.Forms.ComboBox
#End Region 
End Class

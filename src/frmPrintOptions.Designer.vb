<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents chkNewPage As System.Windows.Forms.CheckBox
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents optPrintSelected As System.Windows.Forms.RadioButton
    Public WithEvents optPrintAll As System.Windows.Forms.RadioButton
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Command1 = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.optPrintIndex = New System.Windows.Forms.RadioButton
        Me.optPrintDetails = New System.Windows.Forms.RadioButton
        Me.chkPicture = New System.Windows.Forms.CheckBox
        Me.chkNewPage = New System.Windows.Forms.CheckBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.optPrintMenu = New System.Windows.Forms.RadioButton
        Me.optPrintSelected = New System.Windows.Forms.RadioButton
        Me.optPrintAll = New System.Windows.Forms.RadioButton
        Me.txtFontSize = New System.Windows.Forms.TextBox
        Me.lblFontSize = New System.Windows.Forms.Label
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Command1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(159, 301)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(71, 26)
        Me.Command1.TabIndex = 6
        Me.Command1.Text = "Cancel"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(62, 301)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(71, 26)
        Me.cmdPrint.TabIndex = 5
        Me.cmdPrint.Text = "Preview"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.txtFontSize)
        Me.Frame2.Controls.Add(Me.lblFontSize)
        Me.Frame2.Controls.Add(Me.optPrintIndex)
        Me.Frame2.Controls.Add(Me.optPrintDetails)
        Me.Frame2.Controls.Add(Me.chkPicture)
        Me.Frame2.Controls.Add(Me.chkNewPage)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(10, 125)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(274, 170)
        Me.Frame2.TabIndex = 8
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Report Format"
        '
        'optPrintIndex
        '
        Me.optPrintIndex.BackColor = System.Drawing.SystemColors.Control
        Me.optPrintIndex.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPrintIndex.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPrintIndex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPrintIndex.Location = New System.Drawing.Point(20, 100)
        Me.optPrintIndex.Name = "optPrintIndex"
        Me.optPrintIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPrintIndex.Size = New System.Drawing.Size(211, 21)
        Me.optPrintIndex.TabIndex = 5
        Me.optPrintIndex.Text = "Print Recipe Index List"
        Me.optPrintIndex.UseVisualStyleBackColor = False
        '
        'optPrintDetails
        '
        Me.optPrintDetails.BackColor = System.Drawing.SystemColors.Control
        Me.optPrintDetails.Checked = True
        Me.optPrintDetails.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPrintDetails.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPrintDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPrintDetails.Location = New System.Drawing.Point(20, 19)
        Me.optPrintDetails.Name = "optPrintDetails"
        Me.optPrintDetails.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPrintDetails.Size = New System.Drawing.Size(211, 21)
        Me.optPrintDetails.TabIndex = 4
        Me.optPrintDetails.TabStop = True
        Me.optPrintDetails.Text = "Print Recipe Details"
        Me.optPrintDetails.UseVisualStyleBackColor = False
        '
        'chkPicture
        '
        Me.chkPicture.BackColor = System.Drawing.SystemColors.Control
        Me.chkPicture.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPicture.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPicture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPicture.Location = New System.Drawing.Point(42, 73)
        Me.chkPicture.Name = "chkPicture"
        Me.chkPicture.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPicture.Size = New System.Drawing.Size(226, 21)
        Me.chkPicture.TabIndex = 3
        Me.chkPicture.Text = "Print pictures with recipes (if available)"
        Me.chkPicture.UseVisualStyleBackColor = False
        '
        'chkNewPage
        '
        Me.chkNewPage.BackColor = System.Drawing.SystemColors.Control
        Me.chkNewPage.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNewPage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNewPage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNewPage.Location = New System.Drawing.Point(42, 46)
        Me.chkNewPage.Name = "chkNewPage"
        Me.chkNewPage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNewPage.Size = New System.Drawing.Size(226, 21)
        Me.chkNewPage.TabIndex = 2
        Me.chkNewPage.Text = "Start each recipe on a new page"
        Me.chkNewPage.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.optPrintMenu)
        Me.Frame1.Controls.Add(Me.optPrintSelected)
        Me.Frame1.Controls.Add(Me.optPrintAll)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(10, 5)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(274, 114)
        Me.Frame1.TabIndex = 7
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Records to Print"
        '
        'optPrintMenu
        '
        Me.optPrintMenu.BackColor = System.Drawing.SystemColors.Control
        Me.optPrintMenu.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPrintMenu.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPrintMenu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPrintMenu.Location = New System.Drawing.Point(20, 77)
        Me.optPrintMenu.Name = "optPrintMenu"
        Me.optPrintMenu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPrintMenu.Size = New System.Drawing.Size(211, 21)
        Me.optPrintMenu.TabIndex = 2
        Me.optPrintMenu.Text = "Print Recipes from Menu Planner"
        Me.optPrintMenu.UseVisualStyleBackColor = False
        '
        'optPrintSelected
        '
        Me.optPrintSelected.BackColor = System.Drawing.SystemColors.Control
        Me.optPrintSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPrintSelected.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPrintSelected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPrintSelected.Location = New System.Drawing.Point(20, 50)
        Me.optPrintSelected.Name = "optPrintSelected"
        Me.optPrintSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPrintSelected.Size = New System.Drawing.Size(211, 21)
        Me.optPrintSelected.TabIndex = 1
        Me.optPrintSelected.Text = "Print XX Selected Recipes(s)"
        Me.optPrintSelected.UseVisualStyleBackColor = False
        '
        'optPrintAll
        '
        Me.optPrintAll.BackColor = System.Drawing.SystemColors.Control
        Me.optPrintAll.Checked = True
        Me.optPrintAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPrintAll.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPrintAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPrintAll.Location = New System.Drawing.Point(20, 25)
        Me.optPrintAll.Name = "optPrintAll"
        Me.optPrintAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPrintAll.Size = New System.Drawing.Size(211, 21)
        Me.optPrintAll.TabIndex = 0
        Me.optPrintAll.TabStop = True
        Me.optPrintAll.Text = "Print ALL Recipes"
        Me.optPrintAll.UseVisualStyleBackColor = False
        '
        'txtFontSize
        '
        Me.txtFontSize.AcceptsReturn = True
        Me.txtFontSize.BackColor = System.Drawing.SystemColors.Window
        Me.txtFontSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFontSize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFontSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFontSize.Location = New System.Drawing.Point(139, 132)
        Me.txtFontSize.MaxLength = 10
        Me.txtFontSize.Name = "txtFontSize"
        Me.txtFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFontSize.Size = New System.Drawing.Size(24, 20)
        Me.txtFontSize.TabIndex = 37
        Me.txtFontSize.Text = "10"
        Me.txtFontSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblFontSize
        '
        Me.lblFontSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblFontSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFontSize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFontSize.Location = New System.Drawing.Point(17, 135)
        Me.lblFontSize.Name = "lblFontSize"
        Me.lblFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFontSize.Size = New System.Drawing.Size(143, 16)
        Me.lblFontSize.TabIndex = 38
        Me.lblFontSize.Text = "Printed report font size:"
        '
        'frmPrintOptions
        '
        Me.AcceptButton = Me.cmdPrint
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Command1
        Me.ClientSize = New System.Drawing.Size(294, 336)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintOptions"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print Options"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents chkPicture As System.Windows.Forms.CheckBox
    Public WithEvents optPrintDetails As System.Windows.Forms.RadioButton
    Public WithEvents optPrintIndex As System.Windows.Forms.RadioButton
    Public WithEvents optPrintMenu As System.Windows.Forms.RadioButton
    Public WithEvents txtFontSize As System.Windows.Forms.TextBox
    Public WithEvents lblFontSize As System.Windows.Forms.Label
End Class

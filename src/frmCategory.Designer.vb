<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCategory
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
    Public WithEvents cmdIngrEdit As System.Windows.Forms.Button
    Public WithEvents cmdCatAdd As System.Windows.Forms.Button
    Public WithEvents cmdCatDelete As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents lstCatAll As System.Windows.Forms.ListBox
    Public WithEvents lstCatRecipe As System.Windows.Forms.ListBox
    Public WithEvents lblCategory As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdIngrEdit = New System.Windows.Forms.Button
        Me.cmdCatAdd = New System.Windows.Forms.Button
        Me.cmdCatDelete = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lstCatAll = New System.Windows.Forms.ListBox
        Me.lstCatRecipe = New System.Windows.Forms.ListBox
        Me.lblCategory = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdIngrEdit
        '
        Me.cmdIngrEdit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdIngrEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIngrEdit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIngrEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdIngrEdit.Location = New System.Drawing.Point(143, 7)
        Me.cmdIngrEdit.Name = "cmdIngrEdit"
        Me.cmdIngrEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIngrEdit.Size = New System.Drawing.Size(58, 20)
        Me.cmdIngrEdit.TabIndex = 1
        Me.cmdIngrEdit.Text = "&Edit List..."
        Me.ToolTip1.SetToolTip(Me.cmdIngrEdit, "Edit list of master categories")
        Me.cmdIngrEdit.UseVisualStyleBackColor = False
        '
        'cmdCatAdd
        '
        Me.cmdCatAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCatAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCatAdd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCatAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCatAdd.Location = New System.Drawing.Point(207, 30)
        Me.cmdCatAdd.Name = "cmdCatAdd"
        Me.cmdCatAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCatAdd.Size = New System.Drawing.Size(79, 24)
        Me.cmdCatAdd.TabIndex = 2
        Me.cmdCatAdd.Text = "&Add >>"
        Me.ToolTip1.SetToolTip(Me.cmdCatAdd, "Add category to this recipe")
        Me.cmdCatAdd.UseVisualStyleBackColor = False
        '
        'cmdCatDelete
        '
        Me.cmdCatDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCatDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCatDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCatDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCatDelete.Location = New System.Drawing.Point(207, 60)
        Me.cmdCatDelete.Name = "cmdCatDelete"
        Me.cmdCatDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCatDelete.Size = New System.Drawing.Size(79, 24)
        Me.cmdCatDelete.TabIndex = 3
        Me.cmdCatDelete.Text = "<< &Remove"
        Me.ToolTip1.SetToolTip(Me.cmdCatDelete, "Remove category from this recipe")
        Me.cmdCatDelete.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(353, 275)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(57, 25)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "&OK"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(425, 275)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(57, 25)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'lstCatAll
        '
        Me.lstCatAll.BackColor = System.Drawing.SystemColors.Window
        Me.lstCatAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstCatAll.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCatAll.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstCatAll.ItemHeight = 14
        Me.lstCatAll.Location = New System.Drawing.Point(10, 30)
        Me.lstCatAll.Name = "lstCatAll"
        Me.lstCatAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstCatAll.Size = New System.Drawing.Size(191, 270)
        Me.lstCatAll.Sorted = True
        Me.lstCatAll.TabIndex = 0
        '
        'lstCatRecipe
        '
        Me.lstCatRecipe.BackColor = System.Drawing.SystemColors.Window
        Me.lstCatRecipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstCatRecipe.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCatRecipe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstCatRecipe.ItemHeight = 14
        Me.lstCatRecipe.Location = New System.Drawing.Point(292, 30)
        Me.lstCatRecipe.Name = "lstCatRecipe"
        Me.lstCatRecipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstCatRecipe.Size = New System.Drawing.Size(190, 130)
        Me.lstCatRecipe.Sorted = True
        Me.lstCatRecipe.TabIndex = 4
        '
        'lblCategory
        '
        Me.lblCategory.BackColor = System.Drawing.SystemColors.Control
        Me.lblCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCategory.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCategory.Location = New System.Drawing.Point(10, 10)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCategory.Size = New System.Drawing.Size(127, 17)
        Me.lblCategory.TabIndex = 8
        Me.lblCategory.Text = "Master Category List:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(289, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(193, 17)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Categories For This Recipe:"
        '
        'frmCategory
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(492, 310)
        Me.Controls.Add(Me.cmdIngrEdit)
        Me.Controls.Add(Me.cmdCatAdd)
        Me.Controls.Add(Me.cmdCatDelete)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lstCatAll)
        Me.Controls.Add(Me.lstCatRecipe)
        Me.Controls.Add(Me.lblCategory)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCategory"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Recipe Categories"
        Me.ControlBox = False
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class

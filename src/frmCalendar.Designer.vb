<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalendar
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
    Public WithEvents calMenu As System.Windows.Forms.MonthCalendar
    Public WithEvents lblMeal As System.Windows.Forms.Label
    Public WithEvents cboMeal As System.Windows.Forms.ComboBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents lblRecipe As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.calMenu = New System.Windows.Forms.MonthCalendar
        Me.lblMeal = New System.Windows.Forms.Label
        Me.cboMeal = New System.Windows.Forms.ComboBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lblRecipe = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'calMenu
        '
        Me.calMenu.Location = New System.Drawing.Point(10, 30)
        Me.calMenu.MaxSelectionCount = 1
        Me.calMenu.Name = "calMenu"
        Me.calMenu.TabIndex = 0
        '
        'lblMeal
        '
        Me.lblMeal.Location = New System.Drawing.Point(10, 218)
        Me.lblMeal.Name = "lblMeal"
        Me.lblMeal.Size = New System.Drawing.Size(40, 17)
        Me.lblMeal.TabIndex = 1
        Me.lblMeal.Text = "Meal:"
        '
        'cboMeal
        '
        Me.cboMeal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMeal.Location = New System.Drawing.Point(52, 215)
        Me.cboMeal.Name = "cboMeal"
        Me.cboMeal.Size = New System.Drawing.Size(150, 22)
        Me.cboMeal.TabIndex = 2
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(10, 248)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(64, 25)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(82, 248)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(64, 25)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblRecipe
        '
        Me.lblRecipe.Location = New System.Drawing.Point(10, 10)
        Me.lblRecipe.Name = "lblRecipe"
        Me.lblRecipe.Size = New System.Drawing.Size(230, 17)
        Me.lblRecipe.TabIndex = 5
        Me.lblRecipe.Text = ""
        '
        'frmCalendar
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(250, 283)
        Me.Text = "Add to Menu"
        Me.Controls.Add(Me.calMenu)
        Me.Controls.Add(Me.lblMeal)
        Me.Controls.Add(Me.cboMeal)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblRecipe)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalendar"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearch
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
    Public WithEvents cboField0 As System.Windows.Forms.ComboBox
    Public WithEvents cboType0 As System.Windows.Forms.ComboBox
    Public WithEvents txtText0 As System.Windows.Forms.TextBox
    Public WithEvents cboField1 As System.Windows.Forms.ComboBox
    Public WithEvents cboType1 As System.Windows.Forms.ComboBox
    Public WithEvents txtText1 As System.Windows.Forms.TextBox
    Public WithEvents cboField2 As System.Windows.Forms.ComboBox
    Public WithEvents cboType2 As System.Windows.Forms.ComboBox
    Public WithEvents txtText2 As System.Windows.Forms.TextBox
    Public WithEvents lblJoin As System.Windows.Forms.Label
    Public WithEvents cboJoin As System.Windows.Forms.ComboBox
    Public WithEvents lblSort As System.Windows.Forms.Label
    Public WithEvents cboSort As System.Windows.Forms.ComboBox
    Public WithEvents cboOrder As System.Windows.Forms.ComboBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents lblField As System.Windows.Forms.Label
    Public WithEvents lblType As System.Windows.Forms.Label
    Public WithEvents lblText As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cboField0 = New System.Windows.Forms.ComboBox
        Me.cboType0 = New System.Windows.Forms.ComboBox
        Me.txtText0 = New System.Windows.Forms.TextBox
        Me.cboField1 = New System.Windows.Forms.ComboBox
        Me.cboType1 = New System.Windows.Forms.ComboBox
        Me.txtText1 = New System.Windows.Forms.TextBox
        Me.cboField2 = New System.Windows.Forms.ComboBox
        Me.cboType2 = New System.Windows.Forms.ComboBox
        Me.txtText2 = New System.Windows.Forms.TextBox
        Me.lblJoin = New System.Windows.Forms.Label
        Me.cboJoin = New System.Windows.Forms.ComboBox
        Me.lblSort = New System.Windows.Forms.Label
        Me.cboSort = New System.Windows.Forms.ComboBox
        Me.cboOrder = New System.Windows.Forms.ComboBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lblField = New System.Windows.Forms.Label
        Me.lblType = New System.Windows.Forms.Label
        Me.lblText = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cboField0
        '
        Me.cboField0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField0.Location = New System.Drawing.Point(10, 28)
        Me.cboField0.Name = "cboField0"
        Me.cboField0.Size = New System.Drawing.Size(110, 22)
        Me.cboField0.TabIndex = 0
        '
        'cboType0
        '
        Me.cboType0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType0.Location = New System.Drawing.Point(126, 28)
        Me.cboType0.Name = "cboType0"
        Me.cboType0.Size = New System.Drawing.Size(120, 22)
        Me.cboType0.TabIndex = 1
        '
        'txtText0
        '
        Me.txtText0.Location = New System.Drawing.Point(252, 28)
        Me.txtText0.Name = "txtText0"
        Me.txtText0.Size = New System.Drawing.Size(208, 20)
        Me.txtText0.TabIndex = 2
        '
        'cboField1
        '
        Me.cboField1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField1.Location = New System.Drawing.Point(10, 55)
        Me.cboField1.Name = "cboField1"
        Me.cboField1.Size = New System.Drawing.Size(110, 22)
        Me.cboField1.TabIndex = 3
        '
        'cboType1
        '
        Me.cboType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType1.Location = New System.Drawing.Point(126, 55)
        Me.cboType1.Name = "cboType1"
        Me.cboType1.Size = New System.Drawing.Size(120, 22)
        Me.cboType1.TabIndex = 4
        '
        'txtText1
        '
        Me.txtText1.Location = New System.Drawing.Point(252, 55)
        Me.txtText1.Name = "txtText1"
        Me.txtText1.Size = New System.Drawing.Size(208, 20)
        Me.txtText1.TabIndex = 5
        '
        'cboField2
        '
        Me.cboField2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField2.Location = New System.Drawing.Point(10, 82)
        Me.cboField2.Name = "cboField2"
        Me.cboField2.Size = New System.Drawing.Size(110, 22)
        Me.cboField2.TabIndex = 6
        '
        'cboType2
        '
        Me.cboType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType2.Location = New System.Drawing.Point(126, 82)
        Me.cboType2.Name = "cboType2"
        Me.cboType2.Size = New System.Drawing.Size(120, 22)
        Me.cboType2.TabIndex = 7
        '
        'txtText2
        '
        Me.txtText2.Location = New System.Drawing.Point(252, 82)
        Me.txtText2.Name = "txtText2"
        Me.txtText2.Size = New System.Drawing.Size(208, 20)
        Me.txtText2.TabIndex = 8
        '
        'lblJoin
        '
        Me.lblJoin.Location = New System.Drawing.Point(10, 115)
        Me.lblJoin.Name = "lblJoin"
        Me.lblJoin.Size = New System.Drawing.Size(110, 17)
        Me.lblJoin.TabIndex = 9
        Me.lblJoin.Text = "Join rows with:"
        '
        'cboJoin
        '
        Me.cboJoin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJoin.Items.AddRange(New Object() {"AND", "OR"})
        Me.cboJoin.Location = New System.Drawing.Point(126, 112)
        Me.cboJoin.Name = "cboJoin"
        Me.cboJoin.Size = New System.Drawing.Size(120, 22)
        Me.cboJoin.TabIndex = 10
        '
        'lblSort
        '
        Me.lblSort.Location = New System.Drawing.Point(10, 142)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(110, 17)
        Me.lblSort.TabIndex = 11
        Me.lblSort.Text = "Sort by:"
        '
        'cboSort
        '
        Me.cboSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSort.Location = New System.Drawing.Point(126, 139)
        Me.cboSort.Name = "cboSort"
        Me.cboSort.Size = New System.Drawing.Size(120, 22)
        Me.cboSort.TabIndex = 12
        '
        'cboOrder
        '
        Me.cboOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrder.Items.AddRange(New Object() {"Ascending", "Descending"})
        Me.cboOrder.Location = New System.Drawing.Point(252, 139)
        Me.cboOrder.Name = "cboOrder"
        Me.cboOrder.Size = New System.Drawing.Size(120, 22)
        Me.cboOrder.TabIndex = 13
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(324, 175)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(64, 25)
        Me.cmdOK.TabIndex = 14
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(396, 175)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(64, 25)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblField
        '
        Me.lblField.Location = New System.Drawing.Point(10, 10)
        Me.lblField.Name = "lblField"
        Me.lblField.Size = New System.Drawing.Size(110, 17)
        Me.lblField.TabIndex = 16
        Me.lblField.Text = "Field"
        '
        'lblType
        '
        Me.lblType.Location = New System.Drawing.Point(126, 10)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(120, 17)
        Me.lblType.TabIndex = 17
        Me.lblType.Text = "Match"
        '
        'lblText
        '
        Me.lblText.Location = New System.Drawing.Point(252, 10)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(208, 17)
        Me.lblText.TabIndex = 18
        Me.lblText.Text = "Search For"
        '
        'frmSearch
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(470, 210)
        Me.Text = "Search Recipes"
        Me.Controls.Add(Me.cboField0)
        Me.Controls.Add(Me.cboType0)
        Me.Controls.Add(Me.txtText0)
        Me.Controls.Add(Me.cboField1)
        Me.Controls.Add(Me.cboType1)
        Me.Controls.Add(Me.txtText1)
        Me.Controls.Add(Me.cboField2)
        Me.Controls.Add(Me.cboType2)
        Me.Controls.Add(Me.txtText2)
        Me.Controls.Add(Me.lblJoin)
        Me.Controls.Add(Me.cboJoin)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.cboSort)
        Me.Controls.Add(Me.cboOrder)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblField)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.lblText)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class

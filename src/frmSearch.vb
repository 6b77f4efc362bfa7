Option Strict Off
Option Explicit On
Friend Class frmSearch
    Inherits System.Windows.Forms.Form

    Private Sub frmSearch_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Closing the dialog any way other than OK (Cancel, Escape, the window's close box) leaves
        ' "cancel" here, which tells cmdSearch_Click to do nothing.
        SearchOperator = "cancel"
        Dim fields() As String = {"Name", "Category", "Ingredients", "Instructions", "Nutrition", "Source", "Rating", "Serves", "PrepTime"}
        Dim c As System.Windows.Forms.ComboBox
        For Each c In New System.Windows.Forms.ComboBox() {cboField0, cboField1, cboField2, cboSort}
            c.Items.AddRange(fields)
            c.SelectedIndex = 0
        Next
        For Each c In New System.Windows.Forms.ComboBox() {cboType0, cboType1, cboType2}
            c.Items.AddRange(New String() {"Contains", "Does Not Contain", "Equals"})
            c.SelectedIndex = 0
        Next
        cboJoin.SelectedIndex = 0
        cboOrder.SelectedIndex = 0
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        SearchOperator = "cancel"
        Me.Close()
    End Sub

    ''' <summary>
    ''' cmdSearch_Click always builds criterion 0 and skips criteria 1 and 2 when their text is
    ''' empty, so the filled rows are moved up into the first slots and the rest are left empty.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Try
            Dim f() As System.Windows.Forms.ComboBox = {cboField0, cboField1, cboField2}
            Dim t() As System.Windows.Forms.ComboBox = {cboType0, cboType1, cboType2}
            Dim s() As System.Windows.Forms.TextBox = {txtText0, txtText1, txtText2}
            Dim x, n As Integer
            n = 0
            For x = 0 To 2
                If s(x).Text <> "" Then
                    SearchField(n) = f(x).Text
                    SearchType(n) = t(x).Text
                    SearchText(n) = s(x).Text
                    n = n + 1
                End If
            Next
            If n = 0 Then
                result = MsgBox("Please enter the text to search for.", MsgBoxStyle.OkOnly, "Search Recipes")
                txtText0.Focus()
                Exit Sub
            End If
            For x = n To 2
                SearchText(x) = ""
            Next
            ' The operator goes straight between two clauses, so it carries its own spaces.
            SearchOperator = " " & cboJoin.Text & " "
            If cboOrder.SelectedIndex = 1 Then
                SearchSort = "[" & cboSort.Text & "] DESC"
            Else
                SearchSort = "[" & cboSort.Text & "] ASC"
            End If
            Me.Close()
        Catch ex As Exception
            ShowError(ex, "cmdOK_Click")
        End Try
    End Sub
End Class

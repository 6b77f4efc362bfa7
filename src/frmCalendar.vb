Option Strict Off
Option Explicit On
Friend Class frmCalendar
    Inherits System.Windows.Forms.Form

    Private Sub frmCalendar_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' The recipe added is the one on the main form.
            lblRecipe.Text = MainForm.txtName.Text
            ' The form is shown again each time, so it starts on today as the menu planner does.
            calMenu.SetDate(Today)
            cboMeal.Items.Clear()
            ' Column 3 of SELECT * is the meal name.
            cmd.CommandText = "SELECT * FROM PDACookbookMeal WHERE REC_STATUS <> 2 ORDER BY [Key] ASC"
            Dim dr As Data.OleDb.OleDbDataReader = cmd.ExecuteReader
            If dr.HasRows Then
                Do While dr.Read()
                    cboMeal.Items.Add(dr.Item(3))
                Loop
            End If
            dr.Close()
            If cboMeal.Items.Count > 0 Then cboMeal.SelectedIndex = 0
        Catch ex As Exception
            ShowError(ex, "frmCalendar_Load")
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the menu entry as frmMenu.cmdAddUpdate_Click does: the key is CreateKey of date, meal,
    ''' "~" and recipe, the date is yyyyMMdd text, and the status is 8 (0 on a "Win" install).
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Try
            If MainForm.txtName.Text = "" Or cboMeal.Text = "" Then Exit Sub
            Dim d As Date = calMenu.SelectionStart
            Dim sd1 As String = Format(d.Year, "0000") & Format(d.Month, "00") & Format(d.Day, "00")
            Dim recStatus As Short = 8
            If InstallType = "Win" Then recStatus = 0
            Dim cmdIns As New Data.OleDb.OleDbCommand("INSERT INTO PDACookbookMenu (REC_ID,REC_STATUS,[Key],[Date],Meal,Recipe) VALUES (0,?,?,?,?,?)", con)
            cmdIns.Parameters.AddWithValue("@REC_STATUS", recStatus)
            cmdIns.Parameters.AddWithValue("@Key", CreateKey(sd1 & cboMeal.Text & "~" & MainForm.txtName.Text))
            cmdIns.Parameters.AddWithValue("@Date", sd1)
            cmdIns.Parameters.AddWithValue("@Meal", cboMeal.Text)
            cmdIns.Parameters.AddWithValue("@Recipe", MainForm.txtName.Text)
            cmdIns.ExecuteNonQuery()
            cmdIns.Dispose()
            Me.Close()
        Catch ex As Exception
            ShowError(ex, "cmdOK_Click")
        End Try
    End Sub
End Class

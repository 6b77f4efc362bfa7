' Lets the user pick a recipe's categories, moving names from a master list (lstCatAll) into the
' recipe's list (lstCatRecipe). FillCatList loads the master list from the PDACookbookCat table
' through the shared cmd object, both on load and after the master editor closes. Add and delete
' act on the current selections, and double-clicking either list runs the matching button handler.
' Save copies the chosen categories back onto MainForm and closes this form.
Imports Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmCategory
    Inherits System.Windows.Forms.Form

    Private Sub FillCatList()

        Try

            lstCatAll.Items.Clear()

            ' Rows whose REC_STATUS is 2 are left out, and rows are listed in Key order.
            cmd.CommandText = "SELECT * FROM PDACookbookCat WHERE [REC_STATUS]<>2 ORDER BY [Key] ASC"
            Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader

            If dr.HasRows Then
                Do While dr.Read()
                    ' The name shown is taken from the fourth column (index 3) of each row.
                    lstCatAll.Items.Add(dr.Item(3))
                Loop
            End If

            dr.Close()

        Catch ex As Exception
            ShowError(ex, "FillCatList")
        End Try

    End Sub
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdCatAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCatAdd.Click

        Try

            ' Nothing is added unless a master category is selected.
            If lstCatAll.SelectedIndex = -1 Then Exit Sub

            If lstCatRecipe.Items.Count >= maxRecipeCat Then 'max of 10 categories allowed in current version
                result = MsgBox("A maximum of " & Format(maxRecipeCat, "0") & " categories are allowed in the current version.", MsgBoxStyle.OkOnly, "Category Limit")
                Exit Sub
            End If

            ' The text of the selected master entry is appended to the end of the recipe list.
            lstCatRecipe.Items.Add(lstCatAll.Text)

            If lstCatRecipe.SelectedIndex > lstCatRecipe.Items.Count - 1 And lstCatRecipe.Items.Count > 0 Then
                lstCatRecipe.SetSelected(lstCatRecipe.Items.Count - 1, True)
            End If

        Catch ex As Exception
            ShowError(ex, "cmdCatAdd_Click")
        End Try

    End Sub

    Private Sub cmdCatDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCatDelete.Click

        Try

            If lstCatRecipe.SelectedIndex = -1 Then Exit Sub

            Dim i As Integer
            ' The loop's upper bound is fixed when the loop starts, so the guard below stops it
            ' once removals shrink the list. Stepping i back rechecks the item that shifted into
            ' the slot. With A, B, C and B and C selected, B is removed at 1, then C moves to 1
            ' and is removed, and the loop then exits.
            For i = 0 To lstCatRecipe.Items.Count - 1
                If i > lstCatRecipe.Items.Count - 1 Then Exit For
                If lstCatRecipe.GetSelected(i) Then
                    lstCatRecipe.Items.RemoveAt(i)
                    i = i - 1
                End If
            Next i

            If lstCatRecipe.SelectedIndex > lstCatRecipe.Items.Count - 1 And lstCatRecipe.Items.Count > 0 Then
                lstCatRecipe.SetSelected(lstCatRecipe.Items.Count - 1, True)
            End If

        Catch ex As Exception
            ShowError(ex, "cmdCatDelete_Click")
        End Try

    End Sub

    Private Sub cmdIngrEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdIngrEdit.Click

        Try

            activeDB = "cat"
            ' The dialog is modal, so the reload below runs only after the master editor has
            ' closed.
            ShowForm(frmMasterCat, FormShowConstants.Modal, Me)
            FillCatList()

        Catch ex As Exception
            ShowError(ex, "cmdIngrEdit_Click")
        End Try

    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click

        Try

            Dim i As Integer
            Dim lstString As String = ""

            MainForm.lstCatRecipe.Items.Clear()

            For i = 0 To lstCatRecipe.Items.Count - 1
                ' Each name is followed by "~", so "Soup" and "Dessert" give "Soup~Dessert~".
                lstString = lstString & (GetItemString(lstCatRecipe, i) & "~")
                MainForm.lstCatRecipe.Items.Add(GetItemString(lstCatRecipe, i))
            Next i
            MainForm.txtCategory.Text = lstString
        Catch ex As Exception
            ShowError(ex, "cmdSave_Click")
        Finally
            ' The form closes even when copying fails.
            Me.Close()
        End Try
    End Sub


    Private Sub frmCategory_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        FillCatList()
    End Sub
    Private Sub lstCatAll_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstCatAll.DoubleClick
        cmdCatAdd_Click(cmdCatAdd, New System.EventArgs())
    End Sub
    Private Sub lstCatRecipe_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstCatRecipe.DoubleClick
        cmdCatDelete_Click(cmdCatDelete, New System.EventArgs())
    End Sub
End Class

' A menu-planner form that lists planned meals from the PDACookbookMenu table in a grid, lets the
' user add, edit and delete entries, and copies the ingredients of planned recipes to a shopping
' list. LoadGrid fills visible date, meal and recipe columns plus hidden key and status columns,
' and the edit, delete and add/update handlers read those hidden columns back. A deletion either
' removes a row or sets its REC_STATUS to 2, depending on InstallType and the row's status. Every
' select skips status 2 rows, so flagged rows drop out of view. The shopping-list handlers find
' each recipe in the main form's recipe grid and select it there. They then pass the main form's
' ingredient and name text on, and restore the earlier selection.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.drawing.Drawing2D
Imports C1.C1Zip

Friend Class frmMenu

    ''' <summary>
    ''' Removes the row outright when its status is "8" or the install is "Win". Otherwise it only
    ''' sets REC_STATUS to 2; for example, status "4" on another install type becomes a flagged row
    ''' rather than a deleted one.
    ''' </summary>
    Sub delete_menu(ByVal oldKey As String, ByVal oldStatus As String)
        'delete from sql/
        If oldStatus = "8" Or InstallType = "Win" Then cmd.CommandText = "DELETE FROM PDACookbookMenu WHERE REC_STATUS <> 2 AND [Key]='" & VB.Replace(oldKey, "'", "''") & "'" _
         Else cmd.CommandText = "UPDATE PDACookbookMenu SET [REC_STATUS]='2' WHERE REC_STATUS <> 2 AND [Key]='" & VB.Replace(oldKey, "'", "''") & "'"
        Dim result As Integer = cmd.ExecuteNonQuery

    End Sub
    ''' <summary>
    ''' Each ingredient in ingr_list ends with "~" and holds "|"-separated fields; field 2 is looked
    ''' up as a PDACookbookIngr key, and columns 4 and 5 of that row are passed on to the shopping
    ''' list. Appending "||" gives an entry of only an amount a blank unit and item.
    ''' </summary>
    Sub insert_shopping_all(ByVal ingr_list As String, ByVal recipe As String)
        'insert whole ingredient list
        Dim ingr_entries(), ingr_fields() As String
        Dim cnt As Integer
        Dim dr As OleDb.OleDbDataReader
        Dim aisle As String = ""
        Dim store As String = ""
        ' Uses a command object of its own on con, so this loop's reader and the inserts run on a
        ' separate command.
        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = con
        ingr_entries = Split(ingr_list, "~", -1, CompareMethod.Text)
        ' Stops one short of the last piece, which is whatever follows the final "~";
        ' "a|b|c~d|e|f~" splits into three pieces and only indexes 0 and 1 are processed.
        For cnt = 0 To UBound(ingr_entries) - 1
            ingr_fields = Split(ingr_entries(cnt) & "||", "|", -1, CompareMethod.Text)
            cmd.CommandText = "SELECT * FROM PDACookbookIngr WHERE [REC_STATUS]<>2 AND [Key]='" & VB.Replace(ingr_fields(2), "'", "''") & "'"
            dr = cmd.ExecuteReader
            If dr.HasRows Then
                dr.Read()
                ' Null aisle or store columns become empty strings, and both are reset when no
                ' ingredient row matches, so one entry's values never carry into the next.
                If Not dr.GetValue(4) Is System.DBNull.Value Then aisle = dr(4) Else aisle = ""
                If Not dr.GetValue(5) Is System.DBNull.Value Then store = dr(5) Else store = ""
            Else
                aisle = ""
                store = ""
            End If
            ' The reader is closed before the shopping-list insert and before the next lookup,
            ' because a connection can hold only one open data reader.
            dr.Close()
            insert_shopping_list("8", ingr_fields(0), ingr_fields(1), ingr_fields(2), aisle, store, recipe)
        Next
    End Sub
    Private Sub LoadMeals()
        Dim dr As OleDb.OleDbDataReader

        Try
            ' Clearing first lets this run again after the meal list is edited without duplicating
            ' entries; column 3 of each meal row is the text shown.
            cboMeal.Items.Clear()
            cmd.CommandText = "SELECT * FROM PDACookbookMeal WHERE REC_STATUS <> 2 ORDER BY [Key] ASC"
            dr = cmd.ExecuteReader
            If dr.HasRows Then
                Do While dr.Read    'add list to combo BOX
                    cboMeal.Items.Add(dr.Item(3))
                Loop
            End If
            dr.Close()
            dr = Nothing
        Catch ex As Exception
            ShowError(ex, "LoadMeals")
        End Try
    End Sub
    Sub LoadGrid()
        Dim dr As OleDb.OleDbDataReader
        Dim sd1 As String
        Dim dd1 As Date
        Try
            ' Keeps only the header row before the rows are reloaded.
            gridMenu.Rows.Count = 1
            cmd.CommandText = "SELECT * FROM PDACookbookMenu WHERE REC_STATUS <> 2 ORDER BY [Key] ASC"
            dr = cmd.ExecuteReader
            If dr.HasRows Then
                Do While dr.Read()
                    sd1 = dr.Item(3)
                    ' When the Date column is empty, the first eight characters of the key are
                    ' read as a yyyymmdd date instead.
                    If sd1 = "" Then sd1 = dr(2).ToString.Substring(0, 8)
                    ' Characters 0–3 give the year, 4–5 the month and 6–7 the day.
                    dd1 = New Date(CInt(sd1.Substring(0, 4)), CInt(sd1.Substring(4, 2)), CInt(sd1.Substring(6, 2)))
                    gridMenu.AddItem(Format(dd1, "d")) '
                    ' Grid columns 1–4 take the meal, recipe, key and status; columns 3 and 4 are
                    ' hidden at load but read back by edit and delete.
                    gridMenu.SetData(gridMenu.Rows.Count - 1, 1, dr.Item(4), True)
                    gridMenu.SetData(gridMenu.Rows.Count - 1, 2, dr.Item(5), True)
                    gridMenu.SetData(gridMenu.Rows.Count - 1, 3, dr.Item(2), True)  'key
                    gridMenu.SetData(gridMenu.Rows.Count - 1, 4, dr.Item(1), True)

                Loop
            End If
            dr.Close()
            dr = Nothing
            ' Selects the first data row so the Row and RowSel-based handlers have a target.
            If gridMenu.Rows.Count > 1 Then gridMenu.RowSel = 1
        Catch ex As Exception
            ' Closes a reader left open by the error so later commands on cmd can still run.
            If dr IsNot Nothing Then dr.Close()
            ShowError(ex, "LoadGrid")
        End Try
    End Sub

    Private Sub cmdAddUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddUpdate.Click

        Dim key As String
        Dim nRows As Integer
        Dim sd1, meal, item, rowstatus, oldstatus As String
        Dim ex As Exception
        Const pname = "cmdAddUpdate_Click"
        Try
            If txtItem.Text = "" Then Exit Sub
            'meal control key for now
            oldstatus = lblStatus.Text
            ' The key source is yyyy, mm, dd, meal, "~" and item joined, so changing the date,
            ' meal or item gives a different key.
            Dim astr(5) As String
            astr(0) = Format(dtMenu.Value.Year, "0000")
            astr(1) = Format(dtMenu.Value.Month, "00")
            astr(2) = Format(dtMenu.Value.Day, "00")
            astr(3) = cboMeal.Text
            astr(4) = "~"
            astr(5) = txtItem.Text
            key = CreateKey(String.Concat(astr)) 'get control key based on list item name
            meal = cboMeal.Text
            item = txtItem.Text
            sd1 = Format(dtMenu.Value.Year, "0000") & Format(dtMenu.Value.Month, "00") & Format(dtMenu.Value.Day, "00")
            'protect apostrophe
            key = VB.Replace(key, "'", "''")
            meal = VB.Replace(meal, "'", "''")
            item = VB.Replace(item, "'", "''")

            ' An unchanged key, or Add mode, keeps the row's identity. A status of "8" stays "8"
            ' and any other status becomes "4". A changed key in Update mode deletes the old row
            ' and switches to Add, so the entry is inserted fresh under its new key.
            If key = lblKey.Text Or cmdAddUpdate.Text = "&Add" Then
                If oldstatus <> "8" Then oldstatus = "4"
            Else
                rowstatus = gridMenu.GetData(gridMenu.RowSel, 4)
                delete_menu(lblKey.Text, oldstatus)
                cmdAddUpdate.Text = "&Add"
                oldstatus = "8"
            End If

            If InstallType = "Win" Then oldstatus = "0"
            If cmdAddUpdate.Text = "&Add" Then
                ' Rows.Count includes the header, so with maxMenu at 50, a grid with 50 entries
                ' has 51 rows and refuses a further add.
                If gridMenu.Rows.Count > maxMenu Then
                    result = MsgBox("The maximum number of items in the menu is " & Format(maxMenu, "") & ".", MsgBoxStyle.OkOnly, "Maximum Number Items")
                    Exit Sub
                End If
                If InstallType <> "Win" Then oldstatus = "8"
                cmd.CommandText = "INSERT INTO PDACookbookMenu (REC_ID,REC_STATUS,[Key],[Date],Meal,Recipe) VALUES (0," & _
                    oldstatus & ",'" & key & "','" & sd1 & "','" & meal & "','" & item & "')"
            Else    'update menu
                ' Reached only when the new key equals lblKey, so this updates the row being
                ' edited.
                cmd.CommandText = "UPDATE PDACookbookMenu SET REC_STATUS='" & oldstatus & "', [Date]='" & sd1 & "', [Meal]='" & _
                meal & "', [Recipe]='" & item & "' WHERE [Key]='" & key & "'"
            End If
            nRows = cmd.ExecuteNonQuery

            LoadGrid()

            ' Resets the inputs to Add mode after the grid has been reloaded with the saved row.
            cmdReset_Click(sender, e)
        Catch ex
            ShowError(ex, pname)
        End Try
    End Sub

    Private Sub cmdClearML_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuDeleteAll.Click

        Dim result As Integer

        Const pname = "cmdClearSL_Click"
        Try
            If gridMenu.Rows.Count = 1 Then Exit Sub
            If MsgBox("Do you want to CLEAR the menu planner?" & CR & CR & "This will delete ALL entries.", vbYesNo, "Clear Menu Planner") = vbYes Then
                ' The grid is emptied before the database statements run. On installs other than
                ' "Win", status "8" rows are deleted and the rest are flagged 2, the same split
                ' that delete_menu uses per row.
                gridMenu.Rows.Count = 1
                If InstallType <> "Win" Then
                    cmd.CommandText = "DELETE FROM PDACookbookMenu WHERE REC_STATUS='8'"
                    result = cmd.ExecuteNonQuery
                    cmd.CommandText = "UPDATE PDACookbookMenu SET [REC_STATUS]='2' WHERE REC_STATUS <> 2"
                    result = cmd.ExecuteNonQuery
                Else
                    cmd.CommandText = "DELETE FROM PDACookbookMenu"
                    result = cmd.ExecuteNonQuery
                End If
            End If
        Catch ex As Exception
            ShowError(ex, pname)
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuDeleteOne.Click
        Dim oldkey, oldstatus As String

        Const pname = "cmdDelete_Click"
        Try
            If gridMenu.RowSel < 1 Then Exit Sub
            ' Hidden columns 3 and 4 supply the key and status that delete_menu needs to choose
            ' between deleting and flagging.
            oldkey = gridMenu.GetData(gridMenu.RowSel, 3)
            oldstatus = gridMenu.GetData(gridMenu.RowSel, 4)

            delete_menu(oldkey, oldstatus)

            ' With one data row left, the grid is cut back to its header instead of calling
            ' RemoveItem.
            If gridMenu.Rows.Count = 2 Then
                gridMenu.Rows.Count = 1
            Else
                gridMenu.RemoveItem(gridMenu.RowSel)
            End If
        Catch ex As Exception
            ShowError(ex, pname)
        End Try
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuEdit.Click
        Const pname = "cmdEdit_Click"
        Try
            If gridMenu.RowSel < 1 Then Exit Sub

            ' Reverses the short-date format written by LoadGrid.
            dtMenu.Value = CDate(gridMenu.GetData(gridMenu.RowSel, 0))
            txtItem.Text = gridMenu.GetData(gridMenu.RowSel, 2)
            cboMeal.Text = gridMenu.GetData(gridMenu.RowSel, 1)
            ' The original key and status go into labels so that cmdAddUpdate can tell whether the
            ' key changed and which status to keep.
            lblKey.Text = gridMenu.GetData(gridMenu.RowSel, 3)
            lblStatus.Text = gridMenu.GetData(gridMenu.RowSel, 4)
            cmdAddUpdate.Text = "&Update"
            txtItem.Focus()
        Catch ex As Exception
            ShowError(ex, pname)
        End Try
    End Sub

    Private Sub cmdEditMealList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEditMealList.Click
        Const pname = "cmdEditMealList_Click"
        Try
            ' Set before the modal list editor opens; LoadMeals runs after it closes, so the combo
            ' shows any edits.
            activeDB = "meal"
            VB6.ShowForm(frmMasterCat, VB6.FormShowConstants.Modal, Me)
            LoadMeals()
        Catch ex As Exception
            ShowError(ex, pname)
        End Try
    End Sub

    Private Sub cmdReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        Const pname = "cmdReset_Click"
        Try
            cmdAddUpdate.Text = "&Add"
            dtMenu.Value = Now
            txtItem.Text = ""
            cboMeal.Text = ""
            dtMenu.Focus()
        Catch ex As Exception
            ShowError(ex, pname)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, _
                          ByVal e As System.EventArgs) Handles cmdSave.Click

        Me.Close()

    End Sub

    Private Sub cmdView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuView.Click
        Dim foundrow As Integer = 0
        Const pname = "cmdView_Click"

        Try
            If gridMenu.Rows.Count = 1 Then Exit Sub
            ' Searches the main recipe grid for the recipe text of the current menu row, and a
            ' result below 1 counts as not found.
            foundrow = MainForm.gridRecipes.FindRow(gridMenu.GetData(gridMenu.Row, 2), 1, 0, False)
            If foundrow < 1 Then
                result = MsgBox("The recipe was not found in the current list." & CR & "Close the Menu Planner, click List All to list all recipes, then try again.", vbOKOnly, "Recipe Not Found")
                Exit Sub
            End If
            MainForm.gridRecipes.Row = foundrow
            MainForm.gridRecipes.RowSel = foundrow
            Me.Close()
        Catch ex As Exception
            ShowError(ex, pname)
            Me.Close()
        End Try

    End Sub

    Private Sub frmMenu_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Const pname = "frmMenu_Load"
        Try
            LoadMeals()
            gridMenu.SetData(0, 0, "Date")
            gridMenu.SetData(0, 1, "Meal")
            gridMenu.SetData(0, 2, "Recipe/Item")
            ' The key and status columns stay hidden; the three visible columns split the grid
            ' width 25/25/50 percent.
            gridMenu.Cols(4).Visible = False
            gridMenu.Cols(3).Visible = False
            gridMenu.Cols(0).Width = (gridMenu.Width * 0.25)
            gridMenu.Cols(1).Width = (gridMenu.Width * 0.25)
            gridMenu.Cols(2).Width = (gridMenu.Width * 0.5)
            dtMenu.Value = Now
            LoadGrid()
        Catch ex As Exception
            ShowError(ex, pname)
        End Try
    End Sub

    'menu planner shopping list (grab ingredients from recipes)
    Private Sub menuAddShopOne_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuAddShopOne.Click
        If gridMenu.RowSel < 1 Then Exit Sub
        Const pname = "menuAddShopOne_Click"
        Try
            If MsgBox("Do you want to add selected recipe's ingredients to the shopping list?", vbYesNo, "Add Ingredients") = vbYes Then
                ' The main grid's current row is saved here and restored at the end, so the user's
                ' selection there survives the lookup.
                Dim gridr As Integer = MainForm.gridRecipes.Row
                Dim foundrow As Integer = 0
                'look for recipe in list
                foundrow = MainForm.gridRecipes.FindRow(CStr(gridMenu.GetData(gridMenu.Row, 2)), 1, 0, False)
                If foundrow > 0 Then
                    ' Moving the main grid to the found recipe comes before reading txtIngredients
                    ' and txtName, which are then passed on as the ingredient list and recipe
                    ' name.
                    MainForm.gridRecipes.Row = foundrow
                    insert_shopping_all(MainForm.txtIngredients.Text, MainForm.txtName.Text)
                End If

                MainForm.gridRecipes.Row = gridr
                MainForm.gridRecipes.RowSel = gridr
            End If
        Catch ex As Exception
            ShowError(ex, pname)
        End Try
    End Sub

    Private Sub menuAddShopAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuAddShopAll.Click

        Dim foundrow, gridr, i As Integer
        Dim ex As Exception
        Const pname = "menuAddShopAll_Click"
        If gridMenu.Rows.Count < 2 Then Exit Sub


        Try
            If MsgBox("Do you want to add all menu recipe's ingredients to the shopping list?", vbYesNo, "Add Ingredients") = vbYes Then
                gridr = MainForm.gridRecipes.Row
                foundrow = 0
                ' Every menu row is processed, so a recipe planned twice has its ingredients added
                ' twice; rows whose recipe is not in the main grid are skipped silently.
                For i = 1 To gridMenu.Rows.Count - 1
                    'look for recipe in list
                    foundrow = MainForm.gridRecipes.FindRow(CStr(gridMenu.GetData(i, 2)), 1, 0, False)
                    If foundrow > 0 Then
                        MainForm.gridRecipes.Row = foundrow
                        insert_shopping_all(MainForm.txtIngredients.Text, MainForm.txtName.Text)
                    End If

                Next
                ' Restores the main grid selection once all menu rows are handled.
                MainForm.gridRecipes.Row = gridr
                MainForm.gridRecipes.RowSel = gridr
            End If
        Catch ex
            ShowError(ex, pname)
        End Try

    End Sub
End Class

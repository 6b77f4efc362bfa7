' Serves as one editing window for whichever master list activeDB names (categories, sources,
' ratings, aisles, meals, quantities, units, ingredients, nutrition items or stores), with the
' table taken from lookup_table_name. Records whose REC_STATUS is 2 are never shown. The grid
' holds the name in column 0 and, for ingredients, aisle and store in columns 1 and 2; the key and
' status sit in hidden columns 3 and 4. menuEdit copies a row into the edit fields and
' lblKey/lblStatus, and cmdAdd reads them back to pick update or replace. Every query runs through
' the shared cmd object. When InstallType is not "Win", new rows get status 8, changed rows get 4,
' and removals of rows not at 8 become status-2 updates instead of deletes.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmMasterCat
    Inherits System.Windows.Forms.Form
    Public Sub load_list()
        ' Setting Count to 1 keeps only the header row, so the reload never duplicates entries.
        gridMaster.Rows.Count = 1
        ' Rows at status 2 are the soft-deleted ones that delete_master and menuDelete leave
        ' behind, so they are filtered out here.
        cmd.CommandText = "SELECT * FROM " & lookup_table_name(activeDB) & " WHERE REC_STATUS <> 2 ORDER BY [Key] ASC"
        Dim dr As System.Data.OleDb.OleDbDataReader = cmd.ExecuteReader
        If dr.HasRows = True Then
            Do While dr.Read()
                ' Reader ordinals map to grid columns this way: 3 becomes the name (col 0), 4 and
                ' 5 become aisle and store (ingredients only), 2 becomes the key (col 3) and 1
                ' becomes the status (col 4).
                gridMaster.AddItem(dr(3))
                If activeDB = "ingr" Then
                    gridMaster.SetData(gridMaster.Rows.Count - 1, 1, dr(4), True)
                    gridMaster.SetData(gridMaster.Rows.Count - 1, 2, dr(5), True)
                End If
                gridMaster.SetData(gridMaster.Rows.Count - 1, 3, dr(2), True)
                gridMaster.SetData(gridMaster.Rows.Count - 1, 4, dr(1), True)
            Loop
        End If
        dr.Close()
        ' Selects the first data row only when at least one exists; row 0 is the header.
        If gridMaster.Rows.Count > 1 Then gridMaster.RowSel = 1
    End Sub
    ''' <summary>
    ''' Removes the record with this key, whatever its status. Rows at status 8, or any row on a
    ''' "Win" install, are deleted outright; otherwise they are marked 2.
    ''' </summary>
    Public Sub delete_master(ByVal tempkey As String)
        Dim dr As System.Data.OleDb.OleDbDataReader
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("@Key", tempkey)
        cmd.CommandText = "SELECT * FROM " & lookup_table_name(activeDB) & " WHERE [Key]=?"
        dr = cmd.ExecuteReader
        If dr.HasRows = True Then
            dr.Read()
            ' Status 8 is what this form writes for rows it adds on non-"Win" installs, so those
            ' rows can be physically removed.
            If dr.GetInt16(1) = 8 Or InstallType = "Win" Then
                ' The @Key parameter added above is still attached, so the same key fills the ? in
                ' whichever statement is chosen.
                cmd.CommandText = "DELETE FROM " & lookup_table_name(activeDB) & " WHERE [Key]=?"
            Else
                cmd.CommandText = "UPDATE " & lookup_table_name(activeDB) & " SET [REC_STATUS]='2' WHERE [Key]=?"
            End If
            ' The reader must be closed before ExecuteNonQuery runs on the same command and
            ' connection.
            dr.Close()
            cmd.ExecuteNonQuery()
        Else
            dr.Close()
        End If
        ' Clears the parameter so later unparameterised statements on the shared cmd do not carry
        ' it.
        cmd.Parameters.Clear()
    End Sub
    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Try
            ' An empty name is silently ignored rather than saved.
            If txtCat.Text = "" Then Exit Sub
            ' lblStatus is "0" after cmdClear and a grid status after menuEdit, so CShort always
            ' gets a number from this form.
            Dim statusX As Short = CShort(lblStatus.Text)
            Dim recStatus As Short = 0
            Dim tempK As String
            Dim tempCat As String
            Dim tempAisle As String
            Dim tempStore As String
            tempCat = txtCat.Text
            tempAisle = ""
            tempStore = ""
            tempK = ""
            If activeDB = "ingr" Then
                tempAisle = cboAisle.Text
                tempStore = cboStore.Text
            End If
            ' Quantity keys are built from the scaleIngr form of the text, not the raw text. This
            ' is why menuDelete reads the key from the grid instead of recomputing it.
            If activeDB = "qty" Then
                tempK = CreateKey(scaleIngr(txtCat.Text, 1, False))
            Else
                tempK = CreateKey(txtCat.Text)
            End If
            ' Any caption other than "&Add" means menuEdit has switched the form into update mode
            ' for the row in lblKey.
            If cmdAdd.Text <> "&Add" Then
                ' If the edited name still yields the same key, the record is updated in place. A
                ' row at 8 stays at 8, since it was never synced; any other row becomes 4. On
                ' "Win" the status stays 0.
                If tempK = lblKey.Text Then
                    If InstallType <> "Win" Then
                        If statusX <> 8 Then recStatus = 4 Else recStatus = 8
                    End If
                    save_master("update", recStatus, tempK, tempCat, tempAisle, tempStore)
                Else
                    ' A changed key means the name changed identity, so the old record is removed
                    ' and a fresh one is added with the new key.
                    delete_master(lblKey.Text)
                    If InstallType <> "Win" Then recStatus = 8
                    save_master("add", recStatus, tempK, tempCat, tempAisle, tempStore)
                End If
            Else
                Select Case activeDB
                    Case "cat"
                        ' Rows.Count includes the header, so subtracting 1 counts entries. For
                        ' example, 50 entries give Count 51, and the check compares 50 against the
                        ' limit.
                        If gridMaster.Rows.Count - 1 >= maxMasterCat Then
                            result = MsgBox("The maximum number of Categories is " & VB.Format(maxMasterCat, "0") & ".", MsgBoxStyle.OkOnly, "Maximum Categories")
                            Exit Sub
                        End If
                    Case "source"
                        If gridMaster.Rows.Count - 1 >= maxMasterSource Then
                            result = MsgBox("The maximum number of Sources is " & VB.Format(maxMasterSource, "0") & ".", MsgBoxStyle.OkOnly, "Maximum Sources")
                            Exit Sub
                        End If
                    Case "rating"
                        If gridMaster.Rows.Count - 1 >= maxMasterRating Then
                            result = MsgBox("The maximum number of Ratings is " & VB.Format(maxMasterRating, "0") & ".", MsgBoxStyle.OkOnly, "Maximum Ratings")
                            Exit Sub
                        End If
                    Case "aisle"
                        If gridMaster.Rows.Count - 1 >= maxMasterAisle Then
                            result = MsgBox("The maximum number of Aisles is " & VB.Format(maxMasterAisle, "0") & ".", MsgBoxStyle.OkOnly, "Maximum Aisles")
                            Exit Sub
                        End If
                    Case "meal"
                        If gridMaster.Rows.Count - 1 >= maxMasterMeal Then
                            result = MsgBox("The maximum number of Meals is " & VB.Format(maxMasterMeal, "0") & ".", MsgBoxStyle.OkOnly, "Maximum Meals")
                            Exit Sub
                        End If
                    Case "qty"
                        If gridMaster.Rows.Count - 1 >= maxMasterQty Then
                            result = MsgBox("The maximum number of Quantities is " & VB.Format(maxMasterQty, "0") & ".", MsgBoxStyle.OkOnly, "Maximum Quantities")
                            Exit Sub
                        End If
                    Case "units"
                        If gridMaster.Rows.Count - 1 >= maxMasterUnits Then
                            result = MsgBox("The maximum number of Units is " & VB.Format(maxMasterUnits, "0") & ".", MsgBoxStyle.OkOnly, "Maximum Units")
                            Exit Sub
                        End If
                    Case "ingr"
                        If gridMaster.Rows.Count - 1 >= maxMasterIngr Then
                            result = MsgBox("The maximum number of Ingredients is " & VB.Format(maxMasterIngr, "0") & ".", MsgBoxStyle.OkOnly, "Maximum Ingredients")
                            Exit Sub
                        End If
                    Case "ntrn"
                        ' Nutrition items use a fixed limit of 10000 rather than a configurable
                        ' maximum.
                        If gridMaster.Rows.Count - 1 >= 10000 Then
                            result = MsgBox("The maximum number of Nutrition items is " & VB.Format(10000, "0") & ".", MsgBoxStyle.OkOnly, "Maximum Nutrition Items")
                            Exit Sub
                        End If
                    Case "store"
                        If gridMaster.Rows.Count - 1 >= maxMasterStore Then
                            result = MsgBox("The maximum number of Stores is " & VB.Format(maxMasterStore, "0") & ".", MsgBoxStyle.OkOnly, "Maximum Stores")
                            Exit Sub
                        End If
                End Select
                If InstallType <> "Win" Then recStatus = 8
                save_master("add", recStatus, tempK, tempCat, tempAisle, tempStore)
            End If
            ' Pushes the saved name back into the calling form's combo box so the new value is
            ' selected there. For the ingredient lists this relies on frmIngr_loaded being 1,
            ' which is taken to mean Owner is an frmIngredient.
            Select Case activeDB
                Case "qty"
                    If frmIngr_loaded = 1 Then
                        CType(Owner, frmIngredient).cboQty.Text = tempCat
                    End If
                Case "units"
                    If frmIngr_loaded = 1 Then
                        CType(Owner, frmIngredient).cboUnit.Text = tempCat
                    End If
                Case "ingr"
                    If frmIngr_loaded = 1 Then
                        CType(Owner, frmIngredient).cboIngr.Text = tempCat
                    End If
                Case "ntrn"
                    If TypeOf Owner Is frmNutrition Then
                        CType(Owner, frmNutrition).cboNtrn.Text = tempCat
                    End If
            End Select
            ' Reloads from the database instead of editing the grid directly, so order by key and
            ' hidden key and status columns stay correct.
            load_list()
            ' Resetting also returns cmdAdd to "&Add" mode and lblStatus to "0".
            cmdClear_Click(eventSender, eventArgs)
            ' Searches from row 1 in column 0 for the saved name. A positive result selects that
            ' row; otherwise the selection falls back to the header row 0.
            Dim offset As Integer = gridMaster.FindRow(tempCat, 1, 0, True)
            If offset > 0 Then
                gridMaster.RowSel = offset
                gridMaster.Row = offset
            Else
                gridMaster.RowSel = 0
            End If
        Catch ex As Exception
            ShowError(ex, "cmdAdd_Click")
            FileClose(1)
        End Try
    End Sub
    Private Sub menuDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuDelete.Click
        Dim dr As System.Data.OleDb.OleDbDataReader
        Dim selTemp As Integer
        Dim tempKey As String
        Try
            ' RowSel below 1 means nothing or only the header is selected.
            If gridMaster.RowSel < 1 Then Exit Sub
            ' The key is read from hidden column 3: a quantity's key is not CreateKey of its name.
            tempKey = gridMaster.GetData(gridMaster.RowSel, 3)
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@Key", tempKey)
            ' Only records not already at status 2 are matched, so deleting an already
            ' soft-deleted key does nothing in the database.
            cmd.CommandText = "SELECT * FROM " & lookup_table_name(activeDB) & " WHERE [Key]=? AND [REC_STATUS]<>2"
            dr = cmd.ExecuteReader
            If dr.HasRows = True Then
                dr.Read()
                If dr.GetInt16(1) = 8 Or InstallType = "Win" Then
                    cmd.CommandText = "DELETE FROM " & lookup_table_name(activeDB) & " WHERE [Key]=? AND [REC_STATUS]<>2"
                Else
                    cmd.CommandText = "UPDATE " & lookup_table_name(activeDB) & " SET [REC_STATUS]='2' WHERE [Key]=?"
                End If
                dr.Close()
                ' The chosen DELETE or UPDATE runs here and the reader it returns is closed just
                ' below.
                dr = cmd.ExecuteReader
            End If
            dr.Close()
            cmd.Parameters.Clear()
            selTemp = gridMaster.RowSel
            ' The grid row is removed locally without reloading, even if no matching database row
            ' was found.
            gridMaster.Rows.Remove(selTemp)
            ' Keeps the selection at the same index when a row follows it; otherwise it moves to
            ' the new last row. For example, deleting row 5 of 5 entries leaves Count 5, so row 4
            ' is selected.
            If selTemp < gridMaster.Rows.Count Then
                gridMaster.RowSel = selTemp
            Else
                If gridMaster.Rows.Count > 1 Then gridMaster.RowSel = gridMaster.Rows.Count - 1
            End If
        Catch ex As Exception
            cmd.Parameters.Clear()
            ShowError(ex, "menuDelete_Click")
        End Try
    End Sub
    Private Sub menuEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuEdit.Click
        Try
            If gridMaster.RowSel < 1 Then Exit Sub
            ' The hidden key and status go into lblKey and lblStatus, which cmdAdd uses to decide
            ' between an in-place update and a replace.
            txtCat.Text = gridMaster.GetData(gridMaster.RowSel, 0)
            cboAisle.Text = gridMaster.GetData(gridMaster.RowSel, 1)
            cboStore.Text = gridMaster.GetData(gridMaster.RowSel, 2)
            lblKey.Text = gridMaster.GetData(gridMaster.RowSel, 3)
            lblStatus.Text = gridMaster.GetData(gridMaster.RowSel, 4)
            cmdAdd.Text = "Update"
            txtCat.Focus()
        Catch ex As Exception
            ShowError(ex, "cmdEdit_Click")
        End Try
    End Sub
    Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
        txtCat.Text = ""
        cboStore.Text = ""
        cboAisle.Text = ""
        cmdAdd.Text = "&Add"
        ' "0" keeps the CShort conversion in cmdAdd valid in add mode.
        lblStatus.Text = "0"
        txtCat.Focus()
    End Sub
    Private Sub cmdImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImport.Click
        Dim frmIdata As New frmImportMaster
        frmIdata.ShowDialog()
        frmIdata.Dispose()
        ' The list is reloaded after the import dialog closes so imported entries appear.
        load_list()
    End Sub
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Close()
    End Sub
    Private Sub frmMasterCat_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' Aisle, store and Import apply only to ingredients.
            If activeDB = "ingr" Then
                cboAisle.Visible = True
                lblAisle.Visible = True
                lblStore.Visible = True
                cboStore.Visible = True
            Else
                cmdImport.Visible = False
                cboAisle.Visible = False
                lblAisle.Visible = False
                lblStore.Visible = False
                cboStore.Visible = False
            End If
            Select Case activeDB
                Case "source"
                    ' Each list sets its own maximum name length, label and title. Nutrition items
                    ' and stores use a fixed 80.
                    txtCat.MaxLength = maxSourceLength
                    lblNew.Text = "New Source"
                    Me.Text = "Edit Source Master List"
                Case "rating"
                    txtCat.MaxLength = maxRatingLength
                    lblNew.Text = "New Rating"
                    Me.Text = "Edit Rating Master List"
                Case "aisle"
                    txtCat.MaxLength = maxAisleLength
                    lblNew.Text = "New Aisle"
                    Me.Text = "Edit Aisle Master List"
                Case "meal"
                    txtCat.MaxLength = maxMealLength
                    lblNew.Text = "New Meal"
                    Me.Text = "Edit Meal Master List"
                Case "qty"
                    txtCat.MaxLength = maxQtyLength
                    lblNew.Text = "New Quantity"
                    Me.Text = "Edit Quantity Master List"
                Case "units"
                    txtCat.MaxLength = maxUnitLength
                    lblNew.Text = "New Unit"
                    Me.Text = "Edit Unit Master List"
                Case "ingr"
                    cmdImport.Visible = True
                    txtCat.MaxLength = maxIngrLength
                    lblNew.Text = "New Ingredient"
                    'Load Ingredient aisle pulldown list (the form is shown again for each list)
                    cboAisle.Items.Clear() : cboStore.Items.Clear()
                    cmd.CommandText = "SELECT * FROM PDACookbookAisle WHERE REC_STATUS <> 2 ORDER BY [Key] ASC"
                    Dim dr As System.Data.OleDb.OleDbDataReader = cmd.ExecuteReader
                    If dr.HasRows = True Then
                        Do While dr.Read()
                            ' Column 3 holds the display name, as in load_list.
                            cboAisle.Items.Add(dr(3))
                        Loop
                    End If
                    dr.Close()
                    cmd.CommandText = "SELECT * FROM PDACookbookStore WHERE REC_STATUS <> 2 ORDER BY [Key] ASC"
                    dr = cmd.ExecuteReader
                    If dr.HasRows = True Then
                        Do While dr.Read()
                            cboStore.Items.Add(dr(3))
                        Loop
                    End If
                    dr.Close()
                    Me.Text = "Edit Ingredient Master List"
                Case "ntrn"
                    txtCat.MaxLength = 80
                    lblNew.Text = "New Nutrition Item"
                    Me.Text = "Edit Nutrition Master List"
                Case "store"
                    txtCat.MaxLength = 80
                    lblNew.Text = "New Store"
                    Me.Text = "Edit Store Master List"
                Case Else
                    txtCat.MaxLength = maxCatLength
                    lblNew.Text = "New Category"
                    Me.Text = "Edit Category Master List"
            End Select
            load_list()
            ' The header text comes from the label by stripping "New ", so "New Source" becomes
            ' "Source".
            gridMaster.SetData(0, 0, Replace(lblNew.Text, "New ", ""))
            If activeDB <> "ingr" Then
                ' With a single visible column, the name column takes the full grid width.
                ' Ingredients split the width 40/30/30 across name, aisle and store.
                gridMaster.Cols(0).Width = gridMaster.Width
            Else
                gridMaster.Cols(0).Width = gridMaster.Width * 0.4
                gridMaster.Cols(1).Width = gridMaster.Width * 0.3
                gridMaster.Cols(2).Width = gridMaster.Width * 0.3
                gridMaster.SetData(0, 1, "Aisle")
                gridMaster.SetData(0, 2, "Store")
            End If
            ' Columns 3 and 4 hold the key and status for menuEdit and menuDelete, so they stay
            ' hidden.
            gridMaster.Cols(4).Visible = False
            gridMaster.Cols(3).Visible = False
            ' Starts the form in add mode with empty fields and focus on the name box.
            cmdClear_Click(eventSender, eventArgs)
        Catch ex As Exception
            ShowError(ex, "frmMasterCat_Load")
        End Try
    End Sub
    Private Sub txtCat_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCat.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Return Then
            ' For ingredients, Enter moves on to the store box so the extra fields can be filled
            ' in before saving; for every other list, Enter saves at once.
            If activeDB = "ingr" Then
                cboStore.Focus()
            Else
                cmdAdd_Click(eventSender, eventArgs)
            End If
            ' Marking the key handled stops the Enter character from reaching the text box.
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub mnuClearList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClearList.Click
        Try
            ' With only the header row present, there is nothing to clear, so no prompt is shown.
            If gridMaster.Rows.Count = 1 Then Exit Sub
            If MsgBox("Do you want to CLEAR this Master List?" & CR & CR & "This will delete ALL entries.", MsgBoxStyle.YesNo, "Clear Master List") = MsgBoxResult.Yes Then
                ' The grid is emptied before the database statements run, so it stays empty even
                ' if they fail.
                gridMaster.Rows.Count = 1
                If InstallType <> "Win" Then
                    ' On non-"Win" installs, rows at 8 are deleted first and every remaining row
                    ' is then marked 2. The order matters: reversed, the rows at 8 would already
                    ' be 2 and would never be deleted.
                    cmd.CommandText = "DELETE FROM " & lookup_table_name(activeDB) & "  WHERE [REC_STATUS]=8"
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "UPDATE " & lookup_table_name(activeDB) & "  SET [REC_STATUS]=2 WHERE [REC_STATUS]<>2"
                    cmd.ExecuteNonQuery()
                Else
                    ' On "Win" installs every row in the table is deleted, including any already
                    ' at status 2.
                    cmd.CommandText = "DELETE FROM " & lookup_table_name(activeDB)
                    cmd.ExecuteNonQuery()
                End If
            End If
        Catch ex As Exception
            ShowError(ex, "mnuClearList_Click")
        End Try
    End Sub
End Class

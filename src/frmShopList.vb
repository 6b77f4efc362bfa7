' Keeps a shopping list stored in PDACookbookShop, shown in gridShop, with entry combo boxes
' filled from the aisle, store, quantity, unit and ingredient tables. On load the five combos are
' filled, the grid headers and hidden columns are set up, and LoadGrid reads every row whose
' REC_STATUS is not 2. Changes go through the shared command cmd and then either reload the grid
' or adjust it in place. Rows with status 8 are new and are deleted outright, other rows are
' soft-deleted by setting status 2, and edits mark them 4; when InstallType is "Win", rows are
' always deleted outright and written with status 0. Editing runs from menuEdit, which fills the
' combos and lblKey/lblStatus, to cmdAddUpdate, which reads those labels; Combine sets a button
' tag so the next save first removes the checked rows.
Option Strict Off
Option Explicit On
Imports C1.C1Zip
Imports C1.Win.C1FlexGrid
Imports C1.C1Preview
Imports Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmShopList
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes one shop row by its full key. A row whose status is 8, or any row when InstallType
    ''' is "Win", is deleted; any other row is soft-deleted by setting REC_STATUS to 2. The
    ''' [REC_STATUS]&lt;&gt;2 guard leaves an already soft-deleted row untouched. Errors go to
    ''' ShowError and are not rethrown, so callers carry on as if the delete succeeded.
    ''' </summary>
    Public Sub delete_shop(ByVal oldKey As String, ByVal oldStatus As String)
        ' mark it as a deleted entry
        ' oldKey is everything prior to the really important stuff
        Try
            ' Doubling each single quote keeps the key inside the SQL string literal; for example,
            ' Joe's becomes Joe''s.
            oldKey = Replace(oldKey, "'", "''")

            If oldStatus = "8" Or InstallType = "Win" Then
                cmd.CommandText = "DELETE FROM PDACookbookShop WHERE [REC_STATUS]<>2 AND [Key]='" & oldKey & "'"
            Else
                cmd.CommandText = "UPDATE PDACookbookShop SET [REC_STATUS]=2 WHERE [REC_STATUS]<>2 AND [Key]='" & oldKey & "'"
            End If

            Dim rows_affected As Integer = cmd.ExecuteNonQuery()
        Catch ex As Exception
            ShowError(ex, "delete_shop")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Refills cboAisle with column 3 of each live PDACookbookAisle row, ordered by Key. The column
    ''' is read by position, so a change to the table's column order changes what is shown.
    ''' menuAisleList_Click calls this again after the master list dialog closes.
    ''' </summary>
    Public Sub LoadAisle()
        Dim sqlCmd As OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader
        Try
            ' --- AISLE
            cboAisle.Items.Clear()
            sqlCmd = New OleDb.OleDbCommand
            sqlCmd.Connection = con
            sqlCmd.CommandText = "SELECT * FROM PDACookbookAisle WHERE [REC_STATUS]<>2 ORDER BY [Key] ASC"
            reader = sqlCmd.ExecuteReader
            If reader.HasRows = True Then
                Do While reader.Read
                    cboAisle.Items.Add(reader(3)) ' Aisle
                Loop
            End If
            ' The reader must be closed before the shared connection con runs another command,
            ' because OleDb allows only one open reader per connection.
            reader.Close()
        Catch ex As Exception
            ShowError(ex, "LoadAisle")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as LoadAisle, for cboStore from PDACookbookStore; menuStoreList_Click calls it
    ''' again after the dialog.
    ''' </summary>
    Public Sub LoadStore()
        Dim sqlCmd As OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader
        Try
            ' --- STORE
            cboStore.Items.Clear()
            sqlCmd = New OleDb.OleDbCommand
            sqlCmd.Connection = con
            sqlCmd.CommandText = "SELECT * FROM PDACookbookStore WHERE [REC_STATUS]<>2 ORDER BY [Key] ASC"
            reader = sqlCmd.ExecuteReader
            If reader.HasRows = True Then
                Do While reader.Read
                    cboStore.Items.Add(reader(3)) ' Store
                Loop
            End If
            reader.Close()
        Catch ex As Exception
            ShowError(ex, "LoadStore")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern, for cboQty from PDACookbookQty; menuQtyList_Click reloads it.
    ''' </summary>
    Public Sub LoadQty()
        Dim sqlCmd As OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader
        Try
            ' --- QTY
            cboQty.Items.Clear()
            sqlCmd = New OleDb.OleDbCommand
            sqlCmd.Connection = con
            sqlCmd.CommandText = "SELECT * FROM PDACookbookQty WHERE [REC_STATUS]<>2 ORDER BY [Key] ASC"
            reader = sqlCmd.ExecuteReader
            If reader.HasRows = True Then
                Do While reader.Read
                    cboQty.Items.Add(reader(3)) ' Qty
                Loop
            End If
            reader.Close()
        Catch ex As Exception
            ShowError(ex, "LoadQty")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern, for cboUnit from PDACookbookUnits; menuUnitList_Click reloads it.
    ''' </summary>
    Public Sub LoadUnits()
        Dim sqlCmd As OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader
        Try
            ' --- UNITS
            cboUnit.Items.Clear()
            sqlCmd = New OleDb.OleDbCommand
            sqlCmd.Connection = con
            sqlCmd.CommandText = "SELECT * FROM PDACookbookUnits WHERE [REC_STATUS]<>2 ORDER BY [Key] ASC"
            reader = sqlCmd.ExecuteReader
            If reader.HasRows = True Then
                Do While reader.Read
                    cboUnit.Items.Add(reader(3)) ' Unit
                Loop
            End If
            reader.Close()
        Catch ex As Exception
            ShowError(ex, "LoadUnits")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern, for cboItem from PDACookbookIngr; menuIngrList_Click reloads it.
    ''' </summary>
    Public Sub LoadIngr()
        Dim sqlCmd As OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader
        Try
            ' --- INGR
            cboItem.Items.Clear()
            sqlCmd = New OleDb.OleDbCommand
            sqlCmd.Connection = con
            sqlCmd.CommandText = "SELECT * FROM PDACookbookIngr WHERE [REC_STATUS]<>2 ORDER BY [Key] ASC"
            reader = sqlCmd.ExecuteReader
            If reader.HasRows = True Then
                Do While reader.Read
                    cboItem.Items.Add(reader(3)) ' Ingr
                Loop
            End If
            reader.Close()
        Catch ex As Exception
            ShowError(ex, "LoadIngr")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Saves the entry fields either as a new row or as a change to the row loaded by menuEdit,
    ''' chosen by the button text ("Add" or anything else). It can also update the ingredient's
    ''' default aisle and store. Afterwards it reloads the grid, clears the fields and reselects the
    ''' saved item.
    ''' </summary>
    Private Sub cmdAddUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddUpdate.Click
        Dim rowcount, foundrow As Integer
        Dim rowStatus, oldKey As String
        Dim aisle, store, qty, units, item As String
        Dim orig_status As String
        Try
            ' With no item entered nothing is saved, and a pending combine tag is kept.
            If cboItem.Text = "" Then
                Exit Sub
            End If
            ' The tag is set by menuCombine. Every checked row is removed before the combined row
            ' is saved. The button then reads "Add", so the branch below takes the insert path
            ' with status 8.
            If cmdAddUpdate.Tag = "combine" Then
                cmdAddUpdate.Text = "Add"
                cmdAddUpdate.Tag = ""
                If InstallType <> "Win" Then
                    cmd.CommandText = "DELETE FROM PDACookbookShop WHERE [REC_STATUS]=8 AND [Bought]<>0"
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "UPDATE PDACookbookShop SET [REC_STATUS]=2 WHERE [REC_STATUS]<>2 AND [Bought]<>0"
                    cmd.ExecuteNonQuery()
                Else
                    cmd.CommandText = "DELETE FROM PDACookbookShop WHERE [Bought]<>0"
                    cmd.ExecuteNonQuery()
                End If
            End If
            ' orig_status starts as the status of the row being edited, which menuEdit copied into
            ' lblStatus.
            orig_status = lblStatus.Text

            ' create the key - we have to use this, since they could be updating and changed the key in the middle of this process
            oldKey = CreateKey(cboStore.Text & "~" & cboAisle.Text & "~" & cboItem.Text)
            aisle = cboAisle.Text
            store = cboStore.Text
            qty = cboQty.Text
            units = cboUnit.Text
            item = cboItem.Text

            ' The key is compared with lblKey up to its last "~"; for example, "S~A~Milk~7" gives
            ' "S~A~Milk". lblKey must therefore contain a "~", or Substring receives a length of
            ' -1 and throws into ShowError.
            If cmdAddUpdate.Text <> "Add" Then
                ' when oldKey<>newKey then they changed the item, aisle, or store on us...
                ' create a new entry with the next highest key, then deleted the old entry from PDACookbookShop to prevent orphans

                If oldKey <> (lblKey.Text.Substring(0, lblKey.Text.LastIndexOf("~"))) Then
                    rowStatus = gridShop.GetData(gridShop.RowSel, 7)
                    ' If the store, aisle or item changed, the old row is removed and the values
                    ' are inserted as a new row with status 8, rather than the key being rewritten
                    ' in place.
                    delete_shop(lblKey.Text, lblStatus.Text)
                    cmdAddUpdate.Text = "Add"
                    orig_status = "8"
                Else
                    ' If the key is unchanged, a row that is still new keeps status 8 and any
                    ' other row becomes 4.
                    If orig_status <> "8" Then
                        orig_status = "4"
                    End If
                End If
            Else
                cmdAddUpdate.Text = "Add"
                orig_status = "8" ' Added
            End If

            ' check CF installation. If so, make sure nothing remains hidden from the user...make everything visible!
            If InstallType = "Win" Then
                ' With InstallType "Win", every written row gets status 0, whatever was decided
                ' above.
                orig_status = "0"
            End If
            ' if the ingredient has never been assigned to an aisle, give it to the current one...
            If aisle <> "" And store <> "" Then
                cmd.CommandText = "SELECT * FROM PDACookbookIngr WHERE [REC_STATUS]<>2 AND [Key]='" & Replace(CreateKey(item), "'", "''") & "'"
                Dim aisle_blank, store_blank As Boolean
                Dim ingr_status As String = "0"
                Dim reader As OleDb.OleDbDataReader
                reader = cmd.ExecuteReader
                aisle_blank = False
                store_blank = False
                If reader.HasRows = True Then
                    reader.Read()
                    If InstallType = "Win" Then
                        ' Under "Win", the ingredient's existing status is written back unchanged;
                        ' otherwise its REC_STATUS is set to "0".
                        ingr_status = reader(1)
                    End If
                    If reader(4) IsNot DBNull.Value Then
                        If reader.GetString(4) = "" Then
                            aisle_blank = True
                        End If
                    End If
                    If reader(5) IsNot DBNull.Value Then
                        If reader.GetString(5) = "" Then
                            store_blank = True
                        End If
                    End If
                End If
                ' The reader came from the shared cmd, so it must be closed before cmd is given
                ' new text below.
                reader.Close()
                If aisle_blank = True And store_blank = True Then
                    cmd.CommandText = "UPDATE PDACookbookIngr SET [REC_STATUS]='" & ingr_status & "', [Aisle]='" & Replace(aisle, "'", "''") & _
                    "', [Store]='" & Replace(store, "'", "''") & _
                    "' WHERE [Key]='" & Replace(CreateKey(item), "'", "''") & "'"
                    cmd.ExecuteNonQuery()
                End If
            End If

            If cmdAddUpdate.Text = "Add" Then
                ' Rows.Count includes the header row. With maxShop at 50, a grid of 50 items has
                ' 51 rows, 51 > 50 is true, and the add is refused; so the list holds at most
                ' maxShop items.
                If gridShop.Rows.Count > maxShop Then
                    result = MsgBox("The maximum number of items in the shopping list is " & Format(maxShop) & ".", MsgBoxStyle.OkOnly, "Maximum Number Items")
                    Exit Sub
                Else
                    ' On this path, the ExecuteNonQuery further down runs whatever command cmd
                    ' holds after insert_shopping_list returns.
                    insert_shopping_list(orig_status, qty, units, item, aisle, store, "")
                End If
            Else
                ' The update targets the full lblKey, including its last segment, so only the row
                ' loaded by menuEdit changes. Each value is quote-doubled first.
                oldKey = Replace(lblKey.Text, "'", "''")
                aisle = Replace(aisle, "'", "''")
                store = Replace(store, "'", "''")
                qty = Replace(qty, "'", "''")
                units = Replace(units, "'", "''")
                item = Replace(item, "'", "''")
                cmd.CommandText = "UPDATE PDACookbookShop SET [REC_STATUS]='" & orig_status & _
                "', Qty='" & qty & _
                "', [Units]='" & units & _
                "', [Item]='" & item & _
                 "', [Aisle]='" & aisle & _
                 "', [Store]='" & store & _
                "' WHERE [Key]='" & oldKey & "'"
            End If

            rowcount = cmd.ExecuteNonQuery

            ' The grid is rebuilt from the table. cmdReset_Click then clears the fields, the
            ' combine tag and the Update mode.
            Call LoadGrid()

            cmdReset_Click(eventSender, eventArgs)

            ' Search column 3, case-sensitive, from row 1. FindRow returns -1 when there is no
            ' match, so the selection is left alone in that case.
            foundrow = gridShop.FindRow(item, 1, 3, True)
            If foundrow > 0 Then
                gridShop.RowSel = foundrow
                gridShop.Row = foundrow
            End If
        Catch ex As Exception
            ShowError(ex, "cmdAddUpdate_Click")
            Exit Sub
        End Try
    End Sub
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Grid columns are 0 check box (Bought), 1 qty, 2 unit, 3 item, 4 aisle, 5 store, 6 key, 7
    ''' status and 8 the note (the recipe an item came from). Columns 6 to 8 are hidden. Code
    ''' elsewhere reads these by index.
    ''' </summary>
    Public Sub LoadGrid()
        Dim rowcount As Integer
        Try
            ' Setting Rows.Count to 1 drops every data row and keeps the header.
            gridShop.Rows.Count = 1
            cmd.CommandText = "SELECT * FROM PDACookbookShop WHERE [REC_STATUS]<>2 ORDER BY [Key] ASC"
            Dim reader As OleDb.OleDbDataReader
            reader = cmd.ExecuteReader()
            If reader.HasRows = True Then
                Do While reader.Read()
                    ' AddItem puts table column 3 (Bought) into grid column 0, the check box. The
                    ' SetData calls below fill columns 1 to 8.
                    gridShop.AddItem(reader(3))
                    ' The row just added is always the last one.
                    rowcount = gridShop.Rows.Count - 1 ' rowcount is same as current row
                    ' Table columns by position: 1 status, 2 key, 3 bought, 4 to 8 qty, unit,
                    ' item, aisle and store, and 9 note. The final True tells the grid to coerce
                    ' the value to the column's type.
                    gridShop.SetData(rowcount, 1, reader(4), True) ' 1 qty
                    gridShop.SetData(rowcount, 2, reader(5), True) ' 2 Unit
                    gridShop.SetData(rowcount, 3, reader(6), True) ' 3 Ingredient
                    gridShop.SetData(rowcount, 4, reader(7), True) ' 4 Aisle
                    gridShop.SetData(rowcount, 5, reader(8), True) ' 5 Store
                    gridShop.SetData(rowcount, 6, reader(2), True) ' 6 Key
                    gridShop.SetData(rowcount, 7, reader(1), True) ' 7 STATUS
                    gridShop.SetData(rowcount, 8, reader(9), True) ' 8 Note
                Loop
            End If

            reader.Close()

            ' The first data row is selected whenever the list is not empty.
            If gridShop.Rows.Count > 1 Then
                gridShop.RowSel = 1
            End If

            Exit Sub
        Catch ex As Exception
            ShowError(ex, "LoadGrid")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The combos are filled first, then the grid headers and column layout are set, and only then
    ''' are the rows loaded.
    ''' </summary>
    Private Sub frmShopList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' Fill in lists of entries for Aisles, Stores, Units, Qty, and Ingredients
            LoadAisle()
            LoadStore()
            LoadQty()
            LoadUnits()
            LoadIngr()

            ' set up grid with custom colum headers
            gridShop.Cols(0).DataType = GetType(System.Boolean)
            gridShop.SetData(0, 0, "X")
            gridShop.SetData(0, 1, "Qty")
            gridShop.SetData(0, 2, "Amt")
            gridShop.SetData(0, 3, "Item")
            gridShop.SetData(0, 4, "Aisle")
            gridShop.SetData(0, 5, "Store")
            gridShop.Cols(6).Visible = False
            gridShop.Cols(7).Visible = False
            gridShop.Cols(8).Visible = False

            ' The widths add up to the whole grid width measured at load; for example, a width of
            ' 300 gives 30, 30, 30, 90, 60 and 60. Later resizing does not recompute them.
            gridShop.Cols(0).Width = gridShop.Width * 0.1
            gridShop.Cols(1).Width = gridShop.Width * 0.1
            gridShop.Cols(2).Width = gridShop.Width * 0.1
            gridShop.Cols(3).Width = gridShop.Width * 0.3
            gridShop.Cols(4).Width = gridShop.Width * 0.2
            gridShop.Cols(5).Width = gridShop.Width * 0.2

            Call LoadGrid()

            Exit Sub
        Catch ex As Exception
            ShowError(ex, "frmShopList_Load")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' When the typed item matches a live ingredient key, its stored aisle and store replace
    ''' whatever is in those combos. A NULL field converts to an empty string and clears the box.
    ''' </summary>
    Private Sub cboItem_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboItem.LostFocus
        Dim reader As OleDb.OleDbDataReader
        Try
            cmd.CommandText = "SELECT * FROM PDACookbookIngr WHERE [Key]='" & CreateKey(Replace(cboItem.Text, "'", "''")) & "' AND [REC_STATUS]<>2"
            reader = cmd.ExecuteReader
            If reader.HasRows = True Then
                reader.Read()
                cboAisle.Text = reader(4).ToString
                cboStore.Text = reader(5).ToString
            End If

            reader.Close()
            Exit Sub
        Catch ex As Exception
            ShowError(ex, "cboItem_LostFocus")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Enter moves focus through the fields in the order Qty, Unit, Item, Aisle, Store. Setting
    ''' Handled stops the key's default handling.
    ''' </summary>
    Private Sub cboQty_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cboQty.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            cboUnit.Focus()
            eventArgs.Handled = True
        End If
    End Sub


    Private Sub cboUnit_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cboUnit.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            cboItem.Focus()
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub cboItem_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cboItem.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            cboAisle.Focus()
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub cboAisle_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cboAisle.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            cboStore.Focus()
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter in the last field saves the entry, just as clicking the Add/Update button would.
    ''' </summary>
    Private Sub cboStore_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cboStore.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
            cmdAddUpdate_Click(eventSender, eventArgs)
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Only a click in column 0 toggles Bought. The new value is written straight to the table, so
    ''' the delete-checked and combine actions see the same state as the grid.
    ''' </summary>
    Private Sub gridShop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles gridShop.Click
        Dim bought, rowcount As Integer
        Dim entrykey, status As String
        Try
            If gridShop.ColSel = 0 Then ' gridShop checked - select or unselect item
                ' A true Boolean converts to -1, so any nonzero value counts as checked and
                ' becomes 0; otherwise the value becomes 1.
                bought = gridShop.GetData(gridShop.RowSel, 0)
                If bought <> 0 Then
                    bought = 0
                Else
                    bought = 1
                End If

                gridShop.SetData(gridShop.RowSel, 0, bought)
                entrykey = gridShop.GetData(gridShop.RowSel, 6)
                status = gridShop.GetData(gridShop.RowSel, 7)

                If status <> "8" Then
                    ' Status=8 for new items, 4 after sent to desktop
                    status = "4" ' Updated
                End If
                ' Format(bought, "0") writes Bought as 0 or 1.
                cmd.CommandText = "UPDATE PDACookbookShop SET [REC_STATUS]='" & status & "', [Bought]=" & Format(bought, "0") & " WHERE [Key]='" & Replace(entrykey, "'", "''") & "'"
                rowcount = cmd.ExecuteNonQuery()
            End If
            Exit Sub
        Catch ex As Exception
            ShowError(ex, "gridShop_Click")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The note in hidden column 8 is matched against column 0 of MainForm.gridRecipes,
    ''' case-insensitive, starting at row 1. On a match, that recipe is selected and this form
    ''' closes. The note is read from the cursor row (Row), while the guard checks RowSel.
    ''' </summary>
    Private Sub menuView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuView.Click
        Dim foundrow As Integer = 0
        Try
            If gridShop.RowSel < 1 Then Exit Sub
            If gridShop.Rows.Count = 1 Then Exit Sub
            foundrow = MainForm.gridRecipes.FindRow(gridShop.GetData(gridShop.Row, 8), 1, 0, False)
            If foundrow < 1 Then
                result = MsgBox("The recipe was not found in the current list." & CR & "Close the Shopping List, click List All to list all recipes, then try again.", MsgBoxStyle.OkOnly, "Recipe Not Found")
                Exit Sub
            End If
            MainForm.gridRecipes.Row = foundrow
            MainForm.gridRecipes.RowSel = foundrow
            Me.Close()
        Catch ex As Exception
            ShowError(ex, "menuView_Click")
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Clears the list after a Yes/No confirmation. The grid is emptied before the table changes,
    ''' so it is not reloaded afterwards.
    ''' </summary>
    Private Sub menuDeleteAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuDeleteAll.Click
        Dim result As Integer
        Dim rows_affected As Integer
        Try
            If gridShop.Rows.Count = 1 Then Exit Sub
            result = MsgBox("Do you want to CLEAR the Shopping List?" & CR & CR & "This will delete ALL entries.", MsgBoxStyle.YesNo, "Clear Shopping List")
            If result <> MsgBoxResult.Yes Then
                Exit Sub
            End If
            gridShop.Rows.Count = 1
            If InstallType <> "Win" Then
                ' New rows are deleted first; otherwise the following UPDATE would mark them 2 and
                ' they would be kept as soft-deleted rows.
                cmd.CommandText = "DELETE FROM PDACookbookShop WHERE [REC_STATUS]=8"
                rows_affected = cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE PDACookbookShop SET [REC_STATUS]=2 WHERE [REC_STATUS]<>2"
                rows_affected = cmd.ExecuteNonQuery()
            Else
                ' With InstallType "Win", every row is removed, including rows already
                ' soft-deleted.
                cmd.CommandText = "DELETE FROM PDACookbookShop"
                rows_affected = cmd.ExecuteNonQuery()
            End If

            Exit Sub
        Catch ex As Exception
            ShowError(ex, "menuDeleteAll_Click")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Same status rules as menuDeleteAll, applied only to rows whose Bought is nonzero. Since the
    ''' remaining rows vary, the grid is reloaded.
    ''' </summary>
    Private Sub menuDeleteChecked_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuDeleteChecked.Click
        Dim result As Integer
        Dim rows_affected As Integer
        Try
            If gridShop.Rows.Count = 1 Then Exit Sub
            result = MsgBox("Do you want to delete all checked items?", MsgBoxStyle.YesNo, "Delete Checked Items")
            If result <> MsgBoxResult.Yes Then
                Exit Sub
            End If
            If InstallType <> "Win" Then
                cmd.CommandText = "DELETE FROM PDACookbookShop WHERE [REC_STATUS]=8 AND [Bought]<>0"
                rows_affected = cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE PDACookbookShop SET [REC_STATUS]=2 WHERE [REC_STATUS]<>2 AND [Bought]<>0"
                rows_affected = cmd.ExecuteNonQuery()
            Else
                cmd.CommandText = "DELETE FROM PDACookbookShop WHERE [Bought]<>0"
                rows_affected = cmd.ExecuteNonQuery()
            End If
            Call LoadGrid()
            Exit Sub
        Catch ex As Exception
            ShowError(ex, "menuDeleteChecked_Click")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The key and status come from the hidden columns of the selected row, so delete_shop applies
    ''' the status 8 rule itself. The grid is then adjusted in place rather than reloaded.
    ''' </summary>
    Private Sub menuDeleteOne_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuDeleteOne.Click
        Dim KeyStr As String
        Dim StatusStr As String
        Try
            If gridShop.RowSel < 1 Then Exit Sub
            KeyStr = gridShop.GetData(gridShop.RowSel, 6)
            StatusStr = gridShop.GetData(gridShop.RowSel, 7)
            delete_shop(KeyStr, StatusStr)
            ' When only one data row is left, the grid is cut back to its header instead of
            ' calling RemoveItem.
            If gridShop.Rows.Count = 2 Then
                gridShop.Rows.Count = 1
            Else
                gridShop.RemoveItem(gridShop.RowSel)
            End If
            Exit Sub
        Catch ex As Exception
            ShowError(ex, "menuDeleteOne_Click")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Copies the selected row into the entry fields, and its key and status into lblKey and
    ''' lblStatus, which cmdAddUpdate_Click reads in Update mode. A DBNull cell leaves the matching
    ''' control with its previous text.
    ''' </summary>
    Private Sub menuEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuEdit.Click
        Try
            If gridShop.RowSel < 1 Then Exit Sub
            If gridShop.GetData(gridShop.RowSel, 1) IsNot DBNull.Value Then
                cboQty.Text = gridShop.GetData(gridShop.RowSel, 1)
            End If
            If gridShop.GetData(gridShop.RowSel, 2) IsNot DBNull.Value Then
                cboUnit.Text = gridShop.GetData(gridShop.RowSel, 2)
            End If
            If gridShop.GetData(gridShop.RowSel, 3) IsNot DBNull.Value Then
                cboItem.Text = gridShop.GetData(gridShop.RowSel, 3)
            End If
            If gridShop.GetData(gridShop.RowSel, 4) IsNot DBNull.Value Then
                cboAisle.Text = gridShop.GetData(gridShop.RowSel, 4)
            End If
            If gridShop.GetData(gridShop.RowSel, 5) IsNot DBNull.Value Then
                cboStore.Text = gridShop.GetData(gridShop.RowSel, 5)
            End If
            If gridShop.GetData(gridShop.RowSel, 6) IsNot DBNull.Value Then
                lblKey.Text = gridShop.GetData(gridShop.RowSel, 6)
            End If
            If gridShop.GetData(gridShop.RowSel, 7) IsNot DBNull.Value Then
                lblStatus.Text = gridShop.GetData(gridShop.RowSel, 7)
            End If
            cmdAddUpdate.Text = "Update"
            cboQty.Focus()
            Exit Sub
        Catch ex As Exception
            ShowError(ex, "menuEdit_Click")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' activeDB tells frmMasterCat which list to edit. The dialog is modal, so the reload below
    ''' runs only after it closes, and the combo then shows the table's current rows.
    ''' </summary>
    Private Sub menuAisleList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuAisleList.Click
        activeDB = "aisle"
        ShowForm(frmMasterCat, FormShowConstants.Modal, Me)
        Call LoadAisle()
    End Sub
    Private Sub menuStoreList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuStoreList.Click
        activeDB = "store"
        ShowForm(frmMasterCat, FormShowConstants.Modal, Me)
        Call LoadStore()
    End Sub
    Private Sub menuIngrList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuIngrList.Click
        activeDB = "ingr"
        ShowForm(frmMasterCat, FormShowConstants.Modal, Me)
        Call LoadIngr()
    End Sub
    Private Sub menuQtyList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuQtyList.Click
        activeDB = "qty"
        ShowForm(frmMasterCat, FormShowConstants.Modal, Me)
        Call LoadQty()
    End Sub
    Private Sub menuUnitList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuUnitList.Click
        activeDB = "units"
        ShowForm(frmMasterCat, FormShowConstants.Modal, Me)
        Call LoadUnits()
    End Sub
    ''' <summary>
    ''' Returns the form to Add mode and drops a pending combine. lblKey and lblStatus are not
    ''' cleared; they are read only in Update mode.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click
        cmdAddUpdate.Text = "Add"
        cmdAddUpdate.Tag = ""
        cboItem.Text = ""
        cboAisle.Text = ""
        cboQty.Text = ""
        cboUnit.Text = ""
        cboStore.Text = ""
        cboQty.Focus()
    End Sub

    ''' <summary>
    ''' Uses its own command, so the shared cmd is not disturbed. OleDb binds the ? by position, so
    ''' the parameter name has no effect. When several ingredients match, the loop leaves the aisle
    ''' and store of the last one by Key order.
    ''' </summary>
    Private Sub cboItem_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboItem.SelectedIndexChanged
        Dim reader As OleDb.OleDbDataReader
        Dim sqlCmd As OleDb.OleDbCommand
        Try
            sqlCmd = New OleDb.OleDbCommand
            sqlCmd.Connection = con

            sqlCmd.CommandText = "SELECT * FROM PDACookbookIngr WHERE [REC_STATUS]<>2 AND Ingredient=? ORDER BY [Key] ASC"
            sqlCmd.Parameters.AddWithValue("@Ingredient", cboItem.Text)
            reader = sqlCmd.ExecuteReader
            If reader.HasRows = True Then
                Do While reader.Read
                    cboAisle.Text = reader(4).ToString
                    cboStore.Text = reader(5).ToString
                Loop
            End If
            reader.Close()
        Catch ex As Exception
            ShowError(ex, "Select Ingr SL")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The first pass counts checked rows and stops with a message when none are checked. The
    ''' second pass builds one entry from all checked rows and puts it in the fields; saving it
    ''' through cmdAddUpdate_Click then replaces the checked rows.
    ''' </summary>
    Private Sub menuCombine_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuCombine.Click
        Dim checked As Integer
        Dim checkedcount As Integer
        Dim aisle, store, item, qty, units As String
        Dim i As Integer
        Dim keep_unit As Boolean
        Dim total As Double
        Try
            If gridShop.Rows.Count = 1 Then Exit Sub
            checkedcount = 0
            For i = 1 To gridShop.Rows.Count - 1
                checked = gridShop.GetData(i, 0) ' Current Item checked
                If checked <> 0 Then
                    checkedcount = checkedcount + 1
                End If
            Next i
            If checkedcount = 0 Then
                MsgBox("You must check 2 or more items, then click Combine.", MsgBoxStyle.OkOnly, "Nothing Checked")
                Exit Sub
            End If

            aisle = ""
            store = ""
            item = ""
            units = ""
            total = 0
            keep_unit = True
            checkedcount = 0
            For i = 1 To gridShop.Rows.Count - 1
                checked = gridShop.GetData(i, 0) ' Current Item checked
                If checked <> 0 Then
                    ' Item, aisle and store each come from the first checked row where that value
                    ' is not empty.
                    If item = "" Then
                        item = gridShop.GetData(i, 3)
                    End If
                    If aisle = "" Then
                        aisle = gridShop.GetData(i, 4)
                    End If
                    If store = "" Then
                        store = gridShop.GetData(i, 5)
                    End If
                    ' The first checked row sets the unit. Any later checked row with a different
                    ' unit clears keep_unit.
                    If checkedcount = 0 Then
                        units = gridShop.GetData(i, 2)
                    Else
                        If units <> gridShop.GetData(i, 2) Then
                            keep_unit = False
                        End If
                    End If
                    qty = gridShop.GetData(i, 1)
                    ' Each quantity goes through scaleIngr with factor 1, and Val of the result is
                    ' added to the total; for example, "2" and "1.5" give 3.5.
                    qty = scaleIngr(qty, 1, False)
                    total = total + Val(qty)
                    checkedcount = checkedcount + 1
                End If
            Next i
            cboAisle.Text = aisle
            cboStore.Text = store
            cboItem.Text = item
            ' If the units differ, the unit and quantity fields keep their earlier text, and the
            ' user must fill them in before clicking Update.
            If keep_unit = True Then
                cboUnit.Text = units
                cboQty.Text = Format(total)
            End If

            cmdAddUpdate.Text = "Update"
            ' This tag makes the next cmdAddUpdate_Click remove every checked row before it saves
            ' the combined entry.
            cmdAddUpdate.Tag = "combine"

            MsgBox("The combined Qty is shown on the right side of the dialog box" + vbNewLine + vbNewLine + _
            "Please check combined values and correct if necessary, then click Update." + vbNewLine + vbNewLine & _
            checkedcount & " items were combined.", MsgBoxStyle.OkOnly, "Verify Combined Items")
            Exit Sub

        Catch ex As Exception
            ShowError(ex, "menuCombine_Click")
            Exit Sub
        End Try

    End Sub
End Class

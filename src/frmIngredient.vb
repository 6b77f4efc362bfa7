' Lets the user build and reorder a recipe's ingredient list in a three-column grid of quantity,
' unit and ingredient, where row 0 holds the headers and data starts at row 1. The three combo
' boxes are filled from the quantity, unit and ingredient tables through the shared command
' object, and each is reloaded after the matching master-list form closes. The Add button's
' caption doubles as the mode flag: menuEdit switches it to "&Update" so the next click overwrites
' the selected row, and cmdClear_Click switches it back. On OK the rows are joined into MainForm's
' ingredients text box, and the shopping-list menus pass rows on to AddShopIngr.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmIngredient
	
    ''' <summary>
    ''' Swaps the selected row with its neighbour, with Dir -1 for up and 1 for down, then moves the
    ''' selection with it. The guards keep both rows inside the data area: row 0 is the header, so
    ''' moving up from row 1 or down from the last row does nothing. For example, with rows 1 to 4
    ''' and row 3 selected, Dir = 1 swaps rows 3 and 4 and leaves row 4 selected.
    ''' </summary>
    Private Sub MoveRow(ByVal Dir As Short)

        Dim rowToMove As Short
        Dim moveQty As String
        Dim moveUnit As String
        Dim moveIngr As String

        Try
            rowToMove = gridIngredients.RowSel

            If rowToMove < 1 Then Exit Sub
            If Dir = 1 Then
                If rowToMove >= gridIngredients.Rows.Count - 1 Then Exit Sub
            Else
                If rowToMove < 2 Then Exit Sub
            End If

            ' Save the selected row's three cells first, since the neighbour's values overwrite
            ' them next.
            moveQty = gridIngredients.GetData(rowToMove, 0)
            moveUnit = gridIngredients.GetData(rowToMove, 1)
            moveIngr = gridIngredients.GetData(rowToMove, 2)

            gridIngredients.SetData(rowToMove, 0, gridIngredients.GetData(rowToMove + Dir, 0))
            gridIngredients.SetData(rowToMove, 1, gridIngredients.GetData(rowToMove + Dir, 1))
            gridIngredients.SetData(rowToMove, 2, gridIngredients.GetData(rowToMove + Dir, 2))

            gridIngredients.SetData(rowToMove + Dir, 0, moveQty)
            gridIngredients.SetData(rowToMove + Dir, 1, moveUnit)
            gridIngredients.SetData(rowToMove + Dir, 2, moveIngr)

            'Deselect a RowSel value to prevent crash
            gridIngredients.RowSel = -1

            ' Both RowSel and Row are set so the highlight and the current row follow the moved
            ' entry, and a second move continues from there.
            gridIngredients.RowSel = rowToMove + Dir
            gridIngredients.Row = gridIngredients.RowSel

        Catch ex As Exception
            Call ShowError(ex, "IngrMove")
        End Try

    End Sub

    ''' <summary>
    ''' Refills cboQty from the quantity table, skipping records whose REC_STATUS is 2 and keeping
    ''' Key order; the field at index 3 of each record is the value added. Errors go to ShowError.
    ''' </summary>
    Public Sub LoadQty()

        Try
            cboQty.Items.Clear()

            ' The command object is shared by all three loaders, so its text is replaced on each
            ' call, and the reader is closed before another query reuses the command.
            cmd.CommandText = "SELECT * FROM PDACookbookQty WHERE [REC_STATUS]<>2 ORDER BY [Key] ASC"
            Dim rstQty As OleDbDataReader = cmd.ExecuteReader()

            'Load quantities into combo box. 
            If rstQty.HasRows = True Then
                While rstQty.Read
                    cboQty.Items.Add(rstQty(3))
                End While
            End If

            rstQty.Close()

        Catch ex As Exception
            Call ShowError(ex, "LoadQty")
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as LoadQty, filling cboUnit from the units table.
    ''' </summary>
    Public Sub LoadUnits()

        Try
            cboUnit.Items.Clear()

            cmd.CommandText = "SELECT * FROM PDACookbookUnits WHERE [REC_STATUS]<>2 ORDER BY [Key] ASC"
            Dim rstUnits As OleDbDataReader = cmd.ExecuteReader()

            'Load units into combo box. 
            If rstUnits.HasRows = True Then
                While rstUnits.Read
                    cboUnit.Items.Add(rstUnits(3))
                End While
            End If

            rstUnits.Close()

        Catch ex As Exception
            Call ShowError(ex, "LoadUnits")
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as LoadQty, filling cboIngr from the ingredient table.
    ''' </summary>
    Public Sub LoadIngr()

        Try
            cboIngr.Items.Clear()

            cmd.CommandText = "SELECT * FROM PDACookbookIngr WHERE [REC_STATUS]<>2 ORDER BY [Key] ASC"
            Dim rstIngr As OleDbDataReader = cmd.ExecuteReader()

            'Load ingredients into combo box. 
            If rstIngr.HasRows = True Then
                While rstIngr.Read
                    cboIngr.Items.Add(rstIngr(3))
                End While
            End If

            rstIngr.Close()

        Catch ex As Exception
            Call ShowError(ex, "LoadIngr")
        End Try

    End Sub

    ''' <summary>
    ''' Appends or overwrites a grid row from the three combo boxes, depending on the button
    ''' caption. An empty ingredient is ignored whatever the quantity and unit. The limit applies
    ''' only when adding: Rows.Count - 1 is the number of data rows, so with maxIngr 3 and three
    ''' rows present a fourth add is refused, while an update is still allowed.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click

        Try
            'Ignore empty entries
            If cboIngr.Text = "" Then Exit Sub
            If cmdAdd.Text = "&Add" AndAlso gridIngredients.Rows.Count - 1 >= maxIngr Then
                result = MsgBox("The maximum number of ingredients is " & VB6.Format(maxIngr) & ".", vbOKOnly, "Maximum Ingredients")
                Exit Sub
            End If

            If cmdAdd.Text = "&Add" Then
                'add item to bottom of list
                gridIngredients.AddItem(cboQty.Text)
                gridIngredients.SetData(gridIngredients.Rows.Count - 1, 1, cboUnit.Text)
                gridIngredients.SetData(gridIngredients.Rows.Count - 1, 2, cboIngr.Text)
            Else
                'Update not add.
                gridIngredients.SetData(gridIngredients.RowSel, 0, cboQty.Text)
                gridIngredients.SetData(gridIngredients.RowSel, 1, cboUnit.Text)
                gridIngredients.SetData(gridIngredients.RowSel, 2, cboIngr.Text)
            End If

            ' After either add or update, the current row moves to the last row; the clear call
            ' then empties the inputs and returns the button to add mode.
            gridIngredients.Row = gridIngredients.Rows.Count - 1
            gridIngredients.ColSel = 2

            Call cmdClear_Click(cmdClear, New System.EventArgs())

        Catch ex As Exception
            Call ShowError(ex, "cmdAdd_Click")
        End Try

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Resets the inputs and puts the form back in add mode. cmdAdd_Click and menuDelete_Click call
    ''' it directly after they change the grid.
    ''' </summary>
    Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click

        cboQty.Text = ""
        cboUnit.Text = ""
        cboIngr.Text = ""
        cmdAdd.Text = "&Add"

        cboQty.Focus()

    End Sub

    ''' <summary>
    ''' Removes the selected data row and clears any pending edit. When only one data row remains,
    ''' the grid is cut back to the header row by setting Rows.Count to 1 rather than by RemoveItem.
    ''' </summary>
    Private Sub menuDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuDelete.Click

        Try
            If gridIngredients.RowSel < 1 Then Exit Sub 'no selection made

            If Me.gridIngredients.Rows.Count = 2 Then
                'last row in grid, reset the grid
                Me.gridIngredients.Rows.Count = 1
            Else
                gridIngredients.RemoveItem(gridIngredients.RowSel)
            End If

            Call cmdClear_Click(eventSender, eventArgs)

            gridIngredients.Row = gridIngredients.RowSel
            gridIngredients.ColSel = 2

        Catch ex As Exception
            Call ShowError(ex, "cmdDelete_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Copies the selected row into the combo boxes and changes the Add caption to "&amp;Update",
    ''' so the next cmdAdd_Click writes back to that row. A header or empty selection is ignored.
    ''' </summary>
    Private Sub menuEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuEdit.Click

        Try
            If gridIngredients.RowSel < 1 Then Exit Sub 'no selection made

            If gridIngredients.Rows.Count > 1 Then
                cboQty.Text = gridIngredients.GetData(gridIngredients.RowSel, 0)
                cboUnit.Text = gridIngredients.GetData(gridIngredients.RowSel, 1)
                cboIngr.Text = gridIngredients.GetData(gridIngredients.RowSel, 2)
                cmdAdd.Text = "&Update"
            End If

        Catch ex As Exception
            Call ShowError(ex, "cmdEdit_Click")
        End Try

    End Sub

    ''' <summary>
    ''' activeDB tells frmMasterCat which master list to edit. The form is shown modally, so
    ''' LoadIngr runs only after it closes and picks up its changes.
    ''' </summary>
    Private Sub menuIngrList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuIngrList.Click

        Try
            activeDB = "ingr"
            Call VB6.ShowForm(frmMasterCat, VB6.FormShowConstants.Modal, Me)
            Call Me.LoadIngr()

        Catch ex As Exception
            Call ShowError(ex, "cmdEditIngr_Click")
        End Try

    End Sub

    Private Sub menuQtyList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuQtyList.Click

        Try
            ' Same as the ingredient list, with "qty" selecting the quantity list and LoadQty
            ' refreshing cboQty.
            activeDB = "qty"
            Call VB6.ShowForm(frmMasterCat, VB6.FormShowConstants.Modal, Me)
            Call Me.LoadQty()

        Catch ex As Exception
            Call ShowError(ex, "cmdEditQty_Click")
        End Try

    End Sub

    Private Sub menuUnitList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuUnitList.Click

        Try
            ' Same again, with "units" selecting the unit list and LoadUnits refreshing cboUnit.
            activeDB = "units"
            Call VB6.ShowForm(frmMasterCat, VB6.FormShowConstants.Modal, Me)
            Call Me.LoadUnits()

        Catch ex As Exception
            Call ShowError(ex, "cmdEditUnits_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Builds the ingredient text for MainForm: each data row becomes qty|unit|ingredient followed
    ''' by ~, so rows (1, cup, flour) and (2, empty, eggs) give "1|cup|flour~2||eggs~". A non-empty
    ''' ingredient box first asks whether to go back, and Yes leaves the form open with the grid
    ''' unsaved. On error the form still closes after the message.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Try
            'Ask if user forgot to add his last edit. 
            If cboIngr.Text <> "" Then
                If MsgBox("You had started to add or edit an ingredient." & vbNewLine & vbNewLine & _
                                 "Do you want to go back and save your changes?", MsgBoxStyle.YesNo, "Changes Not Saved") = MsgBoxResult.Yes Then Exit Sub
            End If

            'Clear text in case method is called multiple times.
            MainForm.txtIngredients.Text = ""

            For tempRow As Short = 1 To gridIngredients.Rows.Count - 1
                MainForm.txtIngredients.Text = MainForm.txtIngredients.Text & gridIngredients.GetData(tempRow, 0) & "|" & gridIngredients.GetData(tempRow, 1) & "|" & gridIngredients.GetData(tempRow, 2) & "~"
            Next tempRow

            Call FillLists()
            Me.Close()

        Catch ex As Exception
            Call ShowError(ex, "cmdOK_Click")
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' frmIngr_loaded marks the form as open until FormClosed resets it to 0. The box lengths come
    ''' from shared limits, and the columns take 20, 20 and 60 percent of the grid width before the
    ''' three lists load.
    ''' </summary>
    Private Sub frmIngredient_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            frmIngr_loaded = 1

            Me.cboUnit.MaxLength = maxUnitLength
            Me.cboIngr.MaxLength = maxIngrLength
            Me.cboQty.MaxLength = maxQtyLength

            'Init grid headers
            gridIngredients.SetData(0, 0, "Qty")
            gridIngredients.SetData(0, 1, "Unit")
            gridIngredients.SetData(0, 2, "Ingredient")
            gridIngredients.Cols(0).Width = gridIngredients.Width * 0.2
            gridIngredients.Cols(1).Width = gridIngredients.Width * 0.2
            gridIngredients.Cols(2).Width = gridIngredients.Width * 0.6

            Call LoadQty()
            Call LoadUnits()
            Call LoadIngr()

        Catch ex As Exception
            Call ShowError(ex, "frmIngredient_Load")
        End Try

    End Sub

    Private Sub frmIngredient_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        frmIngr_loaded = 0

    End Sub

    ''' <summary>
    ''' Enter moves focus from quantity to unit; Handled stops the key from being processed further.
    ''' </summary>
    Private Sub cboQty_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cboQty.KeyDown

        If eventArgs.KeyCode = System.Windows.Forms.Keys.Return Then
            'When user hits enter focus on next combo text box.
            cboUnit.Focus()
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Enter moves focus from unit to ingredient, continuing the keyboard entry order.
    ''' </summary>
    Private Sub cboUnit_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cboUnit.KeyDown

        If eventArgs.KeyCode = System.Windows.Forms.Keys.Return Then
            'When user hits enter focus on next combo text box.
            cboIngr.Focus()
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Enter in the ingredient box acts as the Add/Update button, so keyboard entry runs quantity,
    ''' unit, ingredient, Enter.
    ''' </summary>
    Private Sub cbo_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cboIngr.KeyDown

        If eventArgs.KeyCode = System.Windows.Forms.Keys.Return Then
            'When user hits enter add the ingredient.
            Call cmdAdd_Click(eventSender, eventArgs)
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Dir -1 moves the selected row up one place.
    ''' </summary>
    Private Sub menuUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuUp.Click

        Call MoveRow(-1)

    End Sub

    ''' <summary>
    ''' Dir 1 moves the selected row down one place.
    ''' </summary>
    Private Sub menuDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuDown.Click

        Call MoveRow(1)

    End Sub

    ''' <summary>
    ''' Sends the selected row's three cells and the recipe name from MainForm to AddShopIngr. A
    ''' header selection, or no selection, does nothing.
    ''' </summary>
    Private Sub menuShopAddOne_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuShopAddOne.Click

        Try
            'no selection made
            If gridIngredients.RowSel < 1 Then Exit Sub

            'add selected ingredient
            Call AddShopIngr(gridIngredients.GetData(gridIngredients.RowSel, 0), gridIngredients.GetData(gridIngredients.RowSel, 1), gridIngredients.GetData(gridIngredients.RowSel, 2), MainForm.txtName.Text)

        Catch ex As Exception
            Call ShowError(ex, "menuShopAddOne_Click")
        End Try

    End Sub

    ''' <summary>
    ''' After the user confirms, every data row is passed to AddShopIngr in grid order. An error
    ''' stops the loop, leaves the rows already passed in place, and skips the completion message.
    ''' </summary>
    Private Sub menuShopAddAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuShopAddAll.Click

        Dim tempRow As Integer

        Try
            If MsgBox("Do you want to add ALL of this recipe's ingredients to the shopping list?", MsgBoxStyle.YesNo, "Add All Ingredients") = MsgBoxResult.Yes Then
                For tempRow = 1 To Me.gridIngredients.Rows.Count - 1
                    Call AddShopIngr(Me.gridIngredients.GetData(tempRow, 0), Me.gridIngredients.GetData(tempRow, 1), Me.gridIngredients.GetData(tempRow, 2), MainForm.txtName.Text)
                Next
                result = MsgBox("Finished adding all items to the shopping list.", MsgBoxStyle.OkOnly + MsgBoxStyle.ApplicationModal, "Add Complete")
            End If
        Catch ex As Exception
            'handle the error
            Call ShowError(ex, "menuShopAddAll_Click")
        End Try

    End Sub
End Class

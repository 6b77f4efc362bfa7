' Handles the main recipe window's menu commands and its edit tracking. Selecting a grid row loads
' that recipe into the fields and saves their text in the old* fields, and each TextChanged
' handler compares against those saved values to switch the form into Edit mode. frmReady and
' no_list stop the handlers from reacting while the code fills the controls itself. Other handlers
' export the shopping list to a text file, copy pictures to a memory card, rewrite ingredient
' units in place, and poll for a sync window whose appearance closes the form.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form
    Private mnuAdd As System.Windows.Forms.ToolStripMenuItem
    Private mnuSeparator4 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' Each old* field holds the text a control had when the current recipe was loaded in
    ''' gridRecipes_SelChange. The TextChanged handlers compare against these values, so the form
    ''' enters Edit mode only when the text really differs from what was loaded.
    ''' </summary>
    Dim oldServes As String
    Dim oldKey As String
    Dim oldName As String
    Dim valServes As String
    Dim oldPrepTime As String
    Dim oldIngredients As String
    Dim oldCategory As String
    Dim oldInstructions As String
    Dim oldNutrition As String
    Dim oldRating As String
    Dim oldSource As String
    Dim oldPicFile As String
    ''' <summary>
    ''' Set just before Timer1_Tick closes the form because the sync progress window appeared, so
    ''' code that runs during closing can tell this close apart from a user close.
    ''' </summary>
    Dim hotsyncClose As Boolean

    Public Sub mnuPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrint.Click
        Try
            ' A count below 2 means the grid holds only its header row, so there is no recipe to
            ' print.
            If gridRecipes.Rows.Count < 2 Then Exit Sub
            frmPrintOptions.ShowDialog()
            ChangeMode("Clear")
        Catch ex As Exception
            ShowError(ex, "mnuPrint_Click")
        End Try

    End Sub
    Public Sub mnuPrintSL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintSL.Click
        'print preview
        varDoc = "shoplist"
        PrintPreview.ShowDialog()
    End Sub

    Public Sub mnuPurchase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPurchase.Click
        OpenWebSite(Me.Handle.ToInt32, "http://www.quareno.com/pdacookbook/")
    End Sub

    Public Sub mnuRegister_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRegister.Click
        frmRegister.ShowDialog()
    End Sub

    Public Sub mnuRestore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRestore.Click
        ' The picture box is emptied before restore_common runs, so an image from the previous
        ' data does not stay on screen.
        imgPicture.Image = Nothing
        imgPicture.Refresh()
        Call restore_common()
    End Sub

    Public Sub mnuSaveAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSaveAll.Click
        ' Save runs only while the save button is shown, so this menu item does nothing when there
        ' are no unsaved changes to commit.
        If cmdNewSave.Visible = True Then cmdNewSave_Click(cmdNewSave, New System.EventArgs())
    End Sub

    Public Sub mnuSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSearch.Click
        cmdSearch_Click(cmdSearch, New System.EventArgs())
    End Sub

    Public Sub mnuSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSelectAll.Click
        On Error Resume Next
        Dim i As Integer

        ' no_list makes gridRecipes_SelChange exit at once, so selecting every row does not load
        ' each recipe in turn. On Error Resume Next skips rows that fail and still lets the flag
        ' be cleared.
        no_list = True
        ' Row 0 is the header, so selection starts at row 1.
        For i = 1 To gridRecipes.Rows.Count - 1
            gridRecipes.Rows(i).Selected = True
        Next i
        no_list = False

    End Sub


    Public Sub mnuSmartPaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSmartPaste.Click
        Parse(My.Computer.Clipboard.GetText)
    End Sub

    Public Sub mnuSplashShopper_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSplashShopper.Click
        Dim tmpName As String
        Dim fileNum As Integer
        Dim curStr As String
        Dim result As Integer
        Dim cmd As OleDbCommand
        Dim qty As Double
        Dim qtyStr As String
        Dim reader As OleDbDataReader
        Dim tStr As String

        Try
            SaveFileDialog1.Filter = "Text Files(*.txt)|*.txt|All Files (*.*)|*.*"
            SaveFileDialog1.Title = "Select Export File"
            SaveFileDialog1.FileName = ""

            cmd = New OleDbCommand

            cmd.Connection = con
            ' Rows with REC_STATUS 2 are left out, and ordering by Key keeps the file in the order
            ' items were stored.
            cmd.CommandText = "SELECT * FROM PDACookbookShop WHERE [REC_STATUS]<>2 ORDER BY [Key] ASC"
            reader = cmd.ExecuteReader()

            ' The save dialog appears only when there is something to export, so an empty list
            ' never creates a file.
            If reader.HasRows = True Then
                SaveFileDialog1.ShowDialog()
                tmpName = SaveFileDialog1.FileName

                ' An empty file name means the dialog was cancelled. The reader is closed before
                ' leaving because this exit skips the Close at the end.
                If tmpName = "" Then
                    reader.Close()
                    Exit Sub
                End If
                If My.Computer.FileSystem.FileExists(tmpName) Then
                    result = MsgBox("The filename already exists.  Would you like to overwrite the current file?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "File Exists")
                    If result = MsgBoxResult.No Then
                        reader.Close()
                        Exit Sub
                    End If
                End If

                fileNum = FreeFile()
                FileOpen(fileNum, tmpName, OpenMode.Output)

                ' Each row becomes one text line shaped as "- qty@ u:unit a:text value|extra", and
                ' each part is added only when its column has a value.
                Do While reader.Read
                    curStr = "-"
                    If reader.Item(4) IsNot DBNull.Value And reader.Item(4) IsNot "" Then
                        qtyStr = reader.Item(4)
                        ' The quantity goes through scaleIngr with factor 1, which turns its
                        ' stored text into a number Val can read. Values below 1 keep two decimals
                        ' (0.5 becomes "0.50"), other fractions keep one (1.5 becomes "1.5"), and
                        ' whole numbers keep none (2 becomes "2").
                        tStr = scaleIngr(qtyStr, 1, False)
                        qty = Val(tStr)
                        If qty < 1 Then
                            curStr = curStr & " " & Format(qty, "0.00") & "@"
                        ElseIf qty <> Int(qty) Then
                            curStr = curStr & " " & Format(qty, "0.0") & "@"
                        Else
                            curStr = curStr & " " & Format(qty, "0") & "@"
                        End If
                    End If

                    If reader(5) IsNot DBNull.Value And reader(5) IsNot "" Then
                        tStr = reader(5)
                        ' The unit is cut to its first four characters, and the next column below
                        ' to five, so each line stays short for the importing program.
                        If tStr.Length > 4 Then
                            tStr = tStr.Substring(0, 4)
                        End If
                        curStr = curStr & " u:" & tStr
                    End If

                    If reader(7) IsNot DBNull.Value And reader(7) IsNot "" Then
                        tStr = reader(7)
                        If tStr.Length > 5 Then
                            tStr = tStr.Substring(0, 5)
                        End If
                        curStr = curStr & " a:" & tStr
                    End If

                    ' Column 6 is added without a null check, and the column 8 value, if present,
                    ' follows a "|" separator.
                    curStr = curStr & " " & CStr(reader.Item(6))
                    If reader(8) IsNot DBNull.Value And reader(8) IsNot "" Then
                        curStr = curStr & "|" & CStr(reader(8))
                    End If

                    PrintLine(fileNum, curStr)
                Loop
                FileClose(fileNum)
                MsgBox("Export Complete. Please start SplashShopper and select the exported file as your import file.", MsgBoxStyle.Information, "Export")
            Else
                result = MsgBox("The shopping list is empty. Nothing to export.", MsgBoxStyle.Information, "Empty Shopping List")
            End If
            reader.Close()
        Catch ex As Exception
            ShowError(ex, "mnuSplashShopper_Click")
            ' After any failure the error is reported and then the main form itself is closed.
            Me.Close()
        End Try
    End Sub

    Public Sub mnuViewMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewMenu.Click
        cmdViewMenu_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuViewSL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewSL.Click
        cmdViewShop_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuWebsite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWebsite.Click
        OpenWebSite(Me.Handle.ToInt32, "www.quareno.com/pdacookbook/")
    End Sub

    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick

        Dim lhWndTop As Integer


        ' Looks for a top-level window with exactly this title, and FindWindow returns 0 when
        ' there is none. On the first match the timer is stopped before Close, so the tick cannot
        ' close the form twice.
        lhWndTop = FindWindow(vbNullString, "Hotsync Progress")
        If lhWndTop <> 0 Then
            hotsyncClose = True
            Timer1.Enabled = False
            Me.Close()
        End If

    End Sub
    Private Sub txtCategory_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCategory.TextChanged
        ' frmReady is False while gridRecipes_SelChange fills the fields, so loading a recipe does
        ' not count as an edit.
        If oldCategory <> txtCategory.Text And frmReady = True Then
            ChangeMode("Edit")
        End If
    End Sub

    Private Sub txtIngredients_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIngredients.TextChanged
        If oldIngredients <> txtIngredients.Text And frmReady = True Then
            ChangeMode("Edit")
        End If
    End Sub

    Private Sub txtNutrition_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNutrition.TextChanged
        If oldNutrition <> txtNutrition.Text And frmReady = True Then
            ChangeMode("Edit")
        End If
    End Sub

    Private Sub txtInstructions_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInstructions.TextChanged
        If oldInstructions <> txtInstructions.Text And frmReady = True Then
            ChangeMode("Edit")
        End If
    End Sub

    Private Sub txtName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtName.TextChanged
        Dim tmp As String
        If frmReady = True Then
            ' When no recipe is loaded (oldName is empty) and the form is not already adding one,
            ' typing a name starts a new recipe. The typed text is saved before cmdNew_Click and
            ' written back after it, and the caret goes to the end so typing can continue.
            If mode <> "Add" And oldName = "" Then
                tmp = txtName.Text
                cmdNew_Click(cmdNew, New System.EventArgs())
                txtName.Text = tmp
                txtName.SelectionStart = Len(txtName.Text)
                Exit Sub
            End If
            If oldName <> txtName.Text Then
                ChangeMode("Edit")
            End If
        End If
    End Sub

    Private Sub txtName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        ' Enter (13) moves focus to the category button and is swallowed by setting the key to 0,
        ' so the text box never gets the key.
        If KeyAscii = 13 Then
            KeyAscii = 0
            cmdCatAdd.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtServes_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtServes.TextChanged
        If oldServes <> txtServes.Text And frmReady = True Then
            ChangeMode("Edit")
        End If
    End Sub

    Private Sub cmdCatAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCatAdd.Click
        Dim newCat As frmCategory
        Dim I As Integer
        Dim TStrings() As String
        Try
            newCat = New frmCategory
            newCat.Show()

            newCat.lstCatRecipe.Items.Clear()
            ' Categories are stored as "~"-terminated pieces, so "Soup~Dinner~" splits into three
            ' parts with an empty last one. The loop stops before the last part, so any text after
            ' the final "~" is not listed.
            TStrings = Split(txtCategory.Text, "~")
            For I = 0 To UBound(TStrings) - 1
                If TStrings(I) <> "" Then
                    newCat.lstCatRecipe.Items.Add(TStrings(I))
                End If
            Next I
        Catch ex As Exception
            ShowError(ex, "cmdCatAdd_Click")
        End Try

    End Sub

    Private Sub gridRecipes_SelChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles gridRecipes.SelChange
        Dim I As Integer
        Dim TStrings() As String
        Dim oldReady As Boolean
        ' Exits while only the header row exists, during bulk selection (no_list), on the header
        ' row itself, or when a load is already running with frmReady False.
        If gridRecipes.Rows.Count < 2 Or no_list Then Exit Sub
        If gridRecipes.RowSel < 1 Then Exit Sub
        If frmReady = False Then Exit Sub

        oldReady = frmReady
        ' frmReady is turned off so the TextChanged handlers ignore the text written by
        ' ShowFields. The Finally block restores it even if loading fails.
        frmReady = False
        Try
            ' Column 4 of the selected row is passed to ShowFields as the text that identifies the
            ' recipe to show.
            ShowFields(CStr(gridRecipes.GetData(gridRecipes.RowSel, 4)))

            ' The saved values are taken after ShowFields has filled the controls, so they match
            ' the loaded recipe. If they were taken before, the next keystroke would compare
            ' against the previous recipe.
            oldKey = txtKey.Text
            oldName = txtName.Text
            oldIngredients = txtIngredients.Text
            oldInstructions = txtInstructions.Text
            oldNutrition = txtNutrition.Text
            oldServes = txtServes.Text
            valServes = txtServes.Text
            oldCategory = txtCategory.Text
            oldSource = cboSource.Text
            oldRating = cboRating.Text
            oldPrepTime = txtPrepTime.Text
            oldPicFile = lblPicFile.Text

            lstCatRecipe.Items.Clear()
            TStrings = Split(txtCategory.Text, "~")
            For I = 0 To UBound(TStrings) - 1
                If TStrings(I) <> "" Then
                    lstCatRecipe.Items.Add(TStrings(I))
                End If
            Next I

            Call FillLists()
            Call FillLists_Ntrn()

            ' Clear mode is set last, after the lists are rebuilt, so the freshly loaded recipe
            ' counts as unchanged.
            ChangeMode("Clear")
        Catch ex As Exception
            ShowError(ex, "gridRecipes_SelChange")
        Finally
            frmReady = oldReady
        End Try

    End Sub


    Private Sub cmdViewMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdViewMenu.Click
        VB6.ShowForm(frmMenu, VB6.FormShowConstants.Modal, Me)
    End Sub

    Private Sub cmdViewShop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdViewShop.Click
        VB6.ShowForm(frmShopList, VB6.FormShowConstants.Modal, Me)
    End Sub

    Private Sub mnuEditStore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditStore.Click
        ' activeDB tells the shared category form which list to edit before it opens modally.
        activeDB = "store"
        VB6.ShowForm(frmMasterCat, VB6.FormShowConstants.Modal, Me)

    End Sub

    Private Sub SplitContainer1_SplitterMoved(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        resize_grid()
    End Sub

    Private Sub MainForm_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        resize_grid()
    End Sub

    Private Sub txtPrepTime_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPrepTime.TextChanged
        If oldPrepTime <> txtPrepTime.Text And frmReady = True Then
            ChangeMode("Edit")
        End If

    End Sub

    Private Sub AddToShopButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddSelectedIngredientToShoppingListToolStripMenuItem.Click
        ' Nothing happens unless a data row below the header is selected. Columns 0 to 2 of that
        ' row and the recipe name are passed to AddShopIngr.
        If grdIngredients.RowSel < 1 Then Exit Sub

        AddShopIngr(grdIngredients.GetData(grdIngredients.RowSel, 0), grdIngredients.GetData(grdIngredients.RowSel, 1), grdIngredients.GetData(grdIngredients.RowSel, 2), txtName.Text)

    End Sub

    Private Sub AddAllToShopButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddAllIngredientsToShoppingListToolStripMenuItem.Click
        Dim I As Integer

        If MsgBox("Do you want to add ALL of this recipe's ingredients to the shopping list?", MsgBoxStyle.YesNo, "Add All Ingredients") = MsgBoxResult.Yes Then

            ' Every ingredient row after the header is sent to AddShopIngr in grid order, each
            ' tagged with the current recipe name.
            For I = 1 To grdIngredients.Rows.Count - 1
                AddShopIngr(grdIngredients.GetData(I, 0), grdIngredients.GetData(I, 1), grdIngredients.GetData(I, 2), txtName.Text)
            Next I
            result = MsgBox("Finished adding all items to the shopping list.", MsgBoxStyle.OkOnly, "Add Complete")
        End If

    End Sub

    Private Sub mnuSDtransfer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSDtransfer.Click

        Dim mem_drive, tStrS, tStrD As String

        Try
            mem_drive = ""
            ' The drive letter comes from the saved preferences. An empty value stops the transfer
            ' with a hint about where to set it.
            mem_drive = get_pref("PDACookbookPrefs", "sd_drive")
            If mem_drive = "" Then
                MsgBox("SD Card drive letter not selected in preferences." & vbCrLf & vbCrLf & "Please select it under Edit / Preferences.", MsgBoxStyle.OkOnly, "Drive Unknown")
                Exit Sub
            End If

            mem_drive = mem_drive & ":\"

            ' When the drive root does not exist, nothing is copied and no message is shown.
            If My.Computer.FileSystem.DirectoryExists(mem_drive) = True Then

                mem_drive = mem_drive & "PDACookbook\"

                If My.Computer.FileSystem.DirectoryExists(mem_drive) = False Then
                    My.Computer.FileSystem.CreateDirectory(mem_drive)
                End If


                For Each foundFile As String In System.IO.Directory.GetFiles(dataPath & "graphics\", "*.*")

                    tStrS = foundFile
                    ' Removing the graphics folder prefix leaves the bare file name, which is then
                    ' placed under the PDACookbook folder on the card.
                    tStrD = tStrS.Replace(dataPath & "graphics\", "")

                    ' Only files missing from the card are copied. Files already there are never
                    ' replaced, even if they have changed, so overwrite has no effect here.
                    If My.Computer.FileSystem.FileExists(mem_drive & tStrD) = False Then
                        My.Computer.FileSystem.CopyFile(tStrS, mem_drive & tStrD, overwrite:=True)
                    End If

                Next

                MsgBox("Transfer to " & mem_drive & " complete." & vbCrLf & vbCrLf & "The pictures are now available on the handheld.", MsgBoxStyle.OkOnly, "Transfer Complete")

            End If
        Catch ex As Exception
            ShowError(ex, "mnuSDtransfer_Click")
        End Try

    End Sub

    Private Sub mnuSmartPasteNutrition_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSmartNtrn.Click
        Parse_Ntrn(My.Computer.Clipboard.GetText)
    End Sub

    Private Sub mnuUStoMetric_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUStoMetric.Click
        Dim NewIngredients() As String
        Dim NewIngr() As String
        Dim I As Short
        Dim Ingr_factor As Double
        Dim Ingr_unit As String
        Dim x As Short

        Try
            ' units_array(0, 0) holds the number of alias rows. Each row x maps the spelling in
            ' column 0 to the standard unit in column 1.
            Call load_units_array()

            ' Ingredients are "~"-terminated entries of the form "amount|unit|text". The box is
            ' cleared and rebuilt entry by entry. Any field after the third is dropped.
            NewIngredients = Split(txtIngredients.Text, "~")
            txtIngredients.Text = ""

            For I = 0 To UBound(NewIngredients) - 1
                ' Appending "||" makes sure NewIngr(1) and NewIngr(2) exist even when an entry holds
                ' only an amount.
                NewIngr = Split(NewIngredients(I) & "||", "|")
                Ingr_unit = NewIngr(1)
                ' "T" and "T." keep their case so they match their own alias rows. Every other
                ' unit is lowercased before the lookup.
                If Ingr_unit <> "T" And Ingr_unit <> "T." Then
                    Ingr_unit = LCase(Ingr_unit)
                End If
                For x = 1 To Val(units_array(0, 0))
                    If Ingr_unit = units_array(x, 0) Then
                        Ingr_unit = units_array(x, 1)
                        Exit For
                    End If
                Next x

                ' A factor of 0 marks a unit with no metric form. Such entries are rebuilt with
                ' only their unit spelling standardized.
                Ingr_factor = 0
                If Ingr_unit = "tsp" Then
                    Ingr_unit = "ml"
                    Ingr_factor = 5
                ElseIf Ingr_unit = "tbsp" Then
                    Ingr_unit = "ml"
                    Ingr_factor = 15
                ElseIf Ingr_unit = "c" Then
                    Ingr_unit = "ml"
                    Ingr_factor = 240
                ElseIf Ingr_unit = "pt" Then
                    Ingr_unit = "ml"
                    Ingr_factor = 475
                ElseIf Ingr_unit = "qt" Then
                    Ingr_unit = "ml"
                    Ingr_factor = 950
                ElseIf Ingr_unit = "gal" Then
                    Ingr_unit = "ml"
                    Ingr_factor = 3800
                ElseIf Ingr_unit = "oz" Then
                    Ingr_unit = "g"
                    Ingr_factor = 28
                ElseIf Ingr_unit = "lb" Then
                    Ingr_unit = "g"
                    Ingr_factor = 450
                End If

                If Ingr_factor > 0 Then
                    NewIngr(0) = scaleIngr(NewIngr(0), Ingr_factor, False)
                    ' Results above 1000 move up to litres or kilograms. If scaleIngr returns 2500
                    ' for ml, the unit becomes "l" and the amount becomes Format(2.5, "#.##"),
                    ' which is "2.5". A result of exactly 1000 stays as "1000" ml, and smaller
                    ' results are rounded to whole numbers.
                    If (Ingr_unit = "ml" Or Ingr_unit = "g") And Val(NewIngr(0)) > 1000 Then
                        If Ingr_unit = "ml" Then Ingr_unit = "l"
                        If Ingr_unit = "g" Then Ingr_unit = "kg"
                        NewIngr(0) = Format(Val(NewIngr(0)) / 1000, "#.##")
                    Else
                        NewIngr(0) = Format(Val(NewIngr(0)), "0")
                    End If
                End If
                txtIngredients.Text = txtIngredients.Text & NewIngr(0) & "|" & Ingr_unit & "|" & NewIngr(2) & "~"
            Next I

            ' The ingredient grid is refilled from the rewritten text, and Edit mode is set so the
            ' change must be saved like a manual edit.
            Call FillLists()
            ChangeMode("Edit")
        Catch ex As Exception
            ShowError(ex, "mnuUStoMetric_Click")
        End Try

    End Sub

    Private Sub mnuConvertStdUnits_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuConvertStdUnits.Click
        Dim NewIngredients() As String
        Dim NewIngr() As String
        Dim I As Short
        Dim Ingr_unit As String
        Dim x As Short

        Try
            Call load_units_array()

            NewIngredients = Split(txtIngredients.Text, "~")
            txtIngredients.Text = ""

            For I = 0 To UBound(NewIngredients) - 1
                ' Same alias lookup as the metric conversion, but amounts are copied unchanged and
                ' only the unit spelling is replaced by its standard form.
                NewIngr = Split(NewIngredients(I) & "||", "|")
                Ingr_unit = NewIngr(1)
                If Ingr_unit <> "T" And Ingr_unit <> "T." Then
                    Ingr_unit = LCase(Ingr_unit)
                End If
                For x = 1 To Val(units_array(0, 0))
                    If Ingr_unit = units_array(x, 0) Then
                        Ingr_unit = units_array(x, 1)
                        Exit For
                    End If
                Next x
                txtIngredients.Text = txtIngredients.Text & NewIngr(0) & "|" & Ingr_unit & "|" & NewIngr(2) & "~"
            Next I

            Call FillLists()
            ChangeMode("Edit")
        Catch ex As Exception
            ShowError(ex, "mnuConvertStdUnits_Click")
        End Try
    End Sub

    Private Sub mnuHandheld_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHandheld.Click
        ' The timer is switched on around setup_install_type, so a sync progress window that opens
        ' from this point will close the form.
        Timer1.Enabled = True

        Call setup_install_type(InstallType)
        Timer1.Enabled = True

    End Sub
    Private Sub mnuSyncWM_Click(sender As Object, e As EventArgs) Handles mnuSyncWM.Click
        sync_wm_now()
    End Sub
End Class

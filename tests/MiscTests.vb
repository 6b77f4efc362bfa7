' The recipe's ingredient and nutrition editors (frmIngredient, frmNutrition), Smart Paste of
' ingredients and nutrition from the clipboard, the unit conversions, adding a recipe's
' ingredients to the shopping list, Preferences, View > Equivalents, About with Copy Info, and Exit
' with unsaved changes and the last recipe coming back at the next start.
Public Class MiscTests
    ' Loads a recipe of the shipped list by its name.
    Private Shared Sub Load(ByVal name As String)
        ' FreshData comes first so the shipped recipe can be found; setting Row to the found row
        ' loads that recipe into the main form, which the tests then read and edit.
        App.FreshData()
        App.Main.gridRecipes.Row = App.Main.gridRecipes.FindRow(name, 1, 0, False)
    End Sub

    ''' <summary>
    ''' Opens the ingredient editor with the main window's button and runs act while it is shown;
    ''' every caller's act ends by clicking OK or Cancel.
    ''' </summary>
    Private Shared Sub InIngredients(ByVal act As Action(Of frmIngredient))
        FormsTests.InDialog(Of frmIngredient)("Edit Ingredients", Sub() App.Main.cmdIngrEdit.PerformClick(), act)
    End Sub

    ' The nutrition editor's button is on the Nutrition tab, shown for the click.
    Private Shared Sub InNutrition(ByVal act As Action(Of frmNutrition))
        ' The current tab is kept so that the main window is put back on it after the dialog
        ' closes.
        Dim tab As TabPage = App.Main.RecipeTabs.SelectedTab
        App.Main.RecipeTabs.SelectedTab = App.Main.TabPage2
        FormsTests.InDialog(Of frmNutrition)("Edit Nutritional Information", Sub() App.Main.cmdNtrnEdit.PerformClick(), act)
        App.Main.RecipeTabs.SelectedTab = tab
    End Sub

    ''' <summary>
    ''' Fills the three boxes and clicks Add. When the editor is in edit mode, the same button
    ''' updates the selected row, as the "&amp;Update" caption in the first test shows.
    ''' </summary>
    Private Shared Sub AddIngredient(ByVal d As frmIngredient, ByVal qty As String, ByVal unit As String, ByVal item As String)
        d.cboQty.Text = qty : d.cboUnit.Text = unit : d.cboIngr.Text = item
        d.cmdAdd.PerformClick()
    End Sub

    Public Sub TestIngredientEditorAddUpdateDeleteAndOK()
        Load("Banana Bread")
        Dim edit As String = ""
        ' Two answers for the same title, used in order. Yes goes to the first OK, where walnuts
        ' is typed but not added. No goes to the second OK, which closes the editor without that
        ' entry.
        Dialogs.Answer("Changes Not Saved", DialogResult.Yes)
        Dialogs.Answer("Changes Not Saved", DialogResult.No)
        InIngredients(Sub(d)
                          AddIngredient(d, "1", "tsp", "vanilla")
                          ' Row 1 is the first data row, 3 med bananas. Edit copies it into the
                          ' boxes and turns Add into Update.
                          d.gridIngredients.Row = 1
                          d.menuEdit.PerformClick()
                          edit = d.cboQty.Text & " " & d.cboUnit.Text & " " & d.cboIngr.Text & " " & d.cmdAdd.Text
                          d.cboQty.Text = "4"
                          d.cmdAdd.PerformClick()
                          ' After the update, row 2 is still 1/3 c butter, which the expected text
                          ' no longer has.
                          d.gridIngredients.Row = 2
                          d.menuDelete.PerformClick()
                          d.cboIngr.Text = "walnuts"
                          d.cmdOK.PerformClick()
                          ' Records whether the first OK, answered Yes, left the editor open.
                          edit &= "|" & d.Visible
                          d.cmdOK.PerformClick()
                      End Sub)
        Check.Equal("3 med bananas &Update|True", edit, "Edit fills the fields; Yes to the unsaved entry keeps the editor open")
        ' Worked example: 6 shipped rows plus vanilla gives 7, and deleting butter leaves 6, with
        ' the first row now 4 med bananas. Walnuts is missing because No discarded it.
        Check.Equal("4|med|bananas~3/4|c|sugar~1|lg|egg~1|tsp|baking soda~1 1/2|c|all-purpose flour~1|tsp|vanilla~", App.Main.txtIngredients.Text, "added, updated and deleted; the entry not added is left out")
        ' Row 6, column 2 of the main window's grid is the item of the last of those six rows.
        Check.Equal("vanilla", App.Main.grdIngredients.GetData(6, 2), "the recipe's list shows the rows")
        Check.IsTrue(App.Main.cmdNewSave.Visible, "the recipe waits to be saved")
        ' Cancel drops the unsaved change so the stored recipe is left as shipped.
        App.Main.cmdNewCancel.PerformClick()
    End Sub

    Public Sub TestEditorsHoldFortyRows()
        Load("Banana Bread")
        Dim rows As Integer, updated As String = "", ntrnRows As Integer, ntrnUpdated As String = ""
        ' One answer for each editor, because both limit messages use this title.
        Dialogs.Answer("Maximum Ingredients", DialogResult.OK)
        Dialogs.Answer("Maximum Ingredients", DialogResult.OK)
        InIngredients(Sub(d)
                          ' 6 shipped rows plus 35 adds (7 to 41) would make 41, so the last Add
                          ' must be refused, leaving 40.
                          For i As Integer = 7 To 41
                              AddIngredient(d, CStr(i), "", "item " & i)
                          Next
                          ' One is taken off for the header row.
                          rows = d.gridIngredients.Rows.Count - 1
                          ' Row 40 is the last data row of a full list. Editing it shows that
                          ' Update still works when adding a new row would be refused.
                          d.gridIngredients.Row = 40
                          d.menuEdit.PerformClick()
                          d.cboIngr.Text = "last item"
                          d.cmdAdd.PerformClick()
                          updated = CStr(d.gridIngredients.GetData(40, 2))
                          d.cmdCancel.PerformClick()
                      End Sub)
        InNutrition(Sub(d)
                        ' Banana Bread has 3 nutrition rows, so 38 adds (4 to 41) again reach 41
                        ' and stop at 40.
                        For i As Integer = 4 To 41
                            d.txtQty.Text = CStr(i) : d.cboNtrn.Text = "item " & i
                            d.cmdAdd.PerformClick()
                        Next
                        ntrnRows = d.gridNutrition.Rows.Count - 1
                        d.gridNutrition.Row = 40
                        d.menuEdit.PerformClick()
                        d.cboNtrn.Text = "last item"
                        d.cmdAdd.PerformClick()
                        ntrnUpdated = CStr(d.gridNutrition.GetData(40, 2))
                        d.cmdCancel.PerformClick()
                    End Sub)
        Check.Equal(40, rows, "the 41st ingredient is refused")
        Check.Equal("last item", updated, "a full ingredient list can still be edited")
        Check.Equal(40, ntrnRows, "the 41st nutrition item is refused")
        Check.Equal("last item", ntrnUpdated, "a full nutrition list can still be edited")
        ' The shown messages are split into lines at LF, and exactly two lines must carry the
        ' limit text, one for each editor.
        Check.Equal(2, Dialogs.Shown().Split(CChar(vbLf)).Count(Function(s) s.Contains("The maximum number of")), "each limit is told")
        ' Both editors were closed with Cancel, so the form never entered edit mode.
        Check.IsTrue(Not App.Main.cmdNewSave.Visible, "Cancel leaves the recipe as it was")
    End Sub

    Public Sub TestNutritionEditorAddUpdateDeleteAndOK()
        Load("Banana Bread")
        InNutrition(Sub(d)
                        d.txtQty.Text = "30" : d.cboUnit.Text = "g" : d.cboNtrn.Text = "Carbohydrates"
                        d.cmdAdd.PerformClick()
                        ' Row 1 is Calories. After the update it reads 250, with no unit.
                        d.gridNutrition.Row = 1
                        d.menuEdit.PerformClick()
                        d.txtQty.Text = "250"
                        d.cmdAdd.PerformClick()
                        ' After the add there are four rows, with Carbohydrates fourth. Deleting
                        ' row 3 moves Carbohydrates up to row 3, where the grid check reads it.
                        d.gridNutrition.Row = 3
                        d.menuDelete.PerformClick()
                        d.cmdOK.PerformClick()
                    End Sub)
        Check.Equal("250||Calories~8|g|Total Fat~30|g|Carbohydrates~", App.Main.txtNutrition.Text, "added, updated and deleted")
        Check.Equal("Carbohydrates", App.Main.gridNutrition.GetData(3, 2), "the recipe's nutrition list shows them")
        App.Main.cmdNewCancel.PerformClick()
    End Sub

    Public Sub TestEditorMasterListButtonsReloadTheirLists()
        Load("Banana Bread")
        Dim missing As New List(Of String)
        ' Opens the master-list dialog through the given action and adds text there. It records
        ' text as missing unless the editor, still open, both lists that text in its combo and
        ' shows it.
        Dim add As Action(Of Action, ComboBox, String) =
            Sub(open, combo, text)
                FormsTests.InDialog(Of frmMasterCat)("Master List", open,
                                                     Sub(m)
                                                         m.txtCat.Text = text
                                                         m.cmdAdd.PerformClick()
                                                     End Sub)
                ' Both conditions are needed: the entry must be among the reloaded items and must
                ' also become the box's current text.
                If Not combo.Items.Contains(text) OrElse combo.Text <> text Then missing.Add(text)
            End Sub
        InIngredients(Sub(d)
                          add(Sub() d.menuQtyList.PerformClick(), d.cboQty, "5")
                          add(Sub() d.menuUnitList.PerformClick(), d.cboUnit, "jar")
                          add(Sub() d.menuIngrList.PerformClick(), d.cboIngr, "quinoa")
                          d.cmdCancel.PerformClick()
                      End Sub)
        InNutrition(Sub(d)
                        ' Iron is typed first, so the check proves the box switches to the new
                        ' entry instead of keeping what it held.
                        d.cboNtrn.Text = "Iron"
                        add(Sub() d.cmdEditIngr.PerformClick(), d.cboNtrn, "Vitamin C")
                        d.cmdCancel.PerformClick()
                    End Sub)
        ' An empty join means nothing went missing; on failure the message names the missing
        ' entries.
        Check.Equal("", String.Join(" ", missing), "each list shows its new entry, in the open editor's box")
    End Sub

    Public Sub TestIngredientEditorAddsToShoppingList()
        Load("Banana Bread")
        ' Answers for the two Add All clicks, in order: No for the first, then Yes for the second,
        ' followed by the completion notice.
        Dialogs.Answer("Add All Ingredients", DialogResult.No)
        Dialogs.Answer("Add All Ingredients", DialogResult.Yes)
        Dialogs.Answer("Add Complete", DialogResult.OK)
        Dim one As String = "", none As String = ""
        InIngredients(Sub(d)
                          ' Row 2 of the editor is 1/3 c butter.
                          d.gridIngredients.Row = 2
                          d.menuShopAddOne.PerformClick()
                          ' The stored list is read after each click so that each step's effect
                          ' can be compared.
                          one = ShopTests.Stored()
                          d.menuShopAddAll.PerformClick()
                          none = ShopTests.Stored()
                          d.menuShopAddAll.PerformClick()
                          d.cmdCancel.PerformClick()
                      End Sub)
        Check.Equal("1/3 c butter Dairy Grocery Store 0 Banana Bread", one, "the selected row with its aisle, store and recipe")
        Check.Equal(one, none, "No adds nothing")
        ' 1 row from Add One plus the 6 ingredients from Add All makes 7 entries, split at "|".
        Check.Equal(7, ShopTests.Stored().Split("|"c).Length, "Yes adds every row")
    End Sub

    Public Sub TestSmartPasteIngredients()
        Load("Banana Bread")
        ' The text mixes CRLF and lone LF, a leading tab, a double space, a one-word line and a
        ' character given by code 189, so each way of reading a line is covered.
        My.Computer.Clipboard.SetText("1 1/2 cups flour" & vbCrLf & vbTab & "2  Tablespoons sugar" & vbLf & "egg" & vbCrLf & Chr(189) & " teaspoon salt" & vbLf & "2 cloves garlic" & vbLf & "3 ripe bananas")
        ' No keeps the units as typed on this first paste; the second paste answers Yes.
        Dialogs.Answer("Convert Units?", DialogResult.No)
        App.Main.mnuSmartPaste.PerformClick()
        ' The line "egg" has no quantity or unit and comes out as an empty row. "ripe" is not
        ' taken as a unit, so it stays in the item.
        Check.Equal("1 1/2|cups|flour~2|Tablespoons|sugar~||~1/2|teaspoon|salt~2|cloves|garlic~3||ripe bananas~", App.Main.txtIngredients.Text, "quantity, unit and item of each line, CRLF or LF alone, a short line kept as a gap")
        Dialogs.Answer("Convert Units?", DialogResult.Yes)
        App.Main.mnuSmartPaste.PerformClick()
        ' Only known units are shortened: cups to c, Tablespoons to tbsp and teaspoon to tsp,
        ' while cloves stays as it is.
        Check.Equal("1 1/2|c|flour~2|tbsp|sugar~||~1/2|tsp|salt~2|cloves|garlic~3||ripe bananas~", App.Main.txtIngredients.Text, "Yes shortens the units")
        Check.Equal("flour", App.Main.grdIngredients.GetData(1, 2), "the list shows the rows")
        ' Pasting puts the form in edit mode, so Cancel drops the pasted rows.
        App.Main.cmdNewCancel.PerformClick()
    End Sub

    Public Sub TestSmartPasteNutrition()
        Load("Banana Bread")
        ' Covers a bare number, a sub-item in parentheses, two items split by a comma, a unit with
        ' or without a space before it, and %DV and IU as units.
        My.Computer.Clipboard.SetText("Calories 250" & vbLf & "Total Fat 12g (Saturated Fat 3g)" & vbCrLf & "Sodium 300 mg, Iron 2mg" & vbLf & "Vitamin A 10 %DV" & vbLf & "Vitamin D 400 IU")
        App.Main.mnuSmartNtrn.PerformClick()
        ' Each item becomes amount|unit|name, and Calories has no unit. The Saturated Fat in
        ' parentheses becomes its own row after Total Fat.
        Check.Equal("250||Calories~12|g|Total Fat~3|g|Saturated Fat~300|mg|Sodium~2|mg|Iron~10|%DV|Vitamin A~400|IU|Vitamin D~", App.Main.txtNutrition.Text, "amount and unit read from the end of each item")
        Check.Equal("Saturated Fat", App.Main.gridNutrition.GetData(3, 2), "the nutrition list shows them")
        App.Main.cmdNewCancel.PerformClick()
    End Sub

    Public Sub TestConvertUnits()
        Load("Chicken Noodle Soup")
        App.Main.mnuUStoMetric.PerformClick()
        ' 1.92 l stands for 1920 ml, which is over 1000, so it is given in litres; 480 ml stays in
        ' ml.
        Check.Equal("450|g|chicken breast~1.92|l|chicken broth~480|ml|egg noodles~2|med|carrots~1|med|onion~3|ml|salt~", App.Main.txtIngredients.Text, "US measures become metric, above 1000 in l or kg")
        Check.IsTrue(App.Main.cmdNewSave.Visible, "the recipe waits to be saved")
        App.Main.cmdNewCancel.PerformClick()
        ' Pasted with No, so the long unit names are still there for the standard-units conversion
        ' to shorten.
        My.Computer.Clipboard.SetText("2 cups flour" & vbCrLf & "1 Tablespoon sugar" & vbCrLf & "1 T butter" & vbCrLf & "1 t salt" & vbCrLf & "2 lbs. apples")
        Dialogs.Answer("Convert Units?", DialogResult.No)
        App.Main.mnuSmartPaste.PerformClick()
        App.Main.mnuConvertStdUnits.PerformClick()
        ' T becomes tbsp and t becomes tsp, so letter case decides between them; lbs. becomes lb.
        Check.Equal("2|c|flour~1|tbsp|sugar~1|tbsp|butter~1|tsp|salt~2|lb|apples~", App.Main.txtIngredients.Text, "units become the standard US ones, T apart from t")
        Check.Equal("c", App.Main.grdIngredients.GetData(1, 1), "the list shows them")
        App.Main.cmdNewCancel.PerformClick()
        ' Changes the stored row directly. Its first entry, "3", has no "|" separators at all.
        GridTests.Query("UPDATE PDACookbookRecipes SET Ingredients=? WHERE [Key]=?", "3~1|c|milk~", "banana bread")
        ' Selecting the row again reloads the changed record into the form.
        App.Main.gridRecipes.Row = App.Main.gridRecipes.FindRow("Banana Bread", 1, 0, False)
        App.Main.mnuUStoMetric.PerformClick()
        ' The bare amount becomes 3 with an empty unit and item, and 1 c milk becomes 240 ml.
        Check.Equal("3||~240|ml|milk~", App.Main.txtIngredients.Text, "an entry with only an amount is kept")
        App.Main.cmdNewCancel.PerformClick()
        ' After Cancel the form holds the stored text again, so this conversion also starts from
        ' the bare amount.
        App.Main.mnuConvertStdUnits.PerformClick()
        Check.Equal("3||~1|c|milk~", App.Main.txtIngredients.Text, "by either conversion")
        App.Main.cmdNewCancel.PerformClick()
    End Sub

    Public Sub TestPreferencesSavedAndShownAgain()
        App.FreshData()
        Dim shown As String = ""
        ' The answer is registered before the menu click. It fills every field and then saves.
        Dialogs.Answer("Preferences", Sub(f)
                                          Dim p As frmPreferences = CType(f, frmPreferences)
                                          p.txtServes.Text = "6"
                                          p.cboScaling.Text = "decimal"
                                          p.cboIngr.Text = "wrapped"
                                          p.cboInstr.Text = "editable"
                                          ' The line ends mix CRLF and LF; when the dialog is
                                          ' opened again, it shows them all as CRLF.
                                          p.txtEquivalents.Text = "1 c = 16 tbsp" & vbCrLf & "1 lb = 16 oz" & vbLf & "2 c = 1 pt"
                                          p.cboDrive.Text = "E"
                                          p.chkSmart.Checked = True
                                          p.cmdSave.PerformClick()
                                      End Sub)
        App.Main.mnuPrefs.PerformClick()
        ' A second answer, for the next opening, reads the fields back and cancels, so nothing is
        ' changed.
        Dialogs.Answer("Preferences", Sub(f)
                                          Dim p As frmPreferences = CType(f, frmPreferences)
                                          shown = String.Join("|", p.txtServes.Text, p.cboScaling.Text, p.cboIngr.Text, p.cboInstr.Text, p.txtEquivalents.Text, p.cboDrive.Text, p.chkSmart.Checked)
                                          p.cmdCancel.PerformClick()
                                      End Sub)
        App.Main.mnuPrefs.PerformClick()
        Check.Equal("6|decimal|wrapped|editable|1 c = 16 tbsp" & vbCrLf & "1 lb = 16 oz" & vbCrLf & "2 c = 1 pt|E|True", shown, "the dialog shows what was saved, the tick too")
        ' get_pref reads the stored values, in which each line break is kept as a backslash
        ' followed by n.
        Check.Equal("1 c = 16 tbsp\n1 lb = 16 oz\n2 c = 1 pt|E", get_pref(prefs_table, "equivalents") & "|" & get_pref(prefs_table, "sd_drive"), "stored, line breaks as \n")
        ' With the abbreviated-ingredients box ticked, Smart Paste converts without asking.
        App.Main.Parse("2 cups flour" & vbCrLf)
        ' chkSmart was ticked in the saved preferences, so no Convert Units answer is queued here.
        Check.Equal("2|c|flour~", App.Main.txtIngredients.Text, "the units are converted without the question")
        App.Main.cmdNewCancel.PerformClick()
    End Sub

    Public Sub TestEquivalentsShowsTheStoredList()
        App.FreshData()
        Dialogs.Answer("Equivalents", DialogResult.OK)
        App.Main.mnuEquiv.PerformClick()
        ' The shown text must hold two stored equivalents on lines next to each other, joined by
        ' CRLF.
        Check.IsTrue(Dialogs.Shown().Contains("3 tsp = 1 tbsp" & vbCrLf & "4 tbsp = 1/4 c"), "one equivalent a line: " & Dialogs.Shown())
    End Sub

    Public Sub TestAboutCopiesInfo()
        App.Start()
        Dim info As String = ""
        Dialogs.Answer("About PDACookbook Plus", Sub(f)
                                                     info = CType(f, frmAbout).txtInfo.Text
                                                     CType(f, frmAbout).btnCopyInfo.PerformClick()
                                                     CType(f, frmAbout).cmdOK.PerformClick()
                                                 End Sub)
        Dialogs.Answer("Information Copied", DialogResult.OK)
        App.Main.mnuAbout.PerformClick()
        ' The text must carry the registration line, the platform and the data folder path.
        Check.IsTrue(info.Contains("** UNREGISTERED VERSION **") AndAlso info.Contains("Platform: Windows PC Only") AndAlso info.Contains("Data Path: " & dataPath), "the program's facts: " & info)
        ' Copy Info must put on the clipboard exactly the text read from the box before the click.
        Check.Equal(info, My.Computer.Clipboard.GetText(), "Copy Info puts them on the clipboard")
    End Sub

    Public Sub TestExitAsksAboutChangesAndKeepsLastRecipe()
        App.FreshData()
        ' The start time is taken so that the run's length can show that Exit ended the child
        ' process.
        Dim started As Date = Now
        ' Runs the MiscChild method in a process of its own and gets back what it wrote to the
        ' console.
        Dim out As String = App.RunChild("MiscChild.ExitWithChanges", 30)
        Check.IsTrue(out.Contains("Changes Not Saved: You have made changes") AndAlso out.Contains("still open"), "Yes goes back to the recipe: " & out)
        ' Under 30 seconds with no "not closed" line means mnuExit ended the child before its last
        ' WriteLine.
        Check.IsTrue((Now - started).TotalSeconds < 30 AndAlso Not out.Contains("not closed"), "without changes Exit ends the program: " & out)
        ' last_recipe holds the key of the recipe on screen, which is its lower-case name.
        Check.Equal("tomato basil soup", get_pref(prefs_table, "last_recipe"), "the recipe shown is kept")
        ' The rename to Tomato Soup was cancelled, so the stored name is still the old one.
        Check.Equal("Tomato Basil Soup", Recipe("tomato basil soup"), "the unsaved change is not stored")
        ' A second child start must open on the recipe kept by the first.
        out = App.RunChild("MiscChild.ShowRecipe")
        Check.IsTrue(out.Contains("shown: Tomato Basil Soup"), "the next start shows the last recipe: " & out)
    End Sub

    ''' <summary>
    ''' The stored Name of the record with the given key, as text.
    ''' </summary>
    Private Shared Function Recipe(ByVal key As String) As String
        Return CStr(GridTests.Query("SELECT Name FROM PDACookbookRecipes WHERE [Key]=?", key))
    End Function
End Class

' Exit in a process of its own: it ends the program.
Public Class MiscChild
    Public Sub ExitWithChanges()
        App.Start()
        ' Loads Tomato Basil Soup; typing a new name then starts an unsaved edit.
        App.Main.gridRecipes.Row = App.Main.gridRecipes.FindRow("Tomato Basil Soup", 1, 0, False)
        App.Main.txtName.Text = "Tomato Soup"
        ' Yes to the unsaved-changes question keeps the window open instead of closing it.
        Dialogs.Answer("Changes Not Saved", DialogResult.Yes)
        ' The File menu is off while editing: the window's close box.
        App.Main.Close()
        ' Writes the messages shown so far to the console, for the parent test to search.
        Console.WriteLine(Dialogs.Shown())
        If App.Main.Visible Then Console.WriteLine("still open")
        ' Cancel ends the edit, so Exit finds nothing unsaved.
        App.Main.cmdNewCancel.PerformClick()
        App.Main.mnuExit.PerformClick()
        ' Reached only if Exit did not end the process.
        Console.WriteLine("not closed")
    End Sub

    Public Sub ShowRecipe()
        App.Start()
        ' The name loaded at start, for the parent test to check.
        Console.WriteLine("shown: " & App.Main.txtName.Text)
    End Sub
End Class

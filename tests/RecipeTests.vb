' The recipe jobs of the main window: New and Save, editing, renaming, Cancel, Copy, Delete,
' Select All, Scale, Save All and the three Copy ... to Clipboard menu items.
Public Class RecipeTests
    ''' <summary>
    ''' A short name for the main window. It returns App.Main on each use, so it follows the window
    ''' made by FreshData or Start.
    ''' </summary>
    Private Shared ReadOnly Property M As MainForm
        Get
            Return App.Main
        End Get
    End Property

    ''' <summary>
    ''' Reads one column of the recipe with the given key. The column name is put into the SQL in
    ''' brackets, and the key goes in as a parameter. The checks treat Nothing as meaning there is
    ''' no such record.
    ''' </summary>
    Private Shared Function Field(ByVal column As String, ByVal key As String) As Object
        Return GridTests.Query("SELECT [" & column & "] FROM PDACookbookRecipes WHERE [Key]=?", key)
    End Function

    Private Shared Function Count() As Long
        Return CLng(GridTests.Query("SELECT COUNT(*) FROM PDACookbookRecipes"))
    End Function

    Public Sub TestNewAndSaveWithBlankTitleRefused()
        App.FreshData()
        M.cmdNew.PerformClick()
        Check.Equal("", M.txtName.Text, "New blanks the form")
        Check.Equal("4", M.txtServes.Text, "New takes the servings preference")
        Dialogs.Answer("", DialogResult.OK)
        M.cmdNewSave.PerformClick()
        Check.IsTrue(Dialogs.Shown().Contains("The Title cannot be blank"), "a blank title is refused")
        ' 6 is the shipped count, so the refused save added nothing.
        Check.Equal(6L, Count(), "and nothing is saved")
        Check.IsTrue(M.cmdNewSave.Visible, "the form stays in edit mode for the title")
        M.txtName.Text = "Lentil Stew"
        ' The form is already blank from New, so typing a name keeps it a new recipe with the
        ' servings preference.
        Check.IsTrue(M.cmdNewSave.Visible AndAlso M.txtServes.Text = "4", "typing a name with nothing loaded starts a new recipe")
        M.txtServes.Text = "3"
        M.txtInstructions.Text = "Simmer the lentils."
        M.cmdNewSave.PerformClick()
        Check.Equal("Lentil Stew", Field("Name", "lentil stew"), "the new recipe is saved under its key")
        Check.Equal("3", Field("Serves", "lentil stew"), "with its servings")
        Check.Equal("Listing All: 7 Recipes", M.StatusBar1.Items(0).Text, "the list is reloaded, with no recipe lost")
        ' After the reload, the selected row's column 0 holds the saved recipe's name.
        Check.Equal("Lentil Stew", M.gridRecipes.GetData(M.gridRecipes.RowSel, 0), "the new recipe is selected")
        M.mnuAddNew.PerformClick()
        Check.IsTrue(M.cmdNewSave.Visible AndAlso M.txtName.Text = "", "Recipe > Add New Recipe starts a new recipe")
        M.cmdNewCancel.PerformClick()
        ' Lentil Stew was selected after its save, so cancelling the next new recipe shows its
        ' instructions again.
        Check.Equal("Simmer the lentils.", M.txtInstructions.Text, "Cancel of a new recipe shows the selected one again")
        Check.Equal(7L, Count(), "Cancel saves nothing")
    End Sub

    Public Sub TestEditAndSaveUpdatesInPlace()
        App.FreshData()
        ' New followed by Cancel, so the edit below starts just after the form leaves new-recipe
        ' mode.
        M.cmdNew.PerformClick()
        M.cmdNewCancel.PerformClick()
        M.gridRecipes.Row = 2
        M.txtInstructions.Text = "Mix and fry."
        M.cboRating.Text = "Good"
        M.cmdNewSave.PerformClick()
        Check.Equal("Mix and fry.", Field("Instructions", "buttermilk pancakes"), "the edit is saved in the same record")
        Check.Equal("Good", Field("Rating", "buttermilk pancakes"), "with the rating")
        Check.Equal(6L, Count(), "no copy is added")
        Check.IsTrue(Not M.cmdNewSave.Visible AndAlso M.txtName.Text = "Buttermilk Pancakes", "the recipe stays loaded")
        ' Stores an ingredient entry "3" with no "|" separators, then saves the recipe with it
        ' loaded.
        GridTests.Query("UPDATE PDACookbookRecipes SET Ingredients=? WHERE [Key]=?", "3~1|c|milk~", "banana bread")
        M.gridRecipes.Row = 1
        M.txtServes.Text = "8"
        M.cmdNewSave.PerformClick()
        Check.IsTrue(Field("Serves", "banana bread") = "8" AndAlso Not M.cmdNewSave.Visible, "an entry with only an amount is saved with no error")
    End Sub

    Public Sub TestRenameSavesUnderNewKey()
        App.FreshData()
        ' Row 6 is Tomato Basil Soup. Keys are the lower-case names, as the lookups show.
        M.gridRecipes.Row = 6
        M.txtName.Text = "Tomato Soup"
        M.cmdNewSave.PerformClick()
        Check.IsTrue(Field("Name", "tomato basil soup") Is Nothing, "the old key is gone")
        Check.Equal("Soups~", Field("Category", "tomato soup"), "the recipe is saved under the new key")
        Check.Equal("Tomato Soup", M.gridRecipes.GetData(M.gridRecipes.RowSel, 0), "and selected in the list")
        ' Row 3 is Chicken Noodle Soup, and its new name is already Banana Bread's key.
        M.gridRecipes.Row = 3
        M.txtName.Text = "Banana Bread"
        M.cmdNewSave.PerformClick()
        Check.IsTrue(Field("Name", "chicken noodle soup") Is Nothing AndAlso Count() = 6, "a rename onto a taken name moves the recipe")
        ' The taken key banana bread gets 00 added, and the count stays at 6.
        Check.Equal("Soups~", Field("Category", "banana bread00"), "to the name's key with a number added")
        Check.Equal("Breads~", Field("Category", "banana bread"), "and leaves the recipe that had the name")
    End Sub

    Public Sub TestCancelRestoresLoadedValues()
        App.FreshData()
        M.gridRecipes.Row = 3
        M.txtName.Text = "Changed"
        M.txtServes.Text = "2"
        M.txtInstructions.Text = ""
        M.cboSource.Text = "Cookbook Club"
        M.cmdNewCancel.PerformClick()
        ' The source, servings and name all come back from the loaded record, not from what was
        ' typed.
        Check.Equal("Chicken Noodle Soup|6|Family Favorite", M.txtName.Text & "|" & M.txtServes.Text & "|" & M.cboSource.Text, "the loaded values are back")
        Check.IsTrue(M.txtInstructions.Text.StartsWith("Simmer the chicken"), "the instructions are back")
        Check.IsTrue(Not M.cmdNewSave.Visible AndAlso M.gridRecipes.RowSel = 3, "the edit is ended and the row kept")
        Check.Equal("Chicken Noodle Soup", Field("Name", "chicken noodle soup"), "nothing is saved")
    End Sub

    Public Sub TestCopyRecipe()
        App.FreshData()
        M.gridRecipes.Row = 1
        M.txtPrepTime.Text = "20 min"
        Dialogs.Answer("Record Copied", DialogResult.OK)
        ' With an edit pending, Copy saves it first, then loads a copy named with " - Copy" in
        ' edit mode.
        M.cmdDupe.PerformClick()
        Check.Equal("20 min", Field("PrepTime", "banana bread"), "a pending edit is saved before the copy")
        Check.Equal("Banana Bread - Copy", M.txtName.Text, "the copy is named")
        ' The copy is stored only by this Save.
        M.cmdNewSave.PerformClick()
        Check.Equal(Field("Ingredients", "banana bread"), Field("Ingredients", "banana bread - copy"), "the copy keeps the ingredients")
        Check.Equal(7L, Count(), "the copy is a new record")
        M.gridRecipes.Row = 1
        Dialogs.Answer("Record Copied", DialogResult.OK)
        M.cmdDupe.PerformClick()
        M.cmdNewSave.PerformClick()
        ' The key banana bread - copy is already taken, so 00 is added, while the Name stays the
        ' same.
        Check.Equal("Banana Bread - Copy", Field("Name", "banana bread - copy00"), "a second copy under the taken name gets a numbered key")
    End Sub

    Public Sub TestDeleteOne()
        App.FreshData()
        M.gridRecipes.Row = 2
        ' Answers in order: No for the first Delete, Yes for the second.
        Dialogs.Answer("Confirm Delete", DialogResult.No)
        M.cmdDelete.PerformClick()
        Check.Equal(6L, Count(), "No keeps the recipe")
        Dialogs.Answer("Confirm Delete", DialogResult.Yes)
        M.cmdDelete.PerformClick()
        Check.IsTrue(Dialogs.Shown().Contains("Do you really want to delete this recipe?"), "one recipe is asked about")
        Check.IsTrue(Field("Name", "buttermilk pancakes") Is Nothing AndAlso Count() = 5, "Yes deletes it")
        Check.Equal("Listing All: (5 Recipes)", M.StatusBar1.Items(0).Text, "the status counts the recipes left")
        ' With row 2 gone, Chicken Noodle Soup, which was the third row, is loaded.
        Check.Equal("Chicken Noodle Soup", M.txtName.Text, "the next recipe is loaded")
    End Sub

    Public Sub TestSelectAllAndDeleteAll()
        App.FreshData()
        M.gridRecipes.Row = 2
        M.mnuSelectAll.PerformClick()
        ' The header is not counted: there are 6 selected data rows.
        Check.Equal(6, M.gridRecipes.Rows.Selected.Count, "every recipe is selected")
        Check.Equal("Buttermilk Pancakes", M.txtName.Text, "the loaded recipe stays")
        Dialogs.Answer("Confirm Delete", DialogResult.Yes)
        M.cmdDelete.PerformClick()
        Check.IsTrue(Dialogs.Shown().Contains("6 recipes have been selected"), "all six are counted")
        Check.Equal(0L, Count(), "all are deleted")
        Check.Equal("Listing All: (0 Recipes)", M.StatusBar1.Items(0).Text, "the status shows none")
        ' With the list empty, Delete and Copy Recipe have nothing to act on and show no window.
        M.cmdDelete.PerformClick()
        ' Like Delete above, Copy Recipe must return with no window while the list is empty.
        M.mnuCopy.PerformClick()
    End Sub

    Public Sub TestScaleWithFractions()
        App.FreshData()
        M.gridRecipes.Row = 1
        ' The Scale button is on TabPage3, so that tab is shown before the click.
        M.RecipeTabs.SelectedTab = M.TabPage3
        Dialogs.Answer("Scale Ingredients", DialogResult.OK)
        ' Servings are still the loaded 8, so the click only tells the user how to scale.
        M.cmdMultiply.PerformClick()
        Check.IsTrue(Dialogs.Shown().Contains("change the number of servings"), "unchanged servings only tell how to scale")
        ' 12 over 8 gives a factor of 1.5.
        M.txtServes.Text = "12"
        Dialogs.Answer("Scale Ingredients?", DialogResult.Yes)
        Dialogs.Answer("", DialogResult.OK)
        M.cmdMultiply.PerformClick()
        Check.IsTrue(Dialogs.Shown().Contains("from 8 servings to 12 servings") AndAlso Dialogs.Shown().Contains("scaling complete"), "it scales from the loaded servings")
        ' Worked example: 3 → 4 1/2, 1/3 → 1/2, 3/4 → 1 1/8, 1 → 1 1/2, 1 → 1 1/2, 1 1/2 → 2 1/4.
        ' Mixed numbers start with a space.
        Check.Equal(" 4 1/2|1/2| 1 1/8| 1 1/2| 1 1/2| 2 1/4", String.Join("|", Enumerable.Range(1, 6).Select(Function(r) M.grdIngredients.GetData(r, 0))), "each quantity times 1.5")
        Check.IsTrue(M.txtIngredients.Text.StartsWith(" 4 1/2|med|bananas~1/2|c|butter~"), "the scaled list is kept for saving")
        ' No declines this scale; only its question is checked.
        Dialogs.Answer("Scale Ingredients?", DialogResult.No)
        M.txtServes.Text = "6"
        M.cmdMultiply.PerformClick()
        Check.IsTrue(Dialogs.Shown().Contains("from 12 servings to 6 servings"), "a second scale starts from the scaled servings")
        M.cmdNewCancel.PerformClick()
    End Sub

    Public Sub TestScaleDecimalAndUnscalable()
        App.FreshData()
        ' Switches the scaling preference to decimal; it is set back to fraction at the end.
        save_pref("PDACookbookPrefs", "scaling", "fraction", "decimal")
        M.gridRecipes.Row = 2
        M.RecipeTabs.SelectedTab = M.TabPage3
        ' Replaces the ingredients with a list whose last quantity, pinch, is not a number.
        M.txtIngredients.Text = "2|c|flour~1/2|tsp|salt~1 1/2|c|milk~pinch||nutmeg~"
        FillLists()
        ' 6 servings against a factor of 1.5 means the loaded recipe served 4.
        M.txtServes.Text = "6"
        Dialogs.Answer("Scale Ingredients?", DialogResult.Yes)
        Dialogs.Answer("", DialogResult.OK)
        M.cmdMultiply.PerformClick()
        ' Worked example: 2 → 3, 1/2 → 0.75, 1 1/2 → 2.25. Pinch cannot be multiplied, so it gets
        ' a leading * instead.
        Check.Equal("3|0.75|2.25|*pinch", String.Join("|", Enumerable.Range(1, 4).Select(Function(r) M.grdIngredients.GetData(r, 0))), "decimal quantities, and the one that cannot scale marked")
        Check.IsTrue(Dialogs.Shown().Contains("Scaling INCOMPLETE") AndAlso Dialogs.Shown().Contains("multiplied by 1.5"), "the user is told to scale it by hand")
        M.cmdNewCancel.PerformClick()
        save_pref("PDACookbookPrefs", "scaling", "decimal", "fraction")
    End Sub

    Public Sub TestSaveAllSavesPendingEdit()
        App.FreshData()
        ' The first call runs with no edit pending.
        M.mnuSaveAll.PerformClick()
        M.gridRecipes.Row = 4
        ' Row 4 is Chocolate Chip Cookies, and the prep time edit is left pending.
        M.txtPrepTime.Text = "25 min"
        ' While editing, the File menu is disabled; its shortcut Ctrl+A still reaches Save All.
        M.mnuSaveAll.PerformClick()
        Check.Equal("25 min", Field("PrepTime", "chocolate chip cookies"), "the pending edit is saved")
        Check.IsTrue(Not M.cmdNewSave.Visible AndAlso Count() = 6, "in place, and the edit is ended")
    End Sub

    Public Sub TestCopyToClipboard()
        App.FreshData()
        M.gridRecipes.Row = 1
        Dialogs.Answer("Copy Complete", DialogResult.OK)
        M.mnuCopy.PerformClick()
        Dim text As String = My.Computer.Clipboard.GetText()
        ' Rows are split by tabs; Calories has an empty unit, hence two tabs.
        Check.IsTrue(text.Contains("Recipe Name: Banana Bread") AndAlso text.Contains("3" & vbTab & "med" & vbTab & "bananas") AndAlso text.Contains("240" & vbTab & vbTab & "Calories"), "Copy Recipe puts the recipe on the clipboard: " & text)
        ' Row 6 of the recipe's ingredients is 1 1/2 c all-purpose flour, added to the shopping
        ' list for the next copy.
        M.grdIngredients.Row = 6
        M.AddSelectedIngredientToShoppingListToolStripMenuItem.PerformClick()
        Dialogs.Answer("Copy Complete", DialogResult.OK)
        M.mnuCopySL.PerformClick()
        text = My.Computer.Clipboard.GetText()
        Check.IsTrue(text.Contains("Shopping List - PDACookbook") AndAlso text.Contains("1 1/2" & vbTab & "c" & vbTab & "all-purpose flour"), "Copy Shopping List puts the list on the clipboard: " & text)
        ' The calendar's OK is clicked with nothing changed, so the check expects today's date and
        ' Breakfast.
        Dialogs.Answer("Add to Menu", Sub(f) DirectCast(f, frmCalendar).cmdOK.PerformClick())
        M.cmdMenuAdd.PerformClick()
        Dialogs.Answer("Copy Complete", DialogResult.OK)
        M.mnuMenuCopy.PerformClick()
        text = My.Computer.Clipboard.GetText()
        ' Format "d" gives today's short date, the form the copied menu is checked against.
        Check.IsTrue(text.Contains("Menu Planner - PDACookbook") AndAlso text.Contains(Format(Today, "d") & vbTab & "Breakfast" & vbTab & "Banana Bread"), "Copy Menu Planner puts the menu on the clipboard: " & text)
    End Sub
End Class

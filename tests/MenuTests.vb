' The menu planner (toolbar Menu): add, update, delete, clear, the meal list, viewing a planned
' recipe and adding planned recipes' ingredients to the shopping list.
Public Class MenuTests
    Private Shared Sub InMenu(ByVal act As Action(Of frmMenu))
        ' Opens the planner through the toolbar button and runs act inside it.
        FormsTests.InDialog(Of frmMenu)("Menu Planner", Sub() App.Main.cmdViewMenu.PerformClick(), act)
    End Sub

    ' Fills the entry fields and clicks Add (or Update after Edit).
    Private Shared Sub Plan(ByVal m As frmMenu, ByVal day As Integer, ByVal meal As String, ByVal item As String)
        ' Only the day changes; month and year are fixed, and Rows reports just the day.
        m.dtMenu.Value = New Date(2027, 3, day)
        m.cboMeal.Text = meal
        m.txtItem.Text = item
        m.cmdAddUpdate.PerformClick()
    End Sub

    ' The planner's rows as "day meal item", joined with "|".
    Private Shared Function Rows(ByVal m As frmMenu) As String
        ' The range starts at 1 to skip the header row, and runs over Rows.Count - 1 data rows.
        Return String.Join("|", Enumerable.Range(1, m.gridMenu.Rows.Count - 1).Select(Function(r) CDate(m.gridMenu.GetData(r, 0)).Day & " " & CStr(m.gridMenu.GetData(r, 1)) & " " & CStr(m.gridMenu.GetData(r, 2))))
    End Function

    Private Shared Function Count(ByVal tableWhere As String, ParamArray ByVal values() As Object) As Long
        ' tableWhere may carry a WHERE clause; values are bound in order to its "?" placeholders.
        Return CLng(GridTests.Query("SELECT COUNT(*) FROM " & tableWhere, values))
    End Function

    Public Sub TestAddAndUpdate()
        App.FreshData()
        InMenu(Sub(m)
                   Plan(m, 15, "Lunch", "Chicken Noodle Soup")
                   Plan(m, 14, "Dinner", "Banana Bread")
                   ' The entries were added with the later date first, so the list is sorted by
                   ' date.
                   Check.Equal("14 Dinner Banana Bread|15 Lunch Chicken Noodle Soup", Rows(m), "the entries are listed by date")
                   Check.IsTrue(m.txtItem.Text = "" AndAlso m.cmdAddUpdate.Text = "&Add", "the entry fields are reset")
                   ' Row 1 is the day-14 Banana Bread entry after sorting.
                   m.gridMenu.Row = 1
                   m.menuEdit.PerformClick()
                   Check.IsTrue(m.txtItem.Text = "Banana Bread" AndAlso m.cboMeal.Text = "Dinner" AndAlso m.dtMenu.Value.Date = New Date(2027, 3, 14), "Edit loads the entry")
                   ' After Edit, Plan's click updates the entry instead of adding one.
                   Plan(m, 16, "Dinner", "Tomato Basil Soup")
                   Check.Equal("15 Lunch Chicken Noodle Soup|16 Dinner Tomato Basil Soup", Rows(m), "Update replaces the entry")
                   m.gridMenu.Row = 2
                   m.menuEdit.PerformClick()
                   ' An Update with nothing changed must keep the row, not delete or duplicate it.
                   m.cmdAddUpdate.PerformClick()
                   Check.Equal("15 Lunch Chicken Noodle Soup|16 Dinner Tomato Basil Soup", Rows(m), "an unchanged Update keeps it")
               End Sub)
        Check.Equal(2L, Count("PDACookbookMenu"), "two entries are stored")
        ' CreateKey is given the date as year, month and day digits, then the meal, a "~" and the
        ' item; the new date, meal and item produce the stored key.
        Check.Equal(1L, Count("PDACookbookMenu WHERE [Key]=?", CreateKey("20270316Dinner~Tomato Basil Soup")), "the updated one under its new key")
    End Sub

    Public Sub TestDeleteAndClear()
        App.FreshData()
        InMenu(Sub(m)
                   Plan(m, 14, "Dinner", "Banana Bread")
                   Plan(m, 15, "Lunch", "Chicken Noodle Soup")
                   Plan(m, 16, "Snack", "Chocolate Chip Cookies")
                   ' Row 2 is the day-15 Lunch entry.
                   m.gridMenu.Row = 2
                   m.menuDeleteOne.PerformClick()
                   Check.Equal("14 Dinner Banana Bread|16 Snack Chocolate Chip Cookies", Rows(m), "Delete removes the selected entry")
                   Check.Equal(2L, Count("PDACookbookMenu"), "from the table too")
                   Dialogs.Answer("Clear Menu Planner", DialogResult.No)
                   m.menuDeleteAll.PerformClick()
                   Check.Equal(2L, Count("PDACookbookMenu"), "No keeps the planner")
                   Dialogs.Answer("Clear Menu Planner", DialogResult.Yes)
                   m.menuDeleteAll.PerformClick()
                   ' Only the header row remains.
                   Check.Equal(1, m.gridMenu.Rows.Count, "Clear empties the list")
               End Sub)
        Check.Equal(0L, Count("PDACookbookMenu"), "and the table")
    End Sub

    Public Sub TestEditMealList()
        App.FreshData()
        InMenu(Sub(m)
                   ' Opens the Meal list from inside the planner, so two dialogs are open at once.
                   FormsTests.InDialog(Of frmMasterCat)("Edit Meal Master List", Sub() m.cmdEditMealList.PerformClick(),
                                                        Sub(c)
                                                            c.txtCat.Text = "Brunch"
                                                            c.cmdAdd.PerformClick()
                                                        End Sub)
                   ' Four shipped meals plus Brunch, sorted; the planner's combo box refreshes
                   ' without being reopened.
                   Check.Equal("Breakfast|Brunch|Dinner|Lunch|Snack", String.Join("|", m.cboMeal.Items.Cast(Of Object)()), "the new meal is offered at once")
               End Sub)
    End Sub

    Public Sub TestViewRecipe()
        App.FreshData()
        InMenu(Sub(m)
                   Plan(m, 14, "Dinner", "Pizza")
                   ' A lower-case title is still matched to the recipe Chicken Noodle Soup.
                   Plan(m, 15, "Lunch", "chicken noodle soup")
                   m.gridMenu.Row = 1
                   ' Queued for the first View, which picks Pizza, an item that is not a recipe.
                   Dialogs.Answer("Recipe Not Found", DialogResult.OK)
                   m.menuView.PerformClick()
                   Check.IsTrue(m.Visible, "an item that is no recipe is not found and the planner stays")
                   m.gridMenu.Row = 2
                   m.menuView.PerformClick()
                   Check.IsTrue(Not m.Visible, "View closes the planner")
               End Sub)
        Check.Equal("Chicken Noodle Soup", App.Main.txtName.Text, "and shows the recipe")
    End Sub

    Public Sub TestAddIngredientsToShoppingList()
        App.FreshData()
        ' The main window's current recipe is set here and checked again at the end.
        App.Main.gridRecipes.Row = 4
        ' A NULL aisle for butter shows that the aisle of the entry before it is not reused.
        GridTests.Query("UPDATE PDACookbookIngr SET Aisle=NULL WHERE [Key]='butter'")
        InMenu(Sub(m)
                   Plan(m, 14, "Dinner", "Banana Bread")
                   Plan(m, 15, "Lunch", "Tomato Basil Soup")
                   m.gridMenu.Row = 1
                   Dialogs.Answer("Add Ingredients", DialogResult.Yes)
                   m.menuAddShopOne.PerformClick()
                   Check.Equal(6L, Count("PDACookbookShop"), "the selected recipe's six ingredients are added")
                   ' Each shopping row's Note holds the name of the recipe it came from.
                   Check.Equal(1L, Count("PDACookbookShop WHERE Qty='3' AND Units='med' AND Item='bananas' AND Aisle='Produce' AND Store='Farmers Market' AND [Note]=?", "Banana Bread"), "each with its aisle and store, noted with the recipe")
                   Check.Equal(1L, Count("PDACookbookShop WHERE Item='butter' AND Aisle='' AND Store='Grocery Store'"), "an ingredient without aisle gets none, not the one before's")
                   Dialogs.Answer("Add Ingredients", DialogResult.Yes)
                   m.menuAddShopAll.PerformClick()
                   ' Adding all planned recipes adds Banana Bread's 6 again plus the soup's 7: 6 +
                   ' 6 + 7 = 19.
                   Check.Equal(6L + 6 + 7, Count("PDACookbookShop"), "then every planned recipe's ingredients")
                   Check.Equal(7L, Count("PDACookbookShop WHERE [Note]=?", "Tomato Basil Soup"), "the soup's among them")
                   ' The first entry, "2", has no "|"; it should still be added, with Qty 2 and an
                   ' empty Item.
                   GridTests.Query("UPDATE PDACookbookRecipes SET Ingredients=? WHERE [Key]=?", "2~1|pn|saffron~", "tomato basil soup")
                   m.gridMenu.Row = 2
                   Dialogs.Answer("Add Ingredients", DialogResult.Yes)
                   m.menuAddShopOne.PerformClick()
                   Check.Equal(1L, Count("PDACookbookShop WHERE Qty='2' AND Item=''"), "an entry of only an amount is added")
                   Check.Equal(1L, Count("PDACookbookShop WHERE Item='saffron'"), "and the entries after it")
               End Sub)
        ' Viewing and shopping from the planner leave the main window on its current recipe.
        Check.Equal("Chocolate Chip Cookies", App.Main.txtName.Text, "the main window keeps its recipe")
    End Sub
End Class

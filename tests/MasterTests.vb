' The ten master lists (Edit menu), all kept by frmMasterCat: each opens on its own table, and
' add, rename, delete, clear and the limit message, each through one list.
Public Class MasterTests
    Private Shared Sub InList(ByVal item As ToolStripMenuItem, ByVal title As String, ByVal act As Action(Of frmMasterCat))
        ' Clicks the menu item and runs act inside the frmMasterCat dialog that opens.
        FormsTests.InDialog(Of frmMasterCat)(title, Sub() item.PerformClick(), act)
    End Sub

    Private Shared Function Count(ByVal tableWhere As String, ParamArray ByVal values() As Object) As Long
        ' tableWhere may carry a WHERE clause; values are bound in order to its "?" placeholders.
        Return CLng(GridTests.Query("SELECT COUNT(*) FROM " & tableWhere, values))
    End Function

    Public Sub TestEachListOpensOnItsOwnTable()
        App.FreshData()
        Dim m As MainForm = App.Main
        ' Menu item, the name in the title, the column header, rows and the first row of each shipped list.
        Dim lists(,) As Object = {
            {m.mnuEditMasterQty, "Quantity", "Quantity", 9, "1/4"}, {m.mnuEditMasterUnits, "Unit", "Unit", 12, "c"},
            {m.mnuEditMasterIngr, "Ingredient", "Ingredient", 22, "all-purpose flour"}, {m.mnuEditNtrn, "Nutrition", "Nutrition Item", 6, "Calories"},
            {m.mnuCat, "Category", "Category", 6, "Breads"}, {m.mnuEditSource, "Source", "Source", 3, "Cookbook Club"},
            {m.mnuEditRating, "Rating", "Rating", 4, "Excellent"}, {m.mnuEditAisle, "Aisle", "Aisle", 7, "Baking"},
            {m.mnuEditStore, "Store", "Store", 2, "Farmers Market"}, {m.mnuEditMeal, "Meal", "Meal", 4, "Breakfast"}}
        ' GetUpperBound(0) is 9 for the ten rows of the table.
        For i As Integer = 0 To lists.GetUpperBound(0)
            Dim name As String = CStr(lists(i, 1)), header As String = CStr(lists(i, 2)), rows As Integer = CInt(lists(i, 3)), first As String = CStr(lists(i, 4))
            InList(DirectCast(lists(i, 0), ToolStripMenuItem), "Edit " & name & " Master List",
                   Sub(c)
                       ' Row 0 of gridMaster is the header row, so data starts at row 1.
                       Check.Equal(header, CStr(c.gridMaster.GetData(0, 0)), "the " & name & " list's header")
                       ' Subtracting 1 removes the header row from the count.
                       Check.Equal(rows, c.gridMaster.Rows.Count - 1, "the " & name & " list's rows")
                       Check.Equal(first, CStr(c.gridMaster.GetData(1, 0)), "the " & name & " list's first row")
                       ' cmdImport is expected to be visible only for the Ingredient list.
                       Check.Equal(name = "Ingredient", c.cmdImport.Visible, "Import only with the ingredient list, not the " & name & " list")
                   End Sub)
        Next
        ' Columns 1 and 2 hold aisle and store. The 7 aisles and 2 stores in the combo boxes match
        ' the sizes of those lists, so no value appears twice.
        InList(m.mnuEditMasterIngr, "Ingredient", Sub(c) Check.Equal("Baking|Grocery Store|7|2", c.gridMaster.GetData(1, 1) & "|" & c.gridMaster.GetData(1, 2) & "|" & c.cboAisle.Items.Count & "|" & c.cboStore.Items.Count, "ingredients show their aisle and store, and offer each once"))
    End Sub

    Public Sub TestAddIngredientWithAisleAndStore()
        App.FreshData()
        InList(App.Main.mnuEditMasterIngr, "Ingredient",
               Sub(c)
                   c.txtCat.Text = "Saffron"
                   c.cboAisle.Text = "Spices"
                   c.cboStore.Text = "Grocery Store"
                   c.cmdAdd.PerformClick()
                   ' RowSel is the selected row after the add, so the new ingredient must be both
                   ' listed and selected.
                   Check.Equal("Saffron|Spices|Grocery Store", String.Join("|", Enumerable.Range(0, 3).Select(Function(x) CStr(c.gridMaster.GetData(c.gridMaster.RowSel, x)))), "the new ingredient is listed and selected")
                   Check.IsTrue(c.txtCat.Text = "" AndAlso c.cmdAdd.Text = "&Add", "the entry fields are cleared")
               End Sub)
        ' The key is the lower-cased name, stored beside the aisle and store that were entered.
        Check.Equal(1L, Count("PDACookbookIngr WHERE [Key]='saffron' AND Ingredient='Saffron' AND Aisle='Spices' AND Store='Grocery Store'"), "it is stored with its aisle and store")
    End Sub

    Public Sub TestRenameCategory()
        App.FreshData()
        InList(App.Main.mnuCat, "Category",
               Sub(c)
                   ' The row found for Salads becomes the current row, which Edit then loads.
                   c.gridMaster.Row = c.gridMaster.FindRow("Salads", 1, 0, True)
                   c.menuEdit.PerformClick()
                   Check.IsTrue(c.txtCat.Text = "Salads" AndAlso c.cmdAdd.Text = "Update", "Edit loads the row")
                   c.txtCat.Text = "Side Salads"
                   c.cmdAdd.PerformClick()
                   ' The list stays sorted, so Side Salads takes the place Salads held.
                   Check.Equal("Breads|Breakfast|Desserts|Main Dishes|Side Salads|Soups", FormsTests.Column(c.gridMaster, 0), "a new name replaces the row")
                   ' With six categories, row 6 is the last one, Soups.
                   c.gridMaster.Row = 6
                   c.menuEdit.PerformClick()
                   c.txtCat.Text = "SOUPS"
                   c.cmdAdd.PerformClick()
                   ' "SOUPS" has the same lower-cased key as "Soups", so the row is updated rather
                   ' than added.
                   Check.Equal("SOUPS", CStr(c.gridMaster.GetData(6, 0)), "a new spelling of the same key updates it in place")
               End Sub)
        Check.Equal("Side Salads|SOUPS", GridTests.Query("SELECT Category FROM PDACookbookCat WHERE [Key]='side salads'") & "|" & GridTests.Query("SELECT Category FROM PDACookbookCat WHERE [Key]='soups'"), "both are stored under their keys")
        ' Six rows, the same as before: one rename and one respelling replaced rows and added
        ' none.
        Check.Equal(6L, Count("PDACookbookCat"), "and the old name is gone")
    End Sub

    Public Sub TestDeleteQuantity()
        App.FreshData()
        InList(App.Main.mnuEditMasterQty, "Quantity",
               Sub(c)
                   ' Row 3 holds "1/2" in the shipped order 1/4, 1/3, 1/2, …
                   c.gridMaster.Row = 3
                   c.menuDelete.PerformClick()
                   Check.Equal("1/4|1/3|3/4|1|1 1/2|2|3|4", FormsTests.Column(c.gridMaster, 0), "the row is removed")
                   ' After the delete, row 3 holds "3/4", the entry that followed.
                   Check.Equal(3, c.gridMaster.RowSel, "and the next one selected")
               End Sub)
        Check.Equal(0L, Count("PDACookbookQty WHERE Qty='1/2'"), "from the table too")
        Check.Equal(8L, Count("PDACookbookQty"), "and nothing else")
    End Sub

    Public Sub TestClearStores()
        App.FreshData()
        InList(App.Main.mnuEditStore, "Store",
               Sub(c)
                   ' The answer is queued before the click that asks the question.
                   Dialogs.Answer("Clear Master List", DialogResult.No)
                   c.mnuClearList.PerformClick()
                   ' The header plus the two shipped stores make 3 rows.
                   Check.Equal(3, c.gridMaster.Rows.Count, "No keeps the list")
                   Dialogs.Answer("Clear Master List", DialogResult.Yes)
                   c.mnuClearList.PerformClick()
                   Check.Equal(1, c.gridMaster.Rows.Count, "Yes empties it")
               End Sub)
        Check.Equal(0L, Count("PDACookbookStore"), "and its table")
    End Sub

    Public Sub TestSourceEditListsEachSourceOnceInMainWindow()
        App.FreshData()
        InList(App.Main.mnuEditSource, "Source", Sub(c)
                                                     ' Row 1 is the first source in the list; the main
                                                     ' window's Source combo must drop it without listing
                                                     ' any of the others twice.
                                                     c.gridMaster.Row = 1
                                                     c.menuDelete.PerformClick()
                                                 End Sub)
        Check.Equal("Family Favorite|Grandma's Kitchen", String.Join("|", App.Main.cboSource.Items.Cast(Of Object)()), "the main window's Source list holds the sources left, once each")
    End Sub

    Public Sub TestFullListRefusesAdd()
        App.FreshData()
        ' The 4 shipped ratings plus 16 more reach the limit of 20.
        For i As Integer = 1 To 16
            GridTests.Query("INSERT INTO PDACookbookRating (REC_ID,REC_STATUS,[Key],Rating) VALUES (0,0,?,?)", "r" & i, "R" & i)
        Next
        Dialogs.Answer("Maximum Ratings", DialogResult.OK)
        InList(App.Main.mnuEditRating, "Rating",
               Sub(c)
                   c.txtCat.Text = "Superb"
                   ' The add is refused with the maximum message, so the count stays at 20.
                   c.cmdAdd.PerformClick()
               End Sub)
        Check.IsTrue(Dialogs.Shown().Contains("The maximum number of Ratings is 20."), "a full list says so")
        Check.Equal(20L, Count("PDACookbookRating"), "and adds nothing")
    End Sub
End Class

' The shopping list (frmShopList): add, update, delete one, delete checked, clear, combine the
' checked items, its master-list buttons and View; and Export Shopping List to SplashShopper.
Imports System.Data.OleDb
Imports System.Reflection

Public Class ShopTests
    ''' <summary>
    ''' Each call opens a new Shopping List through the main window's button, so a second InShop
    ''' shows the list as it was stored.
    ''' </summary>
    Private Shared Sub InShop(ByVal act As Action(Of frmShopList))
        FormsTests.InDialog(Of frmShopList)("Shopping List", Sub() App.Main.cmdViewShop.PerformClick(), act)
    End Sub

    ' Fills the entry fields and clicks Add (or Update).
    Private Shared Sub Enter(ByVal s As frmShopList, ByVal qty As String, ByVal unit As String, ByVal item As String, ByVal aisle As String, ByVal store As String)
        ' All five fields are set before the click, so Add or Update sees them together.
        s.cboQty.Text = qty : s.cboUnit.Text = unit : s.cboItem.Text = item : s.cboAisle.Text = aisle : s.cboStore.Text = store
        s.cmdAddUpdate.PerformClick()
    End Sub

    ' Selects the first row of an item.
    Private Shared Sub Pick(ByVal s As frmShopList, ByVal item As String)
        ' FindRow searches the item column, column 3, starting at row 1 to skip the header row,
        ' and is not case sensitive.
        s.gridShop.Row = s.gridShop.FindRow(item, 1, 3, False)
    End Sub

    ' Ticks every row of an item with a left click in its check box.
    Private Shared Sub Tick(ByVal s As frmShopList, ByVal item As String)
        ' Row 0 is the header, so data rows run from 1 to Count - 1.
        For r As Integer = 1 To s.gridShop.Rows.Count - 1
            If CStr(s.gridShop.GetData(r, 3)) <> item Then Continue For
            ' The +1 counts the header row, and 4 pixels puts the point inside the row: with a row
            ' height of 20, TopRow 1 and r = 2, Y = 4 + 20 * 2 = 44; X = 6 falls in the check box
            ' column.
            Dim e As New MouseEventArgs(MouseButtons.Left, 1, 6, 4 + s.gridShop.Rows.DefaultSize * (r - s.gridShop.TopRow + 1), 0)
            For Each handler As String In {"OnMouseDown", "OnClick"}
                ' OnMouseDown and OnClick are protected, so they are called through reflection,
                ' both in the order a real click raises them.
                GetType(Control).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(s.gridShop, {e})
            Next
        Next
    End Sub

    ' The stored list, one "qty unit item aisle store bought" a row, by item.
    Friend Shared Function Stored() As String
        ' Ordering by Item, then Qty, makes the string the same from run to run.
        Dim r As OleDbDataReader = New OleDbCommand("SELECT Qty, Units, Item, Aisle, Store, Bought, [Note] FROM PDACookbookShop ORDER BY Item, Qty", con).ExecuteReader()
        Dim rows As New List(Of String)
        While r.Read()
            ' Convert.ToString gives "" for a NULL, so empty fields leave runs of spaces, e.g. "1
            ' lb pears   0"; Trim removes only the outer ones, such as those left by an empty
            ' Note.
            rows.Add(String.Join(" ", Enumerable.Range(0, 7).Select(Function(i) Convert.ToString(r(i)))).Trim())
        End While
        r.Close()
        ' An empty table gives "".
        Return String.Join("|", rows)
    End Function

    Public Sub TestLeavingItemFillsAisleAndStore()
        App.FreshData()
        Dim filled As String = ""
        InShop(Sub(s)
                   s.cboItem.Text = "Butter"
                   s.cboAisle.Text = "" : s.cboStore.Text = ""
                   ' OnLostFocus is raised directly because the combo never really had focus.
                   GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(s.cboItem, {EventArgs.Empty})
                   filled = s.cboAisle.Text & "|" & s.cboStore.Text
               End Sub)
        Check.Equal("Dairy|Grocery Store", filled, "the item's aisle and store from the ingredient list")
    End Sub

    Public Sub TestAddUpdateAndDeleteOne()
        App.FreshData()
        ' The NULL aisle on milk means the Dairy seen after Edit must come from the shopping row
        ' itself.
        GridTests.Query("UPDATE PDACookbookIngr SET Aisle=NULL WHERE [Key]='milk'")
        Dim edit As String = "", left As String = ""
        InShop(Sub(s)
                   Enter(s, "2", "c", "milk", "Dairy", "Grocery Store")
                   Enter(s, "1", "lb", "apples", "", "")
                   ' An entry with a quantity but no item, which the check below expects to be
                   ' ignored.
                   Enter(s, "1", "", "", "", "")
                   Pick(s, "milk")
                   s.menuEdit.PerformClick()
                   ' The button reading "Update" shows that Edit switched the form to update mode.
                   edit = s.cboQty.Text & " " & s.cboItem.Text & " " & s.cboAisle.Text & " " & s.cmdAddUpdate.Text
                   s.cboQty.Text = "3"
                   s.cmdAddUpdate.PerformClick()
                   Pick(s, "apples")
                   s.menuEdit.PerformClick()
                   s.cboItem.Text = "pears"
                   s.cmdAddUpdate.PerformClick()
               End Sub)
        Check.Equal("2 milk Dairy Update", edit, "Edit puts the row in the fields")
        ' Milk sorts before pears, and the pears row has no aisle or store.
        Check.Equal("3 c milk Dairy Grocery Store 0|1 lb pears   0", Stored(), "added, the quantity updated, the item renamed, an entry without item ignored")
        InShop(Sub(s)
                   Pick(s, "pears")
                   s.menuDeleteOne.PerformClick()
                   left = FormsTests.Column(s.gridShop, 3)
               End Sub)
        Check.Equal("milk", left, "the list drops the deleted row")
        Check.Equal("3 c milk Dairy Grocery Store 0", Stored(), "the row is deleted")
    End Sub

    Public Sub TestDeleteCheckedAndClear()
        App.FreshData()
        Dim left As String = "", afterNo As String = "", afterClear As Integer
        ' Answers for the same title are taken in order, so the two Delete All clicks get No and
        ' then Yes.
        Dialogs.Answer("Delete Checked Items", DialogResult.Yes)
        Dialogs.Answer("Clear Shopping List", DialogResult.No)
        Dialogs.Answer("Clear Shopping List", DialogResult.Yes)
        InShop(Sub(s)
                   Enter(s, "2", "c", "milk", "", "")
                   Enter(s, "1", "lb", "apples", "", "")
                   Enter(s, "6", "", "eggs", "", "")
                   Tick(s, "milk")
                   Tick(s, "eggs")
                   s.menuDeleteChecked.PerformClick()
                   left = FormsTests.Column(s.gridShop, 3)
                   s.menuDeleteAll.PerformClick()
                   afterNo = Stored()
                   s.menuDeleteAll.PerformClick()
                   ' A count of 1 means only the header row is left.
                   afterClear = s.gridShop.Rows.Count
               End Sub)
        Check.Equal("apples", left, "the checked items are deleted")
        Check.Equal("1 lb apples   0", afterNo, "No keeps the list")
        Check.Equal(1, afterClear, "the list shows no items")
        Check.Equal("", Stored(), "Clear deletes every item")
    End Sub

    Public Sub TestCombineCheckedItems()
        App.FreshData()
        Dim fields As String = "", combined As String = "", mixed As String = ""
        ' The first Combine runs with nothing ticked and gets the Nothing Checked notice.
        Dialogs.Answer("Nothing Checked", DialogResult.OK)
        Dialogs.Answer("Verify Combined Items", DialogResult.OK)
        Dialogs.Answer("Verify Combined Items", DialogResult.OK)
        InShop(Sub(s)
                   Enter(s, "1 1/2", "c", "milk", "Dairy", "Grocery Store")
                   ' 1 1/2 c plus 1/2 c makes the 2 c expected below.
                   Enter(s, "1/2", "c", "milk", "", "")
                   Enter(s, "1", "lb", "apples", "", "")
                   s.menuCombine.PerformClick()
                   Tick(s, "milk")
                   s.menuCombine.PerformClick()
                   fields = s.cboQty.Text & " " & s.cboUnit.Text & " " & s.cboItem.Text & " " & s.cboAisle.Text & " " & s.cmdAddUpdate.Text
                   ' Update puts one combined row in place of the two ticked ones.
                   s.cmdAddUpdate.PerformClick()
                   combined = Stored()
                   Tick(s, "milk")
                   Tick(s, "apples")
                   ' Milk is in c and apples in lb, so no sum is possible and the quantity and
                   ' unit are left empty.
                   s.menuCombine.PerformClick()
                   mixed = "<" & s.cboQty.Text & s.cboUnit.Text & "> " & s.cboItem.Text
                   ' Reset clears the fields, so the mixed combination is never saved.
                   s.cmdReset.PerformClick()
               End Sub)
        Check.IsTrue(Dialogs.Shown().Contains("2 items were combined"), "the count of combined items is shown")
        Check.Equal("2 c milk Dairy Update", fields, "the quantities are added up")
        Check.Equal("1 lb apples   0|2 c milk Dairy Grocery Store 0", combined, "Update replaces the checked rows by one")
        Check.Equal("<> milk", mixed, "different units leave quantity and unit to the user")
    End Sub

    Public Sub TestMasterListButtonsReloadTheirLists()
        App.FreshData()
        Dim missing As New List(Of String)
        InShop(Sub(s)
                   ' Each triple is a menu item, the combo it should refill, and the new entry to
                   ' add through the Master List dialog.
                   For Each b As Object() In {New Object() {s.menuQtyList, s.cboQty, "7"}, New Object() {s.menuUnitList, s.cboUnit, "jar"}, New Object() {s.menuIngrList, s.cboItem, "quinoa"}, New Object() {s.menuAisleList, s.cboAisle, "Grains"}, New Object() {s.menuStoreList, s.cboStore, "Corner Shop"}}
                       FormsTests.InDialog(Of frmMasterCat)("Master List", Sub() DirectCast(b(0), ToolStripMenuItem).PerformClick(),
                                                            Sub(m)
                                                                m.txtCat.Text = CStr(b(2))
                                                                m.cmdAdd.PerformClick()
                                                            End Sub)
                       ' Checked after the dialog closes, so the combo must have been reloaded for
                       ' the entry to be there.
                       If Not DirectCast(b(1), ComboBox).Items.Contains(b(2)) Then missing.Add(CStr(b(2)))
                   Next
                   ' Quinoa has no aisle in the ingredient list, so this entry gives it one.
                   Enter(s, "1", "c", "quinoa", "Grains", "Trader Joe's")
               End Sub)
        Check.Equal("", String.Join(" ", missing), "each list shows its new entry")
        Check.Equal("Grains|Trader Joe's", GridTests.Query("SELECT Aisle || '|' || Store FROM PDACookbookIngr WHERE [Key]='quinoa'"), "an ingredient without aisle takes the item's aisle and store")
        Check.Equal("1 c quinoa Grains Trader Joe's 0", Stored(), "the item keeps them as typed")
    End Sub

    Public Sub TestViewShowsTheItemsRecipe()
        App.FreshData()
        App.Main.gridRecipes.Row = App.Main.gridRecipes.FindRow("Chicken Noodle Soup", 1, 0, False)
        ' Row 2 of the ingredient grid is the item added to the list, chicken broth.
        App.Main.grdIngredients.Row = 2
        App.Main.AddSelectedIngredientToShoppingListToolStripMenuItem.PerformClick()
        ' Moving the selection off the soup means View has to select it again.
        App.Main.gridRecipes.Row = 1
        Dim open As Boolean = True
        InShop(Sub(s)
                   Tick(s, "chicken broth")
                   Pick(s, "chicken broth")
                   s.menuEdit.PerformClick()
                   s.cboQty.Text = "9"
                   s.cmdAddUpdate.PerformClick()
                   s.menuView.PerformClick()
                   ' Visible is False after View because the list closed itself.
                   open = s.Visible
               End Sub)
        ' Bought is 1 and Note still holds the recipe name after the Update.
        Check.Equal("9 c chicken broth Canned Goods Grocery Store 1 Chicken Noodle Soup", Stored(), "the item keeps its recipe and tick through an Update")
        Check.Equal("Chicken Noodle Soup", App.Main.txtName.Text, "View selects the recipe")
        Check.IsTrue(Not open, "and closes the list")
    End Sub

    Public Sub TestExportToSplashShopper()
        App.FreshData()
        Dim file As String = dataPath & "splash.txt"
        IO.File.Delete(file)
        Dialogs.Answer("Empty Shopping List", DialogResult.OK)
        ' This first export runs with an empty list and only shows the Empty Shopping List notice.
        App.Main.mnuSplashShopper.PerformClick()
        App.Main.gridRecipes.Row = 1
        App.Main.grdIngredients.Row = 1
        App.Main.AddSelectedIngredientToShoppingListToolStripMenuItem.PerformClick()
        App.Main.grdIngredients.Row = 2
        App.Main.AddSelectedIngredientToShoppingListToolStripMenuItem.PerformClick()
        ' Tea is inserted directly with no unit, aisle or store.
        insert_shopping_list("0", "1.5", "", "tea", "", "", "")
        Dialogs.Answer("Select Export File", Sub(f) HandheldTests.ChooseFile(f, file))
        Dialogs.Answer("Export", DialogResult.OK)
        App.Main.mnuSplashShopper.PerformClick()
        ' Each item gives "- qty@", then "u:" and "a:" when a unit or aisle is set, then the name;
        ' the aisle is cut to five characters, and a store adds its own line, so tea, which has
        ' none of these, gives a single line.
        Check.Equal("- 3@ u:med a:Produ bananas|Farmers Market|- 0.33@ u:c a:Dairy butter|Grocery Store|- 1.5@ tea", String.Join("|", IO.File.ReadAllLines(file)), "one line an item, in key order")
        Check.IsTrue(Dialogs.Shown().Contains("Please start SplashShopper"), "the export is reported")
    End Sub
End Class

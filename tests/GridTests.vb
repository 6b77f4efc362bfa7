' The lists (C1FlexGrid) as the forms use them: the recipe list and its selection by row, mouse
' and keys, deleting several selected recipes, moving ingredient rows, ticking shopping items.
Imports System.Reflection
Imports C1.Win.C1FlexGrid

Public Class GridTests
    ' A left click on a cell, as the mouse gives it: down (which selects) and then Click.
    Private Shared Sub ClickCell(ByVal grid As C1FlexGrid, ByVal r As Integer, ByVal c As Integer)
        ' x starts 4 pixels in and adds the width of each visible column before c; with visible
        ' widths 100, 80 and 60 and c = 3, x = 244, just inside column 3.
        Dim x As Integer = 4
        For i As Integer = 0 To c - 1
            If grid.Cols(i).Visible Then x += grid.Cols(i).Width
        Next
        ' This assumes one header row and rows of default height, counted from TopRow; with
        ' DefaultSize 20, TopRow 1 and r 5, y = 4 + 20 × 5 = 104.
        Dim y As Integer = 4 + grid.Rows.DefaultSize * (r - grid.TopRow + 1)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
        ' The protected On methods are called directly, so the grid handles the click without real
        ' input or window focus.
        Raise(grid, "OnMouseDown", e)
        Raise(grid, "OnMouseUp", e)
        Raise(grid, "OnClick", e)
    End Sub

    Private Shared Sub Raise(ByVal grid As C1FlexGrid, ByVal handler As String, ByVal e As EventArgs)
        ' The method is looked up on Control and invoked on the grid, so Invoke dispatches to the
        ' grid's override if it has one.
        GetType(Control).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {e})
    End Sub

    Public Sub TestListFillsAndSelectingLoadsRecipe()
        App.FreshData()
        Dim g As C1FlexGrid = App.Main.gridRecipes
        Check.Equal("Banana Bread|Buttermilk Pancakes|Chicken Noodle Soup|Chocolate Chip Cookies|Spaghetti with Meat Sauce|Tomato Basil Soup",
                    String.Join("|", Enumerable.Range(1, g.Rows.Count - 1).Select(Function(r) g.GetData(r, 0))), "the recipes in key order")
        Check.Equal("Family Favorite", g.GetData(2, 1), "the source column")
        Check.Equal("Listing All: 6 Recipes", App.Main.StatusBar1.Items(0).Text, "the status counts the recipes")
        ' Only setting Row makes the form load the recipe; no click is needed.
        g.Row = 3
        Check.Equal("Chicken Noodle Soup", App.Main.txtName.Text, "setting Row loads that recipe")
        Check.Equal("chicken breast", App.Main.grdIngredients.GetData(1, 2), "and its ingredients")
        ClickCell(g, 5, 0)
        Check.Equal("Spaghetti with Meat Sauce", App.Main.txtName.Text, "a click loads the clicked recipe")
        Check.Equal(1, g.Rows.Selected.Count, "a click selects that row alone")
        ' From row 5, the Up key moves to row 4, Chocolate Chip Cookies.
        Raise(g, "OnKeyDown", New KeyEventArgs(Keys.Up))
        Check.Equal("Chocolate Chip Cookies", App.Main.txtName.Text, "the up key loads the recipe above")
        Check.Equal("24", App.Main.txtServes.Text, "with its servings")
        Check.IsTrue(Not App.Main.cmdNewSave.Visible, "loading a recipe is not an edit")
    End Sub

    Public Sub TestDeleteSeveralSelectedRecipes()
        App.FreshData()
        Dim g As C1FlexGrid = App.Main.gridRecipes
        ' Row 2 (Buttermilk Pancakes) becomes current and row 4 (Chocolate Chip Cookies) is added
        ' to the selection, so two recipes are selected.
        g.Row = 2
        g.Rows(4).Selected = True
        Dialogs.Answer("Confirm Delete", DialogResult.Yes)
        App.Main.cmdDelete.PerformClick()
        Check.IsTrue(Dialogs.Shown().Contains("2 recipes have been selected"), "the two selected are counted")
        Check.Equal("Banana Bread|Chicken Noodle Soup|Spaghetti with Meat Sauce|Tomato Basil Soup",
                    String.Join("|", Enumerable.Range(1, g.Rows.Count - 1).Select(Function(r) g.GetData(r, 0))), "the list keeps the others")
        ' COUNT(*) arrives as an Object of the provider's numeric type, so it is converted with
        ' CLng to match 4L.
        Check.Equal(4L, CLng(Query("SELECT COUNT(*) FROM PDACookbookRecipes")), "both are deleted from the database")
        Check.Equal("Listing All: (4 Recipes)", App.Main.StatusBar1.Items(0).Text, "the status counts the recipes left")
        Check.Equal("Spaghetti with Meat Sauce", App.Main.txtName.Text, "the recipe after them is loaded")
    End Sub

    Public Sub TestMoveIngredientRowUpAndDown()
        App.FreshData()
        App.Main.gridRecipes.Row = 1
        Dim sel As Integer
        Dialogs.Answer("Edit Ingredients", Sub(f)
                                               Dim frm As frmIngredient = DirectCast(f, frmIngredient)
                                               ' Moving row 1 up and row 6 down tries both ends,
                                               ' which stay put; rows 2 and 3 are the moves that
                                               ' actually happen.
                                               frm.gridIngredients.Row = 1 : frm.menuUp.PerformClick()
                                               frm.gridIngredients.Row = 6 : frm.menuDown.PerformClick()
                                               frm.gridIngredients.Row = 2 : frm.menuUp.PerformClick()
                                               frm.gridIngredients.Row = 3 : frm.menuDown.PerformClick()
                                               ' RowSel is read before OK closes the form; row 3
                                               ' moved down leaves the selection on row 4.
                                               sel = frm.gridIngredients.RowSel
                                               frm.cmdOK.PerformClick()
                                           End Sub)
        App.Main.cmdIngrEdit.PerformClick()
        Check.Equal("1/3|c|butter~3|med|bananas~1|lg|egg~3/4|c|sugar~1|tsp|baking soda~1 1/2|c|all-purpose flour~",
                    App.Main.txtIngredients.Text, "butter moved up, sugar down; the first and last rows stayed")
        Check.Equal(4, sel, "the selection follows the moved row")
        Check.Equal("butter", App.Main.grdIngredients.GetData(1, 2), "the recipe's list shows the new order")
        App.Main.cmdNewCancel.PerformClick()
    End Sub

    Public Sub TestTickShoppingItemWritesBought()
        App.FreshData()
        App.Main.gridRecipes.Row = 1
        App.Main.grdIngredients.Row = 1
        App.Main.AddSelectedIngredientToShoppingListToolStripMenuItem.PerformClick()
        Dim bought As New List(Of Object)
        Dialogs.Answer("Shopping List", Sub(f)
                                            Dim frm As frmShopList = DirectCast(f, frmShopList)
                                            ' Column 3 is not the check column, so this click must
                                            ' leave Bought at 0; the two clicks on column 0 then
                                            ' give 1 and back to 0.
                                            ClickCell(frm.gridShop, 1, 3)
                                            bought.Add(Query("SELECT Bought FROM PDACookbookShop"))
                                            ClickCell(frm.gridShop, 1, 0)
                                            bought.Add(Query("SELECT Bought FROM PDACookbookShop"))
                                            bought.Add(frm.gridShop.GetData(1, 0))
                                            ClickCell(frm.gridShop, 1, 0)
                                            bought.Add(Query("SELECT Bought FROM PDACookbookShop"))
                                            frm.cmdSave.PerformClick()
                                        End Sub)
        App.Main.cmdViewShop.PerformClick()
        Check.Equal("0|1|True|0", String.Join("|", bought.Select(Function(b) CStr(b))), "only a click in the check column ticks, and a second unticks")
    End Sub

    Friend Shared Function Query(ByVal sql As String, ParamArray ByVal values() As Object) As Object
        Dim c As New Data.OleDb.OleDbCommand(sql, con)
        For Each v As Object In values
            c.Parameters.AddWithValue("@p", v)
        Next
        Return c.ExecuteScalar()
    End Function
End Class

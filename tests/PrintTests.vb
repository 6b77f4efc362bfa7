' Printing: Print Recipe(s) through its options dialog, Print Menu Planner and Print Shopping List
' each show their pages in the preview.
Imports System.Reflection

Public Class PrintTests
    ' All recipes in detail, each on a new page in the chosen font size; pictures left out.
    Public Sub TestPrintAllRecipesInDetail()
        App.FreshData()
        SetPicture("banana bread", "bread.jpg")
        Dim pages As List(Of Object()) = Nothing
        PrintRecipes(Sub(o)
                         o.optPrintAll.Checked = True
                         o.optPrintDetails.Checked = True
                         o.chkNewPage.Checked = True
                         o.chkPicture.Checked = False
                         o.txtFontSize.Text = "12"
                     End Sub, Sub(p) pages = p)
        Check.Equal(6, pages.Count, "one page per recipe")
        Dim first As String = Text(pages(0))
        For Each part As String In {"Banana Bread", "Categories: Breads", "Serves: 8", "Rating: Excellent", "Source: Grandma's Kitchen", "Prep Time: 15 min", _
                                    "Ingredients:", " 1/3", " c", "  butter", "Instructions:", "Mash the bananas, stir in the melted butter, sugar, egg and baking soda.", "Nutrition:", " 240", "  Calories", "Page 1 of 6"}
            Check.IsTrue(first.Contains(vbLf & part & vbLf), "the first page shows <" & part & ">")
        Next
        Check.IsTrue(Text(pages(5)).Contains("Tomato Basil Soup") AndAlso Text(pages(5)).Contains("Page 6 of 6"), "the last page")
        Check.IsTrue(Not pages.Any(Function(p) p.Any(Function(i) Field(i, "Image") IsNot Nothing)), "no pictures")
        Check.Equal(12.0F, CType(Field(pages(0)(0), "Font"), Drawing.Font).Size, "the font size")
    End Sub

    ' The index of the selected recipes with their categories; the choices are kept for next time.
    Public Sub TestPrintIndexOfSelectedRecipes()
        App.FreshData()
        App.Main.gridRecipes.RowSel = 2
        App.Main.gridRecipes.Rows(4).Selected = True
        Dim pages As List(Of Object()) = Nothing
        PrintRecipes(Sub(o)
                         o.optPrintSelected.Checked = True
                         o.optPrintIndex.Checked = True
                     End Sub, Sub(p) pages = p)
        Check.Equal(1, pages.Count, "one page")
        Check.Equal("Recipe Index List - PDACookbook Plus|Recipe|Categories|Buttermilk Pancakes|Breakfast, Breads|Chocolate Chip Cookies|Desserts", _
                    String.Join("|", Texts(pages(0)).Take(7)), "the index")
        Check.IsTrue(Not Text(pages(0)).Contains("Banana Bread"), "only the selected recipes")
        Dim kept As String = ""
        Dialogs.Answer("Print Options", Sub(f)
                                            Dim o As frmPrintOptions = CType(f, frmPrintOptions)
                                            kept = o.optPrintSelected.Text & " " & o.optPrintSelected.Checked & " " & o.optPrintIndex.Checked
                                            o.Command1.PerformClick()
                                        End Sub)
        App.Main.mnuPrint.PerformClick()
        Check.Equal("Print 2 Selected Recipe(s) True True", kept, "the options shown next time")
    End Sub

    ' The recipes on the menu planner, once per entry, with their pictures and a rule between them.
    Public Sub TestPrintMenuRecipesWithPictures()
        App.FreshData()
        SetPicture("chicken noodle soup", "soup.jpg")
        AddMenu("20261220", "Dinner", "Chicken Noodle Soup")
        AddMenu("20261221", "Breakfast", "Buttermilk Pancakes")
        AddMenu("20261222", "Lunch", "Chicken Noodle Soup")
        Dim pages As List(Of Object()) = Nothing
        PrintRecipes(Sub(o)
                         o.optPrintMenu.Checked = True
                         o.optPrintDetails.Checked = True
                         o.chkNewPage.Checked = False
                         o.chkPicture.Checked = True
                     End Sub, Sub(p) pages = p)
        Dim items As List(Of Object) = pages.SelectMany(Function(p) p).ToList()
        Dim names As String() = items.Select(Function(i) CStr(Field(i, "Text"))).Where(Function(t) t IsNot Nothing AndAlso t.EndsWith("Soup") OrElse t = "Buttermilk Pancakes").ToArray()
        Check.Equal("Chicken Noodle Soup|Buttermilk Pancakes|Chicken Noodle Soup", String.Join("|", names), "the menu's recipes in its order")
        Check.Equal(2, items.Where(Function(i) Field(i, "Image") IsNot Nothing).Count(), "the soup's picture twice")
    End Sub

    ' File > Print Shopping List: the list's rows under the header, or only the footer when empty.
    Public Sub TestPrintShoppingList()
        App.FreshData()
        Dim pages As List(Of Object()) = Preview(AddressOf App.Main.mnuPrintSL.PerformClick)
        Check.Equal("PDACookbook Plus|Page 1 of 1", String.Join("|", Texts(pages(0)).Skip(1)), "an empty list prints only the footer")
        AddShopIngr("2", "c", "milk", "Buttermilk Pancakes")
        AddShopIngr("1", "lb", "ground beef", "Spaghetti with Meat Sauce")
        pages = Preview(AddressOf App.Main.mnuPrintSL.PerformClick)
        Check.Equal("Shopping List - PDACookbook Plus|Qty |Amt |Item |Aisle |Store |2|c|milk|Dairy|Grocery Store|1|lb|ground beef|Meat|Grocery Store", _
                    String.Join("|", Texts(pages(0)).Take(16)), "the list in key order")
        Check.IsTrue(Text(pages(0)).EndsWith("Page 1 of 1" & vbLf), "the footer")
    End Sub

    ' File > Print Menu Planner: the planned meals by date.
    Public Sub TestPrintMenuPlanner()
        App.FreshData()
        AddMenu("20261221", "Breakfast", "Buttermilk Pancakes")
        AddMenu("20261220", "Dinner", "Tomato Basil Soup")
        Dim pages As List(Of Object()) = Preview(AddressOf App.Main.mnuMenuPrint.PerformClick)
        Check.Equal("Menu Planner - PDACookbook Plus|Date|Meal|Recipe/Item|" & Format(#12/20/2026#, "d") & "|Dinner|Tomato Basil Soup|" & _
                    Format(#12/21/2026#, "d") & "|Breakfast|Buttermilk Pancakes", String.Join("|", Texts(pages(0)).Take(10)), "the planner")
        Check.IsTrue(Text(pages(0)).Contains(vbLf & "Page 1 of 1" & vbLf), "the footer")
    End Sub

    ' Opens Print Recipe(s), sets the options and clicks Preview; gives back the preview's pages.
    Private Sub PrintRecipes(ByVal setup As Action(Of frmPrintOptions), ByVal got As Action(Of List(Of Object())))
        Dialogs.Answer("Print Options", Sub(f)
                                            setup(CType(f, frmPrintOptions))
                                            CType(f, frmPrintOptions).cmdPrint.PerformClick()
                                        End Sub)
        got(Preview(AddressOf App.Main.mnuPrint.PerformClick))
    End Sub

    ' Runs the action that opens the print preview and gives back its generated pages, each as the
    ' list of things drawn on it (the C1Preview stand-in's items: Text, Rect, Image, Font).
    Private Function Preview(ByVal action As Action) As List(Of Object())
        Dim pages As List(Of Object()) = Nothing
        Dialogs.Answer("Print Preview", Sub(f)
                                            Dim doc As Object = CType(f, PrintPreview).C1PrintDocument1
                                            Dim all As Collections.IEnumerable = CType(Field(doc, "Pages"), Collections.IEnumerable)
                                            pages = all.Cast(Of Collections.IEnumerable)().Select(Function(p) p.Cast(Of Object)().ToArray()).ToList()
                                            f.DialogResult = DialogResult.OK
                                        End Sub)
        action()
        Dialogs.WaitFor(Function() pages IsNot Nothing, "the print preview")
        Return pages
    End Function

    Private Shared Function Field(ByVal o As Object, ByVal name As String) As Object
        Return o.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    ' The texts on a page that show something, top to bottom as laid out.
    Private Shared Function Texts(ByVal page As Object()) As String()
        Return page.Select(Function(i) CStr(Field(i, "Text"))).Where(Function(t) t IsNot Nothing AndAlso t.Trim() <> "").ToArray()
    End Function

    Private Shared Function Text(ByVal page As Object()) As String
        Return vbLf & String.Join(vbLf, Texts(page)) & vbLf
    End Function

    ' Gives the recipe a picture in the graphics folder.
    Private Sub SetPicture(ByVal key As String, ByVal name As String)
        IO.Directory.CreateDirectory(dataPath & "graphics")
        IO.File.Copy(HandheldTests.NewPicture(name, 90, 60), dataPath & "graphics/" & name, True)
        GridTests.Query("UPDATE PDACookbookRecipes SET Picture=? WHERE [Key]=?", name, key)
    End Sub

    ' A menu planner entry as the calendar writes it.
    Private Sub AddMenu(ByVal day As String, ByVal meal As String, ByVal recipe As String)
        GridTests.Query("INSERT INTO PDACookbookMenu (REC_ID,REC_STATUS,[Key],[Date],Meal,Recipe) VALUES (0,0,?,?,?,?)", CreateKey(day & meal & "~" & recipe), day, meal, recipe)
    End Sub
End Class

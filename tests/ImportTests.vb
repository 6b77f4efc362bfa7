' Import Recipes (frmImport) on the small files of each format in tests/data, with and without
' "Do Not Import Duplicate Recipes" and "Add ... to the Master Lists", and Export Recipes
' (frmExport) to Meal-Master and MasterCook files of all or the selected recipes.
Imports System.Data.OleDb

Public Class ImportTests
    ' File > Import Recipes as a user runs it: the format, the file, the two options and, for CSV,
    ' the field order picked from the available fields (the one at index down then moved down
    ' once); then Import, and OK to close. A relative file name is one of tests/data.
    Friend Shared Sub Import(ByVal file As String, ByVal format As String, ByVal skipDupes As Boolean, ByVal addMaster As Boolean, Optional ByVal fields As String() = Nothing, Optional ByVal down As Integer = -1)
        ' The handler is registered before the menu click at the end of this Sub opens the dialog,
        ' so every step below runs inside the open Import Recipes window.
        Dialogs.Answer("Import Recipes", Sub(f)
                                             Dim d As frmImport = CType(f, frmImport)
                                             ' Exactly one of the three format options is checked
                                             ' for "CSV", "Old" or "MealMaster"; any other string
                                             ' leaves all three unchecked. The tests send
                                             ' MasterCook, Pocket Recipes and Wizard files through
                                             ' "MealMaster".
                                             d.optFormatCSV.Checked = format = "CSV"
                                             d.optFormatOldVersion.Checked = format = "Old"
                                             d.optFormatMealMaster.Checked = format = "MealMaster"
                                             ' IO.Path.Combine returns its second argument
                                             ' unchanged when that argument is rooted, so a full
                                             ' path such as dataPath & "export.txt" passes
                                             ' straight through.
                                             d.lblFilename.Text = IO.Path.Combine(App.TestData, file)
                                             ' Checked means duplicates are skipped: with it on, a
                                             ' second import of the same file leaves the recipe
                                             ' count unchanged, and with it off, the copies arrive
                                             ' with numbered titles.
                                             d.chkAddDupe.Checked = skipDupes
                                             d.chkAddMaster.Checked = addMaster
                                             ' Empties the import field list first, so the field
                                             ' order is only the one built below; with no fields
                                             ' given, it stays empty.
                                             d.cmdNone.PerformClick()
                                             ' A Nothing fields array adds no fields. The same
                                             ' name may appear twice, as "Categories" does for two
                                             ' CSV columns.
                                             For Each field As String In If(fields, New String() {})
                                                 ' Only one item must be selected when Add is
                                                 ' clicked, so any earlier selection is cleared
                                                 ' first.
                                                 d.lstFieldsAvailable.ClearSelected()
                                                 d.lstFieldsAvailable.SelectedItem = field
                                                 d.cmdAdd.PerformClick()
                                             Next
                                             ' In a single-line If, both statements after the
                                             ' colon belong to Then. With down = 4 in the CSV
                                             ' test, Ingredients moves below Servings, giving the
                                             ' order Title, IGNORE, Categories, Categories,
                                             ' Servings, Ingredients, Instructions, Source.
                                             If down >= 0 Then d.lstFieldsImport.SelectedIndex = down : d.cmdDown.PerformClick()
                                             d.cmdImport.PerformClick()
                                             ' Closes the dialog once the import has run, so the
                                             ' menu click below returns and the caller's checks
                                             ' read the database.
                                             d.cmdCancel.PerformClick()
                                         End Sub)
        App.Main.mnuImport.PerformClick()
    End Sub

    ' One column of the recipe with this key ("" when there is none).
    Friend Shared Function Recipe(ByVal key As String, ByVal column As String) As String
        ' The column name is put into the SQL text; the key goes as the single OleDb parameter. A
        ' missing row makes ExecuteScalar return Nothing, and a NULL column returns DBNull;
        ' Convert.ToString turns both into "".
        Return Value("SELECT [" & column & "] FROM PDACookbookRecipes WHERE [Key]=?", key)
    End Function

    Friend Shared Function Value(ByVal sql As String, Optional ByVal arg As String = "") As String
        Dim c As New OleDbCommand(sql, con)
        c.Parameters.AddWithValue("@a", arg)
        Return Convert.ToString(c.ExecuteScalar())
    End Function

    Private Shared Function Count(ByVal table As String) As Integer
        ' The count comes back as text from Value and is parsed by CInt.
        Return CInt(Value("SELECT Count(*) FROM " & table))
    End Function

    Public Sub TestImportCsvInChosenFieldOrder()
        App.FreshData()
        ' Skips duplicates, leaves the master lists alone, and uses the field order traced in
        ' Import: eight fields, with Ingredients moved one place down.
        Import("recipes.csv", "CSV", True, False, {"Title", "IGNORE this field", "Categories", "Categories", "Ingredients", "Servings", "Instructions", "Source"}, 4)
        Check.Equal("Pasta Salad", Recipe("pasta salad", "Name"), "the title column")
        ' Each category value is followed by "~", so two category columns yield "Salads~Side
        ' Dishes~".
        Check.Equal("Salads~Side Dishes~", Recipe("pasta salad", "Category"), "two category columns, the ignored column skipped")
        Check.Equal("6", Recipe("pasta salad", "Serves"), "Serves: label dropped")
        ' Ingredient entries are stored as quantity|unit|name, each ending in "~".
        Check.Equal("8|oz|pasta~1|c|peppers~1/2|c|dressing~", Recipe("pasta salad", "Ingredients"), "a quoted field over three lines, split into rows")
        Check.Equal("Cook the pasta." & vbCrLf & "Toss with the rest." & vbCrLf, Recipe("pasta salad", "Instructions"), "a blank line kept as one break")
        Check.Equal("Picnic Book", Recipe("pasta salad", "Source"), "the last column")
        Check.Equal("Breakfast~|2|2|slices|bread~|Home", Recipe("plain toast", "Category") & "|" & Recipe("plain toast", "Serves") & "|" & Recipe("plain toast", "Ingredients") & "|" & Recipe("plain toast", "Source"), "an unquoted record")
        ' The grid has one header row plus six seeded recipes plus the two imported ones, which
        ' makes 9.
        Check.Equal(9, App.Main.gridRecipes.Rows.Count, "the list shows the two new recipes")
        ' The import remembers the chosen format under the Main section of the INI file.
        Check.Equal("CSV", ReadINI("Main", "ImportFormat", "", INIfile), "the format is remembered")
    End Sub

    Public Sub TestImportMealMasterFindsEachRecipeByHeader()
        App.FreshData()
        Import("mealmaster.mmf", "MealMaster", True, False)
        Check.Equal("Desserts~Fruits~|6", Recipe("apple crisp", "Category") & "|" & Recipe("apple crisp", "Serves"), "categories and yield")
        ' A section line is stored as an entry with empty quantity and unit, "||---TOPPING---".
        Check.Equal("4|c|Apples, peeled and sliced~1/2|c|Sugar~1|ts|Cinnamon~1/4|ts|Salt~||---TOPPING---~1|c|Rolled oats~1/2|c|Butter softened at room temperature~", Recipe("apple crisp", "Ingredients"), "two columns, a section and a continued line")
        Check.Equal("Heat the oven to 375 F. Toss the apples with the sugar, cinnamon and salt. " & vbCrLf & vbCrLf & "Rub the topping together and bake 40 minutes. " & vbCrLf & vbCrLf, Recipe("apple crisp", "Instructions"), "instructions reflowed")
        Check.Equal("1|hd|Lettuce~2|tb|Olive oil~", Recipe("green salad", "Ingredients"), "the second recipe, after the first one's end")
        ' Six seeded recipes plus the file's two make 8.
        Check.Equal(8, Count("PDACookbookRecipes"), "two recipes, the text before the first header skipped")
        ' A header at the start of a line, in a process of its own: a missed header loops for ever.
        App.RunChild("ImportChild.ImportHeaderAtLineStart", 30)
        ' This reads the recipe that the child process imported, so the child must write to the
        ' same database this process queries.
        Check.Equal("2|c|Tomatoes~1|ts|Salt~", Recipe("tomato soup", "Ingredients"), "a header in column 1")
    End Sub

    Public Sub TestImportMasterCook()
        App.FreshData()
        ' A MasterCook file goes through the "MealMaster" format option.
        Import("mastercook.mxp", "MealMaster", True, False)
        Check.Equal("Main Dishes~Meat~|6|2:30|Aunt Mary", Recipe("pot roast", "Category") & "|" & Recipe("pot roast", "Serves") & "|" & Recipe("pot roast", "PrepTime") & "|" & Recipe("pot roast", "Source"), "the heading lines")
        Check.Equal("3|lb|beef roast~1|c|water~2|med|onions -- quartered~", Recipe("pot roast", "Ingredients"), "the ingredient columns")
        ' Nutrition uses the same quantity|unit|name~ layout as ingredients; Calories has an empty
        ' unit.
        Check.Equal("450||Calories~20|g|Fat~40|%|calories from fat~50|g|Protein~300|mg|Sodium~", Recipe("pot roast", "Nutrition"), "every item of Per Serving")
        Check.Equal("Brown the roast on all sides. Add the water and onions. " & vbCrLf & vbCrLf & "Cover and cook 2 1/2 hours. " & vbCrLf & vbCrLf & "Exchanges: 7 Lean Meat." & vbCrLf & vbCrLf & "Aunt Mary", Recipe("pot roast", "Instructions"), "instructions, exchanges and Recipe By")
        ' Empty PrepTime and Source here show that the values parsed for the pot roast do not
        ' carry over into the next recipe.
        Check.Equal("Beverages~|4||", Recipe("iced tea", "Category") & "|" & Recipe("iced tea", "Serves") & "|" & Recipe("iced tea", "PrepTime") & "|" & Recipe("iced tea", "Source"), "the second recipe keeps none of the first one's values")
        Check.Equal("4|c|water~3||tea bags~", Recipe("iced tea", "Ingredients"), "a blank measure")
    End Sub

    Public Sub TestImportPocketRecipes()
        App.FreshData()
        ' Although the file is a .csv, it is imported with the "MealMaster" option and no field
        ' list.
        Import("pocketrecipes.csv", "MealMaster", True, False)
        Check.Equal("1|c|sugar~5|c|water~1|c|lemon juice~", Recipe("lemonade", "Ingredients"), "the filled ingredient fields")
        Check.Equal("Stir the sugar into the water until it dissolves. Add the juice, then chill." & vbCrLf & vbCrLf & "Time: 10 min" & vbCrLf & vbCrLf & "Notes: Best with ice", Recipe("lemonade", "Instructions"), "instructions over two lines, time and notes")
        Check.Equal("6|Good|Aunt May|Beverages~", Recipe("lemonade", "Serves") & "|" & Recipe("lemonade", "Rating") & "|" & Recipe("lemonade", "Source") & "|" & Recipe("lemonade", "Category"), "servings, rating, source and category")
        Check.Equal("Mash, season, serve.|4|Snacks~", Recipe("guacamole", "Instructions") & "|" & Recipe("guacamole", "Serves") & "|" & Recipe("guacamole", "Category"), "the second record, empty fields left out")
    End Sub

    Public Sub TestImportRecipeWizard()
        App.FreshData()
        Import("wizard.txt", "MealMaster", True, False)
        Check.Equal("9|Breads~Southern~", Recipe("corn bread", "Serves") & "|" & Recipe("corn bread", "Category"), "servings and both categories")
        Check.Equal("1|c|cornmeal~1|c|flour~1|tbsp|sugar~1|c|milk~", Recipe("corn bread", "Ingredients"), "ingredients split at double spaces")
        Check.Equal("Mix everything and bake 25 minutes.", Recipe("corn bread", "Instructions"), "the procedure")
        Check.Equal("Main Dishes~|3|c|cooked rice~2|lg|eggs~", Recipe("fried rice", "Category") & "|" & Recipe("fried rice", "Ingredients"), "the second record, its empty category left out")
    End Sub

    Public Sub TestImportOldVersionWithMasterLists()
        App.FreshData()
        ' Answers for the three master-list prompts are queued before the import that asks them:
        ' categories and ingredients are accepted, quantities refused.
        Dialogs.Answer("Import Categories", DialogResult.Yes)
        Dialogs.Answer("Import Quantities", DialogResult.No)
        Dialogs.Answer("Import Ingredients", DialogResult.Yes)
        ' A path relative to tests/data, in a subfolder.
        Import("oldversion/PDACookbkDB.cdb", "Old", True, False)
        Check.Equal("Side Dishes~Beans~|8|2|c|navy beans~1/2|c|molasses~", Recipe("baked beans", "Category") & "|" & Recipe("baked beans", "Serves") & "|" & Recipe("baked beans", "Ingredients"), "the record's fields")
        Check.Equal("Soak the beans overnight." & vbCrLf & "Bake 6 hours.|320||Calories~|Good|Grandma", Recipe("baked beans", "Instructions") & "|" & Recipe("baked beans", "Nutrition") & "|" & Recipe("baked beans", "Rating") & "|" & Recipe("baked beans", "Source"), "\n as a break, nutrition, rating~~source")
        Check.Equal("||", Recipe("hot cocoa", "Rating") & "|" & Recipe("hot cocoa", "Source") & "|" & Recipe("hot cocoa", "Nutrition"), "an empty rating~~source")
        ' Value returns "" for the key of the deleted category because no row exists for it.
        Check.Equal("Side Dishes|Beans|", Value("SELECT Category FROM PDACookbookCat WHERE [Key]='side dishes'") & "|" & Value("SELECT Category FROM PDACookbookCat WHERE [Key]='beans'") & "|" & Value("SELECT Category FROM PDACookbookCat WHERE [Key]='deleted category'"), "categories, the deleted one skipped")
        Check.Equal("Canned Goods", Value("SELECT Aisle FROM PDACookbookIngr WHERE [Key]='navy beans'"), "an ingredient with its aisle")
        Check.Equal("", Value("SELECT Qty FROM PDACookbookQty WHERE Qty='2/3'"), "quantities refused")
        ' Dialogs.Shown() holds the text of the messages shown, so the prompt for the old
        ' categories can be checked.
        Check.IsTrue(Dialogs.Shown().Contains("Old Categories were found"), "each list is offered")
    End Sub

    Public Sub TestDuplicatesAndMasterListOptions()
        App.FreshData()
        ' First pass: duplicates skipped and master lists off, so only the two new recipes arrive
        ' and no category is added.
        Import("mealmaster.mmf", "MealMaster", True, False)
        Check.Equal("", Value("SELECT Category FROM PDACookbookCat WHERE [Key]='fruits'"), "without the master-list option no category is added")
        Import("mealmaster.mmf", "MealMaster", True, True)
        Check.Equal(8, Count("PDACookbookRecipes"), "duplicates skipped")
        Check.Equal("", Value("SELECT Category FROM PDACookbookCat WHERE [Key]='fruits'"), "a skipped recipe adds nothing to the master lists")
        ' Third pass: duplicates allowed, so 8 + 2 = 10, and the copies take keys such as "apple
        ' crisp#2".
        Import("mealmaster.mmf", "MealMaster", False, True)
        Check.Equal(10, Count("PDACookbookRecipes"), "duplicates imported")
        Check.Equal("Apple Crisp#2", Recipe("apple crisp#2", "Name"), "a duplicate gets a numbered title")
        Check.Equal("Fruits|Lettuce|", Value("SELECT Category FROM PDACookbookCat WHERE [Key]='fruits'") & "|" & Value("SELECT Ingredient FROM PDACookbookIngr WHERE [Key]='lettuce'") & "|" & Value("SELECT Ingredient FROM PDACookbookIngr WHERE [Key]='apples, peeled and sliced'"), "categories and one-word ingredients added, others not")
        ' The INI file keeps the last import's checkboxes as "0" and "1".
        Check.Equal("0|1", ReadINI("Main", "ImportChkDupe", "", INIfile) & "|" & ReadINI("Main", "ImportChkMaster", "", INIfile), "the options are remembered")
    End Sub

    Public Sub TestImportRefusesMissingFileOrFieldOrder()
        App.FreshData()
        ' Captured by the lambda and read after the dialog closes.
        Dim offered As Boolean
        ' One OK answer is queued for each refusal message the three Import clicks below raise.
        Dialogs.Answer("No File Selected", DialogResult.OK)
        Dialogs.Answer("File Not Found", DialogResult.OK)
        Dialogs.Answer("No Fields Specified", DialogResult.OK)
        Dialogs.Answer("Import Recipes", Sub(f)
                                             Dim d As frmImport = CType(f, frmImport)
                                             ' The label's own placeholder text counts as no file
                                             ' chosen.
                                             d.lblFilename.Text = "No File Selected"
                                             d.cmdImport.PerformClick()
                                             d.lblFilename.Text = IO.Path.Combine(App.TestData, "missing.csv")
                                             d.cmdImport.PerformClick()
                                             ' A real CSV file with an empty field list gives the
                                             ' third refusal.
                                             d.optFormatCSV.Checked = True
                                             d.lblFilename.Text = IO.Path.Combine(App.TestData, "recipes.csv")
                                             d.cmdNone.PerformClick()
                                             d.cmdImport.PerformClick()
                                             ' Read before Cancel closes the form.
                                             offered = d.cmdImport.Visible
                                             d.cmdCancel.PerformClick()
                                         End Sub)
        App.Main.mnuImport.PerformClick()
        Check.IsTrue(offered, "Import stays offered")
        ' The seeded six recipes are untouched.
        Check.Equal(6, Count("PDACookbookRecipes"), "nothing imported")
    End Sub

    ' File > Export Recipes to a new file in the data folder; gives back the file's text.
    Private Shared Function Export(ByVal masterCook As Boolean, ByVal all As Boolean) As String
        Dim file As String = dataPath & "export.txt"
        ' IO.File.Delete does not throw for a missing file. Deleting first ensures ReadAllText
        ' returns only this export's output.
        IO.File.Delete(file)
        Dialogs.Answer("Export Recipes", Sub(f)
                                             Dim d As frmExport = CType(f, frmExport)
                                             ' Each pair of options is set opposite, so exactly
                                             ' one format and one scope are chosen.
                                             d.optMealMaster.Checked = Not masterCook
                                             d.optMasterCook.Checked = masterCook
                                             d.optExportAll.Checked = all
                                             d.optExportSelected.Checked = Not all
                                             d.lblFilename.Text = file
                                             d.cmdExport.PerformClick()
                                         End Sub)
        ' Answers the message titled "Export" that appears once the export ends.
        Dialogs.Answer("Export", DialogResult.OK)
        App.Main.mnuExport.PerformClick()
        Return IO.File.ReadAllText(file)
    End Function

    Public Sub TestExportMealMasterAll()
        App.FreshData()
        Dim text As String = Export(False, True)
        ' Splitting on the marker gives one more piece than there are markers, so 7 pieces mean 6
        ' recipes.
        Check.Equal(6, text.Split({"Export to Meal-Master"}, StringSplitOptions.None).Length - 1, "every recipe")
        Check.IsTrue(text.Contains("      Title: Banana Bread" & vbCrLf & " Categories: Breads" & vbCrLf & "      Yield: 8 servings"), "the heading lines")
        Check.IsTrue(text.Contains("  1/3 c  butter" & vbCrLf), "an ingredient in Meal-Master columns")
        Check.IsTrue(text.Contains("  Rating: Excellent" & vbCrLf & "  Source: Grandma's Kitchen"), "rating and source")
        ' Duplicates must be allowed here, or the existing Banana Bread would block the re-import;
        ' the copy arrives as "banana bread#2".
        Import(dataPath & "export.txt", "MealMaster", False, False)
        ' Index 1 is the second ingredient entry after splitting on "~".
        Check.Equal("1/3|c|butter", Recipe("banana bread#2", "Ingredients").Split("~"c)(1), "the file imports again")
    End Sub

    Public Sub TestExportMasterCookSelected()
        App.FreshData()
        ' Row 2 is added to the row already selected, which gives the two recipes counted below.
        App.Main.gridRecipes.Rows(2).Selected = True
        Dim text As String = Export(True, False)
        Check.Equal(2, text.Split({"* Exported from MasterCook *"}, StringSplitOptions.None).Length - 1, "the two selected recipes")
        Check.IsTrue(text.Contains("Recipe By     : Grandma's Kitchen" & vbCrLf & "Serving Size  : 8" & vbCrLf & "Categories    : Breads"), "the heading lines")
        Check.IsTrue(text.Contains("     1/3  c             butter" & vbCrLf), "an ingredient in MasterCook columns")
        Import(dataPath & "export.txt", "MealMaster", False, False)
        ' The re-imported copy must hold the same ingredient string as the original recipe.
        Check.Equal(Recipe("banana bread", "Ingredients") & "|8|Breads~", Recipe("banana bread#2", "Ingredients") & "|" & Recipe("banana bread#2", "Serves") & "|" & Recipe("banana bread#2", "Category"), "the file imports again")
    End Sub

    ' Entries with no amount, a section line, units over two characters, a name over 28 and the
    ' fat calories, exported to each format, come back whole when the files are imported again.
    Public Sub TestExportImportsBackWhole()
        App.FreshData()
        ' Covers a unit over two characters, entries without an amount, a section line, and a name
        ' longer than 28 characters.
        Dim ingredients As String = "2|cloves|garlic~||Whipped cream~||---GARNISH---~1/2|c|Butter softened at room temperature~"
        ' GridTests.Query binds its arguments to the "?" placeholders in order.
        GridTests.Query("UPDATE PDACookbookRecipes SET Ingredients=?, Nutrition=?, Instructions=? WHERE [Key]=?", ingredients, "450||Calories~20|g|Fat~40|%|calories from fat~", "Mix." & vbCrLf & "Exchanges: 2 Fat.", "banana bread")
        Export(False, False)
        Import(dataPath & "export.txt", "MealMaster", False, False)
        ' Meal-Master's unit column keeps two characters, so "cloves" comes back as "cl";
        ' everything else returns unchanged.
        Check.Equal(ingredients.Replace("cloves", "cl"), Recipe("banana bread#2", "Ingredients"), "Meal-Master: units in their column, every line, names whole")
        Dim text As String = Export(True, False)
        Check.IsTrue(text.Contains(": 450 Calories; 20g Fat (40% calories from fat).  Exchanges"), "the nutrition's brackets: " & text)
        ' A third copy, so the key ends in "#3".
        Import(dataPath & "export.txt", "MealMaster", False, False)
        ' MasterCook keeps the full unit "cloves", so the string matches exactly.
        Check.Equal(ingredients, Recipe("banana bread#3", "Ingredients"), "MasterCook: every line")
    End Sub
End Class

' Bodies run in a process of their own by ImportTests.
Public Class ImportChild
    Public Sub ImportHeaderAtLineStart()
        ' App.Start runs before Import, because Import clicks a menu on App.Main.
        App.Start()
        ImportTests.Import("mealmaster-plain.mmf", "MealMaster", True, False)
    End Sub
End Class

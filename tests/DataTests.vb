' The data jobs, through the program's module code: recipes, master lists, preferences, deletes,
' the shopping list, duplicate titles, registration rows, the first run's "No" and a restart.
Imports Microsoft.Win32

''' <summary>
''' Every test begins with App.FreshData, so counts start from the shipped six recipes. Tests that
''' set InstallType to "Palm" put "Win" back in a Finally, since later tests in the process share
''' the value.
''' </summary>
Public Class DataTests
    ' One value from the database, for checking what the program wrote.
    Private Function Scalar(ByVal sql As String) As String
        ' The queries passed here join several columns with || into one string, so one call checks
        ' a whole row.
        Return CStr(New Data.OleDb.OleDbCommand(sql, con).ExecuteScalar())
    End Function

    ' Lists all and selects the recipe in the list, as a click does.
    Private Sub ShowRecipe(ByVal key As String)
        ' Listing all first puts a just-saved or changed recipe in the grid before FindRow
        ' searches it.
        App.Main.cmdListAll.PerformClick()
        App.Main.gridRecipes.Row = App.Main.gridRecipes.FindRow(key, 1, 4, False)
    End Sub

    Public Sub TestSaveRecipeAndShowFields()
        App.FreshData()
        ' Status 8 is passed, but on a Win install the field then shows 0, which the check below
        ' expects.
        save_recipe("add", 0, 8, "moms stew", "Mom's Stew", "Soups~", "2", "1|c|water~", "Boil it.", "90||Calories~", "Good", "Cookbook Club", "5 min", "")
        ShowRecipe("moms stew")
        Check.Equal("Mom's Stew|0|Soups~|2|1|c|water~|Boil it.|90||Calories~|Good|Cookbook Club|5 min", String.Join("|", App.Main.txtName.Text, App.Main.txtStatus.Text, App.Main.txtCategory.Text, App.Main.txtServes.Text,
            App.Main.txtIngredients.Text, App.Main.txtInstructions.Text, App.Main.txtNutrition.Text, App.Main.cboRating.Text, App.Main.cboSource.Text, App.Main.txtPrepTime.Text), "the added recipe shows (status 0 on a Win install)")
        save_recipe("update", 0, 4, "moms stew", "Mom's Stew", "Soups~Main Dishes~", "3", "2|c|water~", "Simmer it.", "", "Fair", "", "", "")
        ShowRecipe("moms stew")
        Check.Equal("Soups~Main Dishes~ Simmer it. Fair", App.Main.txtCategory.Text & " " & App.Main.txtInstructions.Text & " " & App.Main.cboRating.Text, "the update shows")
        ' Seven is the six shipped recipes plus the one added, so the update must have changed
        ' that row in place.
        Check.Equal(7, count_records("PDACookbookRecipes"), "the update added no row")
        Try
            InstallType = "Palm"
            ' Only a handheld install keeps the passed status; the query below expects the 8 given
            ' here.
            save_recipe("add", 0, 8, "palm pie", "Palm Pie", "", "", "", "", "", "", "", "", "")
        Finally
            InstallType = "Win"
        End Try
        Check.Equal("8", Scalar("SELECT REC_STATUS FROM PDACookbookRecipes WHERE [Key]='palm pie'"), "a handheld install keeps the status")
    End Sub

    Public Sub TestSaveMasterAddsOnceAndUpdates()
        App.FreshData()
        activeDB = "ingr"
        save_master("add", 0, "cooks salt", "cook's salt", "Spices", "Grocery Store")
        ' The same key again, with other values: the check below wants the first row kept
        ' unchanged and counted once.
        save_master("add", 0, "cooks salt", "other", "Dairy", "")
        Check.Equal("cook's salt|Spices|Grocery Store|0|1", Scalar("SELECT Ingredient||'|'||Aisle||'|'||Store||'|'||REC_STATUS||'|'||count(*) FROM PDACookbookIngr WHERE [Key]='cooks salt'"), "added once; an existing key is left as it is")
        save_master("update", 4, "cooks salt", "sea salt", "Baking", "Farmers Market")
        Check.Equal("sea salt|Baking|Farmers Market|4", Scalar("SELECT Ingredient||'|'||Aisle||'|'||Store||'|'||REC_STATUS FROM PDACookbookIngr WHERE [Key]='cooks salt'"), "the update")
        Try
            InstallType = "Palm"
            activeDB = "units"
            save_master("add", 0, "cup", "cup", "", "")
            ' An empty key; the count of 13 below must equal what the cup add left.
            save_master("add", 0, "", "nothing", "", "")
        Finally
            InstallType = "Win"
        End Try
        Check.Equal("cup|8", Scalar("SELECT Unit||'|'||REC_STATUS FROM PDACookbookUnits WHERE [Key]='cup'"), "a handheld install adds with status 8, to the active list")
        Check.Equal(13, count_records("PDACookbookUnits"), "an empty key adds nothing")
    End Sub

    Public Sub TestSavePrefAndGetPref()
        App.FreshData()
        Check.Equal("", get_pref(prefs_table, "sd_drive"), "a missing preference reads as empty")
        save_pref(prefs_table, "sd_drive", "", "E:")
        save_pref(prefs_table, "sd_drive", "E:", "F:")
        ' The first save adds the row at status 8, and the second, from "E:" to "F:", must leave
        ' one row still at 8.
        Check.Equal("F:|8|1", Scalar("SELECT PrefStr||'|'||REC_STATUS||'|'||count(*) FROM PDACookbookPrefs WHERE [Key]='sd_drive'"), "added with status 8, which an update keeps")
        ' serves is a shipped row, so an update marks it 4, unlike the added sd_drive.
        save_pref(prefs_table, "serves", "4", "6")
        Check.Equal("6|4", Scalar("SELECT PrefStr||'|'||REC_STATUS FROM PDACookbookPrefs WHERE [Key]='serves'"), "a shipped row is updated and marked 4")
        ' The third argument is compared with the fourth, not with the stored value: with serves
        ' at 6, passing "2" and "2" leaves 6.
        save_pref(prefs_table, "serves", "2", "2")
        Check.Equal("6", get_pref(prefs_table, "serves"), "an unchanged value writes nothing")
        ' The deleted mark is set straight in SQL, so only get_pref's reading of status 2 is
        ' tested.
        Dim c As New Data.OleDb.OleDbCommand("UPDATE PDACookbookPrefs SET REC_STATUS=2 WHERE [Key]='serves'", con)
        c.ExecuteNonQuery()
        Check.Equal("", get_pref(prefs_table, "serves"), "a row marked deleted is not read")
    End Sub

    Public Sub TestDeleteRecordDeletesOrMarks()
        App.FreshData()
        delete_record("banana bread", "PDACookbookRecipes")
        Check.Equal(5, count_records("PDACookbookRecipes"), "a Win install deletes the row")
        Try
            InstallType = "Palm"
            save_recipe("add", 0, 8, "new pie", "New Pie", "", "", "", "", "", "", "", "", "")
            ' new pie, added at 8, is removed outright and tomato basil soup only marked, so the
            ' count stays 5 + 1 - 1.
            delete_record("new pie", "PDACookbookRecipes")
            delete_record("tomato basil soup", "PDACookbookRecipes")
            delete_record("no such recipe", "PDACookbookRecipes")
        Finally
            InstallType = "Win"
        End Try
        Check.Equal(5, count_records("PDACookbookRecipes"), "a row at status 8 is deleted; a synced one is kept, and counted")
        Check.Equal("2", Scalar("SELECT REC_STATUS FROM PDACookbookRecipes WHERE [Key]='tomato basil soup'"), "a synced row is marked 2")
        App.Main.cmdListAll.PerformClick()
        Check.Equal(5, App.Main.gridRecipes.Rows.Count, "the marked recipe is no longer listed")
    End Sub

    Public Sub TestInsertShoppingList()
        App.FreshData()
        insert_shopping_list("8", "2", "c", "Mom's milk", "Dairy", "Grocery Store", "Pancakes")
        ' The same entry twice: the check below wants two distinct keys, each eight characters
        ' after store~aisle~item~, lower case and without the apostrophe.
        insert_shopping_list("8", "2", "c", "Mom's milk", "Dairy", "Grocery Store", "Pancakes")
        Try
            InstallType = "Palm"
            ' A status that isn't numeric, "x", is stored as 0; "8" is kept as 8.
            insert_shopping_list("x", "1", "", "eggs", "", "", "")
            insert_shopping_list("8", "3", "", "apples", "", "", "")
        Finally
            InstallType = "Win"
        End Try
        Check.Equal("2", Scalar("SELECT count(DISTINCT [Key]) FROM PDACookbookShop WHERE [Key] LIKE 'grocery store~dairy~moms milk~________' AND REC_STATUS=0 AND Bought=0 AND Qty='2' AND Units='c' AND Note='Pancakes'"), "each entry gets a key of its own, status 0 on a Win install")
        ' ORDER BY Item DESC puts eggs before apples, so "0 8" is eggs's 0 then apples's 8.
        Check.Equal("0 8", Scalar("SELECT group_concat(REC_STATUS, ' ') FROM (SELECT REC_STATUS FROM PDACookbookShop WHERE Item IN ('eggs','apples') ORDER BY Item DESC)"), "a handheld install keeps a numeric status; other text gives 0")
    End Sub

    Public Sub TestCheckForDupe()
        App.FreshData()
        Check.Equal("Apple Pie", CheckForDupe("Apple Pie", "PDACookbookRecipes"), "a free title is kept")
        Check.Equal("No#1 Soup", CheckForDupe("No#1 Soup", "PDACookbookRecipes"), "a # early in the title is kept")
        ' #7 is dropped and the first free number, 2, put in its place.
        Check.Equal("Banana Bread#2", CheckForDupe("Banana Bread#7", "PDACookbookRecipes"), "a taken title gets #2 in place of an old number")
        Try
            InstallType = "Palm"
            ' Palm so that status 2, a deleted mark, is stored as passed; a Win install would
            ' store 0.
            save_recipe("add", 0, 2, "banana bread#2", "Banana Bread#2", "", "", "", "", "", "", "", "", "")
        Finally
            InstallType = "Win"
        End Try
        ' banana bread#2 is marked deleted yet still taken, so the next free number is 3.
        Check.Equal("Banana Bread#3", CheckForDupe("Banana Bread", "PDACookbookRecipes"), "a row marked deleted still holds its key")
    End Sub

    Public Sub TestRegistrationRows()
        App.FreshData()
        Dim user As String = "", code As String = ""
        ' Two saves on a Win install: the check wants only Bob's row left, one row in all.
        save_reg_code("Ann", "11111", "PDACookbookReg")
        save_reg_code("Bob", "22222", "PDACookbookReg")
        read_reg_db(user, code, "PDACookbookReg")
        Check.Equal("Bob 22222 1", user & " " & code & " " & count_records("PDACookbookReg"), "a Win install keeps the last row only")
        Try
            InstallType = "Palm"
            save_reg_code("Cy", "33333", "PDACookbookReg")
            ' Dee's save is expected to drop Cy's row, at 8, and mark Bob's 2, leaving Bob:2
            ' Dee:8.
            save_reg_code("Dee", "44444", "PDACookbookReg")
        Finally
            InstallType = "Win"
        End Try
        read_reg_db(user, code, "PDACookbookReg")
        Check.Equal("Dee 44444 False", user & " " & code & " " & registered, "the row not marked deleted is read, and registered is reset")
        Check.Equal("Bob:2 Dee:8", Scalar("SELECT group_concat(UserName||':'||REC_STATUS, ' ') FROM (SELECT * FROM PDACookbookReg ORDER BY UserName)"), "a handheld install drops rows at 8 and marks the others 2")
    End Sub

    Public Sub TestNoToFreeRecipesEmptiesRecipesAndIngredients()
        App.FreshData()
        Dim db As String = dataPath & "PDACookbookPlus.mdb"
        con.Close()
        IO.File.Move(db, db & ".aside")
        ' An empty data_path, with the database gone, sends config_registry down the first run's
        ' questions, answered OK and then No.
        Registry.CurrentUser.CreateSubKey("Software\QuareNo\PDACookbook").SetValue("data_path", "")
        Try
            Dialogs.Answer("Configuration", DialogResult.OK)
            Dialogs.Answer("PDACookbook Recipes", DialogResult.No)
            config_registry()
            con.Open()
            Check.Equal("0 0 6", count_records("PDACookbookRecipes") & " " & count_records("PDACookbookIngr") & " " & count_records("PDACookbookCat"), "recipes and ingredients are emptied, the other lists kept")
        Finally
            ' The Finally puts the shipped copy back and reopens, so later tests in this process
            ' find the database even when the check fails.
            con.Close()
            IO.File.Copy(db & ".aside", db, True)
            IO.File.Delete(db & ".aside")
            con.Open()
            App.Main.cmdListAll.PerformClick()
        End Try
    End Sub

    Public Sub TestRecipeSavedInWindowKeptAfterRestart()
        App.FreshData()
        App.Main.cmdNew.PerformClick()
        App.Main.txtName.Text = "Garden Salad"
        App.Main.txtInstructions.Text = "Toss the greens."
        ' Saved through the window's buttons rather than save_recipe, so the form's own path to
        ' the database is covered.
        App.Main.cmdNewSave.PerformClick()
        ' A new process starts the program afresh, so the recipe can only come from what was
        ' written to disk.
        Dim out As String = App.RunChild("DataChild.ShowSavedRecipe")
        Check.IsTrue(out.Contains("Garden Salad: Toss the greens."), "the restarted program shows the recipe: " & out)
    End Sub
End Class

' Bodies run in a process of their own by DataTests.
Public Class DataChild
    Public Sub ShowSavedRecipe()
        App.Start()
        ' Selecting the row fills the text boxes, whose values are printed for the parent test to
        ' find.
        App.Main.gridRecipes.Row = App.Main.gridRecipes.FindRow("garden salad", 1, 4, False)
        Console.WriteLine(App.Main.txtName.Text & ": " & App.Main.txtInstructions.Text)
    End Sub
End Class

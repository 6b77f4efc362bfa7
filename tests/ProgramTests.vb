' The start: first run, splash, trial notice and the main window's recipe list.
Public Class ProgramTests
    Public Sub TestStartListsShippedRecipes()
        App.Start()
        Check.IsTrue(App.TrialNotice.Contains("expires on " & fExpDate), "the trial notice shows its expiry date")
        App.FreshData()
        Check.Equal(7, App.Main.gridRecipes.Rows.Count, "six shipped recipes and the header")
        Check.Equal("Banana Bread", App.Main.txtName.Text, "the first recipe is loaded")
        Check.IsTrue(IO.File.Exists(dataPath & "PDACookbookPlus.mdb"), "the first run copied the database")
    End Sub
End Class

' The program's own dialogs that the first commit lacked (the splash, search, Add to Menu and the
' master list import), and the trial notice and registration they lead to.
Public Class FormsTests
    ' Opens a modal window with open, runs act on it once it shows, then closes it; a failure
    ' inside act is raised here.
    Friend Shared Sub InDialog(Of T As Form)(ByVal title As String, ByVal open As Action, ByVal act As Action(Of T))
        ' err is captured by the action below, which Dialogs runs later through BeginInvoke while
        ' open() is still pumping the modal loop, so an exception thrown there never reaches this
        ' method; it is kept here and rethrown once open returns.
        Dim err As Exception = Nothing
        ' The answer has to be queued before open() runs, because open blocks until the modal
        ' window closes and the ticker can only answer a window that is already expected.
        Dialogs.Answer(title, Sub(f)
                                  Try
                                      act(DirectCast(f, T))
                                  Catch ex As Exception
                                      err = ex
                                  End Try
                                  ' Close runs even when act failed, so the modal loop inside
                                  ' open() always ends and the test cannot hang with the window
                                  ' still up.
                                  f.Close()
                              End Sub)
        ' open returns only after the dialog has closed, so at this point act has either finished
        ' or stored its error.
        open()
        ' The original exception stays as the inner exception and the title is added in front, so
        ' nested InDialog calls show which window failed.
        If err IsNot Nothing Then Throw New Exception("in " & title & ": " & err.Message, err)
    End Sub

    ' The data rows of one grid column, joined with "|".
    Friend Shared Function Column(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal col As Integer) As String
        ' The range starts at row 1, so row 0 is skipped and only data rows are joined; for
        ' example, Rows.Count 4 gives rows 1, 2 and 3, and a grid with only row 0 gives an empty
        ' string.
        Return String.Join("|", Enumerable.Range(1, grid.Rows.Count - 1).Select(Function(r) CStr(grid.GetData(r, col))))
    End Function

    ' Answers frmRegister with a name and a code that is not the name's, and clicks OK.
    Friend Shared Sub WrongCode(ByVal f As Form)
        Dim r As frmRegister = DirectCast(f, frmRegister)
        r.txtID.Text = "Test User"
        r.txtCode.Text = "12345"
        ' Clicking OK makes the form check the code; the error box this brings up is answered by a
        ' separate Answer that the caller queues.
        r.cmdCodeOK.PerformClick()
    End Sub

    Public Sub TestSplashClosesAndTrialEnterCodeRefusesWrongCode()
        App.Start()
        Check.IsTrue(Not Application.OpenForms.OfType(Of frmSplash)().Any(), "loading closed the splash")
        ' Three answers are queued before the first window opens, because each one opens from the
        ' action of the one before; Dialogs runs each action after its tick, so a window opened in
        ' a chain is still caught.
        Dialogs.Answer("Evaluation Version", Sub(f) DirectCast(f, frmNag).cmdEnterCode.PerformClick())
        Dialogs.Answer("Register", AddressOf WrongCode)
        Dialogs.Answer("Registration Code Error", DialogResult.OK)
        ' This blocks until the whole chain of modal windows has closed.
        show_trial_info()
        ' Shown holds the title and text of every window answered, so "did not match" can only
        ' come from the error box.
        Check.IsTrue(Dialogs.Shown().Contains("did not match"), "Enter Code opens the registration, which refuses the code")
        Check.IsTrue(Not registered AndAlso App.Main.Text.EndsWith("(Evaluation Version)"), "the copy stays unregistered")
        Dialogs.Answer("Register", DialogResult.Cancel)
        App.Main.mnuRegister.PerformClick()
        ' Seen.Last is the window answered most recently, and mnuRegister stays available because
        ' the copy is still unregistered.
        Check.IsTrue(Dialogs.Seen.Last().StartsWith("Register") AndAlso App.Main.mnuRegister.Available, "Help > Register opens it again")
        ' Disposed while its message box is alive: under Mono that box's finalizer at exit would
        ' lay out this form after its fonts are gone, and crash.
        App.Forms.frmRegister = Nothing
    End Sub

    ' The trial notice opens at its designed size, with its bottom button whole.
    Public Sub TestTrialNoticeOpensAtItsDesignedSize()
        App.Start()
        InDialog(Of frmNag)("Evaluation Version", AddressOf show_trial_info,
                            Sub(n)
                                ' Size.ToString gives the "{Width=…, Height=…}" form, so the whole
                                ' size is compared as one string.
                                Check.Equal("{Width=524, Height=161}", n.ClientSize.ToString(), "the trial notice opens at its designed client size")
                                Check.IsTrue(n.ClientRectangle.Contains(n.cmdCancel.Bounds), "with Remind Me Later whole inside it")
                            End Sub)
    End Sub

    Public Sub TestExpiredTrialFailedRegistrationEnds()
        App.Start()
        ' The stored trial value is kept so the Finally block can put it back and later tests
        ' start from the same state.
        Dim stored As String = ReadINI("Main", "Parameter1", "", INIfile)
        ' An encoded date six months back goes in Parameter1 before the child starts, so the child
        ' reads an expired trial when it starts up.
        WriteINI("Main", "Parameter1", date_encode(Format(Now.AddMonths(-6), "MM/dd/yyyy")), INIfile)
        Dim output As String, started As Date = Now
        Try
            ' The expired run goes in a child process because, as the checks below expect, it ends
            ' the program, and here that program would be the test runner.
            output = App.RunChild("FormsChild.ExpiredTrial", 30)
        Finally
            ' The value is restored even if RunChild throws.
            WriteINI("Main", "Parameter1", stored, INIfile)
        End Try
        Check.IsTrue(output.Contains("PDACookbook Plus - Expired: PDACookbook Plus trial period exceeded."), "the Expired box shows: " & output)
        Check.IsTrue(output.Contains("Registration Code Error: The Name and Registration Code did not match."), "then the registration, which refuses the code")
        ' "still running" is printed only if App.Start returns in the child, so its absence and
        ' the 30-second bound show the program ended inside start-up.
        Check.IsTrue((Now - started).TotalSeconds < 30 AndAlso Not output.Contains("still running"), "and the program ends")
    End Sub

    ' Fills the search dialog's first two rows and its join and sort, and clicks OK.
    Private Shared Sub Search(ByVal f0 As String, ByVal t0 As String, ByVal s0 As String, ByVal f1 As String, ByVal t1 As String, ByVal s1 As String, ByVal join As String, ByVal sort As String, ByVal order As String)
        ' The answer is queued before the click below opens the dialog; only rows 0 and 1 of the
        ' criteria are filled.
        Dialogs.Answer("Search Recipes", Sub(f)
                                             Dim s As frmSearch = DirectCast(f, frmSearch)
                                             s.cboField0.SelectedItem = f0 : s.cboType0.SelectedItem = t0 : s.txtText0.Text = s0
                                             s.cboField1.SelectedItem = f1 : s.cboType1.SelectedItem = t1 : s.txtText1.Text = s1
                                             s.cboJoin.SelectedItem = join : s.cboSort.SelectedItem = sort : s.cboOrder.SelectedItem = order
                                             s.cmdOK.PerformClick()
                                         End Sub)
        App.Main.cmdSearch.PerformClick()
    End Sub

    Public Sub TestSearchWithOrAndWithAnd()
        App.FreshData()
        ' With OR, Name containing "bread" or Category containing "soups" gives 3 recipes, listed
        ' by name in descending order.
        Search("Name", "Contains", "bread", "Category", "Contains", "soups", "OR", "Name", "Descending")
        Check.Equal("Tomato Basil Soup|Chicken Noodle Soup|Banana Bread", Column(App.Main.gridRecipes, 0), "either criterion finds a recipe, sorted by name descending")
        Check.Equal("Search Results: 3 Recipes", App.Main.StatusBar1.Items(0).Text, "the status bar counts the results")
        Check.Equal("Tomato Basil Soup", App.Main.txtName.Text, "the first result is loaded")
        ' With AND, both criteria must hold; sorting by Serves ascending puts Buttermilk Pancakes
        ' ahead of Banana Bread.
        Search("Rating", "Equals", "Excellent", "Category", "Does Not Contain", "Desserts", "AND", "Serves", "Ascending")
        Check.Equal("Buttermilk Pancakes|Banana Bread", Column(App.Main.gridRecipes, 0), "both criteria must hold, sorted by servings")
    End Sub

    Public Sub TestSearchThatFindsNothingListsAll()
        App.FreshData()
        ' Answers are matched by title with FindIndex, not by queue order, so "None Found" can be
        ' queued ahead of the search that brings it up.
        Dialogs.Answer("None Found", DialogResult.OK)
        ' The second row has empty text, so only the ingredient criterion can reject a recipe.
        Search("Ingredients", "Contains", "saffron", "Name", "Contains", "", "AND", "Name", "Ascending")
        Check.IsTrue(Dialogs.Shown().Contains("No records were found matching this search."), "the search finds nothing")
        Check.Equal("Listing All: 6 Recipes", App.Main.StatusBar1.Items(0).Text, "and every recipe is listed again")
        Dialogs.Answer("Search Recipes", DialogResult.Cancel)
        App.Main.cmdSearch.PerformClick()
        Check.Equal("Listing All: 6 Recipes", App.Main.StatusBar1.Items(0).Text, "a cancelled search changes nothing")
    End Sub

    Public Sub TestAddToMenuShowsInMenuPlanner()
        App.FreshData()
        ' Row 2 is the second recipe in key order, Buttermilk Pancakes, which the dialog is
        ' expected to name.
        App.Main.gridRecipes.Row = 2
        ' A fixed date keeps the planner key predictable: 14 March 2027 appears as "20270314" in
        ' the key checked below.
        Dim day As New Date(2027, 3, 14)
        InDialog(Of frmCalendar)("Add to Menu", Sub() App.Main.cmdMenuAdd.PerformClick(),
                                 Sub(c)
                                     Check.Equal("Buttermilk Pancakes", c.lblRecipe.Text, "the dialog names the recipe on screen")
                                     c.calMenu.SetDate(day)
                                     c.cboMeal.SelectedItem = "Dinner"
                                     c.cmdOK.PerformClick()
                                 End Sub)
        InDialog(Of frmMenu)("Menu Planner", Sub() App.Main.cmdViewMenu.PerformClick(),
                             Sub(m)
                                 ' Two rows means one menu entry after row 0.
                                 Check.Equal(2, m.gridMenu.Rows.Count, "one menu entry")
                                 ' Format "d" is the current culture's short date, so the expected
                                 ' cell follows whatever culture the tests run under.
                                 Check.Equal(Format(day, "d") & "|Dinner|Buttermilk Pancakes", String.Join("|", Enumerable.Range(0, 3).Select(Function(c) CStr(m.gridMenu.GetData(1, c)))), "on the chosen day and meal")
                                 Check.Equal(CreateKey("20270314Dinner~Buttermilk Pancakes"), CStr(m.gridMenu.GetData(1, 3)), "under the key the planner gives it")
                             End Sub)
    End Sub

    Public Sub TestImportFillsIngredientMasterList()
        App.FreshData()
        Dim file As String = IO.Path.Combine(App.TestData, "ingredients.txt")
        ' The inner InDialog runs inside the outer action; its open() pumps messages, so the
        ' ticker answers the second window while the first is still open.
        InDialog(Of frmMasterCat)("Ingredient Master List", Sub() App.Main.mnuEditMasterIngr.PerformClick(),
                                  Sub(m)
                                      Check.IsTrue(m.cmdImport.Visible, "the ingredient list shows Import")
                                      InDialog(Of frmImportMaster)("Import Master List", Sub() m.cmdImport.PerformClick(),
                                                                   Sub(i)
                                                                       i.txtFile.Text = file
                                                                       i.cmdOK.PerformClick()
                                                                   End Sub)
                                      ' 22 rows were already there and 3 are added; subtracting 1
                                      ' leaves out row 0.
                                      Check.Equal(22 + 3, m.gridMaster.Rows.Count - 1, "three new lines are added, the blank skipped")
                                      ' Column joins cells with "|", so "|saffron|" matches only a
                                      ' whole cell that is neither first nor last.
                                      Check.IsTrue(Column(m.gridMaster, 0).Contains("|saffron|"), "the list is reloaded with them")
                                  End Sub)
        ' The row is found by its lower-case key "ground cumin", and its Ingredient holds the
        ' capitalised name.
        Check.Equal("Ground Cumin", GridTests.Query("SELECT Ingredient FROM PDACookbookIngr WHERE [Key]=?", "ground cumin"), "each line is saved under its key")
    End Sub

    ' The dialogs made with New are disposed once closed: one left to Mono's finalizer can end
    ' the program (in a process of its own) with a GDI+ error.
    Public Sub TestClosedDialogsLeaveNothingToFinalizer()
        Dim output As String = App.RunChild("FormsChild.DialogsThenCollect")
        ' Both lines come from DialogsThenCollect in the child; "collected" appears only if the
        ' process survived the collection.
        Check.IsTrue(output.Contains("disposed 4 of 4") AndAlso output.Contains("collected"), "closed dialogs disposed, and the program goes on: " & output)
    End Sub
End Class

' The expired trial in a process of its own: a refused registration ends the program.
Public Class FormsChild
    Public Sub ExpiredTrial()
        ' All three answers go in before App.Start, because the expired check brings up these
        ' windows during start-up.
        Dialogs.Answer("Expired", DialogResult.OK)
        Dialogs.Answer("Register", AddressOf FormsTests.WrongCode)
        Dialogs.Answer("Registration Code Error", Sub(f)
                                                      ' Shown is printed while the error box is still
                                                      ' open, so the parent gets all three lines before
                                                      ' the program ends.
                                                      Console.WriteLine(Dialogs.Shown())
                                                      f.DialogResult = DialogResult.OK
                                                  End Sub)
        App.Start()
        Console.WriteLine("still running")
    End Sub

    ' Import... of a file that is not there and the ingredient editor with an entry not added,
    ' each with its message box, the nutrition editor and the search; then a garbage collection.
    Public Sub DialogsThenCollect()
        App.Start()
        ' shown keeps each dialog instance so that IsDisposed can be read after it has closed.
        Dim shown As New List(Of Form)
        FormsTests.InDialog(Of frmMasterCat)("Ingredient Master List", Sub() App.Main.mnuEditMasterIngr.PerformClick(),
                                             Sub(m) FormsTests.InDialog(Of frmImportMaster)("Import Master List", Sub() m.cmdImport.PerformClick(),
                                                                                            Sub(i)
                                                                                                shown.Add(i)
                                                                                                ' The message box has the same title as the import
                                                                                                ' dialog; this answer is queued only after the
                                                                                                ' dialog has used up its own entry, so the box gets
                                                                                                ' this one.
                                                                                                Dialogs.Answer("Import Master List", DialogResult.OK)
                                                                                                ' The file does not exist, so OK brings up the
                                                                                                ' message box.
                                                                                                i.txtFile.Text = "missing.txt"
                                                                                                i.cmdOK.PerformClick()
                                                                                            End Sub))
        FormsTests.InDialog(Of frmIngredient)("Edit Ingredients", Sub() App.Main.cmdIngrEdit.PerformClick(),
                                              Sub(d)
                                                  shown.Add(d)
                                                  Dialogs.Answer("Changes Not Saved", DialogResult.Yes)
                                                  d.cboIngr.Text = "salt"
                                                  d.cmdOK.PerformClick()
                                              End Sub)
        App.Main.RecipeTabs.SelectedTab = App.Main.TabPage2
        ' shown.Add is the whole action: it only records the form, and InDialog closes it.
        FormsTests.InDialog(Of frmNutrition)("Edit Nutritional Information", Sub() App.Main.cmdNtrnEdit.PerformClick(), AddressOf shown.Add)
        FormsTests.InDialog(Of frmSearch)("Search Recipes", Sub() App.Main.cmdSearch.PerformClick(), AddressOf shown.Add)
        Console.WriteLine("disposed " & shown.Where(Function(f) f.IsDisposed).Count() & " of " & shown.Count)
        ' Clearing the list drops its references to the forms so they can be collected.
        shown.Clear()
        GC.Collect()
        ' Waiting for pending finalizers makes any finalizer that would crash run before
        ' "collected" is printed.
        GC.WaitForPendingFinalizers()
        Console.WriteLine("collected")
    End Sub
End Class

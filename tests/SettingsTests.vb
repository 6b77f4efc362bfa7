' The settings jobs: the trial date in the INI file, the category dialog, HotSync detection and
' the window's place after a restart.
Public Class SettingsTests
    ''' <summary>
    ''' The INI value is read right after the start and before check_exp_date runs, so the
    ''' comparison is with what the start itself left in the file.
    ''' </summary>
    Public Sub TestTrialEndWrittenAtFirstStart()
        App.Start()
        Dim written As String = ReadINI("Main", "Parameter1", "", INIfile)
        check_exp_date()
        ' In a Like pattern each # matches exactly one digit, so fExpDate must be two digits, a
        ' slash, two digits, a slash and four digits.
        Check.IsTrue(fExpDate Like "##/##/####" AndAlso written = date_encode(fExpDate), "the first start wrote the trial's end encoded: " & fExpDate)
        Check.Equal(0, CInt(expired), "the trial's end is read back, not expired")
    End Sub

    Public Sub TestCategoryDialogSaveWritesBack()
        App.FreshData()
        App.Main.RecipeTabs.SelectedTab = App.Main.TabPage3
        App.Main.cmdCatAdd.PerformClick()
        ' Last() takes the newest open frmCategory, which is the one the click just opened, even
        ' if an older one is still open.
        Dim f As frmCategory = Application.OpenForms.OfType(Of frmCategory)().Last()
        f.lstCatAll.SelectedIndex = f.lstCatAll.FindStringExact("Soups")
        f.cmdCatAdd.PerformClick()
        f.cmdSave.PerformClick()
        ' Each category in the text is followed by a tilde, so the existing Breads plus the added
        ' Soups read "Breads~Soups~".
        Check.Equal("Breads~Soups~", App.Main.txtCategory.Text, "the dialog writes the list back")
        App.Main.cmdNewSave.PerformClick()
        Check.Equal("Breads~Soups~", CStr(New Data.OleDb.OleDbCommand("SELECT Category FROM PDACookbookRecipes WHERE [Key]='banana bread'", con).ExecuteScalar()), "the recipe keeps it")
        Check.Equal(2, App.Main.lstCatRecipe.Items.Count, "the main window lists both")
    End Sub

    Public Sub TestHotsyncWindowClosesTheProgram()
        App.FreshData()
        Dim out As String = App.RunChild("SettingsChild.WaitForHotsync", 40)
        ' "xmessage " is nine characters long, so the substring starts at the process id, and Val
        ' stops at the first non-digit character.
        Dim pid As Integer = CInt(Val(out.Substring(out.IndexOf("xmessage ") + 9)))
        Process.GetProcessById(pid).Kill()
        ' FindWindow returns 0 once no window has that title, so later tests start without a stray
        ' HotSync window.
        Do While FindWindow(vbNullString, "Hotsync Progress") <> 0
            Threading.Thread.Sleep(50)
        Loop
        Check.IsTrue(out.Contains("Hotsync Detected: PDACookbook Plus on the PC must be closed during the hotsync"), "the HotSync notice is shown: " & out)
        Check.Equal("banana bread", get_pref(prefs_table, "last_recipe"), "the program closed as it does, keeping the last recipe")
    End Sub

    Public Sub TestWindowPlaceComesBackAfterRestart()
        ' Each body runs in its own process, so the second start can only find the place the first
        ' one left behind when it closed.
        App.RunChild("SettingsChild.MoveAndClose")
        Dim out As String = App.RunChild("SettingsChild.ShowPlace")
        ' The expected text is how a Rectangle prints, matching the SetBounds values in
        ' MoveAndClose.
        Check.IsTrue(out.Contains("{X=40,Y=50,Width=900,Height=700}"), "the window comes back where it was: " & out)
    End Sub
End Class

' Bodies run in a process of their own by SettingsTests: each ends the program.
Public Class SettingsChild
    Public Sub WaitForHotsync()
        App.Start()
        ' The handler prints the dialogs shown so far, which the parent finds in the child's
        ' output, and then closes the notice with OK.
        Dialogs.Answer("Hotsync Detected", Sub(f)
                                               Console.WriteLine(Dialogs.Shown())
                                               f.DialogResult = DialogResult.OK
                                           End Sub)
        ' Its output goes elsewhere, so that it does not hold the test's pipe open once the program ends.
        Console.WriteLine("xmessage " & Process.Start(New ProcessStartInfo("xmessage", "-title ""Hotsync Progress"" x") With {.UseShellExecute = False, .RedirectStandardOutput = True}).Id)
        ' The condition is never true, so this only waits, up to its limit of 30, for the program
        ' to end the process after it sees the HotSync window.
        Dialogs.WaitFor(Function() False, "the HotSync close", 30)
    End Sub

    Public Sub MoveAndClose()
        App.Start()
        App.Main.SetBounds(40, 50, 900, 700)
        ' Close runs the form's own closing path instead of ending the process.
        App.Main.Close()
    End Sub

    Public Sub ShowPlace()
        App.Start()
        Console.WriteLine(App.Main.Bounds)
    End Sub
End Class

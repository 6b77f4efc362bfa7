' The settings jobs: the INI file and the trial date, waiting for a tool, the category and
' preferences dialogs, HotSync detection and the window's place after a restart.
Public Class SettingsTests
    Public Sub TestIniRoundTripsAndDefaults()
        App.Start()
        Dim ini As String = dataPath & "settings-test.ini"
        Check.Equal("none", ReadINI("Main", "ExportFile", "none", ini), "a missing file gives the default")
        WriteINI("Main", "ExportFile", "C:\a b=c.txt", ini)
        WriteINI("Form", "Left", "12", ini)
        WriteINI("main", "EXPORTFILE", "D:\new.txt", ini)
        WriteINI("Main", "Long", New String("x"c, 300), ini)
        Check.Equal("D:\new.txt 12 7", ReadINI("MAIN", "exportfile", "", ini) & " " & ReadINI("Form", "Left", "0", ini) & " " & ReadINI("Form", "Top", "7", ini), "names match without case, a write replaces, a missing key gives the default")
        Check.Equal(254, ReadINI("Main", "Long", "", ini).Length, "at most 254 characters come back")
        WriteINI("Main", "Parameter1", "", INIfile)
        check_exp_date()
        Dim written As String = fExpDate
        Check.IsTrue(written Like "##/##/####" AndAlso ReadINI("Main", "Parameter1", "", INIfile) = date_encode(written), "the trial's end is written encoded: " & written)
        check_exp_date()
        Check.Equal(written & " 0", fExpDate & " " & expired, "the trial's end is read back, not expired")
    End Sub

    Public Sub TestShellAndWaitWaitsForTheProgram()
        Dim done As String = IO.Path.Combine(IO.Path.GetTempPath(), "shellandwait-" & Process.GetCurrentProcess().Id)
        ShellAndWait("sh -c ""sleep 1; touch " & done & """", 1, -1)
        Check.IsTrue(IO.File.Exists(done), "the wait lasts until the program ends")
        IO.File.Delete(done)
        Dim watch As Stopwatch = Stopwatch.StartNew()
        ShellAndWait("sleep 3", 1, 200)
        Check.IsTrue(watch.ElapsedMilliseconds < 2500, "a time-out ends the wait sooner")
    End Sub

    Public Sub TestCategoryDialogSaveWritesBack()
        App.FreshData()
        App.Main.RecipeTabs.SelectedTab = App.Main.TabPage3
        App.Main.cmdCatAdd.PerformClick()
        Dim f As frmCategory = Application.OpenForms.OfType(Of frmCategory)().Last()
        f.lstCatAll.SelectedIndex = f.lstCatAll.FindStringExact("Soups")
        f.cmdCatAdd.PerformClick()
        f.cmdSave.PerformClick()
        Check.Equal("Breads~Soups~", App.Main.txtCategory.Text, "the dialog writes the list back")
        App.Main.cmdNewSave.PerformClick()
        Check.Equal("Breads~Soups~", CStr(New Data.OleDb.OleDbCommand("SELECT Category FROM PDACookbookRecipes WHERE [Key]='banana bread'", con).ExecuteScalar()), "the recipe keeps it")
        Check.Equal(2, App.Main.lstCatRecipe.Items.Count, "the main window lists both")
    End Sub

    Public Sub TestPreferencesKeepTicks()
        App.FreshData()
        Dim ticks As String = ""
        Dialogs.Answer("Preferences", Sub(f)
                                          CType(f, frmPreferences).chkSmart.Checked = True
                                          CType(f, frmPreferences).chkIngrAdd.Checked = True
                                          CType(f, frmPreferences).cmdSave.PerformClick()
                                      End Sub)
        App.Main.mnuPrefs.PerformClick()
        App.Forms.frmPreferences = Nothing
        Dialogs.Answer("Preferences", Sub(f)
                                          ticks = CType(f, frmPreferences).chkSmart.Checked & " " & CType(f, frmPreferences).chkIngrAdd.Checked & " " & CType(f, frmPreferences).chkShoppingList.Checked & " " & CType(f, frmPreferences).txtEquivalents.Lines(1)
                                          CType(f, frmPreferences).cmdCancel.PerformClick()
                                      End Sub)
        App.Main.mnuPrefs.PerformClick()
        App.Forms.frmPreferences = Nothing
        Check.Equal("True True False 4 tbsp = 1/4 c", ticks, "the ticks come back in a new dialog, the equivalents one a line")
        Check.Equal("0", CStr(New Data.OleDb.OleDbCommand("SELECT REC_STATUS FROM PDACookbookPrefs WHERE [Key]='equivalents'", con).ExecuteScalar()), "unchanged equivalents are not written again")
        ' With the abbreviated-ingredients box ticked, Smart Paste converts without asking.
        App.Main.Parse("2 cups flour" & vbCrLf)
        Check.Equal("2|c|flour~", App.Main.txtIngredients.Text, "the units are converted without the question")
        App.Main.cmdNewCancel.PerformClick()
    End Sub

    Public Sub TestHotsyncWindowClosesTheProgram()
        App.FreshData()
        Dim out As String = App.RunChild("SettingsChild.WaitForHotsync", 40)
        Dim pid As Integer = CInt(Val(out.Substring(out.IndexOf("xmessage ") + 9)))
        Process.GetProcessById(pid).Kill()
        Do While FindWindow(vbNullString, "Hotsync Progress") <> 0
            Threading.Thread.Sleep(50)
        Loop
        Check.IsTrue(out.Contains("Hotsync Detected: PDACookbook Plus on the PC must be closed during the hotsync"), "the HotSync notice is shown: " & out)
        Check.Equal("banana bread", get_pref(prefs_table, "last_recipe"), "the program closed as it does, keeping the last recipe")
    End Sub

    Public Sub TestWindowPlaceComesBackAfterRestart()
        App.RunChild("SettingsChild.MoveAndClose")
        Dim out As String = App.RunChild("SettingsChild.ShowPlace")
        Check.IsTrue(out.Contains("{X=40,Y=50,Width=900,Height=700}"), "the window comes back where it was: " & out)
    End Sub
End Class

' Bodies run in a process of their own by SettingsTests: each ends the program.
Public Class SettingsChild
    Public Sub WaitForHotsync()
        App.Start()
        Dialogs.Answer("Hotsync Detected", Sub(f)
                                               Console.WriteLine(Dialogs.Shown())
                                               f.DialogResult = DialogResult.OK
                                           End Sub)
        ' Its output goes elsewhere, so that it does not hold the test's pipe open once the program ends.
        Console.WriteLine("xmessage " & Process.Start(New ProcessStartInfo("xmessage", "-title ""Hotsync Progress"" x") With {.UseShellExecute = False, .RedirectStandardOutput = True}).Id)
        Dialogs.WaitFor(Function() False, "the HotSync close", 30)
    End Sub

    Public Sub MoveAndClose()
        App.Start()
        App.Main.SetBounds(40, 50, 900, 700)
        App.Main.Close()
    End Sub

    Public Sub ShowPlace()
        App.Start()
        Console.WriteLine(App.Main.Bounds)
    End Sub
End Class

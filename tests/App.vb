' Starts the program once a run as a user would (the install's registry values, the first run's
' questions, the splash and the trial notice), and gives a test a fresh copy of the shipped data.
Imports Microsoft.Win32

Module App
    Public ReadOnly Property Main As MainForm
        Get
            Return PDACookbookPlus.My.MyProject.Forms.MainForm
        End Get
    End Property

    Public ReadOnly Property Forms As PDACookbookPlus.My.MyProject.MyForms
        Get
            Return PDACookbookPlus.My.MyProject.Forms
        End Get
    End Property

    ' The folder of the program and of the shipped databases.
    Public ReadOnly Property ProgramDir As String
        Get
            Return IO.Path.GetDirectoryName(GetType(MainForm).Assembly.Location)
        End Get
    End Property

    Public ReadOnly Property TestData As String
        Get
            Return IO.Path.Combine(ProgramDir, "..", "tests", "data")
        End Get
    End Property

    ' What the trial notice showed when the program started.
    Public TrialNotice As String

    Public Sub Start()
        If Main.Visible Then Return
        Dim k As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\QuareNo\PDACookbook")
        k.SetValue("install_type", "Win")
        If CStr(k.GetValue("install_date", "")) = "" Then k.SetValue("install_date", "20261215120000")
        k.SetValue("app_path", ProgramDir & "\")
        If Registry.CurrentUser.OpenSubKey("Software\QuareNo\PDACookbook") Is Nothing Then
            Dialogs.Answer("Configuration", DialogResult.OK)
            Dialogs.Answer("PDACookbook Recipes", DialogResult.Yes)
        End If
        Dialogs.Answer("Evaluation Version", DialogResult.Cancel)
        Main.Show()
        Dialogs.WaitFor(Function() Dialogs.Seen.Any(Function(s) s.Contains("Evaluation Version")), "the trial notice")
        TrialNotice = Dialogs.Seen.First(Function(s) s.Contains("Evaluation Version"))
    End Sub

    ' Runs "Class.Method" of the tests in a process of its own (for paths that end the program) with
    ' the same HOME, and gives back what it printed; it is killed after the timeout.
    Public Function RunChild(ByVal body As String, Optional ByVal seconds As Integer = 60) As String
        Dim info As New ProcessStartInfo("mono", """" & GetType(App).Assembly.Location & """ --child " & body) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim p As Process = Process.Start(info)
        If Not p.WaitForExit(seconds * 1000) Then p.Kill()
        Return p.StandardOutput.ReadToEnd()
    End Function

    ' Puts a fresh copy of the shipped full database in the data folder and lists its recipes.
    Public Sub FreshData()
        Start()
        con.Close()
        IO.File.Copy(IO.Path.Combine(ProgramDir, "PDACookbookPlus_full.mdb"), dataPath & "PDACookbookPlus.mdb", True)
        con.Open()
        Main.cmdListAll.PerformClick()
    End Sub
End Module

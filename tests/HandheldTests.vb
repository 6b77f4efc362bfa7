' Pictures, web pages, the help file and the handhelds' desktop tools: the hand-offs to what lies
' outside the program.
Public Class HandheldTests
    ' A picture chosen for a recipe and saved is copied into graphics\ and shows when the recipe
    ' is selected again; choosing that copy for another recipe keeps it whole.
    Public Sub TestPictureSavedWithRecipeShowsAgain()
        App.FreshData()
        Dim pic As String = NewPicture("soup.jpg", 40, 30)
        App.Main.RecipeTabs.SelectedTab = App.Main.TabPage4
        App.Main.gridRecipes.RowSel = 2
        Dim name As String = App.Main.txtName.Text
        PickPicture(pic)
        Check.IsTrue(IO.File.Exists(dataPath & "graphics/soup.jpg"), "the picture is copied into graphics")
        App.Main.gridRecipes.RowSel = 1
        Check.IsTrue(App.Main.imgPicture.Image Is Nothing, "another recipe has no picture")
        PickPicture((dataPath & "graphics/soup.jpg").Replace("\", "/"))
        Check.Equal(40, App.Main.imgPicture.Image.Width, "the copy in graphics serves a second recipe")
        App.Main.gridRecipes.RowSel = App.Main.gridRecipes.FindRow(name, 1, 0, False)
        Check.Equal("soup.jpg", App.Main.lblPicFile.Text, "the saved name")
        Check.Equal(30, App.Main.imgPicture.Image.Height, "the picture shows again")
    End Sub

    ' Help > Website hands its www address to the desktop's opener as a web address, and the
    ' picture's View..., right after Save, hands over the picture file in graphics.
    Public Sub TestOpenWebSiteHandsAddressToOpener()
        App.FreshData()
        Dim dir As String = TempDir("testopener")
        Dim log As String = IO.Path.Combine(dir, "opened.txt")
        IO.File.WriteAllText(IO.Path.Combine(dir, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$@"" >> """ & log & """" & vbLf)
        Process.Start("chmod", "+x """ & IO.Path.Combine(dir, "xdg-open") & """").WaitForExit()
        Dim path As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", dir & ":" & path)
        Try
            App.Main.mnuWebsite.PerformClick()
            Dialogs.WaitFor(Function() IO.File.Exists(log), "the opener")
            App.Main.RecipeTabs.SelectedTab = App.Main.TabPage4
            PickPicture(NewPicture("big.jpg", 20, 20))
            App.Main.cmdEnlarge.PerformClick()
            Dialogs.WaitFor(Function() IO.File.ReadAllLines(log).Length = 2, "the opener to get the picture")
            Dim lines As String() = IO.File.ReadAllLines(log)
            Check.Equal("http://www.quareno.com/pdacookbook/", lines(0), "the web address")
            Check.Equal((dataPath & "graphics/big.jpg").Replace("\", "/"), lines(1), "the picture file")
        Finally
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
    End Sub

    ' Help > Help File hands the help file built beside the program, as a path that exists, to the
    ' help viewer MONO_HELP_VIEWER names (here a copy of the tools' stand-in, which logs it).
    Public Sub TestHelpFileHandedToViewer()
        App.Start()
        Dim viewer As String = IO.Path.Combine(TempDir("testhelp"), "HelpViewer.exe")
        IO.File.Copy(IO.Path.Combine(App.ProgramDir, "QuareNoSync.exe"), viewer, True)
        Dim log As String = IO.Path.Combine(IO.Path.GetDirectoryName(viewer), "handheld-tools.log")
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        Try
            App.Main.mnuManual.PerformClick()
            Dialogs.WaitFor(Function() IO.File.Exists(log), "the help viewer")
        Finally
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Nothing)
        End Try
        Dim help As String = IO.Path.Combine(App.ProgramDir, "PDACookbook Help.chm")
        Check.Equal("HelpViewer.exe" & vbTab & help, IO.File.ReadAllText(log).TrimEnd(), "the viewer gets the help file's path")
        Check.IsTrue(IO.File.Exists(help), "the build made the help file")
    End Sub

    ' Reinstall Handheld Software on a Palm install runs Palm Desktop's conduit registration and
    ' installer from copies in the data folder, with their arguments, then removes those copies.
    Public Sub TestPalmReinstallRunsBothTools()
        App.Start()
        Dim log As String = dataPath & "handheld-tools.log"
        If IO.File.Exists(log) Then IO.File.Delete(log)
        Dialogs.Answer("Select Hotsync User", DialogResult.OK)
        Dialogs.Answer("Hotsync Now", DialogResult.OK)
        InstallType = "Palm"
        Try
            App.Main.mnuHandheld.PerformClick()
        Finally
            InstallType = "Win"
        End Try
        Dim data As String = dataPath.TrimEnd("\"c)
        Dim lines As String() = IO.File.ReadAllLines(log)
        Check.Equal(2, lines.Length, "both tools ran")
        Check.Equal("CondReg.exe" & vbTab & data & vbTab & "-AppName" & vbTab & "PDACookbook" & vbTab & "-CreatorID" & vbTab & "WCUK" & vbTab & "-Directory" & vbTab & "PDACookbook", lines(0), "the conduit registration")
        Check.Equal("CASLCopy.exe" & vbTab & "-Progress" & vbTab & "-ApplicationPath" & vbTab & dataPath & "*.prc" & vbTab & "-RestartHotSync" & vbTab & "-HotSyncDir" & vbTab & "PDACookbook", lines(1), "the installer")
        For Each copy As String In {"CondReg.exe", "CASLCopy.exe", "HSAPI.dll", "Instaide.dll"}
            Check.IsTrue(Not IO.File.Exists(dataPath & copy), copy & " is removed")
        Next
    End Sub

    ' Synchronize with Windows Mobile runs the synchronizer ActiveSync registers, after setting
    ' sync_now; a registered program that is missing is reported and nothing is set.
    Public Sub TestSyncWmNowRunsRegisteredSynchronizer()
        App.Start()
        Dim user As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\QuareNo\PDACookbook")
        user.DeleteValue("sync_now", False)
        Dim k As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\Microsoft\Windows CE Services\AutoStartOnConnect")
        Dim before As Object = k.GetValue("QuareNo Sync")
        Dim tool As String = IO.Path.Combine(TempDir("testsync"), "QuareNoSync.exe")
        Try
            k.SetValue("QuareNo Sync", tool)
            Dialogs.Answer("Missing File", DialogResult.OK)
            sync_wm_now()
            Check.IsTrue(user.GetValue("sync_now") Is Nothing, "nothing is set when the synchronizer is missing")
            IO.File.Copy(IO.Path.Combine(App.ProgramDir, "QuareNoSync.exe"), tool, True)
            Dialogs.Answer("Connect Handheld", DialogResult.OK)
            sync_wm_now()
            Check.Equal("yes", user.GetValue("sync_now"), "sync_now")
            Check.Equal("QuareNoSync.exe", IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(tool), "handheld-tools.log")).TrimEnd(), "the synchronizer ran")
        Finally
            If before Is Nothing Then k.DeleteValue("QuareNo Sync", False) Else k.SetValue("QuareNo Sync", before)
        End Try
    End Sub

    ' Chooses a picture for the recipe shown with the picture button and its file dialog, then saves.
    Private Sub PickPicture(ByVal path As String)
        Dialogs.Answer("Select Picture File", Sub(f) ChooseFile(f, path))
        App.Main.cmdPicture.PerformClick()
        App.Main.cmdNewSave.PerformClick()
    End Sub

    ' A folder of that name for this run, under the temporary folder.
    Public Shared Function TempDir(ByVal name As String) As String
        Return IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), name & Process.GetCurrentProcess().Id)).FullName
    End Function

    ' A new picture file of that size in a temporary folder.
    Public Shared Function NewPicture(ByVal name As String, ByVal width As Integer, ByVal height As Integer) As String
        Dim path As String = IO.Path.Combine(TempDir("testpics"), name)
        Using b As New Drawing.Bitmap(width, height)
            b.Save(path, Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Return path
    End Function

    ' Answers a file dialog as a person would: types the path as the file name and clicks Open or Save.
    Public Shared Sub ChooseFile(ByVal f As Form, ByVal path As String)
        f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
        CType(f.AcceptButton, Button).PerformClick()
    End Sub
End Class

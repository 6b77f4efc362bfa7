' Backup and restore of the data folder, and the LIVE export's picture zips.
Public Class BackupTests
    ' File > Backup Recipes zips the databases and the pictures into the default backup folder,
    ' then into a chosen folder, which becomes the default.
    Public Sub TestBackupToDefaultAndChosenFolder()
        App.FreshData()
        IO.Directory.CreateDirectory(dataPath & "graphics")
        IO.File.Copy(HandheldTests.NewPicture("pie.jpg", 10, 10), dataPath & "graphics/pie.jpg", True)
        Dim first As String = Backup(Sub(f) f.DialogResult = DialogResult.Yes)
        Check.Equal((dataPath & "Backup\").Replace("\", "/"), IO.Path.GetDirectoryName(first) & "/", "the default folder")
        Check.IsTrue(Text.RegularExpressions.Regex.IsMatch(IO.Path.GetFileName(first), "^PDACookbook-\d{8}-\d{4}\.zip$"), "the name " & first)
        Check.Equal("PDACookbookPlus.mdb|pie.jpg", String.Join("|", Names(Unzip(first))), "the databases and the picture")
        Dim notFolder As String = IO.Path.Combine(HandheldTests.TempDir("testbackup"), "file")
        IO.File.WriteAllText(notFolder, "")
        Dialogs.Answer("Backup Location", DialogResult.No)
        Dialogs.Answer("Browse", Sub(f)
                                     App.Main.FolderBrowserDialog.SelectedPath = notFolder
                                     f.DialogResult = DialogResult.OK
                                 End Sub)
        ' A backup that can't be written is not reported complete: Dialogs fails the test on
        ' a window it doesn't expect.
        Dialogs.Answer("Backup Failed", DialogResult.OK)
        App.Main.mnuBackup.PerformClick()
        Dim chosen As String = HandheldTests.TempDir("testbackup")
        Dialogs.Answer("Browse", Sub(f)
                                     App.Main.FolderBrowserDialog.SelectedPath = chosen
                                     f.DialogResult = DialogResult.OK
                                 End Sub)
        Dim second As String = Backup(Sub(f) f.DialogResult = DialogResult.No)
        Check.IsTrue(IO.File.Exists(second) AndAlso IO.Path.GetDirectoryName(second) = chosen, "the backup in the chosen folder")
        Check.Equal(chosen & "\", backupPath, "the chosen folder is the default now")
        Check.Equal(chosen & "\", ReadINI("Main", "BackupPath", "", INIfile), "and is kept")
    End Sub

    ' A backup, restored after the data changed (in a process of its own: restore ends the
    ' program with no error), brings back the database and the picture it held.
    Public Sub TestRestoreBringsBackBackup()
        App.FreshData()
        GridTests.Query("UPDATE PDACookbookRecipes SET Serves=? WHERE [Key]=?", "12", "banana bread")
        IO.Directory.CreateDirectory(dataPath & "graphics")
        IO.File.Copy(HandheldTests.NewPicture("cake.jpg", 10, 10), dataPath & "graphics/cake.jpg", True)
        Backup(Sub(f) f.DialogResult = DialogResult.Yes)
        App.FreshData()
        IO.File.Delete(dataPath & "graphics/cake.jpg")
        Dim started As Date = Now
        Dim output As String = App.RunChild("BackupChild.Restore", 30)
        Check.IsTrue((Now - started).TotalSeconds < 30 AndAlso Not output.Contains("still running"), "the program ends: " & output)
        Check.IsTrue(Not IO.File.Exists(dataPath & "errorlog.txt") OrElse Not IO.File.ReadAllText(dataPath & "errorlog.txt").Contains("save_pref"), "no error box on closing")
        con.Close()
        con.Open()
        Check.Equal("12", GridTests.Query("SELECT Serves FROM PDACookbookRecipes WHERE [Key]=?", "banana bread"), "the backup's data")
        Check.IsTrue(IO.File.Exists(dataPath & "graphics/cake.jpg"), "the backup's picture")
        Check.IsTrue(Not IO.Directory.Exists(dataPath & "temp"), "the temporary folder is removed")
        App.Main.cmdListAll.PerformClick()
    End Sub

    ' A LIVE export writes its CSV, naming each recipe's picture, and puts the pictures in
    ' name-img1.zip under those names: lower case, no spaces, .jpg, shrunk to 300 pixels at most.
    Public Sub TestLiveExportWritesCsvAndPictureZip()
        App.FreshData()
        IO.Directory.CreateDirectory(dataPath & "graphics")
        IO.File.Copy(HandheldTests.NewPicture("Big Cake.BMP", 600, 400), dataPath & "graphics/Big Cake.BMP", True)
        IO.File.Copy(HandheldTests.NewPicture("Soup.jpg", 100, 50), dataPath & "graphics/Soup.jpg", True)
        GridTests.Query("UPDATE PDACookbookRecipes SET Picture=? WHERE [Key]=?", "Big Cake.BMP", "banana bread")
        GridTests.Query("UPDATE PDACookbookRecipes SET Picture=? WHERE [Key]=?", "Soup.jpg", "chicken noodle soup")
        Dim file As String = (dataPath & "live.csv").Replace("\", "/")
        Dialogs.Answer("Export Recipes", Sub(f)
                                             Dim d As frmExport = CType(f, frmExport)
                                             d.optLive.Checked = True
                                             d.optExportAll.Checked = True
                                             d.lblFilename.Text = file
                                             d.cmdExport.PerformClick()
                                         End Sub)
        Dialogs.Answer("Export", DialogResult.OK)
        App.Main.mnuExport.PerformClick()
        Dim lines As String() = IO.File.ReadAllLines(file)
        Check.IsTrue(lines(0).StartsWith("** Exported for PDACookbook LIVE! -- " & file) AndAlso lines(0).EndsWith("-img#.zip **"), "the heading")
        Check.Equal(7, lines.Length, "a line for each recipe")
        Check.IsTrue(lines(1).StartsWith("recipes,""Banana Bread""") AndAlso lines(1).EndsWith(",""bigcake.jpg"","), "the picture's name in the CSV")
        Check.IsTrue(lines(2).EndsWith(","""","), "a recipe without a picture")
        Dim dir As String = Unzip(file.Replace(".csv", "-img1.zip"))
        Check.Equal("bigcake.jpg|soup.jpg", String.Join("|", Names(dir)), "the zip's pictures")
        Using big As Drawing.Image = Drawing.Image.FromFile(IO.Path.Combine(dir, "bigcake.jpg")), small As Drawing.Image = Drawing.Image.FromFile(IO.Path.Combine(dir, "soup.jpg"))
            Check.Equal("300x200 100x50", big.Width & "x" & big.Height & " " & small.Width & "x" & small.Height, "the pictures' sizes")
        End Using
    End Sub

    ' Runs File > Backup Recipes with the location question answered by where; gives back the zip.
    Private Function Backup(ByVal where As Action(Of Form)) As String
        Dialogs.Answer("Backup Location", where)
        Dialogs.Answer("Backup Complete", DialogResult.OK)
        App.Main.mnuBackup.PerformClick()
        Dim line As String = Dialogs.Seen.Last()
        Return (backupPath & line.Substring(line.LastIndexOf("PDACookbook-")).Trim()).Replace("\", "/")
    End Function

    ' Extracts a zip into a new temporary folder and gives back the folder.
    Public Shared Function Unzip(ByVal zip As String) As String
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "testunzip" & Guid.NewGuid().ToString("N"))
        Dim z As New C1.C1Zip.C1ZipFile
        z.Open(zip)
        z.Entries.ExtractFolder(dir)
        z.Close()
        Return dir
    End Function

    ' The names of the folder's files, with their subfolders, in order.
    Public Shared Function Names(ByVal dir As String) As String()
        Return IO.Directory.GetFiles(dir, "*", IO.SearchOption.AllDirectories).Select(Function(f) f.Substring(dir.Length + 1)).OrderBy(Function(f) f).ToArray()
    End Function
End Class

' File > Restore Recipes with the newest backup in the backup folder; the program should end.
Public Class BackupChild
    Public Sub Restore()
        App.Start()
        Dim zip As String = IO.Directory.GetFiles(backupPath.Replace("\", "/"), "PDACookbook-*.zip").OrderBy(Function(f) IO.File.GetLastWriteTime(f)).Last()
        Dialogs.Answer("Restore Previous Backup", DialogResult.Yes)
        Dialogs.Answer("Open", Sub(f) HandheldTests.ChooseFile(f, zip))
        App.Main.mnuRestore.PerformClick()
        Console.WriteLine("still running: " & Dialogs.Shown())
    End Sub
End Class

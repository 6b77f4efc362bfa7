' Shared helpers for a desktop program that keeps its data in a Jet .mdb file under a per-user
' data folder and can be paired with a handheld through one of several install types.
' config_registry has to run first: it settles dataPath and InstallType from the registry,
' creating the data folder and database on a first run. setup_conn then derives the INI path from
' dataPath and opens the single shared connection con, which the record, preference, count and
' registration helpers all use without opening their own. Where the code removes or saves rows it
' writes REC_STATUS: rows are deleted outright on a "Win" install or when their status is 8, are
' otherwise marked 2, and the reads that filter on REC_STATUS skip status 2. The rest covers zip
' backup and restore, INI-stored window and trial settings, registration-code checks, and error
' reporting through a trace log file.
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.Win32

Module CommonMod
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
    Public Declare Function FindExecutable Lib "shell32.dll" Alias "FindExecutableA" (ByVal lpFile As String, ByVal lpDirectory As String, ByVal lpResult As String) As Integer
    ''' <summary>
    ''' Holds "Win", "Palm", "WM", "BB" or "" once config_registry has run; the delete and save
    ''' helpers branch on it to choose between hard deletes and REC_STATUS marking.
    ''' </summary>
    Public InstallType As String = ""
    Public Const company As String = "QuareNo"
    Public Const purchsite As String = "www.quareno.example"
    ''' <summary>
    ''' Set to 1 by check_exp_date when the stored trial date has passed, and back to 0 when it has
    ''' not.
    ''' </summary>
    Public expired As Short
    ''' <summary>
    ''' Trial expiry as plain "MM/DD/YYYY" text, decoded from the INI value Parameter1 by
    ''' check_exp_date.
    ''' </summary>
    Public fExpDate As String
    ''' <summary>
    ''' Built in setup_conn from dataPath, so ReadINI and WriteINI calls that use it only work after
    ''' setup_conn has run.
    ''' </summary>
    Public INIfile As String
    ''' <summary>
    ''' Always ends with a backslash, because every path in this module is formed by plain
    ''' concatenation such as dataPath &amp; "temp\".
    ''' </summary>
    Public dataPath As String
    ''' <summary>
    ''' Set only by check_reg_code and reset to False by read_reg_db; close_splash, LogError and
    ''' check_exp_date branch on it.
    ''' </summary>
    Public registered As Boolean
    ''' <summary>
    ''' Scratch return value shared by many routines for MsgBox and WriteINI results; nothing reads
    ''' it across calls.
    ''' </summary>
    Public result As Integer
    Public connectionstring As String
    ''' <summary>
    ''' The one connection shared by the whole module, opened once by setup_conn and closed for good
    ''' by restore_common before it replaces the database files.
    ''' </summary>
    Public con As New Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Bound to con in setup_conn; restore_common closes and disposes it together with con.
    ''' </summary>
    Public cmd As New Data.OleDb.OleDbCommand
    Public Const dbLimit As Short = 15999

    Public Const website As String = "www.quareno.example"
    Public Const support_email = "support@quareno.example"
    Public cboHold As Boolean

    Public AppPath As String
    Public activeDB As String
    Public backupPath As String
    ''' <summary>
    ''' Short aliases for a tab and a CRLF, used to build the message-box and RTF text.
    ''' </summary>
    Public TB As String = vbTab
    Public CR As String = vbCrLf
    ''' <summary>
    ''' Set just before restore_common closes the main window, so closing code elsewhere can tell a
    ''' restore is ending the program.
    ''' </summary>
    Public justRestored As Boolean
    Public blank_db As Boolean = False
    Public makeDupe As Boolean
    Public frmReady As Boolean
    Public userIDstr As String = ""
    ''' <summary>
    ''' Five digits, matching the "00000" format that check_reg_code compares registration codes in.
    ''' </summary>
    Public fRegCode As String = "00000"
    ''' <summary>
    ''' Set during first-run setup when the user says old data will be imported; it chooses the
    ''' empty database template over the full one.
    ''' </summary>
    Public import_old_data As Boolean = False
    Public codeKey_orig As Integer
    Public Const ODBC_ADD_DSN As Long = 1
    Public Const ODBC_REMOVE_DSN As Long = 3

    Private Declare Function SQLConfigDataSource Lib "ODBCCP32.DLL" (ByVal hwndParent As Long, ByVal fRequest As Long, ByVal lpszDriver As String, ByVal lpszAttributes As String) As Long

    ''' <summary>
    ''' Starts a command line with Shell and blocks until that process exits. Shell's task ID is
    ''' turned into a process handle, the wait uses TimeOut (callers pass -1 to wait with no limit),
    ''' and the handle is closed afterwards. The calling thread does not pump messages while
    ''' waiting, so the UI freezes until the child exits.
    ''' </summary>
    Public Sub ShellAndWait(ByVal JobToDo As String, _
        Optional ByRef ExecMode As Object = AppWinStyle.MinimizedNoFocus, _
        Optional ByRef TimeOut As Object = -1)
        Dim hProc As Integer
        Dim TaskID As Integer
        TaskID = Shell(JobToDo, CType(ExecMode, AppWinStyle))
        hProc = OpenProcess(&H100000, False, TaskID)
        WaitForSingleObject(hProc, TimeOut)
        CloseHandle(hProc)
    End Sub

    ''' <summary>
    ''' Must run after config_registry has set dataPath. It reads the backup folder from the INI
    ''' file, defaulting to a Backup subfolder of the data folder, then opens con on the main .mdb
    ''' and binds the shared cmd to it. If the open fails, the error is shown and con stays closed,
    ''' so every later query on con throws.
    ''' </summary>
    Public Sub setup_conn()
        Try
            INIfile = dataPath & "pdacookbookplus.ini"
            backupPath = ReadINI("Main", "BackupPath", dataPath & "Backup\", INIfile)

            connectionstring = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dataPath & "PDACookbookPlus.mdb;"

            con.ConnectionString = connectionstring
            con.Open()

            cmd.Connection = con
        Catch ex As Exception
            ShowError(ex, "setup_conn")
        End Try
    End Sub

    Public Function IsValidEmailAddress(ByVal s As String) As Boolean
        Dim regex As New Regex("^[A-Z0-9._%+-]+@[A-Z0-9.-]+\.[A-Z]{2,4}$", RegexOptions.IgnoreCase)
        Return regex.IsMatch(s)
    End Function

    Public Function IsValidUrl(ByVal url As String) As Boolean
        Dim retVal As Boolean = False
        Dim regex As New Regex("(http|https|ftp)\://[a-zA-Z0-9\-\.]+\.[a-zA-Z]{2,3}(:[a-zA-Z0-9]*)?/?([a-zA-Z0-9\-\._\?\,\'/\\\+&%\$#\=~])*", RegexOptions.IgnoreCase)

        If url.LastIndexOf(" ") >= 1 Then
            Return retVal
        End If
        retVal = regex.IsMatch(url)
        If retVal = False Then
            retVal = regex.IsMatch("http://" & url)
        End If
        Return retVal
    End Function

    ''' <summary>
    ''' Removes one row from MainTable by its key. Most tables use [Key], but two named tables use
    ''' [Name] or [Title]. The row is read first so that its column 1 status can choose between a
    ''' real DELETE and marking it REC_STATUS 2. The same command, still holding its key parameter,
    ''' is reused for the second statement, and the reader is closed first because the connection
    ''' cannot run a second command while a reader is open.
    ''' </summary>
    Public Sub delete_record(ByVal tempkey As String, ByVal MainTable As String)
        Dim rs As New Data.OleDb.OleDbCommand, dt As Data.OleDb.OleDbDataReader, key_field As String
        Try
            key_field = "[Key]"
            If MainTable = "AutoFileVeh" Then
                key_field = "[Name]"
            End If
            If MainTable = "AutoFileMemo" Then
                key_field = "[Title]"
            End If

            rs.Connection = con
            rs.CommandText = "SELECT * FROM " & MainTable & " WHERE " & key_field & "=?"
            rs.Parameters.AddWithValue("@key", If(tempkey, ""))
            dt = rs.ExecuteReader
            If dt.HasRows Then
                dt.Read()
                ' Or does not short-circuit, so GetInt16(1) is evaluated, and must hold a 16-bit
                ' integer, even on a "Win" install.
                If dt.GetInt16(1) = 8 Or InstallType = "Win" Then
                    rs.CommandText = "DELETE FROM " & MainTable & " WHERE " & key_field & "=?"
                Else
                    rs.CommandText = "UPDATE " & MainTable & " SET [REC_STATUS]='2' WHERE " & key_field & "=?"
                End If
                dt.Close()
                ' Reuses the @key parameter bound above, so the DELETE or UPDATE hits the same key
                ' value the SELECT found.
                rs.ExecuteNonQuery()
            End If

        Catch ex As Exception
            ShowError(ex, "delete_record")
        Finally
            If dt IsNot Nothing Then dt.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same delete-or-mark logic as delete_record, but for an index table that is always keyed by
    ''' [Key]. A key that matches no row leaves the table unchanged.
    ''' </summary>
    Public Sub delete_index(ByVal tempkey As String, ByVal IdxTable As String)
        Dim rs As New Data.OleDb.OleDbCommand, dt As Data.OleDb.OleDbDataReader
        Try
            rs.Connection = con
            rs.CommandText = "SELECT * FROM " & IdxTable & " WHERE [Key]=?"
            rs.Parameters.AddWithValue("@key", If(tempkey, ""))
            dt = rs.ExecuteReader
            If dt.HasRows Then
                dt.Read()
                If dt.GetInt16(1) = 8 Or InstallType = "Win" Then
                    rs.CommandText = "DELETE FROM " & IdxTable & " WHERE [Key]=?"
                Else
                    rs.CommandText = "UPDATE " & IdxTable & " SET [REC_STATUS]='2' WHERE [Key]=?"
                End If
                dt.Close()
                rs.ExecuteNonQuery()
            End If

        Catch ex As Exception
            ShowError(ex, "delete_index")
        Finally
            If dt IsNot Nothing Then dt.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Like delete_record but matches on [REC_ID]. CInt(rec_id) throws on non-numeric text, and
    ''' ShowError catches and reports that before any query runs.
    ''' </summary>
    Public Sub delete_record_bynum(ByVal rec_id As String, ByVal MainTable As String)
        Dim rs As New Data.OleDb.OleDbCommand, dt As Data.OleDb.OleDbDataReader, key_field As String
        Try
            key_field = "[REC_ID]"
            rs.Connection = con
            rs.CommandText = "SELECT * FROM " & MainTable & " WHERE " & key_field & "=?"
            rs.Parameters.AddWithValue("@rec_id", CInt(rec_id))
            dt = rs.ExecuteReader
            If dt.HasRows Then
                dt.Read()
                If dt.GetInt16(1) = 8 Or InstallType = "Win" Then
                    rs.CommandText = "DELETE FROM " & MainTable & " WHERE " & key_field & "=?"
                Else
                    rs.CommandText = "UPDATE " & MainTable & " SET [REC_STATUS]='2' WHERE " & key_field & "=?"
                End If
                dt.Close()
                rs.ExecuteNonQuery()
            End If

        Catch ex As Exception
            ShowError(ex, "delete_record_bynum")
        Finally
            If dt IsNot Nothing Then dt.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Saves all open edits through the main form's Save All handler first, so the .mdb files on
    ''' disk are current before they are zipped. Yes keeps the stored backup folder, No lets the
    ''' user pick a folder and saves it back to the INI file, and Cancel stops.
    ''' </summary>
    Public Sub backup_common()
        Dim zip As C1.C1Zip.C1ZipFile

        Try

            MainForm.mnuSaveAll_Click(MainForm.mnuSaveAll, New EventArgs)

            result = MsgBox("Do you want to backup to this location:" & CR & CR & backupPath & CR & CR & "Select No to be able to specify a different backup folder.", MsgBoxStyle.YesNoCancel + MsgBoxStyle.DefaultButton1, "Backup Location")
            If result = MsgBoxResult.Cancel Then
                Exit Sub
            End If
            If result = MsgBoxResult.No Then
                MainForm.FolderBrowserDialog.SelectedPath = backupPath
                Dim d As DialogResult = MainForm.FolderBrowserDialog.ShowDialog
                If d = Windows.Forms.DialogResult.Cancel Then
                    result = MsgBox("No backup file selected, backup cancelled.", MsgBoxStyle.OkOnly, "Backup Incomplete")
                    Exit Sub
                End If
                ' FolderBrowserDialog returns the path without a trailing backslash, so one is
                ' added to keep backupPath usable in plain concatenation.
                backupPath = MainForm.FolderBrowserDialog.SelectedPath & "\"
                result = WriteINI("Main", "BackupPath", backupPath, INIfile)
            End If

            Dim zipname, filename As String
            zip = New C1.C1Zip.C1ZipFile
            ' The name follows the pattern PDACookbook-YYYYMMDD-HHMM.zip, so 9:05 gives "0905". A
            ' second backup started in the same minute gets the same name.
            zipname = "PDACookbook-" & Year(Now) & Format(Month(Now), "00") & Format(DateAndTime.Day(Now), "00") & "-" & Format(Hour(Now), "00") & Format(Minute(Now), "00") & ".zip"
            Try
                If Not My.Computer.FileSystem.DirectoryExists(backupPath) Then
                    My.Computer.FileSystem.CreateDirectory(backupPath)
                End If
                zip.Create(backupPath & zipname)
                ' Adds every .mdb file in the data folder, not only the main database, and then
                ' the whole graphics folder with its subfolders when that folder exists.
                For Each filename In System.IO.Directory.GetFiles(dataPath, "*.mdb")
                    zip.Entries.Add(filename)
                Next
                If My.Computer.FileSystem.DirectoryExists(dataPath & "graphics") Then
                    zip.Entries.AddFolder(dataPath & "\graphics", "*.*", True)
                End If
                zip.Close()
            Catch
                zip.Close()
                MessageBox.Show("Can't create backup file, please try again." & CR & CR & "Directory: " & backupPath & CR & CR & "Filename: " & zipname, "Backup Failed")
                Exit Sub
            End Try

            result = MsgBox("Database backup complete." & CR & CR & "The backup has been saved to:" & CR & backupPath & CR & CR & "The filename is: " & CR & zipname, MsgBoxStyle.OkOnly, "Backup Complete")

        Catch ex As Exception
            ShowError(ex, "backup_common")
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the live data from a chosen backup zip. The whole zip is first extracted into a
    ''' temp folder, then the shared connection is torn down and the files are moved into place, and
    ''' the routine ends by closing the main window. The file dialog only offers zips named like the
    ''' ones backup_common creates.
    ''' </summary>
    Public Sub restore_common()
        Dim zipname, filename As String
        Dim zip As C1.C1Zip.C1ZipFile
        Try
            result = MsgBox("Do you wish to OVERWRITE your existing data with data from a previous backup?" & CR & CR & "All data on the PC" & " and the handheld device will be replaced with data from the selected backup. ", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1, "Restore Previous Backup")
            If result = MsgBoxResult.No Then
                Exit Sub
            End If

            MainForm.OpenFileDialog1.InitialDirectory = backupPath
            MainForm.OpenFileDialog1.Filter = "Zip Files (*.zip)|PDACookbook*.zip"
            MainForm.OpenFileDialog1.FileName = ""
            Dim d As DialogResult = MainForm.OpenFileDialog1.ShowDialog
            If d = Windows.Forms.DialogResult.Cancel Then
                result = MsgBox("No backup file selected, restore aborted.", MsgBoxStyle.OkOnly, "Restore Aborted")
                Exit Sub
            End If
            zipname = MainForm.OpenFileDialog1.FileName

            zip = New C1.C1Zip.C1ZipFile
            zip.Open(zipname)

            ' The graphics folder must exist before files are moved into it below, and the temp
            ' folder receives the extracted files.
            If Not My.Computer.FileSystem.DirectoryExists(dataPath & "graphics") Then
                My.Computer.FileSystem.CreateDirectory(dataPath & "graphics")
            End If
            If Not My.Computer.FileSystem.DirectoryExists(dataPath & "temp") Then
                My.Computer.FileSystem.CreateDirectory(dataPath & "temp")
            End If

            zip.Entries.ExtractFolder(dataPath & "temp\")
            zip.Close()

            ' The shared command and connection are closed and disposed before the .mdb files are
            ' overwritten below, because the open Jet connection holds the database file. After
            ' this point the module connection can't be used, so the restore always ends by
            ' closing the main window.
            cmd.Connection.Close()
            cmd.Connection.Dispose()
            cmd.Dispose()
            con.Close()
            con.Dispose()

            ' Restored .mdb files overwrite the current ones in the data folder; this is the step
            ' that needs the connection closed.
            For Each filename In System.IO.Directory.GetFiles(dataPath & "temp\", "*.mdb")
                My.Computer.FileSystem.MoveFile(filename, filename.Replace("\temp\", "\"), True)
            Next

            ' By now only non-database files are left in temp. They go into graphics only when no
            ' file of that name is already there, so existing graphics are kept rather than
            ' overwritten.
            For Each filename In System.IO.Directory.GetFiles(dataPath & "temp\", "*.*")
                If Not My.Computer.FileSystem.FileExists(filename.Replace("\temp\", "\graphics\")) Then
                    My.Computer.FileSystem.MoveFile(filename, filename.Replace("\temp\", "\graphics\"), True)
                End If
            Next

            My.Computer.FileSystem.DeleteDirectory(dataPath & "temp", FileIO.DeleteDirectoryOption.DeleteAllContents)

            ' Closing the main window raises its closing events, which end the program, so this flag
            ' is already set when they run. (Application.Exit hangs under Mono once they End.)
            justRestored = True
            Dim rkSubKey As RegistryKey
            If InstallType = "WM" Then
                result = MsgBox("Database restore complete. The PC software will now be closed." & CR & CR & "You must synchronize your handheld in order to update the handheld data files." & CR & CR & "PLEASE ACTIVESYNC NOW.", MsgBoxStyle.OkOnly, "Restore Complete")
                ' For the "WM" install this registry value is written so the next sync treats the
                ' restored PC data as the copy to push; the "BB" and "Palm" branches only show a
                ' message.
                rkSubKey = Registry.CurrentUser.CreateSubKey("Software\QuareNo\PDACookbook")
                rkSubKey.SetValue("sync_mode", "device_overwrites")
            ElseIf InstallType = "BB" Then
                result = MsgBox("Database restore complete. The PC software will now be closed." & CR & CR & "You must perform a synchronization operation in order to update the handheld data files." & CR & CR & "PLEASE SYNC NOW.", MsgBoxStyle.OkOnly, "Restore Complete")
            ElseIf InstallType = "Palm" Then
                result = MsgBox("Database restore complete. The PC software will now be closed." & CR & CR & "You must perform a hotsync operation in order to update the handheld data files." & CR & CR & "PLEASE HOTSYNC NOW.", MsgBoxStyle.OkOnly, "Restore Complete")
            End If
            MainForm.Close()

        Catch ex As Exception
            ShowError(ex, "restore_common")
        End Try
    End Sub

    ''' <summary>
    ''' Busy-waits, pumping messages with DoEvents, until something else sets the splash form's Tag
    ''' to a non-empty value. It then closes the splash and shows the trial dialog unless the copy
    ''' is registered. The loop has no timeout, so if Tag is never set this call never returns.
    ''' </summary>
    Public Sub close_splash()
        Do
            Application.DoEvents()
            If CStr(frmSplash.Tag) <> "" Then
                frmSplash.Close()
                If registered Then
                    Exit Do
                End If
                show_trial_info()
                Exit Do
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Reads the first row of RegTable not marked 2 and writes its column 3 into userIDstr and its
    ''' column 2 into fRegCode, using "" for nulls. With no such row both ByRef arguments keep their
    ''' incoming values. registered is reset to False in every case, so check_reg_code has to run
    ''' afterwards to set it again.
    ''' </summary>
    Public Sub read_reg_db(ByRef userIDstr As String, ByRef fRegCode As String, ByVal RegTable As String)
        Dim rs As New Data.OleDb.OleDbCommand, dt As Data.OleDb.OleDbDataReader

        registered = False

        rs.Connection = con
        rs.CommandText = "SELECT * FROM " & RegTable & " WHERE REC_STATUS <> 2"
        dt = rs.ExecuteReader
        If dt.HasRows Then
            dt.Read()
            If dt.GetValue(3) IsNot DBNull.Value Then
                userIDstr = dt.Item(3)
            Else
                userIDstr = ""
            End If
            If dt.GetValue(2) IsNot DBNull.Value Then
                fRegCode = dt.Item(2)
            Else
                fRegCode = ""
            End If
        End If
        dt.Close()
    End Sub

    ''' <summary>
    ''' Folds the characters of ID into one number, adding x*c + x*codeKey + c - x for each
    ''' character code c at zero-based position x. For "AB": 'A' (65) at x=0 adds 65, and 'B' (66)
    ''' at x=1 adds 66 + codeKey + 66 - 1, giving 196 + codeKey. The empty string gives 0. The local
    ''' result shadows the module field of the same name.
    ''' </summary>
    Public Function calc_code(ByRef ID As String) As Integer
        Dim lnth As Integer
        Dim temp, result As Integer
        Dim x As Integer
        result = 0
        lnth = Len(ID)
        For x = 0 To lnth - 1
            temp = Asc(Mid(ID, x + 1, 1))
            result += x * temp + x * codeKey + temp - x
        Next
        calc_code = result
    End Function

    ''' <summary>
    ''' Runs first at startup. It settles dataPath from the per-user registry key, creating the
    ''' folder and database on a first run. It then compares the per-user install type and date with
    ''' the machine-wide ones to decide whether handheld setup has to run again.
    ''' </summary>
    Public Sub config_registry()
        Dim thiskey, reg_install_date, reg_inst_type As String
        Dim rkSubKey As RegistryKey
        Dim update_inst As Boolean, file As String
        Dim result As Integer

        Try

            update_inst = False
            thiskey = ""
            reg_install_date = ""
            AppPath = My.Application.Info.DirectoryPath & "\"
            dataPath = ""

            'Read the default data path
            rkSubKey = Registry.CurrentUser.OpenSubKey("Software\QuareNo\PDACookbook")
            If rkSubKey IsNot Nothing Then
                dataPath = rkSubKey.GetValue("data_path", "")
            End If
            ' A stored data path only counts if the main .mdb is actually there; otherwise it is
            ' cleared and first-run setup runs again.
            If dataPath <> "" Then
                If Not My.Computer.FileSystem.FileExists(dataPath & "PDACookbookPlus.mdb") Then
                    dataPath = ""
                End If
            End If

            If dataPath = "" Then
                Dim myfile As String, destfile As String
                MsgBox("It appears this is the first time this program has been run." & vbCrLf & vbCrLf & _
                 "Please wait while program settings are configured...", MsgBoxStyle.OkOnly, "PDACookbook Plus - Configuration")

                ' The default data folder is under My Documents and is saved to the registry at
                ' once, so later runs skip this branch once the database exists.
                dataPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\PDACookbook\"
                rkSubKey = Registry.CurrentUser.CreateSubKey("Software\QuareNo\PDACookbook")
                rkSubKey.SetValue("data_path", dataPath)

                If My.Computer.FileSystem.FileExists(dataPath & "PDACookbookPlus.mdb") Then
                    'Do nothing (data_path should be fixed now)
                Else
                    If Not My.Computer.FileSystem.DirectoryExists(dataPath) Then
                        My.Computer.FileSystem.CreateDirectory(dataPath)
                    End If

                    'Restore files from previous installation
                    If My.Computer.FileSystem.FileExists(AppPath & "PDACookbkDB.cdb") Then
                        For Each myfile In My.Computer.FileSystem.GetFiles(AppPath, FileIO.SearchOption.SearchAllSubDirectories, "*.cdb")
                            destfile = System.IO.Path.GetFileName(myfile)
                            If Not My.Computer.FileSystem.FileExists(dataPath & destfile) Then
                                My.Computer.FileSystem.CopyFile(myfile, dataPath & destfile)
                            End If
                        Next

                        result = MsgBox("IMPORTANT:" & vbCrLf & vbCrLf & "Data was found from an older version of PDACookbook." & vbCrLf & vbCrLf & "Use the File / Import menu item to import once the installer is finished." & vbCrLf & vbCrLf & "Do you plan to import and use your old data?", MsgBoxStyle.YesNo, "PDACookbook - Import Data")
                        If result = MsgBoxResult.Yes Then
                            import_old_data = True
                        End If
                    End If

                    ' The empty template is used when old data is to be imported; otherwise the
                    ' full template is used. CopyFile is called with overwrite False, but this
                    ' branch only runs when the target file is missing.
                    If import_old_data = True Then
                        My.Computer.FileSystem.CopyFile(AppPath & "PDACookbookPlus_empty.mdb", dataPath & "PDACookbookPlus.mdb", False)
                    Else
                        My.Computer.FileSystem.CopyFile(AppPath & "PDACookbookPlus_full.mdb", dataPath & "PDACookbookPlus.mdb", False)
                        result = MsgBox("IMPORTANT:" & vbCrLf & vbCrLf & "Do you want to install the 1200+ free recipes?", MsgBoxStyle.YesNo, "PDACookbook Recipes")
                        ' Declining the bundled recipes empties the recipe and ingredient tables
                        ' through a private connection, because the shared con is not opened until
                        ' setup_conn runs after this routine.
                        If result = MsgBoxResult.No Then
                            Dim con2 As New Data.OleDb.OleDbConnection, cmd2 As New Data.OleDb.OleDbCommand
                            con2.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dataPath & "PDACookbookPlus.mdb;"
                            con2.Open()
                            cmd2.Connection = con2

                            'Delete all records from recipes and ingredients tables
                            cmd2.CommandText = "DELETE FROM PDACookbookRecipes"
                            result = cmd2.ExecuteNonQuery()
                            cmd2.CommandText = "DELETE FROM PDACookbookIngr"
                            result = cmd2.ExecuteNonQuery()

                            con2.Close()
                            con2.Dispose()
                        End If
                    End If
                End If
            End If

            rkSubKey = Registry.CurrentUser.OpenSubKey("Software\QuareNo\PDACookbook")
            If rkSubKey IsNot Nothing Then
                InstallType = rkSubKey.GetValue("install_type", "")
                reg_install_date = rkSubKey.GetValue("install_date", "")
            End If

            ' No per-user install type means handheld setup has never run for this user, so it is
            ' forced.
            If InstallType = "" Then
                update_inst = True
            Else
                rkSubKey = Registry.LocalMachine.OpenSubKey("Software\QuareNo\PDACookbook")
                If rkSubKey IsNot Nothing Then
                    thiskey = rkSubKey.GetValue("install_date", "")
                    ' Both the type and the date must differ from the machine-wide values before
                    ' the user is asked to convert. Answering No copies the machine-wide date into
                    ' the per-user key, so the question is not asked again until that date
                    ' changes.
                    If InstallType <> CStr(rkSubKey.GetValue("install_type", "")) And reg_install_date <> thiskey Then
                        reg_inst_type = "Windows PC Only"
                        file = "Windows PC Only"
                        If InstallType = "Palm" Then
                            reg_inst_type = "Windows PC and Palm OS handheld"
                        ElseIf InstallType = "WM" Then
                            reg_inst_type = "Windows PC and Windows Mobile handheld"
                        ElseIf InstallType = "BB" Then
                            reg_inst_type = "Windows PC and Blackberry handheld"
                        End If

                        If CStr(rkSubKey.GetValue("install_type", "")) = "Palm" Then
                            file = "Windows PC and Palm OS handheld"
                        ElseIf CStr(rkSubKey.GetValue("install_type", "")) = "WM" Then
                            file = "Windows PC and Windows Mobile handheld"
                        ElseIf CStr(rkSubKey.GetValue("install_type", "")) = "BB" Then
                            file = "Windows PC and Blackberry handheld"
                        End If

                        result = MsgBox("IMPORTANT:" & vbCrLf & vbCrLf & "A more recent install or update for PDACookbook Plus has been done." & vbCrLf & vbCrLf & _
                         "Do you want to convert from a " & vbCrLf & vbCrLf & reg_inst_type & vbCrLf & vbCrLf & _
                         "install, to a " & vbCrLf & vbCrLf & file & vbCrLf & vbCrLf & "install?", _
                         MsgBoxStyle.YesNo, "PDACookbook Updated")
                        If result = MsgBoxResult.Yes Then
                            update_inst = True
                        Else
                            rkSubKey = Registry.CurrentUser.OpenSubKey("Software\QuareNo\PDACookbook", True)
                            If rkSubKey IsNot Nothing Then
                                rkSubKey.SetValue("install_date", thiskey)
                            End If
                        End If
                    Else
                        ' Same type but a newer machine-wide date, as after a reinstall, re-runs
                        ' setup only for handheld installs; a "Win" install needs nothing more.
                        rkSubKey = Registry.CurrentUser.OpenSubKey("Software\QuareNo\PDACookbook")
                        If rkSubKey IsNot Nothing Then
                            If thiskey <> CStr(rkSubKey.GetValue("install_date", "")) Then
                                If InstallType = "Palm" Or InstallType = "WM" Or InstallType = "BB" Then
                                    update_inst = True
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' The machine-wide values win: a missing install_type value defaults to "Win". If the
            ' machine-wide key itself is missing, InstallType keeps what was read before. After
            ' setup, the per-user key is written so the next start sees matching values.
            If update_inst Then
                rkSubKey = Registry.LocalMachine.OpenSubKey("Software\QuareNo\PDACookbook")
                If rkSubKey IsNot Nothing Then
                    InstallType = rkSubKey.GetValue("install_type", "Win")
                    thiskey = rkSubKey.GetValue("install_date", "")
                End If

                setup_install_type(InstallType)

                rkSubKey = Registry.CurrentUser.CreateSubKey("Software\QuareNo\PDACookbook")
                rkSubKey.SetValue("install_type", InstallType)
                rkSubKey.SetValue("install_date", thiskey)
            End If

        Catch ex As Exception
            ShowError(ex, "config_registry")
        End Try
    End Sub

    ''' <summary>
    ''' Creates a per-user ODBC data source by writing the registry entries for the Access driver
    ''' directly. There are three keys: the name listed under ODBC Data Sources, the DSN's own
    ''' settings pointing at sDBFile, and its Jet engine options. Existing values of the same name
    ''' are overwritten.
    ''' </summary>
    Public Sub MakeDSN(ByVal sDSN As String, ByVal sDBFile As String)

        Try
            ' Basic DSN settings
            Dim rkSubKey As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\ODBC\ODBC.INI\ODBC Data Sources")
            rkSubKey.SetValue(sDSN, "Microsoft Access Driver (*.mdb)")
            rkSubKey.Close()

            rkSubKey = Registry.CurrentUser.CreateSubKey("Software\ODBC\ODBC.INI\" & sDSN)
            rkSubKey.SetValue("DBQ", sDBFile)
            rkSubKey.SetValue("Description", company & " PDACookbook Plus for Palm OS")
            rkSubKey.SetValue("Driver", Environment.SystemDirectory & "\odbcjt32.dll")
            rkSubKey.SetValue("FIL", "MS Access;")
            rkSubKey.SetValue("DriverId", 25)
            rkSubKey.SetValue("SafeTransactions", 0)
            rkSubKey.SetValue("UID", "")
            rkSubKey.Close()

            rkSubKey = Registry.CurrentUser.CreateSubKey("Software\ODBC\ODBC.INI\" & sDSN & "\Engines\Jet")
            rkSubKey.SetValue("ImplicitCommitSync", "")
            rkSubKey.SetValue("MaxBufferSize", 2048)
            rkSubKey.SetValue("PageTimeout", 5)
            rkSubKey.SetValue("Threads", 3)
            rkSubKey.SetValue("UserCommitSync", "Yes")
            rkSubKey.Close()

        Catch ex As Exception
            ShowError(ex, "MakeDSN")
        End Try
    End Sub

    ''' <summary>
    ''' Removes both the listing value and the DSN's own key tree. Missing entries are skipped, so
    ''' the call is harmless for a DSN that was never made.
    ''' </summary>
    Public Sub DeleteDSN(ByVal sDSN As String)
        Dim rkSubKey As RegistryKey

        rkSubKey = Registry.CurrentUser.OpenSubKey("Software\ODBC\ODBC.INI\ODBC Data Sources", True)
        If rkSubKey IsNot Nothing Then
            rkSubKey.DeleteValue(sDSN, False)
        End If
        ' The tree is deleted only after OpenSubKey finds it, because DeleteSubKeyTree throws on
        ' a missing key.
        rkSubKey = Registry.CurrentUser.OpenSubKey("Software\ODBC\ODBC.INI\" & sDSN)
        If rkSubKey IsNot Nothing Then
            Registry.CurrentUser.DeleteSubKeyTree("Software\ODBC\ODBC.INI\" & sDSN)
        End If
    End Sub

    ''' <summary>
    ''' Performs the device-side setup for one install type. "Palm" makes the ODBC DSN and runs the
    ''' helper tools, "WM" runs the device installer, and "BB" only shows instructions. Every type
    ''' except "Palm" ends by deleting the DSN, so switching away from "Palm" removes it.
    ''' </summary>
    Public Sub setup_install_type(ByVal install_type As String)
        Dim sDSN, sDBFile, file, execute_cmd, myinstaller As String
        Dim sync_text As String

        Try

            'Set DSN parameters for Palm and WinMobile hotsync operations
            sDSN = "PDACookbookPlus"
            sDBFile = dataPath & "PDACookbookPlus.mdb"

            'Copy PalmOS file to data directory and run conduit
            If install_type = "Palm" Then
                MakeDSN(sDSN, sDBFile)

                ' The helper programs and libraries are copied next to the data, run from there,
                ' and then deleted below. If any later step throws, the Catch skips the remaining
                ' steps, including the deletes.
                file = "CondReg.exe"
                My.Computer.FileSystem.CopyFile(AppPath & file, dataPath & file, True)
                file = "CASLcn20.dll"
                My.Computer.FileSystem.CopyFile(AppPath & file, dataPath & file, True)
                MsgBox("The Palm OS hotsync conduit is about to be setup." & CR & CR & "Please select the hotsync user you would like PDACookbook Plus to sync with." & CR & CR & "If prompted, click Continue to the warning message.", MsgBoxStyle.OkOnly, "PDACookbook - Select Hotsync User")
                If My.Computer.FileSystem.FileExists(dataPath & "CondReg.exe") Then
                    ' The trailing backslash is trimmed from the quoted data path because a
                    ' backslash just before a closing quote would escape that quote when the
                    ' command line is parsed.
                    Dim TrimChars(0) As Char : TrimChars(0) = CChar("\")
                    execute_cmd = """" & dataPath & "CondReg.exe"" """ & dataPath.TrimEnd(TrimChars) & """ -AppName ""PDACookbook"" -CreatorID WCUK -Directory ""PDACookbook"""
                    ' Passing 1 for ExecMode and -1 for TimeOut makes the program wait for the
                    ' conduit tool to exit before it copies the installer files.
                    ShellAndWait(execute_cmd, 1, -1)
                Else
                    MsgBox("The conduit setup utility was not found." & CR & CR & "Please install again or contact support.", MsgBoxStyle.OkOnly, "PDACookbook - Missing File")
                End If

                file = "CASLCopy.exe"
                My.Computer.FileSystem.CopyFile(AppPath & file, dataPath & file, True)
                file = "HSAPI.dll"
                My.Computer.FileSystem.CopyFile(AppPath & file, dataPath & file, True)
                file = "Instaide.dll"
                My.Computer.FileSystem.CopyFile(AppPath & file, dataPath & file, True)

                file = "PDACookbook_Installer.prc"
                My.Computer.FileSystem.CopyFile(AppPath & file, dataPath & file, True)

                'Install new version to handheld
                If My.Computer.FileSystem.FileExists(dataPath & "CASLCopy.exe") Then
                    ' The *.prc wildcard hands every .prc file in the data folder to the installer
                    ' tool, not only the one copied just above.
                    execute_cmd = """" & dataPath & "CASLCopy.exe"" -Progress -ApplicationPath """ & dataPath & "*.prc"" -RestartHotSync -HotSyncDir ""PDACookbook"""
                    ShellAndWait(execute_cmd, 1, -1)
                Else
                    MsgBox("The Palm installer utility was not found." & CR & CR & "Please install again or contact support.", MsgBoxStyle.OkOnly, "PDACookbook - Missing File")
                End If

                'Delete configuration files
                My.Computer.FileSystem.DeleteFile(dataPath & "CondReg.exe")
                My.Computer.FileSystem.DeleteFile(dataPath & "CASLCopy.exe")
                My.Computer.FileSystem.DeleteFile(dataPath & "HSAPI.dll")
                My.Computer.FileSystem.DeleteFile(dataPath & "Instaide.dll")

                MsgBox("Please connect and hotsync your Palm OS handheld now." & CR & CR & "AFTER the hotsync completes, click OK.", MsgBoxStyle.OkOnly, "PDACookbook - Hotsync Now")

            ElseIf install_type = "WM" Then
                MsgBox("The Windows Mobile handheld software is about to be installed." & CR & CR & _
                 "Please connect your handheld, let it synchronize, then click OK." & CR & CR & _
                 "After the installation completes, you will need to disconnect and" & CR & _
                 "reconnect the handheld in order to transfer the data over.", MsgBoxStyle.OkOnly, "PDACookbook - Connect Handheld")

                If My.Computer.FileSystem.FileExists(AppPath & "winmobile_desktop.exe") Then
                    myinstaller = dataPath & "winmobile_desktop.exe"
                    My.Computer.FileSystem.CopyFile(AppPath & "winmobile_desktop.exe", myinstaller, True)
                    ShellAndWait(myinstaller, 1, -1)
                    My.Computer.FileSystem.DeleteFile(myinstaller)
                Else
                    MsgBox("The Windows Mobile installer was not found." & CR & CR & "Please install again or contact support.", MsgBoxStyle.OkOnly, "PDACookbook - Missing File")
                End If

            ElseIf install_type = "BB" Then
                sync_text = "To install the device software, connect your BlackBerry to your desktop, then:" & vbCrLf & vbCrLf
                sync_text += "1. Launch the BlackBerry Desktop Manager" & vbCrLf & "2. BACKUP your device using the Backup / Restore feature" & vbCrLf
                sync_text += "3. Double-click the Application Loader icon" & vbCrLf
                sync_text += "4. Click Next in the Application Loader Wizard" & vbCrLf & "5. Click the Add button and browse to select / open this file:" & vbCrLf
                ' ToLower applies only to the literal in front of it, so the file name ends in
                ' lower case while AppPath is kept as it is.
                sync_text += "    " & AppPath & "PDACookbook".ToLower() & ".alx" & vbCrLf & "6. Click Next and PDACookbook will be installed on the device"

                sync_text += vbCrLf & vbCrLf & "To setup synchronization for the Blackberry:" & vbCrLf & vbCrLf
                sync_text += "1. Start the Blackberry Desktop Manager" & vbCrLf & "2. Double-click the Synchronization icon" & vbCrLf
                sync_text += "3. Make sure the 'Execute Add-in actions' box is checked" & vbCrLf & "4. Click the Configuration tab" & vbCrLf
                sync_text += "5. Click the Configure Add-ins button" & vbCrLf & "6. Make sure the QuareNo PDACookbook item is checked"

                MsgBox(sync_text, MsgBoxStyle.OkOnly, "PDACookbook - Blackberry Installation Instructions")
            End If

            If install_type <> "Palm" Then
                DeleteDSN(sDSN)
            End If

        Catch ex As Exception
            ShowError(ex, "setup_install_type")
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the sync program's path in a machine-wide auto-start registry value. A missing key
    ''' or value leaves txt empty, and FileExists then fails, so the not-found message is shown.
    ''' Otherwise the sync_now flag is written before the program is launched and waited on.
    ''' </summary>
    Public Sub sync_wm_now()
        Dim rkSubKey As RegistryKey, txt As String

        txt = ""
        rkSubKey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows CE Services\AutoStartOnConnect")
        If rkSubKey IsNot Nothing Then
            txt = rkSubKey.GetValue("QuareNo Sync", "")
        End If


        If My.Computer.FileSystem.FileExists(txt) Then
            MsgBox("The Windows Mobile synchronizer is about to run." & CR & CR & "Please connect your handheld, then click OK.", MsgBoxStyle.OkOnly, "Connect Handheld")
            rkSubKey = Registry.CurrentUser.CreateSubKey("Software\QuareNo\PDACookbook")
            If rkSubKey IsNot Nothing Then
                rkSubKey.SetValue("sync_now", "yes")
            End If
            ShellAndWait(txt, 1, -1)
        Else
            MsgBox("The Windows Mobile synchronizer was not found." & CR & CR & "Please install again or contact support.", MsgBoxStyle.OkOnly, "PDACookbook - Missing File")
        End If
    End Sub

    ' Held by the module, so the named mutex stays open while the program runs.
    Private namedmutex As Threading.Mutex

    ''' <summary>
    ''' Creating the named mutex reports whether this process made it. The first instance gives up
    ''' ownership but keeps the object in namedmutex, so the name stays in use and later starts see
    ''' that it exists. A later instance shows a message and stops the whole program with End.
    ''' </summary>
    Public Sub check_single_instance()
        Dim IsSingleInstance As Boolean

        namedmutex = New Threading.Mutex(True, "QuareNo-PDACookbook", IsSingleInstance)
        If IsSingleInstance Then
            namedmutex.ReleaseMutex()
        Else
            MessageBox.Show("A previous instance of PDACookbook Plus is already running.")
            End
        End If
    End Sub

    ''' <summary>
    ''' Returns column 3 of the first row in table whose [Key] matches and whose status is not 2, or
    ''' "" when there is none. The command is disposed, but not the reader, only closed.
    ''' </summary>
    Public Function get_pref(ByVal table As String, ByVal key As String) As String
        Dim s As String, rs As New Data.OleDb.OleDbCommand, dt As Data.OleDb.OleDbDataReader

        rs.Connection = con
        rs.CommandText = "SELECT * FROM " & table & " WHERE [REC_STATUS]<>2 AND [Key]=?"
        rs.Parameters.AddWithValue("@key", If(key, ""))
        dt = rs.ExecuteReader
        If dt.HasRows Then
            dt.Read()
            s = dt.GetString(3)
        Else
            s = ""
        End If
        dt.Close()
        rs.Dispose()
        get_pref = s
    End Function

    ''' <summary>
    ''' Does nothing when oldval equals newval. Otherwise it inserts or updates the row for key,
    ''' choosing the REC_STATUS to write: 8 for a new row, 8 kept for a row already at 8, and 4 for
    ''' any other existing row. For example, an existing row at 0 is rewritten with status 4, and a
    ''' missing key is inserted with 8.
    ''' </summary>
    Public Sub save_pref(ByVal table As String, ByVal key As String, ByRef oldval As String, ByRef newval As String)
        Dim update As String, rs As Data.OleDb.OleDbCommand, dt As Data.OleDb.OleDbDataReader
        Dim recs As Integer, cmd As Data.OleDb.OleDbCommand, action As String, dbStatus As Short

        Try
            If oldval <> newval Then
                dbStatus = 8

                rs = New Data.OleDb.OleDbCommand
                rs.Connection = con
                rs.CommandText = "SELECT * FROM " & table & " WHERE [REC_STATUS]<>2 AND [Key]=?"
                rs.Parameters.AddWithValue("@key", If(key, ""))
                dt = rs.ExecuteReader
                If dt.HasRows Then
                    dt.Read()
                    action = "update"
                    dbStatus = dt.GetInt16(1)
                    If dbStatus <> 8 Then
                        dbStatus = 4
                    End If
                Else
                    action = "add"
                End If
                dt.Close()

                If action = "add" Then
                    ' REC_ID is always inserted as 0 and the status is spliced into the SQL as a
                    ' number; only the key and value are bound as parameters.
                    update = "INSERT INTO " & table & " (REC_ID,REC_STATUS,[Key],[PrefStr]) VALUES (0," & dbStatus & ",?,?)"
                Else
                    update = "UPDATE " & table & " SET REC_STATUS='" & dbStatus & "', [PrefStr]=? WHERE [Key]=?"
                End If

                cmd = New Data.OleDb.OleDbCommand(update, con)
                ' OleDb binds "?" placeholders by position, not by name, so the parameters are
                ' added in placeholder order: key then value for the INSERT, value then key for
                ' the UPDATE.
                If action = "add" Then
                    cmd.Parameters.AddWithValue("@key", If(key, ""))
                    cmd.Parameters.AddWithValue("@pref", If(newval, ""))
                Else
                    cmd.Parameters.AddWithValue("@pref", If(newval, ""))
                    cmd.Parameters.AddWithValue("@key", If(key, ""))
                End If
                recs = cmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            ShowError(ex, "save_pref")
        End Try
    End Sub

    ''' <summary>
    ''' Returns a title whose key, built by CreateKey, is not yet used in table, and also writes
    ''' that title back through the ByRef argument. First an existing "#" suffix is cut off when the
    ''' "#" sits within the last four characters: "Soup#3" becomes "Soup", while "A#Long title" is
    ''' kept. Then "#2", "#3" and so on are tried in turn, so with "Soup" and "Soup#2" taken it
    ''' returns "Soup#3". No REC_STATUS filter is applied, so rows marked 2 still count as taken,
    ''' and a Nothing title is returned unchanged.
    ''' </summary>
    Public Function CheckForDupe(ByRef tmpTitle As String, ByVal table As String) As String
        Dim k, orig_title As String, rs As Data.OleDb.OleDbCommand, IdxRs As Data.OleDb.OleDbDataReader, numdupes, x As Integer

        If Not tmpTitle Is Nothing Then
            x = InStr(tmpTitle, "#", CompareMethod.Text)
            If x > tmpTitle.Length - 5 And x > 0 Then
                tmpTitle = tmpTitle.Substring(0, x - 1)
            End If

            orig_title = tmpTitle
            k = CreateKey(tmpTitle)
            numdupes = 2

            rs = New Data.OleDb.OleDbCommand
            rs.Connection = con
            rs.CommandText = "SELECT * FROM " & table & " WHERE [Key]=?"
            rs.Parameters.AddWithValue("@key", k)
            IdxRs = rs.ExecuteReader
            While IdxRs.HasRows()
                tmpTitle = orig_title & "#" & Format(numdupes, "0")
                k = CreateKey(tmpTitle)
                numdupes += 1
                IdxRs.Close()
                rs.CommandText = "SELECT * FROM " & table & " WHERE [Key]=?"
                rs.Parameters(0).Value = k
                IdxRs = rs.ExecuteReader
            End While
            IdxRs.Close()
        End If

        CheckForDupe = tmpTitle
    End Function

    ''' <summary>
    ''' The handle argument is not read. Local paths have backslashes turned into forward slashes
    ''' before being passed to the opener.
    ''' </summary>
    Public Sub OpenWebSite(ByRef handle As Integer, ByRef webpage As String)
        Try
            ' The desktop's opener takes the page or file; an address without a scheme is a web address.
            System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo("xdg-open", """" & If(webpage.StartsWith("www."), "http://" & webpage, webpage.Replace("\", "/")) & """") With {.UseShellExecute = False})
        Catch ex As Exception
            ShowError(ex, "OpenWebSite")
        End Try
    End Sub

    ''' <summary>
    ''' Replaces every double quote and single quote with "?", one character per pass: all double
    ''' quotes first, then the single quotes. double_quote starts at 1 only to force the first pass,
    ''' and the loop ends on the first pass that finds neither character. For example, He said
    ''' "it's" becomes He said ?it?s?.
    ''' </summary>
    Public Function FixQuote(ByVal txt As String) As String
        Dim double_quote, single_quote, newlength As Integer
        Try
            double_quote = 1
            While double_quote <> 0 Or single_quote <> 0
                double_quote = InStr(txt, Chr(&H22))
                single_quote = InStr(txt, Chr(&H27))
                newlength = Len(txt)
                If double_quote <> 0 Then
                    txt = Left(txt, double_quote - 1) & "?" & Right(txt, newlength - double_quote)
                ElseIf single_quote <> 0 Then
                    txt = Left(txt, single_quote - 1) & "?" & Right(txt, newlength - single_quote)
                End If
            End While
            FixQuote = txt
        Catch ex As Exception
            ShowError(ex, "FixQuote")
            FixQuote = txt
        End Try
    End Function

    ''' <summary>
    ''' Returns the text between the first Tag found at or after start and the matching closing tag,
    ''' which is made by turning "&lt;" into "&lt;/". For Tag "&lt;name&gt;" and text "&lt;name&gt;A
    ''' &amp;amp; B&lt;/name&gt;" the result is "A &amp; B"; &amp;amp; is the only entity decoded.
    ''' Tag must be the exact opening text, and the comparison ignores case.
    ''' </summary>
    Public Function xml_strip(ByRef start As Short, ByRef Tag As String, ByRef xml_text As String) As String
        Dim tag_start, tag_end As Integer
        tag_start = InStr(start, xml_text, Tag, vbTextCompare)
        tag_end = InStr(tag_start, xml_text, Replace(Tag, "<", "</"), vbTextCompare)
        xml_strip = Replace(Mid(xml_text, tag_start + Len(Tag), tag_end - tag_start - Len(Tag)), "&amp;", "&")
    End Function

    Public Function LastFirst(ByRef name As String) As String
        ' Any runtime error is skipped, and the function then returns whatever was assigned,
        ' possibly nothing.
        On Error Resume Next

        'Takes names in the form "First Middle Last" and converts them to the form "Last, First Middle"
        If Len(name) > 2 And InStr(1, name, " ") > 0 Then
            ' Splits at the last space, so "Mary Ann Smith" becomes "Smith, Mary Ann", while a
            ' trailing space, as in "John ", gives ", John".
            Dim pos = InStrRev(name, " ")
            LastFirst = Right(name, Len(name) - pos) & ", " & Left(name, pos - 1)
        Else
            LastFirst = name
        End If

    End Function

    ''' <summary>
    ''' Returns one bold label and a tab-indented value as RTF, or "" when the value is empty. fld
    ''' is ByRef, so the caller's variable also receives the escaped text.
    ''' </summary>
    Public Function rtf_field(ByRef lbl As String, ByRef fld As String) As String
        If fld <> "" Then
            ' Backslashes and braces are escaped because they start control words and open and
            ' close groups in RTF.
            fld = Replace(fld, "\", "\\")
            fld = Replace(fld, "}", "\}")
            fld = Replace(fld, "{", "\{")
            ' Each CRLF becomes an RTF line break plus a tab, so continuation lines line up under
            ' the first line of the value.
            fld = Replace(fld, CR, "\line\tab ")
            Return "\b " & lbl & ":\b0\tab " & fld & "\line"
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Busy-waits for sngDelay seconds while pumping messages. Timer counts seconds since midnight,
    ''' so when it drops below the start the finish time is moved back one day: start 86390 with a
    ''' delay of 20 gives a finish of 86410, and after midnight it becomes 10.
    ''' </summary>
    Public Sub subDelay(ByRef sngDelay As Integer)
        Dim sngStart As Double
        Dim sngFinish As Double
        Dim sngElapsed As Double

        sngStart = DateAndTime.Timer
        sngFinish = sngStart + sngDelay

        Do
            sngElapsed = DateAndTime.Timer
            If sngElapsed < sngStart Then
                sngFinish = sngStart + sngDelay - 24 * 60 * 60
            End If
            Application.DoEvents()
        Loop Until sngElapsed >= sngFinish
    End Sub

    ''' <summary>
    ''' Shifts each character code up by 50 plus its one-based position: "00" becomes characters 99
    ''' and 100. date_decode undoes this exactly.
    ''' </summary>
    Public Function date_encode(ByRef dt As String) As String
        Dim y As String = "", x As Integer
        For x = 1 To Len(dt)
            y = y & Chr((Asc(Mid(dt, x, 1)) + 50 + x))
        Next
        Return (y)
    End Function

    ''' <summary>
    ''' Subtracts the same 50-plus-position shift that date_encode adds; an empty string returns ""
    ''' without looping.
    ''' </summary>
    Public Function date_decode(ByRef dt As String) As String
        Dim y As String = "", x As Integer
        If dt.Length > 0 Then
            For x = 1 To dt.Length
                y = y & Chr((Asc(Mid(dt, x, 1)) - 50 - x))
            Next
        End If
        Return (y)
    End Function

    ''' <summary>
    ''' Builds one report with the routine name, exception type, message, stack trace and support
    ''' text. It writes the report to the error log through LogError before showing it, so the log
    ''' holds it even if the message box is never dismissed.
    ''' </summary>
    Public Sub ShowError(ByRef MyError As Exception, ByRef MyFunction As String)
        Dim line As String = New String("-"c, 50)
        line = CrLf & line & CrLf
        Dim str As New System.Text.StringBuilder
        str.Append("Error in: " & MyFunction)
        str.Append(line)
        str.Append("Exception Type")
        str.Append(line)
        str.Append(MyError.GetType.ToString & CrLf & CrLf)
        str.Append("Message")
        str.Append(line)
        str.Append(MyError.Message & CrLf & CrLf)
        str.Append("Stack Trace")
        str.Append(line)
        str.Append(MyError.StackTrace)
        str.Append(CrLf & CrLf & _
                    "If you continue to get this error, check online for support at:" & CrLf & _
                    "http://" & website & CrLf & CrLf & _
                    "If a solution cannot be found online, then e-mail tech support at:" & CrLf & _
                    support_email & ".")
        str.Append(CrLf & CrLf & "When you contact support, please attach and send this file:" & CrLf & _
                    dataPath & "errorlog.txt")
        LogError(str.ToString)
        MessageBox.Show(str.ToString, "Error Exception Occurred")
    End Sub

    Public Sub LogError(ByVal message As String)

        ' Trace starts with one default listener, so fewer than two means the file listener has
        ' not been added yet. The first error of a run therefore recreates errorlog.txt, emptying
        ' any earlier log, and writes the header; later errors in the same run are appended.
        If System.Diagnostics.Trace.Listeners.Count < 2 Then
            Dim fs As IO.FileStream = IO.File.Create(dataPath & "errorlog.txt")
            ' Note: The constructor below is overloaded to accept many different
            ' input parameters, such as strings, streams, and file names.
            Dim listener As New System.Diagnostics.TextWriterTraceListener(fs)

            ' Set the AutoFlush property of Trace to true so that
            '   the output file is written to for each Trace condition that is
            '   encountered.
            System.Diagnostics.Trace.AutoFlush = True

            ' Add the new listener to the Listeners collection.
            System.Diagnostics.Trace.Listeners.Add(listener)

            System.Diagnostics.Trace.WriteLine("Application: PDACookbook Plus" & vbCrLf)
            If registered = True Then
                System.Diagnostics.Trace.WriteLine("User ID: " & regName)
                System.Diagnostics.Trace.WriteLine("Registration Code: " & vbCrLf)
            Else
                System.Diagnostics.Trace.WriteLine("** UNREGISTERED COPY **" & vbCrLf)
            End If
            System.Diagnostics.Trace.WriteLine("Version: 6.5.0" & vbCrLf)
            System.Diagnostics.Trace.WriteLine("Platform: " & InstallType & vbCrLf)
            System.Diagnostics.Trace.WriteLine("Data Path: " & dataPath & vbCrLf)
            System.Diagnostics.Trace.WriteLine("Program Path: " & AppPath)
        End If

        ' Write a date (header) for each error message

        System.Diagnostics.Trace.WriteLine(vbCrLf & vbCrLf & "Error Date: " & Format(Now, "MMM-dd-yyyy") & "  " & Format(Now, "HH:mm"))


        ' Write a Trace condition to the Error output log.
        System.Diagnostics.Trace.WriteLine("Error Information:")
        System.Diagnostics.Trace.WriteLine(message)
    End Sub

    Public Sub show_trial_info()
        frmNag.ShowDialog()

    End Sub

    Public Sub save_reg_code(ByVal userIDstr As String, ByVal fRegCode As String, ByVal table As String)
        Dim recs As Integer = 0, rs As Data.OleDb.OleDbCommand, dt As Data.OleDb.OleDbDataReader, DbState As String

        rs = New Data.OleDb.OleDbCommand
        rs.Connection = con
        rs.CommandText = "SELECT * FROM " & table & " WHERE REC_STATUS <> 2"
        dt = rs.ExecuteReader
        If dt.HasRows Then
            dt.Close()
            If InstallType = "Win" = False Then
                rs.CommandText = "DELETE FROM " & table & " WHERE [REC_STATUS]=8"
                recs = rs.ExecuteNonQuery()
                rs.CommandText = "UPDATE " & table & " SET [REC_STATUS]=2"
                recs = rs.ExecuteNonQuery()
            Else
                rs.CommandText = "DELETE FROM " & table
                recs = rs.ExecuteNonQuery()
            End If
        Else
            dt.Close()
        End If

        DbState = "8"
        If InstallType = "Win" Then
            DbState = "0"
        End If
        rs.CommandText = "INSERT INTO " & table & " (REC_ID,REC_STATUS,[Key],[UserName]) VALUES (0," & DbState & ",?,?)"
        rs.Parameters.AddWithValue("@key", If(fRegCode, ""))
        rs.Parameters.AddWithValue("@user", If(userIDstr, ""))
        recs = rs.ExecuteNonQuery()
    End Sub

    Public Sub save_password(ByVal table As String, ByVal password As String)
        save_pref(table, "password", "oldval", password)
    End Sub

    Public Function count_records(ByVal table As String) As Integer
        Dim cmd As New Data.OleDb.OleDbCommand, num As Integer

        cmd.Connection = con
        cmd.CommandText = "Select Count(*) As TotalRecs FROM " & table
        num = cmd.ExecuteScalar
        cmd.Dispose()
        count_records = num
    End Function

    Public Sub SaveFormPosition(ByRef f As Form)
        Dim win_state As String = "normal"

        If f.WindowState = FormWindowState.Maximized Then
            win_state = "max"
        End If

        result = WriteINI("Form", "Left", Format(f.Left, ""), INIfile)
        result = WriteINI("Form", "Top", Format(f.Top, ""), INIfile)
        result = WriteINI("Form", "Width", Format(f.Width, ""), INIfile)
        result = WriteINI("Form", "Height", Format(f.Height, ""), INIfile)
        result = WriteINI("Form", "State", win_state, INIfile)
    End Sub

    ''' <summary>
    ''' Applies the size, position and state saved by SaveFormPosition, but only when a state entry
    ''' exists, so a first run keeps the designer layout. Left or Top below -10 is reset to 0: -8 is
    ''' kept, -20 becomes 0. The INI strings are converted to integers when assigned, so non-numeric
    ''' text throws.
    ''' </summary>
    Public Sub RestoreFormPosition(ByRef f As Form)
        Dim win_state As String

        win_state = ReadINI("Form", "State", "", INIfile)
        If win_state <> "" Then
            ' Manual, or the designer's CenterScreen moves the form again as it is shown.
            f.StartPosition = FormStartPosition.Manual
            f.Left = ReadINI("Form", "Left", "0", INIfile)
            If f.Left < -10 Then
                f.Left = 0
            End If
            f.Top = ReadINI("Form", "Top", "0", INIfile)
            If f.Top < -10 Then
                f.Top = 0
            End If
            f.Width = ReadINI("Form", "Width", "800", INIfile)
            f.Height = ReadINI("Form", "Height", "600", INIfile)

            If win_state = "max" Then
                f.WindowState = FormWindowState.Maximized
            Else
                f.WindowState = FormWindowState.Normal
            End If
        End If
    End Sub

    ''' <summary>
    ''' The 255-character buffer limits values to 254 characters, and the returned length cuts off
    ''' the unused null padding. A missing key yields default_val through the API call, and any
    ''' exception also returns it.
    ''' </summary>
    Public Function ReadINI(ByRef AppTitle As String, ByRef KeyTitle As String, ByRef default_val As String, ByRef Filename As String) As String
        Dim Tmp As String, Length As Integer
        Try
            Tmp = New String(vbNullChar, 255)
            Length = GetPrivateProfileString(AppTitle, KeyTitle, default_val, Tmp, Len(Tmp), Filename)
            ReadINI = Tmp.Substring(0, Length)
        Catch ex As Exception
            ShowError(ex, "ReadINI")
            ReadINI = default_val
        End Try
    End Function

    ''' <summary>
    ''' The API call returns nonzero on success. Any value other than 1 shows a generic message, and
    ''' an exception returns 0, the function's default value.
    ''' </summary>
    Public Function WriteINI(ByRef AppTitle As String, ByRef KeyTitle As String, ByRef Entry As String, ByRef Filename As String) As Short
        Dim ret As Short
        Try
            ret = WritePrivateProfileString(AppTitle, KeyTitle, Entry, Filename)
            If ret <> 1 Then
                MsgBox("An error occurred while writing to the ini file.")
            End If
            WriteINI = ret
        Catch ex As Exception
            ShowError(ex, "WriteINI")
        End Try
    End Function

    ''' <summary>
    ''' Sets registered when Code matches calc_code of the ID under one of several transforms: the
    ''' ID as given, trimmed, trimmed and upper-cased, trimmed and lower-cased, and finally a fixed
    ''' string. IDs longer than 10 characters are reduced to their first five and last five
    ''' characters, so "ABCDEFGHIJKL" is checked as "ABCDEHIJKL". Both sides are formatted as five
    ''' digits before comparing, and a Code that is not positive is never checked.
    ''' </summary>
    Public Sub check_reg_code(ByRef ID As String, ByRef Code As String)
        Dim newID, codeStr As String, rkSubKey As RegistryKey

        registered = False
        If CInt(Val(Code)) > 0 Then

            'First, try original ID without modification
            newID = ID
            If Len(newID) > 10 Then
                newID = Left(newID, 5) & Right(newID, 5)
            End If
            codeStr = Format(calc_code(newID), "00000")
            If Format(calc_code(newID), "00000") = Format(CInt(Code), "00000") Then
                registered = True
            Else
                'Next, try original ID after trimming (should handle older registration codes)
                newID = Trim(ID)
                If Len(newID) > 10 Then
                    newID = Left(newID, 5) & Right(newID, 5)
                End If
                If Format(calc_code(newID), "00000") = Format(CInt(Code), "00000") Then
                    registered = True
                Else
                    'Next, try original ID after trimming
                    'and converted to upper case (should handle PDACookbook 1.9 registration codes)
                    codeStr = UCase(newID)
                    If Format(calc_code(codeStr), "00000") = Format(CInt(Code), "00000") Then
                        registered = True
                    Else
                        'Next, try original ID after trimming
                        'and converted to lower case (should handle PDACookbook 2.1 registration codes)
                        codeStr = LCase(newID)
                        If Format(calc_code(codeStr), "00000") = Format(CInt(Code), "00000") Then
                            registered = True
                        Else
                            'Next, try the Palm OS 4.X registration code
                            '   (effectively making it worldwide)

                            codeStr = "GaldeRia"
                            If Format(calc_code(codeStr), "00000") = Format(CInt(Code), "00000") Then
                                registered = True
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' On success the trial stamp Parameter1 is cleared and option_e is set to "0", undoing
        ' what check_exp_date writes when a trial expires, and the register and purchase menus are
        ' hidden.
        If registered = True Then
            'success!
            regName = ID
            regCode = Code
            MainForm.mnuRegister.Visible = False
            MainForm.mnuPurchase.Visible = False
            result = WriteINI("Main", "Parameter1", "", INIfile)
            rkSubKey = Registry.CurrentUser.CreateSubKey("Software\QuareNo\PDACookbook")
            If rkSubKey IsNot Nothing Then
                rkSubKey.SetValue("option_e", "0")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs only for unregistered copies. With no stored trial date it stamps one 14 days ahead
    ''' using fixed month lengths, ignoring leap years, and stores it encoded. With a stored date it
    ''' compares the month and day with today, and if the trial has expired it records option_e "1"
    ''' and opens the registration dialog.
    ''' </summary>
    Public Sub check_exp_date()
        Dim months() As Integer, expire_in, CurrentMonth, CurrentYear As Integer, rkSubKey As RegistryKey
        If Not registered Then
            fExpDate = date_decode(ReadINI("Main", "Parameter1", "", INIfile))
            If fExpDate = "" Then
                months = New Integer() {31, 28, 31, 30, 31, 30, 31, 31, 30, 31, 30, 31}
                'give them 14 days of use
                expire_in = DateAndTime.Day(Now) + 14
                If expire_in > months(Month(Now) - 1) Then
                    CurrentMonth = Month(Now) + 1
                    expire_in = expire_in - months(Month(Now) - 1)
                Else
                    CurrentMonth = Month(Now)
                End If
                CurrentYear = Year(Now)
                If CurrentMonth = 13 Then
                    CurrentMonth = 1
                    CurrentYear += 1
                End If
                fExpDate = Format(CurrentMonth, "00") & "/" & Format(expire_in, "00") & "/" & Format(CurrentYear, "0000")
                result = WriteINI("Main", "Parameter1", date_encode(fExpDate), INIfile)
            Else
                ' Parses the month before the first "/" and the day between the two slashes; the
                ' year is not compared.
                CurrentMonth = Val(Left(fExpDate, InStr(fExpDate, "/") - 1))
                expire_in = Val(Mid(fExpDate, InStr(fExpDate, "/") + 1, InStrRev(fExpDate, "/") - InStr(fExpDate, "/")))
                expired = 1 'assume they have expired
                ' Counts as not expired when the stored month is the current month and its day is
                ' today or later, or when the stored month is the next month, including month 1
                ' seen from month 12, and its day is today or earlier.
                If CurrentMonth = Month(Now) And expire_in >= DateAndTime.Day(Now) Then
                    expired = 0
                ElseIf CurrentMonth > 1 And CurrentMonth = Month(Now) + 1 And expire_in <= DateAndTime.Day(Now) Then
                    expired = 0
                ElseIf CurrentMonth = 1 And Month(Now) = 12 And expire_in <= DateAndTime.Day(Now) Then
                    expired = 0
                End If
                If expired = 1 Then
                    rkSubKey = Registry.CurrentUser.CreateSubKey("Software\QuareNo\PDACookbook")
                    If rkSubKey IsNot Nothing Then
                        rkSubKey.SetValue("option_e", "1")
                    End If
                    frmSplash.Hide()
                    result = MsgBox("PDACookbook Plus trial period exceeded." & CR & CR & "Please visit www.quareno.example to purchase." & CR & CR & "After purchasing, enter the registration code provided" & CR & "to unlock the full version.", MsgBoxStyle.OkOnly, "PDACookbook Plus - Expired")
                    frmRegister.ShowDialog()
                End If
            End If

            ' Checked again because the registration dialog opened above may have set registered;
            ' only a copy still unregistered gets the evaluation title.
            If Not registered Then
                MainForm.Text = "PDACookbook Plus - PC Companion (Evaluation Version)"
            End If
        End If
    End Sub
End Module

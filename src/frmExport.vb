' Exports recipes to a text file in one of three formats chosen by option buttons: Meal-Master,
' MasterCook, or a comma-separated "live" layout that also packs recipe pictures into numbered zip
' files. cmdExport_Click opens the output with FreeFile and FileOpen, saves the chosen file, type
' and range to the INI file, then runs a query and calls doExport once for each row read. doExport
' takes no arguments: it reads the current row of the shared reader RS and writes through the
' shared file number lngFilenum, so both must be set up first. The Load handler restores the saved
' settings, and cmdGetDir_Click sets the target file name.
Option Strict Off
Option Explicit On


Friend Class frmExport
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared with doExport, which reads whatever row this reader is on; cmdExport_Click must call
    ''' Read before each doExport call.
    ''' </summary>
    Private RS As OleDb.OleDbDataReader
    Dim CurrentRow As String
    Dim FName As String
    Dim X As Integer
    ''' <summary>
    ''' File number from FreeFile, opened for output in cmdExport_Click; every PrintLine in doExport
    ''' writes to it.
    ''' </summary>
    Dim lngFilenum As Integer
    Dim RowNum As Integer
    Dim I As Integer
    Dim NewLine As String
    Dim EntryParts() As String
    Dim c As Integer
    Dim tmpInstructions As String
    Dim tmpInstructions2 As String
    Dim ArrayEntries() As String
    Dim NutrString As String
    Dim strCategories As String
    Dim liveFilename As String
    Dim strFilename2 As String
    ''' <summary>
    ''' Used only for the live format: created as "-img1.zip" before the rows are read, filled by
    ''' doExport, and replaced by the next numbered zip when it grows too large.
    ''' </summary>
    Dim zipFile As C1.C1Zip.C1ZipFile = New C1.C1Zip.C1ZipFile

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    Private Sub doExport()
        Dim thumb, output As System.Drawing.Bitmap
        Dim widthLimit, heightLimit As Double
        Dim ratio As Double
        Dim g As System.Drawing.Graphics
        Dim newWidth, newHeight As Integer
        Const MaxEntrySize As Integer = 209
        Dim fn2, ext As String
        Dim strFilename As String
        Dim p As Integer
        Try
            ' Column 4 holds categories separated by "~". For Meal-Master and MasterCook,
            ' "Bread~Meat~" becomes "Bread, Meat". The live format keeps the "~" separators
            ' because its renaming below matches names followed by "~".
            strCategories = RS.Item(4)
            If Not optLive.Checked Then
                If strCategories IsNot DBNull.Value And strCategories IsNot Nothing And strCategories <> "" Then
                    strCategories = Replace(strCategories, "~", ", ", , , CompareMethod.Text)
                    If strCategories.EndsWith(", ") Then strCategories = strCategories.Substring(0, strCategories.Length - 2)
                End If
            End If

            'Expanded Nutrition export per serving amounts
            Call FillLists()
            If optLive.Checked = False Then
                NutrString = "Per Serving (excluding unknown items): "
                ' Column 8 holds nutrition entries separated by "~", each split on "|". The loop
                ' stops at UBound - 1, so the piece after the last "~" is skipped, and entries of
                ' three characters or fewer are ignored. Part 0 and part 1 are joined directly,
                ' part 2 follows after a space, and "; " ends each entry.
                ArrayEntries = Split(RS.Item(8), "~", , CompareMethod.Text)
                For X = 0 To UBound(ArrayEntries) - 1
                    If ArrayEntries(X).Length > 3 Then
                        EntryParts = Split(ArrayEntries(X), "|")
                        NutrString &= EntryParts(0)
                        If UBound(EntryParts) > 0 Then NutrString &= EntryParts(1)
                        If UBound(EntryParts) > 1 Then NutrString &= " " & EntryParts(2)
                        NutrString &= "; "
                    End If
                Next
                ' Puts the fat calories in brackets, so "Fat; 10 calories from fat; " becomes "Fat
                ' (10 calories from fat); ".
                If InStr(1, NutrString, "calories from fat") > 0 Then
                    NutrString = Replace(NutrString, "calories from fat;", "calories from fat);")
                    NutrString = Replace(NutrString, "Fat; ", "Fat (")
                End If
                ' The trailing "; " after the last entry is replaced by a full stop.
                If NutrString.EndsWith("; ") Then
                    NutrString = NutrString.Substring(0, NutrString.Length - 2) & "."
                End If
            Else
                ' The live format writes the nutrition column unchanged.
                NutrString = RS.Item(8)
            End If

            'Meal-Master export
            If optMealMaster.Checked = True Then
                NewLine = "---------- Export to Meal-Master from PDACookbook" & CR
                PrintLine(lngFilenum, NewLine)

                NewLine = Space(6) & "Title: " & RS.Item(3)
                PrintLine(lngFilenum, NewLine)

                'Categories
                NewLine = " Categories: " & strCategories
                PrintLine(lngFilenum, NewLine)

                'Yield
                NewLine = Space(6) & "Yield: " & RS.Item(5) & " servings" & CR
                PrintLine(lngFilenum, NewLine)

                ' Column 6 holds the ingredients, "~"-separated, with fields amount|unit|text. As
                ' with the nutrition list, the piece after the last "~" is not read.
                ArrayEntries = Split(RS.Item(6), "~", , CompareMethod.Text)
                For X = 0 To UBound(ArrayEntries) - 1
                    If ArrayEntries(X).Length > 3 Then
                        ' An entry with no separators gets them, so the Split below always yields
                        ' indexes 0 to 2. Other entries must already contain two "|".
                        If InStr(ArrayEntries(X), "|") = 0 Then
                            ArrayEntries(X) = "||" & ArrayEntries(X)
                        End If
                        EntryParts = Split(ArrayEntries(X), "|")
                        ' Meal-Master columns are a right-aligned amount of 7 characters and a
                        ' unit of 2. Long text is cut at its last space within 28 characters and
                        ' continues on a line of 11 spaces, which is 7+1+2+1, and "-".
                        EntryParts(0) = EntryParts(0).PadLeft(7)
                        EntryParts(1) = EntryParts(1).PadRight(2).Substring(0, 2)
                        If EntryParts(2).Length > 28 Then
                            ' Worked example: for a 40-character text whose last space at or
                            ' before position 29 is at 25, the first line keeps 24 characters and
                            ' the rest, trimmed, goes on the continuation line. If there is no
                            ' such space, c becomes 29 and the cut falls after 28 characters.
                            c = InStrRev(EntryParts(2), " ", 29)
                            If c = 0 Then c = 29
                            EntryParts(2) = EntryParts(2).Substring(0, c - 1) & CR & Space(11) & "-" & Trim(Mid(EntryParts(2), c))
                        End If
                        ' A section line, "||---NAME---", is written as Meal-Master's "-----NAME-----".
                        If ArrayEntries(X).StartsWith("||---") Then
                            PrintLine(lngFilenum, "--" & EntryParts(2) & "--")
                        Else
                            PrintLine(lngFilenum, EntryParts(0) & " " & EntryParts(1) & " " & EntryParts(2))
                        End If
                    End If
                Next
                PrintLine(lngFilenum)

                ' The instructions come from column 7, followed by rating (column 9) and source
                ' (column 10). Nutrition is added only when column 8 is not empty.
                tmpInstructions = RS.Item(7)

                tmpInstructions &= CR & "  Rating: " & RS.Item(9)
                tmpInstructions &= CR & "  Source: " & RS.Item(10)

                If Not RS.Item(8) = "" Then tmpInstructions &= CR & CR & NutrString

                'Format lines to 75 characters each
                If tmpInstructions.Length > 75 Then
                    tmpInstructions2 = tmpInstructions.Substring(0, 75)
                Else
                    tmpInstructions2 = tmpInstructions
                End If
                NewLine = ""
                ' Each pass looks at the next 75 characters at most and cuts after the last space
                ' in that window. The whole window is taken when it has no space or is under 60
                ' characters long. Example: for 100 characters with the last space of the first
                ' window at 70, line one is 70 characters including the space, and the 30 left
                ' form line two. Every line is indented by two spaces.
                Do While tmpInstructions2.Length > 0
                    c = InStrRev(tmpInstructions2, " ")
                    If c = 0 Or tmpInstructions2.Length < 60 Then c = tmpInstructions2.Length
                    tmpInstructions2 = tmpInstructions.Substring(0, c)

                    NewLine &= "  " & tmpInstructions2 & CR
                    tmpInstructions = Mid(tmpInstructions, c + 1)
                    If tmpInstructions.Length > 75 Then
                        tmpInstructions2 = tmpInstructions.Substring(0, 75)
                    Else
                        tmpInstructions2 = tmpInstructions
                    End If
                Loop
                PrintLine(lngFilenum, NewLine)

                NewLine = "-----" & CR
                PrintLine(lngFilenum, NewLine)
                'MasterCook Export
            ElseIf optMasterCook.Checked = True Then
                NewLine = "* Exported from MasterCook *" & CR
                PrintLine(lngFilenum, NewLine)

                ' Centres the title on 75 columns. A 20-character title gives 55 / 2 = 27.5, which
                ' CInt rounds to 28 spaces. A title longer than 75 gives a negative count, which
                ' Space rejects, so the exception goes to the Catch and the rest of that recipe is
                ' not written.
                NewLine = Space(CInt((75 - Len(RS.Item(3))) / 2)) & RS.Item(3)
                PrintLine(lngFilenum, NewLine)

                tmpInstructions = RS.Item(7)

                tmpInstructions &= CR & "  Rating: " & RS.Item(9)

                If Not RS.Item(8) = "" Then
                    ' MasterCook has no separate nutrition block. The summary is inserted before
                    ' "Exchanges: " only when the instructions already contain that text;
                    ' otherwise it is not written.
                    If InStr(1, tmpInstructions, "Exchanges: ") > 0 Then tmpInstructions = Replace(tmpInstructions, "Exchanges: ", NutrString & "  Exchanges: ")
                End If

                NewLine = CR & "Recipe By     : " & RS.Item(10)
                PrintLine(lngFilenum, NewLine)

                NewLine = "Serving Size  : " & RS.Item(5)
                PrintLine(lngFilenum, NewLine)

                NewLine = "Categories    : " & Replace(strCategories, ", ", "     ") & CR
                PrintLine(lngFilenum, NewLine)

                NewLine = "  Amount  Measure       Ingredient -- Preparation Method"
                PrintLine(lngFilenum, NewLine)

                NewLine = "--------  ------------  --------------------------------"
                PrintLine(lngFilenum, NewLine)

                ArrayEntries = Split(RS.Item(6), "~", , CompareMethod.Text)
                For X = 0 To UBound(ArrayEntries) - 1
                    If Len(ArrayEntries(X)) > 3 Then
                        If InStr(ArrayEntries(X), "|") = 0 Then
                            ArrayEntries(X) = "||" & ArrayEntries(X)
                        End If
                        EntryParts = Split(ArrayEntries(X), "|")
                        ' The widths 8 and 12 match the dashes in the header line above. A measure
                        ' longer than 12 characters is not cut, so it pushes the ingredient text
                        ' to the right.
                        EntryParts(0) = EntryParts(0).PadLeft(8)
                        EntryParts(1) = EntryParts(1).PadRight(12)
                        PrintLine(lngFilenum, EntryParts(0) & "  " & EntryParts(1) & "  " & EntryParts(2))
                    End If
                Next

                PrintLine(lngFilenum)

                PrintLine(lngFilenum, tmpInstructions)

                NewLine = CR & "                   - - - - - - - - - - - - - - - - - -" & CR
                PrintLine(lngFilenum, NewLine)
            Else


                ' One line per recipe: the literal "recipes" and then quoted fields for title,
                ' rating, servings, column 12, categories, ingredients, instructions, nutrition,
                ' source and picture name. Every field ends with a comma. Quotes are removed from
                ' most fields, but ingredients and instructions escape them as \" and instructions
                ' turn CRLF into \n.
                NewLine = "recipes,""" & Replace(RS.Item(3), """", "") & ""","

                NewLine &= """" & Replace(RS.Item(9), """", "") & ""","

                NewLine &= """" & Replace(RS.Item(5), """", "") & ""","

                NewLine &= """" & Replace(RS.Item(12), """", "") & ""","

                ' Each rename matches only a name followed by "~", which is why the live format
                ' keeps the separators from column 4.
                strCategories = Replace(strCategories, "Bread~", "Breads~")
                strCategories = Replace(strCategories, "Cakes/choc.~", "Cakes/Chocolate~")
                strCategories = Replace(strCategories, "Eggs and Cheese~", "Cheese/Eggs~")
                strCategories = Replace(strCategories, "Fish/sea~", "Fish/Seafood~")
                strCategories = Replace(strCategories, "Freezing and Canning~", "Freezing/Canning~")
                strCategories = Replace(strCategories, "India~", "Indian~")
                strCategories = Replace(strCategories, "Main Dish~", "Main Course~")
                strCategories = Replace(strCategories, "Meat~", "Meats~")
                strCategories = Replace(strCategories, "Spices/etc.~", "Spices~")

                NewLine &= """" & Replace(strCategories, """", "") & ""","

                NewLine &= """" & Replace(RS.Item(6), """", "\""") & ""","

                NewLine &= """" & Replace(Replace(RS.Item(7), vbCrLf, "\n"), """", "\""") & ""","

                NewLine &= """" & Replace(NutrString, """", "") & ""","

                NewLine &= """" & Replace(RS.Item(10), """", "") & ""","

                ' Column 13 names a picture in the graphics folder under dataPath. If no such file
                ' exists, the picture field is written empty and nothing is zipped.
                strFilename2 = RS.Item(13)
                If strFilename2 <> "" Then
                    If My.Computer.FileSystem.FileExists(dataPath & "graphics\" & strFilename2) Then
                        strFilename = strFilename2
                        'Resize any graphic > 300 pixels in either direction
                        thumb = New Bitmap((dataPath & "graphics\" & strFilename2).Replace("\", "/"))
                        ' ratio scales the larger side down to 300. For 1200x600, the limits are 4
                        ' and 2 and ratio is 0.25, giving 300x150. A picture with both sides at
                        ' most 300 gets a ratio of 1 or more and is zipped unchanged.
                        widthLimit = thumb.Width / 300
                        heightLimit = thumb.Height / 300
                        If widthLimit > heightLimit Then
                            ratio = 1 / widthLimit
                        Else
                            ratio = 1 / heightLimit
                        End If
                        If ratio < 1 Then
                            newWidth = CInt(thumb.Width * ratio)
                            newHeight = CInt(thumb.Height * ratio)
                            output = New Bitmap(newWidth, newHeight)
                            g = System.Drawing.Graphics.FromImage(output)
                            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                            g.DrawImage(thumb, New Rectangle(0, 0, newWidth, newHeight), New Rectangle(0, 0, thumb.Width, thumb.Height), GraphicsUnit.Pixel)
                            ' Every shrunk picture is saved under this same name, and the zip
                            ' entry below reads from it.
                            strFilename = "live-resized.jpg"
                            output.Save((dataPath & "graphics\" & strFilename).Replace("\", "/"), System.Drawing.Imaging.ImageFormat.Jpeg)
                            g.Dispose()
                            output.Dispose()
                        End If
                        thumb.Dispose()
                        ' The zip entry name and the CSV column share this name: lowercase, no
                        ' spaces, and a ".jpg" extension for a shrunk photo, which is saved as JPEG.
                        strFilename2 = strFilename2.ToLower.Replace(" ", "")
                        ext = System.IO.Path.GetExtension(strFilename2)
                        If ext <> ".jpg" And ratio < 1 Then strFilename2 = strFilename2.Replace(ext, ".jpg")
                        zipFile.Entries.Add(dataPath & "graphics\" & strFilename, strFilename2)
                        ' The check comes after the add, so a zip is closed once it holds 210
                        ' entries. The digit just before ".zip" is read and incremented, so
                        ' "name-img1.zip" is followed by "name-img2.zip".
                        If zipFile.Entries.Count > MaxEntrySize Then
                            p = CInt(Val(Mid(zipFile.FileName, zipFile.FileName.Length - 4, 1))) + 1
                            fn2 = Mid(zipFile.FileName, 1, zipFile.FileName.Length - 5) & Format(p, "#") & ".zip"
                            zipFile.Close()
                            zipFile.Create(fn2)
                        End If
                    Else
                        strFilename2 = ""
                    End If
                End If
                NewLine &= """" & strFilename2 & ""","

                PrintLine(lngFilenum, NewLine)

            End If

            ' DoEvents lets the counter label repaint while the export loop keeps the UI thread
            ' busy.
            RowNum = RowNum + 1
            lblNum.Text = Str(RowNum)
            Application.DoEvents()
        Catch ex As Exception
            ShowError(ex, "doExport")
        End Try
    End Sub

    Private Sub cmdExport_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdExport.Click
        Try
            Dim strTemp As String

            ' The label still shows its placeholder text until cmdGetDir_Click sets a file name.
            If lblFilename.Text = "No Filename Selected" Then
                I = MsgBox("Please select a filename", MsgBoxStyle.OkOnly, "File Not Selected")
                Exit Sub
            End If

            'Check if filename already exists.
            If My.Computer.FileSystem.FileExists(lblFilename.Text) Then
                I = MsgBox("The filename already exists.  Would you like to overwrite the current file?", MsgBoxStyle.YesNo, "File Exists")
                If I = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            lngFilenum = FreeFile()

            ' OpenMode.Output creates the file or replaces its contents, which is why the
            ' overwrite question comes first.
            FileOpen(lngFilenum, lblFilename.Text, OpenMode.Output)

            'Save variable to file
            result = WriteINI("Main", "ExportFile", lblFilename.Text, INIfile)

            If optMealMaster.Checked Then
                result = WriteINI("Main", "ExportType", "mealmaster", INIfile)
            ElseIf optMasterCook.Checked Then
                result = WriteINI("Main", "ExportType", "mastercook", INIfile)
            Else
                result = WriteINI("Main", "ExportType", "live", INIfile)
                ' The header names the picture zips after the export file name minus its last four
                ' characters, matching the names created below and in doExport.
                PrintLine(lngFilenum, "** Exported for PDACookbook LIVE! -- " & lblFilename.Text & " on " & Format(Now, "MMM d, yyyy") & " -- Graphics ZIP Files: " & Mid(lblFilename.Text, 1, lblFilename.Text.Length - 4) & "-img#.zip **")
            End If

            If optExportAll.Checked Then
                result = WriteINI("Main", "ExportRange", "all", INIfile)
            Else
                result = WriteINI("Main", "ExportRange", "selected", INIfile)
            End If

            lblExported.Visible = True
            lblNum.Visible = True
            RowNum = 0

            'PDACookbook LIVE
            If optLive.Checked Then
                'Start writing graphic files
                zipFile.Create(Mid(lblFilename.Text, 1, lblFilename.Text.Length - 4) & "-img1.zip")
            End If

            If optExportAll.Checked Then
                ' Criteria is appended after the status filter, and SearchSort gives the ORDER BY;
                ' with no criteria the order falls back to [Key] ascending. Rows with REC_STATUS 2
                ' are never exported.
                If Criteria = "" Then SearchSort = "[Key] ASC"
                cmd.CommandText = "SELECT * FROM PDACookbookRecipes WHERE REC_STATUS <> 2 " & Criteria & " ORDER BY " & SearchSort
                RS = cmd.ExecuteReader
                If RS.HasRows Then
                    Do While RS.Read
                        doExport()
                    Loop
                End If
                RS.Close()
            Else
                ' The loop starts at row 1 and reads each selected row's key from column 4. It
                ' reuses the shared field I, which also holds MsgBox results above. Parameters are
                ' cleared before each query and after it so that the key does not carry over to
                ' the next query.
                For I = 1 To MainForm.gridRecipes.Rows.Count - 1
                    If MainForm.gridRecipes.Rows(I).Selected Then
                        cmd.CommandText = "SELECT * FROM PDACookbookRecipes WHERE REC_STATUS <> 2 AND [Key]=?"
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@Key", CStr(MainForm.gridRecipes.GetData(I, 4)))
                        RS = cmd.ExecuteReader
                        If RS.HasRows Then
                            Do While RS.Read
                                doExport()
                            Loop
                        End If
                        RS.Close()
                        cmd.Parameters.Clear()
                    End If
                Next
            End If

            If optLive.Checked Then
                ' A live export without any pictures would leave an empty zip; its name is taken
                ' before Close so the file can then be deleted.
                If zipFile.Entries.Count = 0 Then
                    strTemp = zipFile.FileName
                    zipFile.Close()
                    Kill(strTemp)
                Else
                    zipFile.Close()
                End If
            End If
            MsgBox("Export Complete", MsgBoxStyle.OkOnly, "Export")
            Me.Close()
        Catch ex As Exception
            ShowError(ex, "cmdExport_Click")
            Me.Close()
        Finally
            ' This runs on every exit from the Try, including the early Exit Sub, so it always
            ' closes the file number and the zip. The dialog stays open after an early Exit Sub.
            FileClose(lngFilenum)
            zipFile.Close()
        End Try
    End Sub

    Private Sub cmdGetDir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetDir.Click
        Try
            Dim result As DialogResult = SaveFileDialog1.ShowDialog()
            ' Cancelling leaves the current file name unchanged.
            If result = Windows.Forms.DialogResult.Cancel Then Exit Sub

            lblFilename.Text = SaveFileDialog1.FileName
        Catch ex As Exception
            ShowError(ex, "cmdGetDir_Click")
        End Try
    End Sub

    Private Sub frmExport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim strTemp As String
        Dim exporttype As String
        Try
            'Retrieve last export file from ini file
            strTemp = ReadINI("Main", "ExportFile", "", INIfile)
            ' The label is changed only when a file name was saved earlier.
            If Not strTemp = "" Then
                lblFilename.Text = strTemp
            End If

            'Restore previously selected export type
            exporttype = ReadINI("Main", "ExportType", "mealmaster", INIfile)
            ' Any value other than "mastercook" or "live", including the default "mealmaster",
            ' leaves the option buttons as the form starts them.
            If exporttype = "mastercook" Then
                optMasterCook.Checked = True
            End If
            If exporttype = "live" Then
                optLive.Checked = True
            End If

            exporttype = ReadINI("Main", "ExportRange", "all", INIfile)
            If exporttype = "selected" Then
                optExportSelected.Checked = True
            End If
            ' The caption shows how many grid rows were selected when the dialog opened.
            optExportSelected.Text = "Export " & Format(MainForm.gridRecipes.Rows.Selected.Count, "") & " Selected Recipes"
        Catch ex As Exception
            ShowError(ex, "frmExport_Load")
        End Try
    End Sub
End Class

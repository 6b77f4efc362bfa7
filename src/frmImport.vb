' Imports recipes from a chosen text file into the recipes database, reading it line by line
' through file number 1. cmdImport_Click checks the choices and saves them to the INI file. It
' then loops to end of file, picking a branch by the selected option, a marker or header in the
' current line, or a format remembered from an earlier record. Each branch calls StartAdd to read
' the next line and clear the shared fields, fills those fields by slicing Line (directly or
' through get_multiple_lines), then calls EndAdd to trim, de-duplicate and save the recipe. For
' the old-version option, related list files are then offered through import_old_DBs.
Imports Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmImport
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Per-recipe fields shared by StartAdd, the parsing branches in cmdImport_Click and EndAdd.
    ''' Line holds the current input line and is also advanced and consumed by get_multiple_lines.
    ''' As class fields they keep their values between records until StartAdd clears them.
    ''' </summary>
    Dim sTitle, kRecipe, Line, iRightColumn, iCategories, lTime As String
    Dim iIngredients, iInstructions, iServings, iSource, iRating, iKeywords, iGraphic As String
    ''' <summary>
    ''' Number of recipes saved in this run, raised only when EndAdd gets through save_recipe.
    ''' import_old_DBs reuses it as its own counter.
    ''' </summary>
    Dim iCount As Integer

    ''' <summary>
    ''' Begins a record: it shows the running count, reads the next line of file 1 into Line and
    ''' clears every per-recipe field. Because it advances the file, each branch calls it while Line
    ''' still holds the marker or header line, so the first line it parses is the one after that.
    ''' File 1 must be open and not at end.
    ''' </summary>
    Public Sub StartAdd()
        lblCount.Text = "Importing Recipes: " & Str(iCount)
        lblCount.Refresh()
        Line = LineInput(1)
        kRecipe = ""
        sTitle = ""
        iCategories = ""
        iServings = ""
        iIngredients = ""
        iInstructions = ""
        iKeywords = ""
        iRightColumn = ""
        iSource = ""
        iRating = ""
        lTime = ""
        iGraphic = ""
    End Sub

    ''' <summary>
    ''' Finishes a record. It cuts fields to their column limits, derives the key from the title,
    ''' checks the key against the recipes table and saves the recipe with save_recipe. When
    ''' chkAddMaster is ticked it also adds categories, source, rating and simple ingredient names
    ''' through save_master. An error is shown with the title and the reader is closed, so one bad
    ''' record does not stop the import loop.
    ''' </summary>
    Public Sub EndAdd()
        ' Starting as Nothing lets the catch block tell whether a reader was ever opened.
        Dim rs As System.Data.OleDb.OleDbDataReader = Nothing
        Try
            ' The title is cut to 60 characters before the key is made, so the key matches the
            ' stored title.
            If sTitle.Length > 60 Then sTitle = sTitle.Substring(0, 60)
            kRecipe = CreateKey(sTitle)
            Dim catArr() As String = Split(iCategories, "~", , CompareMethod.Text)
            ' iCategories ends with "~", so Split yields one more element than there are
            ' categories. Each pass drops the last category: for "a~b~c~", InStrRev from position
            ' 5 finds the tilde at 4, and Substring(0, 4) keeps "a~b~". The loop ends once UBound
            ' is no more than maxRecipeCat, and catArr is re-split each time so it stays in step.
            While UBound(catArr) > maxRecipeCat
                iCategories = iCategories.Substring(0, InStrRev(iCategories, "~", Len(iCategories) - 1))
                catArr = Split(iCategories, "~", , CompareMethod.Text)
            End While
            ' Each optional text field is cut to its column limit; the IsNot Nothing tests keep
            ' Length from being read on a Nothing value.
            If iSource IsNot Nothing Then
                If iSource.Length > maxSourceLength Then iSource = iSource.Substring(0, maxSourceLength)
            End If
            If iRating IsNot Nothing Then
                If iRating.Length > maxRatingLength Then iRating = iRating.Substring(0, maxRatingLength)
            End If
            If iServings IsNot Nothing Then
                If iServings.Length > 8 Then iServings = iServings.Substring(0, 8)
            End If
            If iIngredients IsNot Nothing Then
                If iIngredients.Length > 4000 Then iIngredients = iIngredients.Substring(0, 4000)
            End If
            If iKeywords IsNot Nothing Then
                If iKeywords.Length > 4000 Then iKeywords = iKeywords.Substring(0, 4000)
            End If
            iInstructions = Replace(iInstructions, Chr(20), "", , , CompareMethod.Text)
            ' One Replace pass only shortens longer runs, so the loop repeats until no triple CR
            ' remains: five CR become four, then three, then two.
            While InStr(iInstructions, CR & CR & CR) > 0
                iInstructions = Replace(iInstructions, CR & CR & CR, CR & CR)
            End While
            ' Instructions are cut to 4000 only after collapsing, so removed blank lines leave
            ' room for more text.
            If iInstructions IsNot Nothing Then
                If iInstructions.Length > 4000 Then iInstructions = iInstructions.Substring(0, 4000)
            End If
            ' The lookup is parameterised. The same command is reused in the renaming loop by
            ' changing parameter 0.
            Dim cmd As New System.Data.OleDb.OleDbCommand
            cmd.Connection = con
            cmd.CommandText = "SELECT [Key] FROM PDACookbookRecipes WHERE [Key]=?"
            cmd.Parameters.AddWithValue("@Key", kRecipe)
            rs = cmd.ExecuteReader
            ' With chkAddDupe unchecked the recipe is always saved, renamed if its key exists.
            ' With it checked the recipe is saved only if no row has that key; otherwise nothing
            ' is saved and iCount is not raised.
            If Not chkAddDupe.Checked Or (chkAddDupe.Checked And rs.HasRows = False) Then
                Dim dupeCount As Integer = 0
                ' A two-digit counter is appended and retried until the key is free. If "ABC" is
                ' taken, "ABC00" is tried; if that is taken too, the last two characters are
                ' replaced to try "ABC01", and so on. Each reader is closed before ExecuteReader
                ' runs again on the same connection.
                While rs.HasRows
                    If dupeCount = 0 Then
                        kRecipe &= Format(dupeCount, "00")
                    Else
                        kRecipe = (kRecipe.Substring(0, kRecipe.Length - 2)) & Format(dupeCount, "00")
                    End If
                    dupeCount += 1
                    rs.Close()
                    cmd.Parameters(0).Value = kRecipe
                    rs = cmd.ExecuteReader
                End While
                ' A graphic path longer than four characters that names an existing file is copied
                ' into the graphics folder under dataPath, which is created if missing. Only the
                ' file name part is stored with the recipe. A file of the same name already there
                ' is not overwritten.
                If iGraphic IsNot Nothing Then
                    If (iGraphic.Length > 4) AndAlso My.Computer.FileSystem.FileExists(iGraphic) Then
                        Dim copySrc As String = iGraphic
                        Dim copyIndex As Integer = iGraphic.LastIndexOf("\")
                        ' copyIndex is the zero-based position of the last backslash:
                        ' "C:\pics\cake.jpg" gives 7, and the substring is "cake.jpg".
                        If copyIndex > 1 Then iGraphic = iGraphic.Substring(copyIndex + 1, iGraphic.Length - copyIndex - 1)
                        Dim copyDest As String = dataPath & "graphics\" & iGraphic
                        If Not My.Computer.FileSystem.DirectoryExists(dataPath & "graphics\") Then My.Computer.FileSystem.CreateDirectory(dataPath & "graphics\")
                        If Not My.Computer.FileSystem.FileExists(copyDest) Then My.Computer.FileSystem.CopyFile(copySrc, copyDest)
                    End If
                End If
                ' Saves with the possibly renamed key, the trimmed fields and the bare graphic
                ' file name.
                save_recipe("add", 0, 8, kRecipe, sTitle, iCategories, iServings, iIngredients, iInstructions, iKeywords, iRating, iSource, lTime, iGraphic)
                If chkAddMaster.Checked Then
                    ' Each group of save_master calls below runs with activeDB set to a different
                    ' list name, so the assignments must stay just before their groups.
                    activeDB = "category"
                    For Each part As String In catArr
                        save_master("add", 0, CreateKey(part), part, "", "")
                    Next part
                    activeDB = "source"
                    If iSource IsNot Nothing Then save_master("add", 0, CreateKey(iSource), iSource, "", "")
                    activeDB = "rating"
                    If iRating IsNot Nothing Then save_master("add", 0, CreateKey(iRating), iRating, "", "")
                    activeDB = "ingr"
                    ' Ingredients are "~"-separated entries of the form amount|unit|name. The loop
                    ' stops one short of UBound, so the element after the final "~" is not
                    ' visited.
                    Dim iArr() As String = Split(iIngredients, "~", , CompareMethod.Text)

                    For x As Integer = 0 To UBound(iArr) - 1
                        If iArr(x).Length > 2 Then
                            Dim iWrk As String() = Split(iArr(x), "|")
                            ' Only an entry with exactly three parts becomes a master ingredient,
                            ' and only if its trimmed name has none of , + ; ( ) - * or a double
                            ' quote and at most one space. "olive oil" is added; "extra virgin
                            ' olive oil" and "salt, to taste" are not. IndexOf equals LastIndexOf
                            ' both for one space and for none (both -1).
                            If iWrk.GetUpperBound(0) = 2 Then
                                iWrk(2) = iWrk(2).Trim(" "c)
                                If (Not iWrk(2).Contains(",")) And (Not iWrk(2).Contains("+")) And (Not iWrk(2).Contains(";")) And (Not iWrk(2).Contains("(")) And (Not iWrk(2).Contains(")")) And (Not iWrk(2).Contains("-")) And (Not iWrk(2).Contains("*")) And (Not iWrk(2).Contains("""")) Then
                                    If (iWrk(2).IndexOf(" ") = iWrk(2).LastIndexOf(" ")) Then
                                        save_master("add", 0, CreateKey(iWrk(2)), iWrk(2), "", "")
                                    End If
                                End If
                            End If
                        End If
                    Next x
                End If
                ' Counted only when the record has reached save_recipe without an exception.
                iCount += 1
            End If
            ' Closes the last reader on the normal path; the catch block closes it on failure.
            rs.Close()
        Catch ex As System.Exception
            ShowError(ex, "EndAdd for " & sTitle)
            If rs IsNot Nothing Then rs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the next comma-separated field from the front of Line, returns its text and leaves
    ''' Line holding whatever follows the field's delimiter. mode 0 means the field ended on this
    ''' line. mode 1 means an unquoted field that continues to a later comma. mode 2 means a quoted
    ''' field that continues to a quote-comma pair. Continuation lines are joined with CR. Each
    ''' field needs a closing comma, which is why the CSV branch appends one before its last field.
    ''' </summary>
    Public Function get_multiple_lines() As String
        Dim multiple_lines As String = ""
        ' s1 is the 1-based position of the first comma, or 0 if there is none.
        Dim s1 As Integer = InStr(Line, ",", CompareMethod.Binary)
        Dim mode As Integer = 0
        ' No comma on this line, so the field runs past the line end. A leading double quote
        ' (Chr(34)) is dropped and mode 2 waits for the closing quote; otherwise mode 1 waits for
        ' the next comma.
        If s1 = 0 Then 'this is only one line field
            If Line.StartsWith(Chr(34)) Then
                multiple_lines &= Line.Substring(1, Line.Length - 1)
                mode = 2
            Else
                multiple_lines &= Line
                mode = 1
            End If
        ElseIf InStr(Line, Chr(34), CompareMethod.Binary) = 0 Then
            multiple_lines &= Line.Substring(0, s1 - 1).Trim(" "c)
            mode = 0
        ElseIf InStr(Line, Chr(34), CompareMethod.Binary) < s1 Then
            s1 = InStr(Line, Chr(34) & ",", CompareMethod.Binary)
            If s1 = 0 Then
                multiple_lines &= Line.Substring(1, Line.Length - 1)
                mode = 2
            Else
                multiple_lines &= Replace(Line.Substring(0, s1 - 1).Trim(" "c), Chr(34), "")
                s1 += 1
                mode = 0
            End If
        ElseIf InStr(Line, Chr(34), CompareMethod.Binary) > s1 Then
            multiple_lines &= Line.Substring(0, s1 - 1).Trim(" "c)
            mode = 0
        End If

        ' Reads further lines until the field's end is found. At end of file mode drops to 0 and
        ' the current line is searched once more as the last.
        While mode > 0
            If Not EOF(1) Then
                Line = LineInput(1)
            Else
                mode = 0
            End If
            If mode = 1 Then
                s1 = InStr(Line, ",", CompareMethod.Binary)
            Else
                s1 = InStr(Line, Chr(34) & ",", CompareMethod.Binary)
                ' A doubled quote before a comma is an escaped quote inside the text, not the
                ' field's end, so the search moves on to the next quote-comma pair. s1 = 1 is
                ' accepted, since nothing can precede a pair at the line start.
                While (InStr(Line, Chr(34) & Chr(34) & ",", CompareMethod.Binary) = s1 - 1) And (Not s1 = 1)
                    s1 = InStr(s1 + 1, Line, Chr(34) & ",", CompareMethod.Binary)
                End While
            End If
            ' If the end is not on this line, the whole line is appended after a CR; otherwise the
            ' text before the delimiter is appended and the loop ends.
            If s1 = 0 Then
                multiple_lines &= CR & Line
            Else
                multiple_lines &= CR & Line.Substring(0, s1 - 1).Trim(" "c)
                ' In mode 2 s1 points at the closing quote, so one more step makes the Substring
                ' below skip both the quote and the comma. In mode 1 s1 already points at the
                ' comma.
                If mode = 2 Then s1 += 1
                mode = 0
            End If
        End While
        ' s1 is 1-based and Substring is 0-based, so Substring(s1) starts just after the delimiter
        ' character at s1, leaving the next field at the front of Line.
        Line = Line.Substring(s1, Line.Length - s1)
        Return multiple_lines

    End Function

    ''' <summary>
    ''' Closes and disposes the form; after an import this button is labelled OK.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close() : Me.Dispose()
    End Sub

    ''' <summary>
    ''' Runs the import: it checks the chosen file and the CSV field list, stores the options in the
    ''' INI file, opens the file as number 1 and loops to end of file, handling one recipe per pass.
    ''' When done it shows the final count, offers the old list files for the old-version option and
    ''' relabels Cancel as OK. An exception shows the error and closes file 1.
    ''' </summary>
    Private Sub cmdImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImport.Click
        Dim r As Integer
        Dim s As Integer
        Dim i As Integer
        Dim iPos As Integer
        Dim iFld As Integer
        Dim ie As Integer
        Dim prepTime As String = ""
        Dim iName As String
        Try
            ' The label text doubles as the selected path, with "No File Selected" meaning none
            ' was chosen.
            If lblFilename.Text = "No File Selected" Then
                result = MsgBox("Please select a file.", MsgBoxStyle.OkOnly, "No File Selected")
                Exit Sub
            ElseIf Not My.Computer.FileSystem.FileExists(lblFilename.Text) Then
                result = MsgBox("File not found:" & CR & CR & lblFilename.Text, MsgBoxStyle.OkOnly, "File Not Found")
                Exit Sub
            ElseIf optFormatCSV.Checked AndAlso lstFieldsImport.Items.Count < 1 Then
                result = MsgBox("No field order specified." & CR & CR & "Please select the correct fields to import.", MsgBoxStyle.OkOnly, "No Fields Specified")
                Exit Sub
            End If
            ' Options are written before any parsing, so frmImport_Load restores them next time
            ' even when the import then fails.
            result = WriteINI("Main", "ImportFile", lblFilename.Text, INIfile)

            Dim strTmp As String
            If chkAddDupe.Checked Then strTmp = "1" Else strTmp = "0"
            result = WriteINI("Main", "ImportChkDupe", strTmp, INIfile)
            If chkAddMaster.Checked Then strTmp = "1" Else strTmp = "0"
            result = WriteINI("Main", "ImportChkMaster", strTmp, INIfile)
            If optFormatCSV.Checked Then result = WriteINI("Main", "ImportFormat", "CSV", INIfile)
            If optFormatMealMaster.Checked Then result = WriteINI("Main", "ImportFormat", "MealMaster", INIfile)
            If optFormatOldVersion.Checked Then result = WriteINI("Main", "ImportFormat", "OldVersion", INIfile)

            ' Import and file selection are hidden so they cannot be clicked again during or after
            ' the run.
            cmdImport.Visible = False
            cmdSelect.Visible = False
            FileOpen(1, lblFilename.Text, OpenMode.Input)
            iCount = 0
            ' importFormat remembers a header-detected format. Once one of those branches sets it,
            ' later lines go to that branch without needing the header again.
            Dim importFormat As String = ""
            lblCount.Visible = True
            While Not EOF(1)
                ' For one install type the run stops with a message once the recipes table holds
                ' more than dbLimit rows; this is checked before each record.
                If InstallType = "Palm" AndAlso count_records("PDACookbookRecipes") > dbLimit Then
                    result = MsgBox("You may not have more than " & Str(dbLimit) & " recipes.  This is a synchronization limit.", MsgBoxStyle.OkOnly, "Database Limit")
                    FileClose(1)
                    Exit Sub
                End If
                ' With the marker-format option selected and no remembered format, lines are
                ' skipped until one contains a recognised header or marker string, or the file
                ' ends. Under the other options this loop does not run.
                While InStr(1, Line, "MasterCook", CompareMethod.Text) <= 0 And InStr(1, Line, "Meal-Master", CompareMethod.Text) <= 0 And InStr(1, Line, "RecipeCenter", CompareMethod.Text) <= 0 And InStr(1, Line, "Number,Name", CompareMethod.Text) <= 0 And InStr(1, Line, "Title,Ingreds,I", CompareMethod.Text) <= 0 And InStr(1, Line, """Title"",""Ingreds", CompareMethod.Text) <= 0 And importFormat <> "Wizard" And importFormat <> "PocketRecipes" And optFormatMealMaster.Checked And Not EOF(1)
                    Line = LineInput(1)
                End While
                ' CSV: each StartAdd line is one record, with fields taken in the order listed in
                ' lstFieldsImport.
                If optFormatCSV.Checked Then
                    importFormat = "CSV"
                    StartAdd()
                    For r = 0 To lstFieldsImport.Items.Count - 1
                        ' A comma is added before the last listed field so get_multiple_lines
                        ' finds an end for it on this line.
                        If r = lstFieldsImport.Items.Count - 1 Then Line &= ","
                        If GetItemString(lstFieldsImport, r) = "Title" Then
                            ' Title text, even across lines, becomes one line: CR pairs and single
                            ' CRs turn into spaces, and repeated Title columns are joined with a
                            ' space.
                            iName = get_multiple_lines()
                            iName = Replace(iName, CR & CR, CR)
                            iName = Replace(iName, CR, " ")
                            sTitle &= " " & iName
                            sTitle = Trim(sTitle)
                        ElseIf GetItemString(lstFieldsImport, r) = "Ingredients" Then
                            iName = get_multiple_lines()
                            iName = Replace(iName, CR & CR, CR)
                            iIngredients &= iName
                            If iName <> "" Then iIngredients &= CR
                        ElseIf GetItemString(lstFieldsImport, r) = "Instructions" Then
                            iName = get_multiple_lines()
                            ' Paragraph breaks survive: CR CR is parked as "~!~!", lone CRs become
                            ' spaces, then the placeholder turns back into one CR, so "a CR b CR
                            ' CR c" becomes "a b CR c". Doubled quotes are unescaped and a literal
                            ' backslash-n becomes CR.
                            iName = Replace(iName, CR & CR, "~!~!")
                            iName = Replace(iName, CR, " ")
                            iName = Trim(Replace(iName, "~!~!", CR))
                            iName = Replace(iName, """""", """")
                            iName = Replace(iName, "\n", CR)
                            iInstructions &= iName
                            If iName <> "" Then iInstructions &= CR
                        ElseIf GetItemString(lstFieldsImport, r) = "Servings" Then
                            iName = get_multiple_lines()
                            iName = Replace(iName, CR & CR, CR)
                            iName = Replace(iName, CR, " ")
                            ' Label words are stripped so only the quantity remains, e.g. "Serves:
                            ' 4" becomes "4". Each spelling is listed because these replacements
                            ' match case.
                            iName = Replace(iName, "Serves:", "")
                            iName = Replace(iName, "Serves", "")
                            iName = Replace(iName, "serves", "")
                            iName = Replace(iName, "Servings:", "")
                            iName = Replace(iName, "servings", "")
                            iName = Replace(iName, "Servings", "")
                            iName = Replace(iName, "Yields:", "")
                            iName = Replace(iName, "yields:", "")
                            iName = Replace(iName, "yields", "")
                            iName = Replace(iName, "Yields", "")
                            iServings = Trim(iName)
                        ElseIf GetItemString(lstFieldsImport, r) = "Source" Then
                            iName = get_multiple_lines()
                            iName = Replace(iName, CR & CR, CR)
                            iName = Replace(iName, CR, "")
                            iSource = Trim(iName)
                        ElseIf GetItemString(lstFieldsImport, r) = "Categories" Then
                            iName = get_multiple_lines()
                            iName = Trim(Replace(iName, CR, " "))
                            If iName <> "" Then iCategories = iCategories & iName & "~"
                        Else
                            iName = get_multiple_lines()
                        End If
                    Next r
                    ' With chkAddDupe unchecked, the title is passed through CheckForDupe against
                    ' the recipes table before EndAdd builds the key.
                    If Not chkAddDupe.Checked Then sTitle = CheckForDupe(sTitle, "PDACookbookRecipes")
                    ' Line endings are normalised: CR becomes "~|", LF becomes "~!", the pair
                    ' "~|~!" (a CRLF) becomes one CR, then any lone marker becomes CR. CRLF, CR
                    ' and LF each end up as a single CR before smart_split.
                    iIngredients = Replace(iIngredients, vbCr, "~|")
                    iIngredients = Replace(iIngredients, vbLf, "~!")
                    iIngredients = Replace(iIngredients, "~|~!", CR)
                    iIngredients = Replace(iIngredients, "~!", CR)
                    iIngredients = Replace(iIngredients, "~|", CR)
                    iIngredients = smart_split(iIngredients)
                    iInstructions = Replace(iInstructions, vbCr, "~|")
                    iInstructions = Replace(iInstructions, vbLf, "~!")
                    iInstructions = Replace(iInstructions, "~|~!", CR)
                    iInstructions = Replace(iInstructions, "~!", CR)
                    iInstructions = Replace(iInstructions, "~|", CR)
                    While InStr(1, iInstructions, CR & CR & CR) > 0
                        iInstructions = Replace(iInstructions, CR & CR & CR, CR & CR)
                    End While
                    EndAdd()
                ElseIf optFormatOldVersion.Checked Then
                    importFormat = "pdacookbook"
                    StartAdd()
                    If Not Mid(Line, 1, 1) = "#" And Len(Line) > 3 Then
                        ' The leading fields are discarded. First the text up to the first comma
                        ' goes, then up to the opening quote of the next field, then that quoted
                        ' field through its closing quote-comma-quote, leaving Line at the start
                        ' of the title.
                        s = InStr(Line, ",", CompareMethod.Binary)
                        Line = Line.Substring(s, Line.Length - s)
                        s = InStr(Line, ",""", CompareMethod.Binary)
                        Line = Line.Substring(s + 1, Line.Length - s - 1)
                        s = InStr(Line, """,""", CompareMethod.Binary)
                        Line = Line.Substring(s + 2, Line.Length - s - 2)
                        ' From here each field ends at the next quote-comma-quote delimiter. Its
                        ' text is taken, doubled quotes are unescaped, and Substring(s + 2) moves
                        ' Line past the three-character delimiter. The order is title, categories,
                        ' servings, ingredients, instructions, keywords, rating with source, then
                        ' graphic.
                        s = InStr(Line, """,""", CompareMethod.Binary)
                        sTitle = Replace(Line.Substring(0, s - 1), """""", """", , , CompareMethod.Text)
                        If sTitle Is Nothing Then sTitle = "-untitled-"
                        If Not chkAddDupe.Checked Then sTitle = CheckForDupe(sTitle, "PDACookbookRecipes")
                        kRecipe = CreateKey(sTitle)
                        Line = Line.Substring(s + 2, Line.Length - s - 2)
                        s = InStr(Line, """,""", CompareMethod.Binary)
                        iCategories = Replace(Line.Substring(0, s - 1), """""", """", , , CompareMethod.Text)
                        Line = Line.Substring(s + 2, Line.Length - s - 2)
                        s = InStr(Line, """,""", CompareMethod.Binary)
                        iServings = Replace(Line.Substring(0, s - 1), """""", """", , , CompareMethod.Text)
                        Line = Line.Substring(s + 2, Line.Length - s - 2)
                        s = InStr(Line, """,""", CompareMethod.Binary)
                        iIngredients = Replace(Line.Substring(0, s - 1), """""", """", , , CompareMethod.Text)
                        Line = Line.Substring(s + 2, Line.Length - s - 2)
                        s = InStr(Line, """,""", CompareMethod.Binary)
                        ' Instructions also turn each literal backslash-n into CR.
                        iInstructions = Replace(Replace(Line.Substring(0, s - 1), "\n", CR, , , CompareMethod.Text), """""", """", , , CompareMethod.Text)
                        Line = Line.Substring(s + 2, Line.Length - s - 2)
                        s = InStr(Line, """,""", CompareMethod.Binary)
                        iKeywords = Line.Substring(0, s - 1)
                        Line = Line.Substring(s + 2, Line.Length - s - 2)
                        s = InStr(Line, """,""", CompareMethod.Binary)
                        iName = Replace(Line.Substring(0, s - 1), """""", """", , , CompareMethod.Text)
                        ' Rating and source share one field joined by "~~": "High~~Book" gives
                        ' rating "High" and source "Book". An empty value, "~~", or one of two
                        ' characters or fewer leaves both blank.
                        If iName IsNot Nothing AndAlso Not iName = "" And Not iName = "~~" AndAlso iName.Length > 2 Then
                            ie = InStr(iName, "~~", CompareMethod.Binary)
                            If ie > 0 Then iRating = iName.Substring(0, ie - 1)
                            iSource = Mid(iName, ie + 2, Len(iName))
                        End If
                        Line = Line.Substring(s + 2, Line.Length - s - 2)
                        s = InStr(Line, """,""", CompareMethod.Binary)
                        iGraphic = Replace(Line.Substring(0, s - 1), """""", """", , , CompareMethod.Text)
                        EndAdd()
                    End If
                ElseIf InStr(1, Line, "Meal-Master", CompareMethod.Text) > 0 Or InStr(1, Line, "RecipeCenter", CompareMethod.Text) > 0 Then
                    StartAdd()
                    ' StartAdd has already moved past the marker line; a blank line there is
                    ' skipped so that Line holds the title line.
                    If Len(Line) < 3 Then Line = LineInput(1)
                    ' The title starts 8 characters after the position of " Title:", which skips
                    ' the label and the space after it.
                    sTitle = Trim(Mid(Line, InStr(1, Line, " Title:", CompareMethod.Text) + 8))
                    If Not chkAddDupe.Checked Then sTitle = CheckForDupe(sTitle, "PDACookbookRecipes")
                    Line = LineInput(1)
                    While Len(Line) < 3
                        Line = LineInput(1)
                    End While
                    ' Categories separated by ", " become "~"-separated with a closing "~", e.g.
                    ' "Breads, Quick" becomes "Breads~Quick~".
                    iCategories = Replace(Trim(Mid(Line, InStr(1, Line, "Categories:", CompareMethod.Text) + 11)), ", ", "~", , , CompareMethod.Text) & "~"
                    Line = LineInput(1)
                    ' Servings are the three characters after " Yield:" (7 characters) or, failing
                    ' that, after " Servings:" (10 characters).
                    s = InStr(1, Line, " Yield:", CompareMethod.Text)
                    If s > 1 Then
                        s += 7
                    Else
                        s = InStr(1, Line, " Servings:", CompareMethod.Text) + 10
                    End If
                    iServings = Trim(Mid(Line, s, 3))
                    Line = LineInput(1)
                    While Len(Line) < 3
                        Line = LineInput(1)
                    End While

                    ' Ingredients come in two columns. Left-column entries go straight into
                    ' iIngredients; right-column entries wait in iRightColumn and are flushed at each
                    ' section header and at the end, so each section lists its left column, then
                    ' its right. The block ends at a blank line not followed by a "-" or "MM"
                    ' line, or at end of file.
                    While True
                        If Len(Trim(Line)) < 2 Then
                            Line = LineInput(1)
                            If Not Line.StartsWith("-") And Not Line.StartsWith("MM") Or EOF(1) Then Exit While
                        End If
                        If Line.StartsWith("-") Or Line.StartsWith("MM") Then
                            iIngredients &= iRightColumn
                            iRightColumn = ""
                            ' A section line becomes a "||---NAME---~" entry built from what follows
                            ' its first five characters with dashes removed, e.g.
                            ' "MMMMM-----SAUCE-----" gives "||---SAUCE---~".
                            Line = Line.Substring(5, Line.Length - 5)
                            Line = "||---" & Trim(Replace(Line, "-", "", , , CompareMethod.Text)) & "---~"
                            iIngredients &= Line
                            Line = LineInput(1)
                        End If
                        ' Left-column layout is amount in columns 1-7, unit in 9-10 and name in
                        ' 12-39, stored as amount|unit|name~. A line with "1" in the amount
                        ' columns, "ts" at 9 and "salt" at 12 gives "1|ts|salt~".
                        iIngredients &= Trim(Mid(Line, 1, 7)) & "|" & Trim(Mid(Line, 9, 2)) & "|" & Trim(Mid(Line, 12, 28)) & "~"
                        ' A right-column entry is taken only when there is text from column 44.
                        ' Its amount starts at 42, its unit at 50 and its name at 53.
                        If Trim(Mid(Line, 44)) <> "" Then iRightColumn &= Trim(Mid(Line, 42, 7)) & "|" & Trim(Mid(Line, 50, 2)) & "|" & Trim(Mid(Line, 53)) & "~"
                        Line = LineInput(1)
                        ' A line of eleven spaces then "-" continues the previous ingredient: the
                        ' text after those twelve characters is added to that entry.
                        If Line.StartsWith("           -") Then
                            iIngredients = iIngredients.Substring(0, iIngredients.Length - 1) & " " & Line.Substring(12, Line.Length - 12) & "~"
                            Line = LineInput(1)
                        End If
                    End While
                    iIngredients &= iRightColumn
                    ' Direction lines are joined with spaces, and blank lines become CR CR
                    ' paragraph breaks. The loop stops at a line starting with "MMMM", "----" or a
                    ' recipe marker, which stays in Line for the next pass of the main loop.
                    While InStr(1, Line, "MMMM", CompareMethod.Text) <> 1 And InStr(1, Line, "----", CompareMethod.Text) <> 1 And InStr(1, Line, "Meal-Master", CompareMethod.Text) <> 1 And InStr(1, Line, "RecipeCenter", CompareMethod.Text) <> 1 And Not EOF(1)
                        If Len(Trim(Line)) < 1 Then
                            iInstructions &= CR & CR
                        Else
                            iInstructions &= Trim(Line) & " "
                        End If
                        Line = LineInput(1)
                    End While
                    EndAdd()
                ElseIf InStr(1, Line, "MasterCook", CompareMethod.Text) > 0 Then
                    StartAdd()
                    prepTime = ""
                    Line = LineInput(1)
                    sTitle = Trim(Line)
                    If Not chkAddDupe.Checked Then sTitle = CheckForDupe(sTitle, "PDACookbookRecipes")
                    Line = LineInput(1)
                    Line = LineInput(1)
                    ' The recipe-by text becomes the source and is also appended to the
                    ' instructions at the end.
                    Dim recipeBy As String = Trim(Replace(Line, "Recipe By     :", ""))
                    If recipeBy <> "" Then iSource = recipeBy
                    Line = LineInput(1)
                    ' Serving size is the four characters after its 15-character label, cut just
                    ' after the first space, so "4 pe" becomes "4 ".
                    iServings = Trim(Mid(Line, InStr(1, Line, "Serving Size  :", CompareMethod.Text) + 15, 4))
                    If InStr(iServings, " ") > 0 Then iServings = Mid(iServings, 1, InStr(iServings, " "))
                    If InStr(Line, "Preparation Time", CompareMethod.Binary) > 0 Then prepTime = Trim(Mid(Line, InStr(1, Line, "Preparation Time :", CompareMethod.Text) + 18, 4))
                    iCategories = ""
                    Line = LineInput(1)
                    ' Preparation time may instead sit on its own line. It then replaces any value
                    ' found above, and that line is consumed.
                    If InStr(Line, "Preparation Time", CompareMethod.Binary) > 0 Then
                        prepTime = Replace(Line, "Preparation Time", "")
                        Line = LineInput(1)
                    End If
                    ' The category label is replaced by 15 spaces, so the first category line and
                    ' its continuation lines all start with the 15 spaces that the loop tests for.
                    Line = Replace(Line, "Categories    :", Space(15))
                    While (Not Line Is Nothing) AndAlso (Len(Line) > 14) AndAlso (Line.Substring(0, 15) = Space(15))
                        ' Runs of two or more spaces become one "~" while single spaces inside a
                        ' name stay. "Breads", 11 spaces, then "Quick" shrinks to 5, 3, then 2
                        ' spaces and gives "Breads~Quick~"; the two added trailing spaces supply
                        ' the final "~".
                        Line = Trim(Line) & "  "
                        Line = Replace(Line, "     ", "  ")
                        Line = Replace(Line, "    ", "  ")
                        Line = Replace(Line, "   ", "  ")
                        Line = Replace(Line, "  ", "~")
                        Line = Replace(Line, "~~", "~")
                        If Line.Length > 2 Then iCategories &= Line
                        Line = LineInput(1)
                        Line = Replace(Line, "Categories    :", Space(15))
                    End While
                    ' Default ingredient columns put the amount before column 11 and the name from
                    ' column 25. The 31-character dashed header line switches these to 10 and 31.
                    iPos = 11
                    iFld = 25
                    Line = Line & " "
                    ' Header lines starting with "Amount " or "--------" and short lines are
                    ' skipped. Padding with x's lets Substring work on lines shorter than the
                    ' test.
                    While Not EOF(1) AndAlso ((Line & "xxxxxxx").TrimStart(" "c).Substring(0, 7) = "Amount " Or (Line & "xxxxxxxx").TrimStart(" "c).Substring(0, 8) = "--------" Or Line.Trim.Length < 3)
                        If Line.Length > 30 AndAlso Line.Substring(0, 31) = "-------- -------------------- -" Then
                            iPos = 10
                            iFld = 31
                        End If
                        Line = LineInput(1) & " "
                    End While
                    ' Ingredient lines are read while non-blank or indented by 24 spaces. Each
                    ' non-blank line becomes amount|measure|name~, the measure being columns iPos
                    ' through iFld-2; with the defaults that is columns 1-10, 11-23 and 25 onward.
                    While (Line IsNot Nothing And Not EOF(1)) AndAlso (Trim(Line).Length > 1 Or (Line & "xxxxxxxxxxxxxxxxxxxxxxxx").Substring(0, 24) = Space(24))
                        If Trim(Line).Length > 1 Then iIngredients &= Trim(Mid(Line, 1, iPos - 1)) & "|" & Trim(Mid(Line, iPos, iFld - iPos - 1)) & "|" & Trim(Mid(Line, iFld)) & "~"
                        Line = LineInput(1)
                        ' Blank lines inside the list are skipped. If the next non-blank line is
                        ' not indented by 24 spaces, Exit While leaves the outer While (the Do
                        ' loop is not a While), ending the list with that line in Line.
                        Do While Not EOF(1) AndAlso Trim(Line).Length < 2
                            Line = LineInput(1)
                            If Trim(Line).Length > 2 AndAlso (Line & "xxxxxxxxxxxxxxxxxxxxxxxx").Substring(0, 24) <> Space(24) Then Exit While
                        Loop
                    End While
                    ' The remaining lines up to the footer go to instructions, nutrition or
                    ' source; dotted separator lines are ignored.
                    While Not EOF(1) AndAlso InStr(1, Line, "from MasterCook", CompareMethod.Text) <= 0
                        If InStr(1, Line, "- - - - - - - - -") <= 0 Then
                            ' A nutrition line is joined with its following non-blank lines. Text
                            ' after ".  Exchanges: " goes to the instructions, and the rest after
                            ' the first colon is split on ";" once " (" and ");" have been turned
                            ' into separators.
                            If InStr(1, Line, "Per Serving") > 0 Then
                                Dim lineTmp As String = LineInput(1)
                                While Trim(lineTmp).Length > 1 And (Not EOF(1))
                                    Line &= " " & lineTmp
                                    lineTmp = LineInput(1)
                                End While
                                s = InStr(1, Line, ".  Exchanges: ")
                                If s > 0 Then
                                    iInstructions &= Line.Substring(s + 2, Line.Length - s - 2) & CR & CR
                                    Line = Line.Substring(0, s - 1).Trim(" "c)
                                End If
                                s = InStr(1, Line, ":")
                                Line = Line.Substring(s, Line.Length - s)
                                Line = Replace(Line, " (", "; ")
                                Line = Replace(Line, ");", ";")
                                Dim Temp() As String = Split(Line, ";", , CompareMethod.Text)
                                ' Each nutrition item becomes amount|unit|name: "5g Fat" gives
                                ' "5|g|Fat", "20% calories from fat" gives "20|%|calories from
                                ' fat" and "200 Calories" gives "200||Calories". "mg " is tested
                                ' before "g " because it contains it.
                                For s = 0 To UBound(Temp)
                                    Temp(s) = Trim(Temp(s))
                                    If InStr(1, Temp(s), "mg ") > 0 Then
                                        iKeywords &= Replace(Temp(s), "mg ", "|mg|")
                                    ElseIf InStr(1, Temp(s), "g ") > 0 Then
                                        iKeywords &= Replace(Temp(s), "g ", "|g|")
                                    ElseIf InStr(1, Temp(s), "% ") > 0 Then
                                        iKeywords &= Replace(Temp(s), "% ", "|%|")
                                    Else
                                        iKeywords &= Replace(Temp(s), " ", "||")
                                    End If
                                    iKeywords &= "~"
                                Next s
                            ElseIf Trim(Line).Length < 1 Then
                                iInstructions &= CR & CR
                            ElseIf Line.IndexOf("uisine:") > 0 Then
                                Line = Line & LineInput(1) & CR
                            ElseIf Line.IndexOf("ield:") > 0 Then
                                Line = Line & LineInput(1) & CR
                            ElseIf Line.IndexOf("ource:") > 0 Then
                                iSource = Replace(Trim(LineInput(1)), """", "")
                            Else
                                iInstructions &= Trim(Line) & " "
                            End If
                        End If
                        Line = LineInput(1)
                    End While
                    ' Only this branch fills the recipe time.
                    lTime = prepTime
                    iInstructions &= CR & CR & recipeBy
                    While InStr(1, iInstructions, CR & CR & CR) > 0
                        iInstructions = Replace(iInstructions, CR & CR & CR, CR & CR)
                    End While
                    EndAdd()
                ElseIf InStr(1, Line, "Title,Ingreds,", CompareMethod.Text) > 0 Or InStr(1, Line, """Title"",""Ingreds", CompareMethod.Text) > 0 Or importFormat = "PocketRecipes" Then
                    importFormat = "PocketRecipes"
                    StartAdd()
                    iName = get_multiple_lines()
                    iName = Replace(iName, CR & CR, CR)
                    iName = Replace(iName, CR, " ")
                    sTitle = iName
                    If Not chkAddDupe.Checked Then sTitle = CheckForDupe(sTitle, "PDACookbookRecipes")
                    ' Each non-empty ingredient field becomes one CR-terminated line before
                    ' smart_split.
                    For i = 1 To 25
                        iName = get_multiple_lines()
                        iName = Replace(iName, CR & CR, CR)
                        iName = Replace(iName, CR, " ")
                        iIngredients &= iName
                        If iName <> "" Then iIngredients &= CR
                    Next i
                    iIngredients = smart_split(iIngredients)
                    iName = get_multiple_lines()
                    iName = Replace(iName, CR & CR, "~!~!")
                    iName = Replace(iName, CR, " ")
                    iName = Trim(Replace(iName, "~!~!", CR))
                    iName = Replace(iName, """""", """")
                    iInstructions = iName
                    iName = get_multiple_lines()
                    iName = Replace(iName, CR & CR, "~!~!")
                    iName = Replace(iName, CR, " ")
                    iName = Trim(Replace(iName, "~!~!", CR))
                    ' A non-empty time is appended to the instructions as a "Time:" paragraph
                    ' instead of being stored in lTime.
                    If iName <> "" Then iInstructions &= CR & CR & "Time: " & iName
                    iName = get_multiple_lines()
                    iName = Replace(iName, CR & CR, CR)
                    iName = Replace(iName, CR, " ")
                    iName = Replace(iName, "Serves:", "")
                    iName = Replace(iName, "Serves", "")
                    iName = Replace(iName, "serves", "")
                    iName = Replace(iName, "Servings:", "")
                    iName = Replace(iName, "servings", "")
                    iName = Replace(iName, "Servings", "")
                    iName = Replace(iName, "Yields:", "")
                    iName = Replace(iName, "yields:", "")
                    iName = Replace(iName, "yields", "")
                    iName = Replace(iName, "Yields", "")
                    iServings = Trim(iName)
                    iName = get_multiple_lines()
                    iName = Replace(iName, CR & CR, "~!~!")
                    iName = Replace(iName, CR, " ")
                    iName = Trim(Replace(iName, "~!~!", CR))
                    iRating = iName
                    If iRating.Length > maxRatingLength Then iRating = iRating.Substring(0, maxRatingLength)
                    iName = get_multiple_lines()
                    iName = Replace(iName, CR & CR, "~!~!")
                    iName = Replace(iName, CR, " ")
                    iName = Trim(Replace(iName, "~!~!", CR))
                    ' Notes become a final paragraph, or the whole instructions when there are
                    ' none.
                    If iName <> "" Then
                        If iInstructions <> "" Then
                            iInstructions &= CR & CR & "Notes: " & iName
                        Else
                            iInstructions = "Notes: " & iName
                        End If
                    End If
                    ' The next two fields are read and dropped so that the third read is the
                    ' source.
                    iName = get_multiple_lines()
                    iName = get_multiple_lines()
                    iName = get_multiple_lines()
                    iName = Replace(iName, CR & CR, "~!~!")
                    iName = Replace(iName, CR, " ")
                    iName = Trim(Replace(iName, "~!~!", CR))
                    iSource = iName
                    ' Whatever remains on Line after the source field, with quotes removed, is the
                    ' single category.
                    iName = Replace(Line, """", "")
                    iName = Trim(Replace(iName, CR, " "))
                    If iName <> "" Then iCategories = iName & "~"
                    While InStr(1, iInstructions, CR & CR & CR) > 0
                        iInstructions = Replace(iInstructions, CR & CR & CR, CR & CR)
                    End While
                    EndAdd()
                ElseIf InStr(1, Line, "Number,Name", CompareMethod.Text) > 0 Or importFormat = "Wizard" Then
                    importFormat = "Wizard"
                    StartAdd()
                    iPos = InStr(Line, ",", CompareMethod.Binary)
                    Line = Line.Substring(iPos, Line.Length - iPos)
                    iPos = InStr(Line, ",", CompareMethod.Binary)
                    sTitle = Line.Substring(0, iPos - 1).Trim(" "c)
                    Line = Line.Substring(iPos, Line.Length - iPos)
                    If Not chkAddDupe.Checked Then sTitle = CheckForDupe(sTitle, "PDACookbookRecipes")
                    iPos = InStr(Line, ",", CompareMethod.Binary)
                    iServings = Line.Substring(0, iPos - 1).Trim(" "c)
                    Line = Line.Substring(iPos, Line.Length - iPos)
                    iPos = InStr(Line, ",", CompareMethod.Binary)
                    Line = Line.Substring(iPos, Line.Length - iPos)
                    iPos = InStr(Line, ",", CompareMethod.Binary)
                    Line = Line.Substring(iPos, Line.Length - iPos)
                    ' Get the Categories
                    iPos = InStr(Line, ",", CompareMethod.Binary)
                    ' A category is taken only when its field is non-empty, that is, when the
                    ' comma is not at position 1.
                    If iPos > 1 Then iCategories = Line.Substring(0, iPos - 1).Trim(" "c) & "~"
                    Line = Line.Substring(iPos, Line.Length - iPos)
                    iPos = InStr(Line, ",", CompareMethod.Binary)
                    If iPos > 1 Then iCategories = iCategories & Line.Substring(0, iPos - 1).Trim(" "c) & "~"
                    Line = Line.Substring(iPos, Line.Length - iPos)
                    ' iPos starts at the first comma and nine more searches move it to the tenth,
                    ' so ten fields are skipped.
                    iPos = InStr(Line, ",", CompareMethod.Binary)
                    For i = 1 To 9
                        iPos = InStr(iPos + 1, Line, ",", CompareMethod.Binary)
                    Next i
                    Line = Line.Substring(iPos, Line.Length - iPos)
                    ' Get the Ingredients
                    iPos = InStr(Line, ",", CompareMethod.Binary)
                    iIngredients = Line.Substring(0, iPos - 1).Trim(" "c)
                    ' Long space runs are shortened step by step and a few unit letters followed
                    ' by extra spaces are tidied. Each double space left is then taken as a line
                    ' break before smart_split.
                    iIngredients = Replace(iIngredients, "            ", " ")
                    iIngredients = Replace(iIngredients, "           ", " ")
                    iIngredients = Replace(iIngredients, "          ", " ")
                    iIngredients = Replace(iIngredients, "         ", " ")
                    iIngredients = Replace(iIngredients, "        ", " ")
                    iIngredients = Replace(iIngredients, "       ", " ")
                    iIngredients = Replace(iIngredients, "      ", " ")
                    iIngredients = Replace(iIngredients, "     ", " ")
                    iIngredients = Replace(iIngredients, "    ", " ")
                    iIngredients = Replace(iIngredients, "   ", " ")
                    iIngredients = Replace(iIngredients, "  g  ", " g ")
                    iIngredients = Replace(iIngredients, " g  ", " g ")
                    iIngredients = Replace(iIngredients, " c  ", " c ")
                    iIngredients = Replace(iIngredients, " t  ", " t ")
                    iIngredients = Replace(iIngredients, "    To ", " To ")
                    iIngredients = Replace(iIngredients, "  ", CR)
                    iIngredients &= CR
                    iIngredients = smart_split(iIngredients)
                    iPos = InStr(Line, ",", CompareMethod.Binary)
                    Line = Line.Substring(iPos, Line.Length - iPos)
                    ' Get the Procedure
                    iPos = InStr(Line, ",", CompareMethod.Binary)
                    iInstructions = Line.Substring(0, iPos - 1).Trim(" "c)
                    While InStr(1, iInstructions, CR & CR & CR) > 0
                        iInstructions = Replace(iInstructions, CR & CR & CR, CR & CR)
                    End While
                    EndAdd()
                End If
            End While
            ' File 1 is closed before import_old_DBs, which opens its own files under the same
            ' number.
            FileClose(1)
            ' The final count is the number of recipes EndAdd actually saved.
            lblCount.Text = "Importing Recipes: " & Str(iCount) & " (DONE)"
            If optFormatOldVersion.Checked Then
                ' The old list files are looked for in the recipe file's folder, found by removing
                ' the recipe file name from the path; each one found is offered in turn.
                Dim oldPath As String = Replace(lblFilename.Text, "PDACookbkDB.cdb", "")
                import_old_DBs(oldPath & "PDACookbkCatDB.cdb", "Categories", "cat")
                import_old_DBs(oldPath & "PDACookbkSource.cdb", "Sources", "source")
                import_old_DBs(oldPath & "PDACookbkRating.cdb", "Ratings", "rating")
                import_old_DBs(oldPath & "PDACookbkAisle.cdb", "Aisles", "aisle")
                import_old_DBs(oldPath & "PDACookbkMeal.cdb", "Meals", "meal")
                import_old_DBs(oldPath & "PDACookbkQty.cdb", "Quantities", "qty")
                import_old_DBs(oldPath & "PDACookbkUnits.cdb", "Units", "units")
                import_old_DBs(oldPath & "PDACookbkNtrn.cdb", "Nutrition Items", "ntrn")
                import_old_DBs(oldPath & "PDACookbkIngr.cdb", "Ingredients", "ingr")
            End If
            ' The button becomes OK because Import and Select stay hidden after a run.
            cmdCancel.Text = "&OK"
            Beep()
        Catch ex As System.Exception
            ShowError(ex, "cmdImport_Click")
            FileClose(1)
        End Try
    End Sub

    ''' <summary>
    ''' Loads one old list file into the master list named by impDb once the user agrees. Each
    ''' usable line is cut to its name field (plus a note for ingredients), keyed with CreateKey and
    ''' saved with save_master. Lines starting with "#", of three characters or fewer, or with
    ''' "0x0002" at column 12 are skipped. File number 1 is used, so the recipe file must already be
    ''' closed.
    ''' </summary>
    Private Sub import_old_DBs(ByVal impFile As String, ByVal impType As String, ByVal impDb As String)
        Try
            Dim ie As Integer = -1
            Dim iName, iNote, Key As String
            iName = ""
            iNote = ""
            Key = ""
            ' activeDB is set once for the whole file, before any save_master call.
            activeDB = impDb
            If My.Computer.FileSystem.FileExists(impFile) Then
                result = MsgBox("Old " & impType & " were found, do you want to import them?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Import " & impType)
                If result = MsgBoxResult.Yes Then
                    FileOpen(1, impFile, OpenMode.Input)
                    iCount = 0
                    lblCount.Visible = True
                    While Not EOF(1)
                        Line = LineInput(1)
                        If Not Mid(Line, 1, 1) = "#" And Len(Line) > 3 And Not Mid(Line, 12, 6) = "0x0002" Then
                            ie = InStr(Line, ",")
                            Line = Line.Substring(ie, Line.Length - ie)
                            ' As in the recipe file, the first field and the text up to the next
                            ' opening quote are dropped. Which quoted field holds the name then
                            ' depends on the list type.
                            ie = InStr(Line, ",""")
                            Line = Line.Substring(ie + 1, Line.Length - ie - 1)
                            ' Ingredient lists skip one quoted field, then take the name and the
                            ' note that follows it.
                            If impDb = "ingr" Then
                                ie = InStr(Line, """,""")
                                Line = Line.Substring(ie + 2, Line.Length - ie - 2)
                                ie = InStr(Line, """,""")
                                iName = Replace(Line.Substring(0, ie - 1), """""", """", , , CompareMethod.Text)
                                Line = Line.Substring(ie + 2, Line.Length - ie - 2)
                                ie = InStr(Line, """,""")
                                iNote = Replace(Line.Substring(0, ie - 1), """""", """", , , CompareMethod.Text)
                            ElseIf impDb = "qty" Or impDb = "units" Or impDb = "ntrn" Then
                                ie = InStr(Line, """,""")
                                Line = Line.Substring(ie + 2, Line.Length - ie - 2)
                                ie = InStr(Line, """,""")
                                iName = Replace(Line.Substring(0, ie - 1), """""", """", , , CompareMethod.Text)
                            Else
                                ' Other lists take the first quoted field, up to its closing
                                ' quote.
                                ie = InStr(Line, """")
                                iName = Replace(Line.Substring(0, ie - 1), """""", """", , , CompareMethod.Text)
                            End If
                            ' Quantity names pass through scaleIngr with factor 1 before keying.
                            If activeDB = "qty" Then
                                Key = CreateKey(scaleIngr(iName, 1, False))
                            Else
                                Key = CreateKey(iName)
                            End If
                            save_master("add", 8, Key, iName, iNote, "")
                            iCount += 1
                            lblCount.Text = "Importing " & impType & ": " & Str(iCount)
                            lblCount.Refresh()
                        End If
                    End While
                    FileClose(1)
                    lblCount.Text = "Importing " & impType & ": " & Str(iCount) & " (DONE)"
                    lblCount.Refresh()
                End If
            End If
        Catch ex As System.Exception
            ShowError(ex, "import_old_DBs")
            FileClose(1)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the selected field-order entry with its neighbour, and the selection follows it: iDir
    ''' 0 moves it up, any other value moves it down. Nothing happens with no selection or at the
    ''' list's end in that direction.
    ''' </summary>
    Private Sub cmdMove(ByVal iDir As Integer)
        Try
            If lstFieldsImport.SelectedIndex = -1 Then Exit Sub
            Dim iSel As Integer = lstFieldsImport.SelectedIndex
            lstFieldsImport.SelectedItems.Clear()
            Dim sTmp As String
            If iDir = 0 Then
                If iSel = 0 Then Exit Sub
                sTmp = GetItemString(lstFieldsImport, iSel)
                SetItemString(lstFieldsImport, iSel, GetItemString(lstFieldsImport, iSel - 1))
                SetItemString(lstFieldsImport, iSel - 1, sTmp)
                lstFieldsImport.SelectedIndex = iSel - 1
            Else
                If iSel = lstFieldsImport.Items.Count - 1 Then Exit Sub
                sTmp = GetItemString(lstFieldsImport, iSel)
                SetItemString(lstFieldsImport, iSel, GetItemString(lstFieldsImport, iSel + 1))
                SetItemString(lstFieldsImport, iSel + 1, sTmp)
                lstFieldsImport.SelectedIndex = iSel + 1
            End If
        Catch ex As System.Exception
            ShowError(ex, "cmdMove")
        End Try
    End Sub

    Private Sub cmdSelect_Import(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelect.Click
        Try
            ' The dialog opens in the folder of the current path when that path contains a dot.
            ' InStrRev gives the 1-based position of the last backslash, so the substring keeps
            ' the path through that backslash.
            If InStr(lblFilename.Text, ".", CompareMethod.Binary) > 0 Then OpenFileDialog1.InitialDirectory = lblFilename.Text.Substring(0, InStrRev(lblFilename.Text, "\", , CompareMethod.Binary))
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.FilterIndex = 5
            If optFormatOldVersion.Checked Then OpenFileDialog1.FilterIndex = 3
            If optFormatCSV.Checked Then OpenFileDialog1.FilterIndex = 4
            Dim result As System.Windows.Forms.DialogResult = OpenFileDialog1.ShowDialog
            ' A cancelled dialog leaves the previous path in place.
            If result <> System.Windows.Forms.DialogResult.Cancel Then
                lblFilename.Text = OpenFileDialog1.FileName
            End If
        Catch ex As System.Exception
            ShowError(ex, "cmdSelect_Import")
        End Try
    End Sub

    ''' <summary>
    ''' Restores the last file, checkbox states and format from the INI file, with the checkboxes
    ''' defaulting to ticked ("1"). When import_old_data is set, the old-version option and the old
    ''' data file under dataPath are forced instead. Otherwise any unrecognised saved format selects
    ''' the marker-format option.
    ''' </summary>
    Private Sub frmImport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Dim INIVal As String = ReadINI("Main", "ImportFile", "", INIfile)
            If INIVal <> "" Then lblFilename.Text = INIVal
            INIVal = ReadINI("Main", "ImportChkDupe", "1", INIfile)
            If CInt(INIVal) = 0 Then chkAddDupe.Checked = False
            INIVal = ReadINI("Main", "ImportChkMaster", "1", INIfile)
            If CInt(INIVal) = 0 Then chkAddMaster.Checked = False
            If import_old_data Then
                MsgBox("The import form will now be shown, please use it to import your old PDACookbook data.", MsgBoxStyle.OkOnly, "Import PDACookbook Recipes")
                optFormatOldVersion.Checked = True
                lblFilename.Text = dataPath & "PDACookbkDB.cdb"
            Else
                INIVal = ReadINI("Main", "ImportFormat", "MealMaster", INIfile)
                If INIVal = "CSV" Then
                    optFormatCSV.Checked = True
                ElseIf INIVal = "OldVersion" Then
                    optFormatOldVersion.Checked = True
                Else
                    optFormatMealMaster.Checked = True
                End If
            End If
        Catch ex As System.Exception
            ShowError(ex, "frmImport_Load")
        End Try
    End Sub

    ''' <summary>
    ''' Enables the field-order controls only while the CSV option is checked. Each option's
    ''' CheckedChanged handler calls it, so switching format updates them.
    ''' </summary>
    Private Sub setImportControls(ByVal setting As Integer)
        ' For the import checkboxes
        Dim setTo As Boolean
        If optFormatCSV.Checked Then setTo = True Else setTo = False
        cmdAdd.Enabled = setTo
        cmdRemove.Enabled = setTo
        cmdAll.Enabled = setTo
        cmdNone.Enabled = setTo
        lstFieldsAvailable.Enabled = setTo
        lstFieldsImport.Enabled = setTo
        cmdUp.Enabled = setTo
        cmdDown.Enabled = setTo
        lblListAvailable.Enabled = setTo
        lblListImport.Enabled = setTo
        lblOrder.Enabled = setTo
    End Sub

    Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click
        cmdMove(0)
    End Sub

    Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click
        cmdMove(1)
    End Sub

    Private Sub optFormatMealMaster_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optFormatMealMaster.CheckedChanged
        setImportControls(0)
    End Sub

    Private Sub optFormatOldVersion_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optFormatOldVersion.CheckedChanged
        setImportControls(1)
    End Sub

    Private Sub optFormatCSV_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optFormatCSV.CheckedChanged
        setImportControls(2)
    End Sub

    ''' <summary>
    ''' Removes every selected entry. The For bound is fixed when the loop starts, so after each
    ''' RemoveAt, i steps back to recheck the item that moved into its place, and the guard exits
    ''' once i passes the shrunken list.
    ''' </summary>
    Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
        Try
            Dim i As Integer
            If lstFieldsImport.SelectedIndex = -1 Then Exit Sub
            For i = 0 To lstFieldsImport.Items.Count - 1
                If i > lstFieldsImport.Items.Count - 1 Then Exit For
                If lstFieldsImport.GetSelected(i) = True Then
                    lstFieldsImport.Items.RemoveAt(i)
                    i = i - 1
                End If
            Next i
            ' Keeps a selection on the last item when the selected index is now past the end.
            If lstFieldsImport.SelectedIndex > lstFieldsImport.Items.Count - 1 And lstFieldsImport.Items.Count > 0 Then
                lstFieldsImport.SetSelected(lstFieldsImport.Items.Count - 1, True)
            End If
        Catch ex As System.Exception
            ShowError(ex, "cmdRemove_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Appends each selected available field to the import order, with duplicates allowed; a
    ''' repeated Title column is joined onto the title during a CSV import.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Try
            Dim i As Integer
            If lstFieldsAvailable.SelectedIndex = -1 Then Exit Sub
            For i = 0 To lstFieldsAvailable.Items.Count - 1
                If lstFieldsAvailable.GetSelected(i) = True Then
                    lstFieldsImport.Items.Add(GetItemString(lstFieldsAvailable, i))
                End If
            Next i
        Catch ex As System.Exception
            ShowError(ex, "cmdAdd_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the import order with every available field from index 1 on, so the first available
    ''' entry is not copied.
    ''' </summary>
    Private Sub cmdAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAll.Click
        Try
            Dim i As Integer
            lstFieldsImport.Items.Clear()
            For i = 1 To lstFieldsAvailable.Items.Count - 1
                lstFieldsImport.Items.Add(GetItemString(lstFieldsAvailable, i))
            Next i
        Catch ex As System.Exception
            ShowError(ex, "cmdAll_Click")
        End Try
    End Sub

    Private Sub cmdNone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNone.Click
        Try
            lstFieldsImport.Items.Clear()
        Catch ex As System.Exception
            ShowError(ex, "cmdNone_Click")
        End Try
    End Sub


    Private Sub frmImport_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
    End Sub
End Class

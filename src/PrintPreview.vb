' Builds a printable document from the database for one of three kinds of output, chosen by
' varDoc: a shopping list, a menu planner, or recipes. Recipes print either as an index or as full
' details, for all matching recipes, the grid's selected rows, or every recipe planned on the
' menu. The Load handler clears the document, applies font size and footer, and runs the query for
' the chosen output. For recipes it calls print_recipe_index or print_recipe_details once per row
' while the shared reader sits on that row. The document is generated only after all content has
' been added.
Imports C1.C1Preview
Imports System.Data.OleDb

Public Class PrintPreview

#Region "Declarations"
    ''' <summary>
    ''' Shared with print_recipe_index and print_recipe_details, which read the row this reader is
    ''' positioned on, so they must only be called after a successful Read.
    ''' </summary>
    Dim records As OleDbDataReader
    ''' <summary>
    ''' Table row index for the list and index tables, where row 0 is the header and each record
    ''' advances it before writing. In detail mode it only counts printed recipes, so a value above
    ''' zero means a separator or page break is needed.
    ''' </summary>
    Dim intRowCounter As Integer
    ''' <summary>
    ''' Created once with the form; the index rows written by print_recipe_index go into this table.
    ''' </summary>
    Dim rtIndex As New RenderTable()
#End Region

#Region "Form Events"
    ''' <summary>
    ''' Assembles the whole document when the form loads. Any exception closes the current reader
    ''' and is reported through ShowError instead of propagating.
    ''' </summary>
    Private Sub PrintPreview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim footer As RenderTable
            Dim strFontSize As String
            Dim fntSize As Single

            C1PrintDocument1.Clear()

            ' The stored size is used only when it parses above 5, so "12" gives 12pt, while "3",
            ' an empty value or non-numeric text falls back to 10pt.
            strFontSize = ReadINI("Main", "print_fontsize", "10", INIfile)
            fntSize = 10
            If Val(strFontSize) > 5 Then fntSize = CSng(Val(strFontSize))
            C1PrintDocument1.Style.FontSize = fntSize

            ' A fresh default layout is created before the footer is attached to it.
            C1PrintDocument1.PageLayouts.Default = New PageLayout()

            'set the footer (RenderTable to display multiple text columns)
            footer = New RenderTable()
            footer.Cells(0, 0).Text = Format(Now, "MMM d, yyyy")
            footer.Cells(0, 1).Text = "PDACookbook Plus"
            ' [PageNo] and [PageCount] are tags that the preview engine replaces on each page, for
            ' example "Page 2 of 5".
            footer.Cells(0, 2).Text = "Page [PageNo] of [PageCount]"
            footer.Cols(0).Style.TextAlignHorz = AlignHorzEnum.Left
            footer.Cols(1).Style.TextAlignHorz = AlignHorzEnum.Center
            footer.Cols(2).Style.TextAlignHorz = AlignHorzEnum.Right
            C1PrintDocument1.PageLayouts.Default.PageFooter = footer
            'first record in recordset prints the column header
            intRowCounter = 0

            'clear output
            C1PrintDocument1.Body.Children.Clear()

            ' Only "shoplist" and "menu" are tested by name; any other value prints recipes.
            If varDoc = "shoplist" Then
                ' Every query in this form skips rows whose REC_STATUS is 2.
                cmd.CommandText = "SELECT * FROM PDACookbookShop WHERE " & _
                "[REC_STATUS]<>2 ORDER BY [Key] ASC"
                records = cmd.ExecuteReader
                ' With no rows, nothing at all is added to the body, not even the title, so the
                ' preview is blank apart from the footer.
                If records.HasRows Then
                    'title
                    Dim title As New RenderParagraph(AlignHorzEnum.Center)
                    title.Content.AddText("Shopping List - PDACookbook Plus" & vbCrLf & vbCrLf)
                    title.Style.FontBold = True
                    C1PrintDocument1.Body.Children.Add(title)
                    'create table to store shopping list
                    Dim rtShop As New RenderTable()

                    'column headers
                    rtShop.Cells(intRowCounter, 0).Text = "Qty "
                    rtShop.Cells(intRowCounter, 1).Text = "Amt "
                    rtShop.Cells(intRowCounter, 2).Text = "Item "
                    rtShop.Cells(intRowCounter, 3).Text = "Aisle "
                    rtShop.Cells(intRowCounter, 4).Text = "Store "

                    ' Columns 4 to 8 of each row fill Qty, Amt, Item, Aisle and Store. Null fields
                    ' leave their cell empty but still take a row.
                    Do While records.Read()

                        intRowCounter = intRowCounter + 1
                        'qty
                        If Not records.Item(4) Is DBNull.Value Then
                            rtShop.Cells(intRowCounter, 0).Text = records.GetString(4)
                        End If
                        'amount
                        If Not records.Item(5) Is DBNull.Value Then
                            rtShop.Cells(intRowCounter, 1).Text = records.GetString(5)
                        End If
                        'item
                        If Not records.Item(6) Is DBNull.Value Then
                            rtShop.Cells(intRowCounter, 2).Text = records.GetString(6)
                        End If
                        'aisle
                        If Not records.Item(7) Is DBNull.Value Then
                            rtShop.Cells(intRowCounter, 3).Text = records.GetString(7)
                        End If
                        'store
                        If Not records.Item(8) Is DBNull.Value Then
                            rtShop.Cells(intRowCounter, 4).Text = records.GetString(8)
                        End If
                    Loop
                    ' The Item column takes whatever width the fixed 10/10/17/17 percent columns
                    ' leave over.
                    rtShop.Cols(0).Width = "10%"
                    rtShop.Cols(1).Width = "10%"
                    rtShop.Cols(2).SizingMode = TableSizingModeEnum.Auto
                    rtShop.Cols(3).Width = "17%"
                    rtShop.Cols(4).Width = "17%"
                    C1PrintDocument1.Body.Children.Add(rtShop)
                    ' Marks row 0 as a page header so the column titles repeat at the top of every
                    ' page the table spans.
                    rtShop.RowGroups(0, 1).PageHeader = True
                    rtShop.Rows(0).Style.GridLines.Bottom = New LineDef("0.5mm", Color.Black)
                End If
                records.Close()

                '------------------------------------------------------------------------

            ElseIf varDoc = "menu" Then

                ' Same layout as the shopping list, but with three columns. Fields 3 to 5 are read
                ' without null checks, so they must hold values.
                cmd.CommandText = "SELECT * FROM PDACookbookMenu WHERE " & _
                "[REC_STATUS]<>2 ORDER BY [Key] ASC"
                records = cmd.ExecuteReader
                If records.HasRows Then
                    'title (centered)
                    Dim title As New RenderParagraph(AlignHorzEnum.Center)
                    title.Style.FontBold = True
                    title.Content.AddText("Menu Planner - PDACookbook Plus" & vbCrLf & vbCrLf)
                    C1PrintDocument1.Body.Children.Add(title)
                    Dim rtMenu As New RenderTable()

                    'column headers
                    rtMenu.Cells(intRowCounter, 0).Text = "Date"
                    rtMenu.Cells(intRowCounter, 1).Text = "Meal"
                    rtMenu.Cells(intRowCounter, 2).Text = "Recipe/Item"

                    ' Field 3 must be at least eight characters holding the year in positions 0-3,
                    ' the month in 4-5 and the day in 6-7. It is printed in the current culture's
                    ' short date format.
                    Do While records.Read()

                        intRowCounter = intRowCounter + 1
                        'date
                        Dim strMenuDate As String = records.GetString(3)
                        ' The substrings are converted implicitly to integers for the Date
                        ' constructor, so non-digit text there raises an error that the Catch
                        ' reports.
                        Dim menudate As Date = New Date(strMenuDate.Substring(0, 4), _
                            strMenuDate.Substring(4, 2), _
                            strMenuDate.Substring(6, 2))
                        rtMenu.Cells(intRowCounter, 0).Text = Format(menudate, "d")
                        'meal
                        rtMenu.Cells(intRowCounter, 1).Text = records.GetString(4)
                        'recipe
                        rtMenu.Cells(intRowCounter, 2).Text = records.GetString(5)

                    Loop
                    rtMenu.Cols(0).Width = "18%"
                    rtMenu.Cols(1).Width = "18%"
                    rtMenu.Cols(2).SizingMode = TableSizingModeEnum.Auto
                    C1PrintDocument1.Body.Children.Add(rtMenu)
                    rtMenu.RowGroups(0, 1).PageHeader = True
                    rtMenu.Rows(0).Style.GridLines.Bottom = New LineDef("0.5mm", Color.Black)
                End If
                records.Close()

                '-------------------------------------------------------------------------
            Else
                ' Index mode puts the title and the header row of rtIndex in place before any rows
                ' exist. The rows filled in later still show because the document is only
                ' generated at the end.
                If frmPrintOptions.optPrintIndex.Checked = True Then
                    ' Print a recipe index to show recipes on file and which
                    ' categories the recipes fall into.
                    Dim recipe As New RenderParagraph(AlignHorzEnum.Center)
                    recipe.Content.AddText("Recipe Index List - PDACookbook Plus" & vbCrLf & vbCrLf)
                    recipe.Style.FontBold = True
                    C1PrintDocument1.Body.Children.Add(recipe)
                    ' Only rtIndex's header is written here; its data rows come from
                    ' print_recipe_index.
                    C1PrintDocument1.Body.Children.Add(rtIndex)
                    rtIndex.Cells(0, 0).Text = "Recipe"
                    rtIndex.Cells(0, 1).Text = "Categories"
                    rtIndex.RowGroups(0, 1).PageHeader = True
                    rtIndex.Rows(0).Style.GridLines.Bottom = New LineDef("0.5mm", Color.Black)
                End If
                If frmPrintOptions.optPrintAll.Checked = True Then
                    ' An empty Criteria forces sorting by Key. Otherwise the sort in SearchSort is
                    ' used.
                    If Criteria = "" Then SearchSort = "[Key] ASC"
                    ' Criteria is appended directly after the status test, so when it is not empty
                    ' it must begin with a connecting operator such as AND.
                    cmd.CommandText = "SELECT * FROM PDACookbookRecipes WHERE REC_STATUS <> 2 " & _
                        Criteria & " ORDER BY " & SearchSort
                    records = cmd.ExecuteReader
                    If records.HasRows Then
                        Do While records.Read
                            If frmPrintOptions.optPrintIndex.Checked = True Then
                                print_recipe_index()
                            Else
                                print_recipe_details()
                            End If
                        Loop
                    End If
                    records.Close()
                ElseIf frmPrintOptions.optPrintSelected.Checked = True Then
                    Dim i As Integer
                    Dim strKey As String
                    ' Scans grid rows from index 1 upward; row 0 is never examined. Each selected
                    ' row triggers its own query.
                    For i = 1 To MainForm.gridRecipes.Rows.Count - 1
                        If MainForm.gridRecipes.Rows(i).Selected Then
                            ' Column 4 of the grid holds the recipe Key. Single quotes are doubled
                            ' before it is placed inside the quoted SQL literal.
                            strKey = MainForm.gridRecipes.GetData(i, 4)
                            cmd.CommandText = "SELECT * FROM PDACookbookRecipes WHERE " & _
                                "[REC_STATUS]<>2 AND [Key]='" & strKey.Replace("'", "''") & "'"
                            records = cmd.ExecuteReader
                            If records.HasRows Then
                                records.Read()
                                If frmPrintOptions.optPrintIndex.Checked = True Then
                                    print_recipe_index()
                                Else
                                    print_recipe_details()
                                End If
                            End If
                            records.Close()
                        End If
                    Next
                Else
                    'for the menu planner we print the recipes planned on the menu.
                    'Recipes can be planned multiple times over the course of the week
                    Dim cmd2 As OleDbCommand
                    ' rec2 walks the menu rows on cmd while a second command, cmd2, fetches each
                    ' recipe, because rec2 stays open for the whole loop.
                    Dim rec2 As OleDbDataReader
                    cmd.CommandText = "SELECT * FROM PDACookbookMenu WHERE REC_STATUS <> 2 " & _
                        "ORDER BY [Key] ASC"
                    rec2 = cmd.ExecuteReader
                    If rec2.HasRows Then
                        ' cmd2 is created only when the menu has rows, and it shares con.
                        cmd2 = New OleDbCommand
                        cmd2.Connection = con
                        Do While rec2.Read
                            'get the recipe
                            cmd2.CommandText = "SELECT * FROM PDACookbookRecipes WHERE " & _
                                "[REC_STATUS]<>2 AND [Key]='" & CreateKey(rec2.GetValue(5)).Replace("'", "''") & "'"
                            ' Field 5 of the menu row is passed through CreateKey to form the
                            ' recipe Key, with quotes doubled as above. A menu row with no
                            ' matching recipe prints nothing.
                            records = cmd2.ExecuteReader
                            If records.HasRows Then
                                records.Read()
                                If frmPrintOptions.optPrintIndex.Checked = True Then
                                    print_recipe_index()
                                Else
                                    print_recipe_details()
                                End If
                            End If
                            records.Close()
                        Loop
                    End If
                    rec2.Close()
                End If
            End If

            ' Lays out pages from everything added to the body. Generation happens once, after all
            ' branches finish.
            C1PrintDocument1.Generate()
            System.Windows.Forms.Cursor.Current = Cursors.Default

        Catch ex As Exception
            ' Only the recipe/list reader is closed here; on the Catch path the cursor reset below
            ' is skipped.
            If records IsNot Nothing Then records.Close()
            ShowError(ex, "PrintPreview_Load")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Adds one index row for the current record: name from field 3, categories from field 4.
    ''' </summary>
    Public Sub print_recipe_index()
        Dim strCats As String = ""

        intRowCounter = intRowCounter + 1
        ' Advances before writing, so the first recipe lands in row 1 under the header written
        ' during Load.
        rtIndex.Cells(intRowCounter, 0).Text = records.GetString(3)
        If Not records.Item(4) Is DBNull.Value Then
            strCats = records.GetString(4)
            ' Categories are stored with a trailing separator. "Soup~Dessert~" loses its last
            ' character and becomes "Soup, Dessert". A one-character value leaves the cell empty.
            If strCats.Length > 1 Then
                strCats = strCats.Substring(0, strCats.Length - 1)
                rtIndex.Cells(intRowCounter, 1).Text = strCats.Replace("~", ", ")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds one recipe's full printout for the current record: name, optional picture, info lines,
    ''' ingredients, instructions and nutrition. Errors are reported through ShowError and do not
    ''' stop the caller's loop.
    ''' </summary>
    Public Sub print_recipe_details()
        Dim rtIG As RenderTable
        Dim rtNU As RenderTable
        Dim recipe As RenderParagraph
        Dim recipeInfo As RenderParagraph
        Dim strField As String
        Dim i As Integer
        Dim strArr1() As String
        Dim strArr2() As String

        Try
            strField = ""
            '********************************************************************************************************************
            '*** Print Recipe Name
            '********************************************************************************************************************
            recipe = New RenderParagraph(AlignHorzEnum.Center)
            ' The first recipe starts directly after the previous content. Later ones get either a
            ' page break or a separator, depending on the new-page option.
            If intRowCounter > 0 Then
                If frmPrintOptions.chkNewPage.Checked Then
                    'new page for recipe
                    recipe.BreakBefore = BreakEnum.Page
                Else
                    'add line (use render area)
                    Dim spacer1 As New RenderParagraph()
                    spacer1.Content.AddText(vbCrLf)
                    C1PrintDocument1.Body.Children.Add(spacer1)
                    ' The separator is a black-filled area holding a line as wide as the page's
                    ' width setting, between two blank paragraphs.
                    Dim line As New RenderLine(C1PrintDocument1)
                    line.Width = C1PrintDocument1.PageLayout.PageSettings.Width
                    line.Height = "0.5mm"
                    Dim area As New RenderArea()
                    area.Style.BackColor = Color.Black
                    area.Children.Add(line)
                    C1PrintDocument1.Body.Children.Add(area)
                    Dim spacer2 As New RenderParagraph()
                    spacer2.Content.AddText(vbCrLf)
                    C1PrintDocument1.Body.Children.Add(spacer2)
                End If
            End If
            recipe.Style.FontBold = True
            recipe.Content.AddText(records.GetString(3) & vbCrLf & vbCrLf)
            C1PrintDocument1.Body.Children.Add(recipe)

            '********************************************************************************************************************
            '*** Print Picture, if any
            '********************************************************************************************************************
            If frmPrintOptions.chkPicture.Checked = True Then
                ' Field 13 holds an image file name under dataPath's graphics folder. A name of
                ' four characters or fewer is ignored, and a missing file adds nothing.
                If Not records.Item(13) Is DBNull.Value Then
                    strField = records.GetString(13)
                    If strField.Length > 4 Then
                        strField = dataPath & "graphics\" & strField
                        If My.Computer.FileSystem.FileExists(strField) Then
                            'create table to hold the picture
                            Dim rtPict As New RenderTable(C1PrintDocument1)
                            rtPict.Height = "2in"
                            Dim img As New RenderImage(C1PrintDocument1)
                            ' Backslashes are turned into forward slashes before loading the file.
                            img.Image = System.Drawing.Image.FromFile(strField.Replace("\", "/"))
                            rtPict.Cells(0, 0).RenderObject = img
                            ' The image sits in a single-cell table fixed at 2 inches tall,
                            ' centred, with its proportions kept.
                            rtPict.Style.ImageAlign.KeepAspectRatio = True
                            rtPict.Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                            C1PrintDocument1.Body.Children.Add(rtPict)
                        End If
                    End If
                End If
            End If

            '********************************************************************************************************************
            '*** Print the categories 
            '********************************************************************************************************************
            recipeInfo = New RenderParagraph()

            ' Same trailing-separator trim as in print_recipe_index, producing a "Categories:"
            ' line.
            If Not records.Item(4) Is DBNull.Value Then
                strField = records.GetString(4)
                If strField.Length > 1 Then
                    strField = strField.Substring(0, strField.Length - 1)
                    recipeInfo.Content.AddText("Categories: " & _
                                            Replace(strField, "~", ", ") & vbCrLf)
                End If
            End If

            '********************************************************************************************************************
            '*** Print the serving size
            '********************************************************************************************************************
            If Not records.Item(5) Is DBNull.Value Then
                ' Serves, Rating, Source and Prep Time each print only when non-null and
                ' non-empty, with any tildes shown as ", ".
                strField = records.GetString(5)
                If strField.Length > 0 Then
                    recipeInfo.Content.AddText("Serves: " & _
                                            Replace(strField, "~", ", ") & vbCrLf)
                End If
            End If

            '********************************************************************************************************************
            '*** Print the rating
            '********************************************************************************************************************
            If Not records.Item(9) Is DBNull.Value Then
                strField = records.GetString(9)
                If strField.Length > 0 Then
                    recipeInfo.Content.AddText("Rating: " & _
                                            Replace(strField, "~", ", ") & vbCrLf)
                End If
            End If

            '********************************************************************************************************************
            '*** Print the source
            '********************************************************************************************************************
            If Not records.Item(10) Is DBNull.Value Then
                strField = records.GetString(10)
                If strField.Length > 0 Then
                    recipeInfo.Content.AddText("Source: " & _
                                            Replace(strField, "~", ", ") & vbCrLf)
                End If
            End If
            '********************************************************************************************************************
            '*** Print Prep/Cook Time
            '********************************************************************************************************************
            If Not records.Item(12) Is DBNull.Value Then
                strField = records.GetString(12)
                If strField.Length > 0 Then
                    recipeInfo.Content.AddText("Prep Time: " & _
                                            Replace(strField, "~", ", ") & vbCrLf)
                End If
            End If
            '********************************************************************************************************************
            '*** Setup and print recipe ingredients (this shows in all view formats)
            '********************************************************************************************************************
            recipeInfo.Content.AddText(vbCrLf & "Ingredients:" & vbCrLf)
            ' The "Ingredients:" heading is always added, even when the ingredient field is null
            ' or too short to produce a table.
            C1PrintDocument1.Body.Children.Add(recipeInfo)

            If Not records.Item(6) Is DBNull.Value Then
                strField = records.GetString(6)
                If strField.Length > 1 Then

                    'create table to store ingredient information
                    rtIG = New RenderTable()

                    'the data records are separated by tilde and an array of data to display is setup for 
                    '3 columns in the table
                    strArr1 = Split(strField, "~", -1, CompareMethod.Text)
                    ' Entries are tilde-terminated, so the split leaves an empty last element that
                    ' the UBound minus 1 bound skips. "1|cup|flour~2|tbsp|sugar~" splits into
                    ' three parts and fills rows 0 and 1.
                    For i = 0 To UBound(strArr1) - 1

                        'the displayed data is separated by a pipe and needs to be in an array to add it to the table
                        strArr2 = Split(strArr1(i), "|", -1, CompareMethod.Text)
                        ' Each entry's pipe-separated parts fill up to three columns. An entry
                        ' with no pipe fills only the first cell.
                        rtIG.Cells(i, 0).Text = " " & strArr2(0)
                        If UBound(strArr2) > 0 Then
                            rtIG.Cells(i, 1).Text = " " & strArr2(1)
                        End If
                        If UBound(strArr2) > 1 Then
                            rtIG.Cells(i, 2).Text = "  " & strArr2(2)
                        End If
                    Next
                    ' Auto widths on the table, its columns and its child objects let the table
                    ' shrink to its content instead of spanning the page.
                    rtIG.Width = Unit.Auto
                    rtIG.ColumnSizingMode = TableSizingModeEnum.Auto
                    Dim ob As RenderObject
                    For Each ob In rtIG.Children
                        ob.Width = Unit.Auto
                    Next
                    C1PrintDocument1.Body.Children.Add(rtIG)
                End If
            End If

            '********************************************************************************************************************
            '*** Setup and print recipe instructions
            '********************************************************************************************************************
            If Not records.Item(7) Is DBNull.Value Then
                strField = records.GetString(7)
                If strField.Length > 0 Then
                    Dim instructions As New RenderParagraph()
                    instructions.Content.AddText(vbCrLf & "Instructions:" & vbCrLf & strField & vbCrLf)
                    C1PrintDocument1.Body.Children.Add(instructions)
                End If
            End If

            '********************************************************************************************************************
            '*** Setup and print Nutrition Data (0 to multiple records)
            '********************************************************************************************************************
            If Not records.Item(8) Is DBNull.Value Then
                strField = records.GetString(8)
                If strField.Length > 1 Then

                    'add a heading for the Nutrition info
                    Dim nutritionHeading As New RenderParagraph()
                    nutritionHeading.Content.AddText(vbCrLf & "Nutrition:" & vbCrLf)
                    C1PrintDocument1.Body.Children.Add(nutritionHeading)

                    'create table to store nutrition information
                    rtNU = New RenderTable()

                    'the data records are separated by tilde and an array of data to display is setup for 
                    '3 columns in the table
                    strArr1 = Split(strField, "~", -1, CompareMethod.Text)
                    ' Uses the same tilde-terminated layout as the ingredients, but each entry
                    ' must hold at least three pipe-separated parts, since parts 1 and 2 are read
                    ' without the bound checks used above.
                    For i = 0 To UBound(strArr1) - 1

                        'the displayed data is separated by a pipe and needs to be in an array to add it to the table
                        strArr2 = Split(strArr1(i), "|", -1, CompareMethod.Text)
                        rtNU.Cells(i, 0).Text = " " & strArr2(0)
                        rtNU.Cells(i, 1).Text = " " & strArr2(1)
                        rtNU.Cells(i, 2).Text = "  " & strArr2(2)

                    Next
                    rtNU.Width = Unit.Auto
                    rtNU.ColumnSizingMode = TableSizingModeEnum.Auto
                    Dim ob As RenderObject
                    For Each ob In rtNU.Children
                        ob.Width = Unit.Auto
                    Next
                    C1PrintDocument1.Body.Children.Add(rtNU)
                End If
            End If

            ' Only reached when nothing above threw, so a recipe that failed part-way does not
            ' count toward the separator check for the next recipe.
            intRowCounter = intRowCounter + 1

        Catch ex As Exception
            ShowError(ex, "print_recipe_details")
        End Try
    End Sub

End Class

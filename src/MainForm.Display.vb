#Region "Imports Lines"
Imports System.Data.OleDb
#End Region

Partial Friend Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Controls"
    Private mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSmartNtrn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUStoMetric As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuConvertStdUnits As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHandheld As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSyncWM As System.Windows.Forms.ToolStripMenuItem
#End Region

#Region "Variable Declarations"

    Private Mode As String     'Mode Functions - Add, Edit

    Private Rate_Code As String
    Private Source_Code As String
    Private strClipBoard As String
#End Region

#Region "Methods & Functions"

    Public Sub LoadCombos()
        'Description: Loads the two combos on the form with
        '             the source and rating values.

        'Declare Variables
        Dim myReader As OleDb.OleDbDataReader

        'Assign The Rating Values to the Combo
        cmd.CommandText = "SELECT * FROM PDACookbookRating WHERE REC_STATUS <> 2"

        'Execute
        myReader = cmd.ExecuteReader()

        'Fill the Items.
        cboRating.Items.Clear()
        If myReader.HasRows Then
            Do While myReader.Read()
                ' Column 3 is the text shown in the combo.
                cboRating.Items.Add(myReader(3))
            Loop
        End If

        'Close the ACCESS Connection
        myReader.Close()

        'Assign The Source Values to the Combo
        cmd.CommandText = "SELECT * FROM PDACookbookSource WHERE REC_STATUS <> 2"

        'Execute
        myReader = cmd.ExecuteReader()

        'Fill the Items.
        cboSource.Items.Clear()
        If myReader.HasRows Then
            Do While myReader.Read()
                cboSource.Items.Add(myReader(3))
            Loop
        End If

        'Close the ACCESS Connection
        myReader.Close()

    End Sub

    Public Sub resize_grid()

        'Assign variables
        Dim tot_width As Integer = (gridRecipes.Cols(1).Width + gridRecipes.Cols(2).Width + gridRecipes.Cols(0).Width + gridRecipes.Cols(3).Width)

        Dim prct_Recp As Double = gridRecipes.Cols(0).Width / tot_width
        Dim prct_Source As Double = gridRecipes.Cols(1).Width / tot_width
        Dim prct_Rating As Double = gridRecipes.Cols(2).Width / tot_width
        Dim prct_Categs As Double = gridRecipes.Cols(3).Width / tot_width

        gridRecipes.Cols(0).Width = prct_Recp * gridRecipes.Width
        gridRecipes.Cols(1).Width = prct_Source * gridRecipes.Width
        gridRecipes.Cols(2).Width = prct_Rating * gridRecipes.Width
        gridRecipes.Cols(3).Width = prct_Categs * gridRecipes.Width

        'Resize Ingredients Grid to match
        grdIngredients.SetData(0, 0, "Qty")
        grdIngredients.SetData(0, 1, "Unit")
        grdIngredients.SetData(0, 2, "Ingredient")

        ' Qty and Unit get 20% each and the ingredient text gets 60%, so the three columns fill
        ' the grid width.
        grdIngredients.Cols(0).Width = (grdIngredients.Width * 0.2)
        grdIngredients.Cols(1).Width = (grdIngredients.Width * 0.2)
        grdIngredients.Cols(2).Width = (grdIngredients.Width * 0.6)

        'Resize nutrition grid
        gridNutrition.SetData(0, 0, "Qty") : gridNutrition.SetData(0, 1, "Unit") : gridNutrition.SetData(0, 2, "Item")
        gridNutrition.Cols(0).Width = (gridNutrition.Width * 0.2)
        gridNutrition.Cols(1).Width = (gridNutrition.Width * 0.2)
        gridNutrition.Cols(2).Width = (gridNutrition.Width * 0.6)

    End Sub

    Public Sub Parse(ByRef bigstring As String)
        'Description: Takes the ingredient string passed and creates
        ' values that are separated by a ~.  Putting the <cr> in a separate cell

        'Declare Variables
        Dim ans As String
        Dim x As Integer
        Dim y As Integer
        Dim newrecordR() As String
        Dim newrecord() As String
        Dim temp As String

        Try
            'Call the Smart Split
            txtIngredients.Text = smart_split(bigstring)

            'Fill the Dropdown Lists
            Call FillLists()

            'Determine if they want to convert the units...
            result = 0

            'If so, do it without asking.
            ans = get_pref("PDACookbookPrefs", "abbrev_ingr")

            If Val(ans) <> 0 Then
                ' When the abbrev_ingr preference is set (the preferences dialog stores a ticked
                ' box as "-1") the prompt is skipped and the units are converted as if the user had
                ' answered Yes.
                result = MsgBoxResult.Yes
            Else
                result = MsgBox("Would you like to convert the units for this recipe to shorter, standard units?", MsgBoxStyle.YesNo, "Convert Units?")
            End If

            If result = MsgBoxResult.Yes Then
                'Split the bigstring into an array
                newrecordR = Split(txtIngredients.Text, "~", -1, CompareMethod.Text)

                'Set bigstring back to nothing
                txtIngredients.Text = ""

                'Send the array back into the bigstring
                For x = 0 To CShort(UBound(newrecordR) - 1)

                    'Split over the |
                    newrecord = Split(newrecordR(x) & "|", "|", -1, CompareMethod.Text)

                    'Check to see if it is in the drop-down...
                    temp = newrecord(1)

                    ' Only "T" and "T." keep their case, so they stay different from a lowercase
                    ' "t" after LCase. Every other unit is compared in lowercase, so the lookup
                    ' entries must be lowercase too.
                    If temp <> "T" And temp <> "T." Then
                        temp = LCase(temp)
                    End If

                    ' Row 0, column 0 of units_array holds the number of unit pairs as text. Rows
                    ' 1 to that count hold the unit to match in column 0 and its short form in
                    ' column 1. The first match wins, and a unit with no match is kept as it is.
                    For y = 1 To CShort(Val(units_array(0, 0)))
                        If temp = units_array(y, 0) Then
                            temp = units_array(y, 1)
                            Exit For
                        End If
                    Next y

                    'Fill the record back in...
                    '... to the txtIngredients
                    txtIngredients.Text = txtIngredients.Text & newrecord(0) & "|" & temp & "|" & newrecord(2) & "~"
                Next x

                'Call to re-fill the arrays with the newly formatted ingredients
                FillLists()

            End If

        Catch ex As Exception
            ShowError(ex, "Parse")
        End Try
    End Sub

    Public Sub Parse_Ntrn(ByRef bigstring As String)
        'Description: Takes the nutritional string passed and creates
        ' values that are separated by a ~. Putting the <cr> in a separate cell

        'Call the Smart Split - for nutritional info
        Try
            txtNutrition.Text = smart_split_ntrn(bigstring)

            'Fill the Dropdown Lists
            Call FillLists_Ntrn()

        Catch ex As Exception
            ShowError(ex, "Parse_Ntrn")
        End Try
    End Sub

    Public Sub CopySL()

        Dim myReader As OleDb.OleDbDataReader

        Try
            'Initialize the string
            strClipBoard = CR & _
                "Shopping List" & " - " & "PDACookbook" & CR & CR

            cmd.CommandText = "SELECT * FROM PDACookbookShop " & _
            "WHERE [REC_STATUS]<>2 ORDER BY [Key] ASC"

            'Execute
            myReader = cmd.ExecuteReader()

            If myReader.HasRows Then

                'Read the results back from the database
                Do While myReader.Read()

                    'This is very critical.  Even though, for example,
                    'the qty field looks blank in the table, if it hasn't
                    'been set, it is really DBNull.Value.  DBNull.Value
                    'does not equal "" or CStr(""). The only way to check
                    'for it is to directly test for DBNull.Value.

                    'Qty
                    If myReader(4) IsNot DBNull.Value Then : strClipBoard = strClipBoard & CStr(myReader(4)) : End If
                    strClipBoard = strClipBoard & TB

                    'Unit
                    If myReader(5) IsNot DBNull.Value Then : strClipBoard = strClipBoard & CStr(myReader(5)) : End If
                    strClipBoard = strClipBoard & TB

                    'Ingr
                    If myReader(6) IsNot DBNull.Value Then : strClipBoard = strClipBoard & CStr(myReader(6)) : End If
                    strClipBoard = strClipBoard & TB

                    'Done?
                    If myReader(7) IsNot DBNull.Value Then : strClipBoard = strClipBoard & CStr(myReader(7)) : End If
                    ' No tab follows the last column, so each line has exactly four tabs.
                    strClipBoard = strClipBoard & TB

                    'Sort
                    If myReader(8) IsNot DBNull.Value Then : strClipBoard = strClipBoard & CStr(myReader(8)) : End If

                    'New line at end
                    strClipBoard = strClipBoard & vbCrLf

                Loop
            End If

            'Close the ACCESS Connection
            myReader.Close()
        Catch ex As Exception
            ShowError(ex, "CopySL")
        End Try

    End Sub

    Public Sub CopyMenu()

        Dim myReader As OleDb.OleDbDataReader
        Dim temp As String
        Dim tempdt As DateTime

        Try
            'Initialize the string to be copied
            strClipBoard = CR & _
                "Menu Planner" & " - " & "PDACookbook" & CR & CR

            cmd.CommandText = "SELECT * FROM PDACookbookMenu " & _
            "WHERE REC_STATUS <> 2 ORDER BY [Key] ASC"

            'Execute
            myReader = cmd.ExecuteReader()

            If myReader.HasRows Then

                'Read the results back from the database
                Do While myReader.Read()

                    temp = myReader(3)
                    ' The column must start with an eight-digit yyyyMMdd string. The first four
                    ' characters give the year, the next two the month and the last two the day. A
                    ' shorter or non-numeric value throws and ends the copy in ShowError.
                    tempdt = New DateTime(CInt(temp.Substring(0, 4)), CInt(temp.Substring(4, 2)), CInt(temp.Substring(6, 2)))

                    ' "d" formats the date as the short date of the current culture.
                    strClipBoard = strClipBoard & Format(tempdt, "d") & TB
                    strClipBoard = strClipBoard & CStr(myReader(4)) & TB
                    strClipBoard = strClipBoard & CStr(myReader(5)) & vbCrLf

                Loop
            End If

            'Close the ACCESS Connection
            myReader.Close()
        Catch ex As Exception
            If myReader IsNot Nothing Then myReader.Close()
            ShowError(ex, "CopyMenu")
        End Try

    End Sub

    Public Sub CopyClipText()
        'Description: Represents a "full view" of all data for this recip for clipboard export to the PC.

        'Declare Variables
        Dim ctr As Integer
        Dim Words() As String

        Try
            'Build Clipboard Text
            strClipBoard = CR & "Recipe Name: " & txtName.Text & CR & CR

            strClipBoard = strClipBoard & "Categories: "

            For ctr = 0 To lstCatRecipe.Items.Count - 1
                strClipBoard = strClipBoard & Compatibility.VB6.Support.GetItemString(lstCatRecipe, ctr) & ", "
            Next ctr

            'Check for the trailing comma
            If Strings.Right(strClipBoard, 2) = ", " Then
                strClipBoard = Strings.Left(strClipBoard, Strings.Len(strClipBoard) - 2)
            End If
            strClipBoard = strClipBoard & CR

            strClipBoard = strClipBoard & "Serves: " & txtServes.Text & CR
            strClipBoard = strClipBoard & "Source: " & cboSource.Text & CR
            strClipBoard = strClipBoard & "Rating: " & cboRating.Text & CR
            strClipBoard = strClipBoard & "Prep Time: " & txtPrepTime.Text & CR & CR

            strClipBoard = strClipBoard & "Ingredients: " & CR

            Words = Split(txtIngredients.Text, "~", -1, CompareMethod.Text)
            'Write the ingredients
            For ctr = 0 To CShort(UBound(Words) - 1)
                ' Records of three characters or fewer, such as an empty "||", are left out of the
                ' export.
                If Len(Words(ctr)) > 3 Then
                    ' Each "|" becomes a tab, so quantity, unit and ingredient line up as columns
                    ' when pasted.
                    strClipBoard = strClipBoard & Replace(Words(ctr), "|", TB, 1, -1, CompareMethod.Text) & CR
                End If
            Next ctr

            strClipBoard = strClipBoard & CR & "Instructions: " & CR
            strClipBoard = strClipBoard & txtInstructions.Text & CR

            'Write Nutritional information
            If txtNutrition.Text <> "" Then

                strClipBoard = strClipBoard & CR & "Nutritional Information: " & CR
                Words = Split(txtNutrition.Text, "~", -1, CompareMethod.Text)

                For ctr = 0 To CShort(UBound(Words) - 1)
                    If Len(Words(ctr)) > 3 Then
                        strClipBoard = strClipBoard & Replace(Words(ctr), "|", TB, 1, -1, CompareMethod.Text) & CR
                    End If
                Next ctr
            End If

            strClipBoard = strClipBoard & CR & "This recipe exported by PDACookbook Plus - www.quareno.example"

        Catch ex As Exception
            ShowError(ex, "CopyClipText")
        End Try

    End Sub

    Public Sub ChangeMode(ByRef Mode As String)
        'Description: Changes the form from edit to add to filt mode
        If Me.Mode <> "Add" Then Me.Mode = Mode
        If Mode = "Clear" Then Me.Mode = ""

        'Edit or Add Mode
        If Mode = "Add" Or Mode = "Edit" Then
            cmdNew.Enabled = False
            cmdDelete.Enabled = False
            cmdListAll.Enabled = False
            cmdSearch.Enabled = False
            gridRecipes.Enabled = False
            mnuEdit.Enabled = False
            mnuFile.Enabled = False
            cmdNewCancel.Visible = True
            cmdNewSave.Visible = True
            StatusBar1.Items(1).Text = "EDIT MODE"
        Else
            'Turn off Edit
            cmdNewCancel.Visible = False
            cmdNewSave.Visible = False
            mnuEdit.Enabled = True
            mnuFile.Enabled = True
            cmdNew.Enabled = True
            cmdDelete.Enabled = True
            cmdListAll.Enabled = True
            cmdSearch.Enabled = True
            gridRecipes.Enabled = True
            StatusBar1.Items(1).Text = ""
        End If
    End Sub

    Public Sub ShowFields(ByVal Key As String)

        'Declare Variables
        Dim myReader As OleDb.OleDbDataReader

        Try
            If Key = "" Then
                'Blank the Form
                txtName.Text = ""
                txtCategory.Text = ""
                txtServes.Text = ""
                txtPrepTime.Text = ""
                txtIngredients.Text = ""
                txtInstructions.Text = ""
                txtNutrition.Text = ""
                lstCatRecipe.Items.Clear()
                cboSource.Text = ""
                cboRating.Text = ""
                grdIngredients.Clear()
                gridNutrition.Clear()
                lblPicFile.Text = ""
                imgPicture.Image = Nothing
            Else
                'Fill the Form

                cmd.CommandText = "SELECT * FROM PDACookbookRecipes WHERE [Key]='" & Replace(Key, "'", "''") & "'"
                myReader = cmd.ExecuteReader()

                If myReader.HasRows Then
                    ' Only the first matching row is read.
                    myReader.Read()

                    'Fill the Fields
                    txtID.Text = CStr(myReader.GetInt32(0))
                    txtStatus.Text = CStr(myReader.GetInt16(1))
                    txtKey.Text = myReader.GetString(2)
                    txtName.Text = myReader.GetString(3)
                    txtCategory.Text = myReader.GetString(4)
                    txtServes.Text = myReader.GetString(5)

                    'If field is blank
                    If myReader.GetValue(12) IsNot DBNull.Value Then
                        txtPrepTime.Text = myReader.GetString(12)
                    End If

                    txtIngredients.Text = myReader.GetString(6)
                    txtInstructions.Text = myReader.GetString(7)
                    txtNutrition.Text = myReader.GetString(8)

                    'Clear out these first or set index changed does not
                    'get activated when setting the same value
                    cboRating.Text = ""
                    cboSource.Text = ""

                    cboRating.Text = myReader.GetString(9)
                    cboSource.Text = myReader.GetString(10)

                    ''''Clear anything in the picture box first
                    lblPicFile.Text = ""
                    If imgPicture.Image IsNot Nothing Then imgPicture.Image.Dispose()
                    imgPicture.Image = Nothing

                    lblPicFile.Text = myReader.GetString(13)
                    If lblPicFile.Text <> "" Then
                        ' Show the new image.
                        If My.Computer.FileSystem.FileExists(dataPath & "graphics\" & lblPicFile.Text) Then imgPicture.Image = Bitmap.FromFile((dataPath & "graphics\" & lblPicFile.Text).Replace("\", "/"))
                    End If
                End If

                'Close the ACCESS Connection
                myReader.Close()

            End If

        Catch ex As Exception
            If myReader IsNot Nothing Then myReader.Close()
            ShowError(ex, "ShowFields")
        End Try

    End Sub

    Public Sub ShowRecipes()
        'Description: This sub queries the database for show all or search and shows the results in the Grid
        'Calls other functions to split, format and populate the grid with data from the access table.

        Dim rst As OleDb.OleDbDataReader 'Holds the table with the records

        Try
            ' A count of 1 keeps only the header row. Every data row added below goes to
            ' Rows.Count - 1.
            gridRecipes.Rows.Count = 1

            Cursor.Current = Cursors.WaitCursor
            ' frmReady is set to False before the grid fills. The combo TextChanged handlers check
            ' it, so loading data does not switch the form into Edit mode. The Finally block sets
            ' it back on every path.
            Me.Enabled = False
            frmReady = False

            gridRecipes.Redraw = False

            txtInstructions.Visible = False

            'Determine what SQL statement to use in order to populate recordset
            If Criteria = "" Then SearchSort = "[Key] ASC"

            'Query the database...
            cmd.CommandText = "SELECT * FROM PDACookbookRecipes " & _
                "WHERE REC_STATUS <> 2 " & Criteria & " ORDER BY " & SearchSort

            rst = cmd.ExecuteReader()

            Dim temp As String

            If rst.HasRows Then
                'read the DB results into the table.
                Do While rst.Read()

                    'Name
                    gridRecipes.AddItem(CStr(rst(3)))

                    'Source
                    gridRecipes.SetData(gridRecipes.Rows.Count - 1, 1, rst(10), True)

                    'Rating
                    gridRecipes.SetData(gridRecipes.Rows.Count - 1, 2, rst(9), True)

                    ' get rid of trailing tilde so table column is properly formatted for e.g. no trailing comma
                    temp = rst(4).ToString
                    ' For example, "Breads~Soups~" becomes "Breads, Soups". A value without a
                    ' trailing "~" only has its separators replaced.
                    If temp.EndsWith("~") Then temp = temp.Substring(0, temp.Length - 1)
                    temp = Replace(temp, "~", ", ")
                    gridRecipes.SetData(gridRecipes.Rows.Count - 1, 3, temp, True)

                    'Main Index
                    gridRecipes.SetData(gridRecipes.Rows.Count - 1, 4, rst(2), True)

                Loop

                'Close the ACCESS Connection
                rst.Close()

                'Write the status
                If Criteria = "" Then
                    StatusBar1.Items(0).Text = "Listing All: "
                Else
                    StatusBar1.Items(0).Text = "Search Results: "
                End If

                'Show how many records we found
                StatusBar1.Items(0).Text = StatusBar1.Items(0).Text & Trim(Str(gridRecipes.Rows.Count - 1)) & " Recipes"

            Else

                'Close the ACCESS Connection
                rst.Close()

                'There are no records...
                If Criteria = "" Then
                    'When listing ...
                    'Clear and disable form...
                    ChangeMode("Clear")

                    'Show list with no rows...
                    gridRecipes.Visible = True
                Else
                    'When searching turn the button back on
                    result = MsgBox("No records were found matching this search.", MsgBoxStyle.OkOnly, "None Found")

                    'Reset the form to where it was before search...
                    cmdListAll_Click(cmdListAll, New System.EventArgs())
                End If

            End If

            txtInstructions.Visible = True

            'Fill the grid with the data...
            gridRecipes.Redraw = True

            'Select The Top Record..
            If gridRecipes.Rows.Count > 1 Then gridRecipes.Row = 1 : gridRecipes.RowSel = 1

        Catch ex As Exception
            ShowError(ex, "ShowRecipes")
        Finally
            Cursor.Current = Cursors.Default
            Me.Enabled = True
            frmReady = True
            Me.Refresh()
            Application.DoEvents()
        End Try

    End Sub
#End Region

#Region "Event Handlers"
    Private Sub cboSource_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSource.TextChanged
        'Description: Goes into edit mode.

        If cboHold Then Exit Sub

        'Enable Edit Mode
        If Source_Code <> cboSource.Text And frmReady = True Then
            ChangeMode("Edit")
        End If
    End Sub
    Private Sub cboRating_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRating.TextChanged
        'Description: Goes into edit mode.

        If cboHold Then Exit Sub

        'Enable Edit Mode
        If Rate_Code <> cboRating.Text And frmReady = True Then
            ChangeMode("Edit")
        End If
    End Sub
#End Region

End Class

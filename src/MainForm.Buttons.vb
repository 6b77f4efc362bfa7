#Region "Imports statements"
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
#End Region

Partial Friend Class MainForm
   Inherits System.Windows.Forms.Form

   Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
      Dim num_selected, num_rows, bookmark As Integer
      Dim num_deleted As Integer
      Dim str_key As String
      Dim i As Integer
      Try

         num_selected = gridRecipes.Rows.Selected.Count 'how many rows are selected
         num_rows = gridRecipes.Rows.Count - 1  'how many recipes total
         num_deleted = 0
         If num_rows = 0 Then Exit Sub  'no recipes to delete

         If num_selected > 1 Then   'more than one recipe selected
            result = MsgBox(VB6.Format(num_selected, "") & " recipes have been selected. Do you want to delete ALL selected recipes?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Confirm Delete")
         Else 'only one selected
            result = MsgBox("Do you really want to delete this recipe?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Confirm Delete")
         End If

         If result = MsgBoxResult.No Then Exit Sub
         frmReady = False
         Cursor.Current = Cursors.WaitCursor
         Enabled = False
         Refresh()
         Application.DoEvents()
         'GETS KEYS FIRST, THEN DELETES
         For i = 1 To gridRecipes.Rows.Count - 1 'goes thru grid
            If gridRecipes.Rows(i).Selected Then 'only handles rows that are selected
               bookmark = i
               'NEED TO CYCLE THRU ALL ROWS SELECTED
               str_key = gridRecipes.GetData(i, 4)
               ' Keys are read from column 4 and deleted from the database in this first pass.
               ' Rows are removed from the grid only in the second pass, so the row indexes stay
               ' valid while the keys are read.
               delete_record(str_key, "PDACookbookRecipes")
               num_deleted = num_deleted + 1
               If num_deleted = num_selected Then   'all selected deleted
                  Exit For
               End If
            End If
         Next i
         num_deleted = 0
         'REMOVES ROWS
         For i = 1 To gridRecipes.Rows.Count - 1  'goes thru grid
            If gridRecipes.Rows(i).Selected Then 'only handles rows that are selected
               gridRecipes.RemoveItem(i)
               ' RemoveItem moves the following rows up by one, so the index steps back to check
               ' the row that now sits at i.
               i = i - 1
               num_deleted = num_deleted + 1
               If num_deleted = num_selected Then   'all selected deleted
                  Exit For
               End If
            End If
         Next i
         ChangeMode("Clear")
         ' An empty Criteria means the grid shows every recipe, not a search result.
         If Criteria = "" Then
            StatusBar1.Items.Item(0).Text = "Listing All: "
         Else
            StatusBar1.Items.Item(0).Text = "Search Results: "
         End If
         StatusBar1.Items.Item(0).Text = StatusBar1.Items.Item(0).Text & "(" & Trim$(Str$(gridRecipes.Rows.Count - 1)) & " Recipes)"
         frmReady = True   'enable events

         'SELECTS NEXT RECIPE IN THE GRID
         Dim rownum As Integer = bookmark - num_selected + 1
         If rownum <= gridRecipes.Rows.Count - 1 And gridRecipes.Rows.Count > 1 Then
            'there are still rows 
            gridRecipes.Rows(rownum).Selected = True
            gridRecipes.RowSel = rownum
         ElseIf rownum > gridRecipes.Rows.Count - 1 And gridRecipes.Rows.Count > 0 Then
            ' there were only two rows left
            gridRecipes.Rows(gridRecipes.Rows.Count - 1).Selected = True
            gridRecipes.RowSel = gridRecipes.Rows.Count - 1
         End If

      Catch ex As Exception
         ShowError(ex, "cmdDelete_Click")
      Finally
         Cursor.Current = Cursors.Default
         Enabled = True
         Refresh()
         Application.DoEvents()
      End Try
   End Sub

   Private Sub cmdDupe_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDupe.Click
      Try
         If gridRecipes.Rows.Count < 2 Then Exit Sub

         ' makeDupe makes cmdNew keep the current fields and add " - Copy" to the name instead of
         ' blanking them.
         makeDupe = True
         'MENU-BASED DUPE
         'GET ALL FIELDS TO BLANK EXCEPT NAME
         If cmdNewSave.Visible = True Then
            cmdNewSave_Click(cmdNewSave, New System.EventArgs())
         End If
         cmdNew_Click(cmdNew, New System.EventArgs())
         'RESET FLAG
         makeDupe = False
         result = MsgBox("A copy of the record has been made.  Please make any desired changes and click Save.", MsgBoxStyle.Information, "Record Copied")

      Catch ex As Exception
         ShowError(ex, "cmdDupe_Click")
      End Try
   End Sub

   Private Sub cmdEnlarge_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEnlarge.Click
      Dim sImagePath As String
      'See if the file really exists
      If lblPicFile.Text <> "" Then
         ' The picture is looked up by its name inside the graphics folder under dataPath. Nothing
         ' happens when no picture is set.
         sImagePath = dataPath & "graphics\" & Me.lblPicFile.Text
         ' A picture chosen but not saved yet is still named by its full path.
         If lblPicFile.Text.IndexOfAny("\/".ToCharArray()) >= 0 Then sImagePath = lblPicFile.Text

         If My.Computer.FileSystem.FileExists(sImagePath) Then
            OpenWebSite(Me.Handle.ToInt32(), sImagePath)
         Else
            MsgBox("Picture not found: " & vbCrLf & vbCrLf & sImagePath, vbOKOnly, "File Not Found")
         End If
      End If

   End Sub

   Private Sub cmdIngrEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdIngrEdit.Click
      'OPEN ADV INGRED EDIT WINDOW, FILL WITH DATA AND SHOW
      Dim i As Integer
      Try
         Dim frm As New frmIngredient
         ' This leaves only the header row before the records are added.
         frm.gridIngredients.Rows.Count = 1
         ' Ingredients are stored as records ended by "~", with fields separated by "|".
         ' "a|b|c~d|e|f~" splits into three pieces, and the last one is empty, so the loop stops
         ' at UBound - 1.
         Dim r() As String = Split(txtIngredients.Text, "~", -1, CompareMethod.Text)
         For i = 0 To UBound(r) - 1
            ' The "|" separators become TB so that each field goes into its own column.
            frm.gridIngredients.AddItem(Replace(r(i), "|", TB, 1, -1, CompareMethod.Text))
         Next
         ' The editor opens as a modal window owned by this form.
         VB6.ShowForm(frm, VB6.FormShowConstants.Modal, Me)
         frm.Dispose()
      Catch ex As Exception
         ShowError(ex, "cmdIngrEdit_Click")
      End Try
   End Sub

   Private Sub cmdListAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdListAll.Click

      'LIST ALL RECIPES
      Try
         Criteria = ""
         ShowRecipes()
         If gridRecipes.Rows.Count > 1 Then
            ' Row 1 is the first recipe, and column 4 holds its key.
            ShowFields(gridRecipes.GetData(1, 4))
         End If
         ChangeMode("Clear")
         If gridRecipes.Rows.Count > 1 Then
            gridRecipes.RowSel = 1
            gridRecipes.Rows(1).Selected = True
         End If

      Catch ex As Exception
         ShowError(ex, "cmdListAll_Click")
      End Try

   End Sub

   Private Sub cmdMenuAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMenuAdd.Click
      'OPEN CALENDAR FOR ADDING RECIPE TO A MENU
      Try
         If gridRecipes.Rows.Count <= 1 Then Return
         VB6.ShowForm(frmCalendar, VB6.FormShowConstants.Modal, Me)
      Catch ex As Exception
         ShowError(ex, "cmdMenuAdd_Click")
      End Try
   End Sub

   Private Sub cmdMultiply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMultiply.Click
      'THIS IS A BIG, CRAZY COMPLICATED PROCEDURE
      'MULTIPLES INGREDIENT QUANTITIES BY A NUMBER
      'CAN HANDLE DECIMAL OR WHOLE NUMBERS
      Dim GridRow As Integer

      Dim mult As Double
      Dim s, Msg, cm As String

      'CAN ONLY HANDLE DOUBLES
      'USES valServes WHICH INITIALLY HOLDS original servings
      'USES txtServes TO HOLD ENTERED VALUE
      Try

         ' valServes holds the serving count that the current amounts were written for. On the first
         ' click it takes the value shown on screen.
         If valServes = "" Then valServes = txtServes.Text   'first time
         ' If the servings have not been changed, there is nothing to scale, so only the
         ' instructions are shown.
         If valServes = txtServes.Text Then
            result = MsgBox("To scale the ingredients, change the number of servings to what you want, and click again." & _
                            CR & CR & "In order for ingredients to scale correctly, they need to be in one of these forms: N or N/N or N N/N (for example: 4 or 3/4 or 2 1/2 etc.)", MsgBoxStyle.OkOnly, "Scale Ingredients")
            Exit Sub
         End If

         'GET NEW SERVING NUMBER AND MULTIPLIER
         If txtServes.Text = "" Then
            result = MsgBox("The number of servings cannot be blank.")
            Exit Sub
         End If

         Msg = "Do you want to scale the ingredients from " & valServes & " servings to " & txtServes.Text & " servings?"

         If MsgBox(Msg, MsgBoxStyle.YesNo, "Scale Ingredients?") = MsgBoxResult.Yes Then 'start scaling
            ' This is reset before each run so a "no" from an earlier run does not carry over.
            ' After the loop, "no" means some quantity could not be scaled.
            success = "yes"   'tell modules normal scaling should occur
            ' The multiplier is new servings over old servings. Going from 4 to 6 servings gives
            ' 1.5.
            mult = Val(txtServes.Text) / Val(valServes)

            'check if we're scalling only to decimals
            Dim userPref As Boolean = True
            cm = get_pref("PDACookbookPrefs", "scaling")
            ' The "decimal" preference turns fractions off in scaleIngr.
            If cm = "decimal" Then userPref = False

            'GET NEW SCALED INGREDIENTS
            For GridRow = 1 To grdIngredients.Rows.Count - 1
               cm = grdIngredients.GetData(GridRow, 0)
               s = scaleIngr(cm, mult, userPref)
               'drops a trailing .0 from decimal results
               If Not userPref Then
                  ' scaleIngr gives the fixed-width form ("0004.5000"); an amount is shown short
                  ' instead. "3.0" becomes "3", but "0.0" is left unchanged.
                  If Val(s) > 0 Then s = Format(Val(s), "0.0###")
                  If Strings.Right(s, 2) = ".0" Then
                     If s <> "0.0" Then
                        s = Strings.Left(s, Len(s) - 2)
                     End If
                  End If
               End If
               grdIngredients.SetData(GridRow, 0, s)
            Next

            'THEN RE-SCALE ANY NEEDED
            If success = "no" Then  'quantities cannot be scaled
               Msg = "Scaling INCOMPLETE." & CR & CR & _
                     "Quantities starting with * need to be manually multiplied by " & _
                     VB6.Format(mult, "#.##")
               MsgBox(Msg)
            Else
               MsgBox("Ingredient scaling complete.")
            End If

            'UPDATE NUMBER OF SERVINGS
            valServes = txtServes.Text

            'CAPTURE CHANGE FOR SHOPPING LIST
            CombineList()

         End If

      Catch ex As Exception
         ShowError(ex, "cmdMultiply_Click")
      End Try

   End Sub

   Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
      Try

         'CHECK DB LENGTH
         If InstallType = "Palm" AndAlso count_records("PDACookbookRecipes") > dbLimit Then
            result = MsgBox("You may not have more than " & Str(dbLimit) & " recipes.  This is a synchronization limit.", MsgBoxStyle.OkOnly, "Database Limit")
         Else
            'GET READY TO ADD NEW
            Me.txtID.Text = ("0")  'new recipes always have id of zero

            ' Status 8 marks a record as added. cmdNewSave keeps this status when the record is
            ' later edited.
            Me.txtStatus.Text = "8"
            'GET KEY BY MAKING EMPTY STRING
            Me.txtKey.Text = ""

            If makeDupe = False Then
               'RESET TO BLANK
               txtName.Text = ""
               txtCategory.Text = ""
               txtServes.Text = ""
               txtServes.Text = get_pref("PDACookbookPrefs", "serves")
               txtIngredients.Text = ""
               txtInstructions.Text = ""
               txtNutrition.Text = ""

               lstCatRecipe.Items.Clear()
               cboSource.Text = ""
               cboRating.Text = ""
               txtPrepTime.Text = ""
               'ALSO NEED TO SET grdIN SO
               'WE DON'T ADD INFORMATION TO OLD VALUES
               grdIngredients.Rows.Count = 1
               gridNutrition.Rows.Count = 1
               'RESET ORIGINAL VALUES
               oldName = txtName.Text
               oldIngredients = txtIngredients.Text
               oldInstructions = txtInstructions.Text
               oldNutrition = txtNutrition.Text
               oldServes = txtServes.Text
               valServes = txtServes.Text
               oldSource = cboSource.Text
               oldRating = cboRating.Text
               oldPrepTime = txtPrepTime.Text
               lblPicFile.Text = ""
               If imgPicture.Image IsNot Nothing Then imgPicture.Image.Dispose()
               imgPicture.Image = Nothing
            Else
               txtName.Text = txtName.Text & " - Copy"
               ' The saved originals are blanked for a copy. The name then differs from oldName, so
               ' Save creates a new key and does not overwrite the source recipe.
               oldName = ""
               oldIngredients = ""
               oldInstructions = ""
               oldNutrition = ""
               oldServes = ""
               ' An empty valServes makes the first scaling click take the copied serving count as its
               ' starting point.
               valServes = ""
               oldSource = ""
               oldRating = ""
               oldPrepTime = ""
            End If

            ' The flag is cleared here too, so a copy is never made by accident on the next New.
            makeDupe = False
            ChangeMode("Add")

            Mode = "Add"
            'PUT CURSOR IN FIRST FIELD
            txtName.Focus()
         End If

      Catch ex As Exception
         ShowError(ex, "cmdNew_Click")
      End Try
   End Sub

   Private Sub cmdNewCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNewCancel.Click
      Dim CurrentRow As Integer
      Try

         ' The row is captured before ShowFields and ChangeMode can change the selection.
         CurrentRow = gridRecipes.RowSel

         'SEND ORIGINAL VALUES BACK
         txtServes.Text = oldServes
         ' The scaling baseline goes back to the restored servings.
         valServes = txtServes.Text
         txtName.Text = oldName
         txtInstructions.Text = oldInstructions
         txtCategory.Text = oldCategory
         txtIngredients.Text = oldIngredients
         txtNutrition.Text = oldNutrition
         cboSource.Text = oldSource
         cboRating.Text = oldRating
         txtPrepTime.Text = oldPrepTime
         FillLists()
         FillLists_Ntrn()

         ' When adding was cancelled, the fields are reloaded from the recipe selected in the
         ' grid.
         If Mode = "Add" And gridRecipes.Rows.Count > 1 Then
            ShowFields(gridRecipes.GetData(gridRecipes.RowSel, 4))
         End If
         ChangeMode("Clear")

         If gridRecipes.Rows.Count > 1 Then
            gridRecipes.Rows(CurrentRow).Selected = True
            gridRecipes.RowSel = CurrentRow
         End If

      Catch ex As Exception
         ShowError(ex, "cmdNewCancel_Click")
      End Try
   End Sub

   Private Sub cmdNewSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNewSave.Click
      'SAVES ALL RECORD INFORMATION TO THE DATABASE
      'IF RECIPE KEY (FILE NAME) HAS CHANGED, DELETE THE OLD FILE 
      Dim dupeCount As Integer = 0  'counts number of duplicate keys
      Dim recipeID As Integer
      Dim status As Short
      Dim recipeKey As String
      Dim category As String
      Dim instructions As String
      Dim ingredients As String
      Dim serves As String
      Dim rating As String
      Dim source As String
      Dim nutrition As String
      Dim prepTime As String
      Dim picFile As String

      Dim RecipeName As String
      Dim j As Integer
      Dim entries() As String

      Try
         '''''SAVES CHANGES IF IN EDIT MODE
         'GET DATA FROM FORM
         recipeID = txtID.Text
         status = txtStatus.Text
         'GET RECIPE NAME AND CREATE KEY FOR IT
         RecipeName = txtName.Text
         ' The existing key is reused unless the name was changed.
         recipeKey = oldKey  'hold current key
         'MAKE NEW KEY UNLESS RECIPE NAME IS ORIGINAL NAME
         If oldName <> RecipeName Then
            'NAME CHANGED, NEED TO CHANGE KEY
            recipeKey = CreateKey(RecipeName)
         End If
         ingredients = txtIngredients.Text 'FILL WITH VALUES
         instructions = txtInstructions.Text
         nutrition = txtNutrition.Text 'FILL WITH VALUES
         serves = txtServes.Text
         category = txtCategory.Text
         rating = cboRating.Text
         source = cboSource.Text
         prepTime = txtPrepTime.Text
         picFile = lblPicFile.Text

         'VALIDATE RECIPE NAME
         If RecipeName = "" Then
            result = MsgBox("The Title cannot be blank." & CR & CR & "Please enter a Title.")
            Exit Sub
         End If

         'If RECIPE NAME IS CHANGED FROM INITIAL VALUE, DELETE INITIAL KEY
         If RecipeName <> oldName Then
            ' Renaming an existing recipe deletes the old record. A renamed, new or copied recipe is
            ' saved as a new added record with status 8, under a key that no other recipe holds.
            If Not Mode = "Add" Then delete_record(oldKey, "PDACookbookRecipes")
            'set to duplicate so it saves as new
            Mode = "Add"
            status = 8
            'Check for duplicate keys
            cmd.CommandText = "SELECT * FROM PDACookbookRecipes WHERE [Key]=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@Key", recipeKey)
            Dim reader As OleDb.OleDbDataReader = cmd.ExecuteReader()
            Do While reader.HasRows
               If dupeCount = 0 Then
                  ' The first clash adds a two-digit number. Later clashes replace those two
                  ' digits, so "Soup" becomes "Soup00", then "Soup01", and so on.
                  recipeKey = recipeKey & Format(dupeCount, "00")
               Else
                  recipeKey = recipeKey.Substring(0, recipeKey.Length - 2) & Format(dupeCount, "00")
               End If
               dupeCount += 1
               reader.Close()
               cmd.CommandText = "SELECT * FROM PDACookbookRecipes WHERE [Key]=?"
               cmd.Parameters.Clear()
               cmd.Parameters.AddWithValue("@Key", recipeKey)
               reader = cmd.ExecuteReader()
            Loop
            reader.Close()
            cmd.Parameters.Clear()
         End If

         'When editing, we set status to edited but don't want to loose "added" status. Also if previous records were deleted on the palm, we want them to show back up as added (new).
         If Not Mode = "Add" And Not status = 8 And Not status = 2 Then status = 4

         'CHECK PICTURE FILE PATH
         If picFile <> "" Then
            'IF FILE IS *NOT* IN THE DATABASE GRAPHICS FOLDER, COPY IT
            'save image in dB / recipe version
            Dim pos As Integer
            pos = picFile.LastIndexOfAny("\/".ToCharArray())
            ' Only a full path containing "\" or "/" is copied into the graphics folder. After that, only
            ' the file name is stored.
            If pos > 0 Then
               'Archive path/file
               Dim FileName As String
               FileName = picFile
               If Not My.Computer.FileSystem.DirectoryExists(dataPath & "graphics") Then
                  My.Computer.FileSystem.CreateDirectory(dataPath & "graphics")
               End If
               picFile = FileName.Substring(pos + 1, FileName.Length - pos - 1)
               ' No copy is made when the file is already the one in the graphics folder.
               If FileName.Replace("\", "/") <> (dataPath & "graphics\" & picFile).Replace("\", "/") Then
                  If My.Computer.FileSystem.FileExists(FileName) Then
                     My.Computer.FileSystem.CopyFile(FileName, dataPath & "graphics\" & picFile, True)
                  End If
               End If
               'MAKE SURE FILE IS IN FOLDER, OTHERWUISE WON'T SHOW
               If Not My.Computer.FileSystem.FileExists(dataPath & "graphics\" & picFile) Then
                  ' If the file is not in the graphics folder, the name is cleared so that no
                  ' broken link is saved.
                  picFile = ""
               End If
            End If
         End If
         lblPicFile.Text = picFile
         'SAVE RECIPE RECORD

         If Mode = "Add" Then
            'SAVE_RECIPE
            save_recipe("add", recipeID, status, recipeKey, RecipeName, category, serves, ingredients, instructions, nutrition, rating, source, prepTime, picFile)
         Else
            'SAVE_RECIPE
            save_recipe("update", recipeID, status, recipeKey, RecipeName, category, serves, ingredients, instructions, nutrition, rating, source, prepTime, picFile)
         End If

         'SAVE OTHER DATABASES IF NEEDED
         'THEY SAVE IF THEY ARE NOT DUPES.
         'JUST SETS THEM TO "ADD"

         '*SAVE CATEGORY
         If category.Length > 1 Then 'something in the field
            ' activeDB selects which lookup list save_master writes to.
            activeDB = "category"
            entries = Split(category, "~", -1, CompareMethod.Text)
            ' Categories are split by "~". For Each also visits the piece after the last "~".
            For Each stemp As String In entries
               save_master("add", 0, CreateKey(stemp), stemp, "", "")
            Next
         End If

         '*SAVE SOURCE 
         activeDB = "source"
         If source.Length > 0 Then
            save_master("add", 0, CreateKey(source), source, "", "")
         End If

         '*SAVE RATING 
         activeDB = "rating"
         If rating.Length > 0 Then
            save_master("add", 0, CreateKey(rating), rating, "", "")
         End If

         '*SAVE INGREDIENTS 
         If ingredients.Length > 1 Then 'save action only of field not blank
            activeDB = "ingr"
            entries = Split(ingredients, "~", -1, CompareMethod.Text)
            For j = 0 To UBound(entries) - 1
               Dim ingrPart() As String
               ' Field 2 of each ingredient record is the name recorded in the lookup list.
               ' Appending "||" gives an entry of only an amount a blank name, which save_master skips.
               ingrPart = Split(entries(j) & "||", "|", -1)
               save_master("add", 0, CreateKey(ingrPart(2)), ingrPart(2), "", "")
            Next
         End If


         'REFRESH DISPLAY FOR SHOW RECIPES LISTING
         'see if need to relist recipes
         If Mode = "Add" Or Not oldName = RecipeName Then
            'LIST RECIPES
            ShowRecipes()
            ShowFields(recipeKey)
            ChangeMode("Clear")
            'SELECT CURRENT ROW
            For j = 1 To gridRecipes.Rows.Count - 1
               ' The saved recipe is found again by its name in column 0.
               If CStr(gridRecipes.GetData(j, 0)) = RecipeName Then
                  gridRecipes.Rows(j).Selected = True
                  gridRecipes.TopRow = j
                  gridRecipes.RowSel = j
                  Exit For
               Else
                  gridRecipes.Rows(j).Selected = False
               End If
            Next
         Else
            ChangeMode("Clear")
            gridRecipes.Focus()
         End If

      Catch ex As Exception
         ShowError(ex, "cmdNewSave_Click")
      Finally
         ' The form leaves edit mode after an error too, but not after the blank-title Exit Sub,
         ' so that a title can be entered and the recipe saved.
         If RecipeName <> "" Then ChangeMode("Clear")
      End Try
   End Sub

   Private Sub cmdNtrnEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNtrnEdit.Click
      'OPEN ADV Nutrition EDIT WINDOW, FILL WITH DATA AND SHOW
      Dim i As Integer
      Try
         Dim frm As New frmNutrition
         Dim r() As String = Split(txtNutrition.Text, "~", -1, CompareMethod.Text)
         ' Nutrition uses the same "~" and "|" record format as ingredients.
         For i = 0 To UBound(r) - 1
            frm.gridNutrition.AddItem(Replace(r(i), "|", TB, 1, -1, CompareMethod.Text))
         Next
         VB6.ShowForm(frm, VB6.FormShowConstants.Modal, Me)
         frm.Dispose()
      Catch ex As Exception
         ShowError(ex, "cmdNtrnEdit_Click")
      End Try
   End Sub

   Private Sub cmdPicture_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPicture.Click
      'OPEN A FILE TO LOAD A PICTURE OF THE DISH
      Try

         If InStr(lblPicFile.Text, ".") > 0 Then   'NAME EXISTS
            ' The dialog opens in the folder of the current picture when a file name is present.
            OpenFileDialog1.InitialDirectory = Microsoft.VisualBasic.Left(lblPicFile.Text, InStrRev(lblPicFile.Text, "\"))
         End If
         OpenFileDialog1.Filter = "Pictures(*.gif,*.jpg,*.jpeg,*.bmp)|*.gif;*.jpg;*.jpeg;*.bmp|All Files (*.*)|*.*"
         OpenFileDialog1.Title = "Select Picture File"
         OpenFileDialog1.FileName = ""
         If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lblPicFile.Text = OpenFileDialog1.FileName
            Dim oldImage As Image = imgPicture.Image
            imgPicture.Image = System.Drawing.Image.FromFile(lblPicFile.Text)
            If oldImage IsNot Nothing Then oldImage.Dispose()
            ' Edit mode is turned on so the new picture can be saved or cancelled.
            ChangeMode("Edit")
         End If

      Catch ex As Exception
         ShowError(ex, "cmdPicture_Click")
      End Try
   End Sub

End Class

' Handlers for the main recipe window's startup, shutdown, search, picture clearing and menu
' commands, all sharing module-level state such as Criteria, activeDB, frmReady, cboHold and the
' recipe grid. Load resets the shared flags, configures the connection and checks the registration
' and expiry through a splash screen, lays out the three grids, then lists all recipes and
' reselects the last one viewed. Closing saves that recipe's key from the grid's hidden column 4,
' which Load later looks up. Many menu items set a shared selector (activeDB, varDoc) before
' opening a common modal form, so that assignment must come first.
Imports System.IO
Imports C1.C1Preview
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class MainForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Builds a filter string in Criteria from the three search slots filled by the modal search
	''' form, then relists recipes and shows the first one.
	''' </summary>
	Private Sub cmdSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSearch.Click
		Try
			Dim frmS As New frmSearch
			VB6.ShowForm(frmS, VB6.FormShowConstants.Modal, Me)
			frmS.Dispose()

			' The search form reports a cancel through SearchOperator, so nothing is changed in
			' that case.
			If SearchOperator = "cancel" Then Exit Sub

			Dim x As Integer = 0

			' Slot 0 is always used, even with empty text; for example field Name, Contains, text
			' pie gives [Name] Like '%pie%', and an empty Contains gives Like '%%'.
			If SearchType(0) = "Contains" Then
				Criteria = "[" & SearchField(0) & "] Like '%" & Replace(SearchText(0), "'", "''") & "%'"
			ElseIf SearchType(0) = "Does Not Contain" Then
				Criteria = "[" & SearchField(0) & "] Not Like '%" & Replace(SearchText(0), "'", "''") & "%'"
			Else
				' Single quotes are doubled so the text stays inside the literal, e.g. O'Brien
				' becomes 'O''Brien'.
				Criteria = "[" & SearchField(0) & "] = '" & Replace(SearchText(0), "'", "''") & "'"
			End If

			' Slots 1 and 2 are added only when their text is non-empty, and SearchOperator is
			' inserted verbatim between clauses, so any spacing it needs must be in its value.
			For x = 1 To 2
				If SearchText(x) <> "" Then
					If SearchType(x) = "Contains" Then
						Criteria = Criteria & SearchOperator & "[" & SearchField(x) & "] Like '%" & Replace(SearchText(x), "'", "''") & "%'"
					ElseIf SearchType(x) = "Does Not Contain" Then
						Criteria = Criteria & SearchOperator & "[" & SearchField(x) & "] Not Like '%" & Replace(SearchText(x), "'", "''") & "%'"
					Else
						Criteria = Criteria & SearchOperator & "[" & SearchField(x) & "] = '" & Replace(SearchText(x), "'", "''") & "'"
					End If
				End If
			Next

			' The parentheses keep all the joined clauses together as one condition behind the
			' leading AND.
			If Criteria <> "" Then Criteria = "AND (" & Criteria & ")"

			ShowRecipes()

			' Row 0 is the header, so more than one row means at least one recipe; column 4 holds
			' the hidden recipe key.
			If gridRecipes.Rows.Count > 1 Then
				ShowFields(CStr(gridRecipes.GetData(1, 4)))
			End If

			ChangeMode("Clear")

			If gridRecipes.Rows.Count > 1 Then
				gridRecipes.RowSel = 1
				gridRecipes.Rows(1).Selected = True
			End If

		Catch eventExceptn As System.Exception
			ShowError(eventExceptn, "cmdSearch_Click")
		End Try
	End Sub

	''' <summary>
	''' Clears the current record's picture; the record only changes on screen here and the Edit
	''' mode leaves it to be saved.
	''' </summary>
	Private Sub cmdClearPic_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClearPic.Click

		Try
			Dim oldFile As String
			If lblPicFile.Text <> "" Then
				If MsgBox("Do you want to clear the picture for this record?", MsgBoxStyle.YesNo, "Clear Picture") = MsgBoxResult.Yes Then
					' The full path is taken before the label is cleared, because the label is the
					' only source of the file name.
					oldFile = dataPath & "graphics\" & lblPicFile.Text
					lblPicFile.Text = ""
					imgPicture.Image = Nothing
					ChangeMode("Edit")
					If MsgBox("Do you also want to delete the picture file" & CR & CR & oldFile & CR & CR & "from your computer?", MsgBoxStyle.YesNo, "Delete Picture") = MsgBoxResult.Yes Then
						' The file is deleted at once, before the record is saved; if deletion
						' throws, the picture stays cleared on screen and the error is shown.
						My.Computer.FileSystem.DeleteFile(oldFile)
					End If
				End If
			End If
		Catch eventExceptn As System.Exception
			ShowError(eventExceptn, "cmdClearPic_Click")
		End Try
	End Sub

	''' <summary>
	''' Order matters: the flags are reset first, the connection is set up before the registration
	''' is read from the database, and the grids are laid out before recipes are listed into them.
	''' </summary>
	Private Sub MainForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Try

			check_single_instance()
			frmReady = False
			cboHold = False
			justRestored = False
			hotsyncClose = False
			no_list = False

			config_registry()

			Call frmSplash.Show()
			frmSplash.lblSplashStatus.Text = "Registry configured OK..."
			frmSplash.Refresh()

			frmIngr_loaded = 0
			HelpProvider1.HelpNamespace = AppPath & "PDACookbook Help.chm"

			frmSplash.lblSplashStatus.Text = "Configuring database connection..."
			frmSplash.Refresh()

			setup_conn()
			read_reg_db(userIDstr, fRegCode, "PDACookbookReg")

			frmSplash.lblSplashStatus.Text = "Checking registration status..."
			frmSplash.Refresh()

			check_reg_code(userIDstr, fRegCode)

			frmSplash.lblSplashStatus.Text = "Checking expiration date..."
			frmSplash.Refresh()

			check_exp_date()

			' The four visible column fractions add up to 1.0, e.g. an 800-pixel grid gives 400,
			' 120, 120 and 160; column 4 holds the hidden key.
			gridRecipes.Cols(0).Width = CInt(gridRecipes.Width * 0.5)
			gridRecipes.Cols(1).Width = CInt(gridRecipes.Width * 0.15)
			gridRecipes.Cols(2).Width = CInt(gridRecipes.Width * 0.15)
			gridRecipes.Cols(3).Width = CInt(gridRecipes.Width * 0.2)
			gridRecipes.SetData(0, 0, "Recipe")
			gridRecipes.SetData(0, 1, "Source")
			gridRecipes.SetData(0, 2, "Rating")
			gridRecipes.SetData(0, 3, "Categories")
			gridRecipes.Cols(4).Visible = False

			grdIngredients.SetData(0, 0, "Qty")
			grdIngredients.SetData(0, 1, "Unit")
			grdIngredients.SetData(0, 2, "Ingredient")
			grdIngredients.Cols(0).Width = CInt(grdIngredients.Width * 0.2)
			grdIngredients.Cols(1).Width = CInt(grdIngredients.Width * 0.2)
			grdIngredients.Cols(2).Width = CInt(grdIngredients.Width * 0.6)

			gridNutrition.SetData(0, 0, "Qty")
			gridNutrition.SetData(0, 1, "Unit")
			gridNutrition.SetData(0, 2, "Item")
			gridNutrition.Cols(0).Width = CInt(gridNutrition.Width * 0.2)
			gridNutrition.Cols(1).Width = CInt(gridNutrition.Width * 0.2)
			gridNutrition.Cols(2).Width = CInt(gridNutrition.Width * 0.6)

			frmSplash.lblSplashStatus.Text = "Loading master list data..."
			frmSplash.Refresh()

			LoadCombos()
			cmdListAll_Click(cmdListAll, New System.EventArgs())

			Dim lr As String
			lr = ""
			' The key saved at the last close; an empty result skips the reselection.
			lr = get_pref("PDACookbookPrefs", "last_recipe")

			If lr <> "" Then
				Dim rn As Integer
				rn = 0
				' Searches column 4 from row 1, below the header, so any result above 0 is a real
				' recipe row.
				rn = gridRecipes.FindRow(lr, 1, 4, False)
				If rn > 0 Then
					gridRecipes.Row = rn
					gridRecipes.RowSel = rn
				End If
			End If

			' After an old-data import the list is rebuilt so the imported recipes appear.
			If import_old_data = True Then
				VB6.ShowForm(frmImport, VB6.FormShowConstants.Modal, Me)
				cmdListAll_Click(eventSender, eventArgs)
			End If

			' Handheld menus are shown by install type: all handheld items are hidden for Win, and
			' the WM sync item appears only for WM.
			If InstallType = "Win" Then mnuHandheld.Visible = False
			If InstallType <> "WM" Then mnuSyncWM.Visible = False

		Catch eventExceptn As System.Exception
			ShowError(eventExceptn, "MainForm_Load")
		Finally
			' Runs even when a step above fails, so the form always becomes ready, the timer
			' starts, the new-record buttons are hidden and the splash screen closes.
			frmReady = True
			Timer1.Enabled = True
			cmdNewSave.Visible = False
			cmdNewCancel.Visible = False
			RestoreFormPosition(Me)
			close_splash()
		End Try
	End Sub

	''' <summary>
	''' Handles FormClosing; the process is terminated in the Finally block unless the close was
	''' cancelled.
	''' </summary>
	Private Sub MainForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

		Try
			' When hotsyncClose is set, the unsaved-changes prompt is skipped and the hotsync notice below
			' is shown instead.
			If justRestored = False And hotsyncClose = False AndAlso cmdNewSave.Visible = True Then
				result = MsgBox("You have made changes that have not been saved." & CR & CR & "Do you want to go back and save changes?", MsgBoxStyle.YesNo, "Changes Not Saved")
				If result = MsgBoxResult.Yes Then
					' Closing is cancelled, and the Finally block does not End, so the changes
					' can still be saved.
					eventArgs.Cancel = True
					Exit Sub
				End If
			End If

			' The form is disabled while the position and last recipe are saved, so no further
			' input reaches it during shutdown.
			Cursor.Current = Cursors.WaitCursor
			SaveFormPosition(Me)
			Timer1.Enabled = False
			Me.Enabled = False
			Me.Refresh()

			' Not after a restore, which has closed the connection.
			If gridRecipes.Rows.Count > 1 And justRestored = False Then
				' save_pref shows its own errors; anything else is swallowed so that shutdown carries on.
				Try
					' Stores the key of the selected row, the same column 4 value that Load
					' searches for.
					Call save_pref("PDACookbookPrefs", "last_recipe", "", CStr(gridRecipes.GetData(gridRecipes.RowSel, 4)))
				Catch
				End Try
			End If

			Cursor.Current = Cursors.Default

			If hotsyncClose = True Then
				result = MsgBox("PDACookbook Plus on the PC must be closed during the hotsync operation." & CR & CR & "A hotsync operation has been detected and your data has been saved." & CR & CR & "You may restart the software when the hotsync operation is complete.", MsgBoxStyle.OkOnly, "Hotsync Detected")
			End If

		Catch ex As System.Exception
			ShowError(ex, "MainForm_FormClosed")
		Finally
			' End stops the whole application here, so nothing after this handler runs on a normal
			' close.
			If Not eventArgs.Cancel Then End
		End Try
	End Sub

	''' <summary>
	''' A double-click on an ingredient row does the same as the ingredient Edit button.
	''' </summary>
	Private Sub grdIngredients_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdIngredients.DoubleClick
		cmdIngrEdit_Click(cmdIngrEdit, New System.EventArgs())
	End Sub


	''' <summary>
	''' A double-click on a nutrition row does the same as the nutrition Edit button.
	''' </summary>
	Private Sub gridNutrition_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles gridNutrition.DoubleClick
		cmdNtrnEdit_Click(cmdNtrnEdit, New System.EventArgs())
	End Sub


	Public Sub mnuAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAbout.Click
		VB6.ShowForm(frmAbout, VB6.FormShowConstants.Modal, Me)
	End Sub

	Public Sub mnuAddNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddNew.Click
		cmdNew_Click(cmdNew, New System.EventArgs())
	End Sub

	Public Sub mnuBackup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBackup.Click
		backup_common()
	End Sub

	Public Sub mnuCat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCat.Click
		' activeDB tells the shared master-list form which list to edit, so it is set before the
		' form opens; the other master-list menus follow the same pattern.
		activeDB = "cat"
		VB6.ShowForm(frmMasterCat, VB6.FormShowConstants.Modal, Me)
	End Sub

	''' <summary>
	''' Needs at least one recipe row below the header; CopyClipText fills strClipBoard, which is
	''' then placed on the clipboard.
	''' </summary>
	Public Sub mnuCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCopy.Click
		Try

			If gridRecipes.Rows.Count < 2 Then Exit Sub
			Call CopyClipText()
			My.Computer.Clipboard.Clear()
			My.Computer.Clipboard.SetText(strClipBoard)
			MsgBox("The recipe (" & txtName.Text & ") has been copied to the clipboard." & CR & CR & "You can now open your word processor or email software and paste the recipe.", MsgBoxStyle.OkOnly, "Copy Complete")
		Catch eventExceptn As System.Exception
			ShowError(eventExceptn, "mnuCopy_Click")
		End Try
	End Sub

	Public Sub mnuCopySL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCopySL.Click
		Try
			' CopySL fills strClipBoard with the shopping list before it is copied.
			Call CopySL()
			My.Computer.Clipboard.Clear()
			My.Computer.Clipboard.SetText(strClipBoard)
			MsgBox("The shopping list has been copied to the clipboard." & CR & CR & "You can now open your word processor or email software and paste.", MsgBoxStyle.OkOnly, "Copy Complete")
		Catch eventExceptn As System.Exception
			ShowError(eventExceptn, "mnuCopySL_Click")
		End Try
	End Sub

	Public Sub mnuDnldUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDnldUpdate.Click
		OpenWebSite(Me.Handle.ToInt32, "www.cookbook-vendor.example/pdacookbook/download.html")
	End Sub

	Public Sub mnuEditAisle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditAisle.Click
		activeDB = "aisle"
		VB6.ShowForm(frmMasterCat, VB6.FormShowConstants.Modal, Me)
	End Sub

	Public Sub mnuEditMasterIngr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditMasterIngr.Click
		activeDB = "ingr"
		VB6.ShowForm(frmMasterCat, VB6.FormShowConstants.Modal, Me)
	End Sub

	Public Sub mnuEditMasterQty_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditMasterQty.Click
		activeDB = "qty"
		VB6.ShowForm(frmMasterCat, VB6.FormShowConstants.Modal, Me)
	End Sub

	Public Sub mnuEditMasterUnits_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditMasterUnits.Click
		activeDB = "units"
		VB6.ShowForm(frmMasterCat, VB6.FormShowConstants.Modal, Me)
	End Sub

	Public Sub mnuEditMeal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditMeal.Click
		activeDB = "meal"
		VB6.ShowForm(frmMasterCat, VB6.FormShowConstants.Modal, Me)
	End Sub

	Public Sub mnuEditNtrn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditNtrn.Click
		activeDB = "ntrn"
		VB6.ShowForm(frmMasterCat, VB6.FormShowConstants.Modal, Me)
	End Sub

	Public Sub mnuEditRating_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditRating.Click
		Try
			' Ratings feed the main form's combo boxes, so they are reloaded after the dialog
			' closes, with cboHold raised only across the reload and focus change.
			activeDB = "rating"
			VB6.ShowForm(frmMasterCat, VB6.FormShowConstants.Modal, Me)
			cboHold = True
			LoadCombos()

			' The fields are cleared only outside new-record entry, so a recipe being added keeps
			' its typed values.
			If cmdNewSave.Visible = False Then ChangeMode("Clear")

			cboSource.Focus()
			cboHold = False

		Catch eventExceptn As System.Exception
			ShowError(eventExceptn, "mnuEditRating_Click")
		End Try
	End Sub

	Public Sub mnuEditSource_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSource.Click
		Try
			' Sources also feed the combo boxes, so the same reload steps follow the dialog.
			activeDB = "source"
			VB6.ShowForm(frmMasterCat, VB6.FormShowConstants.Modal, Me)
			cboHold = True
			LoadCombos()

			If cmdNewSave.Visible = False Then ChangeMode("Clear")

			cboSource.Focus()
			cboHold = False

		Catch eventExceptn As System.Exception
			ShowError(eventExceptn, "mnuEditSource_Click")
		End Try
	End Sub

	Public Sub mnuEquiv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEquiv.Click
		Dim s As String
		s = ""
		' The stored text uses the two characters \n for line breaks, which become CR LF pairs for
		' display.
		s = get_pref("PDACookbookPrefs", "equivalents")
		s = Replace(s, "\n", vbCrLf)
		result = MsgBox(s, MsgBoxStyle.OkOnly, "Equivalents")
	End Sub

	Public Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Needs at least one selected row; frmReady is lowered while the export dialog is open.
	''' </summary>
	Public Sub mnuExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExport.Click
		Try
			If gridRecipes.Rows.Selected.Count < 1 Then
				result = MsgBox("No recipes were selected.  Please select one or more recipes to export.", MsgBoxStyle.OkOnly, "Unable to Export")
				Exit Sub
			End If
			Dim r As String = CStr(gridRecipes.GetData(gridRecipes.RowSel, 0))
			frmReady = False
			VB6.ShowForm(frmExport, VB6.FormShowConstants.Modal, Me)
		Catch ex As Exception
			ShowError(ex, "mnuExport_Click")
		Finally
			' Finally also runs after the early Exit Sub, so the fields are cleared and frmReady
			' restored even when nothing was exported.
			ChangeMode("Clear")
			frmReady = True
		End Try
	End Sub

	Public Sub mnuImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImport.Click
		Try

			VB6.ShowForm(frmImport, VB6.FormShowConstants.Modal, Me)
			' The list is rebuilt so imported recipes appear at once.
			cmdListAll_Click(eventSender, eventArgs)
		Catch eventExceptn As System.Exception
			ShowError(eventExceptn, "mnuImport_Click")
		End Try
	End Sub

	Public Sub mnuListAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuListAll.Click
		cmdListAll_Click(cmdListAll, New System.EventArgs())
	End Sub

	''' <summary>
	''' Returns how far from the end the last match of test's first character is, or -1 when there
	''' is none; e.g. target abcb with test b gives 0, and target abc with test a gives 2.
	''' </summary>
	Public Function Strchr(ByVal target As String, ByVal test As String) As Short
		Dim strTMP As String
		Dim where As Integer
		Dim i As Integer

		where = -1

		' A longer test string triggers a beep and only its first character is used.
		If Len(test) > 1 Then
			Beep()
			test = Strings.Left(test, 1)
		End If

		' Each pass compares the last character and then trims it off, so i counts characters
		' removed from the right; an empty target skips the loop and gives -1.
		For i = 0 To Len(target) - 1
			strTMP = Strings.Right(target, 1)
			If strTMP = test Then
				where = i
				Exit For
			End If
			target = Strings.Left(target, Len(target) - 1)
		Next

		Strchr = CShort(where)

	End Function

	Public Sub mnuManual_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuManual.Click
		' Opens the help file whose path Load set from AppPath.
		Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
	End Sub

	Public Sub mnuMenuCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMenuCopy.Click
		Try
			Call CopyMenu()
			My.Computer.Clipboard.Clear()
			My.Computer.Clipboard.SetText(strClipBoard)
			MsgBox("The menu planner has been copied to the clipboard." & CR & CR & "You can now open your word processor or email software and paste.", MsgBoxStyle.OkOnly, "Copy Complete")
		Catch eventExceptn As System.Exception
			ShowError(eventExceptn, "mnuMenuCopy_Click")
		End Try
	End Sub

	Public Sub mnuMenuPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMenuPrint.Click
		' varDoc tells the shared print preview which document to build, so it is set before the
		' dialog opens.
		varDoc = "menu"
		PrintPreview.ShowDialog()
	End Sub

	Public Sub mnuMoreRecipes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMoreRecipes.Click
		OpenWebSite(Me.Handle.ToInt32, "www.cookbook-vendor.example/pdacookbook/recipes.html")
	End Sub

	Public Sub mnuPrefs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrefs.Click
		frmPreferences.ShowDialog()
	End Sub

End Class

Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmNutrition
	Inherits System.Windows.Forms.Form
	
	
	Public Sub LoadNtrn()
		Try
			Dim dbr As OleDb.OleDbDataReader
			cmd.CommandText = "SELECT * FROM PDACookbookNtrn WHERE REC_STATUS <> 2 ORDER BY [Key] ASC"
			
			dbr = cmd.ExecuteReader
			cboNtrn.Items.Clear()
			If dbr.HasRows Then
				Do While dbr.Read
					' Only the fourth column, the item text, is listed; rows with REC_STATUS 2 are
					' left out.
					cboNtrn.Items.Add(dbr.Item(3))
				Loop 
			End If
			dbr.Close()
		Catch excp As Exception
			ShowError (excp, "LoadNtrn")
		End Try
	End Sub
	
	Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
		Try
			
			If cboNtrn.Text = "" Then Exit Sub
			
			With gridNutrition
				' Rows.Count includes the header row, so a count above 40 means 40 items are
				' already listed. Update overwrites a row, so the cap applies only to Add.
				If cmdAdd.Text = "&Add" AndAlso .Rows.Count > 40 Then
					result = MsgBox("The maximum number of nutritional items is " & VB.Format(40) & ".", MsgBoxStyle.OkOnly, "Maximum Ingredients")
					Exit Sub
				End If
				
				' The button caption doubles as the mode flag: edit sets it to "&Update" and clear
				' resets it to "&Add", so changing either caption breaks this test.
				If cmdAdd.Text = "&Add" Then
					' Add to the list.
					.AddItem(txtQty.Text)
					.SetData(.Rows.Count - 1, 1, cboUnit.Text)
					.SetData(.Rows.Count - 1, 2, cboNtrn.Text)
				Else
					' Update the selected item.
					.SetData(.RowSel, 0, txtQty.Text)
					.SetData(.RowSel, 1, cboUnit.Text)
					.SetData(.RowSel, 2, cboNtrn.Text)
				End If
				
				.Row = .Rows.Count - 1
				.ColSel = 2
			End With
			
			cmdClear_Click(cmdClear, New System.EventArgs())
			
		Catch excp As Exception
			ShowError(excp, "cmdAdd_Click")
		End Try
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Close()
	End Sub
	
	Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
		txtQty.Text = ""
		cboUnit.Text = ""
		cboNtrn.Text = ""
		cmdAdd.Text = "&Add"
		' Focus.
		txtQty.Focus()
	End Sub
	
	Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuDelete.Click
		Try
			' check if an item is selected
			With gridNutrition
				' Nothing is done when no row or only the header is selected.
				If .RowSel < 1 Then Exit Sub
				' just one item, reset blank
				If .Rows.Count = 2 Then
					' With a single item, shrinking to one row leaves just the header.
					.Rows.Count = 1
				Else
					.RemoveItem(.RowSel)
				End If
				' clear for new item
				cmdClear_Click(eventSender, eventArgs)
				' highlight the current line
				.Row = .RowSel
				.ColSel = 2
			End With
		Catch excp As Exception
			ShowError (excp, "cmdDelete_Click")
		End Try
	End Sub
	
	Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuEdit.Click
		Try
			' check if a row is selected
			With gridNutrition
				If .RowSel < 1 Then Exit Sub
				If .Rows.Count > 1 Then
					' just update the box ingredient, unit, qty
					txtQty.Text = .GetData(.RowSel, 0)
					cboUnit.Text = .GetData(.RowSel, 1)
					cboNtrn.Text = .GetData(.RowSel, 2)
					' change the ADD to UPDATE button
					cmdAdd.Text = "&Update"
				End If
			End With
		Catch excp As Exception
			ShowError (excp, "cmdEdit_Click")
		End Try
	End Sub
	
	Private Sub cmdEditIngr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditIngr.Click
		Try
			Dim currenttext As String
			activeDB = "ntrn"
			VB6.ShowForm(frmMasterCat, VB6.FormShowConstants.Modal, Me)
			' reload the box
			currenttext = cboNtrn.Text
			' LoadNtrn clears the combo items, so the typed text is kept beforehand and put back
			' after the reload.
			LoadNtrn()
			cboNtrn.Text = currenttext
			cboNtrn.Focus()
		Catch excp As Exception
			ShowError(excp, "cmdEditIngr_Click")
		End Try
	End Sub
	Private Sub NtrnMove(ByVal Movement As Short)
		Try
			Dim qty As String
			Dim unit As String
			Dim item As String
			' index of row to move
			Dim i As Integer
			i = gridNutrition.RowSel
			If i < 1 Then Exit Sub
			' exit if the row is already at the bottom (down) or at the top (up)
			If Movement = 1 Then
				' Row 0 is the header, so a row can move down only while a row exists below it.
				If i >= gridNutrition.Rows.Count - 1 Then Exit Sub
			Else
				' Row 1 is the first item, so only rows from 2 upward can move up.
				If i < 2 Then Exit Sub
			End If
			' Make temporary copy  of the row to move (i)
			qty = gridNutrition.GetData(i, 0)
			unit = gridNutrition.GetData(i, 1)
			item = gridNutrition.GetData(i, 2)
			' replace this row with its neighbour (passed Movement)
			gridNutrition.SetData(i, 0, gridNutrition.GetData(i + Movement, 0))
			gridNutrition.SetData(i, 1, gridNutrition.GetData(i + Movement, 1))
			gridNutrition.SetData(i, 2, gridNutrition.GetData(i + Movement, 2))
			' then replace that neighbouring row with the original
			gridNutrition.SetData(i + Movement, 0, qty)
			gridNutrition.SetData(i + Movement, 1, unit)
			gridNutrition.SetData(i + Movement, 2, item)
			
			' hiLite the moved row at its new location
			gridnutrition.RowSel = -1
			gridnutrition.RowSel = i + Movement
			gridNutrition.Row = gridNutrition.RowSel
		Catch excp As Exception
			ShowError (excp, "NtrnMove")
		End Try
	End Sub
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Try
			MainForm.txtNutrition.Text = ""
			Dim i As Integer
			For i = 1 To gridNutrition.Rows.Count - 1
				' Each data row becomes "qty|unit|item~", so a row of 2, g, Protein adds
				' "2|g|Protein~"; row 0 is the header and is skipped.
				MainForm.txtNutrition.Text = MainForm.txtNutrition.Text & gridNutrition.GetData(i, 0) & "|" & gridNutrition.GetData(i, 1) & "|" & gridNutrition.GetData(i, 2) & "~"
			Next i
			FillLists_Ntrn()
			
		Catch excp As Exception
			ShowError (excp, "cmdOK_Click")
		Finally
			' The dialog closes even when building the text fails, after the error has been shown.
			Close()
		End Try
	End Sub
	
	Private Sub frmNtrn_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			LoadNtrn()
			cboUnit.MaxLength = 12
			cboNtrn.MaxLength = 80
			txtQty.MaxLength = 12
			gridNutrition.SetData(0, 0, "Qty")
			gridNutrition.SetData(0, 1, "Unit")
			gridNutrition.SetData(0, 2, "Nutritional Item")
			' Columns take 25/25/50 percent of the grid width; at 298 pixels CInt gives 74, 74 and
			' 149.
			gridNutrition.Cols(0).Width = CInt(gridNutrition.Width * 0.25)
			gridNutrition.Cols(1).Width = CInt(gridNutrition.Width * 0.25)
			gridNutrition.Cols(2).Width = CInt(gridNutrition.Width * 0.5)
		Catch excp As Exception
			ShowError(excp, "frmNtrn_Load")
		End Try
	End Sub
	
	Private Sub menuUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuUp.Click
		Call NtrnMove(- 1)
	End Sub
	
	Private Sub menuDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuDown.Click
		Call NtrnMove(1)
	End Sub
End Class

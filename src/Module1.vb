' Shared routines for a recipe program. They store recipes, lookup-list entries and shopping-list
' rows through the OleDb connection con, building each SQL statement as text with apostrophes
' doubled. They also parse free-text ingredient and nutrition lines into "qty|unit|name~" records,
' scale quantities into kitchen fractions, and move that "~"-separated text between text boxes and
' grids on MainForm. Both parsers read the shared units_array, and each reloads it first, so
' isUnit answers against whichever table was loaded last. The shared activeDB picks the lookup
' table that save_master writes, and InstallType decides the REC_STATUS values written.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Data.OleDb
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Module Module1
	Public Const swVersion As String = "6.5.0" 'this is the binary software version number (note: do not add any decimals! use only numbers for this)
	Public Const product As String = "PDACookbook" 'This is the BASE name of your software application
	Public Const CreatorID As String = "WCUK" 'four character ID tag, INTERNATIONAL STANDARD
	Public Const HelpFileName As String = "PDACookbook Help.chm" 'name of you software's help file
	Public Const DataFileName As String = "PDACookbookPlus.mdb" 'name of your software's data file
	Public Const OldCdbFile As String = "PDACookbkDB.cdb" 'name of your software's older data file
	Public Const ini_filename As String = "pdacookbookplus.ini" 'name of the INI file
	Public Const prefs_table As String = "PDACookbookPrefs"
	Public Const buylink As String = "http://www.quareno.example/pdacookbook/"

	Public Const maxIngr As Integer = 40
	Public Const maxShop As Integer = 10000
	Public Const maxMenu As Integer = 10000
	Public Const maxMasterQty As Integer = 30
	Public Const maxMasterUnits As Integer = 50
	Public Const maxMasterCat As Integer = 200
	Public Const maxMasterIngr As Integer = 10000
	Public Const maxMasterSource As Integer = 200
	Public Const maxMasterRating As Integer = 20
	Public Const maxMasterAisle As Integer = 40
	Public Const maxMasterMeal As Integer = 20
	Public Const maxMasterStore As Integer = 40
	Public Const maxCatLength As Integer = 32
	Public Const maxQtyLength As Integer = 12
	Public Const maxUnitLength As Integer = 12
	Public Const maxIngrLength As Integer = 80
	Public Const maxRecipeCat As Integer = 10
	Public Const maxSourceLength As Integer = 32
	Public Const maxRatingLength As Integer = 10
	Public Const maxAisleLength As Integer = 15
	Public Const maxStoreLength As Integer = 20
	Public Const maxPrepLength As Integer = 20
	Public Const maxMealLength As Integer = 12

	Public Const support_email As String = "support@quareno.example" 'SUPPORT EMAIL

	Public codeKey As Integer = 215 'xor code random number
	Public frmIngr_loaded As Integer
	Public regName, regCode As String
	Public SearchOperator, SearchSort, Criteria As String
	''' <summary>
	''' All four declarations on this line are String. Each of the three arrays has indexes 0 to 3.
	''' scaleIngr sets success to "no" and never back, so a caller must clear it before a batch.
	''' </summary>
	Public SearchField(3), SearchText(3), SearchType(3), success As String
	''' <summary>
	''' varFormat and varRecords are both Integer; only varDoc is String.
	''' </summary>
	Public varFormat, varRecords As Integer, varDoc As String
	''' <summary>
	''' The array is 201 rows by 2 columns, and row 0 holds the count that isUnit searches up to.
	''' load_units_ntrn rewrites only rows 0 to 12, so higher rows keep any cooking units loaded
	''' earlier, but they fall outside the count and are not searched.
	''' </summary>
	Public units_array(200, 1) As String

	''' <summary>
	''' Strips every "*" and apostrophe and lowercases the rest, so "Mom's *Best* Pie" becomes "moms
	''' best pie". The ByRef argument itself is left unchanged.
	''' </summary>
	Public Function CreateKey(ByRef title As String) As String
		CreateKey = LCase(Replace(Replace(title, "*", "", 1, -1, CompareMethod.Text), "'", "", 1, -1, CompareMethod.Text))
	End Function
	''' <summary>
	''' Maps the short list names that save_master also switches on to table names. Anything not
	''' listed, including an empty string or a misspelling, falls to the category table.
	''' </summary>
	Public Function lookup_table_name(ByVal temp_db As String) As String 'returns a database name that hold values for the current lookup list
		Select Case temp_db
			Case "source"
				lookup_table_name = "PDACookbookSource"
			Case "rating"
				lookup_table_name = "PDACookbookRating"
			Case "aisle"
				lookup_table_name = "PDACookbookAisle"
			Case "meal"
				lookup_table_name = "PDACookbookMeal"
			Case "qty"
				lookup_table_name = "PDACookbookQty"
			Case "units"
				lookup_table_name = "PDACookbookUnits"
			Case "ingr"
				lookup_table_name = "PDACookbookIngr"
			Case "ntrn"
				lookup_table_name = "PDACookbookNtrn"
			Case "store"
				lookup_table_name = "PDACookbookStore"
			Case Else
				lookup_table_name = "PDACookbookCat"
		End Select
	End Function
	''' <summary>
	''' Adds or updates one row of the lookup table chosen by the shared activeDB, not by an
	''' argument. With tempType "add" it inserts only when no row has the same Key, so a duplicate
	''' add does nothing. Any other tempType runs an UPDATE matched on Key, which changes nothing if
	''' the key is absent. tempStatus is used only by the update, and tempAisle and tempStore are
	''' written only for the ingredient list.
	''' </summary>
	Public Sub save_master(ByVal tempType As String, ByVal tempStatus As Short, ByVal tempKey As String, ByVal tempMaster As String, ByVal tempAisle As String, ByVal tempStore As String)
		Dim sqlCmdSelect As New OleDbCommand()
		Dim keyReader As OleDbDataReader
		Dim strSQL, tempName As String
		sqlCmdSelect.Connection = con

		' An empty key or value ends the call before any SQL runs, so blank entries are never
		' stored.
		If tempKey = "" Or tempMaster = "" Then
			Exit Sub
		End If

		' Each apostrophe is doubled so it survives inside the single-quoted SQL literals;
		' "Baker's" becomes "Baker''s".
		tempKey = Replace(tempKey, "'", "''")
		tempMaster = Replace(tempMaster, "'", "''")
		tempAisle = Replace(tempAisle, "'", "''")
		tempStore = Replace(tempStore, "'", "''")

		tempName = ""

		' The column holding the visible value is named after the list. These cases mirror
		' lookup_table_name, with Case Else again meaning category.
		Select Case activeDB
			Case "source"
				tempName = "Source"
			Case "rating"
				tempName = "Rating"
			Case "aisle"
				tempName = "Aisle"
			Case "meal"
				tempName = "Meal"
			Case "qty"
				tempName = "Qty"
			Case "units"
				tempName = "Unit"
			Case "ingr"
				tempName = "Ingredient"
			Case "ntrn"
				tempName = "Nutrition"
			Case "store"
				tempName = "Store"
			Case Else
				tempName = "Category"
		End Select

		If tempType = "add" Then
			' The existence check uses the already-escaped key, so it compares the same text the
			' INSERT would store.
			sqlCmdSelect.CommandText = "SELECT [Key] FROM " & lookup_table_name(activeDB) & " WHERE [Key]='" & tempKey & "'"
			keyReader = sqlCmdSelect.ExecuteReader()
			If Not keyReader.HasRows Then
				Dim recStatus As String = "0"
				' New rows get status 0 under a "Win" install and 8 otherwise, and REC_ID is
				' always written as 0.
				If InstallType <> "Win" Then recStatus = "8" 'this is not a Win record
				' Only the ingredient table takes Aisle and Store. They follow REC_ID, REC_STATUS,
				' Key and the name, which is why AddShopIngr can read them back at positions 4 and
				' 5.
				If activeDB = "ingr" Then
					strSQL = "INSERT INTO " & lookup_table_name(activeDB) & " (REC_ID,REC_STATUS,[Key],[" & tempName & "],Aisle,Store) VALUES (0," & recStatus & ",'" & tempKey & "','" & tempMaster & "','" & tempAisle & "','" & tempStore & "')"
				Else
					strSQL = "INSERT INTO " & lookup_table_name(activeDB) & " (REC_ID,REC_STATUS,[Key],[" & tempName & "]) VALUES (0," & recStatus & ",'" & tempKey & "','" & tempMaster & "')"
				End If

				Dim sqlCmdInsert As New OleDbCommand(strSQL, con)

				sqlCmdInsert.ExecuteNonQuery()
			End If
			keyReader.Close()

		Else 'for update only
			If activeDB = "ingr" Then
				' REC_STATUS goes in as a quoted literal here, while the INSERT above writes it
				' unquoted.
				strSQL = "UPDATE " & lookup_table_name(activeDB) & " SET REC_STATUS='" & tempStatus & "', [" & tempName & "]='" & tempMaster & "', [Aisle]='" & tempAisle & "', [Store]='" & tempStore & "' WHERE [Key]='" & tempKey & "'"
			Else
				strSQL = "UPDATE " & lookup_table_name(activeDB) & " SET REC_STATUS='" & tempStatus & "', [" & tempName & "]='" & tempMaster & "' WHERE [Key]='" & tempKey & "'"
			End If

			Dim sqlCmdUpdate As New OleDbCommand(strSQL, con)

			sqlCmdUpdate.ExecuteNonQuery()
		End If
	End Sub
	''' <summary>
	''' With tempType "add" it inserts a row using tempID as REC_ID. Anything else updates the row
	''' whose Key equals tempKey, so tempID is ignored and the key cannot be changed this way. Every
	''' text field, including Serves and PrepTime, is written quoted after its apostrophes are
	''' doubled.
	''' </summary>
	Public Sub save_recipe(ByVal tempType As String, ByVal tempID As Integer, ByVal tempStatus As Short, ByVal tempKey As String, ByVal tempName As String, ByVal tempCat As String, ByVal tempServes As String, ByVal tempIngr As String, ByVal tempInstr As String, ByVal tempNtrn As String, ByVal tempRtg As String, ByVal tempSrc As String, ByVal tempPrep As String, ByVal tempPicture As String)
		Dim strSQL As String

		tempKey = Replace(tempKey, "'", "''")
		tempName = Replace(tempName, "'", "''")
		tempCat = Replace(tempCat, "'", "''")
		tempServes = Replace(tempServes, "'", "''")
		tempIngr = Replace(tempIngr, "'", "''")
		tempInstr = Replace(tempInstr, "'", "''")
		tempNtrn = Replace(tempNtrn, "'", "''")
		tempRtg = Replace(tempRtg, "'", "''")
		tempSrc = Replace(tempSrc, "'", "''")
		tempPrep = Replace(tempPrep, "'", "''")
		tempPicture = Replace(tempPicture, "'", "''")

		' A "Win" install always stores status 0, whatever the caller passed.
		If InstallType = "Win" Then tempStatus = 0

		If tempType = "add" Then
			strSQL = "INSERT INTO PDACookbookRecipes (REC_ID,REC_STATUS,[Key],[Name],Category,Serves,Ingredients,Instructions,Nutrition,Rating,Source,PrepTime,Picture) VALUES (" & tempID & "," & tempStatus & ",'" & tempKey & "','" & tempName & "','" & tempCat & "','" & tempServes & "','" & tempIngr & "','" & tempInstr & "','" & tempNtrn & "','" & tempRtg & "','" & tempSrc & "','" & tempPrep & "','" & tempPicture & "')"
		Else
			' [Key] is set to the same value the WHERE clause matches on, so it stays as it was.
			strSQL = "UPDATE PDACookbookRecipes SET REC_STATUS='" & tempStatus & "', [Key]='" & tempKey & "', [Name]='" & tempName & "', Category='" & tempCat & "', Serves='" & tempServes & "', Ingredients='" & tempIngr & "', Instructions='" & tempInstr & "', Nutrition='" & tempNtrn & "', Rating='" & tempRtg & "', Source='" & tempSrc & "', PrepTime='" & tempPrep & "', Picture='" & tempPicture & "' WHERE [Key]='" & tempKey & "'"
		End If
		Dim sqlCmd As New OleDbCommand(strSQL, con)

		sqlCmd.ExecuteNonQuery()

	End Sub
	''' <summary>
	''' Appends one unbought item (Bought = 0) under a freshly made key. When called from
	''' AddShopIngr, tempNote carries the recipe name.
	''' </summary>
	Public Sub insert_shopping_list(ByVal tempStatus As String, ByVal tempQty As String, ByVal tempUnit As String, ByVal tempItem As String, ByVal tempAisle As String, ByVal tempStore As String, ByVal tempNote As String)
		Dim strSQL, shopKey As String

		' Under "Win" the status passed in is replaced by "0".
		If InstallType = "Win" Then tempStatus = "0"

		' The key is CreateKey of store~aisle~item, then "~", a two-digit hour, a two-digit minute
		' and a four-digit random number from 0 to 9999. For example, "Main", "Dairy", "Milk" at
		' 09:30 with random 421 gives "main~dairy~milk~09300421". The same item added twice
		' usually gets distinct keys.
		shopKey = CreateKey(tempStore & "~" & tempAisle & "~" & tempItem) & "~" & Format(Hour(Now), "00") & Format(Minute(Now), "00") & Format(CInt(9999 * Rnd()), "0000")

		shopKey = Replace(shopKey, "'", "''")
		tempAisle = Replace(tempAisle, "'", "''")
		tempStore = Replace(tempStore, "'", "''")
		tempQty = Replace(tempQty, "'", "''")
		tempUnit = Replace(tempUnit, "'", "''")
		tempItem = Replace(tempItem, "'", "''")
		tempNote = Replace(tempNote, "'", "''")
		' Val makes the status numeric before it goes unquoted into the SQL: "8" stays "8", and
		' non-numeric text such as "x" becomes "0".
		tempStatus = CStr(Val(tempStatus))

		strSQL = "INSERT INTO PDACookbookShop(REC_ID,REC_STATUS,[Key],[Bought],Qty,Units,Item,Aisle,Store,[Note]) VALUES (0," & tempStatus & ",'" & shopKey & "',0,'" & tempQty & "','" & tempUnit & "','" & tempItem & "','" & tempAisle & "','" & tempStore & "','" & tempNote & "')"
		Dim sqlCmdInsert As New OleDbCommand(strSQL, con)

		sqlCmdInsert.ExecuteNonQuery()
	End Sub
	''' <summary>
	''' Parses a block of ingredient lines into one "qty|unit|name~" record per line, reading
	''' quantity and unit from the front. bigstring is ByRef and comes back with the TB and fraction
	''' substitutions applied. For example, "2 1/2 cups flour" gives "2 1/2|cups|flour~": "2" is a
	''' quantity, "1/2" starts with a digit so it joins, "cups" is in the unit table, and the rest
	''' is the name.
	''' </summary>
	Public Function smart_split(ByRef bigstring As String) As String
		Dim i, j As Integer
		Dim sentence As String
		Dim main_list() As String

		Dim unit_str As String
		Dim qty_str As String
		Dim ing_str As String
		Dim final_str As String = ""
		Dim words_only() As String, pos As Integer

		' units_array may still hold the nutrition units, so the cooking units are reloaded before
		' any isUnit lookup.
		load_units_array()

		' Each TB becomes a space so it separates words the way a space does.
		bigstring = Replace(bigstring, TB, " ")
		' Code-page characters 188, 189 and 190 become the typed fractions "1/4", "1/2" and "3/4",
		' so isQuantity, startsWithDigit and scaleIngr see digits.
		bigstring = Replace(bigstring, Chr(188), "1/4")
		bigstring = Replace(bigstring, Chr(189), "1/2")
		bigstring = Replace(bigstring, Chr(190), "3/4")

		' The extra vbLf leaves one empty element at the end, so the loop stops before it. CRLF
		' or LF alone ends a line.
		main_list = Split(Replace(bigstring, vbCrLf, vbLf) & vbLf, vbLf)
		For i = 0 To UBound(main_list) - 1
			sentence = Trim(main_list(i))
			' Longer runs are shrunk first, one pass each, so any run of two to six spaces ends up
			' as a single space before the split.
			sentence = Replace(sentence, "      ", " ")
			sentence = Replace(sentence, "     ", " ")
			sentence = Replace(sentence, "    ", " ")
			sentence = Replace(sentence, "   ", " ")
			sentence = Replace(sentence, "  ", " ")
			sentence = Trim(sentence)
			' Lines of three characters or fewer are not parsed. They become an empty "||~" row
			' unless they are the first or last line, which are dropped instead.
			If Len(sentence) > 3 Then
				words_only = Split(sentence, " ")
				pos = 0
				qty_str = ""
				unit_str = ""
				' A first word starting with a digit or "." is the quantity. A second word joins
				' it only if it starts with a digit, as in "1 1/2".
				If isQuantity(Trim(words_only(0))) Then
					If UBound(words_only) > 0 Then
						If startsWithDigit(Trim(words_only(1))) Then
							qty_str = Trim(words_only(0)) & " " & Trim(words_only(1))
							pos = 2
						Else
							qty_str = Trim(words_only(0))
							pos = 1
						End If
						' A unit counts only as the word right after the quantity. isUnit
						' lowercases just the temporary Trim result, so unit_str keeps the word as
						' typed: "Cups" matches "cups" but is stored as "Cups".
						If pos <= UBound(words_only) AndAlso isUnit(Trim(words_only(pos))) Then
							unit_str = Trim(words_only(pos))
							pos = pos + 1
						End If
					Else
						qty_str = Trim(words_only(0))
					End If
				End If
				ing_str = ""
				' Everything from pos onward is the name. With no quantity, pos is 0 and the whole
				' line is the name, so "salt to taste" gives "||salt to taste~".
				For j = pos To UBound(words_only)
					ing_str = ing_str & Trim(words_only(j)) & " "
				Next
				ing_str = Trim(ing_str)
				final_str = final_str & qty_str & "|" & unit_str & "|" & ing_str & "~"

			Else
				If i <> UBound(main_list) - 1 And i <> 0 Then final_str = final_str & "||~"
			End If
		Next i
		smart_split = final_str
	End Function
	''' <summary>
	''' Builds the same "qty|unit|name~" records from nutrition text, but reads quantity and unit
	''' from the end of each piece, as in "Protein 5 g". bigstring is ByRef and returns with the
	''' substitutions below applied.
	''' </summary>
	Public Function smart_split_ntrn(ByRef bigstring As String) As String
		Dim i, j, y As Integer
		Dim sentence As String
		Dim main_list() As String

		Dim unit_str As String
		Dim qty_str As String
		Dim ing_str As String
		Dim final_str As String = ""
		Dim words_only() As String

		' Switches units_array to the twelve nutrition units; smart_split reloads the cooking
		' units when it next runs.
		load_units_ntrn()

		bigstring = Replace(bigstring, TB, " ")
		bigstring = Replace(bigstring, Chr(188), "1/4")
		bigstring = Replace(bigstring, Chr(189), "1/2")
		bigstring = Replace(bigstring, Chr(190), "3/4")
		' Closing parentheses vanish, and "(", "," and ";" each start a new piece. So "Fat 3g (Sat
		' 1g), Sodium 20mg" yields the pieces "Fat 3g", "Sat 1g" and "Sodium 20mg".
		bigstring = Replace(bigstring, ")", "")
		bigstring = Replace(bigstring, "(", vbCrLf)
		bigstring = Replace(bigstring, ",", vbCrLf)
		bigstring = Replace(bigstring, ";", vbCrLf)

		main_list = Split(Replace(bigstring, vbCrLf, vbLf) & vbLf, vbLf)
		For i = 0 To UBound(main_list) - 1
			sentence = Trim(main_list(i))

			' Separates a unit glued to a number at the end of a piece. For each unit and each
			' digit 0 to 9, if the piece ends with digit plus unit, a space is inserted, so
			' "Sodium 20mg" becomes "Sodium 20 mg". Setting y and j to 99 ends both loops after
			' the first match.
			For j = 1 To CInt(Val(units_array(0, 0)))
				y = 0
				Do
					If sentence.EndsWith(Format(y, "") & units_array(j, 0)) Then
						sentence = Replace(sentence, Format(y, "") & units_array(j, 0), Format(y, "") & " " & units_array(j, 0))
						y = 99
						j = 99
					End If

					y = y + 1
				Loop Until y > 9
			Next j

			sentence = Replace(sentence, "      ", " ")
			sentence = Replace(sentence, "     ", " ")
			sentence = Replace(sentence, "    ", " ")
			sentence = Replace(sentence, "   ", " ")
			sentence = Replace(sentence, "  ", " ")
			sentence = Trim(sentence)
			If Len(sentence) > 3 Then
				words_only = Split(sentence, " ")
				Dim end_pos As Integer = UBound(words_only)

				qty_str = ""
				unit_str = ""
				' A last word starting with a digit or "." is the quantity, joined by the word
				' before it if that starts with a digit. Otherwise a unit at the end may be
				' preceded by a quantity. Traced on "Sodium 20 mg": "mg" is a unit, "20" is the
				' quantity, "Sodium" is the name, giving "20|mg|Sodium~".
				If isQuantity(Trim(words_only(end_pos))) Then
					If end_pos > 0 AndAlso startsWithDigit(Trim(words_only(end_pos - 1))) Then
						qty_str = Trim(words_only(end_pos - 1)) & " " & Trim(words_only(end_pos))
						end_pos = end_pos - 2
					Else
						qty_str = Trim(words_only(end_pos))
						end_pos = end_pos - 1
					End If
				Else
					If isUnit(Trim(words_only(end_pos))) Then
						unit_str = Trim(words_only(end_pos))
						end_pos = end_pos - 1
						If end_pos >= 0 AndAlso isQuantity(Trim(words_only(end_pos))) Then
							If end_pos > 0 AndAlso startsWithDigit(Trim(words_only(end_pos - 1))) Then
								qty_str = Trim(words_only(end_pos - 1)) & " " & Trim(words_only(end_pos))
								end_pos = end_pos - 2
							Else
								qty_str = Trim(words_only(end_pos))
								end_pos = end_pos - 1
							End If
						End If
					End If
				End If
				ing_str = ""
				' Words 0 through end_pos form the name. If quantity and unit used every word,
				' end_pos is -1 and the name is empty.
				For j = 0 To end_pos
					ing_str = ing_str & Trim(words_only(j)) & " "
				Next
				ing_str = Trim(ing_str)
				final_str = final_str & qty_str & "|" & unit_str & "|" & ing_str & "~"

			Else
				If i <> UBound(main_list) - 1 And i <> 0 Then final_str = final_str & "||~"
			End If
		Next i
		smart_split_ntrn = final_str
	End Function
	''' <summary>
	''' Only the first character is checked: a digit or "." counts. So "1/2", ".5" and "3-4" are
	''' quantities, while "-1", "a" and "" are not.
	''' </summary>
	Public Function isQuantity(ByRef q As String) As Boolean
		Dim c As String
		If Len(q) < 1 Then
			isQuantity = False
		Else
			c = Left(q, 1)
			If (c >= "0" And c <= "9") Or c = "." Then
				isQuantity = True
			Else
				isQuantity = False
			End If
		End If
	End Function
	''' <summary>
	''' Same test as isQuantity without ".". The parsers use it to decide whether a neighbouring
	''' word belongs to the quantity.
	''' </summary>
	Public Function startsWithDigit(ByRef q As String) As Boolean
		Dim c As String
		If Len(q) < 1 Then
			startsWithDigit = False
		Else
			c = Left(q, 1)
			If c >= "0" And c <= "9" Then
				startsWithDigit = True
			Else
				startsWithDigit = False
			End If
		End If
	End Function
	''' <summary>
	''' Matches against column 0 only, up to the count in units_array(0, 0). "T", "T." and "Tbl"
	''' keep their case, so they stay apart from "t" and "t."; "%DV", "% DV" and "IU" do too, as the
	''' nutrition units hold them so. u is ByRef and comes back lowercased to the caller.
	''' </summary>
	Public Function isUnit(ByRef u As String) As Boolean
		Dim i As Integer
		Dim found As Boolean = False
		If u <> "T" And u <> "T." And u <> "Tbl" And u <> "%DV" And u <> "% DV" And u <> "IU" Then u = LCase(u)
		For i = 1 To CInt(Val(units_array(0, 0)))
			If u = units_array(i, 0) Then
				found = True
				Exit For
			End If
		Next
		isUnit = found
	End Function
	''' <summary>
	''' Sets the count to 12 and fills rows 1 to 12. "gram", "grams" and "gm" share the short form
	''' "g", and "%DV" and "% DV" share "%DV".
	''' </summary>
	Public Sub load_units_ntrn()
		units_array(0, 0) = "12"
		units_array(0, 1) = "12"

		units_array(1, 0) = "mcg"
		units_array(1, 1) = "mcg"
		units_array(2, 0) = "mg"
		units_array(2, 1) = "mg"
		units_array(3, 0) = "gram"
		units_array(3, 1) = "g"
		units_array(4, 0) = "grams"
		units_array(4, 1) = "g"
		units_array(5, 0) = "gm"
		units_array(5, 1) = "g"
		units_array(6, 0) = "g"
		units_array(6, 1) = "g"
		units_array(7, 0) = "IU"
		units_array(7, 1) = "IU"
		units_array(8, 0) = "kcal"
		units_array(8, 1) = "kcal"
		units_array(9, 0) = "k cal"
		units_array(9, 1) = "kcal"
		units_array(10, 0) = "%DV"
		units_array(10, 1) = "%DV"
		units_array(11, 0) = "% DV"
		units_array(11, 1) = "%DV"
		units_array(12, 0) = "%"
		units_array(12, 1) = "%"
	End Sub
	''' <summary>
	''' Column 0 is the spelling as typed and column 1 its short form. Row 0 holds the highest row
	''' searched, not a count of distinct entries. Rows 174 to 186 sit out of order, so a new row
	''' must lie within that count and inside the 200-row array.
	''' </summary>
	Public Sub load_units_array()
		units_array(0, 0) = "186"
		units_array(0, 1) = "186"

		units_array(1, 0) = "teaspoon"
		units_array(1, 1) = "tsp"
		units_array(2, 0) = "teaspoons"
		units_array(2, 1) = "tsp"
		units_array(3, 0) = "tsp."
		units_array(3, 1) = "tsp"
		units_array(4, 0) = "tsp"
		units_array(4, 1) = "tsp"
		units_array(5, 0) = "ts."
		units_array(5, 1) = "tsp"
		units_array(6, 0) = "ts"
		units_array(6, 1) = "tsp"
		units_array(7, 0) = "t."
		units_array(7, 1) = "tsp"
		units_array(8, 0) = "t"
		units_array(8, 1) = "tsp"

		units_array(9, 0) = "tablespoon"
		units_array(9, 1) = "tbsp"
		units_array(10, 0) = "tablespoons"
		units_array(10, 1) = "tbsp"
		units_array(11, 0) = "tbsp."
		units_array(11, 1) = "tbsp"
		units_array(12, 0) = "tbsp"
		units_array(12, 1) = "tbsp"
		units_array(13, 0) = "tbls."
		units_array(13, 1) = "tbsp"
		units_array(14, 0) = "tbls"
		units_array(14, 1) = "tbsp"

		units_array(15, 0) = "tb."
		units_array(15, 1) = "tbsp"
		units_array(16, 0) = "tb"
		units_array(16, 1) = "tbsp"
		units_array(17, 0) = "T."
		units_array(17, 1) = "tbsp"
		units_array(18, 0) = "T"
		units_array(18, 1) = "tbsp"

		units_array(181, 0) = "Tbl"
		units_array(181, 1) = "tbsp"
		units_array(183, 0) = "tbl"
		units_array(183, 1) = "tbsp"
		units_array(184, 0) = "Tbs"
		units_array(184, 1) = "tbsp"
		units_array(185, 0) = "Tbs."
		units_array(185, 1) = "tbsp"

		units_array(178, 0) = "cup"
		units_array(178, 1) = "c"
		units_array(19, 0) = "cups"
		units_array(19, 1) = "c"
		units_array(20, 0) = "c."
		units_array(20, 1) = "c"
		units_array(21, 0) = "c"
		units_array(21, 1) = "c"

		units_array(22, 0) = "ounce"
		units_array(22, 1) = "oz"
		units_array(23, 0) = "ounces"
		units_array(23, 1) = "oz"
		units_array(24, 0) = "oz."
		units_array(24, 1) = "oz"
		units_array(25, 0) = "oz"
		units_array(25, 1) = "oz"

		units_array(26, 0) = "pound"
		units_array(26, 1) = "lb"
		units_array(27, 0) = "pounds"
		units_array(27, 1) = "lb"
		units_array(28, 0) = "lb"
		units_array(28, 1) = "lb"
		units_array(29, 0) = "lb."
		units_array(29, 1) = "lb"
		units_array(30, 0) = "lbs."
		units_array(30, 1) = "lb"
		units_array(31, 0) = "lbs"
		units_array(31, 1) = "lb"

		units_array(32, 0) = "gill"
		units_array(32, 1) = "gill"
		units_array(33, 0) = "gills"
		units_array(33, 1) = "gill"


		units_array(34, 0) = "pint"
		units_array(34, 1) = "pt"
		units_array(35, 0) = "pints"
		units_array(35, 1) = "pt"
		units_array(36, 0) = "pt"
		units_array(36, 1) = "pt"
		units_array(37, 0) = "pt."
		units_array(37, 1) = "pt"
		units_array(38, 0) = "pts."
		units_array(38, 1) = "pt"
		units_array(39, 0) = "pts"
		units_array(39, 1) = "pt"

		units_array(40, 0) = "quart"
		units_array(40, 1) = "qt"
		units_array(41, 0) = "quarts"
		units_array(41, 1) = "qt"
		units_array(42, 0) = "qt."
		units_array(42, 1) = "qt"
		units_array(43, 0) = "qt"
		units_array(43, 1) = "qt"
		units_array(44, 0) = "qts."
		units_array(44, 1) = "qt"
		units_array(45, 0) = "qts"
		units_array(45, 1) = "qt"

		units_array(46, 0) = "gallon"
		units_array(46, 1) = "gal"
		units_array(47, 0) = "gallons"
		units_array(47, 1) = "gal"
		units_array(48, 0) = "gal"
		units_array(48, 1) = "gal"
		units_array(49, 0) = "gal."
		units_array(49, 1) = "gal"
		units_array(50, 0) = "gals."
		units_array(50, 1) = "gal"
		units_array(51, 0) = "gals"
		units_array(51, 1) = "gal"

		units_array(52, 0) = "peck"
		units_array(52, 1) = "peck"
		units_array(53, 0) = "pecks"
		units_array(53, 1) = "pecks"

		units_array(54, 0) = "bushel"
		units_array(54, 1) = "bushel"
		units_array(55, 0) = "bushels"
		units_array(55, 1) = "bushels"

		units_array(56, 0) = "gram"
		units_array(56, 1) = "g"
		units_array(57, 0) = "grams"
		units_array(57, 1) = "g"
		units_array(58, 0) = "g."
		units_array(58, 1) = "g"
		units_array(59, 0) = "g"
		units_array(59, 1) = "g"

		units_array(60, 0) = "kilogram"
		units_array(60, 1) = "kg"
		units_array(61, 0) = "kilograms"
		units_array(61, 1) = "kg"
		units_array(62, 0) = "kg."
		units_array(62, 1) = "kg"
		units_array(63, 0) = "kg"
		units_array(63, 1) = "kg"

		units_array(64, 0) = "liter"
		units_array(64, 1) = "l"
		units_array(65, 0) = "liters"
		units_array(65, 1) = "l"
		units_array(66, 0) = "litre"
		units_array(66, 1) = "l"
		units_array(67, 0) = "litres"
		units_array(67, 1) = "l"
		units_array(68, 0) = "l."
		units_array(68, 1) = "l"
		units_array(69, 0) = "l"
		units_array(69, 1) = "l"

		units_array(70, 0) = "milliliter"
		units_array(70, 1) = "ml"
		units_array(71, 0) = "milliliters"
		units_array(71, 1) = "ml"
		units_array(72, 0) = "millilitre"
		units_array(72, 1) = "ml"
		units_array(73, 0) = "millilitres"
		units_array(73, 1) = "ml"
		units_array(74, 0) = "ml."
		units_array(74, 1) = "ml"
		units_array(75, 0) = "ml"
		units_array(75, 1) = "ml"

		units_array(76, 0) = "small"
		units_array(76, 1) = "sm"
		units_array(77, 0) = "sm."
		units_array(77, 1) = "sm"
		units_array(78, 0) = "sm"
		units_array(78, 1) = "sm"

		units_array(79, 0) = "medium"
		units_array(79, 1) = "med"
		units_array(80, 0) = "med."
		units_array(80, 1) = "med"
		units_array(81, 0) = "med"
		units_array(81, 1) = "med"
		units_array(182, 0) = "md"
		units_array(182, 1) = "med"

		units_array(174, 0) = "large"
		units_array(174, 1) = "lg"
		units_array(175, 0) = "lg."
		units_array(175, 1) = "lg"
		units_array(176, 0) = "lg"
		units_array(176, 1) = "lg"
		units_array(177, 0) = "whole"
		units_array(177, 1) = "whole"

		units_array(82, 0) = "huge"
		units_array(82, 1) = "huge"
		units_array(83, 0) = "giant"
		units_array(83, 1) = "giant"

		units_array(84, 0) = "each"
		units_array(84, 1) = "ea"
		units_array(85, 0) = "ea."
		units_array(85, 1) = "ea"
		units_array(86, 0) = "ea"
		units_array(86, 1) = "ea"

		units_array(87, 0) = "parts"
		units_array(87, 1) = "parts"
		units_array(88, 0) = "part"
		units_array(88, 1) = "part"

		units_array(89, 0) = "can"
		units_array(89, 1) = "can"
		units_array(180, 0) = "cn"
		units_array(180, 1) = "cn"
		units_array(90, 0) = "cans"
		units_array(90, 1) = "cans"

		units_array(91, 0) = "box"
		units_array(91, 1) = "box"
		units_array(92, 0) = "boxes"
		units_array(92, 1) = "boxes"

		units_array(93, 0) = "bag"
		units_array(93, 1) = "bag"
		units_array(94, 0) = "bags"
		units_array(94, 1) = "bags"

		units_array(95, 0) = "package"
		units_array(95, 1) = "pkg"
		units_array(96, 0) = "packages"
		units_array(96, 1) = "pkg"
		units_array(97, 0) = "pkg."
		units_array(97, 1) = "pkg"
		units_array(98, 0) = "pkg"
		units_array(98, 1) = "pkg"
		units_array(99, 0) = "pkgs."
		units_array(99, 1) = "pkg"
		units_array(100, 0) = "pkgs"
		units_array(100, 1) = "pkg"

		units_array(101, 0) = "packet"
		units_array(101, 1) = "packet"
		units_array(102, 0) = "packets"
		units_array(102, 1) = "packets"

		units_array(103, 0) = "packs"
		units_array(103, 1) = "packs"
		units_array(104, 0) = "pack"
		units_array(104, 1) = "pack"

		units_array(105, 0) = "pouch"
		units_array(105, 1) = "pouch"
		units_array(106, 0) = "pouches"
		units_array(106, 1) = "pouches"

		units_array(107, 0) = "sachet"
		units_array(107, 1) = "sachet"
		units_array(108, 0) = "sachets"
		units_array(108, 1) = "sachets"

		units_array(109, 0) = "tub"
		units_array(109, 1) = "tub"
		units_array(110, 0) = "tubs"
		units_array(110, 1) = "tubs"

		units_array(111, 0) = "clove"
		units_array(111, 1) = "clove"
		units_array(186, 0) = "cloves"
		units_array(186, 1) = "cloves"

		units_array(112, 0) = "slice"
		units_array(112, 1) = "slice"
		units_array(113, 0) = "slices"
		units_array(113, 1) = "slices"

		units_array(114, 0) = "strip"
		units_array(114, 1) = "strip"
		units_array(115, 0) = "strips"
		units_array(115, 1) = "strips"

		units_array(116, 0) = "stick"
		units_array(116, 1) = "stick"
		units_array(117, 0) = "sticks"
		units_array(117, 1) = "sticks"

		units_array(118, 0) = "thread"
		units_array(118, 1) = "thread"
		units_array(119, 0) = "threads"
		units_array(119, 1) = "threads"

		units_array(120, 0) = "sprig"
		units_array(120, 1) = "sprig"
		units_array(121, 0) = "sprigs"
		units_array(121, 1) = "sprigs"

		units_array(122, 0) = "grind"
		units_array(122, 1) = "grind"
		units_array(123, 0) = "grinds"
		units_array(123, 1) = "grinds"

		units_array(124, 0) = "piece"
		units_array(124, 1) = "pcs"
		units_array(125, 0) = "pieces"
		units_array(125, 1) = "pcs"
		units_array(126, 0) = "pcs"
		units_array(126, 1) = "pcs"
		units_array(127, 0) = "pcs."
		units_array(127, 1) = "pcs"

		units_array(128, 0) = "lump"
		units_array(128, 1) = "lump"
		units_array(129, 0) = "lumps"
		units_array(129, 1) = "lumps"

		units_array(130, 0) = "scoop"
		units_array(130, 1) = "scoop"
		units_array(131, 0) = "scoops"
		units_array(131, 1) = "scoops"

		units_array(132, 0) = "bunch"
		units_array(132, 1) = "bunch"
		units_array(133, 0) = "bunches"
		units_array(133, 1) = "bunches"

		units_array(134, 0) = "recipe"
		units_array(134, 1) = "recipe"
		units_array(135, 0) = "recipes"
		units_array(135, 1) = "recipes"

		units_array(136, 0) = "wedge"
		units_array(136, 1) = "wedge"
		units_array(137, 0) = "wedges"
		units_array(137, 1) = "wedges"

		units_array(138, 0) = "section"
		units_array(138, 1) = "section"
		units_array(139, 0) = "sections"
		units_array(139, 1) = "sections"

		units_array(140, 0) = "rib"
		units_array(140, 1) = "rib"
		units_array(141, 0) = "ribs"
		units_array(141, 1) = "ribs"

		units_array(142, 0) = "head"
		units_array(142, 1) = "head"
		units_array(143, 0) = "heads"
		units_array(143, 1) = "heads"

		units_array(144, 0) = "handful"
		units_array(144, 1) = "handful"
		units_array(145, 0) = "handfuls"
		units_array(145, 1) = "handfuls"

		units_array(146, 0) = "dash"
		units_array(146, 1) = "dash"
		units_array(147, 0) = "dashes"
		units_array(147, 1) = "dash"
		units_array(148, 0) = "ds."
		units_array(148, 1) = "dash"
		units_array(149, 0) = "ds"
		units_array(149, 1) = "dash"
		units_array(179, 0) = "d"
		units_array(179, 1) = "dash"


		units_array(150, 0) = "skosh"
		units_array(150, 1) = "skosh"

		units_array(151, 0) = "smidgen"
		units_array(151, 1) = "smidgen"

		units_array(152, 0) = "pinch"
		units_array(152, 1) = "pinch"
		units_array(153, 0) = "pinches"
		units_array(153, 1) = "pinch"

		units_array(154, 0) = "splash"
		units_array(154, 1) = "splash"
		units_array(155, 0) = "splashes"
		units_array(155, 1) = "splash"

		units_array(156, 0) = "shot"
		units_array(156, 1) = "shot"
		units_array(157, 0) = "shots"
		units_array(157, 1) = "shots"

		units_array(158, 0) = "jigger"
		units_array(158, 1) = "jigger"
		units_array(159, 0) = "jiggers"
		units_array(159, 1) = "jiggers"

		units_array(160, 0) = "pony"
		units_array(160, 1) = "pony"
		units_array(161, 0) = "ponies"
		units_array(161, 1) = "ponies"

		units_array(162, 0) = "minibottle"
		units_array(162, 1) = "minibottle"
		units_array(163, 0) = "mini"
		units_array(163, 1) = "mini"

		units_array(164, 0) = "split"
		units_array(164, 1) = "split"
		units_array(165, 0) = "splits"
		units_array(165, 1) = "splits"

		units_array(166, 0) = "tenth"
		units_array(166, 1) = "tenth"
		units_array(167, 0) = "tenths"
		units_array(167, 1) = "tenths"

		units_array(168, 0) = "fifth"
		units_array(168, 1) = "fifth"
		units_array(169, 0) = "fifths"
		units_array(169, 1) = "fifths"

		units_array(170, 0) = "magnum"
		units_array(170, 1) = "magnum"
		units_array(171, 0) = "magnums"
		units_array(171, 1) = "magnums"

		units_array(172, 0) = "jeroboam"
		units_array(172, 1) = "jeroboam"
		units_array(173, 0) = "jeroboams"
		units_array(173, 1) = "jeroboams"


	End Sub
	''' <summary>
	''' Multiplies a typed quantity by multX. It returns a kitchen fraction when f is True,
	''' otherwise "0000.0000" text. Three shapes are accepted: a number ("1.5"), a fraction ("3/4")
	''' and a whole number with a fraction ("1 1/2"); anything else comes back with a leading "*".
	''' tempQty is ByRef, so the caller sees it trimmed, with commas made points, and possibly
	''' "*"-prefixed.
	''' </summary>
	Public Function scaleIngr(ByRef tempQty As String, ByRef multX As Double, ByRef f As Boolean) As String
		Dim fdenom, ffrac, fdec As Double
		Dim pos1, pos2 As Integer

		tempQty = Trim(tempQty)
		' An empty quantity returns without assigning the result, so the caller gets Nothing.
		If tempQty = "" Then Exit Function

		' A decimal comma is read as a point and a leading point gets a zero, so ",5" becomes
		' "0.5" before the checks below.
		tempQty = Replace(tempQty, ",", ".")
		If Asc(Left(tempQty, 1)) = Asc(".") Then tempQty = "0" & tempQty
		' A quantity must start and end with a digit; "2 cups" and "1/2x" are marked with "*".
		If Asc(Right(tempQty, 1)) < Asc("0") Or Asc(Right(tempQty, 1)) > Asc("9") Or Asc(Left(tempQty, 1)) < Asc("0") Or Asc(Left(tempQty, 1)) > Asc("9") Then tempQty = "*" & tempQty
		pos1 = InStr(tempQty, " ")
		pos2 = InStr(tempQty, "/")
		' And binds tighter than Or here. A space with no slash ("1 2") or a space after the slash
		' ("1/2 3") marks the value. The next check also marks a second space after the slash, as
		' in "1 1/2 3".
		If pos2 = 0 And pos1 > 0 Or pos2 > 0 And pos1 > pos2 Then tempQty = "*" & tempQty
		If pos1 > 0 And pos2 > pos1 Then
			If InStr(pos2, tempQty, " ") > pos2 Then tempQty = "*" & tempQty
		End If
		' A marked quantity sets success to "no" and comes back unscaled, "*" included.
		If InStr(tempQty, "*") > 0 Then
			success = "no"
			scaleIngr = tempQty
		Else
			If InStr(tempQty, " ") < 1 Then
				pos1 = InStr(tempQty, "/")
				If pos1 < 1 Then
					fdec = Val(tempQty)
					' Values below 0.01, such as "0", come back with a "*" but leave success
					' unchanged.
					If fdec < 0.01 Then
						tempQty = "*" & tempQty
						scaleIngr = tempQty
					Else
						fdec = fdec * multX
						ffrac = 0
						If f = True Then
							scaleIngr = convertFrac(fdec, ffrac)
						Else
							scaleIngr = VB6.Format(fdec + ffrac, "0000.0000")
						End If
					End If
				Else
					' Traced with "3/4" and multX 2: ffrac is 3 / 4 * 2 = 1.5. convertFrac then
					' gives " 1 1/2", and with f False the result is "0001.5000".
					ffrac = Val(Mid(tempQty, 1, pos1 - 1))
					fdenom = Val(Mid(tempQty, pos1 + 1, Len(tempQty) - pos1))
					ffrac = ffrac / fdenom * multX
					fdec = 0
					If f = True Then
						scaleIngr = convertFrac(fdec, ffrac)
					Else
						scaleIngr = VB6.Format(fdec + ffrac, "0000.0000")
					End If
				End If
			Else
				' Traced with "1 1/2" and multX 2: the whole part 1 becomes 2, the numerator Val("
				' 1") is 1 and the denominator is 2. So ffrac is 1 / 2 * 2 = 1, and convertFrac
				' gives " 3".
				pos1 = InStr(tempQty, " ")
				pos2 = InStr(tempQty, "/")
				fdec = Val(Mid(tempQty, 1, pos1 - 1)) * multX
				ffrac = Val(Mid(tempQty, pos1, pos2 - pos1))
				fdenom = Val(Mid(tempQty, pos2 + 1, Len(tempQty) - pos2))
				ffrac = ffrac / fdenom * multX
				If f = True Then
					scaleIngr = convertFrac(fdec, ffrac)
				Else
					scaleIngr = VB6.Format(fdec + ffrac, "0000.0000")
				End If
			End If
		End If

	End Function
	''' <summary>
	''' Rebuilds txtIngredients from the grid as one "col0|col1|col2~" per row, skipping header row
	''' 0. FillLists reads this format back.
	''' </summary>
	Public Sub CombineList()
		Dim i As Integer

		MainForm.txtIngredients.Text = ""
		For i = 1 To MainForm.grdIngredients.Rows.Count - 1
			MainForm.txtIngredients.Text = MainForm.txtIngredients.Text & CStr(MainForm.grdIngredients.GetData(i, 0)) & "|" & CStr(MainForm.grdIngredients.GetData(i, 1)) & "|" & CStr(MainForm.grdIngredients.GetData(i, 2)) & "~"
		Next
	End Sub
	Public Sub FillLists()
		Dim i As Integer
		Dim ing_list() As String

		' The trailing "~" leaves an empty last element, which the loop skips. Text lacking that
		' final "~" therefore loses its last record, and empty text adds no rows.
		ing_list = Split(MainForm.txtIngredients.Text, "~", -1, CompareMethod.Text)
		' Setting Rows.Count to 1 clears every row except the header before refilling.
		MainForm.grdIngredients.Rows.Count = 1

		For i = 0 To UBound(ing_list) - 1
			' Each "|" becomes TB before AddItem receives the row.
			MainForm.grdIngredients.AddItem(Replace(ing_list(i), "|", TB, 1, -1, CompareMethod.Text))
		Next i
	End Sub
	''' <summary>
	''' Works as FillLists does, but for the nutrition text and grid, with the same trailing "~"
	''' rule.
	''' </summary>
	Public Sub FillLists_Ntrn()
		Dim i As Integer
		Dim ingr_list() As String

		MainForm.gridNutrition.Rows.Count = 1
		ingr_list = Split(MainForm.txtNutrition.Text, "~", -1, CompareMethod.Text)

		For i = 0 To UBound(ingr_list) - 1
			MainForm.gridNutrition.AddItem(Replace(ingr_list(i), "|", TB, 1, -1, CompareMethod.Text))
		Next i
	End Sub
	''' <summary>
	''' Adds the two parts, then snaps the remainder to the nearest eighth, third or sixth. Each
	''' threshold lies roughly midway between neighbours; 0.854 sits between 5/6 and 7/8. For
	''' example, 2.7 gives " 2 2/3". Remainders of 0.938 or more round up to the next whole.
	''' Remainders from 0.01 to below 0.094 show as decimals such as "0.05", and smaller ones are
	''' dropped. Both ByRef arguments are overwritten.
	''' </summary>
	Public Function convertFrac(ByRef fwhole As Double, ByRef ffrac As Double) As String
		Dim sfrac As String = ""
		ffrac = fwhole + ffrac
		fwhole = Int(ffrac)
		ffrac = ffrac - Int(ffrac)
		If ffrac >= 0.938 Then
			fwhole = fwhole + 1
			sfrac = ""
		ElseIf ffrac >= 0.854 Then
			sfrac = "7/8"
		ElseIf ffrac >= 0.792 Then
			sfrac = "5/6"
		ElseIf ffrac >= 0.708 Then
			sfrac = "3/4"
		ElseIf ffrac >= 0.646 Then
			sfrac = "2/3"
		ElseIf ffrac >= 0.563 Then
			sfrac = "5/8"
		ElseIf ffrac >= 0.438 Then
			sfrac = "1/2"
		ElseIf ffrac >= 0.354 Then
			sfrac = "3/8"
		ElseIf ffrac >= 0.292 Then
			sfrac = "1/3"
		ElseIf ffrac >= 0.208 Then
			sfrac = "1/4"
		ElseIf ffrac >= 0.146 Then
			sfrac = "1/6"
		ElseIf ffrac >= 0.094 Then
			sfrac = "1/8"
		ElseIf ffrac >= 0.01 Then
			sfrac = VB6.Format(ffrac, "0.00")
		Else
			sfrac = ""
		End If
		' Str puts a leading space before a non-negative number, so results read " 3" or " 2 1/2".
		' A fraction alone, such as "1/2", has no space, and zero with a tiny remainder gives "
		' 0".
		If sfrac = "" Then
			convertFrac = Str(fwhole)
		Else
			If fwhole > 0 Then
				convertFrac = Str(fwhole) & " " & sfrac
			Else
				convertFrac = sfrac
			End If
		End If
	End Function

	''' <summary>
	''' Adds one ingredient to the shopping list, passing the recipe name as the note. Aisle and
	''' store come from the ingredient lookup row with the same CreateKey key, when one exists. It
	''' uses the shared cmd rather than a new command.
	''' </summary>
	Public Sub AddShopIngr(ByVal tempQty As String, ByVal tempUnit As String, ByVal tempItem As String, ByVal tempRecipe As String)
		Dim ingrAisle As String
		Dim ingrStore As String
		Dim ingrReader As OleDbDataReader

		ingrAisle = ""
		ingrStore = ""
		' Rows with REC_STATUS 2 are excluded, and only the first matching row is read.
		cmd.CommandText = "SELECT * FROM PDACookbookIngr WHERE [REC_STATUS]<>2 AND [Key]='" & Replace(CreateKey(tempItem), "'", "''") & "'"
		ingrReader = cmd.ExecuteReader()

		If ingrReader.HasRows Then
			ingrReader.Read()
			' Columns 4 and 5 are read by position, matching where save_master writes Aisle and
			' Store. A DBNull leaves the value empty.
			If Not ingrReader(4) Is System.DBNull.Value Then ingrAisle = CStr(ingrReader(4))
			If Not ingrReader(5) Is System.DBNull.Value Then ingrStore = CStr(ingrReader(5))
		End If
		ingrReader.Close()

		' Status "8" is passed in, and insert_shopping_list turns it into "0" under a "Win"
		' install.
		insert_shopping_list("8", tempQty, tempUnit, tempItem, ingrAisle, ingrStore, tempRecipe)
	End Sub
End Module

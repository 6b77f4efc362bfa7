' Stand-in for ComponentOne's C1FlexGrid (C1.Win.C1FlexGrid), which can't be had here.
' It holds only what the program's forms and designers use: a list grid whose row 0 is the
' header, rows selected as in a list box (click, Ctrl+click, Shift+click, arrow keys), Boolean
' columns shown as check boxes. It keeps the cell values itself and paints them itself.
Imports System.ComponentModel

Namespace C1.Win.C1FlexGrid

    Public Enum SelectionModeEnum
        ListBox
    End Enum

    Public Enum FocusRectEnum
        None
    End Enum

    Public Enum AutoSearchEnum
        FromTop
    End Enum

    Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize

        ' data(r) holds the cells of row r (row 0 is the header); sel(r) says whether row r is selected.
        Friend ReadOnly data As New List(Of Object())
        Friend ReadOnly sel As New List(Of Boolean)
        Friend ReadOnly colList As New List(Of GridCol)
        Friend rowHeight As Integer = 17
        Private ReadOnly vbar As New VScrollBar
        Private _row As Integer = -1
        Private _colSel As Integer = -1
        Private pivot As Integer = -1
        Private firstRow As Integer = 1
        Private _redraw As Boolean = True
        Private _autoSearch As AutoSearchEnum?
        Private _borderStyle As Util.BaseControls.BorderStyleEnum?
        Private hitCell As Boolean
        Private typed As String = ""
        Private lastKey As Date
        Private ReadOnly fmt As New StringFormat(StringFormatFlags.NoWrap) With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter}

        Public Event SelChange As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.Selectable Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.StandardClick Or ControlStyles.StandardDoubleClick, True)
            BackColor = SystemColors.Window
            data.Add(New Object() {})
            sel.Add(False)
            ' Columns until ColumnInfo sets the count: MainForm's designer moves a splitter, whose
            ' handler sizes and captions grid columns, before it sets ColumnInfo.
            SetColCount(10)
            vbar.Visible = False
            vbar.Minimum = 1
            AddHandler vbar.ValueChanged, Sub() SetTop(vbar.Value)
            Controls.Add(vbar)
        End Sub

        ' Designer settings whose one value used is the only behaviour here: no cell editor,
        ' no focus rectangle, list-box selection, a vertical scroll bar. StyleInfo (ComponentOne's
        ' style text) is kept, not read.
        Public Property AllowEditing As Boolean
        Public Property FocusRect As FocusRectEnum
        Public Property SelectionMode As SelectionModeEnum
        Public Property StyleInfo As String
        Public Property AutoSearchDelay As Double
        Public Property ScrollBars As ScrollBars

        ' Typing letters selects the first row, from the top, whose cell in ColSel starts with them.
        Public WriteOnly Property AutoSearch As AutoSearchEnum
            Set(ByVal value As AutoSearchEnum)
                _autoSearch = value
            End Set
        End Property

        ' Once set (FixedSingle), the grid draws a one-pixel frame.
        Public WriteOnly Property BorderStyle As Util.BaseControls.BorderStyleEnum
            Set(ByVal value As Util.BaseControls.BorderStyleEnum)
                _borderStyle = value
                Invalidate()
            End Set
        End Property

        ' Only the first number (the column count) is used.
        Public WriteOnly Property ColumnInfo As String
            Set(ByVal value As String)
                SetColCount(CInt(Val(value)))
            End Set
        End Property

        Private Sub SetColCount(ByVal n As Integer)
            colList.Clear()
            For c As Integer = 1 To n
                colList.Add(New GridCol(Me))
            Next
            For r As Integer = 0 To data.Count - 1
                Dim a() As Object = data(r)
                ReDim Preserve a(n - 1)
                data(r) = a
            Next
            Relayout()
        End Sub

        Public ReadOnly Property Rows As New GridRowCollection(Me)
        Public ReadOnly Property Cols As New GridColCollection(Me)

        Public WriteOnly Property Redraw As Boolean
            Set(ByVal value As Boolean)
                _redraw = value
                If value Then Relayout()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            Redraw = False
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Redraw = True
        End Sub

        ' Row (the cursor row) and RowSel (the selected row) are one value here. Setting either
        ' selects that row alone (-1 or 0 selects none) and raises SelChange even when that row was
        ' already the one selected: MainForm's list-all sets RowSel = 1 after ShowRecipes, and only
        ' that SelChange fills the ingredient and nutrition grids.
        Public Property Row As Integer
            Get
                Return _row
            End Get
            Set(ByVal value As Integer)
                If value < -1 OrElse value >= data.Count Then Throw New ArgumentOutOfRangeException("Row")
                Pick(value, Keys.None, True)
            End Set
        End Property

        Public Property RowSel As Integer
            Get
                Return _row
            End Get
            Set(ByVal value As Integer)
                Row = value
            End Set
        End Property

        Public Property ColSel As Integer
            Get
                Return _colSel
            End Get
            Set(ByVal value As Integer)
                _colSel = value
            End Set
        End Property

        Public Property TopRow As Integer
            Get
                Return firstRow
            End Get
            Set(ByVal value As Integer)
                SetTop(value)
            End Set
        End Property

        Public Function GetData(ByVal r As Integer, ByVal c As Integer) As Object
            Return data(r)(c)
        End Function

        ' A Boolean column keeps True/False whatever is given (0/1, "0"/"1", True/False). The
        ' program passes coerce as True or not at all.
        Public Sub SetData(ByVal r As Integer, ByVal c As Integer, ByVal value As Object, Optional ByVal coerce As Boolean = True)
            If r > 0 AndAlso colList(c).DataType Is GetType(Boolean) Then
                value = Not (value Is Nothing OrElse value Is DBNull.Value) AndAlso CBool(value)
            End If
            data(r)(c) = value
            If _redraw Then Invalidate()
        End Sub

        ' Appends a row; the text is split on Tab into its cells.
        Public Sub AddItem(ByVal item As String)
            data.Add(New Object(colList.Count - 1) {})
            sel.Add(False)
            Dim cells() As String = Split(item, vbTab)
            For c As Integer = 0 To Math.Min(cells.Length, colList.Count) - 1
                SetData(data.Count - 1, c, cells(c))
            Next
            Relayout()
        End Sub

        Public Sub RemoveItem(ByVal r As Integer)
            Dim old As String = SelState()
            data.RemoveAt(r)
            sel.RemoveAt(r)
            If _row > r OrElse _row >= data.Count Then _row -= 1
            If _row < 1 Then _row = -1
            ' The row that takes the removed cursor row's place is selected when nothing else is.
            If _row > 0 AndAlso Not sel.Contains(True) Then sel(_row) = True
            pivot = _row
            Relayout()
            Changed(old)
        End Sub

        ' Sets Rows.Count: drops rows from the end (the program sets 1, which keeps only the header).
        Friend Sub SetRowCount(ByVal n As Integer)
            Dim old As String = SelState()
            While data.Count > n
                data.RemoveAt(data.Count - 1)
                sel.RemoveAt(sel.Count - 1)
            End While
            If _row >= n Then _row = -1
            If pivot >= n Then pivot = -1
            Relayout()
            Changed(old)
        End Sub

        ' Blanks every cell below the header row.
        Public Sub Clear()
            For r As Integer = 1 To data.Count - 1
                Array.Clear(data(r), 0, data(r).Length)
            Next
            Invalidate()
        End Sub

        ' The first row from rowStart whose cell in col equals text, or -1.
        Public Function FindRow(ByVal text As Object, ByVal rowStart As Integer, ByVal col As Integer, ByVal caseSensitive As Boolean) As Integer
            Dim s As String = Convert.ToString(text)
            For r As Integer = rowStart To data.Count - 1
                If String.Compare(CellText(r, col), s, Not caseSensitive) = 0 Then Return r
            Next
            Return -1
        End Function

        Friend Sub RaiseSelChange()
            Invalidate()
            RaiseEvent SelChange(Me, EventArgs.Empty)
        End Sub

        Private Function SelState() As String
            Dim sb As New System.Text.StringBuilder(_row.ToString())
            For r As Integer = 1 To sel.Count - 1
                If sel(r) Then sb.Append(","c).Append(r)
            Next
            Return sb.ToString()
        End Function

        Private Sub Changed(ByVal old As String, Optional ByVal always As Boolean = False)
            If always OrElse SelState() <> old Then RaiseSelChange() Else Invalidate()
        End Sub

        ' Makes r the cursor row: alone, toggled (Ctrl) or as the end of a range from the last plain or Ctrl pick (Shift).
        Private Sub Pick(ByVal r As Integer, ByVal mods As Keys, Optional ByVal always As Boolean = False)
            Dim old As String = SelState()
            If r > 0 AndAlso (mods And Keys.Shift) <> 0 AndAlso pivot > 0 Then
                For i As Integer = 1 To sel.Count - 1
                    sel(i) = i >= Math.Min(pivot, r) AndAlso i <= Math.Max(pivot, r)
                Next
            ElseIf r > 0 AndAlso (mods And Keys.Control) <> 0 Then
                sel(r) = Not sel(r)
                pivot = r
            Else
                For i As Integer = 0 To sel.Count - 1
                    sel(i) = i = r AndAlso i > 0
                Next
                pivot = r
            End If
            _row = r
            If r > 0 AndAlso r < firstRow Then SetTop(r)
            If r > 0 AndAlso r >= firstRow + VisibleRows() Then SetTop(r - VisibleRows() + 1)
            Changed(old, always)
        End Sub

        Private Function VisibleRows() As Integer
            Return Math.Max(1, (ClientSize.Height - 2) \ rowHeight - 1)
        End Function

        Private Sub SetTop(ByVal value As Integer)
            firstRow = Math.Max(1, Math.Min(value, data.Count - VisibleRows()))
            If vbar.Visible AndAlso vbar.Value <> firstRow Then vbar.Value = firstRow
            Invalidate()
        End Sub

        ' Shows the vertical scroll bar when the rows overflow, and keeps TopRow in range.
        Friend Sub Relayout()
            If Not _redraw Then Return
            Dim n As Integer = data.Count - 1
            Dim vis As Integer = VisibleRows()
            vbar.SetBounds(ClientSize.Width - vbar.Width - 1, 1, vbar.Width, Math.Max(0, ClientSize.Height - 2))
            vbar.Visible = n > vis
            If vbar.Visible Then
                vbar.Maximum = n
                vbar.LargeChange = vis
            End If
            SetTop(firstRow)
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            Relayout()
        End Sub

        Private Function CellText(ByVal r As Integer, ByVal c As Integer) As String
            Return Convert.ToString(data(r)(c))
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If Not _redraw Then Return
            Dim g As Graphics = e.Graphics
            Dim right As Integer = ClientSize.Width - 1 - If(vbar.Visible, vbar.Width, 0)
            g.Clear(BackColor)
            Dim y As Integer = 1
            Dim r As Integer = 0
            While r < data.Count AndAlso y < ClientSize.Height
                Dim selected As Boolean = r > 0 AndAlso sel(r)
                Using back As New SolidBrush(If(r = 0, SystemColors.Control, If(selected, SystemColors.Highlight, BackColor))),
                      fore As New SolidBrush(If(Not Enabled, SystemColors.GrayText, If(selected, SystemColors.HighlightText, ForeColor)))
                    g.FillRectangle(back, 1, y, right - 1, rowHeight)
                    Dim x As Integer = 1
                    For c As Integer = 0 To colList.Count - 1
                        Dim col As GridCol = colList(c)
                        If Not col.Visible Then Continue For
                        If r > 0 AndAlso col.DataType Is GetType(Boolean) Then
                            Dim state As ButtonState = ButtonState.Flat Or If(CBool(If(data(r)(c), False)), ButtonState.Checked, ButtonState.Normal)
                            ControlPaint.DrawCheckBox(g, x + (col.Width - 13) \ 2, y + (rowHeight - 13) \ 2, 13, 13, state)
                        Else
                            g.DrawString(CellText(r, c), Font, fore, New RectangleF(x + 2, y, col.Width - 4, rowHeight), fmt)
                        End If
                        x += col.Width
                        g.DrawLine(Pens.LightGray, x - 1, y, x - 1, y + rowHeight - 1)
                    Next
                    g.DrawLine(If(r = 0, Pens.Gray, Pens.LightGray), 1, y + rowHeight - 1, right, y + rowHeight - 1)
                End Using
                y += rowHeight
                r = If(r = 0, firstRow, r + 1)
            End While
            If _borderStyle.HasValue Then g.DrawRectangle(Pens.Gray, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
        End Sub

        ' Row under y: 0 for the header, -1 below the last row.
        Private Function HitRow(ByVal y As Integer) As Integer
            If y < 1 + rowHeight Then Return 0
            Dim r As Integer = firstRow + (y - 1 - rowHeight) \ rowHeight
            Return If(r < data.Count, r, -1)
        End Function

        Private Function HitCol(ByVal x As Integer) As Integer
            Dim right As Integer = 1
            For c As Integer = 0 To colList.Count - 1
                If colList(c).Visible Then right += colList(c).Width
                If colList(c).Visible AndAlso x < right Then Return c
            Next
            Return -1
        End Function

        ' A click on a data cell selects it (with Ctrl/Shift as in a list box) before Click fires.
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Focus()
            Dim r As Integer = HitRow(e.Y)
            Dim c As Integer = HitCol(e.X)
            hitCell = r > 0 AndAlso c >= 0 AndAlso e.Button = MouseButtons.Left
            If hitCell Then
                _colSel = c
                Pick(r, ModifierKeys)
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            If hitCell Then MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            SetTop(firstRow - Math.Sign(e.Delta) * 3)
        End Sub

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            Dim n As Integer = data.Count - 1
            Dim r As Integer = _row
            Select Case e.KeyCode
                Case Keys.Up : r -= 1
                Case Keys.Down : r += 1
                Case Keys.PageUp : r -= VisibleRows()
                Case Keys.PageDown : r += VisibleRows()
                Case Keys.Home : r = 1
                Case Keys.End : r = n
                Case Else : Return
            End Select
            If n > 0 Then Pick(Math.Max(1, Math.Min(n, r)), e.Modifiers And Keys.Shift)
            e.Handled = True
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If Not _autoSearch.HasValue OrElse Char.IsControl(e.KeyChar) Then Return
            If Now > lastKey.AddSeconds(AutoSearchDelay) Then typed = ""
            typed &= e.KeyChar
            lastKey = Now
            For r As Integer = 1 To data.Count - 1
                If CellText(r, Math.Max(_colSel, 0)).StartsWith(typed, StringComparison.CurrentCultureIgnoreCase) Then
                    Pick(r, Keys.None)
                    Exit For
                End If
            Next
        End Sub

    End Class

    Public Class GridRowCollection
        Private ReadOnly grid As C1FlexGrid

        Friend Sub New(ByVal owner As C1FlexGrid)
            grid = owner
        End Sub

        ' Includes the header row.
        Public Property Count As Integer
            Get
                Return grid.data.Count
            End Get
            Set(ByVal value As Integer)
                grid.SetRowCount(value)
            End Set
        End Property

        ' Row height in pixels.
        Public Property DefaultSize As Integer
            Get
                Return grid.rowHeight
            End Get
            Set(ByVal value As Integer)
                grid.rowHeight = value
                grid.Relayout()
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As GridRow
            Get
                If index < 0 OrElse index >= grid.data.Count Then Throw New ArgumentOutOfRangeException("index")
                Return New GridRow(grid, index)
            End Get
        End Property

        Public ReadOnly Property Selected As List(Of GridRow)
            Get
                Dim l As New List(Of GridRow)
                For r As Integer = 1 To grid.sel.Count - 1
                    If grid.sel(r) Then l.Add(New GridRow(grid, r))
                Next
                Return l
            End Get
        End Property

        Public Sub Remove(ByVal index As Integer)
            grid.RemoveItem(index)
        End Sub
    End Class

    Public Class GridRow
        Private ReadOnly grid As C1FlexGrid
        Private ReadOnly index As Integer

        Friend Sub New(ByVal owner As C1FlexGrid, ByVal r As Integer)
            grid = owner
            index = r
        End Sub

        ' Adds the row to the selection or takes it out; the other rows stay as they are.
        Public Property Selected As Boolean
            Get
                Return grid.sel(index)
            End Get
            Set(ByVal value As Boolean)
                If index = 0 OrElse grid.sel(index) = value Then Return
                grid.sel(index) = value
                grid.RaiseSelChange()
            End Set
        End Property
    End Class

    Public Class GridColCollection
        Private ReadOnly grid As C1FlexGrid

        Friend Sub New(ByVal owner As C1FlexGrid)
            grid = owner
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As GridCol
            Get
                Return grid.colList(index)
            End Get
        End Property
    End Class

    Public Class GridCol
        Private ReadOnly grid As C1FlexGrid
        Private _width As Integer = 80
        Private _visible As Boolean = True
        Private _dataType As Type

        Friend Sub New(ByVal owner As C1FlexGrid)
            grid = owner
        End Sub

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(ByVal value As Integer)
                _width = Math.Max(0, value)
                grid.Invalidate()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                grid.Invalidate()
            End Set
        End Property

        ' Boolean shows the column's cells as check boxes and keeps them True/False.
        Public Property DataType As Type
            Get
                Return _dataType
            End Get
            Set(ByVal value As Type)
                _dataType = value
                grid.Invalidate()
            End Set
        End Property
    End Class

End Namespace

Namespace C1.Win.C1FlexGrid.Util.BaseControls

    Public Enum BorderStyleEnum
        FixedSingle
    End Enum

End Namespace

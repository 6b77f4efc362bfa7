' Stand-in for ComponentOne's C1Preview (namespaces C1.C1Preview and C1.Win.C1Preview), which
' can't be had here. It holds only the members PrintPreview and its designer use: a document built
' from render objects, which Generate lays out plainly into pages, and a preview control that
' paints those pages. Layout is in pixels of 1/96 inch.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace C1.C1Preview

    Public Enum AlignHorzEnum
        Left
        Center
        Right
    End Enum

    Public Enum ImageAlignHorzEnum
        Center
    End Enum

    Public Enum TableSizingModeEnum
        Auto = 1 ' 0, the default, keeps the widths set
    End Enum

    Public Enum BreakEnum
        Page = 1 ' 0, the default, breaks only where the page is full
    End Enum

    ''' <summary>
    ''' A length: Auto, a percentage of the space it sits in, or a size in in or mm, given as text
    ''' such as "10%", "0.5mm" or "2in".
    ''' </summary>
    Public Class Unit
        Public Shared ReadOnly Auto As New Unit(0, "auto")
        Private mValue As Double
        Private mKind As String

        Friend Sub New(ByVal value As Double, ByVal kind As String)
            mValue = value
            mKind = kind
        End Sub

        Public Shared Widening Operator CType(ByVal text As String) As Unit
            Dim t As String = text.Trim().ToLower()
            Dim m As Match = Regex.Match(t, "^([0-9]*\.?[0-9]+)\s*(%|in|mm)$")
            If Not m.Success Then Throw New FormatException("Not a length: " & text)
            Return New Unit(Double.Parse(m.Groups(1).Value, CultureInfo.InvariantCulture), m.Groups(2).Value)
        End Operator

        ''' <summary>
        ''' The length in pixels, a percentage taken of whole; fallback where u is unset or Auto.
        ''' </summary>
        Friend Shared Function Resolve(ByVal u As Unit, ByVal whole As Single, ByVal fallback As Single) As Single
            If u Is Nothing Then Return fallback
            Select Case u.mKind
                Case "%" : Return CSng(whole * u.mValue / 100)
                Case "in" : Return CSng(u.mValue * 96)
                Case "mm" : Return CSng(u.mValue * 96 / 25.4)
            End Select
            Return fallback
        End Function
    End Class

    Public Class LineDef
        Friend Width As Unit
        Friend Color As Color

        Public Sub New(ByVal width As Unit, ByVal color As Color)
            Me.Width = width
            Me.Color = color
        End Sub
    End Class

    Public Class GridLinesDef
        Public Property Bottom As LineDef
    End Class

    ''' <summary>
    ''' The program sets True and Center, which is the only behaviour here.
    ''' </summary>
    Public Class ImageAlignDef
        Public Property KeepAspectRatio As Boolean
        Public Property AlignHorz As ImageAlignHorzEnum
    End Class

    Public Class Style
        Public Property FontSize As Single
        Public Property FontBold As Boolean
        Public Property TextAlignHorz As AlignHorzEnum
        Public Property BackColor As Color = Color.Empty
        Public ReadOnly Property GridLines As New GridLinesDef
        Public ReadOnly Property ImageAlign As New ImageAlignDef
    End Class

    Public Class C1PageSettings
        Friend Margin(3) As Single

        ''' <summary>
        ''' Only Letter paper, upright, is laid out: the program passes False, Letter and False, and
        ''' nothing here holds them.
        ''' </summary>
        Public Sub New(ByVal landscape As Boolean, ByVal paperKind As PaperKind, ByVal flag As Boolean, _
                       ByVal left As Unit, ByVal top As Unit, ByVal right As Unit, ByVal bottom As Unit)
            Margin(0) = Unit.Resolve(left, 0, 96)
            Margin(1) = Unit.Resolve(top, 0, 96)
            Margin(2) = Unit.Resolve(right, 0, 96)
            Margin(3) = Unit.Resolve(bottom, 0, 96)
        End Sub

        ''' <summary>
        ''' The paper's width.
        ''' </summary>
        Public ReadOnly Property Width() As Unit
            Get
                Return New Unit(PaperSize.Width / 96, "in")
            End Get
        End Property

        Friend ReadOnly Property PaperSize() As SizeF
            Get
                Return New SizeF(816, 1056)
            End Get
        End Property
    End Class

    Public Class PageLayout
        Public Property PageSettings As New C1PageSettings(False, PaperKind.Letter, False, "1in", "1in", "1in", "1in")
        Public Property PageFooter As RenderObject
    End Class

    Public Class PageLayouts
        Public Property [Default] As New PageLayout
    End Class

    ''' <summary>
    ''' One thing drawn on a page: text in its rectangle, an image, or else a filled rectangle.
    ''' </summary>
    Friend Class PageItem
        Friend Rect As RectangleF
        Friend Text As String
        Friend Font As Font
        Friend Align As StringAlignment
        Friend Fill As Color
        Friend Image As Image

        Friend Sub Draw(ByVal g As Graphics)
            If Image IsNot Nothing Then
                g.DrawImage(Image, Rect)
            ElseIf Text Is Nothing Then
                Using b As New SolidBrush(Fill)
                    g.FillRectangle(b, Rect)
                End Using
            Else
                Using f As New StringFormat(StringFormatFlags.NoClip)
                    f.Alignment = Align
                    g.DrawString(Text, Font, Brushes.Black, Rect, f)
                End Using
            End If
        End Sub
    End Class

    Public MustInherit Class RenderObject
        Public Property Width As Unit
        Public Property Height As Unit
        Public Property BreakBefore As BreakEnum
        Public ReadOnly Property Style As New Style
        Public ReadOnly Property Children As New List(Of RenderObject)

        ''' <summary>
        ''' Lays the object out at (x, y) in width w, adding what it draws to items, and returns
        ''' its height. Used with a scratch list to measure.
        ''' </summary>
        Friend MustOverride Function Place(ByVal doc As C1PrintDocument, ByVal items As List(Of PageItem), _
                                           ByVal x As Single, ByVal y As Single, ByVal w As Single) As Single

        ''' <summary>
        ''' Puts the object in the body's flow, on a new page when it does not fit.
        ''' </summary>
        Friend Overridable Sub Flow(ByVal doc As C1PrintDocument)
            doc.Room(Place(doc, New List(Of PageItem), 0, 0, doc.BodyWidth))
            doc.CursorY += Place(doc, doc.CurrentItems, doc.BodyX, doc.CursorY, doc.BodyWidth)
        End Sub
    End Class

    Public Class ParagraphContent
        Friend Text As String = ""

        Public Sub AddText(ByVal text As String)
            Me.Text &= text
        End Sub
    End Class

    Public Class RenderParagraph
        Inherits RenderObject
        Public ReadOnly Property Content As New ParagraphContent

        Public Sub New()
        End Sub

        Public Sub New(ByVal align As AlignHorzEnum)
            Style.TextAlignHorz = align
        End Sub

        ''' <summary>
        ''' The text's lines; a closing line break ends the last line rather than adding one.
        ''' </summary>
        Private Function Lines() As List(Of String)
            Dim result As New List(Of String)(Content.Text.Replace(vbCrLf, vbLf).Split(CChar(vbLf)))
            If result(result.Count - 1) = "" Then result.RemoveAt(result.Count - 1)
            Return result
        End Function

        ' The program puts paragraphs only in the body, where Flow lays them out line by line.
        Friend Overrides Function Place(ByVal doc As C1PrintDocument, ByVal items As List(Of PageItem), _
                                        ByVal x As Single, ByVal y As Single, ByVal w As Single) As Single
            Throw New NotSupportedException()
        End Function

        Friend Overrides Sub Flow(ByVal doc As C1PrintDocument)
            For Each line As String In Lines()
                doc.Room(doc.AddText(New List(Of PageItem), line, Style.FontBold, Style.TextAlignHorz, 0, 0, doc.BodyWidth))
                doc.CursorY += doc.AddText(doc.CurrentItems, line, Style.FontBold, Style.TextAlignHorz, doc.BodyX, doc.CursorY, doc.BodyWidth)
            Next
        End Sub
    End Class

    Public Class RenderLine
        Inherits RenderObject

        Public Sub New(ByVal document As C1PrintDocument)
        End Sub

        ''' <summary>
        ''' A thin black bar, cut to the width it sits in.
        ''' </summary>
        Friend Overrides Function Place(ByVal doc As C1PrintDocument, ByVal items As List(Of PageItem), _
                                        ByVal x As Single, ByVal y As Single, ByVal w As Single) As Single
            Dim h As Single = Unit.Resolve(Height, 0, 1)
            items.Add(New PageItem With {.Rect = New RectangleF(x, y, Math.Min(w, Unit.Resolve(Width, w, w)), h), .Fill = Color.Black})
            Return h
        End Function
    End Class

    Public Class RenderArea
        Inherits RenderObject

        ''' <summary>
        ''' Its children stacked, over its background colour.
        ''' </summary>
        Friend Overrides Function Place(ByVal doc As C1PrintDocument, ByVal items As List(Of PageItem), _
                                        ByVal x As Single, ByVal y As Single, ByVal w As Single) As Single
            Dim inner As New List(Of PageItem)
            Dim h As Single = 0
            For Each child As RenderObject In Children
                h += child.Place(doc, inner, x, y + h, w)
            Next
            If Not Style.BackColor.IsEmpty Then items.Add(New PageItem With {.Rect = New RectangleF(x, y, w, h), .Fill = Style.BackColor})
            items.AddRange(inner)
            Return h
        End Function
    End Class

    Public Class RenderImage
        Inherits RenderObject
        Public Property Image As Image

        Public Sub New(ByVal document As C1PrintDocument)
        End Sub

        ''' <summary>
        ''' Adds the image in rect, scaled to fit it keeping its aspect, centred.
        ''' </summary>
        Friend Sub Fit(ByVal items As List(Of PageItem), ByVal rect As RectangleF)
            Dim r As RectangleF = rect
            Dim s As Single = Math.Min(rect.Width / Image.Width, rect.Height / Image.Height)
            r.Width = Image.Width * s
            r.Height = Image.Height * s
            r.X = rect.X + (rect.Width - r.Width) / 2
            items.Add(New PageItem With {.Rect = r, .Image = Image})
        End Sub

        ' The program puts images only in table cells, where the table fits them with Fit.
        Friend Overrides Function Place(ByVal doc As C1PrintDocument, ByVal items As List(Of PageItem), _
                                        ByVal x As Single, ByVal y As Single, ByVal w As Single) As Single
            Throw New NotSupportedException()
        End Function
    End Class

    Public Class TableCell
        Public Property Text As String = ""
        Public Property RenderObject As RenderObject
    End Class

    Public Class TableCol
        Public Property Width As Unit
        Public Property SizingMode As TableSizingModeEnum
        Public ReadOnly Property Style As New Style
    End Class

    Public Class TableRow
        Public ReadOnly Property Style As New Style
    End Class

    Public Class TableRowGroup
        Friend First, Count As Integer
        Public Property PageHeader As Boolean
    End Class

    Public Class RenderTable
        Inherits RenderObject
        Private Const Pad As Single = 3
        Private mCells As New Dictionary(Of Point, TableCell)
        Private mCols As New Dictionary(Of Integer, TableCol)
        Private mRows As New Dictionary(Of Integer, TableRow)
        Private mGroups As New List(Of TableRowGroup)
        Private mRowCount, mColCount As Integer
        Public Property ColumnSizingMode As TableSizingModeEnum

        Public Sub New()
        End Sub

        Public Sub New(ByVal document As C1PrintDocument)
        End Sub

        ''' <summary>
        ''' The cell, made when first asked for; the table grows to hold it.
        ''' </summary>
        Public ReadOnly Property Cells(ByVal row As Integer, ByVal col As Integer) As TableCell
            Get
                Dim key As New Point(col, row)
                If Not mCells.ContainsKey(key) Then
                    mCells(key) = New TableCell
                    mRowCount = Math.Max(mRowCount, row + 1)
                    mColCount = Math.Max(mColCount, col + 1)
                End If
                Return mCells(key)
            End Get
        End Property

        Public ReadOnly Property Cols(ByVal col As Integer) As TableCol
            Get
                If Not mCols.ContainsKey(col) Then mCols(col) = New TableCol
                Return mCols(col)
            End Get
        End Property

        Public ReadOnly Property Rows(ByVal row As Integer) As TableRow
            Get
                If Not mRows.ContainsKey(row) Then mRows(row) = New TableRow
                Return mRows(row)
            End Get
        End Property

        ''' <summary>
        ''' The count rows from first; a group marked PageHeader is repeated at the top of each
        ''' page the table goes on to.
        ''' </summary>
        Public ReadOnly Property RowGroups(ByVal first As Integer, ByVal count As Integer) As TableRowGroup
            Get
                For Each g As TableRowGroup In mGroups
                    If g.First = first AndAlso g.Count = count Then Return g
                Next
                Dim group As New TableRowGroup With {.First = first, .Count = count}
                mGroups.Add(group)
                Return group
            End Get
        End Property

        Private Function HeaderRows() As List(Of Integer)
            Dim result As New List(Of Integer)
            For Each g As TableRowGroup In mGroups
                If g.PageHeader Then
                    For r As Integer = g.First To Math.Min(g.First + g.Count, mRowCount) - 1
                        result.Add(r)
                    Next
                End If
            Next
            Return result
        End Function

        ''' <summary>
        ''' Auto tables (text only) fit their columns to the text (shrunk to w if wider). Otherwise
        ''' the table is w wide, columns given a Width keep it and the rest share what is left.
        ''' </summary>
        Private Function ColumnWidths(ByVal doc As C1PrintDocument, ByVal w As Single) As Single()
            Dim widths(mColCount - 1) As Single
            If ColumnSizingMode = TableSizingModeEnum.Auto Then
                Dim total As Single = 0
                For Each kv As KeyValuePair(Of Point, TableCell) In mCells
                    Dim need As Single = doc.TextWidth(kv.Value.Text, Style.FontBold) + 2 * Pad
                    widths(kv.Key.X) = Math.Max(widths(kv.Key.X), need)
                Next
                For Each cw As Single In widths
                    total += cw
                Next
                If total > w Then
                    For c As Integer = 0 To mColCount - 1
                        widths(c) = widths(c) * w / total
                    Next
                End If
                Return widths
            End If
            Dim rest As Single = w
            Dim free As Integer = 0
            For c As Integer = 0 To mColCount - 1
                If Cols(c).Width IsNot Nothing Then
                    widths(c) = Unit.Resolve(Cols(c).Width, w, 0)
                    rest -= widths(c)
                Else
                    widths(c) = -1
                    free += 1
                End If
            Next
            For c As Integer = 0 To mColCount - 1
                If widths(c) < 0 Then widths(c) = Math.Max(0, rest / free)
            Next
            Return widths
        End Function

        ''' <summary>
        ''' Lays out one row and returns its height, with the bottom grid line under it. Images
        ''' fill their cells: the program gives a table that holds one a fixed Height, shared out
        ''' between its rows.
        ''' </summary>
        Private Function PlaceRow(ByVal doc As C1PrintDocument, ByVal items As List(Of PageItem), ByVal r As Integer, _
                                  ByVal widths() As Single, ByVal x As Single, ByVal y As Single) As Single
            Dim h As Single = Unit.Resolve(Height, 0, 0) / mRowCount
            Dim rowItems As New List(Of PageItem)
            Dim cx As Single = x
            For c As Integer = 0 To mColCount - 1
                Dim cell As TableCell = Nothing
                If mCells.TryGetValue(New Point(c, r), cell) AndAlso cell.Text <> "" Then
                    h = Math.Max(h, doc.AddText(rowItems, cell.Text, Style.FontBold, Cols(c).Style.TextAlignHorz, cx + Pad, y, widths(c) - 2 * Pad))
                End If
                cx += widths(c)
            Next
            cx = x
            For c As Integer = 0 To mColCount - 1
                Dim cell As TableCell = Nothing
                If mCells.TryGetValue(New Point(c, r), cell) AndAlso TypeOf cell.RenderObject Is RenderImage Then
                    CType(cell.RenderObject, RenderImage).Fit(rowItems, New RectangleF(cx, y, widths(c), h))
                End If
                cx += widths(c)
            Next
            Dim rule As LineDef = Nothing
            If mRows.ContainsKey(r) Then rule = mRows(r).Style.GridLines.Bottom
            If rule IsNot Nothing Then
                Dim lw As Single = Unit.Resolve(rule.Width, 0, 1)
                rowItems.Add(New PageItem With {.Rect = New RectangleF(x, y + h, cx - x, lw), .Fill = rule.Color})
                h += lw
            End If
            items.AddRange(rowItems)
            Return h
        End Function

        Friend Overrides Function Place(ByVal doc As C1PrintDocument, ByVal items As List(Of PageItem), _
                                        ByVal x As Single, ByVal y As Single, ByVal w As Single) As Single
            Dim widths() As Single = ColumnWidths(doc, w)
            Dim h As Single = 0
            For r As Integer = 0 To mRowCount - 1
                h += PlaceRow(doc, items, r, widths, x, y + h)
            Next
            Return h
        End Function

        ''' <summary>
        ''' Row by row; a row that does not fit starts a new page, under the header rows again.
        ''' </summary>
        Friend Overrides Sub Flow(ByVal doc As C1PrintDocument)
            Dim widths() As Single = ColumnWidths(doc, doc.BodyWidth)
            Dim header As List(Of Integer) = HeaderRows()
            For r As Integer = 0 To mRowCount - 1
                If doc.Room(PlaceRow(doc, New List(Of PageItem), r, widths, 0, 0)) AndAlso Not header.Contains(r) Then
                    For Each hr As Integer In header
                        doc.CursorY += PlaceRow(doc, doc.CurrentItems, hr, widths, doc.BodyX, doc.CursorY)
                    Next
                End If
                doc.CursorY += PlaceRow(doc, doc.CurrentItems, r, widths, doc.BodyX, doc.CursorY)
            Next
        End Sub
    End Class

    Public Class C1PrintDocument
        Public ReadOnly Property Style As New Style With {.FontSize = 10}
        Public ReadOnly Property PageLayouts As New PageLayouts
        Public ReadOnly Property Body As New RenderArea
        ''' <summary>
        ''' The generated pages, each the list of what is drawn on it.
        ''' </summary>
        Friend Pages As New List(Of List(Of PageItem))
        Friend PageSize As SizeF
        Friend Event Changed As EventHandler
        ' Layout state while Generate runs.
        Friend BodyX, BodyWidth, BodyTop, BodyBottom, CursorY As Single
        Private mFont, mBoldFont As Font
        Private mMeasure As Graphics
        Private mPageNo As Integer

        ''' <summary>
        ''' The layout pages are generated with.
        ''' </summary>
        Public ReadOnly Property PageLayout() As PageLayout
            Get
                Return PageLayouts.Default
            End Get
        End Property

        Public Sub Clear()
            Body.Children.Clear()
            Pages.Clear()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Lays the body out into pages inside the margins, with the footer at the foot of each
        ''' page and its [PageNo] and [PageCount] filled in.
        ''' </summary>
        Public Sub Generate()
            Dim ps As C1PageSettings = PageLayout.PageSettings
            Dim footer As RenderObject = PageLayout.PageFooter
            mFont = New Font(FontFamily.GenericSansSerif, Style.FontSize)
            mBoldFont = New Font(mFont, FontStyle.Bold)
            mMeasure = Graphics.FromImage(New Bitmap(1, 1))
            PageSize = ps.PaperSize
            BodyX = ps.Margin(0)
            BodyTop = ps.Margin(1)
            BodyWidth = PageSize.Width - ps.Margin(0) - ps.Margin(2)
            BodyBottom = PageSize.Height - ps.Margin(3)
            BodyBottom -= footer.Place(Me, New List(Of PageItem), 0, 0, BodyWidth)
            Pages.Clear()
            NewPage()
            For Each child As RenderObject In Body.Children
                If child.BreakBefore = BreakEnum.Page AndAlso CursorY > BodyTop Then NewPage()
                child.Flow(Me)
            Next
            For mPageNo = 1 To Pages.Count
                footer.Place(Me, Pages(mPageNo - 1), BodyX, BodyBottom, BodyWidth)
            Next
            mPageNo = 0
            mMeasure.Dispose()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Friend Sub NewPage()
            Pages.Add(New List(Of PageItem))
            CursorY = BodyTop
        End Sub

        ''' <summary>
        ''' Page i drawn at full size, where text wraps as it was measured.
        ''' </summary>
        Friend Function PageImage(ByVal i As Integer) As Bitmap
            Dim bmp As New Bitmap(CInt(PageSize.Width), CInt(PageSize.Height))
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                For Each item As PageItem In Pages(i)
                    item.Draw(g)
                Next
            End Using
            Return bmp
        End Function

        Friend ReadOnly Property CurrentItems() As List(Of PageItem)
            Get
                Return Pages(Pages.Count - 1)
            End Get
        End Property

        ''' <summary>
        ''' Starts a new page when h does not fit below the cursor, unless the page is still empty.
        ''' </summary>
        Friend Function Room(ByVal h As Single) As Boolean
            If CursorY + h <= BodyBottom OrElse CursorY <= BodyTop Then Return False
            NewPage()
            Return True
        End Function

        ''' <summary>
        ''' The text's width on one line, with a pixel or two to spare so that drawing does not wrap it.
        ''' </summary>
        Friend Function TextWidth(ByVal text As String, ByVal bold As Boolean) As Single
            Return mMeasure.MeasureString(text, If(bold, mBoldFont, mFont)).Width + 2
        End Function

        ''' <summary>
        ''' Adds text wrapped to width w at (x, y) and returns its height; an empty line is one
        ''' line high.
        ''' </summary>
        Friend Function AddText(ByVal items As List(Of PageItem), ByVal text As String, ByVal bold As Boolean, _
                                ByVal align As AlignHorzEnum, ByVal x As Single, ByVal y As Single, ByVal w As Single) As Single
            If mPageNo > 0 Then text = text.Replace("[PageNo]", CStr(mPageNo)).Replace("[PageCount]", CStr(Pages.Count))
            Dim f As Font = If(bold, mBoldFont, mFont)
            Dim h As Single = mMeasure.MeasureString(If(text = "", "X", text), f, New SizeF(Math.Max(1, w), 100000)).Height
            ' Left, Center and Right are in the order of Near, Center and Far.
            items.Add(New PageItem With {.Rect = New RectangleF(x, y, w, h), .Text = text, .Font = f, .Align = CType(align, StringAlignment)})
            Return h
        End Function
    End Class

End Namespace

Namespace C1.Win.C1Preview

    ''' <summary>
    ''' The preview: its pane shows the document's pages. The outline, thumbnail and text search
    ''' parts only hold what the designer sets and are shown nowhere.
    ''' </summary>
    Public Class C1PrintPreviewControl
        Inherits Panel
        Implements ISupportInitialize
        Public ReadOnly Property PreviewPane As New C1PreviewPane
        Public ReadOnly Property PreviewOutlineView As New Control
        Public ReadOnly Property PreviewTextSearchPanel As New Control
        Public ReadOnly Property PreviewThumbnailView As New C1ThumbnailView

        Public Sub New()
            PreviewPane.Dock = DockStyle.Fill
            Controls.Add(PreviewPane)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1ThumbnailView
        Inherits ListView
        Public Property ThumbnailSize As Size
        Public Property UseImageAsThumbnail As Boolean
    End Class

    ''' <summary>
    ''' A scrolling panel that paints the generated pages one under another, as wide as it is.
    ''' </summary>
    Public Class C1PreviewPane
        Inherits Panel
        Implements ISupportInitialize
        Private Const Gap As Single = 12
        Private mDocument As C1.C1Preview.C1PrintDocument
        Public Property IntegrateExternalTools As Boolean

        Public Sub New()
            AutoScroll = True
            DoubleBuffered = True
            BackColor = Color.DimGray
        End Sub

        Public WriteOnly Property Document() As C1.C1Preview.C1PrintDocument
            Set(ByVal value As C1.C1Preview.C1PrintDocument)
                If mDocument IsNot Nothing Then RemoveHandler mDocument.Changed, AddressOf DocumentChanged
                mDocument = value
                If mDocument IsNot Nothing Then AddHandler mDocument.Changed, AddressOf DocumentChanged
                DocumentChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private Function Zoom() As Single
            Return Math.Max(0.3F, (Width - SystemInformation.VerticalScrollBarWidth - 2 * Gap) / mDocument.PageSize.Width)
        End Function

        Private Sub DocumentChanged(ByVal sender As Object, ByVal e As EventArgs)
            If mDocument Is Nothing OrElse mDocument.Pages.Count = 0 Then
                AutoScrollMinSize = Size.Empty
            Else
                AutoScrollMinSize = New Size(0, CInt(Gap + mDocument.Pages.Count * (mDocument.PageSize.Height * Zoom() + Gap)))
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            DocumentChanged(Me, e)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mDocument Is Nothing Then Return
            Dim z As Single = Zoom()
            Dim g As Graphics = e.Graphics
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            For i As Integer = 0 To mDocument.Pages.Count - 1
                Dim top As Single = AutoScrollPosition.Y + Gap + i * (mDocument.PageSize.Height * z + Gap)
                If top > ClientSize.Height OrElse top + mDocument.PageSize.Height * z < 0 Then Continue For
                Using page As Bitmap = mDocument.PageImage(i)
                    g.DrawImage(page, New RectangleF(Gap, top, page.Width * z, page.Height * z))
                End Using
            Next
        End Sub
    End Class

End Namespace

' Stand-in for ComponentOne's VSPrinter print-preview control, which no registry here serves.
' Written for this project with only the members it calls: it lays paragraphs and tables out on
' A4 portrait pages measured in twips and shows them as a scrollable preview. It does not print.
Namespace C1.Win.VSPrinter

    Public Class VSPrinter
        Inherits ScrollableControl

        ' A4 portrait and its margins in twips; the preview draws 15 twips to a pixel.
        Private Const PageW As Integer = 11906, PageH As Integer = 16838, Edge As Integer = 1080
        Private Const TPP As Single = 15.0F, Gap As Integer = 20

        ' One piece of text placed on a page, in twips.
        Private Class Piece
            Public Page As Integer, X As Integer, Y As Integer, W As Integer
            Public Text As String, Bold As Boolean, Align As StringAlignment
        End Class

        Private mPieces As New List(Of Piece)
        Private mPages As Integer
        Private mY As Double

        ''' <summary>Column then row separator for AddTable, e.g. "#;".</summary>
        Public Property TableSep As String = "|;"
        ''' <summary>Alignment code for Paragraph: value Mod 3 gives 0 left, 1 center, 2 right.</summary>
        Public Property TextAlign As Integer
        Public Property FontBold As Boolean
        Public Property FontSize As Single = 10
        ''' <summary>Printed centered at the top of every page.</summary>
        Public Property Header As String = ""
        ''' <summary>Printed at the bottom left of every page, with the page number on the right.</summary>
        Public Property Footer As String = ""

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or _
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = SystemColors.AppWorkspace
            AutoScroll = True
        End Sub

        ''' <summary>Twips from the top of the page where the next line goes.</summary>
        Public Property CurrentY As Double
            Get
                Return mY
            End Get
            Set(value As Double)
                mY = value
            End Set
        End Property

        Private ReadOnly Property LineH As Integer
            Get
                Return CInt(FontSize * 20 * 1.5)
            End Get
        End Property

        Public Sub StartDoc()
            mPieces.Clear()
            mPages = 0
            NewPage()
        End Sub

        Public Sub EndDoc()
            AutoScrollMinSize = New Size(CInt(PageW / TPP) + 2 * Gap, mPages * (CInt(PageH / TPP) + Gap) + Gap)
            Invalidate()
        End Sub

        Public WriteOnly Property Paragraph As String
            Set(value As String)
                Room()
                Dim a As StringAlignment() = {StringAlignment.Near, StringAlignment.Center, StringAlignment.Far}
                Place(value, Edge, PageW - 2 * Edge, a(Math.Abs(TextAlign) Mod 3), FontBold)
                mY += LineH
            End Set
        End Property

        ''' <summary>Format holds one cell per column: "&lt;" left, "&gt;" right, "^" center, then the
        ''' width in twips. Header rows, when given, print bold before the body rows, unless
        ''' addToTable is True: then the rows continue the table above, whose header is printed.</summary>
        Public Sub AddTable(format As String, header As String, body As String, Optional headerShade As Object = Nothing, _
                            Optional bodyShade As Object = Nothing, Optional addToTable As Boolean = False)
            Dim aligns As New List(Of StringAlignment), widths As New List(Of Integer)
            For Each f As String In Rows(format)(0).Split(ColSep)
                Dim al As StringAlignment = StringAlignment.Near
                Do While f <> "" AndAlso "<>^".IndexOf(f(0)) >= 0
                    al = If(f(0) = ">"c, StringAlignment.Far, If(f(0) = "^"c, StringAlignment.Center, StringAlignment.Near))
                    f = f.Substring(1)
                Loop
                aligns.Add(al) : widths.Add(CInt(Val(f)))
            Next
            If header & "" <> "" AndAlso Not addToTable Then AddRows(header, aligns, widths, True)
            AddRows(body & "", aligns, widths, FontBold)
        End Sub

        Private Sub AddRows(text As String, aligns As List(Of StringAlignment), widths As List(Of Integer), bold As Boolean)
            For Each r As String In Rows(text)
                Room()
                Dim cells As String() = r.Split(ColSep), x As Integer = Edge
                For i As Integer = 0 To widths.Count - 1
                    If i < cells.Length Then Place(cells(i), x, widths(i), aligns(i), bold)
                    x += widths(i)
                Next
                mY += LineH
            Next
        End Sub

        ' Splits text into rows at the row separator, leaving out an empty row after a final one.
        Private Function Rows(text As String) As List(Of String)
            Dim sep As Char = If(TableSep.Length > 1, TableSep(1), ";"c)
            Dim l As New List(Of String)(text.Split(sep))
            If l.Count > 1 AndAlso l(l.Count - 1) = "" Then l.RemoveAt(l.Count - 1)
            Return l
        End Function

        Private ReadOnly Property ColSep As Char
            Get
                Return If(TableSep.Length > 0, TableSep(0), "|"c)
            End Get
        End Property

        Private Sub Room()
            If mPages = 0 OrElse mY + LineH > PageH - Edge Then NewPage()
        End Sub

        Private Sub NewPage()
            mPages += 1
            mY = Edge
            Place(Header, Edge, PageW - 2 * Edge, StringAlignment.Center, True)
            Place(Footer, Edge, PageW - 2 * Edge, StringAlignment.Near, False, PageH - Edge + LineH \ 2)
            Place("- " & mPages & " -", Edge, PageW - 2 * Edge, StringAlignment.Far, False, PageH - Edge + LineH \ 2)
            mY = Edge + 2 * LineH
        End Sub

        Private Sub Place(text As String, x As Integer, w As Integer, align As StringAlignment, bold As Boolean, Optional y As Integer = -1)
            If text & "" = "" Then Exit Sub
            mPieces.Add(New Piece With {.Page = mPages, .X = x, .Y = If(y < 0, CInt(mY), y), .W = w, _
                                        .Text = text, .Bold = bold, .Align = align})
        End Sub

        ''' <summary>Pixel rectangle of a page (1-based) in the scrolled preview.</summary>
        Private Function PageRect(page As Integer) As Rectangle
            Dim w As Integer = CInt(PageW / TPP), h As Integer = CInt(PageH / TPP)
            Return New Rectangle(Math.Max(Gap, (ClientSize.Width - w) \ 2) + AutoScrollPosition.X, _
                                 Gap + (page - 1) * (h + Gap) + AutoScrollPosition.Y, w, h)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            For p As Integer = 1 To mPages
                Dim r As Rectangle = PageRect(p)
                g.FillRectangle(Brushes.DimGray, r.X + 4, r.Y + 4, r.Width, r.Height)
                g.FillRectangle(Brushes.White, r)
                g.DrawRectangle(Pens.Black, r)
            Next
            Using fr As New Font(Font.FontFamily, FontSize), fb As New Font(Font.FontFamily, FontSize, FontStyle.Bold), _
                  sf As New StringFormat(StringFormatFlags.NoWrap)
                For Each pc As Piece In mPieces
                    Dim r As Rectangle = PageRect(pc.Page)
                    Dim cell As New RectangleF(r.X + pc.X / TPP, r.Y + pc.Y / TPP, pc.W / TPP, LineH / TPP)
                    If Not cell.IntersectsWith(e.ClipRectangle) Then Continue For
                    sf.Alignment = pc.Align
                    g.DrawString(pc.Text, If(pc.Bold, fb, fr), Brushes.Black, cell, sf)
                Next
            End Using
        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            MyBase.OnMouseEnter(e)
            Focus()   ' so the mouse wheel scrolls the preview
        End Sub
    End Class

End Namespace

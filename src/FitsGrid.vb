''' <summary>
''' Wraps a C1FlexGridClassic so columns can be reached by key names set with ColNames. Keys are
''' matched case-insensitively; an unknown key gives column -1, which makes the grid throw.
''' </summary>
Public Class FitsGrid
    ''' <summary>
    ''' The wrapped control. Every member here forwards to it, so row and column numbers follow the
    ''' grid's own numbering, with row 0 holding the captions written by FormatString.
    ''' </summary>
    Private mGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    ''' <summary>
    ''' Keys by column index, filled by ColNames or ColumnName. While the list is empty, every
    ''' name-based member looks up column -1.
    ''' </summary>
    Private mNames As New List(Of String)

    Public Sub New(ByVal grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        mGrid = grid
    End Sub

    Public Property Cols As Integer
        Get
            Return mGrid.Cols
        End Get
        Set(ByVal value As Integer)
            ' Setting it adds or drops columns at the right end without touching mNames, so keys
            ' past the new last column stay in the list.
            mGrid.Cols = value
        End Set
    End Property

    Public Property Rows As Integer
        Get
            Return mGrid.Rows
        End Get
        Set(ByVal value As Integer)
            mGrid.Rows = value
        End Set
    End Property

    Public Property Row As Integer
        Get
            Return mGrid.Row
        End Get
        Set(ByVal value As Integer)
            mGrid.Row = value
        End Set
    End Property

    ''' <summary>
    ''' Index of the bottom row, the header counted. A grid with Rows = 5 has data in rows 1 to 4
    ''' and a LastRow of 4; a grid with only the header gives 0.
    ''' </summary>
    Public ReadOnly Property LastRow As Integer
        Get
            Return mGrid.Rows - 1
        End Get
    End Property

    Public ReadOnly Property LastCol As Integer
        Get
            Return mGrid.Cols - 1
        End Get
    End Property

    ''' <summary>
    ''' Header captions separated by "|"; the column count follows the number of captions.
    ''' </summary>
    Public WriteOnly Property FormatString As String
        Set(ByVal value As String)
            ' Changes the column count but leaves mNames alone, so keys match columns only while
            ' ColNames lists them in the same order as the captions.
            GridFunc.FGSetHeader(mGrid, value)
        End Set
    End Property

    ''' <summary>
    ''' Column keys separated by "|", in column order.
    ''' </summary>
    Public WriteOnly Property ColNames As String
        Set(ByVal value As String)
            ' Replaces all keys at once. "no|name|qty" gives keys 0, 1 and 2, and a trailing "|"
            ' adds an empty key. When a key appears twice, lookups find only the first.
            mNames = New List(Of String)(Split(value, "|"))
        End Set
    End Property

    Public Property ColumnName(ByVal col As Integer) As String
        Get
            ' Columns past the last key read as "", as does any column whose key was padded in by
            ' the setter below.
            If col < mNames.Count Then Return mNames(col)
            Return ""
        End Get
        Set(ByVal value As String)
            ' Pads with empty keys up to col, so setting column 4 on a two-key list leaves keys 2
            ' and 3 as "".
            Do While mNames.Count <= col
                mNames.Add("")
            Loop
            mNames(col) = value
        End Set
    End Property

    Public Property FixedCols As Integer
        Get
            Return mGrid.FixedCols
        End Get
        Set(ByVal value As Integer)
            mGrid.FixedCols = value
        End Set
    End Property

    Public WriteOnly Property FixedColAlign(ByVal col As Integer) As Integer
        Set(ByVal value As Integer)
            mGrid.FixedAlignment(col) = value
        End Set
    End Property

    Public WriteOnly Property ColAlign(ByVal name As String) As Integer
        Set(ByVal value As Integer)
            mGrid.ColAlignment(ColIndex(name)) = value
        End Set
    End Property

    Public Property ColHidden(ByVal name As String) As Boolean
        Get
            ' An unknown name passes -1 straight to the grid here; only the setter checks the
            ' lookup.
            Return mGrid.ColHidden(ColIndex(name))
        End Get
        Set(ByVal value As Boolean)
            ' An option box restored in initForm hides a column before the keys are set; initForm
            ' hides it itself once they are.
            Dim liCol As Integer = ColIndex(name)
            If liCol >= 0 Then mGrid.ColHidden(liCol) = value
        End Set
    End Property

    Public Property ColHidden(ByVal col As Integer) As Boolean
        Get
            Return mGrid.ColHidden(col)
        End Get
        Set(ByVal value As Boolean)
            mGrid.ColHidden(col) = value
        End Set
    End Property

    Public Property ColWidth(ByVal name As String) As Integer
        Get
            Return mGrid.ColWidth(ColIndex(name))
        End Get
        Set(ByVal value As Integer)
            ' Both name-based width accessors pass the lookup result to the grid unchecked.
            mGrid.ColWidth(ColIndex(name)) = value
        End Set
    End Property

    Public Property ColWidth(ByVal col As Integer) As Integer
        Get
            Return mGrid.ColWidth(col)
        End Get
        Set(ByVal value As Integer)
            mGrid.ColWidth(col) = value
        End Set
    End Property

    Public Property ExtendLastCol As Boolean
        Get
            Return mGrid.ExtendLastCol
        End Get
        Set(ByVal value As Boolean)
            mGrid.ExtendLastCol = value
        End Set
    End Property

    Public Property OutlineBar As C1.Win.C1FlexGrid.Classic.OutlineBarSettings
        Get
            Return mGrid.OutlineBar
        End Get
        Set(ByVal value As C1.Win.C1FlexGrid.Classic.OutlineBarSettings)
            mGrid.OutlineBar = value
        End Set
    End Property

    Public Property SelectionMode As C1.Win.C1FlexGrid.Classic.SelModeSettings
        Get
            Return mGrid.SelectionMode
        End Get
        Set(ByVal value As C1.Win.C1FlexGrid.Classic.SelModeSettings)
            mGrid.SelectionMode = value
        End Set
    End Property

    Public Property Editable As C1.Win.C1FlexGrid.Classic.EditableSettings
        Get
            Return mGrid.Editable
        End Get
        Set(ByVal value As C1.Win.C1FlexGrid.Classic.EditableSettings)
            mGrid.Editable = value
        End Set
    End Property

    Public Property EditText As String
        Get
            Return mGrid.EditText
        End Get
        Set(ByVal value As String)
            mGrid.EditText = value
        End Set
    End Property

    ''' <summary>
    ''' Auto-sizes columns c1 to c2; c2 = -1 means up to the last column.
    ''' </summary>
    Public Sub AutoSize(ByVal c1 As Integer, ByVal c2 As Integer)
        ' With Cols = 6, AutoSize(1, -1) sizes columns 1 to 5.
        If c2 < 0 Then c2 = LastCol
        mGrid.AutoSize(c1, c2)
    End Sub

    ''' <summary>
    ''' Collapses the outline so only rows of levels below this one stay open.
    ''' </summary>
    Public WriteOnly Property Outline As Integer
        Set(ByVal value As Integer)
            ' The level goes unchanged to the grid's Outline, which decides which subtotal rows
            ' collapse.
            mGrid.Outline(value)
        End Set
    End Property

    ''' <summary>
    ''' Appends a row; the text holds the cells separated by tabs.
    ''' </summary>
    Public Sub AddRow(ByVal text As String)
        ' The new row goes after the current last row, so LastRow points at it right after the
        ' call.
        mGrid.AddItem(text)
    End Sub

    Public Sub RemoveRow(ByVal row As Integer)
        ' Rows below the removed one move up by one, so row numbers taken before the call no
        ' longer point at the same rows.
        mGrid.RemoveItem(row)
    End Sub

    Public Property IsSubtotal(ByVal row As Integer) As Boolean
        Get
            Return mGrid.IsSubtotal(row)
        End Get
        Set(ByVal value As Boolean)
            mGrid.IsSubtotal(row) = value
        End Set
    End Property

    Public Property RowOutlineLevel(ByVal row As Integer) As Integer
        Get
            Return mGrid.RowOutlineLevel(row)
        End Get
        Set(ByVal value As Integer)
            mGrid.RowOutlineLevel(row) = value
        End Set
    End Property

    Public Property IsCollapsed(ByVal row As Integer) As Boolean
        Get
            Return mGrid.IsCollapsed(row)
        End Get
        Set(ByVal value As Boolean)
            mGrid.IsCollapsed(row) = value
        End Set
    End Property

    Public Property RowData(ByVal row As Integer) As Object
        Get
            Return mGrid.RowData(row)
        End Get
        Set(ByVal value As Object)
            mGrid.RowData(row) = value
        End Set
    End Property

    Public Sub SetRowBackColor(ByVal row As Integer, ByVal color As Color)
        mGrid.RowBackColor(row) = color
    End Sub

    Public Property Item(ByVal row As Integer, ByVal name As String) As String
        Get
            ' The key is looked up again on every call, and cell text is read and written as
            ' strings.
            Return mGrid.Item(row, ColIndex(name))
        End Get
        Set(ByVal value As String)
            mGrid.Item(row, ColIndex(name)) = value
        End Set
    End Property

    Public Property Item(ByVal row As Integer, ByVal col As Integer) As String
        Get
            Return mGrid.Item(row, col)
        End Get
        Set(ByVal value As String)
            mGrid.Item(row, col) = value
        End Set
    End Property

    ''' <summary>
    ''' First row from startRow on whose cell in the named column equals text, or -1.
    ''' </summary>
    Public Function FindRow(ByVal text As String, ByVal startRow As Integer, ByVal colName As String) As Integer
        ' Resolved once before the loop. An unknown colName gives -1, which throws on the first
        ' row examined; when startRow is past LastRow the loop never runs and -1 comes back.
        Dim liCol As Integer = ColIndex(colName)
        Dim i As Integer
        For i = startRow To LastRow
            ' Whole-text match with VB's = operator. With the no column holding B02, A01, A01 in
            ' rows 1 to 3, FindRow("A01", 1, "no") returns 2, and calling again with startRow 3
            ' returns 3.
            If mGrid.Item(i, liCol) = text Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Writes all rows, the header row included, as comma-separated text.
    ''' </summary>
    Public Sub SaveToCSV(ByVal fileName As String)
        ' The captions go out as the first line, so LoadGrid brings them back as row 0.
        mGrid.SaveGrid(fileName, C1.Win.C1FlexGrid.FileFormatEnum.TextComma)
    End Sub

    ''' <summary>
    ''' Replaces the grid with a file written by SaveToCSV. Column keys are left as they were.
    ''' </summary>
    Public Sub LoadGrid(ByVal fileName As String)
        ' The file may bring a different column count and different captions while mNames stays as
        ' it was. Name-based lookups can then reach other columns than before.
        mGrid.LoadGrid(fileName, C1.Win.C1FlexGrid.FileFormatEnum.TextComma)
    End Sub

    Private Function ColIndex(ByVal name As String) As Integer
        Dim j As Integer
        For j = 0 To mNames.Count - 1
            ' Case-insensitive, and the first match wins. With keys "No|ItemName", a lookup of
            ' "itemname" gives 1 and one of "qty" gives -1.
            If String.Compare(mNames(j), name, True) = 0 Then Return j
        Next
        Return -1
    End Function
End Class

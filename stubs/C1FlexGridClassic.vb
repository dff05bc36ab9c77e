' Stand-in for the ComponentOne C1FlexGridClassic control, written for this project.
' It has only the members the project uses. A docked DataGridView does the work: grid row 0 is
' its column header row and grid row r (r >= 1) is its row r - 1.

Namespace C1.Win.C1FlexGrid

    Public Enum VisualStyle
        Office2010Blue
    End Enum

    Public Enum FileFormatEnum
        TextComma
    End Enum

    Public Structure CellRange
        Public r1 As Integer
        Public c1 As Integer
    End Structure

    Public Class RangeEventArgs
        Inherits EventArgs
        Public OldRange As CellRange
        Public NewRange As CellRange
    End Class

    Public Class RowColEventArgs
        Inherits EventArgs
        Public Row As Integer
        Public Col As Integer
        Public Cancel As Boolean

        Public Sub New(row As Integer, col As Integer)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

    Public Class ValidateEditEventArgs
        Inherits RowColEventArgs

        Public Sub New(row As Integer, col As Integer)
            MyBase.New(row, col)
        End Sub
    End Class

End Namespace

Namespace C1.Win.C1FlexGrid.Classic

    Public Enum OutlineBarSettings
        flexOutlineBarNone
        flexOutlineBarSymbols
    End Enum

    Public Enum SelModeSettings
        flexSelectionFree
        flexSelectionByRow
        flexSelectionListBox
    End Enum

    Public Enum EditableSettings
        flexEDNone
        flexEDKbdMouse
    End Enum

    Public Enum CellPropertySettings
        flexcpText
    End Enum

    Public Class C1FlexGridClassic
        Inherits UserControl
        Implements System.ComponentModel.ISupportInitialize

        Public Event AfterRowColChange(sender As Object, e As RangeEventArgs)
        Public Event BeforeCollapse(sender As Object, e As RowColEventArgs)
        Public Event BeforeEdit(sender As Object, e As RowColEventArgs)
        Public Event ValidateEdit(sender As Object, e As ValidateEditEventArgs)

        ' Outline state and RowData of one row, kept in the DataGridViewRow's Tag.
        Private Class RowInfo
            Public Data As Object
            Public Subtotal As Boolean
            Public Level As Integer
            Public Collapsed As Boolean
        End Class

        Private WithEvents dgv As New DataGridView
        Private mHeader As New RowInfo
        Private mRow As Integer = -1       ' current row, kept even while that row is hidden
        Private mBusy As Boolean           ' True while the grid moves the current cell itself
        Private mFixedCols As Integer
        Private mExtendLastCol As Boolean
        Private mSelMode As SelModeSettings
        Private mEditable As EditableSettings
        Private mPending As String         ' text to store when the current edit ends

        Public Property ClipSeparators As String = vbTab & vbCr
        ''' <summary>
        ''' ColumnInfo, StyleInfo, GridColorFixed, TreeColor, the node pictures, OutlineCol,
        ''' OutlineBar and VisualStyle are only stored here and change nothing on screen.
        ''' C1FlexGridClassic applies them, for example drawing outline symbols when OutlineBar is
        ''' set.
        ''' </summary>
        Public Property ColumnInfo As String
        Public Property StyleInfo As String
        Public Property GridColorFixed As Color
        Public Property TreeColor As Color
        Public Property NodeClosedPicture As Image
        Public Property NodeOpenPicture As Image
        Public Property OutlineCol As Integer
        Public Property OutlineBar As OutlineBarSettings
        Public Property VisualStyle As VisualStyle

        Public Sub New()
            dgv.Dock = DockStyle.Fill
            dgv.AllowUserToAddRows = False
            dgv.AllowUserToDeleteRows = False
            dgv.AllowUserToResizeRows = False
            dgv.RowHeadersVisible = False
            Controls.Add(dgv)
            SelectionMode = SelModeSettings.flexSelectionByRow
            Editable = EditableSettings.flexEDNone
            ' A new grid here has ten columns, no data rows and no fixed column, whereas
            ' C1FlexGridClassic starts with 50 rows, 10 columns and one fixed row and one fixed
            ' column.
            Cols = 10
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Property Cols As Integer
            Get
                Return dgv.Columns.Count
            End Get
            Set(value As Integer)
                Do While dgv.Columns.Count > value
                    dgv.Columns.RemoveAt(dgv.Columns.Count - 1)
                Loop
                Do While dgv.Columns.Count < value
                    Dim col As New DataGridViewTextBoxColumn
                    col.SortMode = DataGridViewColumnSortMode.NotSortable
                    dgv.Columns.Add(col)
                Loop
                ApplyColumns()
            End Set
        End Property

        Public Property Rows As Integer
            Get
                Return dgv.Rows.Count + 1
            End Get
            Set(value As Integer)
                mBusy = True
                ' Any value of 1 or less keeps the header row and clears the rest, so Rows never
                ' reads below 1 here. C1FlexGridClassic can be set to 0 rows, fixed rows included.
                If value <= 1 Then
                    dgv.Rows.Clear()
                Else
                    Do While dgv.Rows.Count > value - 1
                        dgv.Rows.RemoveAt(dgv.Rows.Count - 1)
                    Loop
                    If dgv.Rows.Count < value - 1 Then dgv.Rows.Add(value - 1 - dgv.Rows.Count)
                End If
                mBusy = False
                If mRow > value - 1 Then mRow = If(value > 1, value - 1, -1)
                SyncCurrent(False)
            End Set
        End Property

        Public Property Row As Integer
            Get
                Return mRow
            End Get
            Set(value As Integer)
                Dim liOld As Integer = mRow
                mRow = value
                SyncCurrent(True)
                If liOld <> value Then RaiseRowChange(liOld)
            End Set
        End Property

        Public Property FixedCols As Integer
            Get
                Return mFixedCols
            End Get
            Set(value As Integer)
                ' Fixed columns are only frozen here, so their cells stay selectable, editable and
                ' styled like the rest. C1FlexGridClassic draws fixed columns as header cells the
                ' user cannot select.
                mFixedCols = value
                ApplyColumns()
            End Set
        End Property

        Public Property ExtendLastCol As Boolean
            Get
                Return mExtendLastCol
            End Get
            Set(value As Boolean)
                mExtendLastCol = value
                ApplyColumns()
            End Set
        End Property

        Public Property SelectionMode As SelModeSettings
            Get
                Return mSelMode
            End Get
            Set(value As SelModeSettings)
                mSelMode = value
                If value = SelModeSettings.flexSelectionFree Then
                    dgv.SelectionMode = DataGridViewSelectionMode.CellSelect
                Else
                    dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                End If
                dgv.MultiSelect = (value = SelModeSettings.flexSelectionListBox)
            End Set
        End Property

        Public Property Editable As EditableSettings
            Get
                Return mEditable
            End Get
            Set(value As EditableSettings)
                mEditable = value
                dgv.ReadOnly = (value <> EditableSettings.flexEDKbdMouse)
            End Set
        End Property

        Public Property RowHeightMin As Integer
            Get
                Return dgv.RowTemplate.Height
            End Get
            Set(value As Integer)
                ' This sets the height of rows added afterwards rather than a lower bound for
                ' every row. In C1FlexGridClassic, RowHeightMin is the smallest height any row may
                ' take.
                dgv.RowTemplate.Height = value
            End Set
        End Property

        Public Property ScrollBars As System.Windows.Forms.ScrollBars
            Get
                Return dgv.ScrollBars
            End Get
            Set(value As System.Windows.Forms.ScrollBars)
                dgv.ScrollBars = value
            End Set
        End Property

        ''' <summary>
        ''' Text of a cell. Row 0 is the header caption.
        ''' </summary>
        Default Public Property Item(row As Integer, col As Integer) As String
            Get
                If row = 0 Then Return dgv.Columns(col).HeaderText
                Dim v As Object = dgv(col, row - 1).Value
                If v Is Nothing Then Return ""
                Return v.ToString()
            End Get
            Set(value As String)
                If row = 0 Then
                    dgv.Columns(col).HeaderText = value
                Else
                    dgv(col, row - 1).Value = value
                End If
            End Set
        End Property

        Public Property RowData(row As Integer) As Object
            Get
                Return Info(row).Data
            End Get
            Set(value As Object)
                Info(row).Data = value
            End Set
        End Property

        Public Property IsSubtotal(row As Integer) As Boolean
            Get
                Return Info(row).Subtotal
            End Get
            Set(value As Boolean)
                Info(row).Subtotal = value
            End Set
        End Property

        Public Property RowOutlineLevel(row As Integer) As Integer
            Get
                Return Info(row).Level
            End Get
            Set(value As Integer)
                Info(row).Level = value
            End Set
        End Property

        ''' <summary>
        ''' A collapsed subtotal row hides the rows after it up to the next subtotal row of the
        ''' same or a lower level.
        ''' </summary>
        Public Property IsCollapsed(row As Integer) As Boolean
            Get
                Return Info(row).Collapsed
            End Get
            Set(value As Boolean)
                If Info(row).Collapsed = value Then Exit Property
                Dim e As New RowColEventArgs(row, -1)
                RaiseEvent BeforeCollapse(Me, e)
                If e.Cancel Then Exit Property
                Info(row).Collapsed = value
                ApplyOutline()
            End Set
        End Property

        ''' <summary>
        ''' Collapses the subtotal rows of this level and deeper and expands the others.
        ''' </summary>
        Public Sub Outline(level As Integer)
            For r As Integer = 1 To dgv.Rows.Count
                If Info(r).Subtotal Then Info(r).Collapsed = (Info(r).Level >= level)
            Next
            ApplyOutline()
        End Sub

        Public Property RowBackColor(row As Integer) As Color
            Get
                Return dgv.Rows(row - 1).DefaultCellStyle.BackColor
            End Get
            Set(value As Color)
                dgv.Rows(row - 1).DefaultCellStyle.BackColor = value
            End Set
        End Property

        Public Property ColHidden(col As Integer) As Boolean
            Get
                Return Not dgv.Columns(col).Visible
            End Get
            Set(value As Boolean)
                ' The DataGridView cannot hide the column of its current cell.
                mBusy = True
                If value AndAlso dgv.CurrentCell IsNot Nothing AndAlso dgv.CurrentCell.ColumnIndex = col Then
                    dgv.CurrentCell = Nothing
                End If
                dgv.Columns(col).Visible = Not value
                mBusy = False
                SyncCurrent(False)
            End Set
        End Property

        Public Property ColWidth(col As Integer) As Integer
            Get
                Return dgv.Columns(col).Width
            End Get
            Set(value As Integer)
                dgv.Columns(col).Width = value
            End Set
        End Property

        ''' <summary>
        ''' Alignment codes: 3 * horizontal (left, center, right) + vertical (top, center, bottom),
        ''' so 4 is center-center and 7 is right-center.
        ''' </summary>
        Public WriteOnly Property ColAlignment(col As Integer) As Integer
            Set(value As Integer)
                dgv.Columns(col).DefaultCellStyle.Alignment = ContentAlign(value)
            End Set
        End Property

        Public WriteOnly Property FixedAlignment(col As Integer) As Integer
            Set(value As Integer)
                dgv.Columns(col).HeaderCell.Style.Alignment = ContentAlign(value)
            End Set
        End Property

        Public Property TopRow As Integer
            Get
                Return dgv.FirstDisplayedScrollingRowIndex + 1
            End Get
            Set(value As Integer)
                If value >= 1 AndAlso value <= dgv.Rows.Count AndAlso dgv.Rows(value - 1).Visible Then
                    dgv.FirstDisplayedScrollingRowIndex = value - 1
                End If
            End Set
        End Property

        ''' <summary>
        ''' True when the row is not hidden and lies in the displayed part of the grid.
        ''' </summary>
        Public Function RowIsVisible(row As Integer) As Boolean
            If row = 0 Then Return True
            If row < 0 OrElse row > dgv.Rows.Count OrElse Not dgv.Rows(row - 1).Visible Then Return False
            Dim liFirst As Integer = dgv.FirstDisplayedScrollingRowIndex
            If liFirst < 0 OrElse row - 1 < liFirst Then Return False
            Dim liShown As Integer = 0
            For i As Integer = liFirst To row - 1
                If dgv.Rows(i).Visible Then liShown += 1
            Next
            Return liShown <= dgv.DisplayedRowCount(False)
        End Function

        Public Function IsSelected(row As Integer) As Boolean
            Return dgv.Rows(row - 1).Selected
        End Function

        ''' <summary>
        ''' The editor's text while ValidateEdit runs; setting it changes the text stored.
        ''' </summary>
        Public Property EditText As String = ""

        Public Sub AddItem(text As String)
            AddItem(text, Rows)
        End Sub

        ''' <summary>
        ''' Inserts a row at the given grid row. The text is split into cells at the first
        ''' character of ClipSeparators; fields past the last column are dropped.
        ''' </summary>
        Public Sub AddItem(text As String, row As Integer)
            Dim laCell() As String = Split(text, Strings.Left(ClipSeparators, 1))
            mBusy = True
            If row > dgv.Rows.Count Then dgv.Rows.Add() Else dgv.Rows.Insert(row - 1, 1)
            mBusy = False
            If mRow >= row Then mRow += 1
            For j As Integer = 0 To Math.Min(laCell.Length, Cols) - 1
                Item(row, j) = laCell(j)
            Next
            SyncCurrent(False)
        End Sub

        Public Sub RemoveItem(row As Integer)
            mBusy = True
            dgv.Rows.RemoveAt(row - 1)
            mBusy = False
            If mRow > row OrElse mRow = Rows Then mRow -= 1
            If mRow = 0 Then mRow = -1
            SyncCurrent(False)
        End Sub

        ''' <summary>
        ''' Text of a range, cells joined by the first character of ClipSeparators and rows by
        ''' the second.
        ''' </summary>
        Public ReadOnly Property Cell(setting As CellPropertySettings, r1 As Integer, c1 As Integer, _
                r2 As Integer, c2 As Integer) As String
            Get
                Dim lsRowSep As String = If(Len(ClipSeparators) > 1, Mid(ClipSeparators, 2, 1), vbCr)
                Dim sb As New System.Text.StringBuilder
                For r As Integer = r1 To r2
                    If r > r1 Then sb.Append(lsRowSep)
                    For c As Integer = c1 To c2
                        If c > c1 Then sb.Append(Strings.Left(ClipSeparators, 1))
                        sb.Append(Item(r, c))
                    Next
                Next
                Return sb.ToString()
            End Get
        End Property

        Public Shadows Sub AutoSize(c1 As Integer, c2 As Integer)
            For c As Integer = c1 To c2
                If dgv.Columns(c).AutoSizeMode <> DataGridViewAutoSizeColumnMode.Fill Then
                    dgv.AutoResizeColumn(c, DataGridViewAutoSizeColumnMode.AllCells)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Writes every row, the header row first, as UTF-8 comma-separated text.
        ''' </summary>
        Public Sub SaveGrid(fileName As String, format As FileFormatEnum)
            Dim sb As New System.Text.StringBuilder
            For r As Integer = 0 To Rows - 1
                For c As Integer = 0 To Cols - 1
                    If c > 0 Then sb.Append(",")
                    Dim s As String = Item(r, c)
                    If s.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
                        s = """" & s.Replace("""", """""") & """"
                    End If
                    sb.Append(s)
                Next
                sb.Append(vbCrLf)
            Next
            System.IO.File.WriteAllText(fileName, sb.ToString(), System.Text.Encoding.UTF8)
        End Sub

        ''' <summary>
        ''' Replaces the whole grid with a file written by SaveGrid: the first line becomes the
        ''' header row and the widest line sets the column count.
        ''' </summary>
        Public Sub LoadGrid(fileName As String, format As FileFormatEnum)
            Dim lines As New List(Of String())
            Using p As New Microsoft.VisualBasic.FileIO.TextFieldParser(fileName, System.Text.Encoding.UTF8)
                p.SetDelimiters(",")
                p.HasFieldsEnclosedInQuotes = True
                p.TrimWhiteSpace = False
                Do Until p.EndOfData
                    lines.Add(p.ReadFields())
                Loop
            End Using

            Dim liCols As Integer = 0
            For Each l As String() In lines
                liCols = Math.Max(liCols, l.Length)
            Next
            Rows = 1
            Cols = liCols
            Rows = Math.Max(lines.Count, 1)
            For r As Integer = 0 To lines.Count - 1
                For c As Integer = 0 To lines(r).Length - 1
                    Item(r, c) = lines(r)(c)
                Next
            Next
        End Sub

        Private Function Info(row As Integer) As RowInfo
            If row = 0 Then Return mHeader
            Dim gr As DataGridViewRow = dgv.Rows(row - 1)
            If gr.Tag Is Nothing Then gr.Tag = New RowInfo
            Return DirectCast(gr.Tag, RowInfo)
        End Function

        Private Shared Function ContentAlign(code As Integer) As DataGridViewContentAlignment
            ' Codes outside 0 to 8, among them 9, fall back to left-center here. In
            ' C1FlexGridClassic, 9 is general alignment, which puts text left and numbers right.
            If code < 0 OrElse code > 8 Then code = 1
            ' TopLeft is 1; each step right doubles it and each step down multiplies it by 16.
            Return CType(1 << ((code \ 3) + 4 * (code Mod 3)), DataGridViewContentAlignment)
        End Function

        ' Applies FixedCols (frozen) and ExtendLastCol (last column fills) to the columns.
        Private Sub ApplyColumns()
            For c As Integer = 0 To dgv.Columns.Count - 1
                dgv.Columns(c).Frozen = (c < mFixedCols)
                If mExtendLastCol AndAlso c = dgv.Columns.Count - 1 Then
                    dgv.Columns(c).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Else
                    dgv.Columns(c).AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
                End If
            Next
        End Sub

        ' Shows or hides each row from the collapsed state of the subtotal rows above it.
        Private Sub ApplyOutline()
            mBusy = True
            Dim liHideLevel As Integer = -1    ' level of the collapsed node now hiding rows
            For r As Integer = 1 To dgv.Rows.Count
                Dim ri As RowInfo = Info(r)
                If ri.Subtotal AndAlso liHideLevel >= 0 AndAlso ri.Level <= liHideLevel Then liHideLevel = -1
                Dim lbShow As Boolean = (liHideLevel < 0)
                If lbShow AndAlso ri.Subtotal AndAlso ri.Collapsed Then liHideLevel = ri.Level
                If dgv.Rows(r - 1).Visible <> lbShow Then
                    ' The DataGridView cannot hide the row of its current cell.
                    If Not lbShow AndAlso dgv.CurrentCell IsNot Nothing AndAlso dgv.CurrentCell.RowIndex = r - 1 Then
                        dgv.CurrentCell = Nothing
                    End If
                    dgv.Rows(r - 1).Visible = lbShow
                End If
            Next
            mBusy = False
            SyncCurrent(False)
        End Sub

        ' Moves the DataGridView's current cell to Row, or clears it when Row is hidden.
        Private Sub SyncCurrent(selectRow As Boolean)
            Dim liWant As Integer = -1
            If mRow >= 1 AndAlso mRow <= dgv.Rows.Count AndAlso dgv.Rows(mRow - 1).Visible Then liWant = mRow - 1
            Dim liCol As Integer = -1
            If liWant >= 0 Then
                If dgv.CurrentCell IsNot Nothing AndAlso dgv.Columns(dgv.CurrentCell.ColumnIndex).Visible Then
                    liCol = dgv.CurrentCell.ColumnIndex
                Else
                    For c As Integer = dgv.Columns.Count - 1 To 0 Step -1
                        If dgv.Columns(c).Visible Then liCol = c
                    Next
                    If liCol < 0 Then liWant = -1
                End If
            End If
            Dim liHave As Integer = If(dgv.CurrentCell Is Nothing, -1, dgv.CurrentCell.RowIndex)
            If liHave = liWant AndAlso Not selectRow Then Exit Sub
            mBusy = True
            If liWant < 0 Then
                dgv.CurrentCell = Nothing
            Else
                If liHave <> liWant Then dgv.CurrentCell = dgv(liCol, liWant)
                If mSelMode <> SelModeSettings.flexSelectionListBox Then dgv.ClearSelection()
                If mSelMode <> SelModeSettings.flexSelectionFree Then dgv.Rows(liWant).Selected = True
            End If
            mBusy = False
        End Sub

        Private Sub RaiseRowChange(oldRow As Integer)
            Dim e As New RangeEventArgs
            ' Only the row numbers are filled in and both column fields stay 0, whereas
            ' C1FlexGridClassic reports the old and new column as well.
            e.OldRange.r1 = oldRow
            e.NewRange.r1 = mRow
            RaiseEvent AfterRowColChange(Me, e)
        End Sub

        Private Sub dgv_CurrentCellChanged(sender As Object, e As EventArgs) Handles dgv.CurrentCellChanged
            If mBusy OrElse dgv.CurrentCell Is Nothing Then Exit Sub
            Dim liOld As Integer = mRow
            mRow = dgv.CurrentCell.RowIndex + 1
            If liOld <> mRow Then RaiseRowChange(liOld)
        End Sub

        Private Sub dgv_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv.CellClick
            If e.RowIndex >= 0 Then OnClick(EventArgs.Empty)
        End Sub

        Private Sub dgv_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgv.CellBeginEdit
            Dim ev As New RowColEventArgs(e.RowIndex + 1, e.ColumnIndex)
            RaiseEvent BeforeEdit(Me, ev)
            e.Cancel = ev.Cancel
        End Sub

        ' An edit being committed: ValidateEdit may change EditText or refuse the new text.
        Private Sub dgv_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgv.CellValidating
            If Not dgv.IsCurrentCellInEditMode Then Exit Sub
            EditText = If(dgv.EditingControl IsNot Nothing, dgv.EditingControl.Text, CStr(e.FormattedValue))
            Dim ev As New ValidateEditEventArgs(e.RowIndex + 1, e.ColumnIndex)
            RaiseEvent ValidateEdit(Me, ev)
            mPending = If(ev.Cancel, Item(ev.Row, ev.Col), EditText)
        End Sub

        Private Sub dgv_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgv.CellEndEdit
            If mPending Is Nothing Then Exit Sub
            dgv(e.ColumnIndex, e.RowIndex).Value = mPending
            mPending = Nothing
            EditText = ""
        End Sub

    End Class

End Namespace

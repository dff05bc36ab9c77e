''' <summary>
''' Helpers that fill a C1FlexGridClassic directly, without a FitsGrid.
''' </summary>
Module GridFunc
    ''' <summary>
    ''' Sets the header row from captions separated by "|", one column a caption.
    ''' </summary>
    Public Sub FGSetHeader(ByVal grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal captions As String)
        Dim laCap() As String = Split(captions, "|")
        Dim j As Integer
        grid.Cols = laCap.Length
        For j = 0 To laCap.Length - 1
            grid.Item(0, j) = laCap(j)
        Next
    End Sub

    ''' <summary>
    ''' Appends one row a record of the query, the fields in SELECT order from column 0.
    ''' </summary>
    Public Sub FGLoad(ByVal grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal sql As String)
        Dim rs As FitsRS
        Dim j As Integer
        rs = goFC.Execute(sql, 0)
        Do Until rs.EOF
            grid.AddItem("")
            For j = 0 To rs.FieldCount - 1
                grid.Item(grid.Rows - 1, j) = rs(j) & ""
            Next
            rs.MoveNext()
        Loop
    End Sub
End Module

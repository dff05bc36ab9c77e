''' <summary>
''' Rows read by FitsConn, walked with EOF and MoveNext. Fields are found by name regardless of
''' case; a NULL reads as "".
''' </summary>
Public Class FitsRS
    Private mTable As DataTable
    Private mPos As Integer

    Public Sub New(table As DataTable)
        mTable = table
    End Sub

    Public ReadOnly Property EOF As Boolean
        Get
            Return mPos >= mTable.Rows.Count
        End Get
    End Property

    Public Sub MoveNext()
        mPos += 1
    End Sub

    Public ReadOnly Property FieldCount As Integer
        Get
            Return mTable.Columns.Count
        End Get
    End Property

    ' DataColumnCollection finds names regardless of case.
    Default Public ReadOnly Property Item(name As String) As Object
        Get
            Return NullToEmpty(mTable.Rows(mPos)(name))
        End Get
    End Property

    Default Public ReadOnly Property Item(index As Integer) As Object
        Get
            Return NullToEmpty(mTable.Rows(mPos)(index))
        End Get
    End Property

    Private Shared Function NullToEmpty(v As Object) As Object
        If v Is DBNull.Value Then Return ""
        Return v
    End Function
End Class

''' <summary>
''' A row of table matusage: how much of a material one menu item uses at each price level.
''' Quantities are kept as text, as the grid shows them.
''' </summary>
Public Class MATUSAGE
    Public RNo As Integer
    Public ItemName As String = ""
    Public MatName As String = ""
    Public UQty1 As String = "0"
    Public UQty2 As String = "0"
    Public UQty3 As String = "0"
    Public Remark As String = ""

    Public Sub New()
    End Sub

    ''' <summary>Reads the current row of rs.</summary>
    Public Sub New(rs As FitsRS)
        RNo = rs("RNo")
        ItemName = rs("ItemName")
        MatName = rs("MatName")
        UQty1 = rs("UQty1")
        UQty2 = rs("UQty2")
        UQty3 = rs("UQty3")
        Remark = rs("Remark")
    End Sub

    ''' <summary>A quantity by its column name UQty1, UQty2 or UQty3.</summary>
    Public Property Item(fieldName As String) As String
        Get
            Select Case fieldName.ToLower
                Case "uqty1" : Return UQty1
                Case "uqty2" : Return UQty2
                Case "uqty3" : Return UQty3
            End Select
            Return ""
        End Get
        Set(value As String)
            Select Case fieldName.ToLower
                Case "uqty1" : UQty1 = value
                Case "uqty2" : UQty2 = value
                Case "uqty3" : UQty3 = value
            End Select
        End Set
    End Property

    ''' <summary>Inserts the record and takes its new RNo. False on failure.</summary>
    Public Function AddNew(conn As FitsConn) As Boolean
        Try
            Dim rs As FitsRS = conn.ExecuteWith("insert into matusage" & _
                " (itemname, matname, uqty1, uqty2, uqty3, remark)" & _
                " values (@p0, @p1, @p2, @p3, @p4, @p5) returning rno", _
                ItemName, MatName, CDec(Val(UQty1)), CDec(Val(UQty2)), CDec(Val(UQty3)), Remark)
            RNo = rs("RNo")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Writes the record back by RNo. False on failure.</summary>
    Public Function Update(conn As FitsConn) As Boolean
        Try
            conn.ExecuteWith("update matusage set itemname = @p0, matname = @p1," & _
                " uqty1 = @p2, uqty2 = @p3, uqty3 = @p4, remark = @p5 where rno = @p6", _
                ItemName, MatName, CDec(Val(UQty1)), CDec(Val(UQty2)), CDec(Val(UQty3)), Remark, RNo)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class

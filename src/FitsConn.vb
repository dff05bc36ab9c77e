''' <summary>Kinds of database the code tells apart.</summary>
Public Enum DBType
    Postgres
End Enum

''' <summary>
''' The program's database connection (goFC). Queries are read whole into a FitsRS.
''' </summary>
Public Class FitsConn
    Private mConn As Npgsql.NpgsqlConnection

    ' Text run by Execute when its sql argument is "".
    Public SQL As String = ""

    Public Sub New(connectionString As String)
        mConn = New Npgsql.NpgsqlConnection(connectionString)
        mConn.Open()
    End Sub

    Public ReadOnly Property Dscp As DBType
        Get
            Return DBType.Postgres
        End Get
    End Property

    ''' <summary>Runs sql (or SQL when sql is ""); rows gets the count a change touched.</summary>
    Public Function Execute(sql As String, ByRef rows As Integer) As FitsRS
        If sql = "" Then sql = Me.SQL
        Return Run(New Npgsql.NpgsqlCommand(sql, mConn), rows)
    End Function

    ''' <summary>Runs sql with values bound to @p0, @p1, ...</summary>
    Public Function ExecuteWith(sql As String, ParamArray values() As Object) As FitsRS
        Dim cmd As New Npgsql.NpgsqlCommand(sql, mConn)
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
        Next
        Return Run(cmd, 0)
    End Function

    Private Function Run(cmd As Npgsql.NpgsqlCommand, ByRef rows As Integer) As FitsRS
        Dim dt As New DataTable
        Using cmd
            Using rd As Npgsql.NpgsqlDataReader = cmd.ExecuteReader()
                dt.Load(rd)
                rows = rd.RecordsAffected
            End Using
        End Using
        Return New FitsRS(dt)
    End Function

    ''' <summary>SQL date literal from yyyy/MM/dd text: "2016/08/19" gives '2016-08-19'.</summary>
    Public Function QuotDate(dateText As String) As String
        Dim d As Date = Date.ParseExact(dateText, "yyyy/M/d", Globalization.CultureInfo.InvariantCulture)
        Return "'" & d.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture) & "'"
    End Function
End Class

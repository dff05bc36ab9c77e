''' <summary>A material of table matlist, as cmdPrint reports it.</summary>
Public Class MATLIST
    Public MatNo As String = ""
    Public MatName As String = ""
    Public MatUnit As String = ""
    Public MatPrice As String = ""
End Class

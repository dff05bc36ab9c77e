Public Class frmDate

    ''' <summary>The date chosen by the last confirmed PickDate, formatted with gCalendar.</summary>
    Public DatePicked As String = ""

    ''' <summary>
    ''' Lets the user pick a date. Returns True and sets DatePicked when the user presses 確定,
    ''' False on 取消. s1 and s2 are passed through by callers (always "") and not used.
    ''' </summary>
    Public Function PickDate(ByVal s1 As String, ByVal s2 As String) As Boolean
        If Me.ShowDialog() <> DialogResult.OK Then Return False
        ' The invariant culture keeps the "/" of gCalendar whatever the system's date separator is.
        DatePicked = dtpDate.Value.ToString(gCalendar, Globalization.CultureInfo.InvariantCulture)
        Return True
    End Function
End Class

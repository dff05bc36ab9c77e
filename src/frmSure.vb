Public Class frmSure

    ''' <summary>
    ''' Asks a yes/no question in a modal window. Returns True when the user presses 是.
    ''' s1 and s2 are passed through by callers (always "") and not used.
    ''' </summary>
    Public Function Sure(ByVal text As String, ByVal title As String, ByVal s1 As String, ByVal s2 As String) As Boolean
        Me.Text = title
        Me.lblMsg.Text = text
        Return Me.ShowDialog() = DialogResult.Yes
    End Function
End Class

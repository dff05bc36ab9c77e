Public Class frmMsg

    ''' <summary>
    ''' Shows text in a modal window until the user presses 確定. flag is passed through by callers
    ''' (always False) and not used.
    ''' </summary>
    Public Sub ShowMsg(ByVal text As String, ByVal title As String, ByVal flag As Boolean)
        Me.Text = title
        Me.lblMsg.Text = text
        Me.ShowDialog()
    End Sub
End Class

Public Class frmPrint

    ''' <summary>The report's title, printed at the top of each page.</summary>
    Public Property fvHeader As String
        Get
            Return vsp.Header
        End Get
        Set(ByVal value As String)
            vsp.Header = value
        End Set
    End Property

    ''' <summary>The program id, printed at the bottom of each page.</summary>
    Public Property fvProgID As String
        Get
            Return vsp.Footer
        End Get
        Set(ByVal value As String)
            vsp.Footer = value
        End Set
    End Property

    ''' <summary>Sets the report's font size in points for the pages that follow.</summary>
    Public Sub ResetPage(ByVal n As Integer)
        vsp.FontSize = n
    End Sub

    ''' <summary>
    ''' Keeps a printed line in fgPrint as one row, split into cells at "#". A final ";" (the
    ''' row separator the table lines end with) is left out.
    ''' </summary>
    Public Sub AddFGLine(ByVal text As String)
        text = text & ""
        If text.EndsWith(";") Then text = text.Substring(0, text.Length - 1)
        fgPrint.AddItem(text)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class

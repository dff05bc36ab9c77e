Public Class frmCombo

    ''' <summary>
    ''' Lists the first field of every row the SQL returns through goFC. Returns True with the
    ''' chosen entry in code when the user presses 確定 or double-clicks one, False on 取消 or
    ''' when nothing is chosen. s1 to s3 are passed through by callers (always "") and not used.
    ''' </summary>
    Public Function PickSQL(ByVal sql As String, ByRef code As Object, ByVal s1 As String, ByVal s2 As String, ByVal s3 As String) As Boolean
        Dim rs As FitsRS
        lstCode.Items.Clear()
        rs = goFC.Execute(sql, 0)
        Do Until rs.EOF
            lstCode.Items.Add(rs(0) & "")
            rs.MoveNext()
        Loop
        If lstCode.Items.Count > 0 Then lstCode.SelectedIndex = 0
        If Me.ShowDialog() <> DialogResult.OK OrElse lstCode.SelectedIndex < 0 Then Return False
        code = lstCode.SelectedItem
        Return True
    End Function

    Private Sub lstCode_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstCode.DoubleClick
        If lstCode.SelectedIndex >= 0 Then Me.DialogResult = DialogResult.OK
    End Sub
End Class

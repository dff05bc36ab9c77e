''' <summary>
''' Helper picking window that sets its caption and screen placement when loaded and hides itself
''' when Escape is pressed; its two click handlers do nothing.
''' </summary>
Public Class frmPickF1

    Private Sub C1FlexGridClassic1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub fmPickF1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Hide()
        End Select
    End Sub

    Private Sub fmPickF1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo L0
        Me.Text = "選取項目輔助視窗"
        RBottomForm(Me)

        ' KeyPreview routes keys to the form's KeyDown handler even while a child control has
        ' focus; without it, Escape would not hide the form.
        Me.KeyPreview = True
        Exit Sub
L0:
        ErrorProc("載入代碼輸入輔助視窗")
        ' After reporting, execution continues with the statement following the one that failed,
        ' so loading still finishes.
        Resume Next
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click

    End Sub
End Class

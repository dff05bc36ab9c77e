' Shared set-up for the tests: the program's own start, test data, and answers to modal dialogs.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public MustInherit Class FormTest
    Implements IDisposable

    Protected f As fmAP111
    ' Texts of the frmMsg messages shown during the test; each is closed at once.
    Protected Messages As New List(Of String)
    Private mAnswers As New Dictionary(Of Type, Action(Of Form))
    Private WithEvents mGuard As New Timer With {.Interval = 50}

    Public Sub New()
        ResetOptions()
        ' The executable's Startup event runs OpenProgram before fmAP111 is created.
        OpenProgram()
        Exec(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed.sql")))
        mGuard.Start()
        f = OpenForm()
    End Sub

    Protected Function OpenForm() As fmAP111
        Dim frm As New fmAP111
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        mGuard.Stop()
        f.Dispose()
    End Sub

    Protected Shared Sub ResetOptions()
        SaveSetting("AP7", "AP111", "chkNoItemCode", "N")
        SaveSetting("AP7", "AP111", "chkMatOrderByName", "Y")
        For Each lsName As String In {"chkPrintSelected", "chkPrintDetail", "chkNoQty0"}
            SaveSetting("AP7", App.EXEName, lsName, "N")
        Next
    End Sub

    Protected Shared Function Exec(sql As String) As FitsRS
        Return goFC.Execute(sql, 0)
    End Function

    Protected Shared Function Scalar(sql As String) As String
        Dim rs As FitsRS = Exec(sql)
        If rs.EOF Then Return Nothing
        Return rs(0) & ""
    End Function

    ''' <summary>The next modal dialog of type T is answered by act.</summary>
    Protected Sub Answer(Of T As Form)(act As Action(Of T))
        mAnswers(GetType(T)) = Sub(frm) act(CType(frm, T))
    End Sub

    Private Sub mGuard_Tick(sender As Object, e As EventArgs) Handles mGuard.Tick
        For Each frm As Form In Application.OpenForms
            If Not frm.Visible OrElse Not frm.Modal Then Continue For
            If TypeOf frm Is frmMsg Then
                Messages.Add(CType(frm, frmMsg).lblMsg.Text)
                CType(frm, frmMsg).cmdOK.PerformClick()
                Exit For
            End If
            Dim act As Action(Of Form) = Nothing
            If mAnswers.TryGetValue(frm.GetType(), act) Then
                mAnswers.Remove(frm.GetType())
                act(frm)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>Calls a control's protected event method, as a user's click or key does.</summary>
    Protected Shared Sub Raise(ctl As Control, method As String, arg As EventArgs)
        ctl.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, _
            Nothing, {arg.GetType()}, Nothing).Invoke(ctl, {arg})
    End Sub

    Protected Shared Sub ClickRow(grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, row As Integer)
        grid.Row = row
        Raise(grid, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Types text into a cell and leaves it. False when the edit could not start.</summary>
    Protected Shared Function EditCell(grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, row As Integer, col As Integer, text As String) As Boolean
        Dim dgv As DataGridView = CType(grid.Controls(0), DataGridView)
        dgv.CurrentCell = dgv(col, row - 1)
        If Not dgv.BeginEdit(True) Then Return False
        dgv.EditingControl.Text = text
        dgv.EndEdit()
        Return True
    End Function
End Class

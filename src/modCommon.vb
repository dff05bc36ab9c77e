''' <summary>
''' Globals and helper functions shared by the forms.
''' </summary>
Module modCommon
    Public vSQL As String
    ' Date format of the date boxes, e.g. 2016/08/19.
    Public gCalendar As String = "yyyy/MM/dd"
    Public gUserID As String
    Public gPOSID As String
    Public gLOGFile As String
    Public gERRFile As String
    Public goFC As FitsConn

    ''' <summary>
    ''' Start-up work: settings, user, log files and the database connection.
    ''' </summary>
    Public Sub OpenProgram()
        gPOSID = My.Settings.POSID
        gUserID = Environment.UserName
        gLOGFile = System.IO.Path.Combine(App.Path, App.EXEName & ".log")
        gERRFile = System.IO.Path.Combine(App.Path, App.EXEName & ".err")
        goFC = New FitsConn(My.Settings.DBConnection)
    End Sub

    ''' <summary>
    ''' Caption text: the english text when given, else the first text.
    ''' </summary>
    Public Function _T(ByVal text As String, ByVal english As String) As String
        If english = "" Then Return text
        Return english
    End Function

    ''' <summary>
    ''' Records the current error in gERRFile and shows it to the user.
    ''' </summary>
    Public Sub ErrorProc(ByVal procName As String)
        Dim lsMsg As String = procName & ": " & Err.Number & " " & Err.Description
        Try
            System.IO.File.AppendAllText(gERRFile, Format(Now, "yyyy/MM/dd HH:mm:ss") & " " & lsMsg & vbCrLf)
        Catch
        End Try
        frmMsg.ShowMsg(lsMsg, App.Title, False)
    End Sub

    ''' <summary>
    ''' Appends a line with the time to gLOGFile.
    ''' </summary>
    Public Sub WriteLog(ByVal text As String)
        System.IO.File.AppendAllText(gLOGFile, Format(Now, "yyyy/MM/dd HH:mm:ss") & " " & text & vbCrLf)
    End Sub

    ''' <summary>
    ''' Shows a message in the status label.
    ''' </summary>
    Public Sub DisplblMsg(ByVal lbl As Label, ByVal text As String, ByVal n As Integer)
        lbl.Text = text
    End Sub

    ''' <summary>
    ''' Gives the form the program's caption.
    ''' </summary>
    Public Sub initCaption(ByVal frm As Form, ByVal flag As Boolean)
        frm.Text = App.EXEName & " " & App.Title
    End Sub

    ''' <summary>
    ''' Gives each CheckBox in the panel its saved state.
    ''' </summary>
    Public Sub initRegistryPanel(ByVal pnl As Control, ByVal key As String)
        For Each ctl As Control In pnl.Controls
            If TypeOf ctl Is CheckBox Then
                CType(ctl, CheckBox).Checked = (GetSetting("AP7", App.EXEName, ctl.Name, "") = "Y")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Saves a CheckBox's state under its name.
    ''' </summary>
    Public Sub SetChkSetting(ByVal chk As CheckBox, ByVal key As String)
        SaveSetting("AP7", App.EXEName, chk.Name, If(chk.Checked, "Y", "N"))
    End Sub

    ''' <summary>
    ''' Puts the form at the bottom right of the screen's working area.
    ''' </summary>
    Public Sub RBottomForm(ByVal frm As Form)
        Dim r As Rectangle = Screen.PrimaryScreen.WorkingArea
        frm.StartPosition = FormStartPosition.Manual
        frm.Location = New Point(r.Right - frm.Width, r.Bottom - frm.Height)
    End Sub

    ''' <summary>
    ''' A SQL string literal: 'O''Neil'.
    ''' </summary>
    Public Function QuotStr(ByVal text As String, ByVal flag As Boolean) As String
        Return "'" & Replace(text & "", "'", "''") & "'"
    End Function

    ''' <summary>
    ''' Val that takes Nothing and DBNull (as 0).
    ''' </summary>
    Public Function ValFS(ByVal value As Object) As Double
        If value Is Nothing OrElse IsDBNull(value) Then Return 0
        Return Val(CStr(value))
    End Function

    ''' <summary>
    ''' Left that takes Nothing and DBNull (as "").
    ''' </summary>
    Public Function LeftFS(ByVal value As Object, ByVal n As Integer) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return Left(CStr(value), n)
    End Function

    ''' <summary>
    ''' Format that takes Nothing and DBNull (as ""); a String holding a date is formatted as a date.
    ''' </summary>
    Public Function FormatFS(ByVal value As Object, ByVal fmt As String) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        If TypeOf value Is String AndAlso IsDate(value) Then value = CDate(value)
        Return Format(value, fmt)
    End Function

    Public Function FileExists(ByVal path As String) As Boolean
        Return System.IO.File.Exists(path)
    End Function

    ''' <summary>
    ''' Shows a text file in a read-only window.
    ''' </summary>
    Public Sub OpenTxtFile(ByVal path As String)
        Dim frm As New Form
        Dim txt As New TextBox
        txt.Multiline = True
        txt.ReadOnly = True
        txt.ScrollBars = ScrollBars.Both
        txt.Dock = DockStyle.Fill
        txt.Text = System.IO.File.ReadAllText(path)
        frm.Text = path
        frm.Controls.Add(txt)
        frm.Show()
    End Sub

    Public Sub DoEvents()
        Application.DoEvents()
    End Sub
End Module

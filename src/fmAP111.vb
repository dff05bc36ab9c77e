''' <summary>
''' Lets the user maintain which materials each menu item uses, and how much per price level, and
''' prints a material consumption report over a date range. The constructor calls initForm, which
''' builds four grids: a menu tree of type headers and items, a material tree grouped by type, an
''' editable usage grid for the chosen item, and a flat material list that the report reads.
''' Choosing a row in the menu grid fills the item text boxes and reloads the usage grid from
''' MatUsage. Adding, deleting, editing cells and pasting write straight to the database through the
''' MATUSAGE object kept in each usage row's RowData. In the menu grid, RowData holds "T" on a type
''' header and the header's row index, as text, on an item row; the search, usage loading and S2
''' insertion all depend on this.
''' </summary>
Public Class fmAP111
    ''' <summary>
    ''' Shown in lblMsg and written to the log when the form starts.
    ''' </summary>
    Dim msVER_ID As String = "U.211227"
    Private mMatGrid As FitsGrid
    Private mItemGrid As FitsGrid
    Private mUsageGrid As FitsGrid
    Private mfgListGrid As FitsGrid
    Private mfgMat As FitsGrid
    Private moToolTip As ToolTip

    ''' <summary>
    ''' DispS2Item lists MENUITEM rows whose TypeNo is at or above this value and whose Remark
    ''' equals the chosen item's name.
    ''' </summary>
    Const mcAUTOSET_TYPE As Integer = 2101
    ''' <summary>
    ''' Runs once, from New, after InitializeComponent. The sizer is disabled and the wait cursor
    ''' shown for the whole setup, and both are restored at Err_Exit, which the normal path and the
    ''' error handler both reach.
    ''' </summary>
    Private Sub initForm()
        On Error GoTo Err_Renamed

        Me.C1SizerLight1.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        DoEvents()

        mMatGrid = New FitsGrid(Me.fgMatList)
        mItemGrid = New FitsGrid(Me.fgMenuItem)
        mUsageGrid = New FitsGrid(Me.fgMatUsage)
        mfgMat = New FitsGrid(Me.fgMat)

        moToolTip = New ToolTip(Me.components)
        moToolTip.SetToolTip(Me.lblProgID, App.UpdateDate)

        Me.Text = ""
        initCaption(Me, False)

        lblDate.Text = Format(Now, gCalendar)

        lblMode.Text = gUserID
        Me.lblMsg.Text = msVER_ID
        WriteLog(App.EXEName & ": " & msVER_ID)

        Timer1.Interval = 1000
        Timer1.Enabled = False

        Dim ldDate As DateTime
        ' Default range runs from the first of the current month to yesterday. On the 15th of a
        ' month that is the 1st to the 14th. On the 1st itself the end is the last day of the
        ' previous month, which falls before the start.
        ldDate = DateSerial(Year(Now), Month(Now), 1)
        txtDateB.Text = Format(ldDate, gCalendar)
        txtDateE.Text = Format(DateAdd(DateInterval.Day, -1, Now), gCalendar)

        Dim lsValue As String
        ' Only the exact text "Y" ticks the box; a missing or any other value leaves it clear.
        lsValue = GetSetting("AP7", "AP111", "chkNoItemCode", "")
        If lsValue = "Y" Then
            ' Setting Checked here raises chkNoItemCode_CheckedChanged, which writes the value
            ' back. The column and text box are hidden again below, once the ItemCode column has
            ' been named.
            chkNoItemCode.Checked = True
        Else
            chkNoItemCode.Checked = False
        End If

        lsValue = GetSetting("AP7", "AP111", "chkMatOrderByName", "")
        ' A missing setting counts as "Y", so materials are listed by name until the user turns it
        ' off.
        If lsValue = "" Then lsValue = "Y"
        If lsValue = "Y" Then
            chkMatOrderByName.Checked = True
        Else
            chkMatOrderByName.Checked = False
        End If

        ' Header rows keep the three price captions in the price columns and item rows keep their
        ' prices there. InitUsage reads both, so these columns are only hidden, never dropped.
        With mItemGrid
            .Cols = 6 : .Rows = 1
            .FormatString = _T("類別|項目|價別1|價別2|價別3|代碼", "")
            .ColNames = "TypeName|ItemName|Price1|Price2|Price3|ItemCode"

            Dim j As Integer
            For j = 0 To .LastCol
                .FixedColAlign(j) = 4
            Next

            .ColAlign("Price1") = 7
            .ColAlign("Price2") = 7
            .ColAlign("Price3") = 7
            .ColHidden("Price1") = True
            .ColHidden("Price2") = True
            .ColHidden("Price3") = True

            If chkNoItemCode.Checked = True Then
                .ColHidden("ItemCode") = True
                Me.txtItemCode.Visible = False
            End If

            .ExtendLastCol = True : .AutoSize(0, -1)
            ' The outline bar gives the user expand and collapse symbols on the level-1 type
            ' header rows that InitMenu adds.
            .OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarSymbols
        End With

        ' Six columns but five names: the sixth is filled only by position, from the tab-separated
        ' row text in InitMat.
        With mMatGrid
            .Cols = 6 : .Rows = 1
            .FormatString = _T("類別|編號|主料名稱|單位|單價|備註", "")
            .ColNames = "MatType|MatNo|MatName|MatUnit|MatPrice"

            Dim j As Integer
            For j = 0 To .LastCol
                .FixedColAlign(j) = 4
            Next

            .ColAlign("MatPrice") = 7

            'extend the last Col of Grid
            .ExtendLastCol = True : .AutoSize(0, -1)
            ' Whole-row selection; cmdAddMatUsage takes MatName from the current row.
            .SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionByRow

            .OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarSymbols
        End With

        ' Column 0 is fixed and holds the material name. The quantity columns are editable, and
        ' fgMatUsage_BeforeEdit still refuses MatName. Remark stays hidden but is loaded, edited
        ' through ValidateEdit and carried by copy and paste.
        With mUsageGrid
            .Cols = 5 : .FixedCols = 1 : .Rows = 1
            .FormatString = _T("主料名稱|用量1|用量2|用量3|備註", "")
            .ColNames = "MatName|UQty1|UQty2|UQty3|Remark"
            .ColHidden("Remark") = True

            Dim j As Integer
            For j = 0 To .LastCol
                .FixedColAlign(j) = 4
            Next

            .ColWidth("MatName") = 180
            .ColWidth("UQty1") = 60 : .ColWidth("UQty2") = 60 : .ColWidth("UQty3") = 60

            .ColAlign("UQty1") = 7
            .ColAlign("UQty2") = 7
            .ColAlign("UQty3") = 7

            .Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        End With

        ' cmdPrint reads fgMat by column position (1 MatNo, 2 MatType, 3 MatName, 4 MatUnit, 5
        ' MatPrice), so this header and the SELECT below must keep that order.
        GridFunc.FGSetHeader(Me.fgMat, _T("序號|編號|類別|主料|計量單位|單價|備註說明|建檔日期|修改日期", ""))
        'LOAD Data
        Me.fgMat.Rows = 1
        ' Materials whose remark starts with XX are left out of the report list.
        vSQL = "SELECT RNo, MatNo, MatType, MatName,MatUnit, MatPrice, Remark, FileDate,UpdDate " & _
            "FROM MATLIST Where Not ( Remark like 'XX%' ) Order BY MatNo"
        GridFunc.FGLoad(Me.fgMat, vSQL)
        Me.fgMat.AutoSize(0, Me.fgMat.Cols - 1)
        ' List-box selection allows several rows to be chosen; chkPrintSelected limits the report
        ' to the selected ones.
        Me.fgMat.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionListBox

        ' Both loaders need the grid layouts set above, and InitMat reads chkMatOrderByName, so
        ' they must run after the saved settings are applied.
        Call InitMenu()
        Call InitMat()
        Call initRegistryPanel(Me.pnl03, "")

Err_Exit:
        On Error Resume Next
        Me.Cursor = Cursors.Default : DoEvents()
        Me.C1SizerLight1.Enabled = True
        Exit Sub
Err_Renamed:
        ' After ErrorProc reports the failure, execution resumes at Err_Exit so the cursor and
        ' sizer are restored.
        ErrorProc("initForm") : Resume Err_Exit
    End Sub
    Private Sub lblDate_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblDate.DoubleClick
        On Error GoTo Err_Renamed

        Dim ErrMsg As String
        Dim vSQL As String

        ErrMsg = ""
        vSQL = ""
        ' Double-clicking the date opens the log file; if it is missing, the path is shown in
        ' lblMsg.
        If FileExists(gLOGFile) Then
            OpenTxtFile(gLOGFile)
        Else
            ErrMsg = _T("沒找到檔案:", "") & gLOGFile
            ' Return leaves before Err_Exit, and nothing set up here needs restoring.
            Call DisplblMsg(lblMsg, ErrMsg, 0) : Return
        End If

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("lblDate_DoubleClick") : Resume Err_Exit
    End Sub
    Private Sub lblMode_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblMode.DoubleClick
        On Error GoTo Err_Renamed

        Dim ErrMsg As String
        Dim vSQL As String

        ErrMsg = ""
        vSQL = ""
        ' Same as the date label, but for the error file named by gERRFile.
        If FileExists(gERRFile) Then
            OpenTxtFile(gERRFile)
        Else
            ErrMsg = _T("沒找到檔案:", "") & gERRFile
            Call DisplblMsg(lblMsg, ErrMsg, 0)
            Exit Sub
        End If

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("lblMode_DoubleClick") : Resume Err_Exit
    End Sub

    ''' <summary>
    ''' Builds the two-level menu tree: one header per menutype in typeno order, followed by that
    ''' type's items in ItemNo order. Each type costs one extra query, and a type with no items gets
    ''' no header.
    ''' </summary>
    Private Sub InitMenu()
        On Error GoTo Err_Renamed

        Dim rs As FitsRS
        Dim lsMsg As String
        Dim lsWork As String

        lsMsg = "" : lsWork = "" : Dim liParentRow As Integer
        goFC.SQL = "select typeno , typename , Price1Cap, Price2Cap, Price3Cap from menutype order by typeno  "
        rs = goFC.Execute("", 0)

        Dim liTypeNo As String, lsTypeName As String
        Dim lsP1Name As String, lsP2Name As String, lsP3Name As String
        With mItemGrid
            lsWork = ""

            Do Until rs.EOF
                liTypeNo = rs("TypeNo")
                lsTypeName = rs("TypeName")
                lsP1Name = rs("Price1Cap")
                lsP2Name = rs("Price2Cap")
                lsP3Name = rs("Price3Cap")
                ' liTypeNo is put into the SQL without quotes, so TypeNo has to be numeric for
                ' this query to run.
                goFC.SQL = "select itemname , price1 , price2, price3 , itemCode " & _
                    " from menuitem where typeno = " & liTypeNo & " Order By ItemNo "
                Dim rsItem As FitsRS
                rsItem = goFC.Execute("", 0)
                If rsItem.EOF = True Then
                Else
                    ' The double tab leaves the ItemName cell empty so that the three captions
                    ' land in Price1 to Price3. InitUsage later uses them as the usage grid's
                    ' quantity headings.
                    lsMsg = lsTypeName & vbTab & vbTab & lsP1Name & vbTab & lsP2Name & vbTab & lsP3Name
                    .AddRow(lsMsg)
                    ' Taken before the items are added, so every item row below can point back to
                    ' this header.
                    liParentRow = .LastRow
                    .IsSubtotal(.LastRow) = True
                    .RowOutlineLevel(.LastRow) = 1
                    ' "T" marks a header; cmdQryItem and fgMenuItem_AfterRowColChange test for it.
                    .RowData(.LastRow) = "T"
                    .SetRowBackColor(.LastRow, Color.PaleTurquoise)

                    Dim lsItemName As String
                    Dim lsPrice1 As String, lsPrice2 As String, lsPrice3 As String
                    Dim lsItemCode As String
                    Do Until rsItem.EOF
                        lsItemName = rsItem("ItemName")
                        lsPrice1 = rsItem("Price1")
                        lsPrice2 = rsItem("Price2")
                        lsPrice3 = rsItem("Price3")
                        lsItemCode = rsItem("ItemCode")

                        ' Column 0 of an item row holds the TypeNo, not the type name; cmdShowS2
                        ' reads it back with Val to query MENUITEM again.
                        lsMsg = liTypeNo & vbTab & lsItemName & vbTab & lsPrice1 & vbTab _
                                & lsPrice2 & vbTab & lsPrice3 & vbTab & lsItemCode
                        .AddRow(lsMsg)
                        .IsSubtotal(.LastRow) = False
                        ' InitUsage and cmdQryItem use this index to find the header row. It is
                        ' kept as text, since RowData is compared with "T".
                        .RowData(.LastRow) = CStr(liParentRow)
                        rsItem.MoveNext()
                    Loop
                End If
                rs.MoveNext()
            Loop
            .AutoSize(0, -1) : .Outline = 1
        End With

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("InitMenu") : Resume Err_Exit
    End Sub
    ''' <summary>
    ''' Rebuilds the usage grid for the current menu-grid row. Column captions come from the item's
    ''' header row, columns are hidden for unused price levels, and the rows come from MatUsage
    ''' matched on the item name.
    ''' </summary>
    Private Sub InitUsage()
        ' 顯示該項目使用的材料
        On Error GoTo Err_Renamed

        Dim rs As FitsRS
        Dim lsValue As String, lsWork As String, lsItemName As String
        Dim liRow As Integer, liRow1 As Integer

        lsValue = "" : lsWork = ""
        liRow = mItemGrid.Row
        ' For an item row this is its header's row index, which is always 1 or more because row 0
        ' is the fixed heading. 0 means no item, and the grid is then left empty with generic
        ' numbered captions.
        liRow1 = ValFS(mItemGrid.RowData(liRow))
        mUsageGrid.Rows = 1
        mUsageGrid.ColHidden("UQty1") = False
        mUsageGrid.ColHidden("UQty2") = False
        mUsageGrid.ColHidden("UQty3") = False
        If liRow1 = 0 Then
            mUsageGrid.Item(0, "UQty1") = _T("用量", "") & "1"
            mUsageGrid.Item(0, "UQty2") = _T("用量", "") & "2"
            mUsageGrid.Item(0, "UQty3") = _T("用量", "") & "3"
            Exit Sub
        End If

        ' The quantity headings take the price captions of the item's type, for example that
        ' type's three price-level names.
        mUsageGrid.Item(0, "UQty1") = mItemGrid.Item(liRow1, "Price1")
        mUsageGrid.Item(0, "UQty2") = mItemGrid.Item(liRow1, "Price2")
        mUsageGrid.Item(0, "UQty3") = mItemGrid.Item(liRow1, "Price3")

        ' The comparison is on text: an item whose price reads exactly "0.01" has that quantity
        ' column hidden. Columns 2 and 3 are also hidden when their caption is blank.
        If mItemGrid.Item(liRow, "Price1") = "0.01" Then
            mUsageGrid.ColHidden("UQty1") = True
        End If
        If mItemGrid.Item(liRow, "Price2") = "0.01" _
                OrElse mUsageGrid.Item(0, "UQty2") = "" Then
            mUsageGrid.ColHidden("UQty2") = True
        End If
        If mItemGrid.Item(liRow, "Price3") = "0.01" _
                OrElse mUsageGrid.Item(0, "UQty3") = "" Then
            mUsageGrid.ColHidden("UQty3") = True
        End If

        ' Column 1 is never hidden for a blank caption; it gets a plain caption instead.
        If mUsageGrid.Item(0, "UQty1") = "" Then
            mUsageGrid.Item(0, "UQty1") = _T("用量", "")
        End If

        lsItemName = mItemGrid.Item(liRow, "ItemName")
        ' Usage is keyed by item name alone, so items sharing a name share their usage rows.
        goFC.SQL = "select * from MatUsage" & _
            " where itemname = " & QuotStr(lsItemName, False) & _
            " order by itemname "
        rs = goFC.Execute("", 0)

        Dim mu As MATUSAGE
        With mUsageGrid
            Do Until rs.EOF
                mu = New MATUSAGE(rs)
                .AddRow("")
                ' The MATUSAGE object rides in RowData; ValidateEdit and cmdDeletMatUsage cast it
                ' back to update or delete the record.
                .RowData(.LastRow) = mu
                .Item(.LastRow, "MatName") = mu.MatName
                .Item(.LastRow, "UQty1") = mu.UQty1
                .Item(.LastRow, "UQty2") = mu.UQty2
                .Item(.LastRow, "UQty3") = mu.UQty3
                .Item(.LastRow, "Remark") = mu.Remark
                rs.MoveNext()
            Loop
        End With

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("InitUsage") : Resume Err_Exit
    End Sub

    ''' <summary>
    ''' Builds the material tree: for each material type in xxcode code order, one header row
    ''' followed by that type's materials, ordered by name or number depending on chkMatOrderByName.
    ''' Types with no materials get no header.
    ''' </summary>
    Private Sub InitMat()
        On Error GoTo Err_Renamed

        Dim rs As FitsRS
        Dim lsMsg As String, lsWork As String

        lsMsg = "" : lsWork = ""

        ' On Postgres the code type is compared in upper case; other databases compare it exactly
        ' as 'MatType'.
        If goFC.Dscp = DBType.Postgres Then
            goFC.SQL = "select Dscp as MatType from xxcode where upper(codetype) = 'MATTYPE' " & _
                    " order by code  "
        Else
            goFC.SQL = "select Dscp as MatType from xxcode where codetype = 'MatType' " & _
                    " order by code  "
        End If

        rs = goFC.Execute("", 0)

        Dim lsMatType As String
        With mMatGrid
            lsWork = ""

            Do Until rs.EOF
                lsMatType = rs("MatType")
                goFC.SQL = "select *  from matlist where mattype = " & QuotStr(lsMatType, False)
                If chkMatOrderByName.Checked = True Then
                    goFC.SQL &= " order by matname"
                Else
                    goFC.SQL &= "order by matno "
                End If

                Dim rsItem As FitsRS
                rsItem = goFC.Execute("", 0)
                If rsItem.EOF = True Then
                Else
                    ' The header's text goes into column 0 alone; its RowData "T" and subtotal
                    ' flag let fgMatList_Click and cmdAddMatUsage tell it apart from materials.
                    .AddRow(lsMatType)
                    .IsSubtotal(.LastRow) = True
                    .RowOutlineLevel(.LastRow) = 1
                    .RowData(.LastRow) = "T"
                    .SetRowBackColor(.LastRow, Color.PaleTurquoise)

                    Dim lsMatName As String, lsMatNo As String
                    Dim lsPrice As String, lsUnit As String, lsRemark As String
                    Do Until rsItem.EOF
                        lsMatName = rsItem("MatName")
                        lsUnit = rsItem("MatUnit")
                        lsPrice = rsItem("MatPrice")
                        lsMatNo = rsItem("MatNo")
                        lsRemark = rsItem("Remark")
                        ' The leading tab leaves the type column empty on material rows, so
                        ' MatName lands in column 2, where cmdAddMatUsage reads it by name.
                        lsMsg = vbTab & lsMatNo & vbTab & lsMatName & vbTab _
                                    & lsUnit & vbTab & lsPrice & vbTab & lsRemark
                        .AddRow(lsMsg)
                        .IsSubtotal(.LastRow) = False
                        rsItem.MoveNext()
                    Loop
                End If
                rs.MoveNext()
            Loop
            .AutoSize(0, -1) : .Outline = 1
        End With

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("InitMat") : Resume Err_Exit
    End Sub

    ''' <summary>
    ''' Passing "-" for both arguments clears fgMenuItem down to its heading row. Any other call
    ''' appends a timestamped row to fgMenuItem and writes the same text to the log.
    ''' </summary>
    Private Sub writeFG(ByVal psType As String, ByVal psMessage As String)
        On Error GoTo Err_Renamed

        If psType = "-" And psMessage = "-" Then
            Me.fgMenuItem.Rows = 1
            Exit Sub
        End If

        Dim lsItem As String
        lsItem = Format(Now, "yyyy-MM-dd HH:mm:ss") & vbTab _
                    & psType & vbTab & psMessage
        Me.fgMenuItem.AddItem(lsItem)
        WriteLog(psType & ":" & psMessage)

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("writeFG") : Resume Err_Exit
    End Sub

    ''' <summary>
    ''' End stops the whole application at once, not just this form.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
        End
    End Sub
    Private Sub fmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    End Sub
    ''' <summary>
    ''' Each tick overwrites lblMode, which initForm sets to the user ID, with the current time.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim lsNow As String
        lsNow = Format(Now, "HH:mm:ss")
        lblMode.Text = lsNow
    End Sub
    Private Sub cmdViewLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error GoTo Err_Renamed

        Dim lsPath As String
        lsPath = System.Windows.Forms.Application.StartupPath

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("cmdViewLog_Click") : Resume Err_Exit
    End Sub
    ''' <summary>
    ''' Replaces the tooltip, which initForm sets to App.UpdateDate, with the creation time of the
    ''' executable file.
    ''' </summary>
    Private Sub lblProgID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblProgID.Click
        On Error GoTo Err_Renamed

        Dim aDate As System.IO.FileInfo
        Dim exePath As String ' gives app execution path
        Dim exeName As String ' retrieve the exe name
        Dim appPath As String

        appPath = System.Windows.Forms.Application.StartupPath
        exePath = System.Reflection.Assembly.GetExecutingAssembly().Location
        exeName = System.IO.Path.GetFileName(exePath)
        ' The file is looked up under the startup folder, using the running assembly's file name.
        aDate = My.Computer.FileSystem.GetFileInfo(appPath & "\" & exeName)
        Dim lsDate As Object
        lsDate = aDate.CreationTime

        moToolTip.SetToolTip(Me.lblProgID, lsDate)

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("lblProgID_Click") : Resume Err_Exit
    End Sub
    Private Sub cmdExec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub
    Private Sub cmdViewLog_Click_1(sender As Object, e As EventArgs)

    End Sub

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' initForm must come after InitializeComponent because it uses the controls that
        ' InitializeComponent creates.
        initForm()
    End Sub

    ''' <summary>
    ''' Find-next over item names. fgMenuItem.Tag holds the last search text and cmdQryItem.Tag the
    ''' last matched row. Example: "rice" matches row 5, and pressing again with the same text
    ''' searches from row 6. When no further match is found, both tags are reset, so the next press
    ''' starts again at row 1.
    ''' </summary>
    Private Sub cmdQryItem_Click(sender As Object, e As EventArgs) Handles cmdQryItem.Click
        On Error GoTo Err_Renamed

        Dim liRow As Integer
        Dim lsMsg As String, lsWork As String
        Dim liMatchLen As Integer, lsTagText As String
        Dim liBeginSrchRow As Integer

        lsMsg = "" : lsWork = ""
        lsMsg = Trim(Me.txtQryText.Text)
        If lsMsg = "" Then Exit Sub
        lsTagText = Me.fgMenuItem.Tag '於 Tag 帶入最後捜尋條件..

        'get last row we found the item. if not found, then liBeginSrchRow = 0
        If lsTagText = lsMsg Then
            liBeginSrchRow = ValFS(Me.cmdQryItem.Tag)
        Else
            liBeginSrchRow = 0
            Me.cmdQryItem.Tag = 0
        End If

        liMatchLen = lsMsg.Length
        liRow = -1
        Dim j As Integer
        ' With a start of 0 the scan begins at row 1, which skips the fixed heading row.
        For j = liBeginSrchRow + 1 To Me.mItemGrid.LastRow
            If Me.mItemGrid.RowData(j) = "T" Then Continue For
            lsWork = Me.mItemGrid.Item(j, "ItemName")
            ' CompareMethod.Text makes this a case-insensitive substring match, so "Rice" also
            ' finds "fried rice".
            If InStr(lsWork, lsMsg, CompareMethod.Text) > 0 Then
                liRow = j
                Exit For
            End If
        Next

        If liRow < 0 Then
            Me.fgMenuItem.Tag = "" '清掉先前查詢文字, 待下次查詢重新找起..
            Me.cmdQryItem.Tag = 0
            Exit Sub
        End If

        Dim liTypeRow As Integer
        With Me.fgMenuItem
            .Tag = lsMsg
            Me.cmdQryItem.Tag = liRow
            mItemGrid.Row = liRow
            ' The item's RowData gives its header row. The header is expanded so the match can be
            ' seen, and the grid scrolls only if the row is still off screen.
            liTypeRow = ValFS(mItemGrid.RowData(liRow))
            If liTypeRow >= 1 Then
                mItemGrid.IsCollapsed(liTypeRow) = False
                If Me.fgMenuItem.RowIsVisible(liRow) = False Then
                    Me.fgMenuItem.TopRow = liRow
                End If
            End If
        End With

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("cmdQryItem_Click") : Resume Err_Exit
    End Sub
    ''' <summary>
    ''' Acts only when the row changes; moving between columns on the same row does nothing.
    ''' </summary>
    Private Sub fgMenuItem_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles fgMenuItem.AfterRowColChange

        On Error GoTo Err_Renamed

        Dim liRow As Integer
        Dim lsValue As String, lsMsg As String

        lsMsg = "" : lsValue = ""
        Select Case e.NewRange.r1
            Case Is <> e.OldRange.r1
                liRow = e.NewRange.r1
                ' A header row clears the item boxes. InitUsage then finds no item and leaves the
                ' usage grid empty with generic captions.
                If Me.mItemGrid.RowData(liRow) = "T" Then
                    Me.mUsageGrid.Rows = 1
                    Me.txtItemCode.Text = ""
                    Me.txtItemName.Text = ""
                    InitUsage()
                Else
                    ' txtItemName becomes the target item for cmdAddMatUsage and cmdPaste, so it
                    ' has to follow the selection.
                    Me.txtItemName.Text = Me.mItemGrid.Item(liRow, "ItemName")
                    Me.txtItemCode.Text = Me.mItemGrid.Item(liRow, "ItemCode")
                    InitUsage()
                End If
        End Select

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("fgMenuItem_AfterRowColChange") : Resume Err_Exit
    End Sub

    ''' <summary>
    ''' Stores "Y" or "N", then hides or shows the code column and text box to match.
    ''' </summary>
    Private Sub chkNoItemCode_CheckedChanged(sender As Object, e As EventArgs) Handles chkNoItemCode.CheckedChanged
        On Error GoTo Err_Renamed

        If chkNoItemCode.Checked = True Then
            SaveSetting("AP7", "AP111", "chkNoItemCode", "Y")
            Me.mItemGrid.ColHidden("ItemCode") = True
            Me.txtItemCode.Visible = False
        Else
            SaveSetting("AP7", "AP111", "chkNoItemCode", "N")
            Me.mItemGrid.ColHidden("ItemCode") = False
            Me.txtItemCode.Visible = True
        End If

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("chkNoItemCode_CheckedChanged") : Resume Err_Exit
    End Sub
    ''' <summary>
    ''' Clicking a material type header toggles its collapsed state; material rows are ignored.
    ''' </summary>
    Private Sub fgMatList_Click(sender As Object, e As EventArgs) Handles fgMatList.Click
        On Error GoTo Err_Renamed
        Dim row As Integer
        Dim lsValue As String, lsMsg As String
        lsMsg = "" : lsValue = ""
        row = Me.mMatGrid.Row
        If Me.mMatGrid.IsSubtotal(row) = True Then
            If Me.mMatGrid.IsCollapsed(row) = True Then
                Me.mMatGrid.IsCollapsed(row) = False
            Else
                Me.mMatGrid.IsCollapsed(row) = True
            End If
        End If
Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("fgMatList_Click") : Resume Err_Exit

    End Sub

    Private Sub fgMatList_BeforeCollapse(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgMatList.BeforeCollapse

    End Sub

    ''' <summary>
    ''' Same toggle as fgMatList_Click, for the menu type headers.
    ''' </summary>
    Private Sub fgMenuItem_Click(sender As Object, e As EventArgs) Handles fgMenuItem.Click 'Define Tree Action
        On Error GoTo Err_Renamed
        Dim row As Integer
        Dim lsValue As String, lsMsg As String
        lsMsg = "" : lsValue = ""
        row = Me.mItemGrid.Row
        If Me.mItemGrid.IsSubtotal(row) = True Then
            If Me.mItemGrid.IsCollapsed(row) = True Then
                Me.mItemGrid.IsCollapsed(row) = False
            Else
                Me.mItemGrid.IsCollapsed(row) = True
            End If
        End If
Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("fgMenuItem_Click") : Resume Err_Exit

    End Sub
    ''' <summary>
    ''' Links the selected material to the current item with zero quantities. It needs an item
    ''' chosen, at least one material row, and a current row in range that is not a type header.
    ''' </summary>
    Private Sub cmdAddMatUsage_Click(sender As Object, e As EventArgs) Handles cmdAddMatUsage.Click
        On Error GoTo Err_Renamed

        Dim liRow As Integer
        Dim mu As MATUSAGE
        Dim lsValue As String, lsMsg As String

        lsMsg = "" : lsValue = ""
        If Me.txtItemName.Text = "" Then Exit Sub
        If Me.mMatGrid.Rows = 1 Then Exit Sub
        liRow = Me.mMatGrid.Row
        If liRow < 1 OrElse liRow > Me.mMatGrid.LastRow Then Exit Sub
        If Me.mMatGrid.IsSubtotal(liRow) = True Then Exit Sub

        mu = New MATUSAGE
        mu.MatName = Me.mMatGrid.Item(liRow, "MatName")
        mu.ItemName = Me.txtItemName.Text

        'check Row Exists or not
        liRow = Me.mUsageGrid.FindRow(mu.MatName, 1, "MatName")
        If liRow <= 0 Then
            mu.UQty1 = "0"
            mu.UQty2 = "0"
            mu.UQty3 = "0"
            mu.Remark = ""
            ' The database insert comes first; the grid row is added only if it succeeds, so the
            ' grid never shows a usage row that was not saved.
            If mu.AddNew(goFC) = False Then
                lsMsg = _T("新增用料失敗", "")
                frmMsg.ShowMsg(lsMsg, App.Title, False)
                Exit Sub
            End If
            With Me.mUsageGrid
                .AddRow("")
                .RowData(.LastRow) = mu
                .Item(.LastRow, "MatName") = mu.MatName
                .Item(.LastRow, "UQty1") = mu.UQty1
                .Item(.LastRow, "UQty2") = mu.UQty2
                .Item(.LastRow, "UQty3") = mu.UQty3
                .Item(.LastRow, "Remark") = mu.Remark
            End With
        End If

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("cmdAddMatUsage_Click") : Resume Err_Exit
    End Sub
    Private Sub fgMatUsage_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgMatUsage.BeforeEdit
        On Error GoTo Err_Renamed

        Dim lsColumnName As String
        Dim lsMsg As String, lsWork As String

        lsMsg = "" : lsWork = ""
        Me.lblMsg.Text = ""
        ' Only MatName is blocked; quantity and remark cells may be edited.
        lsColumnName = mUsageGrid.ColumnName(e.Col)
        Select Case lsColumnName.ToLower
            Case "matname"
                lsMsg = _T("此欄位不可以編輯", "")
                DisplblMsg(lblMsg, lsMsg, 0)
                e.Cancel = True
        End Select

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("fgMatUsage_BeforeEdit") : Resume Err_Exit
    End Sub
    ''' <summary>
    ''' Writes each accepted cell edit straight to MatUsage through the row's MATUSAGE object.
    ''' </summary>
    Private Sub fgMatUsage_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles fgMatUsage.ValidateEdit
        On Error GoTo Err_Renamed

        Dim mu As MATUSAGE
        Dim msColumnName As String, lsNewValue As String
        Dim lsMsg As String, lsWork As String
        lsMsg = "" : lsWork = ""
        lsNewValue = mUsageGrid.EditText
        msColumnName = mUsageGrid.ColumnName(e.Col)
        mu = TryCast(mUsageGrid.RowData(e.Row), MATUSAGE)
        ' A row without a MATUSAGE object has no record, so the edit is undone by putting the
        ' current cell value back.
        If mu Is Nothing Then
            mUsageGrid.EditText = mUsageGrid.Item(e.Row, e.Col) '資料不存在, 直接UNDO
        Else
            Select Case msColumnName.ToLower
                Case "uqty1", "uqty2", "uqty3"
                    ' A non-numeric quantity sets Cancel, which rejects the edit before anything
                    ' is written.
                    If Not IsNumeric(lsNewValue) Then
                        e.Cancel = True
                        Exit Sub
                    End If
                    ' The column name, for example "UQty2", picks the MATUSAGE field to set.
                    mu.Item(msColumnName) = lsNewValue
                    mu.Update(goFC)
                Case "remark"
                    mu.Remark = lsNewValue
                    mu.Update(goFC)
            End Select
        End If

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("fgMatUsage_ValidateEdit") : Resume Err_Exit
    End Sub
    Private Sub txtQryText_KeyDown(sender As Object, e As KeyEventArgs) Handles txtQryText.KeyDown
        On Error GoTo Err_Renamed
        Dim lsItem As String
        Dim lsValue As String
        lsItem = "" : lsValue = ""
        ' Enter runs the same find-next as the button, so repeated Enter presses step through the
        ' matches.
        If e.KeyCode = Keys.Enter Then
            If Trim(Me.txtQryText.Text) <> "" Then
                Me.cmdQryItem.PerformClick()
            End If
        End If

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("txtQryText_KeyDown") : Resume Err_Exit
    End Sub

    ''' <summary>
    ''' Acts as a clipboard between items: the usage grid is written to a file under App.Path named
    ''' after gPOSID, and cmdPaste reads the same file. Nothing is written when the grid has no data
    ''' rows.
    ''' </summary>
    Private Sub cmdCopy_Click(sender As Object, e As EventArgs) Handles cmdCopy.Click
        On Error GoTo Err_Renamed

        Dim lsFileName As String
        Dim lsMsg As String, lsWork As String
        lsMsg = "" : lsWork = ""
        Me.lblMsg.Text = ""
        If mUsageGrid.Rows > 1 Then
            lsFileName = App.Path & "\MatUsage_" & gPOSID & ".txt"
            mUsageGrid.SaveToCSV(lsFileName)
            lsMsg = _T("已複製", "")
            DisplblMsg(lblMsg, lsMsg, 0)
        End If

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("cmdCopy_Click") : Resume Err_Exit
    End Sub

    ''' <summary>
    ''' Replaces the current item's usage with the copied rows. The file is loaded into the grid,
    ''' the item's existing MatUsage records are deleted, and each grid row is inserted again under
    ''' the current item name.
    ''' </summary>
    Private Sub cmdPaste_Click(sender As Object, e As EventArgs) Handles cmdPaste.Click
        On Error GoTo Err_Renamed

        Dim lsFileName As String
        Dim lsMsg As String, lsWork As String
        lsMsg = "" : lsWork = ""
        lsFileName = App.Path & "\MatUsage_" & gPOSID & ".txt"
        If Not FileExists(lsFileName) Then Exit Sub
        If Me.txtItemName.Text = "" Then Exit Sub

        '----------save grid's line size'
        Dim lsColWidth As New List(Of Integer)
        Dim lsColname As New List(Of String)
        Dim lsColHidden As New List(Of Boolean)
        Dim lsTitle As New List(Of String)
        'Collect the columns width and hidden attributes
        Dim j As Integer
        ' LoadGrid replaces the grid's layout, so widths, names, hidden flags and captions are
        ' saved first and put back after the load.
        For j = 0 To mUsageGrid.LastCol
            lsColWidth.Add(mUsageGrid.ColWidth(j))
            lsColname.Add(mUsageGrid.ColumnName(j))
            lsColHidden.Add(mUsageGrid.ColHidden(j))
            lsTitle.Add(mUsageGrid.Item(0, j))
        Next
        mUsageGrid.LoadGrid(lsFileName)
        'restore the columns width and hidden attributes
        For j = 0 To mUsageGrid.LastCol
            mUsageGrid.ColWidth(j) = lsColWidth(j)
            mUsageGrid.ColumnName(j) = lsColname(j)
            mUsageGrid.ColHidden(j) = lsColHidden(j)
            mUsageGrid.Item(0, j) = lsTitle(j)
        Next
        ' The file is deleted as soon as it is loaded, so each copy can be pasted only once; to
        ' paste again, copy again.
        My.Computer.FileSystem.DeleteFile(lsFileName)

        '刪除本品項的現有用料
        goFC.SQL = "delete from matusage where itemname = " & QuotStr(Me.txtItemName.Text, False)
        goFC.Execute("", 0)

        '再一一新增新資料
        Dim i As Integer
        Dim mu As MATUSAGE
        i = 1
        ' A failed insert removes its row without moving i, because the next row moves up into
        ' position i. Example: with rows 1 to 3 and row 2 failing, the old row 3 becomes row 2 and
        ' is tried next.
        Do While i <= Me.mUsageGrid.LastRow
            mu = New MATUSAGE
            mu.ItemName = Me.txtItemName.Text
            mu.MatName = Me.mUsageGrid.Item(i, "MatName")
            mu.UQty1 = Me.mUsageGrid.Item(i, "UQty1")
            mu.UQty2 = Me.mUsageGrid.Item(i, "UQty2")
            mu.UQty3 = Me.mUsageGrid.Item(i, "UQty3")
            mu.Remark = Me.mUsageGrid.Item(i, "Remark")

            If mu.AddNew(goFC) = False Then
                lsMsg = _T("新增用料檔錯誤", "") & ":" & mu.ItemName & "/" & mu.MatName
                frmMsg.ShowMsg(lsMsg, App.Title, False)
                Me.mUsageGrid.RemoveRow(i)
            Else
                ' Each saved row gets its new MATUSAGE object, so later edits and deletes reach
                ' the new record.
                Me.mUsageGrid.RowData(i) = mu
                i = i + 1
            End If
        Loop

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("cmdPaste_Click") : Resume Err_Exit
    End Sub
    Private Sub cmdDeletMatUsage_Click(sender As Object, e As EventArgs) Handles cmdDeletMatUsage.Click
        On Error GoTo Err_Renamed
        Dim liRow As Integer
        Dim mu As MATUSAGE
        Dim lsValue As String, lsMsg As String

        lsMsg = "" : lsValue = ""
        If Me.mUsageGrid.Rows = 1 Then Exit Sub
        liRow = Me.mUsageGrid.Row
        ' Row 0 is the heading, so only rows from 1 to LastRow can be deleted.
        If liRow < 1 OrElse liRow > Me.mUsageGrid.LastRow Then Exit Sub

        mu = TryCast(Me.mUsageGrid.RowData(liRow), MATUSAGE)
        ' The record is deleted by its RNo, then the grid row is removed.
        goFC.SQL = "delete from matusage where rno = " & mu.RNo
        goFC.Execute("", 0)
        Me.mUsageGrid.RemoveRow(liRow)

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("cmdDeletMatUsage_Click") : Resume Err_Exit
    End Sub

    Private Sub cmdImportCSV_Click(sender As Object, e As EventArgs) Handles cmdImportCSV.Click
        On Error GoTo Err_Renamed

        Dim lsPickFile As String = "", lsMsg As String = ""

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("cmdImportCSV_Click") : Resume Err_Exit
    End Sub
    ''' <summary>
    ''' After confirmation, deletes every MatUsage row whose item name has no matching MENUITEM row
    ''' (the left join leaves i.itemname null), then shows the count that Execute leaves in liRows.
    ''' </summary>
    Private Sub cmdClear_Click(sender As Object, e As EventArgs) Handles cmdClear.Click
        On Error GoTo Err_Renamed

        Dim lsAns As String = ""
        Dim liRows As Integer
        Dim lsMsg As String
        Dim lsWork As String

        lsMsg = "" : lsWork = ""

        lsAns = _T("是否要清除成本設定中無效資料", "") & "?"
        If frmSure.Sure(lsAns, App.Title, "", "") = False Then _
                Exit Sub

        '---------刪除所有品名不存在的資料行----------
        goFC.SQL = " delete from matusage where rno in " & _
            "(select m.rno from matusage m" & _
                " left join menuitem i on" & _
                " m.itemname = i.itemname" & _
                " where i.itemname is null )"
        liRows = 0
        goFC.Execute("", liRows)
        lsAns = _T("己清除資料筆數", "") & ":" & liRows
        frmMsg.ShowMsg(lsAns, App.Title, False)


Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("cmdClear_Click") : Resume Err_Exit
    End Sub

    ''' <summary>
    ''' Only stores the choice; InitMat reads the checkbox, and InitMat runs only from initForm, so
    ''' the new order appears when the form is next opened.
    ''' </summary>
    Private Sub chkMatOrderByName_CheckedChanged(sender As Object, e As EventArgs) Handles chkMatOrderByName.CheckedChanged
        On Error Resume Next
        If chkMatOrderByName.Checked = True Then
            SaveSetting("AP7", "AP111", "chkMatOrderByName", "Y")
        Else
            SaveSetting("AP7", "AP111", "chkMatOrderByName", "N")
        End If
    End Sub

    ''' <summary>
    ''' Builds a consumption report for each material in fgMat, optionally only selected rows and
    ''' only one type. Order lines are summed per item and price level in the date range, multiplied
    ''' by the item's usage per unit, and written into fgList as one line per item plus a total line
    ''' per material. fgList is then printed.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        On Error GoTo Err_Renamed

        Dim rs As FitsRS, xrs As FitsRS
        Dim liCount As Object
        Dim lsMsg As String, lsWork As Object
        Dim lsHead1 As String, lsHead2 As Object
        Dim lsTitle1 As String
        Dim lsMatType As Object, lsItemName As Object, lsPriceType As Object
        Dim lsLastItem As Object, lsItemPrice As Object, lsLastMatQty As Object
        Dim ldPriceType1 As Object, ldPriceType2 As Object, ldPriceType3 As Object, ldAllType As Object
        Dim ldSaleQty As Object, ldU1 As Object, ldU2 As Object, ldU3 As Object, ldSumType1 As Object
        Dim ldSumType2 As Object, ldSumType3 As Object, ldSumAll As Object, ldTransQty As Object
        Dim mu As MATLIST, ldDate1 As Object, ldDate2 As Object


        lsMsg = "" : lsWork = ""
        Dim lsMatTypeName = Trim(Me.txtMatType.Text)
        ldDate1 = Me.txtDateB.Text : ldDate2 = Me.txtDateE.Text

        ' A new wrapper is created each run, and Rows = 1 clears the previous report.
        mfgListGrid = New FitsGrid(Me.fgList)
        With Me.mfgListGrid
            .FormatString = _T("主料#菜式#價別1數量/用量#數量/用量(價別2)#數量/用量(價別3)#>合計", "")
            .Rows = 1
            .Cols = 6
        End With

        mu = New MATLIST() '主料

        Me.Cursor = Cursors.WaitCursor
        Dim frm As frmPrint
        frm = New frmPrint
        frm.ResetPage(10)

        'get Data to Grid
        frm.fvHeader = _T("價別用料統計表", "")
        frm.AddFGLine(frm.fvHeader)
        frm.fvProgID = "BK0308(C)"
        ' "#" separates cells and ";" ends rows. Giving fgList the same separators makes the text
        ' of a whole row come out in the table format that AddTable expects.
        frm.vsp.TableSep = "#;"
        Me.fgList.ClipSeparators = frm.vsp.TableSep
        Dim j As Integer
        For j = 1 To (Me.fgMat.Rows - 1)
            If Me.chkPrintSelected.Checked = True Then
                If Me.fgMat.IsSelected(j) = False Then Continue For
            End If
            ' Columns are read by position, matching the fgMat header set in initForm.
            lsMatType = Me.fgMat.Item(j, 2) & "" '類別
            ' The type filter must match exactly; an empty filter lets every type through.
            If lsMatTypeName <> "" Then
                If lsMatType <> lsMatTypeName Then Continue For
            End If

            mu.MatName = Me.fgMat.Item(j, 3) & ""
            mu.MatNo = Me.fgMat.Item(j, 1) & ""
            mu.MatPrice = Me.fgMat.Item(j, 5) & ""
            mu.MatUnit = Me.fgMat.Item(j, 4) & ""

            ' One row per material, item and price level. Sorting by item keeps each item's rows
            ' together, which the item-change check below depends on.
            vSQL = "SELECT m.MatName, i.ItemName, i.PriceType, " & _
                 " Sum(i.Qty) As SumQty " & _
                 " FROM MATUSAGE m Inner Join ORDERI i ON m.ItemName = i.ItemName" & _
                 " Where OrderDate >= " & goFC.QuotDate(ldDate1) & _
                 "   And OrderDate <= " & goFC.QuotDate(ldDate2) & _
                 "   And m.MatName = " & QuotStr(mu.MatName, False) & _
                 " Group By m.MatName, i.ItemName, i.PriceType" & _
                 " Order By m.MatName, i.ItemName, i.PriceType"

            rs = goFC.Execute(vSQL, 0)
            If rs.EOF = True Then
            Else
                lsLastItem = "" : lsLastMatQty = ""
                ldPriceType1 = 0 : ldPriceType2 = 0 : ldPriceType3 = 0
                ldAllType = 0
                ldSumType1 = 0 : ldSumType2 = 0 : ldSumType3 = 0 : ldSumAll = 0
                ldTransQty = 0 : liCount = 0
                Do Until rs.EOF
                    lsItemName = rs("ItemName") & ""
                    lsPriceType = rs("PriceType") & ""   '價別
                    ldSaleQty = ValFS(rs("SumQty") & "")

                    vSQL = "SELECT UQty1, UQty2, UQty3 " & _
                            " FROM MATUSAGE " & _
                            " WHERE ItemName = " & QuotStr(lsItemName, False) & _
                            "   And MatName = " & QuotStr(mu.MatName, False)
                    xrs = goFC.Execute(vSQL, 0)
                    ' If no usage row is found, the rest of this material's rows and its total
                    ' line are skipped, going straight to NextMat.
                    If xrs.EOF = True Then GoTo NextMat

                    ldU1 = ValFS(xrs("UQty1") & "")
                    ldU2 = ValFS(xrs("UQty2") & "")
                    ldU3 = ValFS(xrs("UQty3") & "")
                    ' Builds the usage caption shown after the item name, with "-" standing for an
                    ' empty level 2. Example: U1 = 2, U2 = 0 and U3 = 1.5 give "2/-/1.5)" after
                    ' the prefix text; U2 = 3 and U3 = 0 give "2/3)".
                    lsItemPrice = _T("(用量:", "") & ldU1
                    If ldU2 = 0 Then
                        If ldU3 = 0 Then
                            lsItemPrice = lsItemPrice & ")"
                        Else
                            lsItemPrice = lsItemPrice & "/-/" & ldU3 & ")"
                        End If
                    ElseIf ldU3 = 0 Then
                        lsItemPrice = lsItemPrice & "/" & ldU2 & ")"
                    Else
                        lsItemPrice = lsItemPrice & "/" & ldU2 & "/" & ldU3 & ")"
                    End If

                    ' The first row of a material starts the first item group.
                    If lsLastItem = "" Then
                        lsLastItem = lsItemName : lsLastMatQty = lsItemPrice
                    End If

                    ' When the item changes, the previous item's line is written and the per-item
                    ' counters are reset; liCount carries on for the material total.
                    If lsLastItem <> lsItemName Then '已換品項, 要輸出資料及清為0值
                        lsWork = mu.MatName & "#"
                        lsWork = lsWork & lsLastItem & lsLastMatQty & "#"
                        ' Each price-level cell reads "quantity sold/material used". Example: 4
                        ' sold with usage 2.5 gives "4/10". Levels 2 and 3 stay blank when nothing
                        ' sold at them.
                        lsWork = lsWork & ldPriceType1 & "/" & ldSumType1 & "#"

                        If ldPriceType2 = 0 Then
                            lsWork = lsWork & "#"
                        Else
                            lsWork = lsWork & ldPriceType2 & "/" & ldSumType2 & "#"
                        End If

                        If ldPriceType3 = 0 Then
                            lsWork = lsWork & "#"
                        Else
                            lsWork = lsWork & ldPriceType3 & "/" & ldSumType3 & "#"
                        End If

                        lsWork = lsWork & "  " & ldSumAll
                        If chkPrintDetail.Checked = True Then
                            fgList.AddItem(lsWork)
                        End If
                        lsLastItem = lsItemName : lsLastMatQty = lsItemPrice
                        ldPriceType1 = 0 : ldPriceType2 = 0 : ldPriceType3 = 0
                        ldAllType = 0
                        ldSumType1 = 0 : ldSumType2 = 0 : ldSumType3 = 0 : ldSumAll = 0
                    End If

                    ' Any price level other than 2 or 3 counts as level 1 and uses UQty1. Example:
                    ' 4 sold at level 2 with UQty2 = 0.5 adds 2 to ldSumType2, to ldSumAll and to
                    ' liCount.
                    Select Case lsPriceType
                        Case "1"
                            ldPriceType1 = ldSaleQty
                            ldSumType1 = ldSaleQty * ldU1
                            ldSumAll = ldSumAll + ldSumType1
                            liCount = liCount + ldSumType1
                        Case "2"
                            ldPriceType2 = ldSaleQty
                            ldSumType2 = ldSaleQty * ldU2
                            ldSumAll = ldSumAll + ldSumType2
                            liCount = liCount + ldSumType2
                        Case "3"
                            ldPriceType3 = ldSaleQty
                            ldSumType3 = ldSaleQty * ldU3
                            ldSumAll = ldSumAll + ldSumType3
                            liCount = liCount + ldSumType3
                        Case Else
                            ldPriceType1 = ldSaleQty
                            ldSumType1 = ldSaleQty * ldU1
                            ldSumAll = ldSumAll + ldSumType1
                            liCount = liCount + ldSumType1
                    End Select
                    ldAllType = ldAllType + ldSaleQty
                    ldTransQty = ldTransQty + ldSaleQty
                    rs.MoveNext()
                Loop
                '最後一個 lsLastItem

                If lsLastItem <> "" Then
                    ' The loop writes an item's line only when the next item starts, so the last
                    ' item of the material is written here.
                    lsWork = mu.MatName & "#"   '加行
                    lsWork = lsWork & lsLastItem & lsLastMatQty & "#"
                    lsWork = lsWork & ldPriceType1 & "/" & ldSumType1 & "#"
                    If ldPriceType2 = 0 Then
                        lsWork = lsWork & "#"
                    Else
                        lsWork = lsWork & ldPriceType2 & "/" & ldSumType2 & "#"
                    End If

                    If ldPriceType3 = 0 Then
                        lsWork = lsWork & "#"
                    Else
                        lsWork = lsWork & ldPriceType3 & "/" & ldSumType3 & "#"
                    End If

                    lsWork = lsWork & "  " & ldSumAll

                    If chkPrintDetail.Checked = True Then
                        fgList.AddItem(lsWork)
                    End If
                End If

                ' The total line has two cells: material number and name, then the total used
                ' across all items (liCount) with its unit.
                lsWork = "            [" & mu.MatNo & "] " & mu.MatName & "#" & " " & _
                            mu.MatName & _T("合計用量: ", "") & liCount & mu.MatUnit
                fgList.AddItem(lsWork)
            End If
NextMat:
            ' Every material reaches this label, so the last row of fgList is marked "T" and
            ' printed bold in the two-cell layout. When nothing was added for the material, the
            ' previous last row is marked again.
            fgList.RowData(fgList.Rows - 1) = "T"
            ldTransQty = 0 : liCount = 0
        Next


        'Print formatted
        With frm.vsp
            ' Printing starts only after fgList is complete; each fgList row becomes one table
            ' row.
            .StartDoc()

            .CurrentY = .CurrentY + 200
            .TextAlign = 7
            lsMsg = _T("統計期間: ", "") & ldDate1 & _T(" 至 ", "") & ldDate2
            .Paragraph = lsMsg : frm.AddFGLine(lsMsg)
            .CurrentY = .CurrentY + 200
            .TextAlign = 7
            .FontBold = True
            ' lsHead1 sets six cells matching the six fgList columns; lsHead2 sets two cells for
            ' the material total lines.
            lsHead1 = "<1800#<3700#>1200#>1100#>1100#>1100;"
            lsHead2 = "<5500#>4500;"
            lsTitle1 = _T("   主料#  菜  式#銷售/用量#(價別2)#(價別3)#合計  ;", "")
            .AddTable(lsHead1, "", lsTitle1) : frm.AddFGLine(lsTitle1)
            .FontBold = False

            For j = 1 To fgList.Rows - 1
                lsMsg = Me.fgList.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, j, 0, j, fgList.Cols - 1)
                ' "T" rows use the two-cell layout. Other rows use the six-cell layout, passing
                ' lsTitle1 as the table heading.
                If Me.fgList.RowData(j) = "T" Then
                    .FontBold = True
                    .AddTable(lsHead2, "", lsMsg) : frm.AddFGLine(lsMsg)
                    .FontBold = False
                    .CurrentY = .CurrentY + 100
                Else
                    .AddTable(lsHead1, lsTitle1, lsMsg, "", "", True) : frm.AddFGLine(lsMsg)
                End If
            Next
            .EndDoc()
        End With

        frm.ShowDialog()
        frm.Dispose()


Err_Exit:
        On Error Resume Next
        ' Runs on success and after errors alike, so fgList is always saved as comma-separated
        ' text under the DAT folder next to App.Path.
        Me.fgList.SaveGrid(App.Path & _T("\..\DAT\用料分析統計表.CSV", ""), C1.Win.C1FlexGrid.FileFormatEnum.TextComma)
        lsMsg = _T("存檔名稱:", "") & _T("..\DAT\用料分析統計表.CSV", "")
        Me.Cursor = Cursors.Default
        Exit Sub
Err_Renamed:
        ErrorProc("cmdPrint_Click") : Resume Err_Exit
    End Sub
    ''' <summary>
    ''' Moves the range back one whole month. Example: a start on the 15th of March becomes the 1st
    ''' of February, and the end becomes the last day of February.
    ''' </summary>
    Private Sub imgPrevB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgPrevB.Click
        On Error GoTo Err_Renamed

        Dim ldDate As DateTime
        Dim ErrMsg As String, vSQL As String
        ErrMsg = "" : vSQL = ""

        ' Keeps the first eight characters of the start date and appends "01". This relies on the
        ' calendar format putting a four-digit year, the month and their separators first.
        vSQL = LeftFS(Me.txtDateB.Text, 8) & "01"
        ldDate = DateAdd("m", -1, vSQL)
        Me.txtDateB.Text = FormatFS(ldDate, gCalendar)
        ' One month on from the new start, less one day, gives the last day of that month, whether
        ' it has 28, 29, 30 or 31 days.
        ldDate = DateAdd("m", 1, ldDate)
        ldDate = DateAdd("d", -1, ldDate)
        Me.txtDateE.Text = FormatFS(ldDate, gCalendar)

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("imgPrevB_Click") : Resume Err_Exit
    End Sub
    ''' <summary>
    ''' Same as imgPrevB_Click but one month forward.
    ''' </summary>
    Private Sub imgNextB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgNextB.Click
        On Error GoTo Err_Renamed

        Dim lsDate As String
        Dim ErrMsg As String, vSQL As String
        ErrMsg = "" : vSQL = ""

        vSQL = LeftFS(Me.txtDateB.Text, 8) & "01"
        lsDate = DateAdd("m", 1, vSQL)
        Me.txtDateB.Text = FormatFS(lsDate, gCalendar)
        lsDate = DateAdd("m", 1, lsDate)
        lsDate = DateAdd("d", -1, lsDate)
        Me.txtDateE.Text = FormatFS(lsDate, gCalendar)

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("imgNextB_Click") : Resume Err_Exit
    End Sub
    Private Sub txtDateB_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDateB.DoubleClick
        On Error GoTo Err_Renamed

        ' If the date picker is cancelled, the start date is left unchanged.
        If frmDate.PickDate("", "") = False Then Exit Sub
        Me.txtDateB.Text = frmDate.DatePicked

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("txtDateB_DoubleClick") : Resume Err_Exit
    End Sub
    Private Sub txtDateE_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDateE.DoubleClick
        On Error GoTo Err_Renamed

        If frmDate.PickDate("", "") = False Then Exit Sub
        Me.txtDateE.Text = frmDate.DatePicked

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("txtDateE_DoubleClick") : Resume Err_Exit
    End Sub

    Private Sub txtDateE_TextChanged(sender As Object, e As EventArgs) Handles txtDateE.TextChanged

    End Sub
    ''' <summary>
    ''' Lets the user pick a report type filter from the types in MatList. Cancelling clears the
    ''' filter, so the report covers every type.
    ''' </summary>
    Private Sub txtMatType_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMatType.DoubleClick
        On Error GoTo Err_Renamed

        Dim lsCode As Object, lsMsg As String
        Dim lsValue As String

        lsMsg = "" : lsValue = ""
        vSQL = "Select Distinct MatType From MatList"
        vSQL = vSQL & " Order By MatType"
        If frmCombo.PickSQL(vSQL, lsCode, "", "", "") = False Then
            txtMatType.Text = "" : Exit Sub
        End If
        txtMatType.Text = lsCode
        ' Only saving the setting is allowed to fail silently.
        On Error Resume Next
        SaveSetting("BK3", App.EXEName, "MatType", txtMatType.Text)

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("txtMatType_DoubleClick") : Resume Err_Exit
    End Sub

    Private Sub txtMatType_TextChanged(sender As Object, e As EventArgs) Handles txtMatType.TextChanged

    End Sub
    Private Sub chkPrintSelected_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrintSelected.CheckedChanged
        SetChkSetting(sender, "")
    End Sub
    Private Sub chkPrintDetail_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrintDetail.CheckedChanged
        SetChkSetting(sender, "")
    End Sub
    Private Sub chkNoQty0_CheckedChanged(sender As Object, e As EventArgs) Handles chkNoQty0.CheckedChanged
        SetChkSetting(sender, "")
    End Sub
    ''' <summary>
    ''' Looks up the current menu row's ItemType in MENUITEM. Only items of type S1 or SN have their
    ''' linked rows inserted below them by DispS2Item.
    ''' </summary>
    Private Sub cmdShowS2_Click(sender As Object, e As EventArgs) Handles cmdShowS2.Click
        On Error GoTo Err_Renamed

        Dim rs As FitsRS
        Dim liRow As Integer
        Dim lsItemName As String, lsValue As String, lsItemType As String

        liRow = Me.fgMenuItem.Row
        If liRow < 1 Then Exit Sub
        ' Column 1 is the item name and column 0 the TypeNo on item rows. On a header row column 0
        ' holds the type name, which Val turns into 0.
        lsItemName = Me.fgMenuItem.Item(liRow, 1)
        lsValue = Me.fgMenuItem.Item(liRow, 0)
        lsItemType = ""
        '-------判斷當前項目類別---------------'
        vSQL = "SELECT * From MENUITEM"
        vSQL = vSQL & "  Where TypeNo = " & Val(lsValue)
        vSQL = vSQL & "   and ItemName = " & QuotStr(lsItemName, False)
        rs = goFC.Execute(vSQL, 0)
        If rs.EOF = False Then
            lsItemType = rs("ItemType") & ""
        End If

        Select Case lsItemType
            Case "S1", "SN"
                DispS2Item(lsItemName, liRow)
        End Select

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("fmAP111_cmdShowS2_Click") : Resume Err_Exit
    End Sub
    ''' <summary>
    ''' Inserts, directly below pvRow, one row for each MENUITEM whose TypeNo is at or above
    ''' mcAUTOSET_TYPE and whose Remark equals pvItemName. These rows have the item row layout plus
    ''' RNo as an extra last field. The RowData of rows further down is then shifted to match.
    ''' </summary>
    Public Sub DispS2Item(pvItemName As String, pvRow As Integer)
        On Error GoTo Err_Renamed

        Dim rs As FitsRS
        Dim liFoundRow As Integer
        Dim lsMsg As String


        liFoundRow = pvRow
        vSQL = "SELECT * "
        vSQL = vSQL & "  From MENUITEM"
        vSQL = vSQL & "  Where TypeNo >= " & mcAUTOSET_TYPE
        vSQL = vSQL & "   and Remark = " & QuotStr(pvItemName, False)
        vSQL = vSQL & " order by TypeNo, CtrlFlag, itemno"
        ' The query text is echoed to the console.
        Console.WriteLine(vSQL)
        rs = goFC.Execute(vSQL, 0)
        Do Until rs.EOF
            lsMsg = ""
            lsMsg = lsMsg & rs("TypeNo") & vbTab ' 項目類別代碼
            lsMsg = lsMsg & rs("ItemName") & vbTab ' 項目名稱
            lsMsg = lsMsg & rs("Price1") & vbTab
            lsMsg = lsMsg & rs("Price2") & vbTab
            lsMsg = lsMsg & rs("Price3") & vbTab
            lsMsg = lsMsg & rs("ItemCode") & vbTab ' 項目編碼
            lsMsg = lsMsg & rs("RNo") & vbTab ' 資料庫記錄編號（RecordNo）
            liFoundRow = liFoundRow + 1
            Me.fgMenuItem.AddItem(lsMsg, liFoundRow)
            rs.MoveNext()
        Loop
        ' Rows below moved down, so their stored header row indexes past pvRow move with them.
        Dim j As Integer
        ' Example: with pvRow 10 and three rows inserted, liFoundRow is 13, so an item whose
        ' header index was 20 now stores 23. Indices at or below 10 stay as they are, because
        ' those headers did not move.
        For j = liFoundRow + 1 To Me.fgMenuItem.Rows - 1
            If ValFS(Me.fgMenuItem.RowData(j)) > pvRow Then
                Me.fgMenuItem.RowData(j) = CStr(ValFS(Me.fgMenuItem.RowData(j)) + liFoundRow - pvRow)
            End If
        Next

Err_Exit:
        On Error Resume Next
        Exit Sub
Err_Renamed:
        ErrorProc("fmAP111_DispS2Item") : Resume Err_Exit
    End Sub
End Class

' One test a job of fmAP111, each through the form as the program opens it.
' After seed.sql, fgMenuItem holds: 1 飯類, 2 雞腿飯, 3 排骨飯, 4 麵類, 5 牛肉麵, 6 附餐, 7 紅茶; fgMatList
' (by name): 1 肉類, 2 Beef, 3 Chicken, 4 Old, 5 蔬菜, 6 Cabbage.
Public Class JobTests
    Inherits FormTest

    ''' <summary>
    ''' Gives one string per item: each matusage row as matname:uqty1/uqty2/uqty3, comma-joined in
    ''' name order, so one assertion can check a whole item; the tests expect an item with no rows
    ''' to come back as an empty string.
    ''' </summary>
    Private Function Usage(item As String) As String
        Return Scalar("select string_agg(matname || ':' || uqty1 || '/' || uqty2 || '/' || uqty3, ',' order by matname)" & _
            " from matusage where itemname = '" & item & "'")
    End Function

    ''' <summary>
    ''' The 8 rows are row 0 plus the seven rows listed at the top, and the checks below start at
    ''' row 1.
    ''' </summary>
    <Fact>
    Public Sub Start_FillsTreesListsAndStatus()
        ' A header per type with items (空類 has none), items under it, all shut; NULL columns load.
        Assert.Equal(8, f.fgMenuItem.Rows)
        ' Type header rows (subtotals) hold their name in column 0 and item rows in column 1, so
        ' the column is chosen per row.
        Assert.Equal({"飯類", "雞腿飯", "排骨飯", "麵類", "牛肉麵", "附餐", "紅茶"}, _
            Enumerable.Range(1, 7).Select(Function(r) If(f.fgMenuItem.IsSubtotal(r), f.fgMenuItem(r, 0), f.fgMenuItem(r, 1))).ToArray())
        ' Row 1 is the 飯類 header, and row 2 is its first item, hidden while the header is shut.
        Assert.True(f.fgMenuItem.IsCollapsed(1))
        Assert.False(f.fgMenuItem.RowIsVisible(2))
        ' Rows 1 and 5 are the material headers, whose text is in column 0; material rows carry
        ' the name in column 2.
        Assert.Equal({"肉類", "Beef", "Chicken", "Old", "蔬菜", "Cabbage"}, _
            Enumerable.Range(1, 6).Select(Function(r) f.fgMatList(r, If(r = 1 Or r = 5, 0, 2))).ToArray())
        ' The report list leaves out materials whose Remark starts with XX.
        Assert.Equal(4, f.fgMat.Rows)
        Assert.Equal("M01", f.fgMat(1, 1))
        ' The default period runs from the first of this month to yesterday: on the 10th of a
        ' month that is the 1st to the 9th.
        Assert.Equal(Format(DateSerial(Year(Now), Month(Now), 1), "yyyy/MM/dd"), f.txtDateB.Text)
        Assert.Equal(Format(Now.AddDays(-1), "yyyy/MM/dd"), f.txtDateE.Text)
        Assert.Equal(Environment.UserName, f.lblMode.Text)
        Assert.Equal("U.211227", f.lblMsg.Text)
        ' The same version text is also written to the log file, after the executable's name.
        Assert.Contains(App.EXEName & ": U.211227", IO.File.ReadAllText(gLOGFile))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub HeaderClick_TogglesBothTrees()
        ' Each header click toggles its group, and a second click shuts it again.
        ClickRow(f.fgMenuItem, 1)
        Assert.False(f.fgMenuItem.IsCollapsed(1))
        Assert.True(f.fgMenuItem.RowIsVisible(2))
        ClickRow(f.fgMenuItem, 1)
        Assert.True(f.fgMenuItem.IsCollapsed(1))
        ' Opening header 5 leaves header 1 shut, so a click touches only its own group.
        ClickRow(f.fgMatList, 5)
        Assert.False(f.fgMatList.IsCollapsed(5))
        Assert.True(f.fgMatList.IsCollapsed(1))
    End Sub

    <Fact>
    Public Sub SelectItem_ShowsUsageUnderPriceCaptions()
        ' Setting Row alone, with no click, loads the item into the text boxes and the usage grid:
        ' row 0 plus one Chicken row.
        f.fgMenuItem.Row = 2
        Assert.Equal("雞腿飯", f.txtItemName.Text)
        Assert.Equal("A01", f.txtItemCode.Text)
        Assert.Equal(2, f.fgMatUsage.Rows)
        Assert.Equal({"Chicken", "0.2", "0.3"}, {f.fgMatUsage(1, 0), f.fgMatUsage(1, 1), f.fgMatUsage(1, 2)})
        ' Row 0 of the quantity columns shows the item's price-level captions.
        Assert.Equal({"大碗", "中碗"}, {f.fgMatUsage(0, 1), f.fgMatUsage(0, 2)})
        ' Price3 is 0.01, so level 3 is hidden.
        Assert.Equal({False, False, True}, {f.fgMatUsage.ColHidden(1), f.fgMatUsage.ColHidden(2), f.fgMatUsage.ColHidden(3)})
        ' 麵類 has empty captions for levels 2 and 3, which hides them.
        f.fgMenuItem.Row = 5
        ' 牛肉麵 takes the captions of its header 麵類, and with no usage rows only row 0 is left.
        Assert.Equal("單點", f.fgMatUsage(0, 1))
        Assert.Equal({False, True, True}, {f.fgMatUsage.ColHidden(1), f.fgMatUsage.ColHidden(2), f.fgMatUsage.ColHidden(3)})
        Assert.Equal(1, f.fgMatUsage.Rows)
        ' A header row gives the generic headings and no item.
        f.fgMenuItem.Row = 4
        ' Row 4 is the 麵類 header, so no level is hidden and the name box is empty.
        Assert.Equal({"用量1", "用量2", "用量3"}, {f.fgMatUsage(0, 1), f.fgMatUsage(0, 2), f.fgMatUsage(0, 3)})
        Assert.Equal("", f.txtItemName.Text)
        Assert.False(f.fgMatUsage.ColHidden(3))
    End Sub

    <Fact>
    Public Sub FindItem_ContinuesAndStartsOver()
        ' Enter in the text box searches like the button; it lands on 雞腿飯 at row 2, not the 飯類
        ' header at row 1, and opens the shut header.
        f.txtQryText.Text = "飯"
        Raise(f.txtQryText, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal(2, f.fgMenuItem.Row)
        Assert.False(f.fgMenuItem.IsCollapsed(1))
        Assert.True(f.fgMenuItem.RowIsVisible(2))
        f.cmdQryItem.PerformClick()
        ' The next press goes on below the current row to 排骨飯.
        Assert.Equal(3, f.fgMenuItem.Row)
        ' No further match: the next press starts from the top again.
        f.cmdQryItem.PerformClick()
        Assert.Equal(3, f.fgMenuItem.Row)
        f.cmdQryItem.PerformClick()
        Assert.Equal(2, f.fgMenuItem.Row)
        ' 牛肉麵 is found under the shut 麵類 header, and that header is opened.
        f.txtQryText.Text = "麵"
        f.cmdQryItem.PerformClick()
        Assert.Equal(5, f.fgMenuItem.Row)
        Assert.False(f.fgMenuItem.IsCollapsed(4))
    End Sub

    <Fact>
    Public Sub AddMaterial_SavesOnceWithZeroQuantities()
        ' 排骨飯 already uses Beef; row 3 of the material list is Chicken.
        f.fgMenuItem.Row = 3
        f.fgMatList.Row = 3
        f.cmdAddMatUsage.PerformClick()
        ' The second press adds nothing, so Chicken is saved only once.
        f.cmdAddMatUsage.PerformClick()
        ' A header row of the material tree adds nothing.
        f.fgMatList.Row = 5
        f.cmdAddMatUsage.PerformClick()
        ' Beef keeps its seeded quantities, and the new Chicken row has zero in all three levels.
        Assert.Equal("Beef:1/0.8/0,Chicken:0/0/0", Usage("排骨飯"))
        Assert.Equal(3, f.fgMatUsage.Rows)
        ' The added row is appended after Beef, at row 2.
        Assert.Equal("Chicken", f.fgMatUsage(2, 0))
        ' A header row of the menu tree is no item.
        f.fgMenuItem.Row = 1
        f.fgMatList.Row = 2
        f.cmdAddMatUsage.PerformClick()
        ' With a header selected in the menu tree, no record is written under an empty item name.
        Assert.Equal("0", Scalar("select count(*) from matusage where itemname = ''"))
    End Sub

    <Fact>
    Public Sub EditUsage_SavesNumbersAndRefusesTheRest()
        f.fgMenuItem.Row = 2
        ' EditCell returning True means the edit was allowed, and the value is saved at once.
        Assert.True(EditCell(f.fgMatUsage, 1, 1, "0.5"))
        Assert.Equal("Chicken:0.5/0.3/0", Usage("雞腿飯"))
        ' Text that is not a number is let into the cell but put back to the old value, and
        ' nothing is saved.
        Assert.True(EditCell(f.fgMatUsage, 1, 2, "abc"))
        Assert.Equal("0.3", f.fgMatUsage(1, 2))
        Assert.Equal("Chicken:0.5/0.3/0", Usage("雞腿飯"))
        ' The material column refuses the edit, shows a message and keeps its text.
        Assert.False(EditCell(f.fgMatUsage, 1, 0, "Beef"))
        Assert.Equal("此欄位不可以編輯", f.lblMsg.Text)
        Assert.Equal("Chicken", f.fgMatUsage(1, 0))
    End Sub

    <Fact>
    Public Sub DeleteUsage_RemovesRowAndRecord()
        f.fgMenuItem.Row = 2
        f.fgMatUsage.Row = 1
        f.cmdDeletMatUsage.PerformClick()
        Assert.Equal(1, f.fgMatUsage.Rows)
        Assert.Equal("", Usage("雞腿飯"))
        ' 舊品 also uses Chicken and keeps its record, so the delete matches both item and material.
        Assert.Equal("Chicken:1/0/0", Usage("舊品"))
    End Sub

    <Fact>
    Public Sub CopyPaste_ReplacesTheOtherItemsUsage()
        ' Copy writes a text file named after the POS id, and paste deletes it.
        Dim lsFile As String = App.Path & "\MatUsage_" & gPOSID & ".txt"
        f.fgMenuItem.Row = 3
        f.cmdCopy.PerformClick()
        Assert.True(FileExists(lsFile))
        f.fgMenuItem.Row = 2
        f.cmdPaste.PerformClick()
        ' Paste replaces 雞腿飯's Chicken row with the copied Beef row.
        Assert.Equal("Beef:1/0.8/0", Usage("雞腿飯"))
        Assert.False(FileExists(lsFile))
        ' The grid shows the pasted rows under this item's captions, and they can be edited.
        Assert.Equal({"Beef", "大碗"}, {f.fgMatUsage(1, 0), f.fgMatUsage(0, 1)})
        ' Level 3 stays hidden under 雞腿飯's own captions.
        Assert.True(f.fgMatUsage.ColHidden(3))
        Assert.True(EditCell(f.fgMatUsage, 1, 1, "2"))
        Assert.Equal("Beef:2/0.8/0", Usage("雞腿飯"))
        ' Editing the pasted row changes only the target item; the source keeps 1.
        Assert.Equal("Beef:1/0.8/0", Usage("排骨飯"))
        ' A row that fails to save is dropped from the grid; the rows after it are still saved.
        f.fgMatList.Row = 3
        f.cmdAddMatUsage.PerformClick()
        f.cmdCopy.PerformClick()
        ' NOT VALID skips checking existing rows, because the 排骨飯/Beef row already there would
        ' otherwise stop the constraint being added; only the insert during paste then fails.
        Exec("alter table matusage add constraint paste_fails check (itemname <> '排骨飯' or matname <> 'Beef') not valid")
        Try
            f.fgMenuItem.Row = 3
            f.cmdPaste.PerformClick()
        Finally
            ' The constraint is dropped in Finally even if the paste throws.
            Exec("alter table matusage drop constraint paste_fails")
        End Try
        ' The old rows were cleared before the failed Beef insert, and Chicken after it was still
        ' saved.
        Assert.Equal("Chicken:0/0/0", Usage("排骨飯"))
        Assert.Equal({2, "Chicken"}, {f.fgMatUsage.Rows, f.fgMatUsage(1, 0)})
        Assert.Equal({"新增用料檔錯誤:排骨飯/Beef"}, Messages)
    End Sub

    <Fact>
    Public Sub ShowAddOns_InsertsThemBelowTheItem()
        f.fgMenuItem.Row = 3
        f.cmdShowS2.PerformClick()
        ' 排骨飯 inserts no rows here.
        Assert.Equal(8, f.fgMenuItem.Rows)
        f.fgMenuItem.Row = 2
        f.cmdShowS2.PerformClick()
        Assert.Equal(9, f.fgMenuItem.Rows)
        ' On 雞腿飯, 紅茶 is inserted at row 3 with its code C01 in column 5, pushing 排骨飯 to row 4.
        Assert.Equal({"紅茶", "C01"}, {f.fgMenuItem(3, 1), f.fgMenuItem(3, 5)})
        Assert.Equal("排骨飯", f.fgMenuItem(4, 1))
        ' Items below still take their headings from their own type row, now one row lower.
        f.fgMenuItem.Row = 6
        ' 牛肉麵 moved from row 5 to row 6.
        Assert.Equal({"牛肉麵", "單點"}, {f.txtItemName.Text, f.fgMatUsage(0, 1)})
    End Sub

    <Fact>
    Public Sub Options_AreRememberedForTheNextStart()
        f.TabPage.SelectedTab = f.pag2
        f.chkNoItemCode.Checked = True
        f.chkMatOrderByName.Checked = False
        ' Hiding item codes hides column 5 of the tree as well as the code box.
        Assert.True(f.fgMenuItem.ColHidden(5))
        Assert.False(f.txtItemCode.Visible)
        f.Dispose()
        ' The form is disposed and opened again, so the checked options must be read back from
        ' where they were stored.
        f = OpenForm()
        Assert.True(f.chkNoItemCode.Checked)
        Assert.True(f.fgMenuItem.ColHidden(5))
        ' Ordered by number: M01 Chicken, M02 Beef, M04 Old.
        Assert.Equal({"Chicken", "Beef", "Old"}, {f.fgMatList(2, 2), f.fgMatList(3, 2), f.fgMatList(4, 2)})
        f.chkNoItemCode.Checked = False
        Assert.False(f.fgMenuItem.ColHidden(5))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub ClearInvalid_AsksThenDeletesAndCounts()
        f.TabPage.SelectedTab = f.pag2
        ' Answer is set before the click so that it handles the frmSure dialog the click opens.
        Answer(Of frmSure)(Sub(d) d.cmdNo.PerformClick())
        f.cmdClear.PerformClick()
        ' Answering No leaves all three records.
        Assert.Equal("3", Scalar("select count(*) from matusage"))
        Assert.Empty(Messages)
        Answer(Of frmSure)(Sub(d) d.cmdYes.PerformClick())
        f.cmdClear.PerformClick()
        Assert.Equal("", Usage("舊品"))
        ' The one record removed belongs to 舊品, which is not among the menu tree rows; the message
        ' gives the count 1.
        Assert.Equal("2", Scalar("select count(*) from matusage"))
        Assert.Equal({"己清除資料筆數:1"}, Messages)
    End Sub

    <Fact>
    Public Sub ReportSettings_MonthsPickersAndOptions()
        f.TabPage.SelectedTab = f.pag3
        f.txtDateB.Text = "2016/08/19"
        ' The previous-month button works from DateB: 2016/08/19 gives July 1 to July 31.
        f.imgPrevB.PerformClick()
        Assert.Equal({"2016/07/01", "2016/07/31"}, {f.txtDateB.Text, f.txtDateE.Text})
        f.txtDateB.Text = "2016/08/19"
        f.imgNextB.PerformClick()
        ' The next-month button ends on the month's own last day, the 30th for September.
        Assert.Equal({"2016/09/01", "2016/09/30"}, {f.txtDateB.Text, f.txtDateE.Text})
        Answer(Of frmDate)(Sub(d)
                               d.dtpDate.Value = New Date(2016, 8, 5)
                               d.cmdOK.PerformClick()
                           End Sub)
        ' Double-clicking the end date opens the frmDate picker answered above.
        Raise(f.txtDateE, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("2016/08/05", f.txtDateE.Text)
        Answer(Of frmCombo)(Sub(d)
                                d.lstCode.SelectedItem = "蔬菜"
                                d.cmdOK.PerformClick()
                            End Sub)
        Raise(f.txtMatType, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("蔬菜", f.txtMatType.Text)
        Answer(Of frmCombo)(Sub(d) d.cmdCancel.PerformClick())
        Raise(f.txtMatType, "OnDoubleClick", EventArgs.Empty)
        ' Cancel clears the material type rather than keeping 蔬菜.
        Assert.Equal("", f.txtMatType.Text)
        f.chkPrintDetail.Checked = True
        f.Dispose()
        f = OpenForm()
        Assert.True(f.chkPrintDetail.Checked)
        ' Only the detail option was checked, so only it comes back checked.
        Assert.False(f.chkPrintSelected.Checked)
    End Sub

    <Fact>
    Public Sub UsageReport_ShowsDetailAndTotalThenSavesCsv()
        Dim lsCsv As String = App.Path & "\..\DAT\用料分析統計表.CSV"
        IO.Directory.CreateDirectory(IO.Path.Combine(App.Path, "..", "DAT"))
        ' The old CSV is deleted first, so the later FileExists shows this run wrote it.
        IO.File.Delete(lsCsv)
        f.TabPage.SelectedTab = f.pag3
        f.chkPrintDetail.Checked = True
        f.txtDateB.Text = "2016/08/01" : f.txtDateE.Text = "2016/08/31"
        Dim lines As New List(Of String)
        Answer(Of frmPrint)(Sub(d)
                                For r As Integer = 1 To d.fgPrint.Rows - 1
                                    ' Each preview row is read across all columns as one #-joined
                                    ' string, with trailing # trimmed so empty end cells do not
                                    ' count.
                                    lines.Add(d.fgPrint.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, r, 0, r, d.fgPrint.Cols - 1).TrimEnd("#"c))
                                Next
                                d.cmdClose.PerformClick()
                            End Sub)
        f.cmdPrint.PerformClick()
        ' 10 sold at level 1 using 0.2 and 4 at level 2 using 0.3: 2 + 1.2 = 3.2.
        Assert.Equal({"價別用料統計表", "統計期間: 2016/08/01 至 2016/08/31", "   主料#  菜  式#銷售/用量#(價別2)#(價別3)#合計  ", _
                      "Chicken#雞腿飯(用量:0.2/0.3)#10/2#4/1.2##  3.2", "            [M01] Chicken# Chicken合計用量: 3.2支"}, lines)
        Assert.True(FileExists(lsCsv))
        Assert.Contains("Chicken合計用量: 3.2支", IO.File.ReadAllText(lsCsv))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub LogAndErrorFiles_OpenOrSayMissing_AndErrorsAreRecorded()
        Raise(f.lblDate, "OnDoubleClick", EventArgs.Empty)
        ' The viewer is found by its title, the log file path, and its first control holds the
        ' file text.
        Dim viewer As Form = Application.OpenForms.Cast(Of Form)().First(Function(x) x.Text = gLOGFile)
        Assert.Contains("U.211227", viewer.Controls(0).Text)
        viewer.Close()
        ' With the error file deleted, double-clicking the mode label reports it as missing.
        IO.File.Delete(gERRFile)
        Raise(f.lblMode, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("沒找到檔案:" & gERRFile, f.lblMsg.Text)
        ' A date the report cannot read goes through ErrorProc: a message and a line in the file.
        f.TabPage.SelectedTab = f.pag3
        ' Month 13 cannot be read as a date, so the report fails.
        f.txtDateB.Text = "2016/13/45"
        f.cmdPrint.PerformClick()
        ' One message names the handler, and the same name is written to the error file.
        Assert.Single(Messages)
        Assert.StartsWith("cmdPrint_Click", Messages(0))
        Assert.Contains("cmdPrint_Click", IO.File.ReadAllText(gERRFile))
    End Sub

    <Fact>
    Public Sub ProgramIdLabel_ShowsDatesWithoutError()
        Dim exe As String = IO.Path.Combine(App.Path, App.EXEName & ".exe")
        ' UpdateDate is the executable's last write time in this format.
        Assert.Equal(Format(IO.File.GetLastWriteTime(exe), "yyyy-MM-dd HH:mm:ss"), App.UpdateDate)
        Raise(f.lblProgID, "OnClick", EventArgs.Empty)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub Executable_OpensItsWindowAndExitButtonEndsIt()
        ' 結束 sits where it does on this test's own form, which has the same layout; that form is
        ' hidden so that the click reaches the program's window.
        Dim pt As Point = f.PointToClient(f.cmdExit.PointToScreen(New Point(10, 10)))
        f.Hide()
        Application.DoEvents()
        ' The program runs as its own process under mono, separate from this test's form.
        Dim p As Process = Process.Start(New ProcessStartInfo("mono", IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AP111.exe")) With {.UseShellExecute = False})
        Try
            ' --sync waits until a visible window whose title starts with "AP111 " appears, and
            ' the first id printed is used.
            Dim wid As String = Xdotool("search --sync --onlyvisible --name ""^AP111 """)
            ' The click goes to the same client point on the program's window that 結束 has on the
            ' hidden form.
            Xdotool("mousemove --window " & wid & " " & pt.X & " " & pt.Y & " click 1")
            ' The program must exit within 20 seconds with code 0.
            Assert.True(p.WaitForExit(20000))
            Assert.Equal(0, p.ExitCode)
        Finally
            ' A process still running is killed so the test leaves nothing behind.
            If Not p.HasExited Then p.Kill()
        End Try
    End Sub

    Private Shared Function Xdotool(args As String) As String
        ' timeout caps each xdotool call at 30 seconds, and only the first line of output is
        ' returned.
        Dim x As Process = Process.Start(New ProcessStartInfo("timeout", "30 xdotool " & args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim lsOut As String = x.StandardOutput.ReadLine()
        x.WaitForExit()
        Return lsOut
    End Function

    <Fact>
    Public Sub PickHelper_OpensBottomRightAndEscapeHides()
        Using pick As New frmPickF1
            pick.Show()
            Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
            Assert.Equal("選取項目輔助視窗", pick.Text)
            ' The helper opens flush with the bottom-right corner of the primary screen's working
            ' area.
            Assert.Equal(New Point(area.Right - pick.Width, area.Bottom - pick.Height), pick.Location)
            ' Escape hides the helper window, and Using disposes it afterwards.
            Raise(pick, "OnKeyDown", New KeyEventArgs(Keys.Escape))
            Assert.False(pick.Visible)
        End Using
    End Sub
End Class

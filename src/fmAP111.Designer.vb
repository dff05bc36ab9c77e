<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fmAP111
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fmAP111))
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.lblMode = New System.Windows.Forms.Label()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblProgID = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.TabPage = New C1.Win.C1Command.C1DockingTab()
        Me.pag1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.txtItemCode = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.fgMatList = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.txtItemName = New System.Windows.Forms.TextBox()
        Me.cmdDeletMatUsage = New System.Windows.Forms.Button()
        Me.cmdCalUQty = New System.Windows.Forms.Button()
        Me.cmdPaste = New System.Windows.Forms.Button()
        Me.cmdCopy = New System.Windows.Forms.Button()
        Me.cmdAddMatUsage = New System.Windows.Forms.Button()
        Me.cmdQryItem = New System.Windows.Forms.Button()
        Me.txtQryText = New System.Windows.Forms.TextBox()
        Me.lbl01 = New System.Windows.Forms.Label()
        Me.fgMatUsage = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.fgMenuItem = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.pag2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.chkNoItemCode = New System.Windows.Forms.CheckBox()
        Me.cmdImportCSV = New System.Windows.Forms.Button()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.cmdSetting = New System.Windows.Forms.Button()
        Me.lbl08 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.lbl09 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.lbl07 = New System.Windows.Forms.Label()
        Me.chkMatOrderByName = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtUQty1 = New System.Windows.Forms.TextBox()
        Me.txtUQty0 = New System.Windows.Forms.TextBox()
        Me.lbl04 = New System.Windows.Forms.Label()
        Me.lbl03 = New System.Windows.Forms.Label()
        Me.lbl02 = New System.Windows.Forms.Label()
        Me.pag3 = New C1.Win.C1Command.C1DockingTabPage()
        Me.pnl03 = New System.Windows.Forms.Panel()
        Me.chkPrintSelected = New System.Windows.Forms.CheckBox()
        Me.chkPrintDetail = New System.Windows.Forms.CheckBox()
        Me.chkNoQty0 = New System.Windows.Forms.CheckBox()
        Me.fgMat = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.fgList = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.txtMatType = New System.Windows.Forms.TextBox()
        Me.lbl12 = New System.Windows.Forms.Label()
        Me.imgNextB = New System.Windows.Forms.Button()
        Me.imgPrevB = New System.Windows.Forms.Button()
        Me.txtDateE = New System.Windows.Forms.TextBox()
        Me.txtDateB = New System.Windows.Forms.TextBox()
        Me.lbl11 = New System.Windows.Forms.Label()
        Me.lbl10 = New System.Windows.Forms.Label()
        Me.C1SizerLight1 = New C1.Win.C1Sizer.C1SizerLight(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cmdShowS2 = New System.Windows.Forms.Button()
        Me.pnlBottom.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        CType(Me.TabPage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage.SuspendLayout()
        Me.pag1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.fgMatList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgMatUsage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgMenuItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pag2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pag3.SuspendLayout()
        Me.pnl03.SuspendLayout()
        CType(Me.fgMat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1SizerLight1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.pnlBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBottom.Controls.Add(Me.lblMsg)
        Me.pnlBottom.Controls.Add(Me.lblMode)
        Me.pnlBottom.Controls.Add(Me.cmdExit)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 529)
        Me.pnlBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(792, 41)
        Me.pnlBottom.TabIndex = 1
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMsg.Font = New System.Drawing.Font("新細明體", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMsg.Location = New System.Drawing.Point(200, 3)
        Me.lblMsg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(400, 35)
        Me.lblMsg.TabIndex = 12
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMode
        '
        Me.lblMode.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblMode.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMode.Location = New System.Drawing.Point(9, 9)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(146, 26)
        Me.lblMode.TabIndex = 11
        Me.lblMode.Text = "lblMode"
        Me.lblMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(680, 1)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(108, 35)
        Me.cmdExit.TabIndex = 10
        Me.cmdExit.Text = "結束"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.pnlTop.Controls.Add(Me.lblDate)
        Me.pnlTop.Controls.Add(Me.lblProgID)
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(792, 40)
        Me.pnlTop.TabIndex = 2
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblDate.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(643, 6)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(146, 26)
        Me.lblDate.TabIndex = 2
        Me.lblDate.Text = "2014-09-11"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgID
        '
        Me.lblProgID.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblProgID.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgID.Location = New System.Drawing.Point(12, 9)
        Me.lblProgID.Name = "lblProgID"
        Me.lblProgID.Size = New System.Drawing.Size(110, 26)
        Me.lblProgID.TabIndex = 1
        Me.lblProgID.Text = "AP111"
        Me.lblProgID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitle.Font = New System.Drawing.Font("新細明體", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitle.Location = New System.Drawing.Point(250, 2)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(300, 35)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "用料管理作業(BOM)"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlMain.Controls.Add(Me.TabPage)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 40)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(792, 530)
        Me.pnlMain.TabIndex = 3
        '
        'TabPage
        '
        Me.TabPage.Controls.Add(Me.pag1)
        Me.TabPage.Controls.Add(Me.pag2)
        Me.TabPage.Controls.Add(Me.pag3)
        Me.TabPage.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage.ItemSize = New System.Drawing.Size(120, 36)
        Me.TabPage.Location = New System.Drawing.Point(1, -1)
        Me.TabPage.Name = "TabPage"
        Me.TabPage.Size = New System.Drawing.Size(793, 504)
        Me.TabPage.TabIndex = 3
        Me.TabPage.TabsSpacing = 1
        Me.TabPage.TabStyle = CType(4, C1.Win.C1Command.TabStyleEnum)
        Me.TabPage.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'pag1
        '
        Me.pag1.CaptionText = "TabPage1"
        Me.pag1.Controls.Add(Me.cmdShowS2)
        Me.pag1.Controls.Add(Me.txtItemCode)
        Me.pag1.Controls.Add(Me.GroupBox1)
        Me.pag1.Controls.Add(Me.txtItemName)
        Me.pag1.Controls.Add(Me.cmdDeletMatUsage)
        Me.pag1.Controls.Add(Me.cmdCalUQty)
        Me.pag1.Controls.Add(Me.cmdPaste)
        Me.pag1.Controls.Add(Me.cmdCopy)
        Me.pag1.Controls.Add(Me.cmdAddMatUsage)
        Me.pag1.Controls.Add(Me.cmdQryItem)
        Me.pag1.Controls.Add(Me.txtQryText)
        Me.pag1.Controls.Add(Me.lbl01)
        Me.pag1.Controls.Add(Me.fgMatUsage)
        Me.pag1.Controls.Add(Me.fgMenuItem)
        Me.pag1.Location = New System.Drawing.Point(1, 39)
        Me.pag1.Name = "pag1"
        Me.pag1.Size = New System.Drawing.Size(791, 464)
        Me.pag1.TabIndex = 0
        Me.pag1.Text = "BOM設定"
        '
        'txtItemCode
        '
        Me.txtItemCode.BackColor = System.Drawing.Color.White
        Me.txtItemCode.Font = New System.Drawing.Font("Tahoma", 12.25!)
        Me.txtItemCode.Location = New System.Drawing.Point(366, 256)
        Me.txtItemCode.Name = "txtItemCode"
        Me.txtItemCode.ReadOnly = True
        Me.txtItemCode.Size = New System.Drawing.Size(65, 27)
        Me.txtItemCode.TabIndex = 35
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.fgMatList)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 11.25!)
        Me.GroupBox1.Location = New System.Drawing.Point(360, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(422, 246)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "選擇物料"
        '
        'fgMatList
        '
        Me.fgMatList.ColumnInfo = "10,0,0,0,0,125,Columns:"
        Me.fgMatList.ExtendLastCol = True
        Me.fgMatList.FixedCols = 0
        Me.fgMatList.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.fgMatList.Location = New System.Drawing.Point(6, 25)
        Me.fgMatList.Name = "fgMatList"
        Me.fgMatList.NodeClosedPicture = Nothing
        Me.fgMatList.NodeOpenPicture = Nothing
        Me.fgMatList.OutlineCol = -1
        Me.fgMatList.RowHeightMin = 30
        Me.fgMatList.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionByRow
        Me.fgMatList.Size = New System.Drawing.Size(413, 215)
        Me.fgMatList.StyleInfo = resources.GetString("fgMatList.StyleInfo")
        Me.fgMatList.TabIndex = 22
        Me.fgMatList.TreeColor = System.Drawing.Color.DarkGray
        Me.fgMatList.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
        '
        'txtItemName
        '
        Me.txtItemName.BackColor = System.Drawing.Color.White
        Me.txtItemName.Font = New System.Drawing.Font("Tahoma", 12.25!)
        Me.txtItemName.Location = New System.Drawing.Point(432, 256)
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.ReadOnly = True
        Me.txtItemName.Size = New System.Drawing.Size(137, 27)
        Me.txtItemName.TabIndex = 34
        '
        'cmdDeletMatUsage
        '
        Me.cmdDeletMatUsage.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdDeletMatUsage.Font = New System.Drawing.Font("Tahoma", 11.25!)
        Me.cmdDeletMatUsage.Location = New System.Drawing.Point(701, 387)
        Me.cmdDeletMatUsage.Name = "cmdDeletMatUsage"
        Me.cmdDeletMatUsage.Size = New System.Drawing.Size(78, 38)
        Me.cmdDeletMatUsage.TabIndex = 33
        Me.cmdDeletMatUsage.Text = "刪除用料"
        Me.cmdDeletMatUsage.UseVisualStyleBackColor = False
        '
        'cmdCalUQty
        '
        Me.cmdCalUQty.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdCalUQty.Font = New System.Drawing.Font("Tahoma", 11.25!)
        Me.cmdCalUQty.Location = New System.Drawing.Point(700, 344)
        Me.cmdCalUQty.Name = "cmdCalUQty"
        Me.cmdCalUQty.Size = New System.Drawing.Size(78, 38)
        Me.cmdCalUQty.TabIndex = 32
        Me.cmdCalUQty.Text = "自動計算"
        Me.cmdCalUQty.UseVisualStyleBackColor = False
        Me.cmdCalUQty.Visible = False
        '
        'cmdPaste
        '
        Me.cmdPaste.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdPaste.Font = New System.Drawing.Font("Tahoma", 11.25!)
        Me.cmdPaste.Location = New System.Drawing.Point(730, 252)
        Me.cmdPaste.Name = "cmdPaste"
        Me.cmdPaste.Size = New System.Drawing.Size(53, 33)
        Me.cmdPaste.TabIndex = 31
        Me.cmdPaste.Text = "貼上"
        Me.cmdPaste.UseVisualStyleBackColor = False
        '
        'cmdCopy
        '
        Me.cmdCopy.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdCopy.Font = New System.Drawing.Font("Tahoma", 11.25!)
        Me.cmdCopy.Location = New System.Drawing.Point(678, 252)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(53, 33)
        Me.cmdCopy.TabIndex = 30
        Me.cmdCopy.Text = "複製"
        Me.cmdCopy.UseVisualStyleBackColor = False
        '
        'cmdAddMatUsage
        '
        Me.cmdAddMatUsage.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.cmdAddMatUsage.Font = New System.Drawing.Font("Tahoma", 11.25!)
        Me.cmdAddMatUsage.Location = New System.Drawing.Point(571, 252)
        Me.cmdAddMatUsage.Name = "cmdAddMatUsage"
        Me.cmdAddMatUsage.Size = New System.Drawing.Size(105, 34)
        Me.cmdAddMatUsage.TabIndex = 29
        Me.cmdAddMatUsage.Text = " 加入 用料表"
        Me.cmdAddMatUsage.UseVisualStyleBackColor = False
        '
        'cmdQryItem
        '
        Me.cmdQryItem.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdQryItem.Font = New System.Drawing.Font("Tahoma", 11.25!)
        Me.cmdQryItem.Location = New System.Drawing.Point(294, 402)
        Me.cmdQryItem.Name = "cmdQryItem"
        Me.cmdQryItem.Size = New System.Drawing.Size(59, 29)
        Me.cmdQryItem.TabIndex = 27
        Me.cmdQryItem.Text = "查詢"
        Me.cmdQryItem.UseVisualStyleBackColor = False
        '
        'txtQryText
        '
        Me.txtQryText.Font = New System.Drawing.Font("Tahoma", 12.25!)
        Me.txtQryText.Location = New System.Drawing.Point(164, 413)
        Me.txtQryText.Name = "txtQryText"
        Me.txtQryText.Size = New System.Drawing.Size(124, 27)
        Me.txtQryText.TabIndex = 26
        '
        'lbl01
        '
        Me.lbl01.AutoSize = True
        Me.lbl01.BackColor = System.Drawing.SystemColors.Control
        Me.lbl01.Font = New System.Drawing.Font("Tahoma", 12.25!)
        Me.lbl01.Location = New System.Drawing.Point(107, 415)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(78, 21)
        Me.lbl01.TabIndex = 25
        Me.lbl01.Text = "查詢條件"
        '
        'fgMatUsage
        '
        Me.fgMatUsage.ColumnInfo = "10,0,0,0,0,130,Columns:"
        Me.fgMatUsage.FixedCols = 0
        Me.fgMatUsage.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.fgMatUsage.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.fgMatUsage.Location = New System.Drawing.Point(363, 289)
        Me.fgMatUsage.Name = "fgMatUsage"
        Me.fgMatUsage.NodeClosedPicture = Nothing
        Me.fgMatUsage.NodeOpenPicture = Nothing
        Me.fgMatUsage.OutlineCol = -1
        Me.fgMatUsage.RowHeightMin = 30
        Me.fgMatUsage.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionByRow
        Me.fgMatUsage.Size = New System.Drawing.Size(334, 143)
        Me.fgMatUsage.StyleInfo = resources.GetString("fgMatUsage.StyleInfo")
        Me.fgMatUsage.TabIndex = 24
        Me.fgMatUsage.TreeColor = System.Drawing.Color.DarkGray
        Me.fgMatUsage.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
        '
        'fgMenuItem
        '
        Me.fgMenuItem.ColumnInfo = "10,0,0,0,0,130,Columns:"
        Me.fgMenuItem.ExtendLastCol = True
        Me.fgMenuItem.FixedCols = 0
        Me.fgMenuItem.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.fgMenuItem.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.fgMenuItem.Location = New System.Drawing.Point(1, 9)
        Me.fgMenuItem.Name = "fgMenuItem"
        Me.fgMenuItem.NodeClosedPicture = Nothing
        Me.fgMenuItem.NodeOpenPicture = Nothing
        Me.fgMenuItem.OutlineCol = -1
        Me.fgMenuItem.RowHeightMin = 30
        Me.fgMenuItem.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionByRow
        Me.fgMenuItem.Size = New System.Drawing.Size(353, 368)
        Me.fgMenuItem.StyleInfo = resources.GetString("fgMenuItem.StyleInfo")
        Me.fgMenuItem.TabIndex = 21
        Me.fgMenuItem.TreeColor = System.Drawing.Color.DarkGray
        Me.fgMenuItem.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
        '
        'pag2
        '
        Me.pag2.Controls.Add(Me.chkNoItemCode)
        Me.pag2.Controls.Add(Me.cmdImportCSV)
        Me.pag2.Controls.Add(Me.cmdClear)
        Me.pag2.Controls.Add(Me.cmdSetting)
        Me.pag2.Controls.Add(Me.lbl08)
        Me.pag2.Controls.Add(Me.TextBox3)
        Me.pag2.Controls.Add(Me.lbl09)
        Me.pag2.Controls.Add(Me.TextBox1)
        Me.pag2.Controls.Add(Me.lbl07)
        Me.pag2.Controls.Add(Me.chkMatOrderByName)
        Me.pag2.Controls.Add(Me.GroupBox2)
        Me.pag2.Controls.Add(Me.lbl02)
        Me.pag2.Location = New System.Drawing.Point(1, 39)
        Me.pag2.Name = "pag2"
        Me.pag2.Size = New System.Drawing.Size(791, 464)
        Me.pag2.TabIndex = 1
        Me.pag2.Text = "作業選項"
        '
        'chkNoItemCode
        '
        Me.chkNoItemCode.AutoSize = True
        Me.chkNoItemCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkNoItemCode.Location = New System.Drawing.Point(44, 186)
        Me.chkNoItemCode.Name = "chkNoItemCode"
        Me.chkNoItemCode.Size = New System.Drawing.Size(162, 27)
        Me.chkNoItemCode.TabIndex = 34
        Me.chkNoItemCode.Text = "不顯示項目代碼"
        Me.chkNoItemCode.UseVisualStyleBackColor = False
        '
        'cmdImportCSV
        '
        Me.cmdImportCSV.BackColor = System.Drawing.Color.Tan
        Me.cmdImportCSV.Font = New System.Drawing.Font("Tahoma", 10.25!)
        Me.cmdImportCSV.Location = New System.Drawing.Point(663, 386)
        Me.cmdImportCSV.Name = "cmdImportCSV"
        Me.cmdImportCSV.Size = New System.Drawing.Size(82, 43)
        Me.cmdImportCSV.TabIndex = 33
        Me.cmdImportCSV.Text = "檔案載入 (csv)"
        Me.cmdImportCSV.UseVisualStyleBackColor = False
        Me.cmdImportCSV.Visible = False
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdClear.Font = New System.Drawing.Font("Tahoma", 12.25!)
        Me.cmdClear.Location = New System.Drawing.Point(44, 377)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(232, 52)
        Me.cmdClear.TabIndex = 13
        Me.cmdClear.Text = "           清除 無效資料           (品項名稱被刪除的資料)"
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'cmdSetting
        '
        Me.cmdSetting.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdSetting.Font = New System.Drawing.Font("Tahoma", 11.25!)
        Me.cmdSetting.Location = New System.Drawing.Point(655, 68)
        Me.cmdSetting.Name = "cmdSetting"
        Me.cmdSetting.Size = New System.Drawing.Size(90, 73)
        Me.cmdSetting.TabIndex = 32
        Me.cmdSetting.Text = "設定"
        Me.cmdSetting.UseVisualStyleBackColor = False
        Me.cmdSetting.Visible = False
        '
        'lbl08
        '
        Me.lbl08.AutoSize = True
        Me.lbl08.BackColor = System.Drawing.SystemColors.Control
        Me.lbl08.Font = New System.Drawing.Font("Tahoma", 12.25!)
        Me.lbl08.Location = New System.Drawing.Point(279, 294)
        Me.lbl08.Name = "lbl08"
        Me.lbl08.Size = New System.Drawing.Size(160, 21)
        Me.lbl08.TabIndex = 31
        Me.lbl08.Text = "(物料代號前若干碼)"
        Me.lbl08.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Tahoma", 12.25!)
        Me.TextBox3.Location = New System.Drawing.Point(167, 336)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(169, 27)
        Me.TextBox3.TabIndex = 30
        Me.TextBox3.Visible = False
        '
        'lbl09
        '
        Me.lbl09.AutoSize = True
        Me.lbl09.BackColor = System.Drawing.SystemColors.Control
        Me.lbl09.Font = New System.Drawing.Font("Tahoma", 12.25!)
        Me.lbl09.Location = New System.Drawing.Point(16, 338)
        Me.lbl09.Name = "lbl09"
        Me.lbl09.Size = New System.Drawing.Size(146, 21)
        Me.lbl09.TabIndex = 29
        Me.lbl09.Text = "不顯示的菜式類別"
        Me.lbl09.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Tahoma", 12.25!)
        Me.TextBox1.Location = New System.Drawing.Point(168, 292)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(108, 27)
        Me.TextBox1.TabIndex = 28
        Me.TextBox1.Visible = False
        '
        'lbl07
        '
        Me.lbl07.AutoSize = True
        Me.lbl07.BackColor = System.Drawing.SystemColors.Control
        Me.lbl07.Font = New System.Drawing.Font("Tahoma", 12.25!)
        Me.lbl07.Location = New System.Drawing.Point(50, 294)
        Me.lbl07.Name = "lbl07"
        Me.lbl07.Size = New System.Drawing.Size(112, 21)
        Me.lbl07.TabIndex = 27
        Me.lbl07.Text = "不顯示的物料"
        Me.lbl07.Visible = False
        '
        'chkMatOrderByName
        '
        Me.chkMatOrderByName.AutoSize = True
        Me.chkMatOrderByName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkMatOrderByName.Location = New System.Drawing.Point(44, 235)
        Me.chkMatOrderByName.Name = "chkMatOrderByName"
        Me.chkMatOrderByName.Size = New System.Drawing.Size(200, 27)
        Me.chkMatOrderByName.TabIndex = 2
        Me.chkMatOrderByName.Text = "物料顯示依名稱排序"
        Me.chkMatOrderByName.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Aquamarine
        Me.GroupBox2.Controls.Add(Me.txtUQty1)
        Me.GroupBox2.Controls.Add(Me.txtUQty0)
        Me.GroupBox2.Controls.Add(Me.lbl04)
        Me.GroupBox2.Controls.Add(Me.lbl03)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 13.25!)
        Me.GroupBox2.Location = New System.Drawing.Point(304, 30)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(343, 144)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "標準用量自動轉換公式"
        Me.GroupBox2.Visible = False
        '
        'txtUQty1
        '
        Me.txtUQty1.Location = New System.Drawing.Point(205, 87)
        Me.txtUQty1.Name = "txtUQty1"
        Me.txtUQty1.Size = New System.Drawing.Size(92, 29)
        Me.txtUQty1.TabIndex = 5
        '
        'txtUQty0
        '
        Me.txtUQty0.Location = New System.Drawing.Point(205, 46)
        Me.txtUQty0.Name = "txtUQty0"
        Me.txtUQty0.Size = New System.Drawing.Size(92, 29)
        Me.txtUQty0.TabIndex = 4
        '
        'lbl04
        '
        Me.lbl04.AutoSize = True
        Me.lbl04.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl04.Location = New System.Drawing.Point(44, 88)
        Me.lbl04.Name = "lbl04"
        Me.lbl04.Size = New System.Drawing.Size(155, 23)
        Me.lbl04.TabIndex = 1
        Me.lbl04.Text = "用量3 = 用量1 X "
        '
        'lbl03
        '
        Me.lbl03.AutoSize = True
        Me.lbl03.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl03.Location = New System.Drawing.Point(44, 46)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(155, 23)
        Me.lbl03.TabIndex = 0
        Me.lbl03.Text = "用量2 = 用量1 X "
        '
        'lbl02
        '
        Me.lbl02.BackColor = System.Drawing.SystemColors.Control
        Me.lbl02.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl02.Location = New System.Drawing.Point(22, 32)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(193, 92)
        Me.lbl02.TabIndex = 0
        Me.lbl02.Text = "生產用料只需輸入用量1(其它欄位不用)"
        '
        'pag3
        '
        Me.pag3.Controls.Add(Me.pnl03)
        Me.pag3.Controls.Add(Me.fgMat)
        Me.pag3.Controls.Add(Me.fgList)
        Me.pag3.Controls.Add(Me.cmdPrint)
        Me.pag3.Controls.Add(Me.txtMatType)
        Me.pag3.Controls.Add(Me.lbl12)
        Me.pag3.Controls.Add(Me.imgNextB)
        Me.pag3.Controls.Add(Me.imgPrevB)
        Me.pag3.Controls.Add(Me.txtDateE)
        Me.pag3.Controls.Add(Me.txtDateB)
        Me.pag3.Controls.Add(Me.lbl11)
        Me.pag3.Controls.Add(Me.lbl10)
        Me.pag3.Location = New System.Drawing.Point(1, 39)
        Me.pag3.Name = "pag3"
        Me.pag3.Size = New System.Drawing.Size(791, 464)
        Me.pag3.TabIndex = 2
        Me.pag3.Text = "分析報表"
        '
        'pnl03
        '
        Me.pnl03.BackColor = System.Drawing.SystemColors.Control
        Me.pnl03.Controls.Add(Me.chkPrintSelected)
        Me.pnl03.Controls.Add(Me.chkPrintDetail)
        Me.pnl03.Controls.Add(Me.chkNoQty0)
        Me.pnl03.Location = New System.Drawing.Point(489, 148)
        Me.pnl03.Name = "pnl03"
        Me.pnl03.Size = New System.Drawing.Size(209, 131)
        Me.pnl03.TabIndex = 53
        '
        'chkPrintSelected
        '
        Me.chkPrintSelected.AutoSize = True
        Me.chkPrintSelected.BackColor = System.Drawing.SystemColors.Control
        Me.chkPrintSelected.Font = New System.Drawing.Font("Tahoma", 13.25!)
        Me.chkPrintSelected.Location = New System.Drawing.Point(12, 14)
        Me.chkPrintSelected.Name = "chkPrintSelected"
        Me.chkPrintSelected.Size = New System.Drawing.Size(137, 26)
        Me.chkPrintSelected.TabIndex = 52
        Me.chkPrintSelected.Text = "列印選取品項"
        Me.chkPrintSelected.UseVisualStyleBackColor = False
        '
        'chkPrintDetail
        '
        Me.chkPrintDetail.AutoSize = True
        Me.chkPrintDetail.BackColor = System.Drawing.SystemColors.Control
        Me.chkPrintDetail.Font = New System.Drawing.Font("Tahoma", 13.25!)
        Me.chkPrintDetail.Location = New System.Drawing.Point(12, 46)
        Me.chkPrintDetail.Name = "chkPrintDetail"
        Me.chkPrintDetail.Size = New System.Drawing.Size(155, 26)
        Me.chkPrintDetail.TabIndex = 47
        Me.chkPrintDetail.Text = "列印各品項明細"
        Me.chkPrintDetail.UseVisualStyleBackColor = False
        '
        'chkNoQty0
        '
        Me.chkNoQty0.AutoSize = True
        Me.chkNoQty0.BackColor = System.Drawing.SystemColors.Control
        Me.chkNoQty0.Font = New System.Drawing.Font("Tahoma", 13.25!)
        Me.chkNoQty0.Location = New System.Drawing.Point(12, 78)
        Me.chkNoQty0.Name = "chkNoQty0"
        Me.chkNoQty0.Size = New System.Drawing.Size(183, 26)
        Me.chkNoQty0.TabIndex = 48
        Me.chkNoQty0.Text = "期間用料為0不列印"
        Me.chkNoQty0.UseVisualStyleBackColor = False
        '
        'fgMat
        '
        Me.fgMat.ColumnInfo = "10,0,0,0,0,130,Columns:"
        Me.fgMat.ExtendLastCol = True
        Me.fgMat.FixedCols = 0
        Me.fgMat.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.fgMat.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.fgMat.Location = New System.Drawing.Point(50, 127)
        Me.fgMat.Name = "fgMat"
        Me.fgMat.NodeClosedPicture = Nothing
        Me.fgMat.NodeOpenPicture = Nothing
        Me.fgMat.OutlineCol = -1
        Me.fgMat.RowHeightMin = 30
        Me.fgMat.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionByRow
        Me.fgMat.Size = New System.Drawing.Size(385, 300)
        Me.fgMat.StyleInfo = resources.GetString("fgMat.StyleInfo")
        Me.fgMat.TabIndex = 51
        Me.fgMat.TreeColor = System.Drawing.Color.DarkGray
        Me.fgMat.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
        '
        'fgList
        '
        Me.fgList.ColumnInfo = "10,0,0,0,0,130,Columns:"
        Me.fgList.ExtendLastCol = True
        Me.fgList.FixedCols = 0
        Me.fgList.Font = New System.Drawing.Font("新細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.fgList.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.fgList.Location = New System.Drawing.Point(25, 313)
        Me.fgList.Name = "fgList"
        Me.fgList.NodeClosedPicture = Nothing
        Me.fgList.NodeOpenPicture = Nothing
        Me.fgList.OutlineCol = -1
        Me.fgList.RowHeightMin = 30
        Me.fgList.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionByRow
        Me.fgList.Size = New System.Drawing.Size(146, 113)
        Me.fgList.StyleInfo = resources.GetString("fgList.StyleInfo")
        Me.fgList.TabIndex = 50
        Me.fgList.TreeColor = System.Drawing.Color.DarkGray
        Me.fgList.Visible = False
        Me.fgList.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdPrint.Font = New System.Drawing.Font("Tahoma", 13.25!)
        Me.cmdPrint.Location = New System.Drawing.Point(489, 54)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(155, 67)
        Me.cmdPrint.TabIndex = 49
        Me.cmdPrint.Text = "用料統計表"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'txtMatType
        '
        Me.txtMatType.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtMatType.Font = New System.Drawing.Font("新細明體", 12.0!)
        Me.txtMatType.Location = New System.Drawing.Point(573, 299)
        Me.txtMatType.Name = "txtMatType"
        Me.txtMatType.Size = New System.Drawing.Size(114, 27)
        Me.txtMatType.TabIndex = 46
        Me.txtMatType.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl12
        '
        Me.lbl12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl12.Font = New System.Drawing.Font("新細明體", 12.5!)
        Me.lbl12.Location = New System.Drawing.Point(486, 302)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(81, 19)
        Me.lbl12.TabIndex = 45
        Me.lbl12.Text = "指定類別:"
        '
        'imgNextB
        '
        Me.imgNextB.Image = CType(resources.GetObject("imgNextB.Image"), System.Drawing.Image)
        Me.imgNextB.Location = New System.Drawing.Point(397, 54)
        Me.imgNextB.Name = "imgNextB"
        Me.imgNextB.Size = New System.Drawing.Size(38, 37)
        Me.imgNextB.TabIndex = 44
        Me.imgNextB.UseVisualStyleBackColor = True
        '
        'imgPrevB
        '
        Me.imgPrevB.Image = CType(resources.GetObject("imgPrevB.Image"), System.Drawing.Image)
        Me.imgPrevB.Location = New System.Drawing.Point(174, 54)
        Me.imgPrevB.Name = "imgPrevB"
        Me.imgPrevB.Size = New System.Drawing.Size(38, 37)
        Me.imgPrevB.TabIndex = 43
        Me.imgPrevB.UseVisualStyleBackColor = True
        '
        'txtDateE
        '
        Me.txtDateE.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDateE.Font = New System.Drawing.Font("新細明體", 12.0!)
        Me.txtDateE.Location = New System.Drawing.Point(321, 21)
        Me.txtDateE.Name = "txtDateE"
        Me.txtDateE.Size = New System.Drawing.Size(114, 27)
        Me.txtDateE.TabIndex = 42
        Me.txtDateE.Text = "105/08/19"
        Me.txtDateE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDateB
        '
        Me.txtDateB.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDateB.Font = New System.Drawing.Font("新細明體", 12.0!)
        Me.txtDateB.Location = New System.Drawing.Point(174, 21)
        Me.txtDateB.Name = "txtDateB"
        Me.txtDateB.Size = New System.Drawing.Size(114, 27)
        Me.txtDateB.TabIndex = 41
        Me.txtDateB.Text = "105/08/19"
        Me.txtDateB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl11
        '
        Me.lbl11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl11.Font = New System.Drawing.Font("新細明體", 12.5!)
        Me.lbl11.Location = New System.Drawing.Point(290, 24)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(35, 19)
        Me.lbl11.TabIndex = 40
        Me.lbl11.Text = "-至-"
        '
        'lbl10
        '
        Me.lbl10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lbl10.Font = New System.Drawing.Font("新細明體", 12.5!)
        Me.lbl10.Location = New System.Drawing.Point(87, 23)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(81, 19)
        Me.lbl10.TabIndex = 39
        Me.lbl10.Text = "統計日期:"
        '
        'C1SizerLight1
        '
        Me.C1SizerLight1.Enabled = False
        Me.C1SizerLight1.ResizeFonts = False
        '
        'Timer1
        '
        '
        'cmdShowS2
        '
        Me.cmdShowS2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdShowS2.Font = New System.Drawing.Font("Tahoma", 11.25!)
        Me.cmdShowS2.Location = New System.Drawing.Point(10, 407)
        Me.cmdShowS2.Name = "cmdShowS2"
        Me.cmdShowS2.Size = New System.Drawing.Size(91, 38)
        Me.cmdShowS2.TabIndex = 36
        Me.cmdShowS2.Text = "+顯示附餐"
        Me.cmdShowS2.UseVisualStyleBackColor = False
        '
        'fmAP111
        '
        Me.C1SizerLight1.SetAutoResize(Me, False)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(792, 570)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlTop)
        Me.Font = New System.Drawing.Font("新細明體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimizeBox = False
        Me.Name = "fmAP111"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "fmMain"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        CType(Me.TabPage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage.ResumeLayout(False)
        Me.pag1.ResumeLayout(False)
        Me.pag1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.fgMatList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgMatUsage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgMenuItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pag2.ResumeLayout(False)
        Me.pag2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pag3.ResumeLayout(False)
        Me.pag3.PerformLayout()
        Me.pnl03.ResumeLayout(False)
        Me.pnl03.PerformLayout()
        CType(Me.fgMat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1SizerLight1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents C1SizerLight1 As C1.Win.C1Sizer.C1SizerLight
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents lblMode As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblProgID As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TabPage As C1.Win.C1Command.C1DockingTab
    Friend WithEvents pag1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents fgMenuItem As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents pag2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents fgMatUsage As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents fgMatList As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents txtItemCode As System.Windows.Forms.TextBox
    Friend WithEvents txtItemName As System.Windows.Forms.TextBox
    Friend WithEvents cmdDeletMatUsage As System.Windows.Forms.Button
    Friend WithEvents cmdCalUQty As System.Windows.Forms.Button
    Friend WithEvents cmdPaste As System.Windows.Forms.Button
    Friend WithEvents cmdCopy As System.Windows.Forms.Button
    Friend WithEvents cmdAddMatUsage As System.Windows.Forms.Button
    Friend WithEvents cmdQryItem As System.Windows.Forms.Button
    Friend WithEvents txtQryText As System.Windows.Forms.TextBox
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cmdSetting As System.Windows.Forms.Button
    Friend WithEvents lbl08 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl09 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl07 As System.Windows.Forms.Label
    Friend WithEvents chkMatOrderByName As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtUQty1 As System.Windows.Forms.TextBox
    Friend WithEvents txtUQty0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents cmdImportCSV As System.Windows.Forms.Button
    Friend WithEvents chkNoItemCode As System.Windows.Forms.CheckBox
    Friend WithEvents pag3 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents chkNoQty0 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintDetail As System.Windows.Forms.CheckBox
    Friend WithEvents txtMatType As System.Windows.Forms.TextBox
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents imgNextB As System.Windows.Forms.Button
    Friend WithEvents imgPrevB As System.Windows.Forms.Button
    Friend WithEvents txtDateE As System.Windows.Forms.TextBox
    Friend WithEvents txtDateB As System.Windows.Forms.TextBox
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents fgList As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents fgMat As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents chkPrintSelected As CheckBox
    Friend WithEvents pnl03 As Panel
    Friend WithEvents cmdShowS2 As Button
End Class

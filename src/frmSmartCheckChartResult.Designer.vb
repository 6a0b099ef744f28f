<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSmartCheckChartResult
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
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

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType19 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType20 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType21 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType22 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType23 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType24 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType25 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType26 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType27 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType28 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType29 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType30 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType31 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType32 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType33 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType34 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType35 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSmartCheckChartResult))
        Me.pnlTop = New DevComponents.DotNetBar.PanelEx()
        Me.mbarSmartCheck = New DevComponents.DotNetBar.ContextMenuBar()
        Me.mnuSmartCheckMenu = New DevComponents.DotNetBar.ButtonItem()
        Me.mnuException = New DevComponents.DotNetBar.ButtonItem()
        Me.lblTitle = New DevComponents.DotNetBar.LabelX()
        Me.chkSetup = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.btnNotSave = New DevComponents.DotNetBar.ButtonX()
        Me.btnExceptionList = New DevComponents.DotNetBar.ButtonX()
        Me.btnExit = New DevComponents.DotNetBar.ButtonX()
        Me.pnlTopCenter = New DevComponents.DotNetBar.PanelEx()
        Me.sprList = New FarPoint.Win.Spread.FpSpread()
        Me.sprList_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tabResult = New DevComponents.DotNetBar.TabControl()
        Me.tcpItem2 = New DevComponents.DotNetBar.TabControlPanel()
        Me.sprResult2 = New FarPoint.Win.Spread.FpSpread()
        Me.sprResult2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tabiItem2 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tcpItem1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.sprResult1 = New FarPoint.Win.Spread.FpSpread()
        Me.sprResult1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tabiItem1 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tcpItem3 = New DevComponents.DotNetBar.TabControlPanel()
        Me.txtReason = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.tabiItem3 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tcpItem4 = New DevComponents.DotNetBar.TabControlPanel()
        Me.sprResult3 = New FarPoint.Win.Spread.FpSpread()
        Me.sprResult3_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tabiItem4 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.pnlTop.SuspendLayout()
        CType(Me.mbarSmartCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTopCenter.SuspendLayout()
        CType(Me.sprList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprList_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabResult.SuspendLayout()
        Me.tcpItem2.SuspendLayout()
        CType(Me.sprResult2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprResult2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcpItem1.SuspendLayout()
        CType(Me.sprResult1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprResult1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcpItem3.SuspendLayout()
        Me.tcpItem4.SuspendLayout()
        CType(Me.sprResult3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprResult3_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlTop.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.pnlTop.Controls.Add(Me.mbarSmartCheck)
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Controls.Add(Me.chkSetup)
        Me.pnlTop.Controls.Add(Me.btnNotSave)
        Me.pnlTop.Controls.Add(Me.btnExceptionList)
        Me.pnlTop.Controls.Add(Me.btnExit)
        Me.pnlTop.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(800, 36)
        Me.pnlTop.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlTop.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.pnlTop.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.pnlTop.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlTop.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlTop.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlTop.Style.GradientAngle = 90
        Me.pnlTop.TabIndex = 0
        '
        'mbarSmartCheck
        '
        Me.mbarSmartCheck.AntiAlias = True
        Me.mbarSmartCheck.DockSide = DevComponents.DotNetBar.eDockSide.Document
        Me.mbarSmartCheck.Font = New System.Drawing.Font("돋움", 9.0!)
        Me.mbarSmartCheck.IsMaximized = False
        Me.mbarSmartCheck.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnuSmartCheckMenu})
        Me.mbarSmartCheck.Location = New System.Drawing.Point(104, 6)
        Me.mbarSmartCheck.Name = "mbarSmartCheck"
        Me.mbarSmartCheck.Size = New System.Drawing.Size(126, 25)
        Me.mbarSmartCheck.Stretch = True
        Me.mbarSmartCheck.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.mbarSmartCheck.TabIndex = 475
        Me.mbarSmartCheck.TabStop = False
        Me.mbarSmartCheck.Text = "영수증팝업"
        '
        'mnuSmartCheckMenu
        '
        Me.mnuSmartCheckMenu.AutoExpandOnClick = True
        Me.mnuSmartCheckMenu.Name = "mnuSmartCheckMenu"
        Me.mnuSmartCheckMenu.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnuException})
        Me.mnuSmartCheckMenu.Text = "청구사전점검메뉴"
        '
        'mnuException
        '
        Me.mnuException.Name = "mnuException"
        Me.mnuException.Text = "점검제외취소"
        '
        'lblTitle
        '
        Me.lblTitle.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTitle.Font = New System.Drawing.Font("굴림", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(7, 7)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(217, 22)
        Me.lblTitle.TabIndex = 28
        Me.lblTitle.Text = "점검결과"
        '
        'chkSetup
        '
        Me.chkSetup.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkSetup.Location = New System.Drawing.Point(287, 8)
        Me.chkSetup.Name = "chkSetup"
        Me.chkSetup.Size = New System.Drawing.Size(162, 20)
        Me.chkSetup.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chkSetup.TabIndex = 27
        Me.chkSetup.Text = "진료실 (재)저장시 점검"
        Me.chkSetup.TextColor = System.Drawing.Color.Blue
        '
        'btnNotSave
        '
        Me.btnNotSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnNotSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNotSave.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btnNotSave.Location = New System.Drawing.Point(656, 4)
        Me.btnNotSave.Name = "btnNotSave"
        Me.btnNotSave.Size = New System.Drawing.Size(81, 27)
        Me.btnNotSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnNotSave.Symbol = ChrW(&HF06A)
        Me.btnNotSave.SymbolColor = System.Drawing.Color.Blue
        Me.btnNotSave.SymbolSize = 13.0!
        Me.btnNotSave.TabIndex = 26
        Me.btnNotSave.Text = "수정안함"
        '
        'btnExceptionList
        '
        Me.btnExceptionList.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnExceptionList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExceptionList.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btnExceptionList.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnExceptionList.Location = New System.Drawing.Point(556, 4)
        Me.btnExceptionList.Name = "btnExceptionList"
        Me.btnExceptionList.Size = New System.Drawing.Size(81, 27)
        Me.btnExceptionList.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnExceptionList.Symbol = ChrW(&HF00B)
        Me.btnExceptionList.SymbolColor = System.Drawing.Color.MediumBlue
        Me.btnExceptionList.SymbolSize = 13.0!
        Me.btnExceptionList.TabIndex = 25
        Me.btnExceptionList.Text = "점검제외리스트"
        '
        'btnExit
        '
        Me.btnExit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btnExit.Location = New System.Drawing.Point(739, 4)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(57, 27)
        Me.btnExit.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btnExit.Symbol = ChrW(&HF011)
        Me.btnExit.SymbolColor = System.Drawing.Color.Red
        Me.btnExit.SymbolSize = 13.0!
        Me.btnExit.TabIndex = 24
        Me.btnExit.Text = "종료"
        '
        'pnlTopCenter
        '
        Me.pnlTopCenter.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlTopCenter.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.pnlTopCenter.Controls.Add(Me.sprList)
        Me.pnlTopCenter.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlTopCenter.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTopCenter.Location = New System.Drawing.Point(0, 36)
        Me.pnlTopCenter.Name = "pnlTopCenter"
        Me.pnlTopCenter.Size = New System.Drawing.Size(800, 117)
        Me.pnlTopCenter.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlTopCenter.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.pnlTopCenter.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.pnlTopCenter.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlTopCenter.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlTopCenter.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlTopCenter.Style.GradientAngle = 90
        Me.pnlTopCenter.TabIndex = 7
        '
        'sprList
        '
        Me.sprList.AccessibleDescription = ""
        Me.sprList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sprList.Location = New System.Drawing.Point(0, 0)
        Me.sprList.Name = "sprList"
        Me.sprList.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprList_Sheet1})
        Me.sprList.Size = New System.Drawing.Size(800, 117)
        Me.sprList.TabIndex = 1
        Me.sprList.SetActiveViewport(0, -1, -1)
        '
        'sprList_Sheet1
        '
        Me.sprList_Sheet1.Reset()
        Me.sprList_Sheet1.SheetName = "Sheet1"
        Me.sprList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprList_Sheet1.ColumnCount = 12
        Me.sprList_Sheet1.RowCount = 0
        Me.sprList_Sheet1.ActiveColumnIndex = -1
        Me.sprList_Sheet1.ActiveRowIndex = -1
        Me.sprList_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprList_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprList_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.sprList_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "내역구분"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "줄번호"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "병원코드"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "전산코드"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "코드명칭"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "처방일자"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "점검구분"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "오류코드"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 8).Value = "오류메세지"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 9).Value = "제외"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 10).Value = "sclAuto"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 11).Value = "Seq"
        Me.sprList_Sheet1.Columns.Get(0).CellType = TextCellType11
        Me.sprList_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(0).Label = "내역구분"
        Me.sprList_Sheet1.Columns.Get(0).Locked = True
        Me.sprList_Sheet1.Columns.Get(0).Tag = "내역구분"
        Me.sprList_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprList_Sheet1.Columns.Get(0).Width = 86.0!
        Me.sprList_Sheet1.Columns.Get(1).CellType = TextCellType12
        Me.sprList_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(1).Label = "줄번호"
        Me.sprList_Sheet1.Columns.Get(1).Locked = True
        Me.sprList_Sheet1.Columns.Get(1).Tag = "줄번호"
        Me.sprList_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprList_Sheet1.Columns.Get(1).Width = 52.0!
        Me.sprList_Sheet1.Columns.Get(2).CellType = TextCellType13
        Me.sprList_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(2).Label = "병원코드"
        Me.sprList_Sheet1.Columns.Get(2).Locked = True
        Me.sprList_Sheet1.Columns.Get(2).Tag = "병원코드"
        Me.sprList_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprList_Sheet1.Columns.Get(2).Width = 87.0!
        Me.sprList_Sheet1.Columns.Get(3).CellType = TextCellType14
        Me.sprList_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(3).Label = "전산코드"
        Me.sprList_Sheet1.Columns.Get(3).Locked = True
        Me.sprList_Sheet1.Columns.Get(3).Tag = "전산코드"
        Me.sprList_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprList_Sheet1.Columns.Get(3).Width = 81.0!
        Me.sprList_Sheet1.Columns.Get(4).CellType = TextCellType15
        Me.sprList_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(4).Label = "코드명칭"
        Me.sprList_Sheet1.Columns.Get(4).Locked = True
        Me.sprList_Sheet1.Columns.Get(4).Tag = "코드명칭"
        Me.sprList_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprList_Sheet1.Columns.Get(4).Width = 152.0!
        Me.sprList_Sheet1.Columns.Get(5).CellType = TextCellType16
        Me.sprList_Sheet1.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(5).Label = "처방일자"
        Me.sprList_Sheet1.Columns.Get(5).Locked = True
        Me.sprList_Sheet1.Columns.Get(5).Tag = "처방일자"
        Me.sprList_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprList_Sheet1.Columns.Get(5).Width = 100.0!
        Me.sprList_Sheet1.Columns.Get(6).CellType = TextCellType17
        Me.sprList_Sheet1.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(6).Label = "점검구분"
        Me.sprList_Sheet1.Columns.Get(6).Locked = True
        Me.sprList_Sheet1.Columns.Get(6).TabStop = True
        Me.sprList_Sheet1.Columns.Get(6).Tag = "점검구분"
        Me.sprList_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprList_Sheet1.Columns.Get(6).Width = 69.0!
        Me.sprList_Sheet1.Columns.Get(7).CellType = TextCellType18
        Me.sprList_Sheet1.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(7).Label = "오류코드"
        Me.sprList_Sheet1.Columns.Get(7).Locked = True
        Me.sprList_Sheet1.Columns.Get(7).Tag = "오류코드"
        Me.sprList_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprList_Sheet1.Columns.Get(7).Width = 65.0!
        TextCellType19.Multiline = True
        TextCellType19.WordWrap = True
        Me.sprList_Sheet1.Columns.Get(8).CellType = TextCellType19
        Me.sprList_Sheet1.Columns.Get(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(8).Label = "오류메세지"
        Me.sprList_Sheet1.Columns.Get(8).Locked = True
        Me.sprList_Sheet1.Columns.Get(8).Tag = "오류메세지"
        Me.sprList_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprList_Sheet1.Columns.Get(8).Width = 221.0!
        Me.sprList_Sheet1.Columns.Get(9).CellType = TextCellType20
        Me.sprList_Sheet1.Columns.Get(9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(9).Label = "제외"
        Me.sprList_Sheet1.Columns.Get(9).Locked = True
        Me.sprList_Sheet1.Columns.Get(9).Tag = "제외"
        Me.sprList_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprList_Sheet1.Columns.Get(9).Width = 40.0!
        Me.sprList_Sheet1.Columns.Get(10).CellType = TextCellType21
        Me.sprList_Sheet1.Columns.Get(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(10).Label = "sclAuto"
        Me.sprList_Sheet1.Columns.Get(10).Locked = True
        Me.sprList_Sheet1.Columns.Get(10).Tag = "sclAuto"
        Me.sprList_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprList_Sheet1.Columns.Get(11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(11).Label = "Seq"
        Me.sprList_Sheet1.Columns.Get(11).Tag = "Seq"
        Me.sprList_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprList_Sheet1.Columns.Get(11).Width = 31.0!
        Me.sprList_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprList_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprList_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.sprList_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprList_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.sprList_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'tabResult
        '
        Me.tabResult.CanReorderTabs = True
        Me.tabResult.Controls.Add(Me.tcpItem1)
        Me.tabResult.Controls.Add(Me.tcpItem4)
        Me.tabResult.Controls.Add(Me.tcpItem3)
        Me.tabResult.Controls.Add(Me.tcpItem2)
        Me.tabResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabResult.Location = New System.Drawing.Point(0, 153)
        Me.tabResult.Name = "tabResult"
        Me.tabResult.SelectedTabFont = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tabResult.SelectedTabIndex = 3
        Me.tabResult.Size = New System.Drawing.Size(800, 365)
        Me.tabResult.TabIndex = 8
        Me.tabResult.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.SingleLineFit
        Me.tabResult.Tabs.Add(Me.tabiItem1)
        Me.tabResult.Tabs.Add(Me.tabiItem2)
        Me.tabResult.Tabs.Add(Me.tabiItem3)
        Me.tabResult.Tabs.Add(Me.tabiItem4)
        '
        'tcpItem2
        '
        Me.tcpItem2.Controls.Add(Me.sprResult2)
        Me.tcpItem2.DisabledBackColor = System.Drawing.Color.Empty
        Me.tcpItem2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcpItem2.Location = New System.Drawing.Point(0, 26)
        Me.tcpItem2.Name = "tcpItem2"
        Me.tcpItem2.Padding = New System.Windows.Forms.Padding(1)
        Me.tcpItem2.Size = New System.Drawing.Size(800, 339)
        Me.tcpItem2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.tcpItem2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tcpItem2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpItem2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.tcpItem2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpItem2.Style.GradientAngle = 90
        Me.tcpItem2.TabIndex = 5
        Me.tcpItem2.TabItem = Me.tabiItem2
        '
        'sprResult2
        '
        Me.sprResult2.AccessibleDescription = ""
        Me.sprResult2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sprResult2.Location = New System.Drawing.Point(1, 1)
        Me.sprResult2.Name = "sprResult2"
        Me.sprResult2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprResult2_Sheet1})
        Me.sprResult2.Size = New System.Drawing.Size(798, 337)
        Me.sprResult2.TabIndex = 3
        Me.sprResult2.SetActiveViewport(0, -1, -1)
        '
        'sprResult2_Sheet1
        '
        Me.sprResult2_Sheet1.Reset()
        Me.sprResult2_Sheet1.SheetName = "Sheet1"
        Me.sprResult2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprResult2_Sheet1.ColumnCount = 5
        Me.sprResult2_Sheet1.RowCount = 0
        Me.sprResult2_Sheet1.ActiveColumnIndex = -1
        Me.sprResult2_Sheet1.ActiveRowIndex = -1
        Me.sprResult2_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprResult2_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprResult2_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.sprResult2_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprResult2_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "코드구분"
        Me.sprResult2_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "전산코드"
        Me.sprResult2_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "코드명칭"
        Me.sprResult2_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "적용일자"
        Me.sprResult2_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "종료일자"
        Me.sprResult2_Sheet1.Columns.Get(0).CellType = TextCellType22
        Me.sprResult2_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprResult2_Sheet1.Columns.Get(0).Label = "코드구분"
        Me.sprResult2_Sheet1.Columns.Get(0).Locked = True
        Me.sprResult2_Sheet1.Columns.Get(0).Tag = "코드구분"
        Me.sprResult2_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprResult2_Sheet1.Columns.Get(0).Width = 76.0!
        Me.sprResult2_Sheet1.Columns.Get(1).CellType = TextCellType23
        Me.sprResult2_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprResult2_Sheet1.Columns.Get(1).Label = "전산코드"
        Me.sprResult2_Sheet1.Columns.Get(1).Locked = True
        Me.sprResult2_Sheet1.Columns.Get(1).Tag = "전산코드"
        Me.sprResult2_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprResult2_Sheet1.Columns.Get(1).Width = 93.0!
        Me.sprResult2_Sheet1.Columns.Get(2).CellType = TextCellType24
        Me.sprResult2_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprResult2_Sheet1.Columns.Get(2).Label = "코드명칭"
        Me.sprResult2_Sheet1.Columns.Get(2).Locked = True
        Me.sprResult2_Sheet1.Columns.Get(2).Tag = "코드명칭"
        Me.sprResult2_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprResult2_Sheet1.Columns.Get(2).Width = 343.0!
        Me.sprResult2_Sheet1.Columns.Get(3).CellType = TextCellType25
        Me.sprResult2_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprResult2_Sheet1.Columns.Get(3).Label = "적용일자"
        Me.sprResult2_Sheet1.Columns.Get(3).Locked = True
        Me.sprResult2_Sheet1.Columns.Get(3).Tag = "적용일자"
        Me.sprResult2_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprResult2_Sheet1.Columns.Get(3).Width = 89.0!
        Me.sprResult2_Sheet1.Columns.Get(4).CellType = TextCellType26
        Me.sprResult2_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprResult2_Sheet1.Columns.Get(4).Label = "종료일자"
        Me.sprResult2_Sheet1.Columns.Get(4).Locked = True
        Me.sprResult2_Sheet1.Columns.Get(4).TabStop = True
        Me.sprResult2_Sheet1.Columns.Get(4).Tag = "종료일자"
        Me.sprResult2_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprResult2_Sheet1.Columns.Get(4).Width = 89.0!
        Me.sprResult2_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprResult2_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprResult2_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.sprResult2_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprResult2_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.sprResult2_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprResult2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'tabiItem2
        '
        Me.tabiItem2.AttachedControl = Me.tcpItem2
        Me.tabiItem2.Name = "tabiItem2"
        Me.tabiItem2.Text = "필요항목"
        '
        'tcpItem1
        '
        Me.tcpItem1.Controls.Add(Me.sprResult1)
        Me.tcpItem1.DisabledBackColor = System.Drawing.Color.Empty
        Me.tcpItem1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcpItem1.Location = New System.Drawing.Point(0, 26)
        Me.tcpItem1.Name = "tcpItem1"
        Me.tcpItem1.Padding = New System.Windows.Forms.Padding(1)
        Me.tcpItem1.Size = New System.Drawing.Size(800, 339)
        Me.tcpItem1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.tcpItem1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tcpItem1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpItem1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.tcpItem1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpItem1.Style.GradientAngle = 90
        Me.tcpItem1.TabIndex = 1
        Me.tcpItem1.TabItem = Me.tabiItem1
        '
        'sprResult1
        '
        Me.sprResult1.AccessibleDescription = ""
        Me.sprResult1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sprResult1.Location = New System.Drawing.Point(1, 1)
        Me.sprResult1.Name = "sprResult1"
        Me.sprResult1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprResult1_Sheet1})
        Me.sprResult1.Size = New System.Drawing.Size(798, 337)
        Me.sprResult1.TabIndex = 2
        Me.sprResult1.SetActiveViewport(0, -1, -1)
        '
        'sprResult1_Sheet1
        '
        Me.sprResult1_Sheet1.Reset()
        Me.sprResult1_Sheet1.SheetName = "Sheet1"
        Me.sprResult1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprResult1_Sheet1.ColumnCount = 6
        Me.sprResult1_Sheet1.RowCount = 0
        Me.sprResult1_Sheet1.ActiveColumnIndex = -1
        Me.sprResult1_Sheet1.ActiveRowIndex = -1
        Me.sprResult1_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprResult1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprResult1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.sprResult1_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprResult1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "인정여부"
        Me.sprResult1_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "상병코드"
        Me.sprResult1_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "상병명"
        Me.sprResult1_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "하위포함"
        Me.sprResult1_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "적용일자"
        Me.sprResult1_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "종료일자"
        Me.sprResult1_Sheet1.Columns.Get(0).CellType = TextCellType27
        Me.sprResult1_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprResult1_Sheet1.Columns.Get(0).Label = "인정여부"
        Me.sprResult1_Sheet1.Columns.Get(0).Locked = True
        Me.sprResult1_Sheet1.Columns.Get(0).Tag = "인정여부"
        Me.sprResult1_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprResult1_Sheet1.Columns.Get(0).Width = 92.0!
        Me.sprResult1_Sheet1.Columns.Get(1).CellType = TextCellType28
        Me.sprResult1_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprResult1_Sheet1.Columns.Get(1).Label = "상병코드"
        Me.sprResult1_Sheet1.Columns.Get(1).Locked = True
        Me.sprResult1_Sheet1.Columns.Get(1).Tag = "상병코드"
        Me.sprResult1_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprResult1_Sheet1.Columns.Get(1).Width = 63.0!
        Me.sprResult1_Sheet1.Columns.Get(2).CellType = TextCellType29
        Me.sprResult1_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprResult1_Sheet1.Columns.Get(2).Label = "상병명"
        Me.sprResult1_Sheet1.Columns.Get(2).Locked = True
        Me.sprResult1_Sheet1.Columns.Get(2).Tag = "상병명"
        Me.sprResult1_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprResult1_Sheet1.Columns.Get(2).Width = 313.0!
        Me.sprResult1_Sheet1.Columns.Get(3).CellType = TextCellType30
        Me.sprResult1_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprResult1_Sheet1.Columns.Get(3).Label = "하위포함"
        Me.sprResult1_Sheet1.Columns.Get(3).Locked = True
        Me.sprResult1_Sheet1.Columns.Get(3).Tag = "하위포함"
        Me.sprResult1_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprResult1_Sheet1.Columns.Get(3).Width = 61.0!
        Me.sprResult1_Sheet1.Columns.Get(4).CellType = TextCellType31
        Me.sprResult1_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprResult1_Sheet1.Columns.Get(4).Label = "적용일자"
        Me.sprResult1_Sheet1.Columns.Get(4).Locked = True
        Me.sprResult1_Sheet1.Columns.Get(4).Tag = "적용일자"
        Me.sprResult1_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprResult1_Sheet1.Columns.Get(4).Width = 89.0!
        Me.sprResult1_Sheet1.Columns.Get(5).CellType = TextCellType32
        Me.sprResult1_Sheet1.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprResult1_Sheet1.Columns.Get(5).Label = "종료일자"
        Me.sprResult1_Sheet1.Columns.Get(5).Locked = True
        Me.sprResult1_Sheet1.Columns.Get(5).TabStop = True
        Me.sprResult1_Sheet1.Columns.Get(5).Tag = "종료일자"
        Me.sprResult1_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprResult1_Sheet1.Columns.Get(5).Width = 89.0!
        Me.sprResult1_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprResult1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprResult1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.sprResult1_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprResult1_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.sprResult1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprResult1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'tabiItem1
        '
        Me.tabiItem1.AttachedControl = Me.tcpItem1
        Me.tabiItem1.Name = "tabiItem1"
        Me.tabiItem1.Text = "필요상병"
        '
        'tcpItem3
        '
        Me.tcpItem3.Controls.Add(Me.txtReason)
        Me.tcpItem3.DisabledBackColor = System.Drawing.Color.Empty
        Me.tcpItem3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcpItem3.Location = New System.Drawing.Point(0, 26)
        Me.tcpItem3.Name = "tcpItem3"
        Me.tcpItem3.Padding = New System.Windows.Forms.Padding(1)
        Me.tcpItem3.Size = New System.Drawing.Size(800, 339)
        Me.tcpItem3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.tcpItem3.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tcpItem3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpItem3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.tcpItem3.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpItem3.Style.GradientAngle = 90
        Me.tcpItem3.TabIndex = 9
        Me.tcpItem3.TabItem = Me.tabiItem3
        '
        'txtReason
        '
        Me.txtReason.Border.Class = "TextBoxBorder"
        Me.txtReason.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtReason.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtReason.Location = New System.Drawing.Point(1, 1)
        Me.txtReason.Multiline = True
        Me.txtReason.Name = "txtReason"
        Me.txtReason.PreventEnterBeep = True
        Me.txtReason.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReason.Size = New System.Drawing.Size(798, 337)
        Me.txtReason.TabIndex = 0
        '
        'tabiItem3
        '
        Me.tabiItem3.AttachedControl = Me.tcpItem3
        Me.tabiItem3.Name = "tabiItem3"
        Me.tabiItem3.Text = "근거자료"
        '
        'tcpItem4
        '
        Me.tcpItem4.Controls.Add(Me.sprResult3)
        Me.tcpItem4.DisabledBackColor = System.Drawing.Color.Empty
        Me.tcpItem4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcpItem4.Location = New System.Drawing.Point(0, 26)
        Me.tcpItem4.Name = "tcpItem4"
        Me.tcpItem4.Padding = New System.Windows.Forms.Padding(1)
        Me.tcpItem4.Size = New System.Drawing.Size(800, 339)
        Me.tcpItem4.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.tcpItem4.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tcpItem4.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tcpItem4.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.tcpItem4.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.tcpItem4.Style.GradientAngle = 90
        Me.tcpItem4.TabIndex = 13
        Me.tcpItem4.TabItem = Me.tabiItem4
        '
        'sprResult3
        '
        Me.sprResult3.AccessibleDescription = ""
        Me.sprResult3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sprResult3.Location = New System.Drawing.Point(1, 1)
        Me.sprResult3.Name = "sprResult3"
        Me.sprResult3.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprResult3_Sheet1})
        Me.sprResult3.Size = New System.Drawing.Size(798, 337)
        Me.sprResult3.TabIndex = 3
        Me.sprResult3.SetActiveViewport(0, -1, -1)
        '
        'sprResult3_Sheet1
        '
        Me.sprResult3_Sheet1.Reset()
        Me.sprResult3_Sheet1.SheetName = "Sheet1"
        Me.sprResult3_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprResult3_Sheet1.ColumnCount = 3
        Me.sprResult3_Sheet1.RowCount = 0
        Me.sprResult3_Sheet1.ActiveColumnIndex = -1
        Me.sprResult3_Sheet1.ActiveRowIndex = -1
        Me.sprResult3_Sheet1.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprResult3_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprResult3_Sheet1.ColumnFooterSheetCornerStyle.Parent = "CornerFooterDefaultEnhanced"
        Me.sprResult3_Sheet1.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprResult3_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "점검코드"
        Me.sprResult3_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "원인"
        Me.sprResult3_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "해결방안"
        Me.sprResult3_Sheet1.Columns.Get(0).CellType = TextCellType33
        Me.sprResult3_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprResult3_Sheet1.Columns.Get(0).Label = "점검코드"
        Me.sprResult3_Sheet1.Columns.Get(0).Locked = True
        Me.sprResult3_Sheet1.Columns.Get(0).Tag = "점검코드"
        Me.sprResult3_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprResult3_Sheet1.Columns.Get(0).Width = 92.0!
        TextCellType34.Multiline = True
        TextCellType34.WordWrap = True
        Me.sprResult3_Sheet1.Columns.Get(1).CellType = TextCellType34
        Me.sprResult3_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprResult3_Sheet1.Columns.Get(1).Label = "원인"
        Me.sprResult3_Sheet1.Columns.Get(1).Locked = True
        Me.sprResult3_Sheet1.Columns.Get(1).Tag = "원인"
        Me.sprResult3_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprResult3_Sheet1.Columns.Get(1).Width = 265.0!
        TextCellType35.Multiline = True
        TextCellType35.WordWrap = True
        Me.sprResult3_Sheet1.Columns.Get(2).CellType = TextCellType35
        Me.sprResult3_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprResult3_Sheet1.Columns.Get(2).Label = "해결방안"
        Me.sprResult3_Sheet1.Columns.Get(2).Locked = True
        Me.sprResult3_Sheet1.Columns.Get(2).Tag = "해결방안"
        Me.sprResult3_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top
        Me.sprResult3_Sheet1.Columns.Get(2).Width = 379.0!
        Me.sprResult3_Sheet1.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprResult3_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprResult3_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.sprResult3_Sheet1.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprResult3_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.sprResult3_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprResult3_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'tabiItem4
        '
        Me.tabiItem4.AttachedControl = Me.tcpItem4
        Me.tabiItem4.Name = "tabiItem4"
        Me.tabiItem4.Text = "서식메세지"
        '
        'frmSmartCheckChartResult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 518)
        Me.Controls.Add(Me.tabResult)
        Me.Controls.Add(Me.pnlTopCenter)
        Me.Controls.Add(Me.pnlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSmartCheckChartResult"
        Me.Text = "점검결과"
        Me.pnlTop.ResumeLayout(False)
        CType(Me.mbarSmartCheck, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTopCenter.ResumeLayout(False)
        CType(Me.sprList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprList_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabResult.ResumeLayout(False)
        Me.tcpItem2.ResumeLayout(False)
        CType(Me.sprResult2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprResult2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcpItem1.ResumeLayout(False)
        CType(Me.sprResult1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprResult1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcpItem3.ResumeLayout(False)
        Me.tcpItem4.ResumeLayout(False)
        CType(Me.sprResult3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprResult3_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTop As DevComponents.DotNetBar.PanelEx
    Friend WithEvents pnlTopCenter As DevComponents.DotNetBar.PanelEx
    Friend WithEvents tabResult As DevComponents.DotNetBar.TabControl
    Friend WithEvents tcpItem1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tabiItem1 As DevComponents.DotNetBar.TabItem
    Friend WithEvents tcpItem4 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tabiItem4 As DevComponents.DotNetBar.TabItem
    Friend WithEvents tcpItem3 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tabiItem3 As DevComponents.DotNetBar.TabItem
    Friend WithEvents tcpItem2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tabiItem2 As DevComponents.DotNetBar.TabItem
    Friend WithEvents sprList As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprList_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents sprResult3 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprResult3_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents sprResult1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprResult1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents sprResult2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprResult2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents txtReason As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblTitle As DevComponents.DotNetBar.LabelX
    Friend WithEvents chkSetup As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents btnNotSave As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnExceptionList As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnExit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents mbarSmartCheck As DevComponents.DotNetBar.ContextMenuBar
    Friend WithEvents mnuSmartCheckMenu As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnuException As DevComponents.DotNetBar.ButtonItem
End Class

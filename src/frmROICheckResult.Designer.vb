<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmROICheckResult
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
        Dim FpSpread1_Sheet1_Source As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim FpSpread2_Sheet1_Source As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim FpSpread3_Sheet1_Source As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim FpSpread4_Sheet1_Source As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim FpSpread5_Sheet1_Source As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim FpSpread6_Sheet1_Source As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim FpSpread7_Sheet1_Source As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim FpSpread8_Sheet1_Source As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim FpSpread9_Sheet1_Source As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim FpSpread10_Sheet1_Source As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim FpSpread11_Sheet1_Source As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim FpSpread12_Sheet1_Source As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim FpSpread13_Sheet1_Source As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim FpSpread14_Sheet1_Source As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim FpSpread15_Sheet1_Source As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim FpSpread16_Sheet1_Source As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmROICheckResult))
        Me.pnlTop = New DevComponents.DotNetBar.PanelEx()
        Me.btnExceptList = New DevComponents.DotNetBar.ButtonX()
        Me.btnExceptionAdd = New DevComponents.DotNetBar.ButtonX()
        Me.btnClose = New DevComponents.DotNetBar.ButtonX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.txtMsgName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtMsgCode = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.pnlBottom = New DevComponents.DotNetBar.PanelEx()
        Me.sprDisease = New FarPoint.Win.Spread.FpSpread()
        Me.sprDisease_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.sprNeed = New FarPoint.Win.Spread.FpSpread()
        Me.sprNeed_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.pnlCenter = New DevComponents.DotNetBar.PanelEx()
        Me.tabResult = New System.Windows.Forms.TabControl()
        Me.tabp1 = New System.Windows.Forms.TabPage()
        Me.txtR1 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.tabp2 = New System.Windows.Forms.TabPage()
        Me.txtR2 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.tabp3 = New System.Windows.Forms.TabPage()
        Me.txtR3 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.tabp4 = New System.Windows.Forms.TabPage()
        Me.txtR4 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.pnlTop.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        CType(Me.sprDisease, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprDisease_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprNeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprNeed_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCenter.SuspendLayout()
        Me.tabResult.SuspendLayout()
        Me.tabp1.SuspendLayout()
        Me.tabp2.SuspendLayout()
        Me.tabp3.SuspendLayout()
        Me.tabp4.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlTop.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.pnlTop.Controls.Add(Me.btnExceptList)
        Me.pnlTop.Controls.Add(Me.btnExceptionAdd)
        Me.pnlTop.Controls.Add(Me.btnClose)
        Me.pnlTop.Controls.Add(Me.LabelX2)
        Me.pnlTop.Controls.Add(Me.LabelX1)
        Me.pnlTop.Controls.Add(Me.txtMsgName)
        Me.pnlTop.Controls.Add(Me.txtMsgCode)
        Me.pnlTop.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(788, 58)
        Me.pnlTop.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlTop.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlTop.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlTop.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlTop.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlTop.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlTop.Style.GradientAngle = 90
        Me.pnlTop.TabIndex = 0
        '
        'btnExceptList
        '
        Me.btnExceptList.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnExceptList.BackColor = System.Drawing.Color.Transparent
        Me.btnExceptList.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnExceptList.Location = New System.Drawing.Point(610, 7)
        Me.btnExceptList.Name = "btnExceptList"
        Me.btnExceptList.Size = New System.Drawing.Size(112, 22)
        Me.btnExceptList.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnExceptList.TabIndex = 10
        Me.btnExceptList.Text = "점검제외리스트(&L)"
        '
        'btnExceptionAdd
        '
        Me.btnExceptionAdd.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnExceptionAdd.BackColor = System.Drawing.Color.Transparent
        Me.btnExceptionAdd.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnExceptionAdd.Location = New System.Drawing.Point(197, 7)
        Me.btnExceptionAdd.Name = "btnExceptionAdd"
        Me.btnExceptionAdd.Size = New System.Drawing.Size(72, 22)
        Me.btnExceptionAdd.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnExceptionAdd.TabIndex = 9
        Me.btnExceptionAdd.Text = "점검제외(&E)"
        '
        'btnClose
        '
        Me.btnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnClose.Location = New System.Drawing.Point(725, 7)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 22)
        Me.btnClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "닫기(&X)"
        '
        'LabelX2
        '
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Location = New System.Drawing.Point(11, 33)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(84, 18)
        Me.LabelX2.Symbol = ChrW(&HF0DA)
        Me.LabelX2.SymbolSize = 11.0!
        Me.LabelX2.TabIndex = 7
        Me.LabelX2.Text = "점검메세지"
        Me.LabelX2.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX1
        '
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Location = New System.Drawing.Point(11, 9)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(84, 18)
        Me.LabelX1.Symbol = ChrW(&HF0DA)
        Me.LabelX1.SymbolSize = 11.0!
        Me.LabelX1.TabIndex = 6
        Me.LabelX1.Text = "점검코드"
        Me.LabelX1.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtMsgName
        '
        '
        '
        '
        Me.txtMsgName.Border.Class = "TextBoxBorder"
        Me.txtMsgName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMsgName.Location = New System.Drawing.Point(99, 33)
        Me.txtMsgName.Name = "txtMsgName"
        Me.txtMsgName.PreventEnterBeep = True
        Me.txtMsgName.Size = New System.Drawing.Size(683, 21)
        Me.txtMsgName.TabIndex = 5
        '
        'txtMsgCode
        '
        '
        '
        '
        Me.txtMsgCode.Border.Class = "TextBoxBorder"
        Me.txtMsgCode.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMsgCode.Location = New System.Drawing.Point(99, 7)
        Me.txtMsgCode.Name = "txtMsgCode"
        Me.txtMsgCode.PreventEnterBeep = True
        Me.txtMsgCode.Size = New System.Drawing.Size(92, 21)
        Me.txtMsgCode.TabIndex = 4
        '
        'pnlBottom
        '
        Me.pnlBottom.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlBottom.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.pnlBottom.Controls.Add(Me.sprDisease)
        Me.pnlBottom.Controls.Add(Me.sprNeed)
        Me.pnlBottom.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 351)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(788, 266)
        Me.pnlBottom.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlBottom.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlBottom.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlBottom.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlBottom.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlBottom.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlBottom.Style.GradientAngle = 90
        Me.pnlBottom.TabIndex = 7
        Me.pnlBottom.Text = "PanelEx1"
        '
        'sprDisease
        '
        Me.sprDisease.AccessibleDescription = "sprDisease, Sheet1, Row 0, Column 0, "
        Me.sprDisease.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sprDisease.Location = New System.Drawing.Point(0, 0)
        Me.sprDisease.Name = "sprDisease"
        Me.sprDisease.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprDisease_Sheet1})
        Me.sprDisease.Size = New System.Drawing.Size(394, 266)
        Me.sprDisease.TabIndex = 0
        '
        'sprDisease_Sheet1
        '
        Me.sprDisease_Sheet1.Reset()
        Me.sprDisease_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprDisease_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprDisease_Sheet1.ColumnCount = 8
        Me.sprDisease_Sheet1.RowCount = 10
        Me.sprDisease_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "구분"
        Me.sprDisease_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "상병"
        Me.sprDisease_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "상병명"
        Me.sprDisease_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "시작일"
        Me.sprDisease_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "종료일"
        Me.sprDisease_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "인정"
        Me.sprDisease_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "그룹"
        Me.sprDisease_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "예외"
        Me.sprDisease_Sheet1.Columns.Get(0).CellType = FpSpread1_Sheet1_Source
        Me.sprDisease_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprDisease_Sheet1.Columns.Get(0).Label = "구분"
        Me.sprDisease_Sheet1.Columns.Get(0).Locked = True
        Me.sprDisease_Sheet1.Columns.Get(0).Tag = "구분"
        Me.sprDisease_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprDisease_Sheet1.Columns.Get(0).Width = 32.0!
        Me.sprDisease_Sheet1.Columns.Get(1).CellType = FpSpread2_Sheet1_Source
        Me.sprDisease_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprDisease_Sheet1.Columns.Get(1).Label = "상병"
        Me.sprDisease_Sheet1.Columns.Get(1).Locked = True
        Me.sprDisease_Sheet1.Columns.Get(1).Tag = "상병"
        Me.sprDisease_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprDisease_Sheet1.Columns.Get(1).Width = 69.0!
        Me.sprDisease_Sheet1.Columns.Get(2).CellType = FpSpread3_Sheet1_Source
        Me.sprDisease_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprDisease_Sheet1.Columns.Get(2).Label = "상병명"
        Me.sprDisease_Sheet1.Columns.Get(2).Locked = True
        Me.sprDisease_Sheet1.Columns.Get(2).Tag = "상병명"
        Me.sprDisease_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprDisease_Sheet1.Columns.Get(2).Width = 270.0!
        Me.sprDisease_Sheet1.Columns.Get(3).CellType = FpSpread4_Sheet1_Source
        Me.sprDisease_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprDisease_Sheet1.Columns.Get(3).Label = "시작일"
        Me.sprDisease_Sheet1.Columns.Get(3).Locked = True
        Me.sprDisease_Sheet1.Columns.Get(3).Tag = "시작일"
        Me.sprDisease_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprDisease_Sheet1.Columns.Get(3).Width = 79.0!
        Me.sprDisease_Sheet1.Columns.Get(4).CellType = FpSpread5_Sheet1_Source
        Me.sprDisease_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprDisease_Sheet1.Columns.Get(4).Label = "종료일"
        Me.sprDisease_Sheet1.Columns.Get(4).Locked = True
        Me.sprDisease_Sheet1.Columns.Get(4).Tag = "종료일"
        Me.sprDisease_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprDisease_Sheet1.Columns.Get(4).Width = 79.0!
        Me.sprDisease_Sheet1.Columns.Get(5).CellType = FpSpread6_Sheet1_Source
        Me.sprDisease_Sheet1.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprDisease_Sheet1.Columns.Get(5).Label = "인정"
        Me.sprDisease_Sheet1.Columns.Get(5).Locked = True
        Me.sprDisease_Sheet1.Columns.Get(5).Tag = "인정"
        Me.sprDisease_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprDisease_Sheet1.Columns.Get(5).Width = 73.0!
        Me.sprDisease_Sheet1.Columns.Get(6).CellType = FpSpread7_Sheet1_Source
        Me.sprDisease_Sheet1.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprDisease_Sheet1.Columns.Get(6).Label = "그룹"
        Me.sprDisease_Sheet1.Columns.Get(6).Locked = True
        Me.sprDisease_Sheet1.Columns.Get(6).Tag = "그룹"
        Me.sprDisease_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprDisease_Sheet1.Columns.Get(6).Width = 49.0!
        Me.sprDisease_Sheet1.Columns.Get(7).CellType = FpSpread8_Sheet1_Source
        Me.sprDisease_Sheet1.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprDisease_Sheet1.Columns.Get(7).Label = "예외"
        Me.sprDisease_Sheet1.Columns.Get(7).Locked = True
        Me.sprDisease_Sheet1.Columns.Get(7).Tag = "예외"
        Me.sprDisease_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprDisease_Sheet1.Columns.Get(7).Width = 79.0!
        Me.sprDisease_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprDisease_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'sprNeed
        '
        Me.sprNeed.AccessibleDescription = "sprNeed, Sheet1, Row 0, Column 0, "
        Me.sprNeed.Dock = System.Windows.Forms.DockStyle.Right
        Me.sprNeed.Location = New System.Drawing.Point(394, 0)
        Me.sprNeed.Name = "sprNeed"
        Me.sprNeed.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprNeed_Sheet1})
        Me.sprNeed.Size = New System.Drawing.Size(394, 266)
        Me.sprNeed.TabIndex = 1
        '
        'sprNeed_Sheet1
        '
        Me.sprNeed_Sheet1.Reset()
        Me.sprNeed_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprNeed_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprNeed_Sheet1.ColumnCount = 8
        Me.sprNeed_Sheet1.RowCount = 0
        Me.sprNeed_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "구분"
        Me.sprNeed_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "종류"
        Me.sprNeed_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "코드"
        Me.sprNeed_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "시작일"
        Me.sprNeed_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "종료일"
        Me.sprNeed_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "인정"
        Me.sprNeed_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "그룹"
        Me.sprNeed_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "예외"
        Me.sprNeed_Sheet1.Columns.Get(0).CellType = FpSpread9_Sheet1_Source
        Me.sprNeed_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprNeed_Sheet1.Columns.Get(0).Label = "구분"
        Me.sprNeed_Sheet1.Columns.Get(0).Locked = True
        Me.sprNeed_Sheet1.Columns.Get(0).Tag = "구분"
        Me.sprNeed_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprNeed_Sheet1.Columns.Get(0).Width = 32.0!
        Me.sprNeed_Sheet1.Columns.Get(1).CellType = FpSpread10_Sheet1_Source
        Me.sprNeed_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprNeed_Sheet1.Columns.Get(1).Label = "종류"
        Me.sprNeed_Sheet1.Columns.Get(1).Locked = True
        Me.sprNeed_Sheet1.Columns.Get(1).Tag = "종류"
        Me.sprNeed_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprNeed_Sheet1.Columns.Get(1).Width = 32.0!
        Me.sprNeed_Sheet1.Columns.Get(2).CellType = FpSpread11_Sheet1_Source
        Me.sprNeed_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprNeed_Sheet1.Columns.Get(2).Label = "코드"
        Me.sprNeed_Sheet1.Columns.Get(2).Locked = True
        Me.sprNeed_Sheet1.Columns.Get(2).Tag = "코드"
        Me.sprNeed_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprNeed_Sheet1.Columns.Get(2).Width = 69.0!
        Me.sprNeed_Sheet1.Columns.Get(3).CellType = FpSpread12_Sheet1_Source
        Me.sprNeed_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprNeed_Sheet1.Columns.Get(3).Label = "시작일"
        Me.sprNeed_Sheet1.Columns.Get(3).Locked = True
        Me.sprNeed_Sheet1.Columns.Get(3).Tag = "시작일"
        Me.sprNeed_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprNeed_Sheet1.Columns.Get(3).Width = 79.0!
        Me.sprNeed_Sheet1.Columns.Get(4).CellType = FpSpread13_Sheet1_Source
        Me.sprNeed_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprNeed_Sheet1.Columns.Get(4).Label = "종료일"
        Me.sprNeed_Sheet1.Columns.Get(4).Locked = True
        Me.sprNeed_Sheet1.Columns.Get(4).Tag = "종료일"
        Me.sprNeed_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprNeed_Sheet1.Columns.Get(4).Width = 79.0!
        Me.sprNeed_Sheet1.Columns.Get(5).CellType = FpSpread14_Sheet1_Source
        Me.sprNeed_Sheet1.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprNeed_Sheet1.Columns.Get(5).Label = "인정"
        Me.sprNeed_Sheet1.Columns.Get(5).Locked = True
        Me.sprNeed_Sheet1.Columns.Get(5).Tag = "인정"
        Me.sprNeed_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprNeed_Sheet1.Columns.Get(5).Width = 73.0!
        Me.sprNeed_Sheet1.Columns.Get(6).CellType = FpSpread15_Sheet1_Source
        Me.sprNeed_Sheet1.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprNeed_Sheet1.Columns.Get(6).Label = "그룹"
        Me.sprNeed_Sheet1.Columns.Get(6).Locked = True
        Me.sprNeed_Sheet1.Columns.Get(6).Tag = "그룹"
        Me.sprNeed_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprNeed_Sheet1.Columns.Get(6).Width = 49.0!
        Me.sprNeed_Sheet1.Columns.Get(7).CellType = FpSpread16_Sheet1_Source
        Me.sprNeed_Sheet1.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprNeed_Sheet1.Columns.Get(7).Label = "예외"
        Me.sprNeed_Sheet1.Columns.Get(7).Locked = True
        Me.sprNeed_Sheet1.Columns.Get(7).Tag = "예외"
        Me.sprNeed_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprNeed_Sheet1.Columns.Get(7).Width = 79.0!
        Me.sprNeed_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprNeed_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'pnlCenter
        '
        Me.pnlCenter.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlCenter.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.pnlCenter.Controls.Add(Me.tabResult)
        Me.pnlCenter.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlCenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCenter.Location = New System.Drawing.Point(0, 58)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.Size = New System.Drawing.Size(788, 293)
        Me.pnlCenter.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlCenter.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlCenter.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlCenter.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlCenter.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlCenter.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlCenter.Style.GradientAngle = 90
        Me.pnlCenter.TabIndex = 11
        Me.pnlCenter.Text = "PanelEx1"
        '
        'tabResult
        '
        Me.tabResult.Controls.Add(Me.tabp1)
        Me.tabResult.Controls.Add(Me.tabp2)
        Me.tabResult.Controls.Add(Me.tabp3)
        Me.tabResult.Controls.Add(Me.tabp4)
        Me.tabResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabResult.Location = New System.Drawing.Point(0, 0)
        Me.tabResult.Name = "tabResult"
        Me.tabResult.SelectedIndex = 0
        Me.tabResult.Size = New System.Drawing.Size(788, 293)
        Me.tabResult.TabIndex = 0
        '
        'tabp1
        '
        Me.tabp1.Controls.Add(Me.txtR1)
        Me.tabp1.Location = New System.Drawing.Point(4, 22)
        Me.tabp1.Name = "tabp1"
        Me.tabp1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabp1.Size = New System.Drawing.Size(780, 267)
        Me.tabp1.TabIndex = 0
        Me.tabp1.Text = "산정지침"
        Me.tabp1.UseVisualStyleBackColor = True
        '
        'txtR1
        '
        '
        '
        '
        Me.txtR1.Border.Class = "TextBoxBorder"
        Me.txtR1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtR1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtR1.Font = New System.Drawing.Font("굴림", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtR1.Location = New System.Drawing.Point(3, 3)
        Me.txtR1.Multiline = True
        Me.txtR1.Name = "txtR1"
        Me.txtR1.PreventEnterBeep = True
        Me.txtR1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtR1.Size = New System.Drawing.Size(774, 261)
        Me.txtR1.TabIndex = 0
        '
        'tabp2
        '
        Me.tabp2.Controls.Add(Me.txtR2)
        Me.tabp2.Location = New System.Drawing.Point(4, 22)
        Me.tabp2.Name = "tabp2"
        Me.tabp2.Padding = New System.Windows.Forms.Padding(3)
        Me.tabp2.Size = New System.Drawing.Size(780, 267)
        Me.tabp2.TabIndex = 1
        Me.tabp2.Text = "행위정의"
        Me.tabp2.UseVisualStyleBackColor = True
        '
        'txtR2
        '
        '
        '
        '
        Me.txtR2.Border.Class = "TextBoxBorder"
        Me.txtR2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtR2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtR2.Font = New System.Drawing.Font("굴림", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtR2.Location = New System.Drawing.Point(3, 3)
        Me.txtR2.Multiline = True
        Me.txtR2.Name = "txtR2"
        Me.txtR2.PreventEnterBeep = True
        Me.txtR2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtR2.Size = New System.Drawing.Size(774, 261)
        Me.txtR2.TabIndex = 1
        '
        'tabp3
        '
        Me.tabp3.Controls.Add(Me.txtR3)
        Me.tabp3.Location = New System.Drawing.Point(4, 22)
        Me.tabp3.Name = "tabp3"
        Me.tabp3.Padding = New System.Windows.Forms.Padding(3)
        Me.tabp3.Size = New System.Drawing.Size(780, 267)
        Me.tabp3.TabIndex = 2
        Me.tabp3.Text = "고시"
        Me.tabp3.UseVisualStyleBackColor = True
        '
        'txtR3
        '
        '
        '
        '
        Me.txtR3.Border.Class = "TextBoxBorder"
        Me.txtR3.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtR3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtR3.Font = New System.Drawing.Font("굴림", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtR3.Location = New System.Drawing.Point(3, 3)
        Me.txtR3.Multiline = True
        Me.txtR3.Name = "txtR3"
        Me.txtR3.PreventEnterBeep = True
        Me.txtR3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtR3.Size = New System.Drawing.Size(774, 261)
        Me.txtR3.TabIndex = 2
        '
        'tabp4
        '
        Me.tabp4.Controls.Add(Me.txtR4)
        Me.tabp4.Location = New System.Drawing.Point(4, 22)
        Me.tabp4.Name = "tabp4"
        Me.tabp4.Padding = New System.Windows.Forms.Padding(3)
        Me.tabp4.Size = New System.Drawing.Size(780, 267)
        Me.tabp4.TabIndex = 3
        Me.tabp4.Text = "효능효과"
        Me.tabp4.UseVisualStyleBackColor = True
        '
        'txtR4
        '
        '
        '
        '
        Me.txtR4.Border.Class = "TextBoxBorder"
        Me.txtR4.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtR4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtR4.Font = New System.Drawing.Font("굴림", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtR4.Location = New System.Drawing.Point(3, 3)
        Me.txtR4.Multiline = True
        Me.txtR4.Name = "txtR4"
        Me.txtR4.PreventEnterBeep = True
        Me.txtR4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtR4.Size = New System.Drawing.Size(774, 261)
        Me.txtR4.TabIndex = 3
        '
        'frmROICheckResult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(788, 617)
        Me.Controls.Add(Me.pnlCenter)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmROICheckResult"
        Me.Text = "점검정보"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        CType(Me.sprDisease, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprDisease_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprNeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprNeed_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCenter.ResumeLayout(False)
        Me.tabResult.ResumeLayout(False)
        Me.tabp1.ResumeLayout(False)
        Me.tabp2.ResumeLayout(False)
        Me.tabp3.ResumeLayout(False)
        Me.tabp4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlTop As DevComponents.DotNetBar.PanelEx
    Friend WithEvents pnlBottom As DevComponents.DotNetBar.PanelEx
    Friend WithEvents pnlCenter As DevComponents.DotNetBar.PanelEx
    Friend WithEvents sprDisease As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprDisease_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents sprNeed As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprNeed_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents tabResult As System.Windows.Forms.TabControl
    Friend WithEvents tabp1 As System.Windows.Forms.TabPage
    Friend WithEvents tabp2 As System.Windows.Forms.TabPage
    Friend WithEvents tabp3 As System.Windows.Forms.TabPage
    Friend WithEvents tabp4 As System.Windows.Forms.TabPage
    Friend WithEvents btnClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtMsgName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtMsgCode As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtR1 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtR2 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtR3 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtR4 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents btnExceptList As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnExceptionAdd As DevComponents.DotNetBar.ButtonX
End Class

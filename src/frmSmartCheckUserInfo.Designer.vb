Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports FarPoint.Win.Spread

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSmartCheckUserInfo
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim CellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim CellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSmartCheckUserInfo))
        Me.pnlTop = New DevComponents.DotNetBar.PanelEx()
        Me.pnlTopNext = New DevComponents.DotNetBar.PanelEx()
        Me.LabelX9 = New DevComponents.DotNetBar.LabelX()
        Me.cmbSaup = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnHosInfo = New DevComponents.DotNetBar.ButtonX()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnDelete = New DevComponents.DotNetBar.ButtonX()
        Me.btnSave = New DevComponents.DotNetBar.ButtonX()
        Me.btnExit = New DevComponents.DotNetBar.ButtonX()
        Me.pnlBottomRight = New DevComponents.DotNetBar.PanelEx()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.cmbID = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtMacAddress = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.txtIP = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX13 = New DevComponents.DotNetBar.LabelX()
        Me.cmbComputer = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtRePassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX16 = New DevComponents.DotNetBar.LabelX()
        Me.txtTel = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX11 = New DevComponents.DotNetBar.LabelX()
        Me.txtIDName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.txtPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.txtID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.pnlBottomLeft = New DevComponents.DotNetBar.PanelEx()
        Me.sprList = New FarPoint.Win.Spread.FpSpread()
        Me.sprList_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.pnlTopNext.SuspendLayout()
        Me.pnlBottomRight.SuspendLayout()
        Me.pnlBottomLeft.SuspendLayout()
        CType(Me.sprList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprList_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlTop.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.pnlTop.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Font = New System.Drawing.Font("굴림", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(889, 41)
        Me.pnlTop.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlTop.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlTop.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlTop.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlTop.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlTop.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlTop.Style.GradientAngle = 90
        Me.pnlTop.TabIndex = 0
        Me.pnlTop.Text = "SmartCheck 사용자 관리"
        '
        'pnlTopNext
        '
        Me.pnlTopNext.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlTopNext.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.pnlTopNext.Controls.Add(Me.LabelX9)
        Me.pnlTopNext.Controls.Add(Me.cmbSaup)
        Me.pnlTopNext.Controls.Add(Me.btnHosInfo)
        Me.pnlTopNext.Controls.Add(Me.btnCancel)
        Me.pnlTopNext.Controls.Add(Me.btnDelete)
        Me.pnlTopNext.Controls.Add(Me.btnSave)
        Me.pnlTopNext.Controls.Add(Me.btnExit)
        Me.pnlTopNext.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlTopNext.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTopNext.Location = New System.Drawing.Point(0, 41)
        Me.pnlTopNext.Name = "pnlTopNext"
        Me.pnlTopNext.Size = New System.Drawing.Size(889, 41)
        Me.pnlTopNext.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlTopNext.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlTopNext.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlTopNext.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlTopNext.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlTopNext.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlTopNext.Style.GradientAngle = 90
        Me.pnlTopNext.TabIndex = 7
        '
        'LabelX9
        '
        '
        '
        '
        Me.LabelX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX9.Location = New System.Drawing.Point(233, 10)
        Me.LabelX9.Name = "LabelX9"
        Me.LabelX9.Size = New System.Drawing.Size(126, 16)
        Me.LabelX9.TabIndex = 26
        Me.LabelX9.Text = "사업자"
        Me.LabelX9.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'cmbSaup
        '
        Me.cmbSaup.DisplayMember = "Text"
        Me.cmbSaup.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSaup.FormattingEnabled = True
        Me.cmbSaup.ItemHeight = 15
        Me.cmbSaup.Location = New System.Drawing.Point(364, 10)
        Me.cmbSaup.Name = "cmbSaup"
        Me.cmbSaup.Size = New System.Drawing.Size(110, 21)
        Me.cmbSaup.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbSaup.TabIndex = 25
        '
        'btnHosInfo
        '
        Me.btnHosInfo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnHosInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHosInfo.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnHosInfo.Location = New System.Drawing.Point(508, 6)
        Me.btnHosInfo.Name = "btnHosInfo"
        Me.btnHosInfo.Size = New System.Drawing.Size(92, 27)
        Me.btnHosInfo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnHosInfo.Symbol = ChrW(&HF007)
        Me.btnHosInfo.SymbolColor = System.Drawing.Color.Blue
        Me.btnHosInfo.SymbolSize = 15.0!
        Me.btnHosInfo.TabIndex = 24
        Me.btnHosInfo.Text = "가입정보"
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnCancel.Location = New System.Drawing.Point(754, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(65, 27)
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCancel.Symbol = ChrW(&HF021)
        Me.btnCancel.SymbolColor = System.Drawing.Color.Blue
        Me.btnCancel.SymbolSize = 15.0!
        Me.btnCancel.TabIndex = 23
        Me.btnCancel.Text = "취소"
        '
        'btnDelete
        '
        Me.btnDelete.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnDelete.Location = New System.Drawing.Point(687, 6)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(65, 27)
        Me.btnDelete.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnDelete.Symbol = ChrW(&HF00D)
        Me.btnDelete.SymbolColor = System.Drawing.Color.Red
        Me.btnDelete.SymbolSize = 15.0!
        Me.btnDelete.TabIndex = 19
        Me.btnDelete.Text = "삭제"
        '
        'btnSave
        '
        Me.btnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnSave.Location = New System.Drawing.Point(620, 6)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(65, 27)
        Me.btnSave.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSave.Symbol = ChrW(&HF00C)
        Me.btnSave.SymbolColor = System.Drawing.Color.Blue
        Me.btnSave.SymbolSize = 10.0!
        Me.btnSave.TabIndex = 18
        Me.btnSave.Text = "등록"
        '
        'btnExit
        '
        Me.btnExit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btnExit.Location = New System.Drawing.Point(821, 6)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(65, 27)
        Me.btnExit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnExit.Symbol = ChrW(&HF011)
        Me.btnExit.SymbolColor = System.Drawing.Color.Red
        Me.btnExit.SymbolSize = 15.0!
        Me.btnExit.TabIndex = 17
        Me.btnExit.Text = "종료"
        '
        'pnlBottomRight
        '
        Me.pnlBottomRight.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlBottomRight.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.pnlBottomRight.Controls.Add(Me.LabelX3)
        Me.pnlBottomRight.Controls.Add(Me.cmbID)
        Me.pnlBottomRight.Controls.Add(Me.txtMacAddress)
        Me.pnlBottomRight.Controls.Add(Me.LabelX2)
        Me.pnlBottomRight.Controls.Add(Me.txtIP)
        Me.pnlBottomRight.Controls.Add(Me.LabelX1)
        Me.pnlBottomRight.Controls.Add(Me.LabelX13)
        Me.pnlBottomRight.Controls.Add(Me.cmbComputer)
        Me.pnlBottomRight.Controls.Add(Me.txtRePassword)
        Me.pnlBottomRight.Controls.Add(Me.LabelX16)
        Me.pnlBottomRight.Controls.Add(Me.txtTel)
        Me.pnlBottomRight.Controls.Add(Me.LabelX11)
        Me.pnlBottomRight.Controls.Add(Me.txtIDName)
        Me.pnlBottomRight.Controls.Add(Me.LabelX8)
        Me.pnlBottomRight.Controls.Add(Me.LabelX6)
        Me.pnlBottomRight.Controls.Add(Me.txtPassword)
        Me.pnlBottomRight.Controls.Add(Me.LabelX7)
        Me.pnlBottomRight.Controls.Add(Me.LabelX5)
        Me.pnlBottomRight.Controls.Add(Me.txtID)
        Me.pnlBottomRight.Controls.Add(Me.LabelX4)
        Me.pnlBottomRight.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlBottomRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlBottomRight.Location = New System.Drawing.Point(475, 82)
        Me.pnlBottomRight.Name = "pnlBottomRight"
        Me.pnlBottomRight.Size = New System.Drawing.Size(414, 428)
        Me.pnlBottomRight.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlBottomRight.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlBottomRight.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlBottomRight.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlBottomRight.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlBottomRight.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlBottomRight.Style.GradientAngle = 90
        Me.pnlBottomRight.TabIndex = 8
        '
        'LabelX3
        '
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Location = New System.Drawing.Point(5, 215)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(126, 16)
        Me.LabelX3.TabIndex = 49
        Me.LabelX3.Text = "병원 아이디"
        Me.LabelX3.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'cmbID
        '
        Me.cmbID.DisplayMember = "Text"
        Me.cmbID.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbID.FormattingEnabled = True
        Me.cmbID.ItemHeight = 15
        Me.cmbID.Location = New System.Drawing.Point(136, 215)
        Me.cmbID.Name = "cmbID"
        Me.cmbID.Size = New System.Drawing.Size(196, 21)
        Me.cmbID.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbID.TabIndex = 9
        '
        'txtMacAddress
        '
        '
        '
        '
        Me.txtMacAddress.Border.Class = "TextBoxBorder"
        Me.txtMacAddress.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMacAddress.Location = New System.Drawing.Point(136, 190)
        Me.txtMacAddress.Name = "txtMacAddress"
        Me.txtMacAddress.PreventEnterBeep = True
        Me.txtMacAddress.Size = New System.Drawing.Size(112, 21)
        Me.txtMacAddress.TabIndex = 7
        '
        'LabelX2
        '
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Location = New System.Drawing.Point(5, 190)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(126, 16)
        Me.LabelX2.TabIndex = 46
        Me.LabelX2.Text = "Mac Address"
        Me.LabelX2.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtIP
        '
        '
        '
        '
        Me.txtIP.Border.Class = "TextBoxBorder"
        Me.txtIP.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIP.Location = New System.Drawing.Point(136, 165)
        Me.txtIP.Name = "txtIP"
        Me.txtIP.PreventEnterBeep = True
        Me.txtIP.Size = New System.Drawing.Size(112, 21)
        Me.txtIP.TabIndex = 6
        '
        'LabelX1
        '
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Location = New System.Drawing.Point(5, 165)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(126, 16)
        Me.LabelX1.TabIndex = 44
        Me.LabelX1.Text = "컴퓨터 IP"
        Me.LabelX1.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX13
        '
        '
        '
        '
        Me.LabelX13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX13.Location = New System.Drawing.Point(5, 140)
        Me.LabelX13.Name = "LabelX13"
        Me.LabelX13.Size = New System.Drawing.Size(126, 16)
        Me.LabelX13.TabIndex = 43
        Me.LabelX13.Text = "컴퓨터이름"
        Me.LabelX13.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'cmbComputer
        '
        Me.cmbComputer.DisplayMember = "Text"
        Me.cmbComputer.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbComputer.FormattingEnabled = True
        Me.cmbComputer.ItemHeight = 15
        Me.cmbComputer.Location = New System.Drawing.Point(136, 140)
        Me.cmbComputer.Name = "cmbComputer"
        Me.cmbComputer.Size = New System.Drawing.Size(196, 21)
        Me.cmbComputer.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbComputer.TabIndex = 5
        '
        'txtRePassword
        '
        '
        '
        '
        Me.txtRePassword.Border.Class = "TextBoxBorder"
        Me.txtRePassword.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtRePassword.Location = New System.Drawing.Point(136, 65)
        Me.txtRePassword.Name = "txtRePassword"
        Me.txtRePassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtRePassword.PreventEnterBeep = True
        Me.txtRePassword.Size = New System.Drawing.Size(106, 21)
        Me.txtRePassword.TabIndex = 2
        '
        'LabelX16
        '
        '
        '
        '
        Me.LabelX16.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX16.Location = New System.Drawing.Point(5, 65)
        Me.LabelX16.Name = "LabelX16"
        Me.LabelX16.Size = New System.Drawing.Size(126, 16)
        Me.LabelX16.TabIndex = 40
        Me.LabelX16.Text = "패스워드 확인"
        Me.LabelX16.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtTel
        '
        '
        '
        '
        Me.txtTel.Border.Class = "TextBoxBorder"
        Me.txtTel.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtTel.Location = New System.Drawing.Point(136, 115)
        Me.txtTel.Name = "txtTel"
        Me.txtTel.PreventEnterBeep = True
        Me.txtTel.Size = New System.Drawing.Size(112, 21)
        Me.txtTel.TabIndex = 4
        '
        'LabelX11
        '
        '
        '
        '
        Me.LabelX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX11.Location = New System.Drawing.Point(5, 115)
        Me.LabelX11.Name = "LabelX11"
        Me.LabelX11.Size = New System.Drawing.Size(126, 16)
        Me.LabelX11.TabIndex = 38
        Me.LabelX11.Text = "전화번호"
        Me.LabelX11.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtIDName
        '
        '
        '
        '
        Me.txtIDName.Border.Class = "TextBoxBorder"
        Me.txtIDName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIDName.Location = New System.Drawing.Point(136, 90)
        Me.txtIDName.Name = "txtIDName"
        Me.txtIDName.PreventEnterBeep = True
        Me.txtIDName.Size = New System.Drawing.Size(74, 21)
        Me.txtIDName.TabIndex = 3
        '
        'LabelX8
        '
        '
        '
        '
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX8.Location = New System.Drawing.Point(5, 90)
        Me.LabelX8.Name = "LabelX8"
        Me.LabelX8.Size = New System.Drawing.Size(126, 16)
        Me.LabelX8.TabIndex = 36
        Me.LabelX8.Text = "사용자이름"
        Me.LabelX8.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX6
        '
        '
        '
        '
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.ForeColor = System.Drawing.Color.Blue
        Me.LabelX6.Location = New System.Drawing.Point(248, 40)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(167, 16)
        Me.LabelX6.TabIndex = 35
        Me.LabelX6.Text = "(한글사용불가)"
        '
        'txtPassword
        '
        '
        '
        '
        Me.txtPassword.Border.Class = "TextBoxBorder"
        Me.txtPassword.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPassword.Location = New System.Drawing.Point(136, 40)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.PreventEnterBeep = True
        Me.txtPassword.Size = New System.Drawing.Size(106, 21)
        Me.txtPassword.TabIndex = 1
        '
        'LabelX7
        '
        '
        '
        '
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX7.Location = New System.Drawing.Point(5, 40)
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.Size = New System.Drawing.Size(126, 16)
        Me.LabelX7.TabIndex = 33
        Me.LabelX7.Text = "패스워드"
        Me.LabelX7.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX5
        '
        '
        '
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.ForeColor = System.Drawing.Color.Blue
        Me.LabelX5.Location = New System.Drawing.Point(248, 15)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(167, 16)
        Me.LabelX5.TabIndex = 32
        Me.LabelX5.Text = "(5자이상, 한글사용불가)"
        '
        'txtID
        '
        '
        '
        '
        Me.txtID.Border.Class = "TextBoxBorder"
        Me.txtID.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtID.Location = New System.Drawing.Point(136, 15)
        Me.txtID.Name = "txtID"
        Me.txtID.PreventEnterBeep = True
        Me.txtID.Size = New System.Drawing.Size(106, 21)
        Me.txtID.TabIndex = 0
        '
        'LabelX4
        '
        '
        '
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Location = New System.Drawing.Point(5, 15)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(126, 16)
        Me.LabelX4.TabIndex = 30
        Me.LabelX4.Text = "아이디"
        Me.LabelX4.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'pnlBottomLeft
        '
        Me.pnlBottomLeft.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlBottomLeft.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.pnlBottomLeft.Controls.Add(Me.sprList)
        Me.pnlBottomLeft.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlBottomLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBottomLeft.Location = New System.Drawing.Point(0, 82)
        Me.pnlBottomLeft.Name = "pnlBottomLeft"
        Me.pnlBottomLeft.Size = New System.Drawing.Size(475, 428)
        Me.pnlBottomLeft.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlBottomLeft.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlBottomLeft.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlBottomLeft.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlBottomLeft.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlBottomLeft.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlBottomLeft.Style.GradientAngle = 90
        Me.pnlBottomLeft.TabIndex = 12
        '
        'sprList
        '
        Me.sprList.AccessibleDescription = ""
        Me.sprList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sprList.Location = New System.Drawing.Point(0, 0)
        Me.sprList.Name = "sprList"
        Me.sprList.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprList_Sheet1})
        Me.sprList.Size = New System.Drawing.Size(475, 428)
        Me.sprList.TabIndex = 0
        Me.sprList.SetActiveViewport(0, -1, -1)
        '
        'sprList_Sheet1
        '
        Me.sprList_Sheet1.Reset()
        Me.sprList_Sheet1.SheetName = "Sheet1"
        Me.sprList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprList_Sheet1.ColumnCount = 8
        Me.sprList_Sheet1.RowCount = 0
        Me.sprList_Sheet1.RowHeader.ColumnCount = 0
        Me.sprList_Sheet1.ActiveColumnIndex = -1
        Me.sprList_Sheet1.ActiveRowIndex = -1
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "아이디"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "병원아이디"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "사용자이름"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "컴퓨터이름"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "IP"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "MacAddress"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "전화번호"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "패스워드"
        Me.sprList_Sheet1.Columns.Get(0).CellType = CellType1
        Me.sprList_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(0).Label = "아이디"
        Me.sprList_Sheet1.Columns.Get(0).Locked = True
        Me.sprList_Sheet1.Columns.Get(0).Tag = "아이디"
        Me.sprList_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(0).Width = 76.0!
        Me.sprList_Sheet1.Columns.Get(1).CellType = CellType2
        Me.sprList_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(1).Label = "병원아이디"
        Me.sprList_Sheet1.Columns.Get(1).Locked = True
        Me.sprList_Sheet1.Columns.Get(1).Tag = "병원아이디"
        Me.sprList_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(1).Width = 76.0!
        Me.sprList_Sheet1.Columns.Get(2).CellType = CellType3
        Me.sprList_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(2).Label = "사용자이름"
        Me.sprList_Sheet1.Columns.Get(2).Locked = True
        Me.sprList_Sheet1.Columns.Get(2).Tag = "사용자이름"
        Me.sprList_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(2).Width = 92.0!
        Me.sprList_Sheet1.Columns.Get(3).CellType = CellType4
        Me.sprList_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(3).Label = "컴퓨터이름"
        Me.sprList_Sheet1.Columns.Get(3).Locked = True
        Me.sprList_Sheet1.Columns.Get(3).Tag = "컴퓨터이름"
        Me.sprList_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(3).Width = 92.0!
        Me.sprList_Sheet1.Columns.Get(4).CellType = CellType5
        Me.sprList_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(4).Label = "IP"
        Me.sprList_Sheet1.Columns.Get(4).Locked = True
        Me.sprList_Sheet1.Columns.Get(4).Tag = "IP"
        Me.sprList_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(4).Width = 135.0!
        Me.sprList_Sheet1.Columns.Get(5).CellType = CellType6
        Me.sprList_Sheet1.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(5).Label = "MacAddress"
        Me.sprList_Sheet1.Columns.Get(5).Locked = True
        Me.sprList_Sheet1.Columns.Get(5).Tag = "MacAddress"
        Me.sprList_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(5).Width = 141.0!
        Me.sprList_Sheet1.Columns.Get(6).CellType = CellType7
        Me.sprList_Sheet1.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(6).Label = "전화번호"
        Me.sprList_Sheet1.Columns.Get(6).Locked = True
        Me.sprList_Sheet1.Columns.Get(6).Tag = "전화번호"
        Me.sprList_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(6).Width = 133.0!
        Me.sprList_Sheet1.Columns.Get(7).CellType = CellType8
        Me.sprList_Sheet1.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(7).Label = "패스워드"
        Me.sprList_Sheet1.Columns.Get(7).Locked = True
        Me.sprList_Sheet1.Columns.Get(7).Tag = "패스워드"
        Me.sprList_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(7).Width = 104.0!
        Me.sprList_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'frmSmartCheckUserInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(889, 510)
        Me.Controls.Add(Me.pnlBottomLeft)
        Me.Controls.Add(Me.pnlBottomRight)
        Me.Controls.Add(Me.pnlTopNext)
        Me.Controls.Add(Me.pnlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSmartCheckUserInfo"
        Me.Text = "SmartCheck 사용자관리"
        Me.pnlTopNext.ResumeLayout(False)
        Me.pnlBottomRight.ResumeLayout(False)
        Me.pnlBottomLeft.ResumeLayout(False)
        CType(Me.sprList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprList_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTop As PanelEx
    Friend WithEvents pnlTopNext As DevComponents.DotNetBar.PanelEx
    Friend WithEvents pnlBottomRight As DevComponents.DotNetBar.PanelEx
    Friend WithEvents pnlBottomLeft As DevComponents.DotNetBar.PanelEx
    Friend WithEvents sprList As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprList_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnDelete As ButtonX
    Friend WithEvents btnSave As ButtonX
    Friend WithEvents btnExit As ButtonX
    Friend WithEvents btnCancel As ButtonX
    Friend WithEvents btnHosInfo As ButtonX
    Friend WithEvents txtRePassword As TextBoxX
    Friend WithEvents LabelX16 As LabelX
    Friend WithEvents txtTel As TextBoxX
    Friend WithEvents LabelX11 As LabelX
    Friend WithEvents txtIDName As TextBoxX
    Friend WithEvents LabelX8 As LabelX
    Friend WithEvents LabelX6 As LabelX
    Friend WithEvents txtPassword As TextBoxX
    Friend WithEvents LabelX7 As LabelX
    Friend WithEvents LabelX5 As LabelX
    Friend WithEvents txtID As TextBoxX
    Friend WithEvents LabelX4 As LabelX
    Friend WithEvents LabelX3 As LabelX
    Friend WithEvents cmbID As ComboBoxEx
    Friend WithEvents txtMacAddress As TextBoxX
    Friend WithEvents LabelX2 As LabelX
    Friend WithEvents txtIP As TextBoxX
    Friend WithEvents LabelX1 As LabelX
    Friend WithEvents LabelX13 As LabelX
    Friend WithEvents cmbComputer As ComboBoxEx
    Friend WithEvents LabelX9 As LabelX
    Friend WithEvents cmbSaup As ComboBoxEx
End Class

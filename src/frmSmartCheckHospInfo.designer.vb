<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSmartCheckHospInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSmartCheckHospInfo))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtRePassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX16 = New DevComponents.DotNetBar.LabelX()
        Me.txtPtPersons = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX14 = New DevComponents.DotNetBar.LabelX()
        Me.chkYewe = New System.Windows.Forms.CheckBox()
        Me.LabelX13 = New DevComponents.DotNetBar.LabelX()
        Me.cmbKwamok = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtHosFax = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX12 = New DevComponents.DotNetBar.LabelX()
        Me.txtHosTel = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX11 = New DevComponents.DotNetBar.LabelX()
        Me.txtHosJuso = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX10 = New DevComponents.DotNetBar.LabelX()
        Me.txtPost = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX9 = New DevComponents.DotNetBar.LabelX()
        Me.txtDaepyo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.txtPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.txtID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.txtHosName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.txtYoyangkiho = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.cmbSaup = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LabelX15 = New DevComponents.DotNetBar.LabelX()
        Me.btnExit = New DevComponents.DotNetBar.ButtonX()
        Me.btnSign = New DevComponents.DotNetBar.ButtonX()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtRePassword)
        Me.GroupBox1.Controls.Add(Me.LabelX16)
        Me.GroupBox1.Controls.Add(Me.txtPtPersons)
        Me.GroupBox1.Controls.Add(Me.LabelX14)
        Me.GroupBox1.Controls.Add(Me.chkYewe)
        Me.GroupBox1.Controls.Add(Me.LabelX13)
        Me.GroupBox1.Controls.Add(Me.cmbKwamok)
        Me.GroupBox1.Controls.Add(Me.txtHosFax)
        Me.GroupBox1.Controls.Add(Me.LabelX12)
        Me.GroupBox1.Controls.Add(Me.txtHosTel)
        Me.GroupBox1.Controls.Add(Me.LabelX11)
        Me.GroupBox1.Controls.Add(Me.txtHosJuso)
        Me.GroupBox1.Controls.Add(Me.LabelX10)
        Me.GroupBox1.Controls.Add(Me.txtPost)
        Me.GroupBox1.Controls.Add(Me.LabelX9)
        Me.GroupBox1.Controls.Add(Me.txtDaepyo)
        Me.GroupBox1.Controls.Add(Me.LabelX8)
        Me.GroupBox1.Controls.Add(Me.LabelX6)
        Me.GroupBox1.Controls.Add(Me.txtPassword)
        Me.GroupBox1.Controls.Add(Me.LabelX7)
        Me.GroupBox1.Controls.Add(Me.LabelX5)
        Me.GroupBox1.Controls.Add(Me.txtID)
        Me.GroupBox1.Controls.Add(Me.LabelX4)
        Me.GroupBox1.Controls.Add(Me.txtHosName)
        Me.GroupBox1.Controls.Add(Me.LabelX3)
        Me.GroupBox1.Controls.Add(Me.txtYoyangkiho)
        Me.GroupBox1.Controls.Add(Me.LabelX2)
        Me.GroupBox1.Controls.Add(Me.LabelX1)
        Me.GroupBox1.Controls.Add(Me.cmbSaup)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(460, 352)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "병원정보확인"
        '
        'txtRePassword
        '
        Me.txtRePassword.Border.Class = "TextBoxBorder"
        Me.txtRePassword.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtRePassword.Location = New System.Drawing.Point(138, 146)
        Me.txtRePassword.Name = "txtRePassword"
        Me.txtRePassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtRePassword.PreventEnterBeep = True
        Me.txtRePassword.Size = New System.Drawing.Size(106, 21)
        Me.txtRePassword.TabIndex = 5
        '
        'LabelX16
        '
        Me.LabelX16.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX16.Location = New System.Drawing.Point(7, 146)
        Me.LabelX16.Name = "LabelX16"
        Me.LabelX16.Size = New System.Drawing.Size(126, 16)
        Me.LabelX16.TabIndex = 28
        Me.LabelX16.Text = "패스워드 확인"
        Me.LabelX16.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtPtPersons
        '
        Me.txtPtPersons.Border.Class = "TextBoxBorder"
        Me.txtPtPersons.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPtPersons.Location = New System.Drawing.Point(138, 345)
        Me.txtPtPersons.Name = "txtPtPersons"
        Me.txtPtPersons.PreventEnterBeep = True
        Me.txtPtPersons.Size = New System.Drawing.Size(55, 21)
        Me.txtPtPersons.TabIndex = 27
        Me.txtPtPersons.Visible = False
        '
        'LabelX14
        '
        Me.LabelX14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX14.Location = New System.Drawing.Point(7, 345)
        Me.LabelX14.Name = "LabelX14"
        Me.LabelX14.Size = New System.Drawing.Size(126, 16)
        Me.LabelX14.TabIndex = 26
        Me.LabelX14.Text = "물리치료사 수"
        Me.LabelX14.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelX14.Visible = False
        '
        'chkYewe
        '
        Me.chkYewe.ForeColor = System.Drawing.Color.Blue
        Me.chkYewe.Location = New System.Drawing.Point(138, 325)
        Me.chkYewe.Name = "chkYewe"
        Me.chkYewe.Size = New System.Drawing.Size(193, 22)
        Me.chkYewe.TabIndex = 12
        Me.chkYewe.Text = "의약분업 예외 대상기관"
        Me.chkYewe.UseVisualStyleBackColor = True
        '
        'LabelX13
        '
        Me.LabelX13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX13.Location = New System.Drawing.Point(7, 296)
        Me.LabelX13.Name = "LabelX13"
        Me.LabelX13.Size = New System.Drawing.Size(126, 16)
        Me.LabelX13.TabIndex = 24
        Me.LabelX13.Text = "요양기관 표시과목"
        Me.LabelX13.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'cmbKwamok
        '
        Me.cmbKwamok.DisplayMember = "Text"
        Me.cmbKwamok.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbKwamok.FormattingEnabled = True
        Me.cmbKwamok.ItemHeight = 15
        Me.cmbKwamok.Location = New System.Drawing.Point(138, 296)
        Me.cmbKwamok.Name = "cmbKwamok"
        Me.cmbKwamok.Size = New System.Drawing.Size(196, 21)
        Me.cmbKwamok.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbKwamok.TabIndex = 11
        '
        'txtHosFax
        '
        Me.txtHosFax.Border.Class = "TextBoxBorder"
        Me.txtHosFax.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtHosFax.Location = New System.Drawing.Point(138, 271)
        Me.txtHosFax.Name = "txtHosFax"
        Me.txtHosFax.PreventEnterBeep = True
        Me.txtHosFax.Size = New System.Drawing.Size(112, 21)
        Me.txtHosFax.TabIndex = 10
        '
        'LabelX12
        '
        Me.LabelX12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX12.Location = New System.Drawing.Point(7, 271)
        Me.LabelX12.Name = "LabelX12"
        Me.LabelX12.Size = New System.Drawing.Size(126, 16)
        Me.LabelX12.TabIndex = 21
        Me.LabelX12.Text = "팩스번호"
        Me.LabelX12.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtHosTel
        '
        Me.txtHosTel.Border.Class = "TextBoxBorder"
        Me.txtHosTel.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtHosTel.Location = New System.Drawing.Point(138, 246)
        Me.txtHosTel.Name = "txtHosTel"
        Me.txtHosTel.PreventEnterBeep = True
        Me.txtHosTel.Size = New System.Drawing.Size(112, 21)
        Me.txtHosTel.TabIndex = 9
        '
        'LabelX11
        '
        Me.LabelX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX11.Location = New System.Drawing.Point(7, 246)
        Me.LabelX11.Name = "LabelX11"
        Me.LabelX11.Size = New System.Drawing.Size(126, 16)
        Me.LabelX11.TabIndex = 19
        Me.LabelX11.Text = "전화번호"
        Me.LabelX11.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtHosJuso
        '
        Me.txtHosJuso.Border.Class = "TextBoxBorder"
        Me.txtHosJuso.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtHosJuso.Location = New System.Drawing.Point(138, 221)
        Me.txtHosJuso.Name = "txtHosJuso"
        Me.txtHosJuso.PreventEnterBeep = True
        Me.txtHosJuso.Size = New System.Drawing.Size(304, 21)
        Me.txtHosJuso.TabIndex = 8
        '
        'LabelX10
        '
        Me.LabelX10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX10.Location = New System.Drawing.Point(7, 221)
        Me.LabelX10.Name = "LabelX10"
        Me.LabelX10.Size = New System.Drawing.Size(126, 16)
        Me.LabelX10.TabIndex = 17
        Me.LabelX10.Text = "주소"
        Me.LabelX10.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtPost
        '
        Me.txtPost.Border.Class = "TextBoxBorder"
        Me.txtPost.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPost.Location = New System.Drawing.Point(138, 196)
        Me.txtPost.Name = "txtPost"
        Me.txtPost.PreventEnterBeep = True
        Me.txtPost.Size = New System.Drawing.Size(55, 21)
        Me.txtPost.TabIndex = 7
        '
        'LabelX9
        '
        Me.LabelX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX9.Location = New System.Drawing.Point(7, 196)
        Me.LabelX9.Name = "LabelX9"
        Me.LabelX9.Size = New System.Drawing.Size(126, 16)
        Me.LabelX9.TabIndex = 15
        Me.LabelX9.Text = "우편번호"
        Me.LabelX9.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtDaepyo
        '
        Me.txtDaepyo.Border.Class = "TextBoxBorder"
        Me.txtDaepyo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDaepyo.Location = New System.Drawing.Point(138, 171)
        Me.txtDaepyo.Name = "txtDaepyo"
        Me.txtDaepyo.PreventEnterBeep = True
        Me.txtDaepyo.Size = New System.Drawing.Size(74, 21)
        Me.txtDaepyo.TabIndex = 6
        '
        'LabelX8
        '
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX8.Location = New System.Drawing.Point(7, 171)
        Me.LabelX8.Name = "LabelX8"
        Me.LabelX8.Size = New System.Drawing.Size(126, 16)
        Me.LabelX8.TabIndex = 13
        Me.LabelX8.Text = "담당자(대표자)"
        Me.LabelX8.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX6
        '
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.ForeColor = System.Drawing.Color.Blue
        Me.LabelX6.Location = New System.Drawing.Point(250, 121)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(167, 16)
        Me.LabelX6.TabIndex = 12
        Me.LabelX6.Text = "(한글사용불가)"
        '
        'txtPassword
        '
        Me.txtPassword.Border.Class = "TextBoxBorder"
        Me.txtPassword.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPassword.Location = New System.Drawing.Point(138, 121)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.PreventEnterBeep = True
        Me.txtPassword.Size = New System.Drawing.Size(106, 21)
        Me.txtPassword.TabIndex = 4
        '
        'LabelX7
        '
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX7.Location = New System.Drawing.Point(7, 121)
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.Size = New System.Drawing.Size(126, 16)
        Me.LabelX7.TabIndex = 10
        Me.LabelX7.Text = "관리자 패스워드"
        Me.LabelX7.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX5
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.ForeColor = System.Drawing.Color.Blue
        Me.LabelX5.Location = New System.Drawing.Point(250, 96)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(167, 16)
        Me.LabelX5.TabIndex = 9
        Me.LabelX5.Text = "(5자이상, 한글사용불가)"
        '
        'txtID
        '
        Me.txtID.Border.Class = "TextBoxBorder"
        Me.txtID.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtID.Location = New System.Drawing.Point(138, 96)
        Me.txtID.Name = "txtID"
        Me.txtID.PreventEnterBeep = True
        Me.txtID.Size = New System.Drawing.Size(106, 21)
        Me.txtID.TabIndex = 3
        '
        'LabelX4
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Location = New System.Drawing.Point(7, 96)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(126, 16)
        Me.LabelX4.TabIndex = 7
        Me.LabelX4.Text = "관리자 아이디"
        Me.LabelX4.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtHosName
        '
        Me.txtHosName.Border.Class = "TextBoxBorder"
        Me.txtHosName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtHosName.Location = New System.Drawing.Point(138, 71)
        Me.txtHosName.Name = "txtHosName"
        Me.txtHosName.PreventEnterBeep = True
        Me.txtHosName.Size = New System.Drawing.Size(251, 21)
        Me.txtHosName.TabIndex = 2
        '
        'LabelX3
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Location = New System.Drawing.Point(7, 71)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(126, 16)
        Me.LabelX3.TabIndex = 5
        Me.LabelX3.Text = "요양기관 명칭"
        Me.LabelX3.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtYoyangkiho
        '
        Me.txtYoyangkiho.Border.Class = "TextBoxBorder"
        Me.txtYoyangkiho.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtYoyangkiho.Location = New System.Drawing.Point(138, 46)
        Me.txtYoyangkiho.Name = "txtYoyangkiho"
        Me.txtYoyangkiho.PreventEnterBeep = True
        Me.txtYoyangkiho.Size = New System.Drawing.Size(73, 21)
        Me.txtYoyangkiho.TabIndex = 1
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Location = New System.Drawing.Point(7, 46)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(126, 16)
        Me.LabelX2.TabIndex = 3
        Me.LabelX2.Text = "요양기관 기호"
        Me.LabelX2.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Location = New System.Drawing.Point(7, 21)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(126, 16)
        Me.LabelX1.TabIndex = 1
        Me.LabelX1.Text = "사업자"
        Me.LabelX1.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'cmbSaup
        '
        Me.cmbSaup.DisplayMember = "Text"
        Me.cmbSaup.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSaup.FormattingEnabled = True
        Me.cmbSaup.ItemHeight = 15
        Me.cmbSaup.Location = New System.Drawing.Point(138, 21)
        Me.cmbSaup.Name = "cmbSaup"
        Me.cmbSaup.Size = New System.Drawing.Size(110, 21)
        Me.cmbSaup.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbSaup.TabIndex = 0
        '
        'LabelX15
        '
        Me.LabelX15.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX15.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelX15.ForeColor = System.Drawing.Color.Navy
        Me.LabelX15.Location = New System.Drawing.Point(28, 375)
        Me.LabelX15.Name = "LabelX15"
        Me.LabelX15.Size = New System.Drawing.Size(280, 16)
        Me.LabelX15.TabIndex = 13
        Me.LabelX15.Text = "비트 스마트체크에 가입하시겠습니까?"
        '
        'btnExit
        '
        Me.btnExit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnExit.Location = New System.Drawing.Point(291, 420)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(68, 32)
        Me.btnExit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnExit.Symbol = Global.Microsoft.VisualBasic.ChrW(&HF011)
        Me.btnExit.SymbolColor = System.Drawing.Color.Red
        Me.btnExit.SymbolSize = 15.0!
        Me.btnExit.TabIndex = 14
        Me.btnExit.Text = "종료"
        '
        'btnSign
        '
        Me.btnSign.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSign.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSign.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSign.Location = New System.Drawing.Point(130, 420)
        Me.btnSign.Name = "btnSign"
        Me.btnSign.Size = New System.Drawing.Size(68, 32)
        Me.btnSign.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSign.Symbol = Global.Microsoft.VisualBasic.ChrW(&HF00C)
        Me.btnSign.SymbolColor = System.Drawing.Color.Blue
        Me.btnSign.SymbolSize = 15.0!
        Me.btnSign.TabIndex = 13
        Me.btnSign.Text = "가입"
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnCancel.Location = New System.Drawing.Point(201, 420)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 32)
        Me.btnCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnCancel.Symbol = Global.Microsoft.VisualBasic.ChrW(&HF00D)
        Me.btnCancel.SymbolColor = System.Drawing.Color.Red
        Me.btnCancel.SymbolSize = 15.0!
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "가입취소"
        '
        'frmSmartCheckHospInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(472, 469)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSign)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.LabelX15)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSmartCheckHospInfo"
        Me.Text = "청구사전점검 가입"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPtPersons As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX14 As DevComponents.DotNetBar.LabelX
    Friend WithEvents chkYewe As System.Windows.Forms.CheckBox
    Friend WithEvents LabelX13 As DevComponents.DotNetBar.LabelX
    Friend WithEvents cmbKwamok As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtHosFax As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX12 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtHosTel As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX11 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtHosJuso As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX10 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtPost As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX9 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtDaepyo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtPassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtID As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtHosName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtYoyangkiho As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents cmbSaup As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LabelX15 As DevComponents.DotNetBar.LabelX
    Friend WithEvents btnExit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnSign As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents txtRePassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX16 As DevComponents.DotNetBar.LabelX
End Class

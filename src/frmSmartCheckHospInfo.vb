' Manages registration of a care institution with a remote check service for one selected business
' entry in a form. firstSetting fills the business and department combos, loads the stored
' hospital record into hospR and shows it, and the formLoaded flag then lets later combo changes
' reload the record. Sign validates the form fields, checks membership and ID availability with
' the web service, saves the record, then writes the ID, password and department code to local
' setup. Cancel deletes the registration and blanks those setup values. Both actions toggle the
' Sign and Cancel buttons to match the membership state.
Imports cspModCommon
Imports cspModComSpread
Imports DevComponents.DotNetBar
Imports Newtonsoft.Json
Imports DevComponents.DotNetBar.Controls
Imports System.Runtime.Serialization.Formatters
Imports cspVarSetup
Public Class frmSmartCheckHospInfo
    ''' <summary>
    ''' Record last loaded by hospitalSetting for the selected business entry; the Sign path reads
    ''' its member key and code for the membership check instead of the form values.
    ''' </summary>
    Dim hospR As modSmartCheckStructure.hospitalRecord
    ''' <summary>
    ''' Stays False while firstSetting fills and preselects cmbSaup, so the SelectedValueChanged
    ''' handler does not load the record before the department combo exists.
    ''' </summary>
    Dim formLoaded As Boolean = False
    ''' <summary>
    ''' Must run before the form is used; returns False and leaves formLoaded False if the business
    ''' combo cannot be filled for today's date, passed as yyyyMMdd.
    ''' </summary>
    Public Function firstSetting(ByVal oSaup As String) As Boolean
        '사업자 가져온다
        If valneZo.modSmartCheck.saupComboSet(cmbSaup, Format(Now, "yyyyMMdd"), False) = False Then
            firstSetting = False
            Exit Function
        End If

        ' A blank or whitespace oSaup keeps whatever entry the combo selected by default.
        If Not Trim(oSaup) = "" Then
            cspModCommon.csCombo.SelectedValue(cmbSaup, 0) = oSaup
        End If

        ' Filled before hospitalSetting because the display step sets cmbKwamok.Text from the
        ' record's department code.
        kwamokComboSet()

        Dim oSaupValue As String = cspModCommon.csCombo.SelectedValue(cmbSaup, 0)
        hospitalSetting(oSaupValue)

        formLoaded = True
        firstSetting = True
    End Function

    ''' <summary>
    ''' Rebuilds the fixed department list; each item shows the four-digit code plus its label and
    ''' stores the code as its value, so clearing first prevents duplicates on repeated calls.
    ''' </summary>
    Private Sub kwamokComboSet()
        cmbKwamok.Items.Clear()

        csCombo.ItemsAdd(Me.cmbKwamok, "0000 일반의", "0000")
        csCombo.ItemsAdd(Me.cmbKwamok, "0100 내과통합", "0100")
        csCombo.ItemsAdd(Me.cmbKwamok, "0101 소화기내과", "0101")
        csCombo.ItemsAdd(Me.cmbKwamok, "0102 순환기내과", "0102")
        csCombo.ItemsAdd(Me.cmbKwamok, "0103 호흡기내과", "0103")
        csCombo.ItemsAdd(Me.cmbKwamok, "0104 내분비대사내과", "0104")
        csCombo.ItemsAdd(Me.cmbKwamok, "0105 신장내과", "0105")
        csCombo.ItemsAdd(Me.cmbKwamok, "0106 혈액종양내과", "0106")
        csCombo.ItemsAdd(Me.cmbKwamok, "0107 감염내과", "0107")
        csCombo.ItemsAdd(Me.cmbKwamok, "0108 알레르기내과", "0108")
        csCombo.ItemsAdd(Me.cmbKwamok, "0109 류마티스내과", "0109")
        csCombo.ItemsAdd(Me.cmbKwamok, "0200 신경과", "0200")
        csCombo.ItemsAdd(Me.cmbKwamok, "0300 정신과", "0300")
        csCombo.ItemsAdd(Me.cmbKwamok, "0400 일반외과", "0400")
        csCombo.ItemsAdd(Me.cmbKwamok, "0500 정형외과", "0500")
        csCombo.ItemsAdd(Me.cmbKwamok, "0600 신경외과", "0600")
        csCombo.ItemsAdd(Me.cmbKwamok, "0700 흉곽외과", "0700")
        csCombo.ItemsAdd(Me.cmbKwamok, "0800 성형외과", "0800")
        csCombo.ItemsAdd(Me.cmbKwamok, "0900 마취과", "0900")
        csCombo.ItemsAdd(Me.cmbKwamok, "1000 산부인과", "1000")
        csCombo.ItemsAdd(Me.cmbKwamok, "1100 소아청소년과", "1100")
        csCombo.ItemsAdd(Me.cmbKwamok, "1200 안과", "1200")
        csCombo.ItemsAdd(Me.cmbKwamok, "1300 이비인후과", "1300")
        csCombo.ItemsAdd(Me.cmbKwamok, "1400 피부과", "1400")
        csCombo.ItemsAdd(Me.cmbKwamok, "1500 비뇨기과", "1500")
        csCombo.ItemsAdd(Me.cmbKwamok, "1600 진단방사선과", "1600")
        csCombo.ItemsAdd(Me.cmbKwamok, "1700 치료방사선과", "1700")
        csCombo.ItemsAdd(Me.cmbKwamok, "1800 해부병리과", "1800")
        csCombo.ItemsAdd(Me.cmbKwamok, "1900 임상병리과", "1900")
        csCombo.ItemsAdd(Me.cmbKwamok, "2000 결핵과", "2000")
        csCombo.ItemsAdd(Me.cmbKwamok, "2100 재활의학과", "2100")
        csCombo.ItemsAdd(Me.cmbKwamok, "2200 핵의학과", "2200")
        csCombo.ItemsAdd(Me.cmbKwamok, "2300 가정의학과", "2300")
        csCombo.ItemsAdd(Me.cmbKwamok, "2400 응급의학과", "2400")
        csCombo.ItemsAdd(Me.cmbKwamok, "2500 산업의학과", "2500")
        csCombo.ItemsAdd(Me.cmbKwamok, "2600 예방의학과", "2600")
        csCombo.ItemsAdd(Me.cmbKwamok, "5000 구강악안면외과", "5000")
        csCombo.ItemsAdd(Me.cmbKwamok, "5100 치과보철과", "5100")
        csCombo.ItemsAdd(Me.cmbKwamok, "5200 치과교정과", "5200")
        csCombo.ItemsAdd(Me.cmbKwamok, "5300 소아치과", "5300")
        csCombo.ItemsAdd(Me.cmbKwamok, "5400 치주과", "5400")
        csCombo.ItemsAdd(Me.cmbKwamok, "5500 치과보존과", "5500")
        csCombo.ItemsAdd(Me.cmbKwamok, "5600 구강내과", "5600")
        csCombo.ItemsAdd(Me.cmbKwamok, "5700 구강악안면방사선과", "5700")
        csCombo.ItemsAdd(Me.cmbKwamok, "5800 구강병리과", "5800")
        csCombo.ItemsAdd(Me.cmbKwamok, "5900 예방치과", "5900")
    End Sub

    ''' <summary>
    ''' Loads the record for the entry into hospR, redraws the fields from it, then asks the service
    ''' whether this institution is already registered to set the buttons.
    ''' </summary>
    Private Function hospitalSetting(ByVal Saup As String) As Boolean
        modSmartCheck.hospitalInfoSetting(hospR, Saup, True)
        ' Clearing first matters because hospitalInfoDisplay never touches the password fields and
        ' only ever checks chkYewe, so stale values from a previous entry would otherwise remain.
        Clear()
        hospitalInfoDisplay(hospR)

        ' Sign stays enabled and Cancel disabled unless the service reports this institution as already a member.
        btnSign.Enabled = True
        btnCancel.Enabled = False
        '일단 가입되었는지 확인한다.
        If modSmartCheckWebService.smartCheck_Hospital_Member(hospR.sMemberKey, hospR.sYkiho) = True Then
            btnSign.Enabled = False
            btnCancel.Enabled = True
        End If

        hospitalSetting = True
    End Function

    Private Sub Clear()
        txtYoyangkiho.Text = ""
        txtHosName.Text = ""
        txtID.Text = ""
        txtPassword.Text = ""
        txtRePassword.Text = ""
        txtDaepyo.Text = ""
        txtPost.Text = ""
        txtHosJuso.Text = ""
        txtHosTel.Text = ""
        txtHosFax.Text = ""
        cmbKwamok.Text = ""
        chkYewe.Checked = False
        txtPtPersons.Text = "0"
    End Sub

    Private Function hospitalInfoDisplay(ByVal ohospR As hospitalRecord) As Boolean
        txtYoyangkiho.Text = ohospR.sYkiho
        txtHosName.Text = ohospR.sHospName
        txtID.Text = ohospR.sID
        txtDaepyo.Text = ohospR.sDamdang
        txtPost.Text = ohospR.sPostCode
        txtHosJuso.Text = ohospR.sAddress1
        txtHosTel.Text = ohospR.sTel
        txtHosFax.Text = ohospR.SFax
        cmbKwamok.Text = subjectNameSeek(ohospR.sSubject)
        ' Only sets the box when True; the False case relies on Clear having unchecked it.
        If ohospR.sExceptionPham = True Then chkYewe.Checked = True
        txtPtPersons.Text = ohospR.iPhysical_CNT
        hospitalInfoDisplay = True
    End Function

    Private Sub cmbSaup_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbSaup.SelectedValueChanged
        If formLoaded = True Then
            Dim oSaup As String = cspModCommon.csCombo.SelectedValue(cmbSaup, 0)
            ' Val of an empty or non-numeric value is 0, so a selection without a usable number is
            ' ignored and the current display stays.
            If Val(oSaup) < 1 Then
                Exit Sub
            End If
            hospitalSetting(oSaup)
        End If
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnSign_Click(sender As Object, e As EventArgs) Handles btnSign.Click
        smartCheckContent()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        smartCheckDisContent()
    End Sub

    ''' <summary>
    ''' Validates the form in field order, stopping at the first problem with a message, then runs
    ''' the service calls; returns True only after a successful save.
    ''' </summary>
    Private Function smartCheckContent() As Boolean
        Dim oHosp As New modSmartCheckStructure.hospitalRecord
        oHosp.Initialize()

        oHosp.Saup = cspModCommon.csCombo.SelectedValue(cmbSaup, 0)

        ' Only entries 1 to 4 are accepted; for example a value of "5" or an empty selection (Val
        ' gives 0) shows the selection message.
        If Val(oHosp.Saup) < 1 Or Val(oHosp.Saup) > 4 Then
            MsgBox("사업자를 선택하세요.!!", MsgBoxStyle.Information, "가 나 다 시 스 템 (주)")
            Exit Function
        End If

        oHosp.sMemberKey = "406"
        oHosp.sYkiho = Trim(txtYoyangkiho.Text)
        If Trim(oHosp.sYkiho) = "" Then
            MsgBox("요양기관 기호를 입력하세요.!!", MsgBoxStyle.Information, "가 나 다 시 스 템 (주)")
            Exit Function
        End If

        oHosp.sHospName = Trim(txtHosName.Text)
        If Trim(oHosp.sHospName) = "" Then
            MsgBox("요양기관 명칭을 입력하세요.!!", MsgBoxStyle.Information, "가 나 다 시 스 템 (주)")
            Exit Function
        End If

        oHosp.sID = Trim(txtID.Text)
        If Trim(oHosp.sID) = "" Then
            MsgBox("관리자 아이디를 입력하세요.!!", MsgBoxStyle.Information, "가 나 다 시 스 템 (주)")
            Exit Function
        End If

        oHosp.sPW = Trim(txtPassword.Text)
        If Trim(oHosp.sPW) = "" Then
            MsgBox("관리자 패스워드를 입력하세요.!!", MsgBoxStyle.Information, "가 나 다 시 스 템 (주)")
            Exit Function
        End If

        Dim oRePassword As String = Trim(txtRePassword.Text)
        If Trim(oRePassword) = "" Then
            MsgBox("패스워드 확인을 입력하세요.!!", MsgBoxStyle.Information, "가 나 다 시 스 템 (주)")
            Exit Function
        End If

        oHosp.sDamdang = Trim(txtDaepyo.Text)
        If Trim(oHosp.sDamdang) = "" Then
            MsgBox("담당자(대표자)를 입력하세요.!!", MsgBoxStyle.Information, "가 나 다 시 스 템 (주)")
            Exit Function
        End If

        ' Hyphens are stripped before the empty check, so "123-45" is stored as "12345" and a lone
        ' "-" counts as empty.
        oHosp.sPostCode = Replace(Trim(txtPost.Text), "-", "")
        If Trim(oHosp.sPostCode) = "" Then
            MsgBox("우편번호를 입력하세요.!!", MsgBoxStyle.Information, "가 나 다 시 스 템 (주)")
            Exit Function
        End If

        oHosp.sAddress1 = Trim(txtHosJuso.Text)
        If Trim(oHosp.sAddress1) = "" Then
            MsgBox("주소를 입력하세요.!!", MsgBoxStyle.Information, "가 나 다 시 스 템 (주)")
            Exit Function
        End If

        oHosp.sTel = Trim(txtHosTel.Text)
        oHosp.SFax = Trim(txtHosFax.Text)
        oHosp.sSubject = cspModCommon.csCombo.SelectedValue(cmbKwamok, 0)

        ' A missing department or the "0000" item both give Val below 1, so the code is forced to
        ' "0000".
        If Val(oHosp.sSubject) < 1 Then oHosp.sSubject = "0000"

        oHosp.sExceptionPham = chkYewe.Checked

        oHosp.iPhysical_CNT = 0
        ' Non-numeric text leaves the count at 0; numeric text is converted implicitly into the
        ' integer field.
        If IsNumeric(txtPtPersons.Text) Then oHosp.iPhysical_CNT = txtPtPersons.Text

        ' The length rule runs after all required-field checks, so an empty ID gets the required
        ' message rather than this one.
        If Len(oHosp.sID) < 5 Then
            MsgBox("관리자 아이디는 5자 이상이어야 합니다.!!", MsgBoxStyle.Information, "가 나 다 시 스 템 (주)")
            Exit Function
        End If

        If Trim(oHosp.sPW) <> Trim(oRePassword) Then
            MsgBox("관리자 패스워드와 패스워드 확인 서로 다릅니다.!!", MsgBoxStyle.Information, "가 나 다 시 스 템 (주)")
            Exit Function
        End If

        '일단 기존에 가입이 되어있는지 체크한다.
        If modSmartCheckWebService.smartCheck_Hospital_Member(hospR.sMemberKey, hospR.sYkiho) = True Then
            Exit Function
        End If

        '아이디 중복검색
        If modSmartCheckWebService.smartCheck_ID_Duplication_Check(oHosp.sMemberKey, oHosp.sID) = False Then
            Exit Function
        End If

        '비트스마트체크에 등록한다.
        If modSmartCheckWebService.smartCheck_Save_HospInfo(oHosp) = False Then
            Exit Function
        Else
            ' Local setup values are written only after the service accepts the record, so a
            ' failed save leaves the stored ID, password and department unchanged.
            serverSetupSave(oHosp.Saup, "081", oHosp.sID)       '아이디
            serverSetupSave(oHosp.Saup, "082", oHosp.sPW)       '패스워드
            serverSetupSave(oHosp.Saup, "083", oHosp.sSubject)  '표시과목

            ' The buttons now reflect a registered institution, matching what hospitalSetting
            ' would show on reload.
            btnSign.Enabled = False
            btnCancel.Enabled = True
        End If


        smartCheckContent = True
    End Function

    ''' <summary>
    ''' Needs only a valid entry and the institution code from the form; the remaining fields are
    ''' not checked.
    ''' </summary>
    Private Function smartCheckDisContent() As Boolean
        Dim oHosp As New modSmartCheckStructure.hospitalRecord
        oHosp.Initialize()

        oHosp.Saup = cspModCommon.csCombo.SelectedValue(cmbSaup, 0)

        If Val(oHosp.Saup) < 1 Or Val(oHosp.Saup) > 4 Then
            MsgBox("사업자를 선택하세요.!!", MsgBoxStyle.Information, "가 나 다 시 스 템 (주)")
            Exit Function
        End If

        oHosp.sMemberKey = "406"
        oHosp.sYkiho = Trim(txtYoyangkiho.Text)
        If Trim(oHosp.sYkiho) = "" Then
            MsgBox("요양기관 기호를 입력하세요.!!", MsgBoxStyle.Information, "가 나 다 시 스 템 (주)")
            Exit Function
        End If

        '비트스마트체크에서 삭제
        If modSmartCheckWebService.smartCheck_Delete_Hosp(oHosp.sMemberKey, oHosp.sYkiho) = False Then
            Exit Function
        End If

        ' Blanking the three setup values mirrors what the Sign path wrote for this entry.
        serverSetupSave(oHosp.Saup, "081", "")      '아이디
        serverSetupSave(oHosp.Saup, "082", "")       '패스워드
        serverSetupSave(oHosp.Saup, "083", "")  '표시과목

        btnSign.Enabled = True
        btnCancel.Enabled = False

        smartCheckDisContent = True
    End Function

    Private Sub frmSmartCheckHospInfo_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposes the form when it closes so a later use must create a new instance and call
        ' firstSetting again.
        Me.Dispose()
    End Sub
End Class

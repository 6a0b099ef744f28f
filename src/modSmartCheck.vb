Imports System.IO
Imports cspModCommon
Imports cspModCommon.modCommon
Imports cspVarSetup.clsVarSetup

Module modSmartCheck


    ''' <summary>
    ''' Current program user; its ID selects the member row used for checking and is stamped as
    ''' scl_inuser on new list rows.
    ''' </summary>
    Public susrR As userRecord
    ''' <summary>
    ''' When True, every library wrapper below skips its message box but still returns False on
    ''' failure, so callers running without a visible user can stay silent.
    ''' </summary>
    Public nonMessage As Boolean

	Public rHandle As Integer

	''' <summary>
	''' Entry points of the external check library, each returning an integer status. The wrappers
	''' below treat 0 as success and turn other codes into messages. Calls that take a result path
	''' leave their output as a text file at that path, which the parsers here then read.
	''' </summary>
	Public Declare Function User_Add Lib "SCHECK.dll" (ByVal sYkiho As String, ByVal sHospInformation As String, ByVal sMemberKey As String) As Integer
	Public Declare Function Login Lib "SCHECK.dll" (ByVal sMemberKey As String, ByVal sYkiho As String, ByVal sID As String, ByVal sPW As String) As Integer
	Public Declare Function DataCheck Lib "SCHECK.dll" (ByVal sMemberKey As String, ByVal sYkiho As String, ByVal sID As String, ByVal sPW As String, ByVal sData As String, ByVal sResult_Path As String) As Integer
	Public Declare Function DataCheck_All Lib "SCHECK.dll" (ByVal sMemberKey As String, ByVal sYkiho As String, ByVal sID As String, ByVal sPW As String, ByVal sData As String, ByVal sResult_Path As String) As Integer
	Public Declare Function Reception Lib "SCHECK.dll" (ByVal sMemberKey As String, ByVal sYkiho As String, ByVal sID As String, ByVal sPW As String, ByVal sFileList As String) As Integer
	Public Declare Function Reception_State Lib "SCHECK.dll" (ByVal sMemberKey As String, ByVal sYkiho As String, ByVal sID As String, ByVal sPW As String, ByVal sJinyymm As String, ByVal sresultPath As String) As Integer
	Public Declare Function Get_ErrorList Lib "SCHECK.dll" (ByVal sMemberKey As String, ByVal sYkiho As String, ByVal sID As String, ByVal sPW As String, ByVal sChungNum As String, ByVal sresultPath As String) As Integer
	Public Declare Function Check_Exception Lib "SCHECK.dll" (ByVal sMemberKey As String, ByVal sYkiho As String, ByVal sID As String, ByVal sPW As String, ByVal sGubun As String, ByVal sTaskID As String, ByVal bDelete As Boolean) As Integer
	Public Declare Function Get_ExceptionList Lib "SCHECK.dll" (ByVal sMemberKey As String, ByVal sYkiho As String, ByVal sID As String, ByVal sPW As String, ByVal sresultPath As String) As Integer
	Public Declare Function MpMsgView_S Lib "SCHECK.dll" (ByVal sMemberKey As String, ByVal sYkiho As String, ByVal sID As String, ByVal sPW As String, ByVal sTaskID As String, ByVal sresultPath As String, ByVal sGbn As String) As Integer
	Public Declare Function Get_UserAccount Lib "SCHECK.dll" (ByVal sMemberKey As String, ByVal sYkiho As String) As Integer
	Public Declare Function Get_ServiceLife Lib "SCHECK.dll" (ByVal sMemberKey As String, ByVal sYkiho As String) As Integer
	Public Declare Function DeleteJubsuData Lib "SCHECK.dll" (ByVal sMemberKey As String, ByVal sYkiho As String, ByVal sChungNum As String, ByVal sID As String, ByVal sPW As String) As Integer

	Public Declare Function Set_TimeOut Lib "SCHECK.dll" (ByVal TimeOut As Integer) As Integer
	Public Declare Function Get_MACAddress Lib "SCHECK.dll" () As Integer

	''' <summary>
	''' Auto with LPTStr marshals lParam as an ANSI or Unicode string to match the SendMessage
	''' variant the platform binds.
	''' </summary>
	Public Declare Auto Function SendMessageStr Lib "user32" Alias "SendMessage" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lParam As String) As Integer

	''' <summary>
	''' Creates the three tables the check flow writes: smartchecklist holds one row per check
	''' request, smartcheckresult holds its result lines, and smartcheckbase holds detail sections
	''' cached per task ID.
	''' </summary>
	Public Sub baseTableCreate()

		TableCreate(myCon, "", WSREC.DBDir, "smartcheckbase")
		TableCreate(myCon, "", WSREC.DBDir, "smartchecklist")
		TableCreate(myCon, "", WSREC.DBDir, "smartcheckresult")

	End Sub
	''' <summary>
	''' Fills ohospR (ByRef, so the caller sees it) from the business settings for Saup and server
	''' settings 081 to 083. It returns False only when the membership check fails, and that check
	''' is skipped when notCheck is True.
	''' </summary>
	Public Function hospitalInfoSetting(ByRef ohospR As hospitalRecord, Saup As String, Optional notCheck As Boolean = False) As Boolean

		ohospR.Initialize()
		ohospR.Saup = Saup

		' Fixed member key; userLoadFromID sets the same literal on the user record, and both are
		' sent to the library together.
		ohospR.sMemberKey = "406"
		ohospR.sYkiho = WKSREC(Saup).Yoyangno
		ohospR.sHospName = WKSREC(Saup).SangHo

		ohospR.sID = ServerSetupRead(Saup, "081")
		ohospR.sPW = ServerSetupRead(Saup, "082")

		' Hyphens are stripped, so a stored "123-45" becomes "12345".
		ohospR.sPostCode = Replace(WKSREC(Saup).PostNo, "-", "")
		ohospR.sAddress1 = WKSREC(Saup).Address

		ohospR.sDamdang = WKSREC(Saup).Daepyo

		ohospR.sTel = WKSREC(Saup).TelNo
		ohospR.SFax = WKSREC(Saup).FaxNo

		ohospR.sSubject = ServerSetupRead(Saup, "083")
		' Val of an empty or non-numeric setting is 0, so "" or "abc" fall back to "0000" while
		' "12" is kept as is.
		If Val(ohospR.sSubject) < 1 Then ohospR.sSubject = "0000"
		
		ohospR.sExceptionPham = False
		' The exception flag is set only when the trimmed Yewe value is exactly "01".
		If Trim(WSREC.Yewe) = "01" Then ohospR.sExceptionPham = True

		ohospR.iPhysical_CNT = 0

		If notCheck = False Then
			If smartCheck_Hospital_Member(ohospR.sMemberKey, ohospR.sYkiho) = False Then
				Return False
			End If
		End If

		Return True

	End Function

	''' <summary>
	''' Fills the combo with each business number that has at least one doctor active on Ymd (today
	''' when blank), remembering and restoring the prior selection. With no qualifying rows it
	''' returns False and leaves the combo cleared, except for the "00" all-entry when AddAll is
	''' set.
	''' </summary>
	Public Function saupComboSet(ByVal Cmb As DevComponents.DotNetBar.Controls.ComboBoxEx, Optional ByVal Ymd As String = "", Optional ByVal AddAll As Boolean = False, Optional ByVal YHALL As Boolean = True, Optional ByVal Hanbang As Boolean = False)
		Dim sRtn As String
		Dim sSql As String
		Dim sTBLs As DataTable = Nothing
		Dim sCurr As String

		' Read before the clear below, because clearing the items would lose the current value.
		sCurr = csCombo.SelectedValue(Cmb, 0)

		If Ymd = "" Then
			Ymd = Format(Date.Now, "yyyyMMdd")
		End If

		Cmb.Items.Clear()
		If AddAll = True Then
			csCombo.ItemsAdd(Cmb, "00 전체", "00")
		End If

		sSql = " SELECT doctor_saup, doctor_kwamok FROM doctor"
		' A doctor counts as active when the start date is on or before Ymd and there is either no
		' stop date or a stop date on or after Ymd; the yyyyMMdd strings compare correctly as
		' text.
		sSql = sSql & " WHERE ((doctor_jungji = '' AND doctor_ymd <= '" & Ymd & "' ) "
		sSql = sSql & " OR (doctor_jungji <> '' AND doctor_ymd <= '" & Ymd & "' AND doctor_jungji >= '" & Ymd & "' ))"

		If YHALL = False Then
			' Only when YHALL is False is the subject code filtered. Hanbang True keeps codes '80'
			' and up, otherwise codes below '80', compared as strings.
			sSql = sSql & " AND doctor_kwamok " & IIf(Hanbang = True, ">=", "<") & " '80' "
		End If

		' Grouping yields one row per business number; which doctor's subject code comes back for
		' that row is left to the database.
		sSql = sSql & " GROUP BY doctor_saup "
		sSql = sSql & " ORDER BY doctor_saup "

		sTBLs = My_SELECT(myCon, sSql, WSREC.DBDir)

		If sTBLs.Rows.Count < 1 Then
			sTBLs.Dispose()
			sTBLs = Nothing

			Return False
		End If

		For Each sRows As DataRow In sTBLs.Rows
			sRtn = Trim(sRows.Item("doctor_saup") & "")
			' Numeric test on the returned subject code, so "80" or "85" mark the item with the
			' flag passed to ItemsAdd.
			Dim bHanbang As Boolean = (Val(Trim(sRows.Item("doctor_kwamok") & "")) >= 80)

			csCombo.ItemsAdd(Cmb, sRtn & " 사업자", sRtn, bHanbang)
		Next

		sTBLs.Dispose()
		sTBLs = Nothing

		If sCurr <> "" Then
			csCombo.SelectedValue(Cmb, 0) = sCurr
		Else
			' With no prior selection, the first item's first two characters are taken as the
			' value. With AddAll that is "00", otherwise the first business number, which relies
			' on the code leading the item text.
			csCombo.SelectedValue(Cmb, 0) = Left(Cmb.Items(0).ToString, 2)
		End If

		saupComboSet = True

	End Function

	''' <summary>
	''' Lists every computer name in name order, showing it as stored but using the upper-cased name
	''' as the value, so selections compare case-insensitively. Returns False with an empty combo
	''' when the table has no rows.
	''' </summary>
	Public Function computerComboSet(ByVal Cmb As DevComponents.DotNetBar.Controls.ComboBoxEx)
		Dim sRtn As String
		Dim sSql As String
		Dim sTBLs As DataTable = Nothing
		Dim sCurr As String

		sCurr = csCombo.SelectedValue(Cmb, 0)

		Cmb.Items.Clear()

		sSql = " SELECT * FROM computer "
		sSql = sSql & " ORDER BY computer_name ASC "

		sTBLs = My_SELECT(myCon, sSql, WSREC.DBDir)

		If sTBLs.Rows.Count < 1 Then
			sTBLs.Dispose()
			sTBLs = Nothing

			Return False
		End If

		For Each sRows As DataRow In sTBLs.Rows
			sRtn = Trim(sRows.Item("computer_name") & "")

			csCombo.ItemsAdd(Cmb, sRtn, UCase(sRtn))
		Next

		sTBLs.Dispose()
		sTBLs = Nothing

		' Without a prior value no item is selected, unlike saupComboSet.
		If sCurr <> "" Then
			csCombo.SelectedValue(Cmb, 0) = sCurr
		End If

		computerComboSet = True

	End Function
	''' <summary>
	''' Shows "id name" for each member but keys items by the upper-cased ID; returns False with an
	''' empty combo when no members exist.
	''' </summary>
	Public Function userComboSet(ByVal Cmb As DevComponents.DotNetBar.Controls.ComboBoxEx)
		Dim sSql As String
		Dim sTBLs As DataTable = Nothing
		Dim sCurr As String

		sCurr = csCombo.SelectedValue(Cmb, 0)

		Cmb.Items.Clear()

		sSql = " SELECT * FROM member "
		sSql = sSql & " ORDER BY user_id ASC "

		sTBLs = My_SELECT(myCon, sSql, WSREC.DBDir)

		If sTBLs.Rows.Count < 1 Then
			sTBLs.Dispose()
			sTBLs = Nothing

			Return False
		End If

		For Each sRows As DataRow In sTBLs.Rows
			Dim sUID As String = Trim(sRows.Item("user_id") & "")
			Dim sURN As String = Trim(sRows.Item("user_name") & "")


			csCombo.ItemsAdd(Cmb, sUID & " " & sURN, UCase(sUID))
		Next

		sTBLs.Dispose()
		sTBLs = Nothing

		If sCurr <> "" Then
			csCombo.SelectedValue(Cmb, 0) = sCurr
		End If

		userComboSet = True

	End Function

	''' <summary>
	''' True when at least one computer row has exactly this name.
	''' </summary>
	Public Function computerExist(sUserComName) As Boolean
		Dim sSql As String
		Dim sTBLs As DataTable = Nothing

		sSql = " SELECT * FROM computer "
		sSql = sSql & " WHERE computer_name = '" & sUserComName & "' "

		sTBLs = My_SELECT(myCon, sSql, WSREC.DBDir)

		If sTBLs.Rows.Count < 1 Then
			computerExist = False
		Else
			computerExist = True
		End If

		sTBLs.Dispose()

	End Function
	''' <summary>
	''' True when at least one member row has exactly this user ID.
	''' </summary>
	Public Function userExist(ByVal uID As String) As Boolean
		Dim sSql As String
		Dim sTBLs As DataTable = Nothing

		sSql = " SELECT * FROM member "
		sSql = sSql & " WHERE user_id = '" & uID & "' "

		sTBLs = My_SELECT(myCon, sSql, WSREC.DBDir)

		If sTBLs.Rows.Count < 1 Then
			userExist = False
		Else
			userExist = True
		End If

		sTBLs.Dispose()

	End Function
	''' <summary>
	''' Returns True to mean "stop": the ID is unknown or the check ID is taken. Returns False when
	''' uID may take sUserID. It first looks for a member already holding sUserID in user_etc1. If
	''' none holds it, uID must exist and its current check ID must differ. If one holds it, that
	''' member must be uID itself. Only the first returned row is examined.
	''' </summary>
	Public Function userCheck(ByVal uID As String, ByRef sUserID As String) As Boolean
		Dim sSql As String
		Dim sTBLs As DataTable = Nothing

		sSql = " SELECT * FROM member "
		sSql = sSql & " WHERE user_etc1 = '" & sUserID & "' "

		sTBLs = My_SELECT(myCon, sSql, WSREC.DBDir)

		If sTBLs.Rows.Count < 1 Then

			sTBLs.Dispose()
			sTBLs = Nothing

			'사용자 확인
			sSql = " SELECT * FROM member "
			sSql = sSql & " WHERE user_id = '" & uID & "' "

			sTBLs = My_SELECT(myCon, sSql, WSREC.DBDir)

			If sTBLs.Rows.Count < 1 Then
				MsgBox("등록된 병원아이디가 없습니다.!!", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				userCheck = True
			Else
				' Upper-casing both sides makes the comparison case-insensitive here, whatever
				' collation the query used.
				If UCase(Trim(sTBLs.Rows(0).Item("user_etc1") & "")) <> UCase(sUserID) Then
					userCheck = False
				Else
					MsgBox("이미 가입된 병원 아이디 입니다.!!", vbOKOnly + vbInformation, "가 나 다 라 (주)")
					userCheck = True
				End If
			End If
		Else
			If UCase(Trim(sTBLs.Rows(0).Item("user_id") & "")) = UCase(uID) Then
				userCheck = False
			Else
				MsgBox("이미 가입된 병원 아이디 입니다.!!", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				userCheck = True
			End If

		End If

		sTBLs.Dispose()
		sTBLs = Nothing

	End Function

	''' <summary>
	''' Same return convention as userCheck, applied to the computer name kept in user_etc2. If uID
	''' already has a different computer, the user is asked whether to change it. Yes returns False
	''' (proceed) and No returns True (stop).
	''' </summary>
	Public Function computerCheck(ByVal uID As String, sUserComName As String) As Boolean
		Dim sSql As String
		Dim sTBLs As DataTable = Nothing

		sSql = " SELECT * FROM member "
		sSql = sSql & " WHERE user_etc2 = '" & sUserComName & "' "

		sTBLs = My_SELECT(myCon, sSql, WSREC.DBDir)

		If sTBLs.Rows.Count < 1 Then

			sTBLs.Dispose()
			sTBLs = Nothing

			'사용자 확인
			sSql = " SELECT * FROM member "
			sSql = sSql & " WHERE user_id = '" & uID & "' "

			sTBLs = My_SELECT(myCon, sSql, WSREC.DBDir)

			If sTBLs.Rows.Count < 1 Then
				MsgBox("등록된 병원아이디가 없습니다.!!", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				computerCheck = True
			Else
				Dim strBfCom As String = Trim(sTBLs.Rows(0).Item("user_etc2") & "")

				' An empty stored computer name means nothing is assigned yet, so the new name is
				' accepted without asking.
				If Trim(strBfCom) = "" Or UCase(strBfCom) = UCase(sUserComName) Then
					computerCheck = False
				Else
					' vbDefaultButton2 makes No the default answer, so pressing Enter keeps the
					' existing computer.
					If MsgBox("해당병원 아이디에 이미 등록된 컴퓨터가 있습니다.!!" & vbCrLf &
							  " 컴퓨터를 변경하시겠습니까?", vbYesNo + vbDefaultButton2, "가 나 다 라 (주)") = vbNo Then
						computerCheck = True
					Else
						computerCheck = False
					End If

				End If
			End If
		Else
			If UCase(Trim(sTBLs.Rows(0).Item("user_id") & "")) = UCase(uID) Then
				computerCheck = False
			Else
				MsgBox("이미 가입된 컴퓨터이름 입니다.!!", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				computerCheck = True
			End If

		End If

		sTBLs.Dispose()
		sTBLs = Nothing

	End Function

	''' <summary>
	''' Runs one pre-check for a chart and request key. It returns False on any failure before the
	''' form opens, otherwise the form's notException flag. notResultAdd is passed back ByRef from
	''' the form.
	''' </summary>
	Public Function smartCheckStart(pHandle As Integer, ByVal preCheckMessage As String, ByVal Saup As String, ByVal Weibgu As String, ByVal Chart As String, ByVal Yuhyung As String, ByVal Jinchal As String, ByVal Ibymd As String, ByVal Symd As String, ByVal Eymd As String, Optional ByVal Section As String = "", Optional ByVal Ym As String = "", Optional ByVal Week As String = "", Optional ByVal ackGubun As String = "", Optional ByVal Inymd As String = "", Optional ByVal giDup As Integer = 0, Optional fromJinryo As Boolean = False, Optional ByRef notResultAdd As Boolean = False) As Boolean

		Dim sclR As New smartCheckListRecord
		Dim ohospR As New hospitalRecord
		Dim ousrR As New userStructure

		sclR.Initialize()
		sclR.Section = Section
		sclR.Ym = Ym
		sclR.Week = Week
		sclR.Saup = Saup
		sclR.Weibgu = Weibgu
		sclR.Chart = Chart
		sclR.Yuhyung = Yuhyung
		sclR.Jinchal = Jinchal
		sclR.Symd = Symd
		sclR.Eymd = Eymd
		sclR.ackGubun = ackGubun
		sclR.Inymd = Inymd
		sclR.giDup = giDup
		sclR.Ibymd = Ibymd
		' Patient name is looked up by chart; it is "" when the chart has no wj row.
		sclR.Suname = wjSunameSeek(sclR.Chart)
		sclR.sData = preCheckMessage
		sclR.Check = "0"

		' A positive Auto means this same request key was checked before. Its old result rows are
		' deleted so the new run, which numbers lines from 1 again, leaves no rows from a longer
		' earlier run beside them. The deletion happens before login, so a later failure leaves
		' the list row without results.
		sclR.Auto = sclAutoSeek(sclR.Section, sclR.Saup, sclR.Weibgu, sclR.Chart, sclR.Yuhyung, sclR.Jinchal, sclR.Symd, sclR.Eymd, sclR.Ym, sclR.Week, sclR.ackGubun, sclR.Inymd, sclR.giDup)
		If sclR.Auto > 0 Then
			Dim sSql As String = " DELETE FROM smartcheckresult "
			sSql = sSql & " WHERE scr_sclauto = " & sclR.Auto & " "

			My_EXECUTE(myCon, sSql, WSREC.DBDir)
		End If

		If smartCheckReady(ohospR, ousrR, Saup) = False Then
			Return False
		End If

		Dim sresultPath As String
		' A fixed temp path is deleted first, so the existence test after the check proves this
		' run wrote the file rather than an earlier one.
		sresultPath = Application.StartupPath & "\temp\smartcheckresult.txt"
		If Dir(sresultPath) <> "" Then System.IO.File.Delete(sresultPath)

		If smartCheckDataCheck(ousrR, preCheckMessage, sresultPath) = False Then
			Return False
		End If

		' A success status without a result file ends the run before any list row is saved.
		If Dir(sresultPath) = "" Then
			Return False
		End If

		' The list row is written first because sclTableInsert sets sclR.Auto (ByRef) for a new
		' row, and resultCheck stamps that key on every result line.
		Call sclTableInsert(sclR)
		Call resultCheck(sclR, ousrR, sresultPath)

		smartCheckStart = resultFormShow(ohospR, ousrR, sclR, fromJinryo, notResultAdd)


	End Function

	''' <summary>
	''' Joins the fifteen hospital fields with "|" in a fixed order for the result form's
	''' firstSetting, so the order here must match how that text is split. A value containing "|"
	''' would shift every later field.
	''' </summary>
	Public Function hospRecordToText(ohospR As hospitalRecord) As String

		Dim sRtns As String
		sRtns = ohospR.Saup & "|" & ohospR.sMemberKey & "|" & ohospR.sYkiho & "|" & ohospR.sID & "|"
		sRtns = sRtns & ohospR.sPW & "|" & ohospR.sHospName & "|" & ohospR.sPostCode & "|" & ohospR.sAddress1 & "|"
		sRtns = sRtns & ohospR.sAddress2 & "|" & ohospR.sDamdang & "|" & ohospR.sTel & "|" & ohospR.SFax & "|"
		sRtns = sRtns & ohospR.sSubject & "|" & ohospR.sExceptionPham & "|" & ohospR.iPhysical_CNT

		hospRecordToText = sRtns

	End Function

	''' <summary>
	''' Same pipe format for the eleven user fields, ending with the program user ID.
	''' </summary>
	Public Function usrRecordToText(ousrR As userStructure) As String

		Dim sRtns As String
		sRtns = ousrR.Saup & "|" & ousrR.sMemberKey & "|" & ousrR.sYkiho & "|" & ousrR.sUserID & "|"
		sRtns = sRtns & ousrR.sUserPW & "|" & ousrR.sUserName & "|" & ousrR.sUserTel & "|" & ousrR.sUserMac & "|"
		sRtns = sRtns & ousrR.sUserIp & "|" & ousrR.sUserComName & "|" & ousrR.uID

		usrRecordToText = sRtns

	End Function

	''' <summary>
	''' Same pipe format for all 28 list-row fields. sData carries the caller's pre-check message,
	''' so a "|" inside it would shift the audit and Etc fields that follow.
	''' </summary>
	Public Function sclRecordToText(osclR As smartCheckListRecord) As String
		Dim sRtns As String
		sRtns = osclR.Auto & "|" & osclR.Section & "|" & osclR.Ym & "|" & osclR.Week & "|" & osclR.Saup & "|" & osclR.Weibgu & "|" & osclR.Chart & "|" & osclR.Yuhyung & "|" & osclR.Jinchal & "|" & osclR.Symd & "|" & osclR.Eymd & "|"
		sRtns = sRtns & osclR.ackGubun & "|" & osclR.Inymd & "|" & osclR.giDup & "|" & osclR.mIlyun & "|" & osclR.Ibymd & "|" & osclR.Suname & "|" & osclR.sData & "|" & osclR.Check & "|"
		sRtns = sRtns & osclR.inDate & "|" & osclR.inUser & "|" & osclR.upDate & "|" & osclR.upUser & "|" & osclR.Etc1 & "|" & osclR.Etc2 & "|" & osclR.Etc3 & "|" & osclR.Etc4 & "|" & osclR.Etc5

		sclRecordToText = sRtns

	End Function

	''' <summary>
	''' Opens the result form non-modally after passing it the three records as text. Show returns
	''' immediately, so the flags read back are whatever firstSetting or form setup left. If
	''' firstSetting fails, the form is not shown and the preset values (notException True,
	''' notResultAdd False) are returned.
	''' </summary>
	Public Function resultFormShow(ohospR As hospitalRecord, ousrR As userStructure, osclR As smartCheckListRecord, Optional fromJinryo As Boolean = False, Optional ByRef notResultAdd As Boolean = False) As Boolean
		Dim sh As String
		Dim su As String
		Dim sc As String

		sh = hospRecordToText(ohospR)
		su = usrRecordToText(ousrR)
		sc = sclRecordToText(osclR)

		Dim frm As New frmSmartCheckChartResult
		If fromJinryo = True Then
			' The extra button is shown only when the check comes from the treatment screen.
			frm.btnNotSave.Visible = True
		End If
		frm.notException = True
		frm.notResultAdd = False
		If frm.firstSetting(sh, su, sc) = True Then frm.Show()
		notResultAdd = frm.notResultAdd
		resultFormShow = frm.notException
		frm = Nothing


	End Function

	''' <summary>
	''' The order matters. The hospital record supplies the key and institution code that
	''' userLoadFromID copies, and login needs the check ID and password loaded there. Each step
	''' shows its own message, so this just returns False.
	''' </summary>
	Public Function smartCheckReady(ByRef ohospR As hospitalRecord, ByRef ousrR As userStructure, ByVal Saup As String) As Boolean

		If hospitalInfoSetting(ohospR, Saup) = False Then
			Return False
		End If

		If userLoadFromID(susrR.ID, ohospR, ousrR) = False Then
			Return False
		End If

		If smartCheckLogin(ousrR) = False Then
			Return False
		End If

		smartCheckReady = True

	End Function
	''' <summary>
	''' Loads the check credentials for uID. user_etc1 is the check ID and must be non-blank,
	''' user_etc2 is the computer name and user_etc3 is the password. It then requires computerSeek
	''' and the library account lookup to succeed.
	''' </summary>
	Private Function userLoadFromID(ByVal uID As String, ByRef ohospR As hospitalRecord, ByRef ousrR As userStructure) As Boolean
		Dim sSql As String
		Dim sTBLs As DataTable = Nothing

		ousrR.Initialize()

		sSql = " SELECT * FROM member "
		sSql = sSql & " WHERE user_id = '" & uID & "' "
		sSql = sSql & " AND user_etc1 <> '' "

		sTBLs = My_SELECT(myCon, sSql, WSREC.DBDir)
		If sTBLs.Rows.Count < 1 Then

			sTBLs.Dispose()
			sTBLs = Nothing

			MsgBox("사용자(" & uID & ")는 청구사전점검을 사용할 수 없습니다.!!", vbOKOnly + vbInformation, "가 나 다 라 (주)")
			Return False

		End If

		ousrR.Saup = ohospR.Saup
		ousrR.sMemberKey = "406"
		ousrR.sYkiho = ohospR.sYkiho
		ousrR.sUserID = Trim(sTBLs.Rows(0).Item("user_etc1") & "")
		ousrR.sUserComName = Trim(sTBLs.Rows(0).Item("user_etc2") & "")
		ousrR.sUserPW = Trim(sTBLs.Rows(0).Item("user_etc3") & "")

		sTBLs.Dispose()
		sTBLs = Nothing

		' computerSeek works from the computer name just loaded, so it must run after the
		' assignments above.
		If computerSeek(ousrR) = False Then
			MsgBox("등록된 컴퓨터이름이 없습니다.!!", vbOKOnly + vbInformation, "가 나 다 라 (주)")
			Return False
		End If

		If smartCheckUserExist(ohospR, ousrR) = False Then
			Return False
		End If

		userLoadFromID = True

	End Function

	''' <summary>
	''' With Auto 0 a new row is written with a 14-digit yyyyMMddHHmmss timestamp from the database
	''' clock and the current user ID. Auto is then found again through the same key fields
	''' sclAutoSeek uses. Otherwise the existing row is updated in place and keeps its Auto.
	''' </summary>
	Public Sub sclTableInsert(ByRef sclR As smartCheckListRecord)
		Dim sSql As String

		If sclR.Auto = 0 Then
			sSql = " REPLACE INTO smartchecklist "
			sSql = sSql & " ( scl_auto, scl_section, scl_ym, scl_week, scl_saup, scl_weibgu, scl_chart, scl_yuhyung, scl_jinchal, scl_symd, scl_eymd, scl_ackgubun, scl_inymd, scl_gidup, scl_milyun, scl_ibymd, "
			sSql = sSql & " scl_suname, scl_sdata, scl_check, scl_indate, scl_inuser, scl_update, scl_upuser, scl_etc1, scl_etc2, scl_etc3, scl_etc4, scl_etc5 ) "
			sSql = sSql & " VALUES ( "
			sSql = sSql & " " & sclR.Auto & ", '" & sclR.Section & "', '" & sclR.Ym & "', '" & sclR.Week & "', '" & sclR.Saup & "', '" & sclR.Weibgu & "', '" & sclR.Chart & "', '" & sclR.Yuhyung & "', '" & sclR.Jinchal & "', '" & sclR.Symd & "', '" & sclR.Eymd & "', "
			' @p0 and @p1 are bound in order to Suname and sData, the two values passed as
			' parameters rather than spliced into the text.
			sSql = sSql & " '" & sclR.ackGubun & "', '" & sclR.Inymd & "', " & sclR.giDup & ", '" & sclR.mIlyun & "', '" & sclR.Ibymd & "', @p0, @p1, '" & sclR.Check & "', DATE_FORMAT(now(),'%Y%m%d%H%i%s'), '" & susrR.ID & "', "
			sSql = sSql & " '', '', '', '', '', '', '' ) "

			My_EXECUTE(myCon, sSql, WSREC.DBDir, sclR.Suname, sclR.sData)

			sclR.Auto = sclAutoSeek(sclR.Section, sclR.Saup, sclR.Weibgu, sclR.Chart, sclR.Yuhyung, sclR.Jinchal, sclR.Symd, sclR.Eymd, sclR.Ym, sclR.Week, sclR.ackGubun, sclR.Inymd, sclR.giDup)

		Else
			sSql = " UPDATE smartchecklist SET "
			sSql = sSql & " scl_section = '" & sclR.Section & "', "
			sSql = sSql & " scl_ym = '" & sclR.Ym & "', "
			sSql = sSql & " scl_week = '" & sclR.Week & "', "
			sSql = sSql & " scl_ackgubun = '" & sclR.ackGubun & "', "
			sSql = sSql & " scl_inymd = '" & sclR.Inymd & "', "
			sSql = sSql & " scl_gidup = " & sclR.giDup & ", "
			sSql = sSql & " scl_symd = '" & sclR.Symd & "', "
			sSql = sSql & " scl_eymd = '" & sclR.Eymd & "', "

			sSql = sSql & " scl_ibymd = '" & sclR.Ibymd & "', "
			' In the update only sData is a parameter, so @p0 here means sData.
			sSql = sSql & " scl_sdata = @p0, "
			sSql = sSql & " scl_check = '" & sclR.Check & "', "

			sSql = sSql & " scl_update = DATE_FORMAT(now(),'%Y%m%d%H%i%s'), "
			sSql = sSql & " scl_upuser = '" & USERNAME & "' "
			sSql = sSql & " WHERE scl_auto = " & sclR.Auto & " "

			My_EXECUTE(myCon, sSql, WSREC.DBDir, sclR.sData)

		End If

	End Sub

	''' <summary>
	''' Reads the library's result file line by line and stores every line that has a chart number
	''' under the list row's Auto, numbered 1, 2, 3 and so on. It fetches the detail sections for
	''' each stored line's error code and stops at the first detail fetch that fails. The return
	''' value is False only in that case.
	''' </summary>
	Public Function resultCheck(sclR As smartCheckListRecord, ousrR As userStructure, sresultPath As String, Optional checkChung As Boolean = False, Optional batchCheck As Boolean = False) As Boolean
		Dim strOneLine As String
		Dim scrR As New smartCheckResultRecord

		Dim iSeq As Integer = 0
		Dim bStopped As Boolean = False
		' Read with the Korean code page so Hangul names and messages in the file decode
		' correctly.
		Dim fr As New StreamReader(sresultPath, System.Text.Encoding.GetEncoding("ks_c_5601-1987"))

		Do While fr.Peek() > -1 'peek 연결 유무를 조사한다. _ 더이상 읽을 데이터가 없을때 -1을 반환한다.
			' DoEvents keeps the window responsive while long files are parsed.
			Application.DoEvents()
			strOneLine = ""
			strOneLine = fr.ReadLine()

			If batchCheck Then
				scrR = resultToTypeBatch(strOneLine)
			Else
				scrR = resultToType(strOneLine, sclR.Section)
			End If

			' A read line of a single check (it has a check code) takes the list's chart; a batch line keeps its own,
			' and a line that could not be read has none and is skipped.
			If Not batchCheck AndAlso Trim(scrR.errorCode) <> "" Then scrR.Chart = sclR.Chart
			If Trim(scrR.Chart) <> "" Then
				' Seq counts only stored lines, so three lines with an unreadable middle one get
				' Seq 1 and 2, with no gap.
				iSeq = iSeq + 1
				scrR.sclAuto = sclR.Auto
				scrR.Seq = iSeq
				Call scrTableInsert(scrR)

				' The error code serves as the task ID for the detail lookup, which is cached, so
				' repeated codes reach the library only once.
				If resultDetailSeek(ousrR, scrR.errorCode) = False Then
					bStopped = True
					Exit Do
				End If
			End If

		Loop
		fr.Close()
		fr = Nothing

		resultCheck = Not bStopped

	End Function

	''' <summary>
	''' REPLACE INTO overwrites a row with the same unique key instead of failing. Text values go
	''' through SqlStr, and LineNO is forced numeric with Val.
	''' </summary>
	Private Sub scrTableInsert(scrR As smartCheckResultRecord)
		Dim sSql As String

		sSql = " REPLACE INTO smartcheckresult "
		sSql = sSql & " ( scr_sclauto, scr_seq, scr_section, scr_gyobu, scr_type, scr_lineno, scr_ycode, scr_yscode, scr_ymd, scr_errorcode, scr_errormessage, scr_exception, "
		sSql = sSql & " scr_gubun, scr_etc1, scr_etc2, scr_etc3, scr_etc4, scr_etc5 )  "
		sSql = sSql & " VALUES ( "
		sSql = sSql & " " & scrR.sclAuto & ", " & scrR.Seq & ", '" & SqlStr(scrR.Section, 0) & "', '" & SqlStr(scrR.Gyobu, 0) & "', '" & SqlStr(scrR.Type, 0) & "', " & Val(scrR.LineNO) & ", '" & SqlStr(scrR.yCode, 0) & "', '" & SqlStr(scrR.ysCode, 0) & "', "
		sSql = sSql & " '" & SqlStr(scrR.Ymd, 0) & "', '" & SqlStr(scrR.errorCode, 0) & "', '" & SqlStr(scrR.errorMessage, 0) & "', '" & SqlStr(scrR.Exception, 0) & "', '" & SqlStr(scrR.Gubun, 0) & "', '', '', '', '', '' ) "

		My_EXECUTE(myCon, sSql, WSREC.DBDir)

	End Sub

	''' <summary>
	''' Needs at least 11 pipe-separated fields (UBound 10 or more). A line with only 9 pipes
	''' returns the blank record, whose empty Chart makes resultCheck skip it. Fields beyond the
	''' eleventh are ignored, and Section comes from the list row, not the line.
	''' </summary>
	Private Function resultToType(lineRec As String, Optional Section As String = "") As smartCheckResultRecord
		Dim sRecord() As String = Split(lineRec, "|")
		Dim scrR As New smartCheckResultRecord

		scrR.Initialize()

		If UBound(sRecord) < 10 Then Return scrR

		scrR.Chart = Trim(sRecord(0))
		scrR.Suname = Trim(sRecord(1))
		scrR.Section = Section
		scrR.Gyobu = Trim(sRecord(2))
		scrR.LineNO = Val(Trim(sRecord(3)))

		scrR.yCode = Trim(sRecord(4))
		scrR.ysCode = Trim(sRecord(5))

		scrR.Ymd = Trim(sRecord(6))
		scrR.errorCode = Trim(sRecord(7))
		scrR.errorMessage = Trim(sRecord(8))
		scrR.Exception = Trim(sRecord(9))
		scrR.Gubun = Trim(sRecord(10))

		resultToType = scrR

	End Function

	''' <summary>
	''' Batch lines carry a leading extra field, so 12 fields are required and every later field
	''' sits one position further right than in resultToType.
	''' </summary>
	Private Function resultToTypeBatch(lineRec As String) As smartCheckResultRecord
		Dim sRecord() As String = Split(lineRec, "|")
		Dim scrR As New smartCheckResultRecord

		scrR.Initialize()

		If UBound(sRecord) < 11 Then Return scrR

		scrR.mIlyun = Trim(sRecord(0))
		scrR.Chart = Trim(sRecord(1))
		scrR.Suname = Trim(sRecord(2))
		scrR.Gyobu = Trim(sRecord(3))
		scrR.LineNO = Val(Trim(sRecord(4)))

		scrR.yCode = Trim(sRecord(5))
		scrR.ysCode = Trim(sRecord(6))

		scrR.Ymd = Trim(sRecord(7))
		scrR.errorCode = Trim(sRecord(8))
		scrR.errorMessage = Trim(sRecord(9))
		scrR.Exception = Trim(sRecord(10))
		scrR.Gubun = Trim(sRecord(11))

		resultToTypeBatch = scrR

	End Function

	''' <summary>
	''' If smartcheckbase already holds any section for this task ID, the library is not called.
	''' Otherwise sections 1 to 4 are each fetched, and the result is True if at least one succeeds.
	''' </summary>
	Public Function resultDetailSeek(ousrR As userStructure, sTaskID As String) As Boolean

		Dim sgbn As String

		If resultDetailExist(sTaskID) = True Then
			Return True
		Else
			Dim bRtn As Boolean = False
			For ii = 1 To 4
				' The Integer counter converts implicitly to "1" through "4", which are both the
				' section code sent to the library and the file-name suffix.
				sgbn = ii

				If resultDetailSectionSeek(ousrR, sTaskID, sgbn) = True Then bRtn = True

			Next
			Return bRtn

		End If

	End Function

	''' <summary>
	''' Each section uses its own temp file, deleted first so a stale file from an earlier task
	''' cannot be parsed. The call fails if the library reports an error or writes no file.
	''' </summary>
	Private Function resultDetailSectionSeek(ousrR As userStructure, sTaskID As String, sGbn As String) As Boolean

		Dim sresultPath As String

		sresultPath = APPPATH & "\temp\smartcheckresultdetail" & sGbn & ".txt"
		If Dir(sresultPath) <> "" Then System.IO.File.Delete(sresultPath)

		If smartCheckMpMsgView_S(ousrR, sTaskID, sresultPath, sGbn) = False Then
			Return False
		End If

		If Dir(sresultPath) = "" Then
			Return False
		End If

		If resultDetailCheck(sTaskID, sGbn, sresultPath) = False Then
			Return False
		End If

		resultDetailSectionSeek = True

	End Function

	''' <summary>
	''' Any row for the task in any section counts as cached.
	''' </summary>
	Public Function resultDetailExist(sTaskID As String) As Boolean
		Dim sSql As String
		Dim sTBLs As DataTable = Nothing

		sSql = " SELECT * FROM smartcheckbase "
		sSql = sSql & " WHERE scb_taskid = '" & SqlStr(sTaskID, 0) & "' "

		sTBLs = My_SELECT(myCon, sSql, WSREC.DBDir)

		If sTBLs.Rows.Count < 1 Then
			resultDetailExist = False
		Else
			resultDetailExist = True
		End If

		sTBLs.Dispose()

	End Function

	''' <summary>
	''' Rows for this task and section are deleted first, so re-reading a section replaces its rows
	''' instead of accumulating them. Each line is parsed by section: 1 and 2 are code lists, 3 is
	''' reasons and 4 is forms. Always returns True once the file is read.
	''' </summary>
	Private Function resultDetailCheck(sTaskID As String, sGbn As String, sresultPath As String) As Boolean
		Dim strOneLine As String
		Dim scbR As New smartCheckBaseRecord

		Dim sSql As String

		sSql = " DELETE FROM smartcheckbase "
		sSql = sSql & " WHERE scb_taskid = '" & SqlStr(sTaskID, 0) & "' "
		sSql = sSql & " AND scb_sgbn = '" & SqlStr(sGbn, 0) & "' "

		My_EXECUTE(myCon, sSql, WSREC.DBDir)


		Dim fr As New StreamReader(sresultPath, System.Text.Encoding.GetEncoding("ks_c_5601-1987"))

		Do While fr.Peek() > -1 'peek 연결 유무를 조사한다. _ 더이상 읽을 데이터가 없을때 -1을 반환한다.
			Application.DoEvents()
			strOneLine = fr.ReadLine()
			Select Case Trim(sGbn)

				Case "1", "2"
					scbR = resultDetailToTypeCode(strOneLine, sTaskID, sGbn)

				Case "3"
					scbR = resultDetailToTypeReason(strOneLine, sTaskID, sGbn)

				Case "4"
					scbR = resultDetailToTypeForm(strOneLine, sTaskID, sGbn)

			End Select

			Call scbTableInsert(scbR)

		Loop
		fr.Close()
		fr = Nothing

		resultDetailCheck = True

	End Function

	''' <summary>
	''' Needs six fields in the order group, type, code, start date, end date, group flag. Values
	''' are stored untrimmed.
	''' </summary>
	Private Function resultDetailToTypeCode(lineRec As String, sTaskID As String, sGbn As String) As smartCheckBaseRecord
		Dim sRecord() As String = Split(lineRec, "|")
		Dim scbR As New smartCheckBaseRecord

		scbR.Initialize()

		If UBound(sRecord) < 5 Then Return scbR

		scbR.taskID = sTaskID
		scbR.sGbn = sGbn

		scbR.Group = sRecord(0)
		scbR.Gubun = sRecord(1)
		scbR.Code = sRecord(2)
		scbR.Symd = sRecord(3)
		scbR.Eymd = sRecord(4)
		scbR.groupYN = sRecord(5)

		resultDetailToTypeCode = scbR

	End Function

	''' <summary>
	''' Only the text before the first "|" is kept, as the reason.
	''' </summary>
	Private Function resultDetailToTypeReason(lineRec As String, sTaskID As String, sGbn As String) As smartCheckBaseRecord
		Dim sRecord() As String = Split(lineRec, "|")
		Dim scbR As New smartCheckBaseRecord

		scbR.Initialize()

		If IsArray(sRecord) = False Then Return scbR

		scbR.taskID = sTaskID
		scbR.sGbn = sGbn

		scbR.Reason = GetStr(sRecord(0))

		resultDetailToTypeReason = scbR

	End Function

	''' <summary>
	''' Needs three fields in the order code, reason, plan.
	''' </summary>
	Private Function resultDetailToTypeForm(lineRec As String, sTaskID As String, sGbn As String) As smartCheckBaseRecord
		Dim sRecord() As String = Split(lineRec, "|")
		Dim scbR As New smartCheckBaseRecord

		scbR.Initialize()

		If UBound(sRecord) < 2 Then Return scbR

		scbR.taskID = sTaskID
		scbR.sGbn = sGbn

		scbR.Code = sRecord(0)
		scbR.Reason = GetStr(sRecord(1))
		scbR.Plan = GetStr(sRecord(2))

		resultDetailToTypeForm = scbR

	End Function

	''' <summary>
	''' All ten columns go through SqlStr; the fields a given section did not fill keep their
	''' initialized values.
	''' </summary>
	Private Sub scbTableInsert(scbR As smartCheckBaseRecord)
		Dim sSql As String

		sSql = " REPLACE INTO smartcheckbase "
		sSql = sSql & " ( scb_taskid, scb_sgbn, scb_group, scb_gubun, scb_code, scb_symd, scb_eymd, scb_groupyn, scb_reason, scb_plan ) "
		sSql = sSql & " VALUES ( "
		sSql = sSql & " '" & SqlStr(scbR.taskID, 0) & "', '" & SqlStr(scbR.sGbn, 0) & "', '" & SqlStr(scbR.Group, 0) & "', '" & SqlStr(scbR.Gubun, 0) & "', '" & SqlStr(scbR.Code, 0) & "', '" & SqlStr(scbR.Symd, 0) & "', '" & SqlStr(scbR.Eymd, 0) & "', '" & SqlStr(scbR.groupYN, 0) & "', "
		sSql = sSql & " '" & SqlStr(scbR.Reason, 0) & "', '" & SqlStr(scbR.Plan, 0) & "' ) "

		My_EXECUTE(myCon, sSql, WSREC.DBDir)

	End Sub

	''' <summary>
	''' Maps the login status to a result. 0 succeeds. Each known code gets its own message: pending
	''' update, suspended hospital, unpaid fees, unauthorized user, wrong password, unknown ID, no
	''' check items, no internet, institution error, engine not running. Any other code gets a
	''' generic message. Every non-zero code returns False.
	''' </summary>
	Public Function smartCheckLogin(ousrR As userStructure) As Boolean
		Dim sh As Integer
		sh = Login(ousrR.sMemberKey, ousrR.sYkiho, ousrR.sUserID, ousrR.sUserPW)
		Select Case sh
			Case 0
				Return True

			Case 998
				If Not nonMessage Then MsgBox("로그인중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 업데이트 내역이 존재 함", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case 997
				If Not nonMessage Then MsgBox("로그인중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 사용중지 병원", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case 996
				If Not nonMessage Then MsgBox("로그인중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 요금미납", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case 995
				If Not nonMessage Then MsgBox("로그인중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 불법사용자", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case 994
				If Not nonMessage Then MsgBox("로그인중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 패스워드 불일치", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case 993
				If Not nonMessage Then MsgBox("로그인중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 미존재 아이디", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case 900
				If Not nonMessage Then MsgBox("로그인중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 점검내역 없음(오류미존재)", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case 899
				If Not nonMessage Then MsgBox("로그인중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 인터넷 연결확인", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case 887
				If Not nonMessage Then MsgBox("로그인중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 요양기관 오류", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case 800
				If Not nonMessage Then MsgBox("로그인중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : SmartCheck Engine 미실행 중(잠시후 재실행)", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case Else
				If Not nonMessage Then MsgBox("로그인중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 기타오류", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

		End Select

	End Function

	''' <summary>
	''' Returns True only on 0. Through giCheck it reports "2" for 900 (nothing to check) and "1"
	''' for every other failure. On success giCheck is left as passed in, "0" by default, so callers
	''' can tell "no findings" from an error.
	''' </summary>
	Public Function smartCheckDataCheck(ousrR As userStructure, sData As String, sresultPath As String, Optional ByRef giCheck As String = "0") As Boolean

		Dim sh As Integer
		sh = DataCheck(ousrR.sMemberKey, ousrR.sYkiho, ousrR.sUserID, ousrR.sUserPW, sData, sresultPath)
		Select Case sh

			Case 0
				Return True

			Case 900
				If Not nonMessage Then MsgBox("점검내역이 없습니다.", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				giCheck = "2"
				Return False

			Case 998
				If Not nonMessage Then MsgBox("데이터 점검중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 업데이트 내역이 존재 함", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				giCheck = "1"
				Return False

			Case 997
				If Not nonMessage Then MsgBox("데이터 점검중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 사용중지 병원", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				giCheck = "1"
				Return False

			Case 996
				If Not nonMessage Then MsgBox("데이터 점검중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 요금미납", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				giCheck = "1"
				Return False

			Case 995
				If Not nonMessage Then MsgBox("데이터 점검중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 불법사용자", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				giCheck = "1"
				Return False

			Case 994
				If Not nonMessage Then MsgBox("데이터 점검중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 패스워드 불일치", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				giCheck = "1"
				Return False

			Case 993
				If Not nonMessage Then MsgBox("데이터 점검중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 미존재 아이디", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				giCheck = "1"
				Return False

			Case 899
				If Not nonMessage Then MsgBox("데이터 점검중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 인터넷 연결확인", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				giCheck = "1"
				Return False

			Case 887
				If Not nonMessage Then MsgBox("데이터 점검중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 요양기관 오류", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				giCheck = "1"
				Return False

			Case 800
				If Not nonMessage Then MsgBox("데이터 점검중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : SmartCheck Engine 미실행 중(잠시후 재실행)", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				giCheck = "1"
				Return False

			Case Else
				If Not nonMessage Then MsgBox("데이터 점검중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 기타오류", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				giCheck = "1"
				Return False

		End Select

	End Function

	''' <summary>
	''' Detail lookup status: 1 is a general error. Codes 998, 900, 899 and 887 have no case here
	''' and fall to the generic message.
	''' </summary>
	Public Function smartCheckMpMsgView_S(ousrR As userStructure, sTaskID As String, sresultPath As String, sGbn As String) As Boolean

		Dim sh As Integer
		sh = MpMsgView_S(ousrR.sMemberKey, ousrR.sYkiho, ousrR.sUserID, ousrR.sUserPW, sTaskID, sresultPath, sGbn)
		Select Case sh

			Case 0
				Return True

			Case 1
				If Not nonMessage Then MsgBox("점검결과 상세내역 조회중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 오류발생", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case 997
				If Not nonMessage Then MsgBox("점검결과 상세내역 조회중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 사용중지 병원", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case 996
				If Not nonMessage Then MsgBox("점검결과 상세내역 조회중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 요금미납", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case 995
				If Not nonMessage Then MsgBox("점검결과 상세내역 조회중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 불법사용자", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case 994
				If Not nonMessage Then MsgBox("점검결과 상세내역 조회중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 패스워드 불일치", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case 993
				If Not nonMessage Then MsgBox("점검결과 상세내역 조회중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 미존재 아이디", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case 800
				If Not nonMessage Then MsgBox("점검결과 상세내역 조회중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : SmartCheck Engine 미실행 중(잠시후 재실행)", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case Else
				If Not nonMessage Then MsgBox("점검결과 상세내역 조회중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 기타오류", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

		End Select

	End Function

	''' <summary>
	''' sGubun, sTaskID and bDelete are passed through unchanged; 992 reports a bad message-type
	''' value.
	''' </summary>
	Public Function smartCheckCheck_Exception(ousrR As userStructure, sGubun As String, sTaskID As String, bDelete As Boolean) As Boolean

		Dim sh As Integer
		sh = Check_Exception(ousrR.sMemberKey, ousrR.sYkiho, ousrR.sUserID, ousrR.sUserPW, sGubun, sTaskID, bDelete)
		Select Case sh

			Case 0
				Return True

			Case 1
				If Not nonMessage Then MsgBox("점검제외(복원)중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 오류발생", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case 992
				If Not nonMessage Then MsgBox("점검제외(복원)중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 메세지 구분 값 오류", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case 800
				If Not nonMessage Then MsgBox("점검제외(복원)중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : SmartCheck Engine 미실행 중(잠시후 재실행)", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case Else
				If Not nonMessage Then MsgBox("점검제외(복원)중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 기타오류", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

		End Select

	End Function

	''' <summary>
	''' Statuses 900 to 910 mean the exclusion list is empty, but they still return False, so only
	''' the message tells them apart from a real error.
	''' </summary>
	Public Function smartCheckGet_ExceptionList(ousrR As userStructure, sresultPath As String) As Boolean
		Dim sh As Integer
		sh = Get_ExceptionList(ousrR.sMemberKey, ousrR.sYkiho, ousrR.sUserID, ousrR.sUserPW, sresultPath)

		Select Case sh
			Case 0
				Return True

			Case 1
				If Not nonMessage Then MsgBox("점검제외 리스트 조회중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 오류발생", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case 900 To 910
				If Not nonMessage Then MsgBox("점검제외 리스트 조회중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 제외리스트 미존재", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case 800
				If Not nonMessage Then MsgBox("점검제외 리스트 조회중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : SmartCheck Engine 미실행 중(잠시후 재실행)", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

			Case Else
				If Not nonMessage Then MsgBox("점검제외 리스트 조회중 오류가 발생하였습니다.!!" & vbCrLf & " 오류번호 : " & sh & "  오류내용 : 기타오류", vbOKOnly + vbInformation, "가 나 다 라 (주)")
				Return False

		End Select

	End Function

	''' <summary>
	''' Any non-blank reply from the account lookup for this key, institution, MAC, IP and computer
	''' name counts as an existing account.
	''' </summary>
	Private Function smartCheckUserExist(ohospR As hospitalRecord, ousrR As userStructure) As Boolean

		Dim sh As String = smartCheck_Get_UserAccount_Detail(ohospR.sMemberKey, ohospR.sYkiho, ousrR.sUserMac, ousrR.sUserIp, ousrR.sUserComName)

		If Trim(sh) = "" Then Return False
		Return True

	End Function


	'차트번호로 수진자명 검색
	Public Function wjSunameSeek(ByVal Chart As String) As String
		' The chart is bound as @p0; the first matching row's name is returned trimmed.
		Dim sTBLs As DataTable = My_SELECT(myCon, " SELECT wj_suname FROM wj WHERE wj_chart = @p0 ", WSREC.DBDir, Chart)

		If sTBLs.Rows.Count < 1 Then Return ""
		Return Trim(sTBLs.Rows(0)!wj_suname & "")

	End Function


	'컴퓨터이름으로 아이피 검색 (루프백 제외, 이 컴퓨터는 자기 이름으로 검색; 찾을 수 없으면 "")
	Public Function ComputerIPSeek(ByVal sComName As String) As String
		Try
			' A case-insensitive match on this machine's name is replaced with the exact host name
			' before resolving.
			If String.Equals(sComName, Net.Dns.GetHostName(), StringComparison.OrdinalIgnoreCase) Then sComName = Net.Dns.GetHostName()
			For Each ipA As Net.IPAddress In Net.Dns.GetHostAddresses(sComName)
				' The first IPv4 address that is not loopback wins; IPv6 results are passed over.
				If ipA.AddressFamily = Net.Sockets.AddressFamily.InterNetwork AndAlso Not Net.IPAddress.IsLoopback(ipA) Then Return ipA.ToString
			Next
		Catch ex As Exception
		End Try
		' Resolution failures and hosts with only loopback or IPv6 addresses both end up returning
		' "".
		Return ""

	End Function

	'아이피를 가진 컴퓨터의 Mac Address (이 컴퓨터의 네트워크 카드, 또는 ARP 목록에서 검색; 모르면 "")
	Public Function getMACAddressFromIP(ByVal sIP As String) As String
		Dim sMac As String = ""

		' Local adapters are checked first; if several carry the address, the last one seen wins.
		For Each nic As Net.NetworkInformation.NetworkInterface In Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
			For Each uA As Net.NetworkInformation.UnicastIPAddressInformation In nic.GetIPProperties().UnicastAddresses
				' PhysicalAddress.ToString gives bare hex digits, such as "001A2B3C4D5E".
				If uA.Address.ToString = sIP Then sMac = nic.GetPhysicalAddress().ToString
			Next
		Next

		' Falls back to the ARP table file where it exists. After whitespace is collapsed, field 0
		' is the IP and field 3 the hardware address. The header line's first field is not an IP,
		' so it never matches.
		If sMac = "" AndAlso File.Exists("/proc/net/arp") Then
			For Each sLine As String In File.ReadAllLines("/proc/net/arp")
				Dim sField() As String = Split(Trim(Text.RegularExpressions.Regex.Replace(sLine, "\s+", " ")), " ")
				If UBound(sField) >= 3 AndAlso sField(0) = sIP Then sMac = Replace(sField(3), ":", "")
			Next
		End If

		If sMac = "" Then Return ""
		' Splits the digits into pairs joined by hyphens, so "001A2B3C4D5E" becomes
		' "00-1A-2B-3C-4D-5E"; an odd trailing digit is dropped.
		Return String.Join("-", Enumerable.Range(0, sMac.Length \ 2).Select(Function(n) sMac.Substring(n * 2, 2)))

	End Function


End Module

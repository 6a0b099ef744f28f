' Converts rows from the smartchecklist, smartcheckresult and smartcheckbase tables, and
' pipe-delimited text, into value structures. It also looks up display names for codes and maps
' status codes to labels and colours. Every query is built as a string, with values passed through
' sqlEsc, and run through My_SELECT or My_EXECUTE on the shared myCon connection with WSREC.DBDir.
' The baseLoadFrom functions read smartcheckbase rows for one task id, split by scb_sgbn 1 to 4,
' through scbReadFromRs and the name lookups, and write them into a spread sheet or text box.
' Several functions take a structure ByRef and fill it in place, so the caller sees the looked-up
' values.
Imports System.Data
Imports MySql.Data.MySqlClient
Imports cspModCommon.modCommon
Imports cspVarSetup.modVarSetup
''' <summary>
''' Members are module-level, so other code calls them without qualification.
''' </summary>
Module modSmartCheckStructure

    ''' <summary>
    ''' Holds one smartcheckbase row as scbReadFromRs produces it; every field is a trimmed string,
    ''' and a DBNull column becomes an empty string.
    ''' </summary>
    Public Structure smartCheckBaseRecord
        Dim taskID As String
        ''' <summary>
        ''' Selects which loader shows the row: 1 diseases, 2 codes, 3 reasons, 4 form checks, as
        ''' queried by the baseLoadFrom functions.
        ''' </summary>
        Dim sGbn As String
        Dim Group As String
        ''' <summary>
        ''' Read as a disease status code by baseLoadFromDisease and as a code-kind code (Yakgu) by
        ''' baseLoadFromCode.
        ''' </summary>
        Dim Gubun As String
        Dim Code As String
        Dim Symd As String
        Dim Eymd As String
        ''' <summary>
        ''' Only a value of "Y", compared in upper case, is shown as included in
        ''' baseLoadFromDisease; anything else, blank included, shows as not included.
        ''' </summary>
        Dim groupYN As String
        Dim Reason As String
        Dim Plan As String

        ''' <summary>
        ''' String fields of a new structure are Nothing; Initialize sets each to an empty string,
        ''' so later Trim and comparisons work on known values.
        ''' </summary>
        Public Sub Initialize()
            taskID = ""
            sGbn = ""
            Group = ""
            Gubun = ""
            Code = ""
            Symd = ""
            Eymd = ""
            groupYN = ""
            Reason = ""
            Plan = ""
        End Sub
    End Structure

    ''' <summary>
    ''' Holds one smartcheckresult row as scrReadFromRs produces it.
    ''' </summary>
    Public Structure smartCheckResultRecord
        Dim sclAuto As Double
        Dim Seq As Integer
        Dim Section As String
        ''' <summary>
        ''' Meaning depends on Section, as decoded by scrGyobuNameSeek.
        ''' </summary>
        Dim Gyobu As String
        Dim Type As String
        Dim LineNO As Integer
        Dim yCode As String
        Dim ysCode As String
        Dim Ymd As String
        Dim errorCode As String
        Dim errorMessage As String
        Dim Exception As String
        ''' <summary>
        ''' Decoded to a label and colour by scrGubunNameSeek, which knows the values 1 to 6.
        ''' </summary>
        Dim Gubun As String
        Dim Etc1 As String
        Dim Etc2 As String
        Dim Etc3 As String
        Dim Etc4 As String
        Dim Etc5 As String
        ''' <summary>
        ''' scrReadFromRs does not read Chart, mIlyun or Suname, so after that call they keep the
        ''' empty values set by Initialize.
        ''' </summary>
        Dim Chart As String
        Dim mIlyun As String
        Dim Suname As String

        Public Sub Initialize()
            sclAuto = 0
            Seq = 0
            Section = ""
            Gyobu = ""
            Type = ""
            LineNO = 0
            yCode = ""
            ysCode = ""
            Ymd = ""
            errorCode = ""
            errorMessage = ""
            Exception = ""
            Gubun = ""
            Etc1 = ""
            Etc2 = ""
            Etc3 = ""
            Etc4 = ""
            Etc5 = ""
            Chart = ""
            mIlyun = ""
            Suname = ""
        End Sub
    End Structure

    ''' <summary>
    ''' Holds one smartchecklist row; sclReadFromRs and sclRecordFromText both fill it, and the text
    ''' form lists the fields in this declaration order.
    ''' </summary>
    Public Structure smartCheckListRecord
        ''' <summary>
        ''' Row key from scl_auto, the same value that sclAutoSeek returns.
        ''' </summary>
        Dim Auto As Double
        Dim Section As String
        Dim Ym As String
        Dim Week As String
        Dim Saup As String
        Dim Weibgu As String
        Dim Chart As String
        Dim Yuhyung As String
        Dim Jinchal As String
        Dim Symd As String
        Dim Eymd As String
        Dim ackGubun As String
        Dim Inymd As String
        ''' <summary>
        ''' Kept as Integer here, while sclAutoSeek takes the same filter value as Long.
        ''' </summary>
        Dim giDup As Integer
        Dim mIlyun As String
        Dim Ibymd As String
        Dim Suname As String
        Dim sData As String
        Dim Check As String
        Dim inDate As String
        Dim inUser As String
        Dim upDate As String
        Dim upUser As String
        Dim Etc1 As String
        Dim Etc2 As String
        Dim Etc3 As String
        Dim Etc4 As String
        Dim Etc5 As String

        Public Sub Initialize()
            Auto = 0
            Section = ""
            Ym = ""
            Week = ""
            Saup = ""
            Weibgu = ""
            Chart = ""
            Yuhyung = ""
            Jinchal = ""
            Symd = ""
            Eymd = ""
            ackGubun = ""
            Inymd = ""
            giDup = 0
            mIlyun = ""
            Ibymd = ""
            Suname = ""
            sData = ""
            Check = ""
            inDate = ""
            inUser = ""
            upDate = ""
            upUser = ""
            Etc1 = ""
            Etc2 = ""
            Etc3 = ""
            Etc4 = ""
            Etc5 = ""
        End Sub
    End Structure

    ''' <summary>
    ''' Filled from a pipe-delimited line by hospRecordFromText, one field per position in this
    ''' declaration order.
    ''' </summary>
    Public Structure hospitalRecord
        Dim Saup As String
        Dim sMemberKey As String
        Dim sYkiho As String
        Dim sID As String
        Dim sPW As String
        Dim sHospName As String
        Dim sPostCode As String
        Dim sAddress1 As String
        Dim sAddress2 As String
        Dim sDamdang As String
        Dim sTel As String
        Dim SFax As String
        Dim sSubject As String
        ''' <summary>
        ''' True unless the text field is the word FALSE in any letter case; see hospRecordFromText.
        ''' </summary>
        Dim sExceptionPham As Boolean
        Dim iPhysical_CNT As Integer

        Public Sub Initialize()
            Saup = ""
            sMemberKey = ""
            sYkiho = ""
            sID = ""
            sPW = ""
            sHospName = ""
            sPostCode = ""
            sAddress1 = ""
            sAddress2 = ""
            sDamdang = ""
            sTel = ""
            SFax = ""
            sSubject = ""
            sExceptionPham = False
            iPhysical_CNT = 0
        End Sub
    End Structure

    ''' <summary>
    ''' Filled from text by usrRecordFromText, then completed by userSeek and computerSeek through
    ''' ByRef.
    ''' </summary>
    Public Structure userStructure
        Dim Saup As String
        Dim sMemberKey As String
        Dim sYkiho As String
        Dim sUserID As String
        Dim sUserPW As String
        Dim sUserName As String
        Dim sUserTel As String
        Dim sUserMac As String
        Dim sUserIp As String
        Dim sUserComName As String
        Dim uID As String

        Public Sub Initialize()
            Saup = ""
            ' Unlike the other fields, the member key starts with a fixed non-empty default rather
            ' than an empty string.
            sMemberKey = "406"
            sYkiho = ""
            sUserID = ""
            sUserPW = ""
            sUserName = ""
            sUserTel = ""
            sUserMac = ""
            sUserIp = ""
            sUserComName = ""
            uID = ""


        End Sub
    End Structure

    ''' <summary>
    ''' SQL 문자열 값 이스케이프
    ''' </summary>
    ''' <param name="sValue">값</param>
    ''' <returns>이스케이프된 값</returns>
    Private Function sqlEsc(sValue As String) As String
        ' Returns "" for Nothing, so the built SQL contains an empty literal rather than failing.
        ' Otherwise MySqlHelper escapes quotes and backslashes so the value can sit inside the
        ' single-quoted literals used by every query here.
        If sValue Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(sValue)
    End Function

    ''' <summary>
    ''' dataRow에 있는 필드값을 구조로 변환
    ''' </summary>
    ''' <param name="dR">대상 RecordSet명</param>
    ''' <returns>smartCheckBaseRecord</returns>
    Function scbReadFromRs(dR As DataRow) As smartCheckBaseRecord
        ' Reads each scb_ column by name from the row, so the row must come from a query that
        ' returns all of these columns, such as SELECT * FROM smartcheckbase.
        Dim oscbR As smartCheckBaseRecord
        oscbR = New smartCheckBaseRecord
        With oscbR
            .Initialize()

            ' Concatenating with "" turns a DBNull column into an empty string before Trim, so
            ' missing values never raise a cast error.
            .taskID = Trim(dR!scb_taskid & "")
            .sGbn = Trim(dR!scb_sgbn & "")
            .Group = Trim(dR!scb_group & "")
            .Gubun = Trim(dR!scb_gubun & "")
            .Code = Trim(dR!scb_code & "")
            .Symd = Trim(dR!scb_symd & "")
            .Eymd = Trim(dR!scb_eymd & "")
            .groupYN = Trim(dR!scb_groupyn & "")
            .Reason = Trim(dR!scb_reason & "")
            .Plan = Trim(dR!scb_plan & "")
        End With
        Return oscbR
    End Function

    ''' <summary>
    ''' 점검조건명세서(smartCheckListRecord)의 값을 점검목록의 구조로 변환
    ''' </summary>
    ''' <param name="osclR">smartCheckListRecord</param>
    ''' <param name="Section">점검구분 (0:심사기준점검, 1:청구점검)</param>
    ''' <param name="Ym">년월</param>
    ''' <param name="Week">주차</param>
    ''' <param name="Saup">사업장기호</param>
    ''' <param name="Weibgu">진료구분 (1:원내, 2:원외, 8:조제)</param>
    ''' <param name="Chart">차트번호</param>
    ''' <param name="Yuhyung">점검유형 (1:내용생성, 2:내용점검, 3:건수생성, 9:사용안함)</param>
    ''' <param name="Jinchal">상병기호</param>
    ''' <param name="Symd">적용시작일자</param>
    ''' <param name="Eymd">적용종료일자</param>
    ''' <param name="ackGubun">승인구분</param>
    ''' <param name="Inymd">입원일자</param>
    ''' <param name="giDup">건수중복</param>
    ''' <returns>True(변환성공), False(변환실패)</returns>
    Function sclReadFromChart(ByRef osclR As smartCheckListRecord, Section As String, Ym As String, Week As String,
                              Saup As String, Weibgu As String, Chart As String, Yuhyung As String,
                              Jinchal As String, Symd As String, Eymd As String, ackGubun As String,
                              Inymd As String, giDup As Integer) As Boolean
        ' Clearing first means a False return still leaves the caller with an empty record rather
        ' than stale values.
        osclR.Initialize()

        Dim dt As DataTable
        Dim sSql As String

        sSql = " SELECT * FROM smartchecklist "
        sSql = sSql & " WHERE scl_section = '" & sqlEsc(Section) & "' "
        sSql = sSql & " AND scl_saup = '" & sqlEsc(Saup) & "' "
        sSql = sSql & " AND scl_weibgu = '" & sqlEsc(Weibgu) & "' "
        sSql = sSql & " AND scl_chart = '" & sqlEsc(Chart) & "' "
        sSql = sSql & " AND scl_yuhyung = '" & sqlEsc(Yuhyung) & "' "

        ' Section "1" rows are keyed by claim-month data (year-month, week, approval type,
        ' admission date, duplicate count); every other section is keyed by disease code and the
        ' start and end of the applicable period.
        Select Case Trim(Section)
            Case "1"
                sSql = sSql & " AND scl_week = '" & sqlEsc(Week) & "' "
                sSql = sSql & " AND scl_ym = '" & sqlEsc(Ym) & "' "
                sSql = sSql & " AND scl_ackgubun = '" & sqlEsc(ackGubun) & "' "
                sSql = sSql & " AND scl_inymd = '" & sqlEsc(Inymd) & "' "
                ' giDup is written as a quoted literal here, while sclAutoSeek writes it unquoted;
                ' both filter the same column.
                sSql = sSql & " AND scl_gidup = '" & giDup & "' "
            Case Else
                sSql = sSql & " AND scl_jinchal = '" & sqlEsc(Jinchal) & "' "
                sSql = sSql & " AND scl_symd = '" & sqlEsc(Symd) & "' "
                sSql = sSql & " AND scl_eymd = '" & sqlEsc(Eymd) & "' "
        End Select

        ' When several rows match, only the first one the query returns is used; there is no ORDER
        ' BY, so which row comes first is left to the database.
        dt = My_SELECT(myCon, sSql, WSREC.DBDir)

        ' An empty result returns False and leaves osclR as Initialize left it.
        If dt.Rows.Count < 1 Then
            dt.Dispose()
            dt = Nothing
            Return False
        End If

        ' osclR is ByRef, so the caller receives the row that was read.
        osclR = sclReadFromRs(dt.Rows(0))
        dt.Dispose()
        dt = Nothing
        Return True
    End Function

    ''' <summary>
    ''' SmartCheckList RecordSet을 smartCheckListRecord으로 변환
    ''' </summary>
    ''' <param name="dR">변환할 RecordSet</param>
    ''' <returns>smartCheckListRecord</returns>
    Function sclReadFromRs(dR As DataRow) As smartCheckListRecord
        ' Column-to-field mapping for smartchecklist; sclRecordFromText must keep the same field
        ' order when rows travel as text.
        Dim osclR As New smartCheckListRecord

        With osclR
            .Initialize()

            ' Numeric columns are assigned without the & "" guard, so scl_auto and scl_gidup must
            ' not be NULL, or the implicit conversion throws.
            .Auto = dR!scl_auto
            .Section = Trim(dR!scl_section & "")
            .Ym = Trim(dR!scl_ym & "")
            .Week = Trim(dR!scl_week & "")
            .Saup = Trim(dR!scl_saup & "")
            .Weibgu = Trim(dR!scl_weibgu & "")
            .Chart = Trim(dR!scl_chart & "")
            .Yuhyung = Trim(dR!scl_yuhyung & "")
            .Jinchal = Trim(dR!scl_jinchal & "")
            .Symd = Trim(dR!scl_symd & "")
            .Eymd = Trim(dR!scl_eymd & "")
            .ackGubun = Trim(dR!scl_ackgubun & "")
            .Inymd = Trim(dR!scl_inymd & "")
            .giDup = dR!scl_gidup
            .mIlyun = Trim(dR!scl_milyun & "")
            .Ibymd = Trim(dR!scl_ibymd & "")
            .Suname = Trim(dR!scl_suname & "")
            .sData = Trim(dR!scl_sdata & "")
            .Check = Trim(dR!scl_check & "")
            .inDate = Trim(dR!scl_indate & "")
            .inUser = Trim(dR!scl_inuser & "")
            .upDate = Trim(dR!scl_update & "")
            .upUser = Trim(dR!scl_upuser & "")

            .Etc1 = Trim(dR!scl_etc1 & "")
            .Etc2 = Trim(dR!scl_etc2 & "")
            .Etc3 = Trim(dR!scl_etc3 & "")
            .Etc4 = Trim(dR!scl_etc4 & "")
            .Etc5 = Trim(dR!scl_etc5 & "")
        End With
        Return osclR
    End Function

    ''' <summary>
    ''' RecordSet을 변환
    ''' </summary>
    ''' <param name="dR">DataRow</param>
    ''' <returns>smartCheckResultRecord</returns>
    Function scrReadFromRs(dR As DataRow) As smartCheckResultRecord
        ' Maps smartcheckresult columns; scr_sclauto, scr_seq and scr_lineno are assigned directly
        ' and must be non-null, while text columns tolerate DBNull.
        Dim oscrR As New smartCheckResultRecord
        With oscrR
            .Initialize()

            .sclAuto = dR!scr_sclauto
            .Seq = dR!scr_seq
            .Section = Trim(dR!scr_section & "")
            .Gyobu = Trim(dR!scr_gyobu & "")
            .Type = Trim(dR!scr_type & "")
            .LineNO = dR!scr_lineno
            .yCode = Trim(dR!scr_ycode & "")
            .ysCode = Trim(dR!scr_yscode & "")
            .Ymd = Trim(dR!scr_ymd & "")
            .errorCode = Trim(dR!scr_errorcode & "")
            .errorMessage = Trim(dR!scr_errormessage & "")
            .Exception = Trim(dR!scr_exception & "")
            .Gubun = Trim(dR!scr_gubun & "")
            .Etc1 = Trim(dR!scr_etc1 & "")
            .Etc2 = Trim(dR!scr_etc2 & "")
            .Etc3 = Trim(dR!scr_etc3 & "")
            .Etc4 = Trim(dR!scr_etc4 & "")
            .Etc5 = Trim(dR!scr_etc5 & "")
        End With
        Return oscrR
    End Function

    ''' <summary>
    ''' 점검섹션 & 교부번호라면 명칭을 변환
    ''' </summary>
    ''' <param name="Section">섹션 (0:심사, 1:청구)</param>
    ''' <param name="Gyobu">교부번호 (Section=0일 때 1:원내, 2:원외,
    ''' Section=1일 때 1:일반내역, 2:상병내역, 3:원내처방, 4:특정내역, 5:청구내역)</param>
    ''' <returns>명칭</returns>
    Function scrGyobuNameSeek(Section As String, Gyobu As String) As String
        ' Section is trimmed before matching, so " 0" and "0" behave alike; any section other than
        ' 0 or 1 falls through to the empty return.
        Select Case Trim(Section)
            Case "0"
                Select Case Trim(Gyobu)
                    Case "1"
                        Return "1 원내"
                    Case "2"
                        Return "2 원외"
                End Select

            Case "1"
                ' The length test runs on the untrimmed value and before the single-digit cases,
                ' so a 13-character value is always returned with the 8-5 hyphen pattern and never
                ' reaches the name table.
                If Len(Gyobu) = 13 Then
                    Return Format(Gyobu, "00000000-00000")
                End If

                Select Case Trim(Gyobu)
                    Case "1"
                        Return "1 일반내역"
                    Case "2"
                        Return "2 상병내역"
                    Case "3"
                        Return "3 원내처방"
                    Case "4"
                        Return "4 특정내역"
                    Case "5"
                        Return "5 청구내역"
                End Select
        End Select

        ' Reached for an unknown section or an unlisted Gyobu value, including one that only fell
        ' out of the inner Select.
        Return ""
    End Function

    ''' <summary>
    ''' 수가, 약가(기등재, 급여적용), 재료대의 코드를 찾아서 명칭을 반환
    ''' </summary>
    ''' <param name="yCode">약코드</param>
    ''' <returns>명칭</returns>
    Function yCodeNameSeek(yCode As String) As String
        ' Tries the drug table, then the material table, then the fee table, and returns the first
        ' non-blank name, or "" when none match. A code present in more than one table therefore
        ' gets the drug-table name.
        Dim sTemp As String

        sTemp = yakgaNameSeek(yCode)

        If Trim(sTemp) = "" Then
            sTemp = jaeryoNameSeek(yCode)
        End If

        If Trim(sTemp) = "" Then
            sTemp = sugaNameSeek(yCode)
        End If

        Return sTemp
    End Function

    ''' <summary>
    ''' 수가코드를 찾아서 코드의 명칭을 반환
    ''' </summary>
    ''' <param name="yCode">수가코드</param>
    ''' <returns>명칭</returns>
    Function sugaNameSeek(yCode As String) As String
        Dim dt As DataTable
        Dim sSql As String

        ' Sorting by su_ymd descending makes row 0 the most recently dated entry for the code. No
        ' date filter is applied, so the newest name is returned whatever the service date.
        sSql = " SELECT su_kormyung FROM suga "
        sSql = sSql & " WHERE su_code = '" & sqlEsc(yCode) & "' "
        sSql = sSql & " ORDER BY su_ymd DESC "

        dt = My_SELECT(myCon, sSql, WSREC.DBDir)
        ' A missing code yields "", which yCodeNameSeek treats as a signal to try the next table.
        If dt.Rows.Count < 1 Then
            Return ""
        End If

        Return Trim(dt.Rows(0)!su_kormyung & "")
    End Function

    ''' <summary>
    ''' 약가코드를 찾아서 코드의 명칭을 반환
    ''' </summary>
    ''' <param name="yCode">약가코드</param>
    ''' <returns>명칭</returns>
    Function yakgaNameSeek(yCode As String) As String
        Dim dt As DataTable
        Dim sSql As String

        ' Same pattern as sugaNameSeek: newest ya_ymd wins and no match returns "".
        sSql = " SELECT ya_myung FROM yakga "
        sSql = sSql & " WHERE ya_code = '" & sqlEsc(yCode) & "' "
        sSql = sSql & " ORDER BY ya_ymd DESC "

        dt = My_SELECT(myCon, sSql, WSREC.DBDir)
        If dt.Rows.Count < 1 Then
            Return ""
        End If

        Return Trim(dt.Rows(0)!ya_myung & "")
    End Function

    ''' <summary>
    ''' 재료대코드를 찾아서 코드의 명칭을 반환
    ''' </summary>
    ''' <param name="yCode">재료대코드</param>
    ''' <returns>명칭</returns>
    Function jaeryoNameSeek(yCode As String) As String
        Dim dt As DataTable
        Dim sSql As String

        ' Same pattern as sugaNameSeek against the jaeryo table: newest ij_ymd wins and no match
        ' returns "".
        sSql = " SELECT ij_myung FROM jaeryo "
        sSql = sSql & " WHERE ij_code = '" & sqlEsc(yCode) & "' "
        sSql = sSql & " ORDER BY ij_ymd DESC "

        dt = My_SELECT(myCon, sSql, WSREC.DBDir)
        If dt.Rows.Count < 1 Then
            Return ""
        End If

        Return Trim(dt.Rows(0)!ij_myung & "")
    End Function

    ''' <summary>
    ''' Unlike the other code lookups there is no ORDER BY, so when several yj rows share the code,
    ''' the one returned depends on the database.
    ''' </summary>
    Function ysNameSeek(ysCode As String) As String
        Dim dt As DataTable
        Dim sSql As String

        sSql = " SELECT jk_kormyung FROM yj "
        sSql = sSql & " WHERE ys_code = '" & sqlEsc(ysCode) & "' "

        dt = My_SELECT(myCon, sSql, WSREC.DBDir)
        If dt.Rows.Count < 1 Then
            Return ""
        End If

        Return Trim(dt.Rows(0)!jk_kormyung & "")
    End Function

    ''' <summary>
    ''' 구분으로부터 그 명칭과 칼라를 반환
    ''' </summary>
    ''' <param name="Gubun">구분</param>
    ''' <param name="gColor">반환칼라</param>
    ''' <returns>명칭</returns>
    Function scrGubunNameSeek(Gubun As String, ByRef gColor As Color) As String
        ' Returns the label and sets gColor through ByRef in the same call; callers use both, as
        ' the disease loader does with its counterpart.
        Select Case Trim(Gubun)
            Case "1"
                gColor = Color.Cyan
                Return "1 심사주의"
            Case "2"
                gColor = Color.Red
                Return "2 산정누락"
            Case "3"
                gColor = Color.Green
                Return "3 산정가능"
            Case "4"
                gColor = Color.Magenta
                Return "4 심사조정"
            Case "5"
                gColor = Color.Blue
                Return "5 서식주의"
            Case "6"
                gColor = Color.Olive
                Return "6 서식조정"
            ' Unknown or blank values give an empty label and black, so the caller always receives
            ' a colour.
            Case Else
                gColor = Color.Black
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' 과목명으로부터 명칭을 반환
    ''' </summary>
    ''' <param name="sSubject">과목</param>
    ''' <returns>명칭</returns>
    Function subjectNameSeek(sSubject As String) As String
        ' Codes 5000 and above are the dental subjects; the text is built as code plus name so it
        ' can be shown directly.
        Select Case Trim(sSubject)
            Case "0100"
                Return "0100 내과통합"
            Case "0101"
                Return "0101 소화기내과"
            Case "0102"
                Return "0102 순환기내과"
            Case "0103"
                Return "0103 호흡기내과"
            Case "0104"
                Return "0104 내분비대사내과"
            Case "0105"
                Return "0105 신장내과"
            Case "0106"
                Return "0106 혈액종양내과"
            Case "0107"
                Return "0107 감염내과"
            Case "0108"
                Return "0108 알레르기내과"
            Case "0109"
                Return "0109 류마티스내과"
            Case "0200"
                Return "0200 신경과"
            Case "0300"
                Return "0300 정신과"
            Case "0400"
                Return "0400 일반외과"
            Case "0500"
                Return "0500 정형외과"
            Case "0600"
                Return "0600 신경외과"
            Case "0700"
                Return "0700 흉곽외과"
            Case "0800"
                Return "0800 성형외과"
            Case "0900"
                Return "0900 마취과"
            Case "1000"
                Return "1000 산부인과"
            Case "1100"
                Return "1100 소아청소년과"
            Case "1200"
                Return "1200 안과"
            Case "1300"
                Return "1300 이비인후과"
            Case "1400"
                Return "1400 피부과"
            Case "1500"
                Return "1500 비뇨기과"
            Case "1600"
                Return "1600 진단방사선과"
            Case "1700"
                Return "1700 치료방사선과"
            Case "1800"
                Return "1800 해부병리과"
            Case "1900"
                Return "1900 임상병리과"
            Case "2000"
                Return "2000 결핵과"
            Case "2100"
                Return "2100 재활의학과"
            Case "2200"
                Return "2200 핵의학과"
            Case "2300"
                Return "2300 가정의학과"
            Case "2400"
                Return "2400 응급의학과"
            Case "2500"
                Return "2500 산업의학과"
            Case "2600"
                Return "2600 예방의학과"
            Case "5000"       '여기부터 치과
                Return "5000 구강악안면외과"
            Case "5100"
                Return "5100 치과보철과"
            Case "5200"
                Return "5200 치과교정과"
            Case "5300"
                Return "5300 소아치과"
            Case "5400"
                Return "5400 치주과"
            Case "5500"
                Return "5500 치과보존과"
            Case "5600"
                Return "5600 구강내과"
            Case "5700"
                Return "5700 구강악안면방사선과"
            Case "5800"
                Return "5800 구강병리과"
            Case "5900"
                Return "5900 예방치과"
            ' Any unlisted value, blank included, maps to the general-practitioner label rather
            ' than to an empty string.
            Case Else
                Return "0000 일반의"    '/ Etc
        End Select
    End Function

    ''' <summary>
    ''' Writes one setup value keyed by su_kwamok and su_no, whether or not a row already exists.
    ''' </summary>
    Sub serverSetupSave(suKwamok As String, suNO As String, suValue As String)
        Dim sSql As String

        '/// 해당 row가 없는 경우
        sSql = " REPLACE INTO setup "
        sSql = sSql & " ( su_kwamok, su_no, su_value, su_image ) "
        sSql = sSql & " VALUES ( "
        ' su_image is written as NULL on every save, so any image previously stored in the
        ' replaced row is cleared.
        sSql = sSql & " '" & sqlEsc(suKwamok) & "', '" & sqlEsc(suNO) & "', '" & sqlEsc(suValue) & "', NULL ) "

        My_EXECUTE(myCon, sSql, WSREC.DBDir)
    End Sub

    ''' <summary>
    ''' Looks up the member whose user_etc1 equals sUserID and copies three columns back into the
    ''' caller's structure. Returns False, after blanking those same three fields, when no member
    ''' matches.
    ''' </summary>
    Function userSeek(ByRef ousrR As userStructure) As Boolean
        Dim sSql As String
        Dim dt As DataTable

        '/// 사용자의 ID로 검색
        sSql = " SELECT * FROM member "
        ' The login id is matched against user_etc1, not user_id; user_id is what gets copied into
        ' uID.
        sSql = sSql & " WHERE user_etc1 = '" & sqlEsc(ousrR.sUserID) & "' "

        dt = My_SELECT(myCon, sSql, WSREC.DBDir)
        If dt.Rows.Count < 1 Then
            ousrR.uID = ""
            ousrR.sUserComName = ""
            ousrR.sUserPW = ""
            dt.Dispose()
            dt = Nothing
            Return False
        End If

        With ousrR
            ' Only the first matching member is used; user_etc2 becomes the computer name that
            ' computerSeek needs next.
            .uID = Trim(dt.Rows(0)!user_id & "")
            .sUserComName = Trim(dt.Rows(0)!user_etc2 & "")
            .sUserPW = Trim(dt.Rows(0)!user_etc3 & "")
        End With

        dt.Dispose()
        dt = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Completes the user structure with the IP and MAC address of the computer named in
    ''' sUserComName. Call it after userSeek, because that call sets the name.
    ''' </summary>
    Function computerSeek(ByRef ousrR As userStructure) As Boolean
        Dim sSql As String
        Dim dt As DataTable

        ' A blank computer name returns False at once, without a query and without clearing
        ' sUserIp or sUserMac.
        If Trim(ousrR.sUserComName) = "" Then Return False

        sSql = " SELECT * FROM computer "
        sSql = sSql & " WHERE computer_name = '" & sqlEsc(ousrR.sUserComName) & "' "

        dt = My_SELECT(myCon, sSql, WSREC.DBDir)
        ' When the name is not found, the IP and MAC fields are blanked so values from earlier are
        ' not reused.
        If dt.Rows.Count < 1 Then
            ousrR.sUserIp = ""
            ousrR.sUserMac = ""
            dt.Dispose()
            dt = Nothing
            Return False
        End If

        With ousrR
            .sUserIp = Trim(dt.Rows(0)!computer_ip & "")
            .sUserMac = Trim(dt.Rows(0)!computer_etc2 & "")
        End With

        dt.Dispose()
        dt = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Finds the scl_auto key of the smartchecklist row identified by the same section-dependent
    ''' filter as sclReadFromChart. Returns 0 when there is no such row.
    ''' </summary>
    Function sclAutoSeek(Section As String, Saup As String, Weibgu As String, Chart As String,
                         Yuhyung As String, Jinchal As String, Symd As String, Eymd As String,
                         Ym As String, Week As String, ackGubun As String, Inymd As String,
                         giDup As Long) As Double
        Dim dt As DataTable
        Dim sSql As String

        sSql = " SELECT scl_auto FROM smartchecklist "
        sSql = sSql & " WHERE scl_section = '" & sqlEsc(Section) & "' "
        sSql = sSql & " AND scl_saup = '" & sqlEsc(Saup) & "' "
        sSql = sSql & " AND scl_weibgu = '" & sqlEsc(Weibgu) & "' "
        sSql = sSql & " AND scl_chart = '" & sqlEsc(Chart) & "' "
        sSql = sSql & " AND scl_yuhyung = '" & sqlEsc(Yuhyung) & "' "

        Select Case Trim(Section)
            Case "1"
                sSql = sSql & " AND scl_ym = '" & sqlEsc(Ym) & "' "
                sSql = sSql & " AND scl_week = '" & sqlEsc(Week) & "' "
                sSql = sSql & " AND scl_ackgubun = '" & sqlEsc(ackGubun) & "' "
                sSql = sSql & " AND scl_inymd = '" & sqlEsc(Inymd) & "' "
                ' giDup is a Long and is appended as a bare number, not a quoted literal.
                sSql = sSql & " AND scl_gidup = " & giDup & " "
            Case Else
                sSql = sSql & " AND scl_jinchal = '" & sqlEsc(Jinchal) & "' "
                sSql = sSql & " AND scl_symd = '" & sqlEsc(Symd) & "' "
                sSql = sSql & " AND scl_eymd = '" & sqlEsc(Eymd) & "' "
        End Select

        dt = My_SELECT(myCon, sSql, WSREC.DBDir)

        ' 0 is the not-found result, so callers must treat 0 as "no row" and never as a valid key.
        If dt.Rows.Count < 1 Then
            Return 0
        End If

        ' The column value is converted implicitly to Double on return; a NULL scl_auto would
        ' throw here.
        Return dt.Rows(0)!scl_auto
    End Function

    ''' <summary>
    ''' Parses one pipe-delimited hospital line into positions 0 to 14. A line with fewer than 15
    ''' fields throws IndexOutOfRangeException; extra fields are ignored. Values are not trimmed.
    ''' </summary>
    Function hospRecordFromText(hospStr As String) As hospitalRecord
        Dim ohospR As hospitalRecord
        Dim sData() As String

        ohospR = New hospitalRecord
        sData = Split(hospStr, "|")

        With ohospR
            .Initialize()
            .Saup = sData(0)
            .sMemberKey = sData(1)
            .sYkiho = sData(2)
            .sID = sData(3)
            .sPW = sData(4)
            .sHospName = sData(5)
            .sPostCode = sData(6)
            .sAddress1 = sData(7)
            .sAddress2 = sData(8)
            .sDamdang = sData(9)
            .sTel = sData(10)
            .SFax = sData(11)
            .sSubject = sData(12)
            ' Only the text FALSE, in any letter case, gives False, so an empty field or "0"
            ' becomes True.
            If UCase(sData(13)) = "FALSE" Then
                .sExceptionPham = False
            Else
                .sExceptionPham = True
            End If
            ' Val reads the leading number and stops at the first non-numeric character, so "12x"
            ' gives 12 and "" gives 0. CInt then throws if the value is outside Integer range.
            .iPhysical_CNT = CInt(Val(sData(14)))

        End With

        Return ohospR
    End Function

    ''' <summary>
    ''' Parses a pipe-delimited user line and needs at least 10 fields. uID is left blank because
    ''' userSeek fills it from the database.
    ''' </summary>
    Function usrRecordFromText(usrStr As String) As userStructure
        Dim ousrR As userStructure
        Dim sData() As String

        ousrR = New userStructure
        sData = Split(usrStr, "|")

        With ousrR
            .Initialize()
            .Saup = sData(0)
            ' The member key from the text replaces the default set by Initialize.
            .sMemberKey = sData(1)
            .sYkiho = sData(2)
            .sUserID = sData(3)
            .sUserPW = sData(4)
            .sUserName = sData(5)
            .sUserTel = sData(6)
            .sUserMac = sData(7)
            .sUserIp = sData(8)
            .sUserComName = sData(9)
            .uID = ""

        End With

        Return ousrR
    End Function

    ''' <summary>
    ''' Parses the text form of a list record. It needs 28 fields, in the same order as the
    ''' structure and sclReadFromRs; a shorter line throws IndexOutOfRangeException.
    ''' </summary>
    Function sclRecordFromText(sclStr As String) As smartCheckListRecord
        Dim osclR As smartCheckListRecord
        Dim sData() As String

        osclR = New smartCheckListRecord
        sData = Split(sclStr, "|")

        With osclR
            .Initialize()
            ' Val returns 0 for a blank or non-numeric key, matching the not-found value of
            ' sclAutoSeek.
            .Auto = Val(sData(0))
            .Section = sData(1)
            .Ym = sData(2)
            .Week = sData(3)
            .Saup = sData(4)
            .Weibgu = sData(5)
            .Chart = sData(6)
            .Yuhyung = sData(7)
            .Jinchal = sData(8)
            .Symd = sData(9)
            .Eymd = sData(10)
            .ackGubun = sData(11)
            .Inymd = sData(12)
            ' As with iPhysical_CNT, Val then CInt, so a blank duplicate count becomes 0.
            .giDup = CInt(Val(sData(13)))
            .mIlyun = sData(14)
            .Ibymd = sData(15)
            .Suname = sData(16)
            .sData = sData(17)
            .Check = sData(18)
            .inDate = sData(19)
            .inUser = sData(20)
            .upDate = sData(21)
            .upUser = sData(22)
            .Etc1 = sData(23)
            .Etc2 = sData(24)
            .Etc3 = sData(25)
            .Etc4 = sData(26)
            .Etc5 = sData(27)
        End With

        Return osclR


    End Function

    ''' <summary>
    ''' Maps the disease status stored in a base row's Gubun to a label and colour; unknown values
    ''' give "" and black.
    ''' </summary>
    Function diseaseGubunNameSeek(Gubun As String, ByRef gColor As Color) As String
        Select Case Trim(Gubun)
            Case "1"
                gColor = Color.Blue
                Return "인정상병"
            Case "2"
                gColor = Color.Red
                Return "불인정상병"
            Case "3"
                gColor = Color.Green
                Return "100/100 인정상병"
            Case "4"
                gColor = Color.Magenta
                Return "100/100 불인정상병"
            Case Else
                gColor = Color.Black
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Returns the disease name in effect on Ymd. Rows dated after Ymd are excluded and the latest
    ''' remaining row wins. The comparison is on strings, so both sides must use the same
    ''' fixed-width digit format for the order to hold.
    ''' </summary>
    Function skNameSeek(skCode As String, Ymd As String) As String
        Dim dt As DataTable
        Dim sSql As String

        sSql = " SELECT sk_kormyung FROM sk "
        sSql = sSql & " WHERE sk_code = '" & sqlEsc(skCode) & "' "
        sSql = sSql & " AND sk_ymd <= '" & sqlEsc(Ymd) & "' "
        sSql = sSql & " ORDER BY sk_ymd DESC "

        dt = My_SELECT(myCon, sSql, WSREC.DBDir)
        If dt.Rows.Count < 1 Then
            dt.Dispose()
            dt = Nothing
            Return ""
        End If

        ' Assigning to the function name sets the return value, so the name is still returned
        ' after dt is disposed on the next lines.
        skNameSeek = Trim(dt.Rows(0)!sk_kormyung & "")

        dt.Dispose()
        dt = Nothing
    End Function

    ''' <summary>
    ''' Label for the code kind shown in the code grid. Kind 7 has no label here, although
    ''' codeNameSeek treats it as material.
    ''' </summary>
    Function codeGubunNameSeek(Yakgu As String) As String
        Select Case Trim(Yakgu)
            Case "1"
                Return "수가"
            Case "2"
                Return "준용"
            Case "3"
                Return "약가"
            Case "8"
                Return "재료"
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' Picks the lookup table from the code kind; unlike yCodeNameSeek it queries only one table.
    ''' </summary>
    Function codeNameSeek(Yakgu As String, yCode As String) As String
        Select Case Trim(Yakgu)
            ' 1 and 2 go to the fee table and 7 and 8 to the material table; every other value, 3
            ' and blank included, goes to the drug table.
            Case "1", "2"   '// 수가
                Return sugaNameSeek(yCode)
            Case "7", "8"   '// 재료
                Return jaeryoNameSeek(yCode)
            Case Else
                Return yakgaNameSeek(yCode)
        End Select
    End Function
    ''' <summary>
    ''' Fills the first sheet of the spread with the task's disease rows (scb_sgbn 1), ordered by
    ''' code. Each row costs one extra query for the disease name. Returns False, leaving the sheet
    ''' untouched, when the task has none.
    ''' </summary>
    Function baseLoadFromDisease(sprObj As FarPoint.Win.Spread.FpSpread, sTaskID As String) As Boolean
        Dim sSql As String
        Dim oscbR As smartCheckBaseRecord
        Dim dt As DataTable
        Dim rCnt As Integer
        Dim sColor As Color

        oscbR = New smartCheckBaseRecord
        rCnt = -1

        sSql = " SELECT * FROM smartcheckbase "
        sSql = sSql & " WHERE scb_taskid = '" & sqlEsc(sTaskID) & "' "
        sSql = sSql & " AND scb_sgbn = '1' "
        sSql = sSql & " ORDER BY scb_code ASC "

        dt = My_SELECT(myCon, sSql, WSREC.DBDir)
        If dt.Rows.Count < 1 Then
            dt.Dispose()
            dt = Nothing
            Return False
        End If

        With sprObj.Sheets(0)
            ' The row count is set once before the loop, so the sheet ends up with exactly one row
            ' per record, and rows left from an earlier load are dropped.
            .RowCount = dt.Rows.Count

            For Each dR As DataRow In dt.Rows
                ' DoEvents lets the form repaint during a long load, but it also lets other UI
                ' events run while the sheet is half-filled.
                Application.DoEvents()

                oscbR = scbReadFromRs(dR)
                ' rCnt starts at -1 and is incremented before use, so the first record lands on
                ' sheet row 0.
                rCnt = rCnt + 1

                ' Columns are looked up by name, so the sheet must define columns with these exact
                ' names or the lookup fails.
                .Cells(rCnt, .Columns("인정여부").Index).Value = diseaseGubunNameSeek(oscbR.Gubun, sColor)
                .Cells(rCnt, .Columns("인정여부").Index).ForeColor = sColor

                .Cells(rCnt, .Columns("상병코드").Index).Value = oscbR.Code
                ' The name is looked up as of the row's start date, so it reflects the name in
                ' effect when the rule began.
                .Cells(rCnt, .Columns("상병명").Index).Value = skNameSeek(oscbR.Code, oscbR.Symd)
                .Cells(rCnt, .Columns("하위포함").Index).Value = If(UCase(oscbR.groupYN) = "Y", "포함", "미포함")
                .Cells(rCnt, .Columns("상병명").Index).ForeColor = Color.Magenta
                ' Val turns the eight-digit string into a number and Format inserts the hyphens;
                ' for example "12345678" becomes "1234-56-78", and a blank date shows as
                ' "0000-00-00".
                .Cells(rCnt, .Columns("적용일자").Index).Value = Format(Val(oscbR.Symd), "0000-00-00")
                .Cells(rCnt, .Columns("종료일자").Index).Value = Format(Val(oscbR.Eymd), "0000-00-00")
                ' String comparison: an eight-digit end date below the threshold is coloured red
                ' as a bounded period, and a blank end date also compares lower and turns red.
                If Trim(oscbR.Eymd) < "90000101" Then
                    .Cells(rCnt, .Columns("종료일자").Index).ForeColor = Color.Red
                End If

                ' The row is sized to its wrapped content, plus 10 percent spacing.
                .Rows(rCnt).Height = .GetPreferredRowHeight(rCnt) * 1.1
            Next

        End With

        dt.Dispose()
        dt = Nothing

        Return True

    End Function

    ''' <summary>
    ''' Same flow as baseLoadFromDisease for code rows (scb_sgbn 2). The code kind drives both the
    ''' kind label and the table used for the name.
    ''' </summary>
    Function baseLoadFromCode(sprObj As FarPoint.Win.Spread.FpSpread, sTaskID As String) As Boolean
        Dim sSql As String
        Dim oscbR As smartCheckBaseRecord
        Dim dt As DataTable
        Dim rCnt As Integer

        oscbR = New smartCheckBaseRecord
        rCnt = -1

        sSql = " SELECT * FROM smartcheckbase "
        sSql = sSql & " WHERE scb_taskid = '" & sqlEsc(sTaskID) & "' "
        sSql = sSql & " AND scb_sgbn = '2' "
        sSql = sSql & " ORDER BY scb_code ASC "

        dt = My_SELECT(myCon, sSql, WSREC.DBDir)
        If dt.Rows.Count < 1 Then
            dt.Dispose()
            dt = Nothing
            Return False
        End If

        With sprObj.Sheets(0)
            .RowCount = dt.Rows.Count

            For Each dR As DataRow In dt.Rows
                Application.DoEvents()

                oscbR = scbReadFromRs(dR)
                rCnt = rCnt + 1

                ' Gubun doubles as the code kind (Yakgu) here, so the same value picks the label
                ' and the lookup table.
                .Cells(rCnt, .Columns("코드구분").Index).Value = codeGubunNameSeek(oscbR.Gubun)
                .Cells(rCnt, .Columns("전산코드").Index).Value = oscbR.Code

                ' One name query runs per row, against the table chosen by codeNameSeek.
                .Cells(rCnt, .Columns("코드명칭").Index).Value = codeNameSeek(oscbR.Gubun, oscbR.Code)
                .Cells(rCnt, .Columns("적용일자").Index).Value = Format(Val(oscbR.Symd), "0000-00-00")
                .Cells(rCnt, .Columns("종료일자").Index).Value = Format(Val(oscbR.Eymd), "0000-00-00")
                If Trim(oscbR.Eymd) < "90000101" Then
                    .Cells(rCnt, .Columns("종료일자").Index).ForeColor = Color.Red
                End If

                .Rows(rCnt).Height = .GetPreferredRowHeight(rCnt) * 1.1
            Next

        End With

        dt.Dispose()
        dt = Nothing

        Return True

    End Function
    ''' <summary>
    ''' Joins the Reason of every row for the task with scb_sgbn 3 into one text and assigns it to
    ''' txtObj.Text. txtObj is late-bound, so any object with a writable Text property works.
    ''' </summary>
    Function baseLoadFromReason(txtObj As Object, sTaskID As String) As Boolean
        Dim sSql As String
        Dim oscbR As smartCheckBaseRecord
        Dim dt As DataTable
        Dim rStr As String

        oscbR = New smartCheckBaseRecord
        rStr = ""

        sSql = " SELECT * FROM smartcheckbase "
        sSql = sSql & " WHERE scb_taskid = '" & sqlEsc(sTaskID) & "' "
        sSql = sSql & " AND scb_sgbn = '3' "
        sSql = sSql & " ORDER BY scb_code ASC "

        dt = My_SELECT(myCon, sSql, WSREC.DBDir)
        If dt.Rows.Count < 1 Then
            dt.Dispose()
            dt = Nothing
            Return False
        End If

        For Each dR As DataRow In dt.Rows
            Application.DoEvents()

            oscbR = scbReadFromRs(dR)
            ' While the accumulated text is still blank, the next reason replaces it instead of
            ' being appended, so the text does not start with an empty line.
            If Trim(rStr) = "" Then
                rStr = oscbR.Reason
            Else
                rStr = rStr & vbNewLine & oscbR.Reason
            End If
        Next

        dt.Dispose()
        dt = Nothing

        ' Line feeds stored in the reasons are replaced with vbNewLine just before the text is
        ' shown.
        txtObj.Text = Replace(rStr, vbLf, vbNewLine)

        Return True

    End Function
    ''' <summary>
    ''' Fills a sheet with the code, cause and remedy of each form-check row (scb_sgbn 4). sprObj is
    ''' late-bound, so the object must expose Sheets(0) with named columns as the spread does.
    ''' </summary>
    Function baseLoadFromForm(sprObj As Object, sTaskID As String) As Boolean
        Dim sSql As String
        Dim oscbR As smartCheckBaseRecord
        Dim dt As DataTable
        Dim rCnt As Integer

        oscbR = New smartCheckBaseRecord
        rCnt = -1

        sSql = " SELECT * FROM smartcheckbase "
        sSql = sSql & " WHERE scb_taskid = '" & sqlEsc(sTaskID) & "' "
        sSql = sSql & " AND scb_sgbn = '4' "
        sSql = sSql & " ORDER BY scb_code ASC "

        dt = My_SELECT(myCon, sSql, WSREC.DBDir)
        If dt.Rows.Count < 1 Then
            dt.Dispose()
            dt = Nothing
            Return False
        End If

        ' Same row-filling order as the other grid loaders: set the row count, then write
        ' sequential rows from 0.
        With sprObj.Sheets(0)
            .RowCount = dt.Rows.Count

            For Each dR As DataRow In dt.Rows
                Application.DoEvents()

                oscbR = scbReadFromRs(dR)
                rCnt = rCnt + 1

                .Cells(rCnt, .Columns("점검코드").Index).Value = oscbR.Code
                .Cells(rCnt, .Columns("원인").Index).Value = oscbR.Reason
                .Cells(rCnt, .Columns("해결방안").Index).Value = oscbR.Plan

                .Rows(rCnt).Height = .GetPreferredRowHeight(rCnt) * 1.1
            Next

        End With

        dt.Dispose()
        dt = Nothing

        Return True

    End Function


End Module

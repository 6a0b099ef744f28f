Imports cspModCommon
Imports cspModCommon.modCommon
Imports cspModComSpread.modComSpread
Imports System.Data.OleDb
Imports System.IO
Imports cspVarSetup.modVarSetup
Imports cspCalculateStructure.clsCalculateStructure
Imports valneZo.modEDIStructure
Module modPreCheck
    Declare Ansi Function OrderCheckGen Lib "PreCheckOrderCheck.dll" (pHandle As Integer, pVersion As String, pData As String) As String
    Declare Ansi Function PrevResult Lib "PreCheckOrderCheck.dll" (pHandle As Integer) As String
    Declare Ansi Function ClearOrderCheck Lib "PreCheckOrderCheck.dll" () As Object
    ''' <summary>
    ''' CheckRequest is used for the batch file (a header line plus every record), and
    ''' CheckRequestEach for a single record's file. Both receive a path returned by textToFileMake,
    ''' not the data itself.
    ''' </summary>
    Declare Ansi Sub CheckRequest Lib "PreCheckOrderCheck.dll" (pHandle As Integer, pFilePath As String)
    Declare Ansi Sub CheckRequestEach Lib "PreCheckOrderCheck.dll" (pHandle As Integer, pFilePath As String)
    Declare Ansi Function GetRuleDetail Lib "PreCheckOrderCheck.dll" (pHandle As Integer, pPrevHandle As Integer, pRuleID As String, pMessageNo As String, pDate As String) As Integer
    '
    Public Sub preTableCheck()
        ' Passes the pcheckrslt table name to TableCreate on the WSREC.DBDir database. That is the
        ' same database preCheckStatusSeek queries and preCheckBatchStart clears, so the table
        ' should be in place before either runs.
        Call TableCreate(myCon, "", WSREC.DBDir, "pcheckrslt")
    End Sub
    '
    Public Function preCheckStart(pHandle As Integer, pVersion As String, pData As String) As Boolean
        Try
            ' The reply is read by fixed position: characters 1 to 10 are the error code,
            ' character 11 is the pass flag, and the rest is the message. For example,
            ' "0000000000Y" gives code 0 and flag "Y", so the function returns True.
            Dim sRtn As String = OrderCheckGen(pHandle, pVersion, pData)
            Dim sErrCode As String = Left(sRtn, 10)
            Dim sError As String
            ' Mid on a reply shorter than 11 characters yields an empty flag. With a blank or zero
            ' code, that still counts as success with a flag other than "Y", so the result is
            ' False.
            Dim clRtn As String = Trim(Mid(sRtn, 11, 1))
            sError = Trim(Mid(sRtn, 12))
            '
            If Val(sErrCode) = "0" Then
                ' Only a "Y" flag, in either case, counts as passed. Any other flag, including a
                ' blank one, returns False without showing a message.
                Return If(UCase(clRtn) <> "Y", False, True)
            Else
                ' A non-zero code is shown to the user together with the message text taken from
                ' character 12 onward.
                Msg("프리첵점검중 오류가 발생하였습니다.!!" & vbCrLf & vbCrLf & "오류번호 : " & sErrCode & vbCrLf & "오류내용 : " & sError)
                Return False
            End If
        Catch ex As Exception
            Msg(ex.Message)
            Return False
        End Try
    End Function
    '
    Public Function maxPreIlyunSeek(gdbName As String, dbGFile As String, Week As String, Saup As String, Weibgu As String, Yuhyung As String, ChungguNO As String) As Integer
        Dim nRtn As Integer
        ' IFNULL turns an empty match into 0. The query therefore still returns one row, and the
        ' next serial becomes 0 + 1 = 1.
        Dim sSql As String = " SELECT IFNULL(MAX(gi_nextilyun), 0) AS maxilyun FROM gi" & dbGFile & " "
        sSql += " WHERE gi_saup = '" & Saup & "' "
        sSql += " AND gi_weibgu = '" & Weibgu & "' "
        sSql += " AND gi_yuhyung = '" & Yuhyung & "' "
        ' The week condition is added only when Weibgu is "2"; for other Weibgu values, serials
        ' run across all weeks.
        If Trim(Weibgu) = "2" Then
            sSql += " AND gi_week = '" & Week & "' "
        End If
        Dim oDS As DataTable = My_SELECT(myCon, sSql, gdbName)
        ' Only the last five characters of the largest gi_nextilyun are used as the serial. For
        ' example, a maximum ending in "00037" gives Val 37, and the function returns 38.
        If oDS.Rows.Count < 1 Then nRtn = 1 Else nRtn = Val(Right(Trim(oDS.Rows(0)("maxilyun") & ""), 5)) + 1
        oDS.Dispose()
        oDS = Nothing
        Return nRtn
    End Function
    '
    Public Function preChungDataMake(pHandle As Integer, gdbName As String, dbGFile As String, dbGubun As String, Ym As String, Week As String, Saup As String, Weibgu As String, Chart As String, Yuhyung As String, ackGubun As String, Inymd As String, giDup As Long, Optional ChungguNO As String = "", Optional mIlyun As String = "") As Boolean
        Dim giR As giRecord = New giRecord
        '
        ChungguNO = Ym & If(Trim(Yuhyung) = "05", "0001", "0000")
        ' A blank or non-positive mIlyun is replaced by the next free serial, padded to five
        ' digits. For example, 38 becomes "00038".
        If Val(mIlyun) < 1 Then mIlyun = Format(maxPreIlyunSeek(gdbName, dbGFile, Week, Saup, Weibgu, Yuhyung, ChungguNO), "00000")
        '
        If giReadFromChart(gdbName, dbGFile, dbGubun, Ym, Week, Saup, Weibgu, Chart, Yuhyung, ackGubun, Inymd, giDup, ChungguNO, giR, mIlyun) = False Then Return False
        ' giR as filled by giReadFromChart is handed on ByRef, and preCheckStartOne writes its
        ' status back through giUpdate.
        If preCheckStartOne(pHandle, giR) = False Then Return False
        Return True
    End Function
    '
    Public Function textToFileMake(sData As String, Optional fileName As String = "precheck") As String
        ' The default name is fixed, so every call, single or batch, overwrites the same file
        ' under the startup folder's temp directory. The temp directory must already exist, or the
        ' StreamWriter constructor throws.
        Dim saveFileName As String = Application.StartupPath & "\temp\" & fileName
        If File.Exists(saveFileName) = True Then
            File.Delete(saveFileName)
        End If
        '
        Dim streamWriter As StreamWriter = New StreamWriter(saveFileName, False, System.Text.Encoding.GetEncoding("ks_c_5601-1987"))
        ' The whole text is written in the ks_c_5601-1987 code page as one WriteLine, so the file
        ' ends with a line break.
        streamWriter.WriteLine(sData)
        ' Close flushes the writer before the path is returned, so the DLL reads the complete
        ' file.
        streamWriter.Close()
        Return saveFileName

    End Function
    '
    Private Function preCheckStatusSeek(ChungguNO As String, Ilyun As String) As String
        Dim sRtn As String
        ' Results are matched on the claim number plus the serial. Val strips the zero padding, so
        ' "00038" is compared as '38'.
        Dim sSql As String = " SELECT * FROM pcheckrslt "
        sSql += " WHERE cl_no = '" & ChungguNO & "' "
        sSql += " AND dtl_seq = '" & Val(Ilyun) & "' "
        Dim oDs As DataTable = My_SELECT(myCon, sSql, WSREC.DBDir)
        ' "2" means no result row exists for this claim and serial; "3" means at least one row
        ' exists. No other value is returned.
        If oDs.Rows.Count < 1 Then sRtn = "2" Else sRtn = "3"
        oDs.Dispose()
        Return sRtn
    End Function
    '
    Private Function preCheckStartOne(pHandle As Integer, ByRef giR As giRecord) As Boolean
        ' A blank record aborts the check before any file is written or the DLL is called.
        Dim sData As String = chungRecordMake(giR)
        If Trim(sData) = "" Then Return False
        Dim sFileName As String = textToFileMake(sData)
        If File.Exists(sFileName) = False Then Return False
        '
        Try
            ' The status is looked up only after CheckRequestEach returns. Etc11 therefore
            ' reflects whatever pcheckrslt holds for this claim and serial at that moment, and
            ' giUpdate then stores it.
            CheckRequestEach(pHandle, sFileName)
            giR.Etc11 = preCheckStatusSeek(giR.ChungguNO, giR.Ilyun)
            Call giUpdate(giR)
            Return True
        Catch ex As Exception
            Msg(ex.Message)
            Return False
        End Try

    End Function
    '
    Public Function gtRecordMake(gdbName As String, dbGFile As String, dbGubun As String, Ym As String, Week As String, Saup As String, Weibgu As String, Yuhyung As String, ChungguNO As String) As String
        Dim oDs As DataTable, sRtn As String = ""
        Dim sSql As String
        Dim gtR As H010V087
        ' The same version string fills both the Version and MVersion fields, and it is also
        ' passed to licenseSeek to obtain the approval ID placed in SeunginNo.
        Dim Version As String = samVersionSeek(dbGubun)
        Dim mSeungID As String = licenseSeek("0", WKSREC(Saup).kSetup10, dbGubun, Version)

        ' Each total adds five column groups (noon, yul, aek, old, san) across all matching gt
        ' rows, so the header carries one combined figure per amount.
        sSql = " SELECT SUM(gt_noontoyak + gt_yultoyak + gt_aektoyak + gt_oldtoyak + gt_santoyak ) AS gttoyak, "
        sSql += vbCrLf & " SUM(gt_noonilsu + gt_yulilsu  + gt_aekilsu  + gt_oldilsu  + gt_sanilsu ) AS gtilsu, "
        sSql += vbCrLf & " SUM(gt_nooncnt  + gt_yulcnt   + gt_aekcnt   + gt_oldcnt   + gt_sancnt ) AS gtcnt, "
        sSql += vbCrLf & " SUM(gt_noonchong  + gt_yulchong + gt_aekchong + gt_oldchong + gt_sanchong ) AS gtchong, "
        sSql += vbCrLf & " SUM(gt_noonbon + gt_yulbon   + gt_aekbon   + gt_oldbon   + gt_sanbon ) AS gtbon, "
        sSql += vbCrLf & " SUM(gt_noonchung  + gt_yulchung + gt_aekchung + gt_oldchung + gt_sanchung ) AS gtchung, "
        sSql += vbCrLf & " SUM(gt_noonkikum  + gt_yulkikum + gt_aekkikum + gt_oldkikum + gt_sankikum ) AS gtkikum, "
        sSql += vbCrLf & " SUM(gt_sang) AS gtsang, "
        sSql += vbCrLf & " SUM(gt_chachung) AS gtchachung, "
        sSql += vbCrLf & " SUM(gt_chongkumak) AS gtchongkumak, "
        sSql += vbCrLf & " SUM(gt_bchung) AS gtbchung, SUM(gt_jiwon) AS gtjiwon, SUM(gt_achongkumak) AS gtachongkumak, SUM(gt_bhbonkumak) AS gtbhbonkumak, "
        sSql += vbCrLf & " SUM(gt_pchongkumak) AS gtpchongkumak, SUM(gt_pbonkumak) AS gtpbonkumak, SUM(gt_pchungkumak) AS gtpchungkumak, SUM(gt_pbchungkumak) AS gtpbchungkumak "
        sSql += vbCrLf & " FROM gt" & dbGFile & "  "
        sSql += vbCrLf & " WHERE gt_week = '" & Week & "' "
        sSql += vbCrLf & " AND gt_saup = '" & Saup & "' "
        sSql += vbCrLf & " AND gt_weibgu = '" & Weibgu & "' "
        ' The range is built from the second character of Yuhyung. For example, Yuhyung "05"
        ' selects gt_sutak values from '50' to '51'.
        sSql += vbCrLf & " AND gt_sutak >= '" & Mid(Yuhyung, 2, 1) & "0' "
        sSql += vbCrLf & " AND gt_sutak <= '" & Mid(Yuhyung, 2, 1) & "1' "
        oDs = My_SELECT(myCon, sSql, gdbName)
        ' With no gt row the sums still come back as one row of NULLs.
        If oDs.Rows.Count = 0 OrElse IsDBNull(oDs.Rows(0)("gtcnt")) Then
            oDs.Dispose()
            oDs = Nothing
            Msg("조건에 맞는 검색자료가 없습니다.!!")
            Return ""
        End If
        'Version
        gtR.Version = Version
        ' Fields are appended in a fixed order, each with the width given to HLeft, so the order
        ' of these appends is the record layout. The widths in this method add up to 2096
        ' characters.
        sRtn += HLeft(gtR.Version, 3)
        'MVersion
        gtR.MVersion = Version
        sRtn += HLeft(gtR.MVersion, 3)
        'ChungguNO
        gtR.ChungguNO = ChungguNO
        sRtn += HLeft(gtR.ChungguNO, 10)
        'Seosikno
        gtR.Seosikno = If(Trim(Yuhyung) = "05", "H011", "H010")
        sRtn += HLeft(gtR.Seosikno, 4)
        'Yoyangkiho
        gtR.Yoyangkiho = WKSREC(Saup).Yoyangno
        sRtn += HLeft(gtR.Yoyangkiho, 8)
        'SusinSite
        gtR.SusinSite = "1"
        sRtn += HLeft(gtR.SusinSite, 1)
        'BohumGubun
        If Trim(Yuhyung) = "05" Then
            If UCase(dbGubun) = "C" Then
                gtR.BohumGubun = "9"
            Else
                gtR.BohumGubun = WKSREC(Saup).Boho
            End If
        ElseIf UCase(dbGubun) = "M" Then
            gtR.BohumGubun = "7"
        Else
            gtR.BohumGubun = "4"
        End If
        sRtn += HLeft(gtR.BohumGubun, 1, True)
        'Chunggu
        gtR.Chunggu = ""
        sRtn += HLeft(gtR.Chunggu, 1)
        'WeekDanwi
        gtR.WeekDanwi = Week
        sRtn += HLeft(gtR.WeekDanwi, 1)
        'JinryoGu
        gtR.JinryoGu = "1"
        sRtn += HLeft(gtR.JinryoGu, 1)
        'Jinryobunya
        gtR.Jinryobunya = ""
        sRtn += HLeft(gtR.Jinryobunya, 1)
        'HyungTae
        If Trim(Weibgu) = "1" Then
            If UCase(dbGubun) = "L" Then
                gtR.HyungTae = "A"
            ElseIf UCase(dbGubun) = "W" Then
                gtR.HyungTae = "B"
            Else
                gtR.HyungTae = "1"
            End If
        Else
            If UCase(dbGubun) = "X" Then
                gtR.HyungTae = "C"
            Else
                gtR.HyungTae = "2"
            End If
        End If
        sRtn += HLeft(gtR.HyungTae, 1)
        'Jinym
        gtR.Jinym = Ym
        sRtn += HLeft(gtR.Jinym, 6)
        '
        Dim drs() As DataRow = oDs.Select()
        'Gensu
        gtR.Gensu = Format(Val(drs(0)("gtcnt")), "000000")
        sRtn += HLeft(gtR.Gensu, 6)
        'Chong
        gtR.Chong = Format(Val(drs(0)("gtChong")), "000000000000")
        sRtn += HLeft(gtR.Chong, 12)
        'Bon
        gtR.Bon = Format(Val(drs(0)("gtBon")), "000000000000")
        sRtn += HLeft(gtR.Bon, 12)
        'Sang
        gtR.Sang = Format(Val(drs(0)("gtsang")), "000000000000")
        sRtn += HLeft(gtR.Sang, 12)
        'Chung
        gtR.Chung = Format(Val(drs(0)("gtChung")), "000000000000")
        sRtn += HLeft(gtR.Chung, 12)
        'Jiwon
        gtR.Jiwon = Format(Val(drs(0)("GtJiwon")), "000000000000")
        sRtn += HLeft(gtR.Jiwon, 12)
        'Kikum
        gtR.Kikum = Format(Val(drs(0)("gtkikum")), "000000000000")
        sRtn += HLeft(gtR.Kikum, 12)
        'chongKumak
        gtR.chongKumak = Format(Val(drs(0)("gtchongkumak")), "000000000000")
        sRtn += HLeft(gtR.chongKumak, 12)
        'BChung
        gtR.BChung = Format(Val(drs(0)("gtbchung")), "000000000000")
        sRtn += HLeft(gtR.BChung, 12)
        'aChongKumak
        gtR.aChongKumak = Format(Val(drs(0)("gtachongkumak")), "000000000000")
        sRtn += HLeft(gtR.aChongKumak, 12)
        'bhBonKumak
        gtR.bhBonKumak = Format(Val(drs(0)("gtbhbonkumak")), "000000000000")
        sRtn += HLeft(gtR.bhBonKumak, 12)
        'pChongKumak
        gtR.pChongKumak = Format(Val(drs(0)("gtpchongkumak")), "000000000000")
        sRtn += HLeft(gtR.pChongKumak, 12)
        'pBonKumak
        gtR.pBonKumak = Format(Val(drs(0)("gtpbonkumak")), "000000000000")
        sRtn += HLeft(gtR.pBonKumak, 12)
        'pChungKumak
        gtR.pChungKumak = Format(Val(drs(0)("gtpchungkumak")), "000000000000")
        sRtn += HLeft(gtR.pChungKumak, 12)
        'pBChungKumak
        gtR.pBChungKumak = Format(Val(drs(0)("gtpbchungkumak")), "000000000000")
        sRtn += HLeft(gtR.pBChungKumak, 12)
        'Sililsu
        gtR.Sililsu = "000000"
        sRtn += HLeft(gtR.Sililsu, 6)
        'Doctorcnt
        gtR.Doctorcnt = "0000"
        sRtn += HLeft(gtR.Doctorcnt, 4)
        'Chajisu
        gtR.Chajisu = "00000000"
        sRtn += HLeft(gtR.Chajisu, 8)
        'Chachung
        gtR.Chachung = "000000000000"
        sRtn += HLeft(gtR.Chachung, 12)
        'Chungymd
        gtR.Chungymd = Format(Now, "yyyyMMdd")
        sRtn += HLeft(gtR.Chungymd, 8)
        'Chungname
        gtR.Chungname = WKSREC(Saup).Daepyo
        sRtn += HLeft(gtR.Chungname, 20)
        'Damdang
        gtR.Damdang = WKSREC(Saup).ChungName
        sRtn += HLeft(gtR.Damdang, 20)
        'Damdangjumin
        gtR.Damdangjumin = Left(Replace(WKSREC(Saup).ChungJuminNo, "-", ""), 6) & "0000000"
        sRtn += HLeft(gtR.Damdangjumin, 13)
        'SeunginNo
        gtR.SeunginNo = mSeungID
        sRtn += HLeft(gtR.SeunginNo, 35)
        'Daehang
        gtR.Daehang = Trim(WKSREC(Saup).kSetup1)
        sRtn += HLeft(gtR.Daehang, 5)
        'Chamgo
        gtR.Chamgo = ""
        sRtn += HLeft(gtR.Chamgo, 1750)
        '
        oDs.Dispose()
        oDs = Nothing
        Return sRtn

    End Function

    ''' <summary>
    ''' 일괄점검을 위한 자료 생성
    ''' </summary>
    ''' <returns>점검용 자료</returns>
    Public Function chungRecordMakeBatch(ByVal giR As giRecord) As String
        Dim sRtn As String
        Dim sGrec As String
        '
        Dim sRtnN As String
        Dim sRtnE As String
        Dim sRtnC As String
        '
        Select Case UCase(giR.dbGubun)
            Case "T"
                sRtn = giRecordMakeTypeT(giR)
            Case Else
                sRtn = giRecordMakeTypeB(giR)
        End Select
        '
        sGrec = gsReadFromChart(giR)
        If Trim(sGrec) = "" Then Return ""
        '
        sRtnN = gnReadFromChart(giR)
        sRtnE = geReadFromChart(giR)
        sRtnC = gcReadFromChart(giR)

        ' Sections follow in a fixed order (gi, gs, gn, ge, gc), each on its own myCRLF-separated
        ' line. Blank optional sections are left out rather than sent as empty lines.
        If Trim(sGrec) <> "" Then sRtn = sRtn + myCRLF + sGrec
        If Trim(sRtnN) <> "" Then sRtn = sRtn + myCRLF + sRtnN
        If Trim(sRtnE) <> "" Then sRtn = sRtn + myCRLF + sRtnE
        If Trim(sRtnC) <> "" Then sRtn = sRtn + myCRLF + sRtnC

        Return sRtn
    End Function

    '=============================================================================================================================
    ' preCheck
    Public Function preCheckBatchStart(pHandle As Integer, gdbName As String, dbGFile As String, dbGubun As String, Ym As String, Week As String, Saup As String, Weibgu As String, Yuhyung As String) As Boolean

        Dim oDs As DataTable, sSql As String
        Dim giR As giRecord
        Dim sChungguNO As String, sIlyun As String

        Dim maxIlyun As Integer = 0, totCnt As Integer = 0, cnt As Integer = 0
        Dim resultData As String
        Dim giData As String = ""
        Dim giDataAll As String = ""
        '
        sSql = " UPDATE gi" & dbGFile & " SET "
        sSql += " gi_machiname = '', "
        sSql += " gi_nextilyun = '', "
        sSql += " gi_etc11 = '' "
        sSql += " WHERE gi_week = '" & Week & "' "
        sSql += " AND gi_saup = '" & Saup & "' "
        sSql += " AND gi_weibgu = '" & Weibgu & "' "
        sSql += " AND gi_yuhyung = '" & Yuhyung & "' "
        My_EXECUTE(myCon, sSql, gdbName)
        '
        sChungguNO = Ym & If(Trim(Yuhyung) = "05", "0001", "0000")
        '
        sSql = " DELETE FROM pcheckrslt "
        sSql += " WHERE cl_no = '" & sChungguNO & "' "
        My_EXECUTE(myCon, sSql, WSREC.DBDir)
        '
        resultData = gtRecordMake(gdbName, dbGFile, dbGubun, Ym, Week, Saup, Weibgu, Yuhyung, sChungguNO)
        ' A missing header stops the batch before any gi row is read or updated, although the
        ' resets above have already run.
        If Trim(resultData) = "" Then
            Return False
        End If
        '
        sSql = " SELECT *, " & Decryptsql("gi_jumin", "gijumin") & " FROM gi" & dbGFile & " "
        sSql += " WHERE gi_week = '" & Week & "' "
        sSql += " AND gi_saup = '" & Saup & "' "
        sSql += " AND gi_weibgu = '" & Weibgu & "' "
        sSql += " AND gi_yuhyung = '" & Yuhyung & "' "
        ' Serials are handed out in this order, so sorting by gi_ilyun, chart and dup decides each
        ' row's serial.
        sSql += " ORDER BY gi_ilyun ASC, gi_chart ASC, gi_dup ASC "

        oDs = My_SELECT(myCon, sSql, gdbName)
        If oDs.Rows.Count < 1 Then
            oDs.Dispose()
            oDs = Nothing
            Return False
        End If
        '
        Dim csb As csBar = New csBar("청구사전점검(일괄점검) 데이터준비중...")
        csb.Show()

        maxIlyun = 0
        totCnt = oDs.Rows.Count
        '
        For Each dr As DataRow In oDs.Rows
            ' DoEvents lets the progress bar repaint during long runs.
            Application.DoEvents()
            '
            cnt += 1

            giR = giReadFromRs(dr)

            ' After the reset above, this value is normally blank, so rows get serials 1, 2, 3 in
            ' query order. A stored value keeps its characters 11 to 15 instead.
            sIlyun = Mid(Trim(dr("gi_nextilyun") & ""), 11, 5)
            If Trim(sIlyun) = "" Then
                ' The counter advances before the record is built. A row skipped below still uses
                ' up its serial; for example, if row 2 has no gs line, serials 00001 and 00003 are
                ' sent.
                maxIlyun += 1
                sIlyun = Format(maxIlyun, "00000")
            End If

            giR.ChungguNO = sChungguNO
            giR.Ym = Ym
            giR.dbGFile = dbGFile
            giR.dbGubun = dbGubun
            giR.Result = gsResultSeek(gdbName, dbGFile, giR.Week, giR.Saup, giR.Weibgu, giR.Chart, giR.Yuhyung, giR.ackGubun, giR.Inymd, giR.Dup, giR.Gyungro)
            giR.Ilyun = sIlyun
            giR.gdbName = gdbName
            ' Each included row starts with status "0" here; preCheckBatchUpdate later replaces it
            ' with "2" or "3".
            giR.Etc11 = "0"

            giData = chungRecordMakeBatch(giR)
            ' Skipped rows are neither sent nor passed to giUpdate, so they keep the blank values
            ' from the reset.
            If Trim(giData) = "" Then Continue For
            If Trim(giDataAll) = "" Then
                giDataAll = giData
            Else
                giDataAll = giDataAll + myCRLF + giData
            End If
            '
            giUpdate(giR)
            csb.Progress(cnt, totCnt, Nothing, True)
        Next
        oDs.Dispose()
        oDs = Nothing
        csb.Close()
        '
        If Trim(giDataAll) = "" Then
            Return False
        End If
        ' The header built by gtRecordMake comes first, followed by every record line.
        giDataAll = resultData + myCRLF + giDataAll
        '
        If preCheckStartBatch(pHandle, giDataAll) = False Then Return False
        Return True
    End Function
    '
    Private Function preCheckStartBatch(pHandle As Integer, sData As String) As Boolean
        ' Uses the same default file name as the single check, so the batch file replaces any
        ' earlier single-record file.
        Dim sFileName As String = textToFileMake(sData)
        If File.Exists(sFileName) = False Then Return False
        '
        Try
            CheckRequest(pHandle, sFileName)
            Return True
        Catch ex As Exception
            Msg(ex.Message)
            Return False
        End Try

    End Function
    '
    Public Function preCheckBatchUpdate(gdbName As String, dbGFile As String, dbGubun As String, Ym As String, Week As String, Saup As String, Weibgu As String, Yuhyung As String, ChungguNO As String) As Boolean
        Dim oDs As DataTable, sSql As String
        Dim giR As giRecord
        '
        sSql = " SELECT *, " & Decryptsql("gi_jumin", "gijumin") & " FROM gi" & dbGFile & " "
        sSql += " WHERE gi_week = '" & Week & "' "
        sSql += " AND gi_saup = '" & Saup & "' "
        sSql += " AND gi_weibgu = '" & Weibgu & "' "
        sSql += " AND gi_yuhyung = '" & Yuhyung & "' "
        ' Only rows whose gi_machiname holds this claim number are refreshed. preCheckBatchStart
        ' blanks that column for the whole group at its start.
        sSql += " AND gi_machiname = '" & ChungguNO & "' "
        sSql += " ORDER BY gi_ilyun ASC, gi_chart ASC, gi_dup ASC "

        oDs = My_SELECT(myCon, sSql, gdbName)
        If oDs.Rows.Count < 1 Then
            oDs.Dispose()
            oDs = Nothing
            Return False
        End If
        '
        For Each dr As DataRow In oDs.Rows
            Application.DoEvents()
            '
            giR = giReadFromRs(dr)

            giR.ChungguNO = ChungguNO
            giR.Ym = Ym
            giR.dbGFile = dbGFile
            giR.dbGubun = dbGubun
            ' The serial is taken from the stored nextIlyun, so the lookup uses the same serial
            ' the row was checked under.
            giR.Ilyun = giR.nextIlyun
            giR.gdbName = gdbName
            ' The status reflects pcheckrslt as it stands when this runs: "3" if results exist for
            ' the row, otherwise "2".
            giR.Etc11 = preCheckStatusSeek(giR.ChungguNO, giR.Ilyun)
            giUpdate(giR)
            '
        Next
        oDs.Dispose()
        oDs = Nothing
        Return True
    End Function

    Public Function preCheckDetailShow(pHandle As Integer, pPrevHandle As Integer, pRuleID As String, pMessageNo As String, pDate As String) As Boolean
        Try
            ' The Integer returned by GetRuleDetail is discarded. True means only that the call
            ' raised no exception.
            GetRuleDetail(pHandle, pPrevHandle, pRuleID, pMessageNo, pDate)
            Return True
        Catch ex As Exception
            Msg(ex.Message)
            Return False
        End Try
    End Function
End Module

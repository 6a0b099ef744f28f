' Drives an external checking program, ROI.EXE, for claim records kept in gi tables. The checks
' run through files rather than direct calls: each request deletes its expected output file,
' starts the program with /args, polls until the file appears, then parses it as JSON with
' Newtonsoft. ROIBaseSetting must succeed first because it fills the shared roiR record with the
' install paths, the facility code and the login every later request reads. A check logs in
' through ROILogin, stores each returned message in roicheckresult, and then writes a status of
' "2" or "3" into each checked gi row's Etc11.
Imports cspModCommon
Imports cspModCommon.modCommon
Imports cspCalculateStructure.clsCalculateStructure

Imports Microsoft
Imports Newtonsoft
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Imports System
Imports System.IO
Imports System.Data
Imports System.Text
Imports System.Diagnostics

Module modROICheck
    ''' <summary>
    ''' Shared by every routine below. It is reset and filled only by ROIBaseSetting, so calling
    ''' anything else first leaves empty paths and credentials in the command lines.
    ''' </summary>
    Public roiR As ROIRecord

    Public Sub ROITableCheck()
        ' Passes roicheckresult to TableCreate on the working database. ROICheckRequest inserts
        ' into that table and ROICheckStatusSeek reads from it.
        TableCreate(myCon, "", WSREC.DBDir, "roicheckresult")
    End Sub

    ''' <summary>
    ''' Reads the "Path" value under HKEY_CURRENT_USER\regPath. It returns "" when the key is absent
    ''' and Nothing when the value is absent; Trim turns both into "" for the caller. ROIBaseSetting
    ''' appends file names directly to the result, so the stored path has to end with a separator.
    ''' </summary>
    Public Function getRegistryValue(regPath As String) As String
        Dim rKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(regPath)

        If rKey Is Nothing Then
            Return ""
        End If

        getRegistryValue = rKey.GetValue("Path")
    End Function

    Private Function sqlEscape(ByVal value As String) As String
        ' Backslashes are doubled as well as quotes, so O'Ne\x becomes O''Ne\\x. Each query in
        ' this module wraps values from it in single quotes.
        Return Replace(Replace(value, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Finds the member row for uID and copies its user_etc1 as the login ID and user_etc3 as the
    ''' password into oroiR. A member whose user_etc1 is empty matches no row, so it is refused with
    ''' a message just like an unknown ID.
    ''' </summary>
    Private Function userLoadFromID(ByVal uID As String, ByRef oroiR As ROIRecord) As Boolean
        Dim qry As String = ""
        Dim rs As DataTable = Nothing

        qry = " SELECT * FROM member "
        qry += " WHERE user_id = '" & sqlEscape(uID) & "' "
        qry += " AND user_etc1 <> '' "

        rs = My_SELECT(myCon, qry, WSREC.DBDir)

        If rs.Rows.Count < 1 Then
            rs.Dispose() : rs = Nothing

            MsgBox("사용자(" & uID & ")는 청구사전점검을 사용할 수 없습니다.!!", MsgBoxStyle.Information, "예 시 정 보 (주)")

            Return False
        End If

        With oroiR
            ' Appending "" turns a DBNull column into an empty string before Trim.
            .roiID = Trim(rs.Rows(0)("user_etc1") & "")
            .roiPwd = Trim(rs.Rows(0)("user_etc3") & "")
        End With

        rs.Dispose() : rs = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Returns False at the first missing piece, in this order: install directory, facility code,
    ''' ROI.EXE, the updater executable, then the member login. Because roiR is reset first, a
    ''' failed setup leaves empty fields rather than values from an earlier call.
    ''' </summary>
    Public Function ROIBaseSetting(Saup As String) As Boolean
        roiR.Initialize()

        With roiR
            .ROIDir = getRegistryValue("Software\ROI")

            If Trim(.ROIDir) = "" Then
                MsgBox("숨메디텍 청구사전점검 프로그램을 설치후 작업하세요.!!", MsgBoxStyle.Information, "예 시 정 보 (주)")
                Return False
            End If

            ' The facility code is taken from the WKSREC entry for Saup and later becomes the base
            ' name of the .ghp file sent to the program.
            .yoyangKiho = WKSREC(Saup).Yoyangno
            If Trim(.yoyangKiho) = "" Then
                MsgBox("환경설정(사업자) 요양기관기호를 확인하세요.!!", MsgBoxStyle.Information, "예 시 정 보 (주)")
                Return False
            End If

            .roiFile = .ROIDir & "ROI.EXE"
            If Not File.Exists(.roiFile) Then
                MsgBox("숨메디텍 청구사전점검 프로그램을 설치후 작업하세요.!!", MsgBoxStyle.Information, "예 시 정 보 (주)")
                Return False
            End If

            .roiUpFile = .ROIDir & "ROI.EXPERT.UPDATE.EXE"
            If Not File.Exists(.roiUpFile) Then
                MsgBox("숨메디텍 청구사전점검 프로그램을 설치후 작업하세요.!!", MsgBoxStyle.Information, "예 시 정 보 (주)")
                Return False
            End If

            ' Each request deletes its own one of these five result files before starting the
            ' program and then waits for it to reappear.
            .roiServiceFile = .ROIDir & "ROIService\ROIService.txt"
            .roiCheckFile = .ROIDir & "ROIService\ROICheck.txt"
            .roiGetExpFile = .ROIDir & "ROIService\GetExcept.txt"
            .roiSetExpFile = .ROIDir & "ROIService\SetExcept.txt"
            .roiBaseFile = .ROIDir & "ROIService\ROIBase.txt"
        End With

        ' The login is loaded last, only after every file check has passed.
        If Not userLoadFromID(susrR.ID, roiR) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Checks one chart. The claim number is Ym followed by "0001" when Yuhyung is "05" and by
    ''' "0000" otherwise, so the same Ym gives two separate claim numbers per type.
    ''' ROICheckBatchStart uses the same rule.
    ''' </summary>
    Public Function ROIChungDataMake(pHandle As Integer, gdbName As String, dbGFile As String, dbGubun As String, Ym As String, Week As String, Saup As String, Weibgu As String, Chart As String, Yuhyung As String, ackGubun As String, Inymd As String, giDup As Long, Optional ByRef chungguNO As String = "", Optional mIlyun As String = "") As Boolean
        Dim giR As New giRecord : giR = Nothing

        chungguNO = Ym & If(Trim(Yuhyung) = "05", "0001", "0000")

        ' A blank, non-numeric or zero mIlyun gives Val 0. The serial is then looked up and padded
        ' to five digits; for example, 7 becomes "00007".
        If Val(mIlyun) < 1 Then
            mIlyun = Format(maxPreIlyunSeek(gdbName, dbGFile, Week, Saup, Weibgu, Yuhyung, chungguNO), "00000")
        End If

        ' giReadFromChart fills giR. ROICheckStartOne runs only when this succeeds.
        If Not giReadFromChart(gdbName, dbGFile, dbGubun, Ym, Week, Saup, Weibgu, Chart, Yuhyung, ackGubun, Inymd, giDup, chungguNO, giR, mIlyun) Then
            Return False
        End If

        If Not ROICheckStartOne(chungguNO, giR) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns "3" when roicheckresult holds at least one message for this claim number and serial,
    ''' and "2" when it holds none. The result is only meaningful after ROICheckRequest has stored
    ''' the messages of the current run.
    ''' </summary>
    Private Function ROICheckStatusSeek(ChungguNO As String, Ilyun As String) As String
        Dim qry As String = ""
        Dim rs As DataTable = Nothing

        qry = " SELECT * FROM roicheckresult "
        qry += " WHERE rcr_chungno = '" & sqlEscape(ChungguNO) & "' "
        qry += " AND rcr_ilyun = '" & sqlEscape(Ilyun) & "' "

        rs = My_SELECT(myCon, qry, WSREC.DBDir)

        If rs.Rows.Count < 1 Then
            rs.Dispose()
            Return "2"
        End If

        rs.Dispose()

        Return "3" '점검대상
    End Function

    ''' <summary>
    ''' Builds the claim text for one record, writes it to a file named after the facility code,
    ''' runs the check, then stores the status in Etc11 and saves the record with giUpdate. An
    ''' exception is shown to the user and ends in False.
    ''' </summary>
    Private Function ROICheckStartOne(chungguNO As String, ByRef giR As giRecord) As Boolean
        Dim tGetData As String = chungRecordMake(giR)

        If Trim(tGetData) = "" Then
            Return False
        End If

        ' textToFileMake returns the path it wrote. A missing file stops the check before any
        ' login is attempted.
        Dim cFile As String = textToFileMake(tGetData, roiR.yoyangKiho & ".ghp")

        If Not File.Exists(cFile) Then
            Return False
        End If
        Try

            If Not ROICheckRequest(chungguNO, cFile) Then
                Return False
            End If

            ' Reads the status after ROICheckRequest so that it sees the messages that call just
            ' inserted.
            giR.Etc11 = ROICheckStatusSeek(giR.ChungguNO, giR.Ilyun)

            giUpdate(giR)

            Return True

        Catch ex As Exception
            Msg(ex.Message, MessageBoxButtons.OK, 1, "")
        End Try

        Return False
    End Function


    ''' <summary>
    ''' Checks a whole group in one run. It clears earlier marks, deletes earlier results for the
    ''' claim number, concatenates a header from gtRecordMake with one text block per row, sends
    ''' everything as a single batch, and then lets ROICheckBatchUpdate write each row's status.
    ''' </summary>
    Public Function ROICheckBatchStart(pHandle As Integer, gdbName As String, dbGFile As String, dbGubun As String, Ym As String, Week As String, Saup As String, Weibgu As String, Yuhyung As String) As Boolean
        Dim qry As String = ""
        Dim rs As DataTable = Nothing
        Dim giR As New giRecord

        Dim maxIlyun As Integer = 0, allCount As Integer = 0
        Dim gIlyun As String = ""
        Dim curCount As Integer = 0
        Dim tGetData As String = "", sGetData As String = ""
        Dim allData As String = ""
        Dim chungguNO As String = ""

        ' Empties gi_machiname, gi_nextilyun and gi_etc11 for every row of the group, so that
        ' marks and statuses from an earlier run are not picked up by ROICheckBatchUpdate.
        qry = " UPDATE gi" & dbGFile & " SET "
        qry += " gi_machiname = '', "
        qry += " gi_nextilyun = '', "
        qry += " gi_etc11 = '' "
        qry += " WHERE gi_week = '" & sqlEscape(Week) & "' "
        qry += " AND gi_saup = '" & sqlEscape(Saup) & "' "
        qry += " AND gi_weibgu = '" & sqlEscape(Weibgu) & "' "
        qry += " AND gi_yuhyung = '" & sqlEscape(Yuhyung) & "' "

        My_EXECUTE(myCon, qry, gdbName)

        chungguNO = Ym & If(Trim(Yuhyung) = "05", "0001", "0000")

        ' Deletes the previous messages for the whole claim number, so ROICheckStatusSeek
        ' afterwards reflects only this run.
        qry = " DELETE FROM roicheckresult "
        qry += " WHERE rcr_chungno = '" & sqlEscape(chungguNO) & "' "

        My_EXECUTE(myCon, qry, WSREC.DBDir)

        ' An empty header aborts the batch before any row is touched.
        sGetData = gtRecordMake(gdbName, dbGFile, dbGubun, Ym, Week, Saup, Weibgu, Yuhyung, chungguNO)

        If Trim(sGetData) = "" Then
            Return False
        End If

        qry = " SELECT *, " & Decryptsql("gi_jumin", "gijumin") & " FROM gi" & dbGFile & " "
        qry += " WHERE gi_week = '" & sqlEscape(Week) & "' "
        qry += " AND gi_saup = '" & sqlEscape(Saup) & "' "
        qry += " AND gi_weibgu = '" & sqlEscape(Weibgu) & "' "
        qry += " AND gi_yuhyung = '" & sqlEscape(Yuhyung) & "' "
        ' This order fixes how serials are handed out below: rows by gi_ilyun, then chart, then
        ' dup.
        qry += " ORDER BY gi_ilyun ASC, gi_chart ASC, gi_dup ASC "

        rs = My_SELECT(myCon, qry, gdbName)

        If rs.Rows.Count < 1 Then
            rs.Dispose() : rs = Nothing

            Return False
        End If

        Dim tBar = New csBar("청구사전점검(일괄점검) 데이터준비중...")
        tBar.Show()

        maxIlyun = 0 : allCount = rs.Rows.Count : curCount = 0
        For Each row As DataRow In rs.Rows
            ' Keeps the window and the progress bar responsive during a long loop on the UI
            ' thread.
            Application.DoEvents()

            curCount += 1

            giR = giReadFromRs(row)

            ' Characters 11 to 15 of gi_nextilyun are used as the serial. When they are blank, a
            ' running counter numbers rows "00001", "00002" and so on in query order.
            gIlyun = Mid(Trim(row("gi_nextilyun") & ""), 11, 5)

            If Trim(gIlyun) = "" Then
                maxIlyun += 1
                gIlyun = Format(maxIlyun, "00000")
            End If

            giR.ChungguNO = chungguNO
            giR.Ym = Ym : giR.dbGFile = dbGFile : giR.dbGubun = dbGubun
            giR.Result = gsResultSeek(gdbName, dbGFile, giR.Week, giR.Saup, giR.Weibgu, giR.Chart, giR.Yuhyung, giR.ackGubun, giR.Inymd, giR.Dup, giR.Gyungro)
            giR.Ilyun = gIlyun
            giR.gdbName = gdbName
            ' "0" marks the row as prepared but not yet checked. ROICheckBatchUpdate replaces it
            ' with "2" or "3".
            giR.Etc11 = "0"

            tGetData = chungRecordMakeBatch(giR)

            ' A row that yields no text is skipped without giUpdate or a progress step, but the
            ' counter has already advanced. With three rows and the second skipped, the serials
            ' sent are 00001 and 00003.
            If Trim(tGetData) = "" Then
                Continue For
            End If

            ' Joins blocks with myCRLF so no separator comes before the first block.
            allData = If(Trim(allData) = "", tGetData, allData & myCRLF & tGetData)

            giUpdate(giR)

            tBar.Progress(curCount, allCount, Nothing, True)
        Next
        rs.Dispose() : rs = Nothing

        tBar.Close()

        If Trim(allData) = "" Then
            Return False
        End If

        ' The header always goes first, followed by the row blocks in query order.
        allData = sGetData & myCRLF & allData

        If Not ROICheckStartBatch(chungguNO, allData, roiR.yoyangKiho & ".ghp") Then
            Return False
        End If

        ' The result of the update is not checked; the batch returns True once the request
        ' succeeds.
        ROICheckBatchUpdate(gdbName, dbGFile, dbGubun, Ym, Week, Saup, Weibgu, Yuhyung, chungguNO)

        Return True
    End Function

    ''' <summary>
    ''' Same as ROICheckStartOne, but the text is the prepared batch and ROICheckRequest is told
    ''' batchCheck = 1.
    ''' </summary>
    Private Function ROICheckStartBatch(chungguNO As String, sData As String, fileName As String) As Boolean
        Dim cFile As String = textToFileMake(sData, fileName)

        If Not File.Exists(cFile) Then
            Return False
        End If

        Try

            If Not ROICheckRequest(chungguNO, cFile, 0, 1) Then
                Return False
            End If

            Return True

        Catch ex As Exception
            Msg(ex.Message, MessageBoxButtons.OK, 1, "")
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Starts exeFile and, unless isReturning is set, returns "" at once without waiting. With
    ''' isReturning it disables shell execute to redirect standard output, waits up to ten seconds,
    ''' reads the output, and then returns the exit code as text in place of that output. The
    ''' "runas" verb only takes effect when shell execute is on, so it does not apply in the
    ''' isReturning case.
    ''' </summary>
    Public Function processStart(exeFile As String, Optional args As String = "", Optional workDir As String = "", Optional isReturning As Boolean = False) As String
        Dim processStartInfo As New ProcessStartInfo()
        Dim p As System.Diagnostics.Process

        With processStartInfo
            .FileName = exeFile

            If isReturning Then
                .UseShellExecute = False
                .RedirectStandardOutput = True
            End If

            .WorkingDirectory = workDir
            .Arguments = args
            .Verb = "runas"
        End With

        p = New System.Diagnostics.Process()
        p.StartInfo = processStartInfo

        p.Start()

        Dim stdoutString As String = ""

        If isReturning Then
            p.WaitForExit(10000)
            stdoutString = p.StandardOutput.ReadToEnd()
            stdoutString = p.ExitCode
        End If

        p.Dispose()
        Return stdoutString
    End Function

    ''' <summary>
    ''' Logs in before a check. The updater executable is run with "ROIService", the ID and the
    ''' password, and the code waits about six seconds for ROIService.txt. On the first timeout the
    ''' service is restarted and the login is retried once; a second timeout shows a message and
    ''' returns False. The file's Status must read TRUE in any letter case.
    ''' </summary>
    Private Function ROILogin() As Boolean
        Dim cFile As String = ""

        cFile = roiR.roiServiceFile
        ' Deleting the old file first means only a file written by this attempt can satisfy the
        ' wait.
        If File.Exists(cFile) Then File.Delete(cFile)

        Dim runningStatus As Boolean = True

        serviceStatusCheck("ROI Service", True)

        ' Acts as a "retry already used" flag, so at most two login attempts are made.
        runningStatus = False

        Do
            processStart(roiR.roiUpFile, "ROIService " & roiR.roiID & " " & roiR.roiPwd, roiR.ROIDir)

            If Not fileExistChecking(cFile, 10) Then
                If runningStatus Then
                    MsgBox("숨메디텍 로그인에 실패하였습니다.!!", MsgBoxStyle.Information, "예 시 정 보 (주)")
                    Return False
                End If

                serviceStatusCheck("ROI Service", False, True)

                runningStatus = True

                Continue Do
            End If

            Exit Do
        Loop

        serviceStatusCheck("ROI Service", True)

        Dim strReader As New StreamReader(cFile)
        Dim aStr As String = strReader.ReadToEnd

        strReader.Close()

        With JObject.Parse(aStr)
            If UCase(CStr(.SelectToken("Status"))) <> "TRUE" Then
                Return False
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' Polls every 500 ms while runT is at most nTimes, then waits another 500 ms before checking
    ''' again. With nTimes 10 that is 11 polls, about 5.5 s, plus the final pause, about 6 s in all.
    ''' An nTimes of zero or less polls until the file appears, with no limit.
    ''' </summary>
    Private Function fileExistChecking(chkFile As String, nTimes As Integer) As Boolean
        Dim runT As Integer = 0

        Do Until File.Exists(chkFile) Or (nTimes > 0 And runT > nTimes)
            Threading.Thread.Sleep(500)

            runT += 1
        Loop

        Threading.Thread.Sleep(500)

        If File.Exists(chkFile) Then Return True

        Return False
    End Function

    ''' <summary>
    ''' Sends one file to ROI.EXE for checking and stores every returned message in roicheckresult.
    ''' For checkFile K.ghp with default options the arguments are /args=ROICheck "K.ghp" 0 0 0 0
    ''' "". A Status other than TRUE gives False; a Count below 1 gives True with nothing stored.
    ''' </summary>
    Private Function ROICheckRequest(chungguNO As String, checkFile As String, Optional notHidden As Integer = 0, Optional batchCheck As Integer = 0, Optional roiSave As Integer = 0, Optional notMessage As Integer = 0, Optional Title As String = "") As Boolean
        Dim cmdString As String = ""

        ' A login is made for every check, not once per session.
        If Not ROILogin() Then
            Return False
        End If

        If File.Exists(roiR.roiCheckFile) Then File.Delete(roiR.roiCheckFile)

        cmdString = "/args=ROICheck" & " """ & checkFile & """" & " " & notHidden & " " & batchCheck & " " & roiSave & " " & notMessage & " """ & Title & """"
        processStart(roiR.roiFile, cmdString, roiR.ROIDir, True)

        ' This waits at most about five minutes (600 × 500 ms) for the tool to write ROICheck.txt.
        If Not fileExistChecking(roiR.roiCheckFile, 600) Then
            MsgBox("숨메디텍 사전점검작업이 실패하였습니다.!!", MsgBoxStyle.Information, "예 시 정 보 (주)")
            Return False
        End If

        ' The result file is read as code page 949, unlike ROIService.txt in ROILogin, which is
        ' read with the reader's default encoding.
        Dim strReader As New StreamReader(roiR.roiCheckFile, Encoding.GetEncoding(949))
        Dim aStr As String = strReader.ReadToEnd
        Dim msgCount As Integer = 0

        strReader.Close()

        With JObject.Parse(aStr)
            Dim Status As String = .SelectToken("Status")

            msgCount = Val(.SelectToken("Count"))

            If UCase(Status) <> "TRUE" Then
                Return False
            End If

            If msgCount < 1 Then
                Return True
            End If

            ' Initialize at the start of each pass clears every field, so nothing from the
            ' previous message carries over to the next.
            Dim rcr As roiCheckResultRecord = Nothing

            For i As Integer = 0 To msgCount - 1
                rcr.Initialize()
                rcr.chungNO = chungguNO
                ' PatientNo is stored as the serial that ROICheckStatusSeek later matches against
                ' each gi row's Ilyun.
                rcr.Ilyun = .SelectToken("$.taskMsg[" & i & "].PatientNo")
                rcr.Gyobu = .SelectToken("$.taskMsg[" & i & "].PrescriptionNo")
                rcr.lineNO = .SelectToken("$.taskMsg[" & i & "].Line")
                rcr.msgGubun = .SelectToken("$.taskMsg[" & i & "].MsgGubun")
                rcr.msgType = .SelectToken("$.taskMsg[" & i & "].MsgType")
                rcr.msgCode = .SelectToken("$.taskMsg[" & i & "].MsgCode")
                rcr.msgName = .SelectToken("$.taskMsg[" & i & "].MsgName")
                rcr.samGubun = .SelectToken("$.taskMsg[" & i & "].SamGubun")
                ' The JSON keys Gubun and Code go into Yakgu and yCode; the other keys match their
                ' field names.
                rcr.Yakgu = .SelectToken("$.taskMsg[" & i & "].Gubun")
                rcr.yCode = .SelectToken("$.taskMsg[" & i & "].Code")
                rcr.Except = .SelectToken("$.taskMsg[" & i & "].Except")
                rcr.Completion = .SelectToken("$.taskMsg[" & i & "].Completion")
                rcr.Comment = .SelectToken("$.taskMsg[" & i & "].Comment")

                ROIResultTableInsert(rcr)
            Next
        End With

        Return True
    End Function


    ''' <summary>
    ''' orcrR is a structure passed ByVal, so the SqlStr changes below alter only this copy. msgName
    ''' and Comment go through SqlStr and are inserted without sqlEscape, while the other twelve
    ''' values are passed through sqlEscape.
    ''' </summary>
    Private Sub ROIResultTableInsert(orcrR As roiCheckResultRecord)
        With orcrR
            .msgName = SqlStr(.msgName, 0)
            .Comment = SqlStr(.Comment, 0)

            ' REPLACE INTO inserts each message row, replacing any existing row that has the same
            ' key.
            Dim qry As String = " REPLACE INTO roicheckresult "

            qry += " ( rcr_chungno, rcr_ilyun, rcr_gyobu, rcr_lineno, rcr_msggubun, rcr_msgtype, rcr_msgcode, rcr_msgname, rcr_samgubun, rcr_yakgu, rcr_ycode, rcr_except, rcr_completion, rcr_comment ) "
            qry += " VALUES ( "
            qry += " '" & sqlEscape(.chungNO) & "', '" & sqlEscape(.Ilyun) & "', '" & sqlEscape(.Gyobu) & "', '" & sqlEscape(.lineNO) & "', '" & sqlEscape(.msgGubun) & "', '" & sqlEscape(.msgType) & "', '" & sqlEscape(.msgCode) & "', '" & .msgName & "', "
            qry += " '" & sqlEscape(.samGubun) & "', '" & sqlEscape(.Yakgu) & "', '" & sqlEscape(.yCode) & "', '" & sqlEscape(.Except) & "', '" & sqlEscape(.Completion) & "', '" & .Comment & "' ) "

            My_EXECUTE(myCon, qry, WSREC.DBDir)
        End With
    End Sub

    ''' <summary>
    ''' Writes the batch statuses back. Only rows whose gi_machiname equals the claim number are
    ''' revisited, since ROICheckBatchStart cleared that column for the whole group before the run.
    ''' It returns False when no row matches.
    ''' </summary>
    Public Function ROICheckBatchUpdate(gdbName As String, dbGFile As String, dbGubun As String, Ym As String, Week As String, Saup As String, Weibgu As String, Yuhyung As String, ChungguNO As String) As Boolean
        Dim rs As DataTable = Nothing
        Dim qry As String = ""
        Dim giR As New giRecord

        qry = " SELECT *, " & Decryptsql("gi_jumin", "gijumin") & " FROM gi" & dbGFile & " "
        qry += " WHERE gi_week = '" & sqlEscape(Week) & "' "
        qry += " AND gi_saup = '" & sqlEscape(Saup) & "' "
        qry += " AND gi_weibgu = '" & sqlEscape(Weibgu) & "' "
        qry += " AND gi_yuhyung = '" & sqlEscape(Yuhyung) & "' "
        qry += " AND gi_machiname = '" & sqlEscape(ChungguNO) & "' "
        qry += " ORDER BY gi_ilyun ASC, gi_chart ASC, gi_dup ASC "

        rs = My_SELECT(myCon, qry, gdbName)

        If rs.Rows.Count < 1 Then
            rs.Dispose() : rs = Nothing

            Return False
        End If

        For Each row As DataRow In rs.Rows
            Application.DoEvents()

            giR = giReadFromRs(row)

            giR.ChungguNO = ChungguNO
            giR.Ym = Ym : giR.dbGFile = dbGFile : giR.dbGubun = dbGubun
            ' The serial saved in nextIlyun during the batch is the one the results were stored
            ' under, so it becomes Ilyun before the lookup.
            giR.Ilyun = giR.nextIlyun
            giR.gdbName = gdbName
            giR.Etc11 = ROICheckStatusSeek(giR.ChungguNO, giR.Ilyun)

            giUpdate(giR)
        Next
        rs.Dispose() : rs = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Works in one of three modes. With onStart it starts the service if it is not running and
    ''' waits for Running. With only StopAndStart it stops a running service, waits for Stopped,
    ''' starts it and waits for Running. With neither it only reports. Every path ends by reading a
    ''' fresh status and returns True only when the service is Running.
    ''' </summary>
    Private Function serviceStatusCheck(svcName As String, Optional onStart As Boolean = False, Optional StopAndStart As Boolean = False) As Boolean
        Dim runningService As New ServiceProcess.ServiceController(svcName)

        If onStart Then
            If runningService.Status <> ServiceProcess.ServiceControllerStatus.Running Then
                runningService.Start()

                Do
                    ' A ServiceController caches Status until refreshed, so a new one is created
                    ' on each poll, the previous one disposed. There is no timeout: this loops until
                    ' the state is reached.
                    runningService.Dispose()
                    runningService = New ServiceProcess.ServiceController(svcName)

                    If runningService.Status = ServiceProcess.ServiceControllerStatus.Running Then
                        Exit Do
                    End If

                    Threading.Thread.Sleep(500)
                Loop
            End If
        ElseIf StopAndStart Then
            If runningService.Status = ServiceProcess.ServiceControllerStatus.Running Then
                runningService.Stop()

                Do
                    runningService.Dispose()
                    runningService = New ServiceProcess.ServiceController(svcName)

                    If runningService.Status = ServiceProcess.ServiceControllerStatus.Stopped Then
                        Exit Do
                    End If

                    Threading.Thread.Sleep(500)
                Loop
            End If

            runningService.Start()

            Do
                runningService.Dispose()
                runningService = New ServiceProcess.ServiceController(svcName)

                If runningService.Status = ServiceProcess.ServiceControllerStatus.Running Then
                    Exit Do
                End If

                Threading.Thread.Sleep(500)
            Loop
        End If

        runningService.Dispose()
        runningService = New ServiceProcess.ServiceController(svcName)

        If runningService.Status <> ServiceProcess.ServiceControllerStatus.Running Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Fetches the reference data for one message code into rbR. The arrays are 1-based: slot 0
    ''' stays empty from Initialize, and DiseaseCount 2 fills rdsR(1) and rdsR(2). It returns False
    ''' when all three counts are below 1. This request only makes sure the service is running; it
    ''' does not call ROILogin.
    ''' </summary>
    Public Function ROIBaseRequest(msgCode As String, ByRef rbR As roiBaseRecord) As Boolean
        Dim cmdString As String = ""
        Dim cFile As String = ""

        rbR.Initialize()

        If Not serviceStatusCheck("ROI Service", True) Then Return False

        cFile = roiR.roiBaseFile
        If File.Exists(cFile) Then File.Delete(cFile)

        cmdString = "/args=ROIBase" & " " & msgCode
        processStart(roiR.roiFile, cmdString, roiR.ROIDir)

        If Not fileExistChecking(cFile, 600) Then
            MsgBox("숨메디텍 사전점검작업이 실패하였습니다.!!", MsgBoxStyle.Information, "예 시 정 보 (주)")
            Return False
        End If

        Dim strReader As New StreamReader(cFile, Encoding.GetEncoding(949))
        Dim aStr As String = strReader.ReadToEnd

        strReader.Close()

        With JObject.Parse(aStr)
            If UCase(CStr(.SelectToken("Status"))) <> "TRUE" Then
                Return False
            End If

            rbR.diseaseCount = Val(.SelectToken("DiseaseCount"))
            rbR.needCount = Val(.SelectToken("NeedCount"))
            rbR.basisCount = Val(.SelectToken("BasisCount"))

            If rbR.diseaseCount < 1 And rbR.needCount < 1 And rbR.basisCount < 1 Then
                Return False
            End If

            Dim rdsR As roiDiseasesRecord = Nothing

            For i As Integer = 0 To rbR.diseaseCount - 1
                rdsR.Initialize()

                rdsR.ruleGubun = .SelectToken("$.Diseases[" & i & "].RuleGubun")
                rdsR.Code = .SelectToken("$.Diseases[" & i & "].Code")
                rdsR.startDay = .SelectToken("$.Diseases[" & i & "].StartDay")
                rdsR.endDay = .SelectToken("$.Diseases[" & i & "].EndDay")
                rdsR.Bunryu = .SelectToken("$.Diseases[" & i & "].Bunryu")
                rdsR.Exception = .SelectToken("$.Diseases[" & i & "].Exception")
                rdsR.Group = .SelectToken("$.Diseases[" & i & "].Group")

                ' Grows the array by one on each pass while keeping earlier entries, so its upper
                ' bound always equals the count read so far.
                ReDim Preserve rbR.rdsR(i + 1)
                rbR.rdsR(i + 1) = rdsR
            Next

            Dim rnsR As roiNeedsRecord = Nothing

            For i As Integer = 0 To rbR.needCount - 1
                rnsR.Initialize()

                rnsR.ruleGubun = .SelectToken("$.Needs[" & i & "].RuleGubun")
                rnsR.Gubun = .SelectToken("$.Needs[" & i & "].Gubun")
                rnsR.Code = .SelectToken("$.Needs[" & i & "].Code")
                rnsR.startDay = .SelectToken("$.Needs[" & i & "].StartDay")
                rnsR.endDay = .SelectToken("$.Needs[" & i & "].EndDay")
                rnsR.Bunryu = .SelectToken("$.Needs[" & i & "].Bunryu")
                rnsR.Exception = .SelectToken("$.Needs[" & i & "].Exception")
                rnsR.Group = .SelectToken("$.Needs[" & i & "].Group")

                ReDim Preserve rbR.rnsR(i + 1)
                rbR.rnsR(i + 1) = rnsR
            Next

            Dim rbsR As roiBasisRecord = Nothing

            For i As Integer = 0 To rbR.basisCount - 1
                rbsR.Initialize()

                rbsR.Gubun = .SelectToken("$.basis[" & i & "].Gubun")
                ' Turns each <br/> into a line break so the text displays as lines.
                rbsR.Content = Replace(.SelectToken("$.basis[" & i & "].Content"), "<br/>", vbCrLf)

                ReDim Preserve rbR.rbsR(i + 1)
                rbR.rbsR(i + 1) = rbsR
            Next

        End With

        Return True
    End Function

    ''' <summary>
    ''' Opens the detail form for one message. The form is not shown when firstSetting returns
    ''' False. Clearing the local variable afterwards does not close a form that was shown.
    ''' </summary>
    Public Sub roiResultDetailFormShow(msgCode As String, msgName As String, Ymd As String)
        Dim roiBaseDetailForm As frmROICheckResult

        roiBaseDetailForm = New frmROICheckResult
        With roiBaseDetailForm
            .msgCode = msgCode
            .msgName = msgName
            .Ymd = Ymd

            If Not .firstSetting Then Return

            .Show()
        End With
        roiBaseDetailForm = Nothing

    End Sub

    ''' <summary>
    ''' Sends one message code to the program's exception list, with expGubun "0" by default. When
    ''' expGubun is "1", no message box appears on success or failure, and only the Boolean result
    ''' reports the outcome.
    ''' </summary>
    Public Function ROISetExceptionRequest(msgCode As String, Optional expGubun As String = "0") As Boolean
        Dim cmdString As String = ""
        Dim cFile As String = ""


        If Not serviceStatusCheck("ROI Service", True) Then Return False

        cFile = roiR.roiSetExpFile
        If File.Exists(cFile) Then File.Delete(cFile)

        cmdString = "/args=SetExcept" & " " & expGubun & " " & msgCode
        processStart(roiR.roiFile, cmdString, roiR.ROIDir)

        If Not fileExistChecking(cFile, 600) Then
            MsgBox("숨메디텍 사전점검작업이 실패하였습니다.!!", MsgBoxStyle.Information, "예 시 정 보 (주)")
            Return False
        End If

        Dim strReader As New StreamReader(cFile, Encoding.GetEncoding(949))
        Dim aStr As String = strReader.ReadToEnd

        strReader.Close()

        With JObject.Parse(aStr)
            Dim Status As String = .SelectToken("Status")
            Dim Message As String = .SelectToken("Message")

            If UCase(Status) <> "TRUE" Then
                If Trim(expGubun) <> "1" Then
                    MsgBox("점검제외리스트에" & If(Trim(expGubun) = "1", "삭제", "추가") & "작업이 실패하였습니다.!!" & vbCrLf & vbCrLf & Message, MsgBoxStyle.Information, "예 시 정 보 (주)")
                End If
                Return False
            End If

            If Trim(expGubun) <> "1" Then
                MsgBox("점검제외리스트에" & If(Trim(expGubun) = "1", "삭제", "추가") & "작업이 성공하였습니다.!!", MsgBoxStyle.Information, "예 시 정 보 (주)")
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' Returns the codes on the exception list in msgCodes, 1-based, with msgCodes(0) left empty
    ''' and msgCount set from the file. A Count below 1 is reported to the user as a failure and
    ''' returns False.
    ''' </summary>
    Public Function ROIGetExceptionRequest(ByRef msgCodes() As String, ByRef msgCount As Integer) As Boolean
        Dim cmdString As String = ""
        Dim cFile As String = ""

        msgCodes = Nothing
        ' ReDim Preserve on a Nothing array creates a one-element array, so callers always receive
        ' an array even on failure.
        ReDim Preserve msgCodes(0)

        If Not serviceStatusCheck("ROI Service", True) Then Return False

        cFile = roiR.roiGetExpFile
        If File.Exists(cFile) Then File.Delete(cFile)

        cmdString = "/args=GetExcept"
        processStart(roiR.roiFile, cmdString, roiR.ROIDir)

        If Not fileExistChecking(cFile, 600) Then
            MsgBox("숨메디텍 사전점검작업이 실패하였습니다.!!", MsgBoxStyle.Information, "예 시 정 보 (주)")
            Return False
        End If

        Dim strReader As New StreamReader(cFile, Encoding.GetEncoding(949))
        Dim aStr As String = strReader.ReadToEnd

        strReader.Close()

        With JObject.Parse(aStr)
            Dim Status As String = .SelectToken("Status")
            Dim Message As String = .SelectToken("Message")

            If UCase(Status) <> "TRUE" Then
                MsgBox("점검제외리스트 조회작업이 실패하였습니다.!!" & vbCrLf & vbCrLf & Message, MsgBoxStyle.Information, "예 시 정 보 (주)")
                Return False
            End If

            msgCount = Val(.SelectToken("Count"))

            If msgCount < 1 Then
                MsgBox("점검제외리스트 조회작업이 실패하였습니다.!!" & vbCrLf & vbCrLf & Message, MsgBoxStyle.Information, "예 시 정 보 (주)")
                Return False
            End If

            Dim tStr As String = ""

            For i As Integer = 0 To msgCount - 1
                tStr = .SelectToken("$.MsgCode[" & i & "]")

                ReDim Preserve msgCodes(i + 1)
                msgCodes(i + 1) = tStr
            Next
        End With

        Return True
    End Function


    ''' <summary>
    ''' Holds what ROIBaseSetting resolves: the install directory, facility code, member login, the
    ''' two executables and the five exchange files. Initialize sets all eleven fields to "".
    ''' </summary>
    Public Structure ROIRecord
        Public ROIDir As String
        Public yoyangKiho As String
        Public roiID As String
        Public roiPwd As String
        Public roiFile As String
        Public roiUpFile As String
        Public roiServiceFile As String
        Public roiCheckFile As String
        Public roiGetExpFile As String
        Public roiSetExpFile As String
        Public roiBaseFile As String
        Public Sub Initialize()
            ROIDir = "" : yoyangKiho = "" : roiID = "" : roiPwd = "" : roiFile = "" : roiUpFile = "" : roiServiceFile = "" : roiCheckFile = "" : roiGetExpFile = "" : roiSetExpFile = "" : roiBaseFile = ""
        End Sub
    End Structure

    ''' <summary>
    ''' One message returned by a check, in the column order of the roicheckresult insert. chungNO
    ''' comes from the caller and the other fields come from taskMsg.
    ''' </summary>
    Public Structure roiCheckResultRecord
        Public chungNO As String
        Public Ilyun As String
        Public Gyobu As String
        Public lineNO As String
        Public msgGubun As String
        Public msgType As String
        Public msgCode As String
        Public msgName As String
        Public samGubun As String
        Public Yakgu As String
        Public yCode As String
        Public Except As String
        Public Completion As String
        Public Comment As String
        Public Sub Initialize()
            chungNO = "" : Ilyun = "" : Gyobu = "" : lineNO = "" : msgGubun = "" : msgType = "" : msgCode = "" : msgName = "" : samGubun = "" : Yakgu = "" : yCode = "" : Except = "" : Completion = "" : Comment = ""
        End Sub
    End Structure

    ''' <summary>
    ''' One Diseases entry of an ROIBase result, with each field taken from the JSON key of the same
    ''' name.
    ''' </summary>
    Public Structure roiDiseasesRecord
        Public ruleGubun As String
        Public Code As String
        Public startDay As String
        Public endDay As String
        Public Bunryu As String
        Public Exception As String
        Public Group As String
        Public Sub Initialize()
            ruleGubun = "" : Code = "" : startDay = "" : endDay = "" : Bunryu = "" : Exception = "" : Group = ""
        End Sub
    End Structure

    ''' <summary>
    ''' One Needs entry of an ROIBase result, with each field taken from the JSON key of the same
    ''' name.
    ''' </summary>
    Public Structure roiNeedsRecord
        Public ruleGubun As String
        Public Gubun As String
        Public Code As String
        Public startDay As String
        Public endDay As String
        Public Bunryu As String
        Public Exception As String
        Public Group As String
        Public Sub Initialize()
            ruleGubun = "" : Gubun = "" : Code = "" : startDay = "" : endDay = "" : Bunryu = "" : Exception = "" : Group = ""
        End Sub
    End Structure

    ''' <summary>
    ''' One basis entry. Content has its &lt;br/&gt; tags already turned into line breaks.
    ''' </summary>
    Public Structure roiBasisRecord
        Public Gubun As String
        Public Content As String
        Public Sub Initialize()
            Gubun = "" : Content = ""
        End Sub
    End Structure

    ''' <summary>
    ''' The counts read from ROIBase and three 1-based arrays, each filled up to its count.
    ''' </summary>
    Public Structure roiBaseRecord
        Public diseaseCount As Integer
        Public needCount As Integer
        Public basisCount As Integer
        Public rdsR() As roiDiseasesRecord
        Public rnsR() As roiNeedsRecord
        Public rbsR() As roiBasisRecord
        Public Sub Initialize()
            diseaseCount = 0 : needCount = 0 : basisCount = 0
            ' Each array is left with a single empty slot 0, so UBound is 0 until entries are
            ' added.
            rdsR = Nothing : ReDim Preserve rdsR(0)
            rnsR = Nothing : ReDim Preserve rnsR(0)
            rbsR = Nothing : ReDim Preserve rbsR(0)
        End Sub
    End Structure

End Module

Imports System.Text
Imports valneZo

''' <summary>
''' smartCheckFromChung, smartCheckFromBatch and smartCheckResult on claims of the suffix tables gi2401 etc.
''' </summary>
Public Class ChungTests

    ''' <summary>
    ''' Suffix for the claim tables. Each test writes to gi2401, gs2401, gn2401, ge2401 and gc2401,
    ''' and the same value is passed to the methods under test so they read these copies rather than
    ''' the base tables.
    ''' </summary>
    Private Const Sfx As String = "2401"
    ''' <summary>
    ''' Shared by every instance and started at a random value from 1000000 to 7999999, so hospital
    ''' numbers differ between runs as well as between tests.
    ''' </summary>
    Private Shared seq As Integer = New Random().Next(1000000, 8000000)
    Private ReadOnly chung As New clsSmartCheck

    Public Sub New()
        ' Interlocked.Increment returns the new value, so with seq at 1234567 the number is
        ' "31234568". Tests running at once still get distinct numbers.
        Dim ykiho As String = "3" & Threading.Interlocked.Increment(seq)
        TestHost.Reset(ykiho)
        Dim soap As New SoapClient30
        soap.MSSoapInit(cspModCommon.modCommon.gsWsdlFile)
        ' The hospital and its user are registered with the service and marked paid, so the
        ' membership check in the methods under test lets the claims through.
        soap.Save_HospInfo("406", ykiho, "h" & ykiho, "hpw", "테스트의원", "", "", "", "", "", "", "0000", False, 0)
        soap.Save_UserInfo("406", ykiho, "u" & ykiho, "upw", "검사자", "", "00-11-22-33-44-55", "127.0.0.1", "TESTPC")
        SoapClient30.MarkPaid(ykiho)
        Exec("INSERT INTO member VALUES (@p0, '검사자', @p1, 'TESTPC', 'upw')", User.ID, "u" & ykiho)
        Exec("INSERT INTO computer VALUES ('TESTPC', '127.0.0.1', '00-11-22-33-44-55')")
        Exec("INSERT INTO chasu VALUES ('202401', 'e', 41)")
        For Each t As String In {"gi", "gs", "gn", "ge", "gc"}
            ' Dropping first removes rows left by an earlier run. LIKE then copies the base
            ' table's columns, so the inserts below see the same schema.
            Exec("DROP TABLE IF EXISTS " & t & Sfx)
            Exec("CREATE TABLE " & t & Sfx & " LIKE " & t)
        Next
        ' An inpatient and an outpatient claim with every kind of line, and an outpatient claim whose only code is
        ' a kind the C section leaves out.
        claim("1", "100", "20240105", "20240106")
        claim("2", "200", "", "20240110")
        add("gi", "2", "201", "", "gi_suname, gi_chymd", "박외래", "20240112")
        add("gs", "2", "201", "", "gs_dup, gs_skcode, gs_ymd", 1, "J01", "20240112")
        add("gn", "2", "201", "", "gn_dup, gn_hcode, gn_yakgu, gn_ycode, gn_ymd", 1, "01", "0", "AA157", "20240112")
    End Sub

    ''' <summary>
    ''' Adds one full claim: a gi header whose gi_etc11 starts as "X", two diagnosis rows, two
    ''' treatment rows, a ge row for the second treatment code and a gc row tied to treatment 1. An
    ''' unchanged "X" marks a claim that was not checked.
    ''' </summary>
    Private Sub claim(ByVal weibgu As String, ByVal chart As String, ByVal inymd As String, ByVal ymd As String)
        add("gi", weibgu, chart, inymd, "gi_suname, gi_jumin, gi_ilsu, gi_kigan, gi_chong, gi_ibymd, gi_chymd, gi_teymd, gi_etc11",
            "김환자", "8001011234567", 2, 2, 52000, inymd, ymd, ymd, "X")
        add("gs", weibgu, chart, inymd, "gs_dup, gs_skcode, gs_kwamok, gs_ymd, gs_chakgyungro, gs_ibgyungro, gs_result", 1, "J00", "01", ymd, "1", "2", "1")
        add("gs", weibgu, chart, inymd, "gs_dup, gs_skcode, gs_skgubun, gs_ymd", 2, "K210", "2", ymd)
        Dim gn As String = "gn_dup, gn_hcode, gn_ehcode, gn_emcode, gn_yakgu, gn_ycode, gn_danga, gn_ilto, gn_haesu, gn_chongto, gn_toyak, gn_kumak, gn_ymd"
        add("gn", weibgu, chart, inymd, gn, 1, "01", "01", "01", "1", "AA154", 15000, 1, 1, 1, 1, 15000, ymd)
        add("gn", weibgu, chart, inymd, gn, 2, "03", "03", "01", "3", "641900010", 100, 3, 3, 3, 1, 900, "20240120")
        add("ge", weibgu, chart, inymd, "ge_ymd, ge_gyobu, ge_dup, ge_ycode, ge_yakgu, ge_ilsu, ge_ilto, ge_haesu, ge_chongto",
            "20240120", "7", 1, "641900010", "1", 3, 1, 3, 9)
        add("gc", weibgu, chart, inymd, "gc_dup, gc_spgubun, gc_spcode, gc_gndup, gc_chamgo", 1, "2", "JX999", 1, "투여 사유")
    End Sub

    ''' <summary>
    ''' One row of claim table t (key week 1, site 1, kind 04, approval 1, gi_dup 1) with the given columns.
    ''' </summary>
    Private Sub add(ByVal t As String, ByVal weibgu As String, ByVal chart As String, ByVal inymd As String, ByVal cols As String, ByVal ParamArray values() As Object)
        ' Builds the key column list. For t = "gs" it yields gs_week, gs_saup, gs_weibgu,
        ' gs_chart, gs_yuhyung, gs_ackgubun, gs_inymd, gs_gidup; for gi the last one is gi_dup.
        Dim key As String = String.Join(", ", {"week", "saup", "weibgu", "chart", "yuhyung", "ackgubun", "inymd", If(t = "gi", "dup", "gidup")}.Select(Function(c) t & "_" & c))
        Dim args As New List(Of Object) From {weibgu, chart, inymd}
        args.AddRange(values)
        ' weibgu, chart and inymd bind as @p0 to @p2, and the row values bind from @p3 on. With
        ' three values, Range(3, 3) gives "@p3, @p4, @p5", so cols must name exactly as many
        ' columns as values holds.
        Exec("INSERT INTO " & t & Sfx & " (" & key & ", " & cols & ") VALUES ('1', '1', @p0, @p1, '04', '1', @p2, 1, " &
             String.Join(", ", Enumerable.Range(3, values.Length).Select(Function(i) "@p" & i)) & ")", args.ToArray())
    End Sub

    Private Function status(ByVal chart As String) As DataRow
        Return Query("SELECT gi_etc11, gi_machiname, gi_nextilyun FROM gi" & Sfx & " WHERE gi_chart = @p0", chart).Rows(0)
    End Function

    Private Function check(ByVal weibgu As String, ByVal chart As String, ByVal inymd As String) As Boolean
        ' The fixed arguments match what add writes (202401, week 1, site 1, kind 04, approval 1,
        ' gi_dup 1), leaving weibgu, chart and inymd to pick the claim.
        Return chung.smartCheckFromChung(User, DBName, Sfx, "L", "202401", "1", "1", weibgu, chart, "04", "1", inymd, 1)
    End Function

    <Fact>
    Public Sub ChecksOneClaimAndStoresItsResults()
        Assert.True(check("1", "100", "20240105"))

        ' The engine got header, claim line, B, C, D and E lines in their widths, joined by "^".
        Dim lines() As String = Split(CStr(Query("SELECT scl_sdata FROM smartchecklist WHERE scl_chart = '100'").Rows(0)(0)), "^")
        ' Widths are counted in code page 949 bytes because the Korean text in a record takes two
        ' bytes per character, so a character count would not match the fixed layout.
        Assert.Equal({2096, 348, 78, 78, 234, 234, 62, 739}, lines.Select(Function(l) Encoding.GetEncoding(949).GetByteCount(l)).ToArray())
        ' Position 15 of each record holds its kind: the claim line A, then one B per diagnosis
        ' row, one C per treatment row, D for the ge row and E for the gc row.
        Assert.Equal("ABBCCDE", String.Concat(lines.Skip(1).Select(Function(l) l(15))))
        Assert.StartsWith("089089202401004", lines(0))
        Assert.StartsWith("202401004200001A", lines(1))
        Assert.Equal("J00   ", lines(2).Substring(17, 6))
        Assert.Equal("2024012000007", lines(6).Substring(16, 13))

        Dim results As DataTable = Query("SELECT scr_lineno, scr_ycode, scr_ymd, scr_errorcode FROM smartcheckresult ORDER BY scr_seq")
        Assert.Equal({"1 AA154 20240106 SCAA154", "2 641900010 20240120 SC641900010"},
                     results.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)).ToArray())
        Assert.Equal(4, Query("SELECT DISTINCT scb_sgbn FROM smartcheckbase WHERE scb_taskid = 'SCAA154'").Rows.Count)
        Assert.Equal({"3", "2024010042", "00001"}, status("100").ItemArray)
        Assert.Equal("X", status("200")(0))
    End Sub

    <Fact>
    Public Sub MarksAClaimWithNothingToReportAndSkipsAMissingOne()
        Answer("OK")
        Assert.False(check("2", "201", ""))
        Assert.Equal({"점검내역이 없습니다."}, Messages)
        Assert.Equal({"2", "2024010042", "00001"}, status("201").ItemArray)

        ' Chart 999 has no claim. The call returns False, stores no checklist row and leaves chart
        ' 200 as it was inserted.
        Assert.False(check("2", "999", ""))
        Assert.Equal({"X", "", ""}, status("200").ItemArray)
        Assert.Equal(0, Query("SELECT * FROM smartchecklist").Rows.Count)
    End Sub

    <Fact>
    Public Sub ChecksEveryClaimOfTheWeekUnderOneNumber()
        Answer("OK")
        ' Checks every weibgu 2, kind 04 claim. Charts 200 and 201 share 2024010042 and get 00001
        ' and 00002 in turn, while chart 100 keeps "X".
        Assert.True(chung.smartCheckFromBatch(User, DBName, Sfx, "L", "202401", "1", "1", "2", "04"))

        Assert.Equal({"일괄점검작업이 완료되었습니다.!!"}, Messages)
        Assert.Empty(Application.OpenForms.OfType(Of cspModCommon.csBar))
        Assert.Equal({"3", "2024010042", "00001"}, status("200").ItemArray)
        Assert.Equal({"2", "2024010042", "00002"}, status("201").ItemArray)
        Assert.Equal("X", status("100")(0))
        Assert.Equal(2, Query("SELECT * FROM smartcheckresult r JOIN smartchecklist l ON r.scr_sclauto = l.scl_auto WHERE l.scl_chart = '200'").Rows.Count)
    End Sub

    <Fact>
    Public Sub ShowsTheStoredResultsOfACheckedClaim()
        Assert.True(check("1", "100", "20240105"))

        Assert.True(chung.smartCheckResult(User, "202401", "1", "1", "1", "100", "04", "1", "20240105", 1))
        Dim frm As frmSmartCheckChartResult = Application.OpenForms.OfType(Of frmSmartCheckChartResult).Single()
        Try
            Assert.Equal(2, frm.sprList.Sheets(0).RowCount)
            Assert.Equal("0002", Cell(frm.sprList, 1, "줄번호"))
            Assert.Equal("641900010", Cell(frm.sprList, 1, "전산코드"))
            Assert.Equal("SC641900010", Cell(frm.sprList, 1, "오류코드"))
        Finally
            frm.Close()
        End Try

        ' Chart 200 was never checked here, so it has no stored results. The call returns False
        ' and opens no form.
        Assert.False(chung.smartCheckResult(User, "202401", "1", "1", "2", "200", "04", "1", "", 1))
        Assert.Empty(Application.OpenForms.OfType(Of frmSmartCheckChartResult))
    End Sub

End Class

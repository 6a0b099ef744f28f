Imports System.IO
Imports System.Text
Imports Microsoft.Win32
Imports cspModCommon
Imports valneZo

''' <summary>
''' The ROI check. Every ROI request first asks Windows for the "ROI Service" (ServiceController), which Mono
''' does not implement, so these tests follow each job up to that call.
''' </summary>
Public Class ROITests
    Implements IDisposable

    Private Const Ykiho As String = "31100010"
    Private Const Install As String = "숨메디텍 청구사전점검 프로그램을 설치후 작업하세요.!!"
    Private ReadOnly ghpFile As String = Path.Combine(Application.StartupPath, "temp", Ykiho & ".ghp")
    Private roiDir As String

    Public Sub New()
        arrange()
    End Sub

    ''' <summary>
    ''' What the ROI jobs need before their first request: the site's institution code, the program's folder in the
    ''' registry (ending in a backslash, as on Windows) holding ROI.EXE and its updater, and the user's ROI login.
    ''' </summary>
    Private Sub arrange()
        TestHost.Reset(Ykiho)
        roiDir = Path.Combine(APPPATH, "ROI")
        Directory.CreateDirectory(roiDir)
        File.WriteAllText(Path.Combine(roiDir, "ROI.EXE"), "")
        File.WriteAllText(Path.Combine(roiDir, "ROI.EXPERT.UPDATE.EXE"), "")
        Registry.CurrentUser.CreateSubKey("Software\ROI").SetValue("Path", roiDir & "\")
        Exec("INSERT INTO member (user_id, user_etc1, user_etc3) VALUES (@p0, 'roiid', 'roipw')", User.ID)
        If File.Exists(ghpFile) Then File.Delete(ghpFile)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Registry.CurrentUser.DeleteSubKeyTree("Software\ROI", False)
    End Sub

    Private Sub claim(ByVal week As String, ByVal chart As String, ByVal withDiagnosis As Boolean)
        Exec("INSERT INTO gi (gi_week, gi_saup, gi_weibgu, gi_chart, gi_yuhyung, gi_ackgubun, gi_inymd, gi_dup, gi_suname, gi_machiname, gi_nextilyun, gi_etc11) " &
             "VALUES (@p0, '1', '1', @p1, '04', '1', '20240105', 1, '환자', 'old', 'old', '9')", week, chart)
        If withDiagnosis Then
            Exec("INSERT INTO gs (gs_week, gs_saup, gs_weibgu, gs_chart, gs_yuhyung, gs_ackgubun, gs_inymd, gs_gidup, gs_dup, gs_skcode) " &
                 "VALUES (@p0, '1', '1', @p1, '04', '1', '20240105', 1, 1, @p2)", week, chart, "J" & chart)
        End If
    End Sub

    Private Function fromChung() As Boolean
        Return New clsROICheck().ROICheckFromChung(User, 0, DBName, "", "B", "202401", "1", "1", "1", "0001", "04", "1", "20240105", 1)
    End Function

    Private Function status(ByVal week As String, ByVal chart As String) As String
        Dim row As DataRow = Query("SELECT * FROM gi WHERE gi_week = @p0 AND gi_chart = @p1", week, chart).Rows(0)
        Return row("gi_machiname") & "|" & row("gi_nextilyun") & "|" & row("gi_etc11")
    End Function

    Private Function hasResultTable() As Boolean
        Return Query("SELECT table_name FROM information_schema.tables WHERE table_schema = @p0 AND table_name = 'roicheckresult'", DBName).Rows.Count = 1
    End Function

    <Fact>
    Public Sub EachGuardStopsTheJobsBeforeAnythingIsWritten()
        Dim guards As (Text As String, Break As Action)() = {
            (Install, Sub() Registry.CurrentUser.DeleteSubKeyTree("Software\ROI")),
            ("환경설정(사업자) 요양기관기호를 확인하세요.!!", Sub() WKSREC(1).Yoyangno = ""),
            (Install, Sub() File.Delete(Path.Combine(roiDir, "ROI.EXE"))),
            (Install, Sub() File.Delete(Path.Combine(roiDir, "ROI.EXPERT.UPDATE.EXE"))),
            ("사용자(tester)는 청구사전점검을 사용할 수 없습니다.!!", Sub() Exec("UPDATE member SET user_etc1 = ''"))}
        Dim detail As Func(Of Boolean) = Function() New clsROICheck().ROICheckResultDetail(User, "M001", "점검", "20240105", "1")
        For Each guard In guards
            For Each job As Func(Of Boolean) In {AddressOf fromChung, detail}
                arrange()
                claim("1", "0001", True)
                Exec("DROP TABLE roicheckresult")
                guard.Break()
                Answer("OK")

                Assert.False(job())

                Assert.Equal(guard.Text, Messages.Single())
                Assert.False(File.Exists(ghpFile))
                Assert.Equal("old|old|9", status("1", "0001"))
                Assert.False(hasResultTable())
            Next
        Next

        ' Past the guards the detail job creates its table and asks for the rule, whose first step is the service call.
        arrange()
        Exec("DROP TABLE roicheckresult")
        Assert.Throws(Of NotImplementedException)(Sub() detail())
        Assert.True(hasResultTable())
    End Sub

    <Fact>
    Public Sub FromChungWritesTheClaimFileBeforeTheServiceCall()
        claim("1", "0001", True)
        Answer("OK")

        Assert.False(fromChung())

        ' The service call throws under Mono; the job's own Try shows the message and returns False.
        Assert.Equal(New NotImplementedException().Message, Messages.Single())
        Dim lines As String() = ghpLines()
        Assert.Equal(3, lines.Length)
        Assert.StartsWith("      2024010000H010" & Ykiho, lines(0))
        Assert.StartsWith("202401000000001", lines(1))
        Assert.StartsWith("202401000000001", lines(2))
        Assert.Contains("J0001", lines(2))
        ' The status is written only after the check, so the claim keeps its old one.
        Assert.Equal("old|old|9", status("1", "0001"))
    End Sub

    <Fact>
    Public Sub FromBatchBlanksTheWeekAndWritesHeaderAndEveryClaim()
        claim("1", "0001", True)
        claim("1", "0002", True)
        claim("1", "0003", False)
        claim("2", "0001", True)
        Exec("INSERT INTO gt (gt_week, gt_saup, gt_weibgu, gt_sutak, gt_nooncnt) VALUES ('1', '1', '1', '40', 2)")
        Exec("INSERT INTO roicheckresult (rcr_chungno, rcr_ilyun, rcr_msgcode) VALUES ('2024010000', '00001', 'OLD')")
        Answer("OK")

        Assert.False(New clsROICheck().ROICheckFromBatch(User, 0, DBName, "", "B", "202401", "1", "1", "1", "04"))

        Assert.Equal(New NotImplementedException().Message, Messages.Single())
        Dim lines As String() = ghpLines()
        Assert.Equal(5, lines.Length)
        Assert.StartsWith("      2024010000H010" & Ykiho, lines(0))
        Assert.Contains("000002", lines(0))
        Assert.StartsWith("202401000000001", lines(1))
        Assert.Contains("J0001", lines(2))
        Assert.StartsWith("202401000000002", lines(3))
        Assert.Contains("J0002", lines(4))
        ' The claims sent are marked "0" (sent, not yet resolved); the one with no text is left blank; other weeks are untouched.
        Assert.Equal("2024010000|00001|0", status("1", "0001"))
        Assert.Equal("2024010000|00002|0", status("1", "0002"))
        Assert.Equal("||", status("1", "0003"))
        Assert.Equal("old|old|9", status("2", "0001"))
        Assert.Empty(Query("SELECT * FROM roicheckresult").Rows)

        ' A week with no gt row has no header: the job says so and writes no claim file.
        File.Delete(ghpFile)
        Answer("OK")
        Assert.False(New clsROICheck().ROICheckFromBatch(User, 0, DBName, "", "B", "202401", "2", "1", "1", "04"))
        Assert.Equal("조건에 맞는 검색자료가 없습니다.!!", Messages.Last())
        Assert.False(File.Exists(ghpFile))
    End Sub

    Private Function ghpLines() As String()
        Return File.ReadAllLines(ghpFile, Encoding.GetEncoding(949))
    End Function

End Class

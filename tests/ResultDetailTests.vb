Imports valneZo

''' <summary>
''' smartCheckResultDetail shows the stored detail panes of one check code.
''' </summary>
Public Class ResultDetailTests

    ''' <summary>
    ''' TestHost.Reset recreates every schema table empty, so each test starts from no rows.
    ''' </summary>
    Public Sub New()
        TestHost.Reset()
    End Sub

    <Fact>
    Public Sub ShowsTheFourPanesOfOneCheckCode()
        Exec("INSERT INTO sk (sk_code, sk_kormyung, sk_ymd) VALUES ('J00', '급성 비인두염', '20200101')")
        Exec("INSERT INTO suga (su_code, su_kormyung) VALUES ('AA154', '초진진찰료')")
        ' The parameters fill task id, kind (scb_sgbn), gubun, code, start date, end date, group
        ' flag, reason and plan in that order; scb_group is always blank here.
        Dim base As String = "INSERT INTO smartcheckbase (scb_taskid, scb_sgbn, scb_group, scb_gubun, scb_code, scb_symd, scb_eymd, scb_groupyn, scb_reason, scb_plan) VALUES (@p0, @p1, '', @p2, @p3, @p4, @p5, @p6, @p7, @p8)"
        ' Kind 4 is the form row whose plan the test expects in sprResult3, kind 3 rows feed
        ' txtReason, kind 2 the code pane and kind 1 the disease pane.
        Exec(base, "T100", "4", "", "F01", "", "", "", "서식 원인", "서식 해결")
        Exec(base, "T100", "3", "", "", "", "", "", "첫째 근거", "")
        Exec(base, "T100", "3", "", "", "", "", "", "둘째 근거", "")
        Exec(base, "T100", "2", "1", "AA154", "20240101", "20241231", "", "", "")
        ' Group flag "Y" is expected to show as "포함", and "20240101" as "2024-01-01".
        Exec(base, "T100", "1", "1", "J00", "20240101", "99991231", "Y", "", "")

        Assert.True(New clsSmartCheck().smartCheckResultDetail(User, "T100"))

        ' The screen is still open after the call returns, so Single demands exactly one; the
        ' Finally closes it so later tests never find two.
        Dim frm As frmSmartCheckChartResult = Application.OpenForms.OfType(Of frmSmartCheckChartResult).Single()
        Try
            Assert.Equal("인정상병", Cell(frm.sprResult1, 0, "인정여부"))
            Assert.Equal("급성 비인두염", Cell(frm.sprResult1, 0, "상병명"))
            Assert.Equal("포함", Cell(frm.sprResult1, 0, "하위포함"))
            Assert.Equal("2024-01-01", Cell(frm.sprResult1, 0, "적용일자"))
            Assert.Equal("수가", Cell(frm.sprResult2, 0, "코드구분"))
            Assert.Equal("초진진찰료", Cell(frm.sprResult2, 0, "코드명칭"))
            Assert.Equal("2024-12-31", Cell(frm.sprResult2, 0, "종료일자"))
            Assert.Contains("첫째 근거", frm.txtReason.Text)
            Assert.Contains("둘째 근거", frm.txtReason.Text)
            Assert.Equal("서식 해결", Cell(frm.sprResult3, 0, "해결방안"))
            ' The disease pane is the first kind with rows, so it is the one selected.
            Assert.Equal(0, frm.tabResult.SelectedTabIndex)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CreatesItsTablesWhenMissing()
        For Each table As String In {"smartcheckbase", "smartchecklist", "smartcheckresult"}
            Exec("DROP TABLE " & table)
        Next

        ' Even with an unknown task id and no tables the call returns True and opens the screen.
        Assert.True(New clsSmartCheck().smartCheckResultDetail(User, "NONE"))
        Application.OpenForms.OfType(Of frmSmartCheckChartResult).Single().Close()

        ' A count of 3 proves all three dropped tables were created again.
        Assert.Equal(3, Query("SELECT table_name FROM information_schema.tables WHERE table_schema = @p0 AND table_name IN ('smartcheckbase', 'smartchecklist', 'smartcheckresult')", DBName).Rows.Count)
    End Sub

End Class

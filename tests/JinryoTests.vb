Imports System.Reflection
Imports FarPoint.Win.Spread
Imports valneZo
Imports cspModCommon.modCommon

''' <summary>
''' smartCheckFromJinryo checks one treatment record's message and opens the results screen.
''' </summary>
Public Class JinryoTests

    Private ReadOnly ykiho As String = "9" & Format(Date.Now.Ticks \ 10000 Mod 10000000, "0000000")

    Public Sub New()
        TestHost.Reset(ykiho)
    End Sub

    ' The hospital signed up with the service (setup 081/082 and the record hospitalInfoSetting builds), the host user
    ' "tester" linked to a service user on computer PC1, and that user registered with the service.
    Private Sub signUp()
        Exec("INSERT INTO setup (su_kwamok, su_no, su_value) VALUES ('1', '081', @p0), ('1', '082', 'hpw'), ('00', '197', 'ABC,N')", "H" & ykiho)
        Dim hospR As New hospitalRecord
        Assert.True(hospitalInfoSetting(hospR, "1", True))
        Assert.True(smartCheck_Save_HospInfo(hospR))
        Exec("INSERT INTO member (user_id, user_name, user_etc1, user_etc2, user_etc3) VALUES (@p0, '검사자', @p1, 'PC1', 'upw')", User.ID, "U" & ykiho)
        Exec("INSERT INTO computer (computer_name, computer_ip, computer_etc2) VALUES ('PC1', '127.0.0.1', '00-11-22-33-44-55')")
        Dim usrR As New userStructure
        usrR.Initialize()
        usrR.sYkiho = ykiho : usrR.sUserID = "U" & ykiho : usrR.sUserPW = "upw"
        usrR.sUserMac = "00-11-22-33-44-55" : usrR.sUserIp = "127.0.0.1" : usrR.sUserComName = "PC1"
        Assert.True(smartCheck_Save_UserInfo(usrR))
    End Sub

    ' The host's message: its records joined by "^"; a B (diagnosis) record and C (treatment code) records in the
    ' CV086 layout, the record kind at position 16.
    Private Function message(ParamArray codes() As String) As String
        Dim recs As New List(Of String) From {HLeft("", 10) & HLeft("1", 5) & "B" & "1" & HLeft("J00", 6) & "01" & "  " & "20240105" & "1" & HLeft("", 10) & Space(32)}
        For i As Integer = 0 To codes.Length - 1
            recs.Add(HLeft("", 10) & HLeft("1", 5) & "C" & "0101" & Format(i + 1, "0000") & "1" & HLeft(codes(i), 9) & "0000123450" & "0000100" & "001" & "000010000" &
                     "0000012345" & "0000000000" & "0000000000" & "20240105" & "1" & HLeft("", 100) & Space(32))
        Next
        Return String.Join("^", recs)
    End Function

    Private Function check(ByVal msg As String) As Boolean
        Return New clsSmartCheck().smartCheckFromJinryo(User, 0, msg, "1", "1", "C001", "01", "J00", "20240105", "20240105", "20240105")
    End Function

    ' A mouse click on a grid cell, as the grid turns it into CellClick (the clicked cell becomes the active one), or with
    ' Grid_MouseDoubleClick a double-click, as it turns that into CellDoubleClick.
    Private Sub click(ByVal spr As FpSpread, ByVal row As Integer, ByVal button As MouseButtons, Optional ByVal handler As String = "Grid_MouseClick")
        Dim grid As DataGridView = spr.Controls.OfType(Of DataGridView).Single()
        Dim r As Rectangle = grid.GetCellDisplayRectangle(0, row, False)
        GetType(FpSpread).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(spr, {grid, New MouseEventArgs(button, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)})
    End Sub

    ' A right-click on the row, then the one entry of the context menu it opens.
    Private Sub excludeMenu(ByVal spr As FpSpread, ByVal row As Integer)
        click(spr, row, MouseButtons.Right)
        spr.ContextMenuStrip.Items.OfType(Of ToolStripMenuItem).Single().PerformClick()
    End Sub

    <Fact>
    Public Sub ChecksTheMessageAndDrivesTheResultsScreens()
        signUp()
        SoapClient30.MarkPaid(ykiho)
        Exec("INSERT INTO wj (wj_chart, wj_suname) VALUES ('C001', @p0)", "O'Neil 홍")
        Exec("INSERT INTO yj (ys_code, jk_kormyung) VALUES ('AA154', '초진진찰료'), ('B0010', '재진진찰료')")
        Exec("INSERT INTO sk (sk_code, sk_ymd, sk_kormyung) VALUES ('J24', '19000101', '급성 편도염, 상세불명')")
        Exec("INSERT INTO suga (su_code, su_ymd, su_kormyung) VALUES ('AA154', '20000101', '초진진찰료')")

        Assert.True(check(message("AA154", "B0010")))

        Dim list As DataTable = Query("SELECT * FROM smartchecklist")
        Assert.Equal(1, list.Rows.Count)
        Assert.Equal("O'Neil 홍", list.Rows(0)!scl_suname)
        Dim results As DataTable = Query("SELECT * FROM smartcheckresult WHERE scr_sclauto = @p0 ORDER BY scr_seq", list.Rows(0)!scl_auto)
        Assert.Equal({"SCAA154", "SCB0010"}, results.Rows.Cast(Of DataRow).Select(Function(r) CStr(r!scr_errorcode)))
        Assert.Equal(4, Query("SELECT DISTINCT scb_sgbn FROM smartcheckbase WHERE scb_taskid = 'SCAA154'").Rows.Count)
        Assert.Equal(4, Query("SELECT DISTINCT scb_sgbn FROM smartcheckbase WHERE scb_taskid = 'SCB0010'").Rows.Count)

        Dim frm As frmSmartCheckChartResult = Application.OpenForms.OfType(Of frmSmartCheckChartResult).Single()
        Try
            Application.DoEvents()
            Assert.Equal(2, frm.sprList.Sheets(0).RowCount)
            Assert.Equal("초진진찰료", Cell(frm.sprList, 0, "코드명칭"))
            Assert.Equal("3 산정가능", Cell(frm.sprList, 0, "점검구분"))
            Assert.Equal("재진진찰료", Cell(frm.sprList, 1, "코드명칭"))
            Assert.Equal("2 산정누락", Cell(frm.sprList, 1, "점검구분"))

            ' Clicking a result fills its four detail panes.
            click(frm.sprList, 0, MouseButtons.Left)
            Assert.Equal("급성 편도염, 상세불명", Cell(frm.sprResult1, 0, "상병명"))
            Assert.Equal("AA154", Cell(frm.sprResult2, 0, "전산코드"))
            Assert.Contains("Code AA154 was claimed", frm.txtReason.Text)
            Assert.Equal("Check the claim line with code AA154", Cell(frm.sprResult3, 0, "해결방안"))

            ' A double-click on a Korean disease or code name hands it to the host window, and the screen stays open.
            click(frm.sprResult1, 0, MouseButtons.Left, "Grid_MouseDoubleClick")
            click(frm.sprResult2, 0, MouseButtons.Left, "Grid_MouseDoubleClick")
            Assert.True(frm.Visible)

            ' Excluding the second result takes it off the list; the exclusion list shows it and restores it.
            excludeMenu(frm.sprList, 1)
            Assert.Equal(1, frm.sprList.Sheets(0).RowCount)
            Assert.Equal("SCAA154", Cell(frm.sprList, 0, "오류코드"))
            frm.btnExceptionList.PerformClick()
            Dim ex As frmSmartCheckExceptionList = Application.OpenForms.OfType(Of frmSmartCheckExceptionList).Single()
            Application.DoEvents()
            Assert.Equal(1, ex.sprList.Sheets(0).RowCount)
            Assert.Equal("SCB0010", Cell(ex.sprList, 0, "점검코드"))
            Assert.Equal("2 산정누락", Cell(ex.sprList, 0, "점검구분"))
            excludeMenu(ex.sprList, 0)
            Assert.Equal(0, ex.sprList.Sheets(0).RowCount)
            ex.btnExit.PerformClick()
            Assert.Equal(0, Application.OpenForms.OfType(Of frmSmartCheckExceptionList).Count)

            ' Ticking the box saves the setting.
            GetType(CheckBox).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.chkSetup, {EventArgs.Empty})
            Assert.True(frm.chkSetup.Checked)
            Assert.Equal("Y", WSREC.preCheckMethod)
            Assert.Equal("ABC,Y", Query("SELECT su_value FROM setup WHERE su_kwamok = '00' AND su_no = '197'").Rows(0)(0))
        Finally
            frm.Close()
        End Try

        ' A line of the engine's result file that cannot be read (a blank one) stores no result, with the messages silenced
        ' as in a batch.
        Dim resultFile As String = IO.Path.Combine(APPPATH, "temp", "result.txt")
        IO.File.WriteAllText(resultFile, "1||1|1|AA154|AA154|20240105|SCAA154|Code AA154|N|3" & vbCrLf & vbCrLf)
        Dim noUser As New userStructure
        noUser.Initialize()
        modSmartCheck.nonMessage = True
        Assert.True(resultCheck(New smartCheckListRecord With {.Auto = 99, .Chart = "C001"}, noUser, resultFile))
        Assert.Equal(1, Query("SELECT * FROM smartcheckresult WHERE scr_sclauto = 99").Rows.Count)
    End Sub

    <Fact>
    Public Sub AMessageWithoutTreatmentCodesStoresNothing()
        signUp()
        SoapClient30.MarkPaid(ykiho)
        Answer("OK")

        Assert.False(check(message()))

        Assert.Equal({"점검내역이 없습니다."}, Messages)
        Assert.Equal(0, Query("SELECT * FROM smartchecklist").Rows.Count)
        Assert.Equal(0, Query("SELECT * FROM smartcheckresult").Rows.Count)
        Assert.Empty(Application.OpenForms.OfType(Of frmSmartCheckChartResult))
    End Sub

    <Fact>
    Public Sub AnUnpaidHospitalStopsAtTheMembershipCheck()
        signUp()
        Answer("OK")

        Assert.False(check(message("AA154", "B0010")))

        Assert.Equal({"요금미납"}, Messages)
        Assert.Equal(0, Query("SELECT * FROM smartchecklist").Rows.Count)
        Assert.Equal(0, Query("SELECT * FROM smartcheckresult").Rows.Count)
        Assert.Empty(Application.OpenForms.OfType(Of frmSmartCheckChartResult))
    End Sub

End Class

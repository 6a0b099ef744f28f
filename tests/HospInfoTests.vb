Imports System.Reflection
Imports cspModCommon
Imports valneZo

''' <summary>
''' smartCheckHospInfo opens the SmartCheck user screen and, from it or before it, the hospital screen.
''' </summary>
Public Class HospInfoTests

    ''' <summary>
    ''' Counts instances. The number is 70000000 plus the low 20 bits of TickCount times ten plus
    ''' this count. With those bits at 5 and the first test, it is 70000051, so tests within one
    ''' tick still differ.
    ''' </summary>
    Private Shared serial As Integer
    Private ReadOnly ykiho As String

    Public Sub New()
        serial += 1
        ' The service stand-in keeps its hospitals and IDs for the whole run, so each test has its own.
        ykiho = CStr(70000000 + (Environment.TickCount And &HFFFFF) * 10 + serial)
        TestHost.Reset(ykiho)
        ' The baseline rows are lower-case ("nurse", "pc02"), while the combos are set to "NURSE"
        ' and "PC02". Each doctor row's site appears in the site combo, as the end of the second
        ' test shows.
        Exec("INSERT INTO doctor (doctor_saup, doctor_kwamok, doctor_ymd, doctor_jungji) VALUES ('1', '01', '20000101', '')")
        Exec("INSERT INTO member (user_id, user_name) VALUES ('doc01', '의사'), ('nurse', '간호사')")
        Exec("INSERT INTO computer (computer_name) VALUES ('pc01'), ('pc02')")
    End Sub

    Private Function Setup(ByVal no As String) As String
        Dim dt As DataTable = Query("SELECT su_value FROM setup WHERE su_kwamok = '1' AND su_no = @p0", no)
        ' Returns Nothing when the row is absent. Joined into a string it becomes empty, which is
        ' how "True|False||||1" shows that setups 081 to 083 are gone.
        Return If(dt.Rows.Count = 0, Nothing, CStr(dt.Rows(0)!su_value))
    End Function

    Private Function Member(ByVal uID As String) As String
        With Query("SELECT user_etc1, user_etc2, user_etc3 FROM member WHERE user_id = @p0", uID).Rows(0)
            ' Joins the member's three link columns. A member linked to no service user gives
            ' "||", the state before a save and after a delete.
            Return !user_etc1 & "|" & !user_etc2 & "|" & !user_etc3
        End With
    End Function

    Private Function Soap() As SoapClient30
        Dim client As New SoapClient30
        client.MSSoapInit("SmartCheck.wsdl")
        Return client
    End Function

    ' A button whose click shows a message box is clicked after the step returns, so the step is not run again meanwhile;
    ' an Answer step must follow, as nothing else waits for the click.
    Private Shared Sub Click(ByVal frm As Form, ByVal btn As Button)
        frm.BeginInvoke(New Action(AddressOf btn.PerformClick))
    End Sub

    Private Shared Sub DoubleClickRow(ByVal spr As FarPoint.Win.Spread.FpSpread, ByVal row As Integer)
        Dim grid As DataGridView = spr.Controls.OfType(Of DataGridView).Single()
        Dim r As Rectangle = grid.GetCellDisplayRectangle(0, row, False)
        ' OnMouseDoubleClick is protected, so it is called by reflection on the grid inside the
        ' spread. The point lies two pixels into column 0 of the row, and Single throws unless the
        ' spread holds exactly one grid.
        GetType(Control).GetMethod("OnMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New MouseEventArgs(MouseButtons.Left, 2, r.X + 2, r.Y + 2, 0)})
    End Sub

    <Fact>
    Public Sub UserScreenSavesListsAndDeletesAUser()
        Dim userID As String = "u" & ykiho
        ' The machine's own name becomes a computer row, so the last save can select it in the
        ' combo.
        Exec("INSERT INTO computer (computer_name) VALUES (@p0)", Net.Dns.GetHostName())
        ' Signed up and then marked paid, the hospital passes the membership check, and
        ' smartCheckHospInfo goes straight to the user screen.
        Assert.Equal(0, Soap().Save_HospInfo("406", ykiho, "a" & ykiho, "pw", "테스트의원", "123456", "서울", "", "홍길동", "", "", "0000", False, 0))
        Assert.True(SoapClient30.MarkPaid(ykiho))
        Dim rows As New List(Of String)
        Dim afterMistake As String = Nothing

        OnForm(Of frmSmartCheckUserInfo)(Sub(frm)
                                             frm.txtID.Text = userID
                                             frm.txtPassword.Text = "secret"
                                             ' The confirmation differs from the password only in
                                             ' case, so this save must be refused with the message
                                             ' checked at the end and nothing stored, giving
                                             ' afterMistake "0||||0".
                                             frm.txtRePassword.Text = "secreT"
                                             frm.txtIDName.Text = "김간호"
                                             frm.txtTel.Text = "010-1234-5678"
                                             csCombo.SelectedValue(frm.cmbComputer, 0) = "PC02"
                                             frm.txtIP.Text = "127.0.0.1"
                                             frm.txtMacAddress.Text = "02-00-00-00-00-01"
                                             csCombo.SelectedValue(frm.cmbID, 0) = "NURSE"
                                             Click(frm, frm.btnSave)
                                         End Sub)
        Answer("OK")
        OnForm(Of frmSmartCheckUserInfo)(Sub(frm)
                                             afterMistake = frm.sprList.Sheets(0).RowCount & "|" & Member("nurse") & "|" & Soap().ID_Duplication_Check("406", userID)
                                             frm.txtRePassword.Text = "secret"
                                             ' Clicked directly rather than through Click because
                                             ' no Answer follows: a save with matching passwords
                                             ' is expected to show no message box.
                                             frm.btnSave.PerformClick()
                                         End Sub)
        OnForm(Of frmSmartCheckUserInfo)(Sub(frm)
                                             For Each label As String In {"아이디", "병원아이디", "사용자이름", "컴퓨터이름", "IP", "MacAddress", "패스워드"}
                                                 rows.Add(CStr(Cell(frm.sprList, 0, label)))
                                             Next
                                             ' After the save, the nurse row holds the service ID,
                                             ' PC02 and the password, and pc02's row holds the
                                             ' typed IP and MAC.
                                             rows.Add(Member("nurse") & "|" & Query("SELECT CONCAT(computer_ip, '|', computer_etc2) FROM computer WHERE computer_name = 'pc02'").Rows(0)(0))
                                             DoubleClickRow(frm.sprList, 0)
                                             ' The double-click loads row 0 back into the fields,
                                             ' so the ID and both combos show the saved values.
                                             rows.Add(frm.txtID.Text & "|" & csCombo.SelectedValue(frm.cmbID, 0) & "|" & csCombo.SelectedValue(frm.cmbComputer, 0))
                                             ' Delete asks for confirmation with the ID in its
                                             ' text. The Yes answer below removes the list row,
                                             ' the nurse's link and the ID at the service.
                                             Click(frm, frm.btnDelete)
                                         End Sub)
        Answer("Yes")
        OnForm(Of frmSmartCheckUserInfo)(Sub(frm)
                                             rows.Add(frm.sprList.Sheets(0).RowCount & "|" & Member("nurse"))
                                             ' This machine, named as its combo holds it, with IP and MAC left blank.
                                             frm.txtID.Text = "v" & ykiho
                                             frm.txtPassword.Text = "secret"
                                             frm.txtRePassword.Text = "secret"
                                             frm.txtIDName.Text = "김간호"
                                             frm.txtTel.Text = "010-1234-5678"
                                             ' With IP and MAC blank, the save fills them in
                                             ' itself: this machine's row is later expected to
                                             ' hold a non-loopback IPv4 address and a non-empty
                                             ' MAC.
                                             csCombo.SelectedValue(frm.cmbComputer, 0) = UCase(Net.Dns.GetHostName())
                                             csCombo.SelectedValue(frm.cmbID, 0) = "NURSE"
                                             Click(frm, frm.btnSave)
                                         End Sub)
        OnForm(Of frmSmartCheckUserInfo)(Sub(frm)
                                             rows.Add(CStr(Query("SELECT CONCAT(computer_ip, '|', computer_etc2) FROM computer WHERE computer_name = @p0", Net.Dns.GetHostName()).Rows(0)(0)))
                                             frm.Close()
                                         End Sub)

        ' The Answer and OnForm steps registered above are used in order while this call runs the
        ' screens. The asserts below check what those steps captured.
        Assert.True(New clsSmartCheck().smartCheckHospInfo(User))

        Assert.Equal("패스워드와 패스워드확인이 서로 다릅니다.!!", Messages(0))
        Assert.Equal("0||||0", afterMistake)
        Assert.Equal({userID, "nurse", "김간호", "PC02", "127.0.0.1", "02-00-00-00-00-01", "secret"}, rows.Take(7))
        Assert.Equal(userID & "|PC02|secret|127.0.0.1|02-00-00-00-00-01", rows(7))
        Assert.Equal(userID & "|NURSE|PC02", rows(8))
        Assert.Equal("아이디(" & userID & ")를 삭제하시겠습니까?", Messages(1))
        Assert.Equal("0|||", rows(9))
        Assert.Equal(0, Soap().ID_Duplication_Check("406", userID))
        Dim ip As Net.IPAddress = Nothing
        Assert.True(Net.IPAddress.TryParse(Split(rows(10), "|")(0), ip) AndAlso ip.AddressFamily = Net.Sockets.AddressFamily.InterNetwork AndAlso Not Net.IPAddress.IsLoopback(ip), rows(10))
        Assert.NotEqual("", Split(rows(10), "|")(1))
    End Sub

    <Fact>
    Public Sub NonMemberSignsUpOnTheHospitalScreenFirstAndCancels()
        Dim adminID As String = "a" & ykiho
        Dim seen As New List(Of String)
        ' A second site, never signed up.
        Exec("INSERT INTO doctor (doctor_saup, doctor_kwamok, doctor_ymd, doctor_jungji) VALUES ('2', '01', '20000101', '')")
        ' Site 2 takes site 1's record but a Yoyangno whose first digit is replaced by 8, so
        ' 70000051 gives 80000051, a number the service has never seen.
        WKSREC(2) = WKSREC(1)
        WKSREC(2).Yoyangno = "8" & Mid(ykiho, 2)

        Answer("OK")        ' the user screen finds the hospital not signed up
        Answer("OK")        ' so does the hospital screen as it opens
        OnForm(Of frmSmartCheckHospInfo)(Sub(frm)
                                             frm.txtID.Text = adminID
                                             frm.txtPassword.Text = "adminpw"
                                             frm.txtRePassword.Text = "adminpw"
                                             csCombo.SelectedValue(frm.cmbKwamok, 0) = "2300"
                                             ' Signing up stores the ID, the password and kwamok
                                             ' 2300 in setups 081 to 083. The next step sees Sign
                                             ' off, Cancel on and the service answering 2 for this
                                             ' hospital.
                                             Click(frm, frm.btnSign)
                                         End Sub)
        Answer("OK")        ' signing up checks the membership once more
        OnForm(Of frmSmartCheckHospInfo)(Sub(frm)
                                             seen.Add(frm.btnSign.Enabled & "|" & frm.btnCancel.Enabled & "|" & Setup("081") & "|" & Setup("082") & "|" & Setup("083") & "|" & Soap().Hospital_Member("406", ykiho))
                                             SoapClient30.MarkPaid(ykiho)
                                             ' Queued so the site change runs after this step
                                             ' returns, when its not-a-member message box can be
                                             ' met by the next Answer. Site 2 then shows Sign on
                                             ' and Cancel off.
                                             frm.BeginInvoke(New Action(Sub() csCombo.SelectedValue(frm.cmbSaup, 0) = "2"))
                                         End Sub)
        Answer("OK")        ' switching to site 2, which is no member
        OnForm(Of frmSmartCheckHospInfo)(Sub(frm)
                                             seen.Add(frm.btnSign.Enabled & "|" & frm.btnCancel.Enabled)
                                             frm.Close()
                                         End Sub)
        OnForm(Of frmSmartCheckUserInfo)(Sub(frm)
                                             csCombo.SelectedValue(frm.cmbSaup, 0) = "2"
                                             Click(frm, frm.btnHosInfo)
                                         End Sub)
        Answer("OK")        ' the hospital screen of site 2 opens
        OnForm(Of frmSmartCheckHospInfo)(Sub(frm) frm.Close())
        Answer("OK")        ' back on the user screen, the membership is asked of site 2
        OnForm(Of frmSmartCheckUserInfo)(Sub(frm)
                                             csCombo.SelectedValue(frm.cmbSaup, 0) = "1"
                                             Click(frm, frm.btnHosInfo)
                                         End Sub)
        OnForm(Of frmSmartCheckHospInfo)(Sub(frm)
                                             ' Back on site 1, the screen reloads the stored ID
                                             ' and kwamok, shown as "2300 가정의학과", with Sign off
                                             ' and Cancel on.
                                             seen.Add(frm.txtID.Text & "|" & frm.cmbKwamok.Text & "|" & frm.btnSign.Enabled & "|" & frm.btnCancel.Enabled)
                                             ' No Answer precedes this, so Cancel is expected to
                                             ' show no message box. It clears setups 081 to 083,
                                             ' and the service then answers 1.
                                             frm.btnCancel.PerformClick()
                                             seen.Add(frm.btnSign.Enabled & "|" & frm.btnCancel.Enabled & "|" & Setup("081") & "|" & Setup("082") & "|" & Setup("083") & "|" & Soap().Hospital_Member("406", ykiho))
                                             frm.Close()
                                         End Sub)
        Answer("OK")        ' back on the user screen, the hospital is no member any more
        OnForm(Of frmSmartCheckUserInfo)(Sub(frm) frm.Close())

        Assert.True(New clsSmartCheck().smartCheckHospInfo(User))

        ' One message for each of the seven Answer steps, raised by both screens as they check
        ' membership.
        Assert.Equal(Enumerable.Repeat("미 가입된 회원 병원", 7), Messages)
        Assert.Equal({"False|True|" & adminID & "|adminpw|2300|2", "True|False", adminID & "|2300 가정의학과|False|True", "True|False||||1"}, seen)

        ' Asked for the 'all' item, the site combo lists it first and selects it.
        Using cmb As New DevComponents.DotNetBar.Controls.ComboBoxEx
            ' With the third argument True, "00 전체" comes first and is selected, ahead of one item
            ' per site.
            Assert.True(modSmartCheck.saupComboSet(cmb, , True))
            Assert.Equal("00|00 전체|1 사업자|2 사업자", csCombo.SelectedValue(cmb, 0) & "|" & String.Join("|", cmb.Items.Cast(Of Object)))
        End Using
    End Sub

    <Fact>
    Public Sub SignedUpButUnpaidNeverOpensTheUserScreen()
        ' Signed up but never marked paid. Each membership check reports 요금미납 and is answered by
        ' one of the three Answer steps, while the user screen's step never runs.
        Assert.Equal(0, Soap().Save_HospInfo("406", ykiho, "a" & ykiho, "pw", "테스트의원", "123456", "서울", "", "홍길동", "", "", "0000", False, 0))
        Dim opened As Boolean

        Answer("OK")
        Answer("OK")
        OnForm(Of frmSmartCheckHospInfo)(Sub(frm) frm.Close())
        Answer("OK")
        OnForm(Of frmSmartCheckUserInfo)(Sub(frm)
                                             opened = True
                                             frm.Close()
                                         End Sub)

        Assert.True(New clsSmartCheck().smartCheckHospInfo(User))

        Assert.Equal({"요금미납", "요금미납", "요금미납"}, Messages)
        Assert.False(opened)
    End Sub

End Class

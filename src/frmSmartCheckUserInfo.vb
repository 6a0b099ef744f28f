Imports System.Xml
Imports cspModCommon
Imports cspModComSpread
Imports valneZo.modSmartCheckStructure

''' <summary>
''' Form that lists the users returned by the smartCheck_ calls for the selected business, and links
''' a user ID to a local hospital account and a registered computer. Saves and deletes go to the
''' smartCheck_ calls first and then to the local member and computer tables.
''' </summary>
Public Class frmSmartCheckUserInfo
    ''' <summary>
    ''' Filled by hospitalInfoSetting in firstSetting or hospInfoShow. listLoad, xmlLoad, userSave
    ''' and userDelete read its Saup, sMemberKey and sYkiho, so it must be set before any of them
    ''' run.
    ''' </summary>
    Private hospR As hospitalRecord
    ''' <summary>
    ''' Holds the row picked by double-click. spreadToType fills it and userDisplay copies it into
    ''' the edit controls; nothing else reads it.
    ''' </summary>
    Private usrR As userStructure

    ''' <summary>
    ''' Must run before the form is shown. A False result means the business combo could not be
    ''' filled or the membership check failed. The combos are filled before hospR because Saup is
    ''' read from cmbSaup.
    ''' </summary>
    Public Function firstSetting() As Boolean
        SpreadSetCursor(Me)
        '사업자 콤보박스 설정
        If saupComboSet(cmbSaup, Format(Now, "yyyyMMdd"), False, True, False) = False Then Return False

        '컴퓨터 콤보박스 설정
        computerComboSet(cmbComputer)

        '사용자 콤보박스 설정
        userComboSet(cmbID)

        '선택된 사업자로 병원정보 구조체 설정
        Dim Saup As String = csCombo.SelectedValue(cmbSaup, 0)
        ' When the record cannot be built, the sign-up dialog is offered. Setup still succeeds if
        ' the membership check passes after it.
        If hospitalInfoSetting(hospR, Saup, False) = False Then
            '병원정보 구조체를 설정할 수 없을 경우 가입상태 확인
            If hospInfoShow(Saup) = False Then Return False
        End If


        '사용자 리스트 출력
        listLoad()

        Return True

    End Function


    ''' <summary>
    ''' Shows the sign-up form for Saup, then rebuilds hospR with True as the third argument. This
    ''' happens whether or not the dialog opened, so details changed there are picked up. The result
    ''' comes from the membership check on the refreshed key and code.
    ''' </summary>
    Private Function hospInfoShow(ByVal Saup As String) As Boolean

        '가입정보를 출력
        Dim tmpFrmObj As New frmSmartCheckHospInfo
        ' The dialog is shown only when its own setup succeeds.
        If tmpFrmObj.firstSetting(Saup) = True Then
            tmpFrmObj.ShowDialog()
        End If

        tmpFrmObj = Nothing

        '병원정보 구조체를 다시 설정 (선택된 사업자, 가입화면에서 바뀐 정보)
        hospitalInfoSetting(hospR, Saup, True)

        '가입상태 확인
        If smartCheck_Hospital_Member(hospR.sMemberKey, hospR.sYkiho) = False Then Return False

        Return True

    End Function

    ''' <summary>
    ''' The result is ignored here. hospR is still refreshed, but the grid is not reloaded.
    ''' </summary>
    Private Sub btnHosInfo_Click(sender As Object, e As EventArgs) Handles btnHosInfo.Click
        Dim Saup As String = csCombo.SelectedValue(cmbSaup, 0)

        hospInfoShow(Saup)

    End Sub

    ''' <summary>
    ''' A blank reply leaves the grid as it was, because clearing happens inside xmlLoad.
    ''' </summary>
    Private Sub listLoad()

        Dim strRes As String = ""

        strRes = smartCheck_Get_UserList(hospR.sMemberKey, hospR.sYkiho)
        If Trim(strRes) <> "" Then
            xmlLoad(strRes)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the reply. Each UserList element becomes one row, filled from its
    ''' USERID, USERPW, USERNAME and USERTEL children plus local lookups. Other child tags are
    ''' ignored.
    ''' </summary>
    Private Sub xmlLoad(xmlString As Object)

        Dim objXml As New XmlDocument
        Dim objXmlNodes As XmlNodeList
        Dim oUsr As New userStructure

        objXmlNodes = Nothing

        ' Rows are removed before parsing, so a parse failure leaves the grid empty.
        With sprList.Sheets(0)
            If .RowCount > 0 Then
                .RemoveRows(0, .RowCount)
            End If
            .RowCount = 0
        End With

        ' LoadXml throws on malformed text. Nothing here catches it, so the exception reaches the
        ' caller.
        objXml.LoadXml(xmlString)

        objXmlNodes = objXml.GetElementsByTagName("UserList")


        If objXmlNodes Is Nothing Then
            objXmlNodes = Nothing
            Exit Sub
        End If

        ' The row count is preset to the number of elements, so iRow always lands on an existing
        ' row. For example, three UserList elements fill rows 0, 1 and 2.
        sprList.Sheets(0).RowCount = objXmlNodes.Count

        Dim iRow As Integer = -1

        For Each objChildNode As XmlNode In objXmlNodes

            ' The single oUsr instance is reused for every element, and Initialize runs before
            ' each one is read.
            oUsr.Initialize()
            oUsr.Saup = hospR.Saup
            ' A fixed member key is set here, as in userSave and userDelete, rather than taken
            ' from hospR.
            oUsr.sMemberKey = "406"
            oUsr.sYkiho = hospR.sYkiho

            ' After this loop, userSeek looks up the local account by ID. Only when it finds one
            ' does computerSeek add the computer name, IP and MAC, so unmatched IDs keep their
            ' initialized values in those columns.
            For Each oNode As XmlNode In objChildNode.ChildNodes
                Select Case oNode.Name
                    Case "USERID"
                        oUsr.sUserID = oNode.InnerText
                    Case "USERPW"
                        oUsr.sUserPW = oNode.InnerText
                    Case "USERNAME"
                        oUsr.sUserName = oNode.InnerText
                    Case "USERTEL"
                        oUsr.sUserTel = oNode.InnerText
                End Select
            Next

            '로컬테이블에서 아이디로 사용자 조회
            If userSeek(oUsr) = True Then

                '로컬테이블에서 컴퓨터 조회
                Call computerSeek(oUsr)

            End If

            iRow += 1

            With sprList.Sheets(0)
                ' Cells are addressed by column name, so the sheet needs columns with exactly
                ' these names. spreadToType reads the same names back.
                .Cells(iRow, .Columns("아이디").Index).Value = oUsr.sUserID
                .Cells(iRow, .Columns("병원아이디").Index).Value = oUsr.uID
                .Cells(iRow, .Columns("사용자이름").Index).Value = oUsr.sUserName
                .Cells(iRow, .Columns("컴퓨터이름").Index).Value = oUsr.sUserComName
                .Cells(iRow, .Columns("IP").Index).Value = oUsr.sUserIp
                .Cells(iRow, .Columns("MacAddress").Index).Value = oUsr.sUserMac
                .Cells(iRow, .Columns("전화번호").Index).Value = oUsr.sUserTel
                .Cells(iRow, .Columns("패스워드").Index).Value = oUsr.sUserPW
            End With

        Next

        objXmlNodes = Nothing

    End Sub


    ''' <summary>
    ''' Row-header double-clicks are ignored. A row with a blank ID leaves the edit fields
    ''' unchanged.
    ''' </summary>
    Private Sub sprList_CellDoubleClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprList.CellDoubleClick

        If e.RowHeader = True Then Return

        If spreadToType(e.Row) = True Then
            userDisplay()
        End If

    End Sub


    ''' <summary>
    ''' Copies a grid row into usrR, trimming each cell. It stops and returns False as soon as the
    ''' ID cell is blank, for example on an empty row.
    ''' </summary>
    Private Function spreadToType(ByVal Row As Integer) As Boolean

        usrR.Initialize()

        With sprList.Sheets(0)

            usrR.sUserID = Trim(.Cells(Row, .Columns("아이디").Index).Value)

            If Trim(usrR.sUserID) = "" Then
                Return False
            End If

            usrR.uID = Trim(.Cells(Row, .Columns("병원아이디").Index).Value)
            usrR.sUserName = Trim(.Cells(Row, .Columns("사용자이름").Index).Value)
            usrR.sUserComName = Trim(.Cells(Row, .Columns("컴퓨터이름").Index).Value)
            usrR.sUserIp = Trim(.Cells(Row, .Columns("IP").Index).Value)
            usrR.sUserMac = Trim(.Cells(Row, .Columns("MacAddress").Index).Value)
            usrR.sUserTel = Trim(.Cells(Row, .Columns("전화번호").Index).Value)
            usrR.sUserPW = Trim(.Cells(Row, .Columns("패스워드").Index).Value)

        End With

        Return True

    End Function


    ''' <summary>
    ''' The password goes into both password boxes, so saving without retyping passes the match
    ''' check. Combo values are upper-cased before they are selected.
    ''' </summary>
    Private Sub userDisplay()

        txtID.Text = Trim(usrR.sUserID)
        txtPassword.Text = Trim(usrR.sUserPW)
        txtRePassword.Text = Trim(usrR.sUserPW)
        txtIDName.Text = Trim(usrR.sUserName)
        txtTel.Text = Trim(usrR.sUserTel)
        csCombo.SelectedValue(cmbComputer, 0) = UCase(usrR.sUserComName)
        txtIP.Text = Trim(usrR.sUserIp)
        txtMacAddress.Text = Trim(usrR.sUserMac)
        csCombo.SelectedValue(cmbID, 0) = UCase(usrR.uID)

    End Sub


    ''' <summary>
    ''' Used after a successful save or delete and on cancel.
    ''' </summary>
    Private Sub userClear()

        txtID.Text = ""
        txtPassword.Text = ""
        txtRePassword.Text = ""
        txtIDName.Text = ""
        txtTel.Text = ""
        csCombo.SelectedValue(cmbComputer, 0) = Nothing
        txtIP.Text = ""
        txtMacAddress.Text = ""
        csCombo.SelectedValue(cmbID, 0) = Nothing

    End Sub


    ''' <summary>
    ''' The list is refilled on every drop-down, so computers added elsewhere appear without
    ''' reopening the form.
    ''' </summary>
    Private Sub cmbComputer_DropDown(sender As Object, e As EventArgs) Handles cmbComputer.DropDown

        computerComboSet(cmbComputer)

    End Sub


    Private Sub cmbID_DropDown(sender As Object, e As EventArgs) Handles cmbID.DropDown

        userComboSet(cmbID)

    End Sub


    ''' <summary>
    ''' On failure the entered values stay in the fields for correction.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        If userSave() = True Then
            userClear()
            listLoad()
        End If

    End Sub


    ''' <summary>
    ''' Doubles single quotes for the quoted SQL literals below and turns Nothing into an empty
    ''' string. For example, O'Neil becomes O''Neil.
    ''' </summary>
    Private Function sqlText(ByVal value As String) As String

        Return If(value, "").Replace("'", "''")

    End Function


    ''' <summary>
    ''' Validates the fields in order and stops at the first failure with a message. It then fills a
    ''' missing IP and MAC, checks for duplicates locally and remotely, and saves remotely. The
    ''' local tables are written only after that save succeeds.
    ''' </summary>
    Private Function userSave() As Boolean

        Dim oUsr As New userStructure
        Dim getUserCheck As Integer

        oUsr.Initialize()
        oUsr.Saup = hospR.Saup
        oUsr.sMemberKey = "406"
        oUsr.sYkiho = hospR.sYkiho

        '아이디
        oUsr.sUserID = Trim(txtID.Text)
        If Trim(oUsr.sUserID) = "" Then
            MsgBox("아이디를 입력하세요.!!", vbInformation, "melnono (주)")
            Return False
        End If

        ' Length is measured after trimming, so "abcd" is rejected and "abcde" is accepted.
        If Len(oUsr.sUserID) < 5 Then
            MsgBox("아이디는 5자이상 입력하셔야합니다.!!", vbInformation, "melnono (주)")
            Return False
        End If

        '패스워드
        oUsr.sUserPW = Trim(txtPassword.Text)
        If Trim(oUsr.sUserPW) = "" Then
            MsgBox("패스워드를 입력하세요.!!", vbInformation, "melnono (주)")
            Return False
        End If

        '패스워드확인
        Dim rePassword As String = Trim(txtRePassword.Text)
        If Trim(rePassword) = "" Then
            MsgBox("패스워드확인을 입력하세요.!!", vbInformation, "melnono (주)")
            Return False
        End If

        If Trim(oUsr.sUserPW) <> Trim(rePassword) Then
            MsgBox("패스워드와 패스워드확인이 서로 다릅니다.!!", vbInformation, "melnono (주)")
            Return False
        End If

        '사용자이름
        oUsr.sUserName = Trim(txtIDName.Text)
        If Trim(oUsr.sUserName) = "" Then
            MsgBox("사용자이름을 입력하세요.!!", vbInformation, "melnono (주)")
            Return False
        End If

        '전화번호
        oUsr.sUserTel = Trim(txtTel.Text)
        If Trim(oUsr.sUserTel) = "" Then
            MsgBox("전화번호를 입력하세요.!!", vbInformation, "melnono (주)")
            Return False
        End If

        '컴퓨터이름
        oUsr.sUserComName = Trim(csCombo.SelectedValue(cmbComputer, 0))
        If Trim(oUsr.sUserComName) = "" Then
            MsgBox("컴퓨터이름을 선택하세요.!!", vbInformation, "melnono (주)")
            Return False
        End If

        '등록된 컴퓨터인지 확인
        If computerExist(oUsr.sUserComName) = False Then
            MsgBox("등록된 컴퓨터이름이 없습니다.!!", vbInformation, "melnono (주)")
            Return False
        End If

        '컴퓨터 아이피
        oUsr.sUserIp = Trim(txtIP.Text)

        '컴퓨터 Mac Address
        oUsr.sUserMac = Trim(txtMacAddress.Text)

        '병원아이디
        oUsr.uID = Trim(csCombo.SelectedValue(cmbID, 0))
        If Trim(oUsr.uID) = "" Then
            MsgBox("병원아이디를 선택하세요.!!", vbInformation, "melnono (주)")
            Return False
        End If

        '등록된 병원아이디인지 확인
        If userExist(oUsr.uID) = False Then
            MsgBox("등록된 병원아이디가 없습니다.!!", vbInformation, "melnono (주)")
            Return False
        End If

        ' The IP is resolved in up to three steps: the typed value, then computerSeek, then
        ' ComputerIPSeek by name. The save stops only if all three leave it blank.
        If Trim(oUsr.sUserIp) = "" Then
            '컴퓨터 조회
            computerSeek(oUsr)
        End If

        If Trim(oUsr.sUserIp) = "" Then
            oUsr.sUserIp = ComputerIPSeek(oUsr.sUserComName)
        End If

        If Trim(oUsr.sUserIp) = "" Then
            MsgBox("컴퓨터 아이피를 확인할 수 없습니다.!!" & vbCrLf & "해당 컴퓨터가 네트워크에 존재하는지 확인하세요.!!", vbInformation, "melnono (주)")
            Return False
        End If

        ' The MAC is derived from the IP only when none was typed, so the IP must be settled
        ' first.
        If Trim(oUsr.sUserMac) = "" Then
            oUsr.sUserMac = getMACAddressFromIP(oUsr.sUserIp)
        End If

        If Trim(oUsr.sUserMac) = "" Then
            MsgBox("컴퓨터 Mac Address를 확인할 수 없습니다.!!", vbInformation, "melnono (주)")
            Return False
        End If

        '로컬 테이블에서 아이디등록 확인
        If userCheck(oUsr.uID, oUsr.sUserID) = True Then Return False

        '로컬 테이블에서 컴퓨터아이디 등록 확인
        If computerCheck(oUsr.uID, oUsr.sUserComName) = True Then Return False

        '스마트체크 아이디 중복확인
        If smartCheck_ID_Duplication_Check(oUsr.sMemberKey, oUsr.sUserID, True, getUserCheck) = False Then
            ' getUserCheck is inspected only when the check returns False. A value of 0 continues,
            ' 1 asks before overwriting the existing ID, and anything else cancels. When the check
            ' returns True, the save goes ahead without a prompt.
            Select Case getUserCheck
                Case 0
                Case 1
                    If MsgBox("이미 등록된 아이디입니다.!!" & vbCrLf & " 수정하시겠습니까?", vbYesNo, "melnono (주)") = vbNo Then
                        Return False
                    End If
                Case Else
                    Return False
            End Select
        End If

        '사용자 저장
        If smartCheck_Save_UserInfo(oUsr) = False Then Return False

        '로컬 사용자 수정
        Dim sSql As String = ""
        ' The member row is matched by the hospital account ID. user_etc1 to user_etc3 receive the
        ' user ID, computer name and password.
        sSql = " UPDATE member SET "
        sSql = sSql & " user_etc1 = '" & sqlText(oUsr.sUserID) & "', "
        sSql = sSql & " user_etc2 = '" & sqlText(oUsr.sUserComName) & "', "
        sSql = sSql & " user_etc3 = '" & sqlText(oUsr.sUserPW) & "' "
        sSql = sSql & " WHERE user_id = '" & sqlText(oUsr.uID) & "' "
        My_EXECUTE(myCon, sSql, WSREC.DBDir)

        '로컬 컴퓨터 테이블 수정
        sSql = " UPDATE computer SET "
        sSql = sSql & " computer_ip = '" & sqlText(oUsr.sUserIp) & "', "
        sSql = sSql & " computer_etc2 = '" & sqlText(oUsr.sUserMac) & "' "
        sSql = sSql & " WHERE computer_name = '" & sqlText(oUsr.sUserComName) & "' "
        My_EXECUTE(myCon, sSql, WSREC.DBDir)


        Return True

    End Function


    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

        If userDelete() = True Then
            userClear()
            listLoad()
        End If

    End Sub


    ''' <summary>
    ''' Needs only the ID and the hospital account. It asks for confirmation with No as the default,
    ''' checks remotely that the ID exists, deletes it there, then blanks user_etc1 to user_etc3 on
    ''' the local member row. The computer table is not touched.
    ''' </summary>
    Private Function userDelete() As Boolean

        Dim oUsr As New userStructure


        oUsr.Initialize()
        oUsr.Saup = hospR.Saup
        oUsr.sMemberKey = "406"
        oUsr.sYkiho = hospR.sYkiho

        '아이디
        oUsr.sUserID = Trim(txtID.Text)
        If Trim(oUsr.sUserID) = "" Then
            MsgBox("아이디를 입력하세요.!!", vbInformation, "melnono (주)")
            Return False
        End If

        '병원아이디
        oUsr.uID = Trim(csCombo.SelectedValue(cmbID, 0))
        If Trim(oUsr.uID) = "" Then
            MsgBox("병원아이디를 선택하세요.!!", vbInformation, "melnono (주)")
            Return False
        End If

        If MsgBox("아이디(" & oUsr.sUserID & ")를 삭제하시겠습니까?", vbYesNo + vbDefaultButton2, "melnono (주)") = vbNo Then
            Return False
        End If

        Dim getUserCheck As Integer

        '스마트체크 아이디 중복확인
        If smartCheck_ID_Duplication_Check(oUsr.sMemberKey, oUsr.sUserID, True, getUserCheck) = False Then
            ' The reverse of userSave: 1 (already registered) lets the delete proceed, 0 reports
            ' that the ID is not registered, and any other value cancels.
            Select Case getUserCheck
                Case 1
                Case 0
                    MsgBox("등록된 아이디가 아닙니다.!!", vbInformation, "melnono (주)")
                    Return False
                Case Else
                    Return False
            End Select
        End If

        '사용자 삭제
        If smartCheck_Delete_User(oUsr.sMemberKey, oUsr.sYkiho, oUsr.sUserID) = False Then Return False

        '로컬 사용자 수정
        Dim sSql As String = ""
        sSql = " UPDATE member SET "
        sSql = sSql & " user_etc1 = '', "
        sSql = sSql & " user_etc2 = '', "
        sSql = sSql & " user_etc3 = '' "
        sSql = sSql & " WHERE user_id = '" & sqlText(oUsr.uID) & "' "
        My_EXECUTE(myCon, sSql, WSREC.DBDir)

        Return True

    End Function


    ''' <summary>
    ''' Discards any edits and refreshes the grid from the service.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        userClear()
        listLoad()

    End Sub


    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click

        Me.Close()

    End Sub


    ''' <summary>
    ''' Releases the form's resources once it has closed.
    ''' </summary>
    Private Sub frmSmartCheckUserInfo_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub
End Class

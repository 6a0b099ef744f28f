' Loads the stored check results for one check list record into a spread and lets the user drill
' into the supporting detail for a clicked error code. firstSetting must run first: it parses the
' hospital, user and check list records from text, and the list query depends on the check list
' record. detailSetting is a second entry point that shows only the detail views and sets
' isDetail. That flag stops double-clicks and the close event from sending string messages to the
' window whose handle is rHandle.
Option Strict Off
Option Explicit On

Imports cspModCommon
Imports cspModComSpread
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Public Class frmSmartCheckChartResult

    ''' <summary>
    ''' Parsed by firstSetting. ousrR is passed to the exception calls, osclR.Auto selects the
    ''' result rows, and osclR.Section "1" changes how the code columns are filled.
    ''' </summary>
    Private ohospR As hospitalRecord
    Private ousrR As userStructure
    Private osclR As smartCheckListRecord

    ''' <summary>
    ''' After this form closes, the caller can read these flags. btnNotSave sets notResultAdd True
    ''' and notException False, and btnExit sets only notResultAdd; isDetail becomes True only in
    ''' detailSetting.
    ''' </summary>
    Public notException As Boolean
    Public notResultAdd As Boolean
    Public isDetail As Boolean

    ''' <summary>
    ''' 메인프로그램에서 처음 실행시 기본세팅 실행 한다
    ''' </summary>
    Public Function firstSetting(hospStr As String, usrStr As String, sclStr As String) As Boolean
        ' Parsing must come before listLoad because the list query uses osclR.Auto.
        ohospR = hospRecordFromText(hospStr)
        ousrR = usrRecordFromText(usrStr)
        osclR = sclRecordFromText(sclStr)

        ' When no result rows exist, this returns False before the checkbox is configured.
        If listLoad() = False Then
            Return False
        End If

        Call modComSpread.SpreadSetCursor(Me)
        ' The checkbox mirrors the stored pre-check setting, and it is hidden when the check list
        ' section is "1".
        If UCase(WSREC.preCheckMethod) = "Y" Then
            chkSetup.Checked = True
        End If

        If Trim(osclR.Section) = "1" Then
            chkSetup.Visible = False
        End If

        Return True

    End Function


    ''' <summary>
    ''' 메인에서 클릭되었을때 클릭된 점검코드 에대한 상세항목을 보여 준다.
    ''' </summary>
    Public Function detailSetting(sTaskID As String) As Boolean

        ' isDetail is set before anything else, so the later double-click and close handlers send
        ' no messages in this mode.
        isDetail = True
        Call modComSpread.SpreadSetCursor(Me)

        ' Hides the list-level actions, leaving only the detail views.
        pnlTopCenter.Visible = False
        chkSetup.Visible = False
        btnExceptionList.Visible = False
        btnNotSave.Visible = False

        ' The task id is the key used by every detail loader, the same value a left click on the
        ' list passes as its error code.
        resultDetailShow(sTaskID)

        Return True

    End Function

    ''' <summary>
    ''' 메인 리스트를 보여준다.
    ''' </summary>
    Private Function listLoad() As Boolean

        Dim dt As DataTable
        Dim sSql As String
        Dim sRow As DataRow
        Dim oscrR As smartCheckResultRecord
        Dim newRow As Integer = -1
        Dim foreColor As Color
        oscrR = Nothing


        ' Clears earlier rows so a repeated load does not append to old results.
        With sprList.Sheets(0)
            If .RowCount > 0 Then
                .RemoveRows(0, .RowCount)
            End If
            .RowCount = 0
        End With

        sSql = " SELECT * FROM smartcheckresult "
        sSql = sSql & " WHERE scr_sclauto = " & osclR.Auto & " "
        sSql = sSql & " ORDER BY scr_seq ASC "

        dt = My_SELECT(myCon, sSql, WSREC.DBDir)
        ' With zero rows the list is left empty and False is returned.
        If dt.Rows.Count < 1 Then
            dt.Dispose()
            dt = Nothing
            Return False
        End If

        With sprList.Sheets(0)
            ' Rows are sized up front, and newRow starts at -1 and is incremented before each
            ' write, so the first record lands in row 0.
            .RowCount = dt.Rows.Count

            For Each sRow In dt.Rows
                ' Lets the UI process pending events while a long result set fills.
                Application.DoEvents()
                oscrR = scrReadFromRs(sRow)
                newRow = newRow + 1
                .Cells(newRow, .Columns("내역구분").Index).Value = scrGyobuNameSeek(oscrR.Section, oscrR.Gyobu)
                .Cells(newRow, .Columns("줄번호").Index).Value = Format(oscrR.LineNO, "0000")
                ' For section "1" the hospital code is blank and the name is looked up from yCode;
                ' otherwise it comes from ysCode.
                .Cells(newRow, .Columns("병원코드").Index).Value = If(Trim(osclR.Section) = "1", "", Trim(oscrR.ysCode))
                .Cells(newRow, .Columns("전산코드").Index).Value = Trim(oscrR.yCode)
                .Cells(newRow, .Columns("코드명칭").Index).Value = If(Trim(osclR.Section) = "1", yCodeNameSeek(oscrR.yCode), ysNameSeek(oscrR.ysCode))
                ' A digit string such as "12345678" becomes "1234-56-78".
                .Cells(newRow, .Columns("처방일자").Index).Value = Format(Val(oscrR.Ymd), "0000-00-00")
                ' The foreColor variable passed into the lookup is applied to the same cell on the
                ' next line.
                .Cells(newRow, .Columns("점검구분").Index).Value = scrGubunNameSeek(oscrR.Gubun, foreColor)
                .Cells(newRow, .Columns("점검구분").Index).ForeColor = foreColor
                .Cells(newRow, .Columns("오류코드").Index).Value = Trim(oscrR.errorCode)
                .Cells(newRow, .Columns("오류메세지").Index).Value = Trim(oscrR.errorMessage)
                .Cells(newRow, .Columns("제외").Index).Value = Trim(oscrR.Exception)
                .Cells(newRow, .Columns("sclAuto").Index).Value = oscrR.sclAuto
                .Cells(newRow, .Columns("Seq").Index).Value = oscrR.Seq

                ' Fits each row's height to its content, such as a long error message.
                .Rows(newRow).Height = .GetPreferredRowHeight(newRow)
            Next

        End With

        dt.Dispose()
        dt = Nothing

        Return True
    End Function


    Private Sub chkSetup_Click(sender As Object, e As EventArgs) Handles chkSetup.Click
        ' Persists the new checkbox state as "Y" or "N" straight away.
        If chkSetup.Checked = True Then
            setupUpdate("Y")
        Else
            setupUpdate("N")
        End If

    End Sub

    Private Sub setupUpdate(suValue As String)
        Dim sSql As String

        ' The in-memory setting is updated first, so the running session matches what is written.
        WSREC.preCheckMethod = suValue

        sSql = " UPDATE setup SET "
        ' Keeps the first three characters of su_value and replaces the rest with a comma and the
        ' flag, so "ABC,N" becomes "ABC,Y".
        sSql = sSql & " su_value = CONCAT(LEFT(su_value, 3), '," & suValue & "') "
        sSql = sSql & " WHERE su_kwamok = '00' "
        sSql = sSql & " AND su_no = '197' "

        Call My_EXECUTE(myCon, sSql, WSREC.DBDir)

    End Sub

    Private Sub resultDetailShow(sTaskID As String)
        ' All three spreads and the text box are cleared so detail from a previously clicked code
        ' does not remain.
        With sprResult1.Sheets(0)
            If .RowCount > 0 Then
                .RemoveRows(0, .RowCount)
            End If
            .RowCount = 0
        End With

        With sprResult2.Sheets(0)
            If .RowCount > 0 Then
                .RemoveRows(0, .RowCount)
            End If
            .RowCount = 0
        End With
        txtReason.Text = ""

        With sprResult3.Sheets(0)
            If .RowCount > 0 Then
                .RemoveRows(0, .RowCount)
            End If
            .RowCount = 0
        End With

        ' 상세를 로드 한다.
        detailListLoad(sTaskID)
    End Sub


    ''' <summary>
    ''' 메인에서 점검코드가 클릭 되면 관련된 점검근거가 
    ''' 4부분으로 나눠져서 
    ''' 1. spread로 되어 있고 구분이 상병코드일때 
    ''' 2. spread로 되어 있고 구분이 전산코드일때 
    ''' 3. textbox 로 되어 있고 점검결과를 보여 준다.
    ''' 4. spread로 되어 있고 점검결과에서 만족하지 못하면 해결방안을 
    '''    제시해 준다.
    ''' 각 관련된 코드에 대한 로드 함수를 각 실행 한다.
    ''' </summary>
    Private Function detailListLoad(sTaskID As String) As Boolean
        ' The loaders run in the order form, reason, code, disease, and each success overwrites
        ' lTabCount, so the lowest-index tab with data is selected. If code and reason both load,
        ' tab 1 is shown; if nothing loads, tab 0 is shown and the function returns its default
        ' False.
        Dim lTabCount As Integer = 0

        If baseLoadFromForm(sprResult3, sTaskID) = True Then
            detailListLoad = True
            lTabCount = 3
        End If

        If baseLoadFromReason(txtReason, sTaskID) = True Then
            detailListLoad = True
            lTabCount = 2
        End If

        If baseLoadFromCode(sprResult2, sTaskID) = True Then
            detailListLoad = True
            lTabCount = 1
        End If

        If baseLoadFromDisease(sprResult1, sTaskID) = True Then
            detailListLoad = True
            lTabCount = 0
        End If

        tabResult.SelectedTabIndex = lTabCount


    End Function

    ''' <summary>
    ''' 점검제외리스트 버튼클릭
    ''' </summary>
    Private Sub btnExceptionList_Click(sender As Object, e As EventArgs) Handles btnExceptionList.Click
        exceptionListShow()

    End Sub


    ''' <summary>
    ''' The parameter shadows the public field of the same name. A row qualifies only when the first
    ''' character of its check type is 1 to 6 and its error code is non-empty.
    ''' </summary>
    Private Sub checkException(Row As Integer, notException As Boolean)
        Dim gubun As String
        Dim errCode As String


        With sprList.Sheets(0)
            gubun = Strings.Left(Trim(.Cells(Row, .Columns("점검구분").Index).Value), 1)
            If Val(gubun) < 1 Or Val(gubun) > 6 Then Exit Sub

            errCode = Trim(.Cells(Row, .Columns("오류코드").Index).Value)
            If Trim(errCode) = "" Then
                Exit Sub
            End If
        End With


        ' On success the row is removed, and RowCount is trimmed to the last row holding data plus
        ' one.
        If smartCheckCheck_Exception(ousrR, gubun, errCode, notException) = True Then
            With sprList.Sheets(0)
                .RemoveRows(Row, 1)
                .RowCount = .GetLastNonEmptyRow(NonEmptyItemFlag.Data) + 1
            End With
        End If
    End Sub

    Private Function exceptionListShow() As Boolean
        Dim exceptionListFile As String
        Dim sUsrStr As String

        ' Any old file is deleted first, so an earlier file cannot pass the existence check that
        ' follows the fetch.
        exceptionListFile = APPPATH & "\temp\smartcheckexceptionlist.txt"

        If Dir$(exceptionListFile, FileAttribute.Normal) <> "" Then
            Call IO.File.Delete(exceptionListFile)
        End If

        If smartCheckGet_ExceptionList(ousrR, exceptionListFile) = False Then
            Return False
        End If


        If Dir$(exceptionListFile, FileAttribute.Normal) = "" Then
            Return False
        End If

        ' The user record goes back to text in the same form firstSetting receives it.
        sUsrStr = usrRecordToText(ousrR)

        Dim frm As New frmSmartCheckExceptionList

        If frm.firstSetting(sUsrStr, exceptionListFile) = True Then
            frm.Show()
        End If

        ' Dropping the local reference does not close the form, which was shown modelessly.
        frm = Nothing

        Return True

    End Function


    Private Sub btnNotSave_Click(sender As Object, e As EventArgs) Handles btnNotSave.Click

        notResultAdd = True
        notException = False
        Me.Close()

    End Sub

    Private Sub frmSmartCheckChartResult_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' The "E" message goes out only when the form was opened through firstSetting.
        If isDetail = False Then
            Call messageSend("E")
        End If

        MyBase.Dispose()

    End Sub

    Private Sub sprList_CellClick(sender As Object, e As CellClickEventArgs) Handles sprList.CellClick
        Dim gubun As String
        Dim errCode As String

        ' Clicks on column headers are ignored.
        If e.ColumnHeader = True Then Return


        ' Any earlier context menu is cleared. It is reattached only when the check type is 1 to
        ' 6, an error code exists and the row is not already marked "Y" as excluded.
        If e.Button = MouseButtons.Right Then
            ' The menu of an earlier right-click is taken off first.
            mbarSmartCheck.SetContextMenuEx(sprList, Nothing)
            With sprList.Sheets(0)
                gubun = Strings.Left(Trim(.Cells(e.Row, .Columns("점검구분").Index).Value), 1)
                If Val(gubun) < 1 Or Val(gubun) > 6 Then Exit Sub

                errCode = Trim(.Cells(e.Row, .Columns("오류코드").Index).Value)
                If Trim(errCode) = "" Then
                    Exit Sub
                ElseIf UCase(Trim(.Cells(e.Row, .Columns("제외").Index).Value)) = "Y" Then
                    Exit Sub
                End If
            End With

            mbarSmartCheck.SetContextMenuEx(sprList, mnuSmartCheckMenu)
        Else
            ' The list is disabled while detail loads, so clicks arriving during the load are
            ' ignored; it is re-enabled afterwards.
            If sprList.Enabled = False Then
                Exit Sub
            End If

            With sprList.Sheets(0)
                errCode = Trim(.Cells(e.Row, .Columns("오류코드").Index).Value)
                If Trim(errCode) = "" Then
                    Exit Sub
                End If
            End With
            sprList.Enabled = False

            resultDetailShow(errCode)

            sprList.Enabled = True
        End If
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        notResultAdd = True
        Me.Close()

    End Sub

    Private Sub sprResult1_CellDoubleClick(sender As Object, e As CellClickEventArgs) Handles sprResult1.CellDoubleClick
        Dim sendKey As String
        Dim codeName As String
        Dim sMessage As String

        If e.ColumnHeader = True Then Exit Sub

        ' In detail mode double-clicks send nothing.
        If isDetail = True Then Exit Sub

        With sprResult1.Sheets(0)
            sendKey = Trim(.Cells(e.Row, .Columns("상병코드").Index).Value)
            If Trim(sendKey) = "" Then
                Exit Sub
            End If
            codeName = Trim(.Cells(e.Row, .Columns("상병명").Index).Value)
        End With

        ' The message is "D|code|name" for a disease row; the code spread sends the same form with
        ' "C".
        sMessage = "D|" + sendKey + "|" + codeName
        Call messageSend(sMessage)


    End Sub

    Private Sub sprResult2_CellDoubleClick(sender As Object, e As CellClickEventArgs) Handles sprResult2.CellDoubleClick
        Dim sendKey As String
        Dim codeName As String
        Dim sMessage As String

        If e.ColumnHeader = True Then Exit Sub

        If isDetail = True Then
            Exit Sub
        End If


        With sprResult2.Sheets(0)
            sendKey = Trim(.Cells(e.Row, .Columns("전산코드").Index).Value)
            If Trim(sendKey) = "" Then
                Exit Sub
            End If
            codeName = Trim(.Cells(e.Row, .Columns("코드명칭").Index).Value)
        End With

        sMessage = "C|" + sendKey + "|" + codeName
        Call messageSend(sMessage)

    End Sub

    Private Sub messageSend(retMessage As String)

        ' Every outbound message uses message number 12 with the string as its payload.
        Call SendMessageStr(rHandle, 12, 0, retMessage)
    End Sub

    Private Sub mnuException_Click(sender As Object, e As EventArgs) Handles mnuException.Click
        ' Acts on the active list row and passes True into the exception check.
        checkException(sprList.Sheets(0).ActiveRowIndex, True)


    End Sub
End Class

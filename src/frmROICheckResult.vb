' Shows the ROI check result for one message code. The caller sets msgCode, msgName and Ymd, then
' calls firstSetting. firstSetting passes msgCode and a new roiBaseRecord to ROIBaseRequest and,
' when that returns True, fills two grids and four text tabs from the record. The buttons either
' send an exception request for the same code or open the exception-list form, and closing the
' form disposes it.
Imports cspModComSpread.modComSpread
Imports valneZo.modSmartCheckStructure
Imports valneZo.modROICheck

Public Class frmROICheckResult
    ''' <summary>
    ''' msgCode, msgName and Ymd must be set before firstSetting; Ymd is the date skNameSeek uses to
    ''' look up disease names.
    ''' </summary>
    Public msgCode As String
    Public msgName As String
    Public Ymd As String

    Public Function firstSetting() As Boolean
        Dim rbR As New roiBaseRecord

        txtMsgCode.Text = msgCode
        txtMsgName.Text = msgName

        ' On failure the form closes itself before returning False, so the caller gets False for a
        ' form that is already closed.
        If ROIBaseRequest(msgCode, rbR) = False Then
            Me.Close()
            Return False
        End If

        SpreadSetCursor(Me)

        roiBaseDisplay(rbR)

        Return True
    End Function


    ''' <summary>
    ''' Each section is filled only when its count is positive; otherwise its controls keep whatever
    ''' the designer gave them.
    ''' </summary>
    Private Sub roiBaseDisplay(rbR As roiBaseRecord)
        '상병
        If rbR.diseaseCount > 0 Then
            diseaseDisplay(rbR)
        ElseIf rbR.needCount < 1 Then
            ' The need grid shares the bottom panel, so it is hidden only when both grids are empty.
            pnlBottom.Visible = False
        End If

        ' This check is independent of the disease branch, so need rows are filled even when no
        ' disease rows exist.
        If rbR.needCount > 0 Then
            needDisplay(rbR)
        End If

        If rbR.basisCount > 0 Then
            basisDisplay(rbR)
        End If
    End Sub

    ''' <summary>
    ''' Maps the trimmed codes "0" to "3" to label text for both disease and need rows; any other
    ''' value, including blank, yields an empty string.
    ''' </summary>
    Private Function roiDiseaseBunryuNameSeek(Bunryu As String) As String
        roiDiseaseBunryuNameSeek = ""

        Select Case Trim(Bunryu)
            Case "0"
                roiDiseaseBunryuNameSeek = "인정"
            Case "1"
                roiDiseaseBunryuNameSeek = "불인정"
            Case "2"
                roiDiseaseBunryuNameSeek = "인정(100/100)"
            Case "3"
                roiDiseaseBunryuNameSeek = "불인정(100/100)"
        End Select
    End Function

    ''' <summary>
    ''' Maps the trimmed codes "0" to "4" to label text; any other value yields an empty string.
    ''' </summary>
    Private Function roiDiseaseExceptionNameSeek(Exception As String) As String
        roiDiseaseExceptionNameSeek = ""

        Select Case Trim(Exception)
            Case "0"
                roiDiseaseExceptionNameSeek = "전체"
            Case "1"
                roiDiseaseExceptionNameSeek = "주상병만"
            Case "2"
                roiDiseaseExceptionNameSeek = "부상병만"
            Case "3"
                roiDiseaseExceptionNameSeek = "배제진단만"
            Case "4"
                roiDiseaseExceptionNameSeek = "배제진단제외"
        End Select
    End Function

    Private Sub diseaseDisplay(rbR As roiBaseRecord)
        Dim rowCnt As Integer = 0
        With sprDisease.ActiveSheet
            ' Sheet rows are 0-based while rdsR is read from 1 to diseaseCount, hence rowCnt - 1;
            ' for example, diseaseCount 3 fills rows 0 to 2 from rdsR(1) to rdsR(3).
            .RowCount = rbR.diseaseCount

            For rowCnt = 1 To rbR.diseaseCount
                .Cells(rowCnt - 1, .Columns("구분").Index).Value = rbR.rdsR(rowCnt).ruleGubun
                .Cells(rowCnt - 1, .Columns("상병").Index).Value = rbR.rdsR(rowCnt).Code
                .Cells(rowCnt - 1, .Columns("상병명").Index).Value = skNameSeek(rbR.rdsR(rowCnt).Code, Ymd)
                ' Val turns the stored digits into a number and Format inserts hyphens, so
                ' "12345678" becomes "1234-56-78"; a non-numeric or blank value gives 0 and shows
                ' "0000-00-00".
                .Cells(rowCnt - 1, .Columns("시작일").Index).Value = Format(Val(rbR.rdsR(rowCnt).startDay), "0000-00-00")
                .Cells(rowCnt - 1, .Columns("종료일").Index).Value = Format(Val(rbR.rdsR(rowCnt).endDay), "0000-00-00")
                .Cells(rowCnt - 1, .Columns("인정").Index).Value = roiDiseaseBunryuNameSeek(rbR.rdsR(rowCnt).Bunryu)
                ' Only a trimmed Group of "1" shows the label; every other value leaves the cell
                ' blank.
                .Cells(rowCnt - 1, .Columns("그룹").Index).Value = IIf(Trim(rbR.rdsR(rowCnt).Group) = "1", "그룹", "")
                .Cells(rowCnt - 1, .Columns("예외").Index).Value = roiDiseaseExceptionNameSeek(rbR.rdsR(rowCnt).Exception)
            Next rowCnt
        End With
    End Sub

    Private Sub needDisplay(rbR As roiBaseRecord)
        Dim rowCnt As Integer = 0
        With sprNeed.ActiveSheet
            .RowCount = rbR.needCount

            ' rnsR is read from index 1 like rdsR, and the cells are shown as diseaseDisplay shows them.
            For rowCnt = 1 To rbR.needCount
                .Cells(rowCnt - 1, .Columns("구분").Index).Value = rbR.rnsR(rowCnt).ruleGubun
                .Cells(rowCnt - 1, .Columns("종류").Index).Value = rbR.rnsR(rowCnt).Gubun
                .Cells(rowCnt - 1, .Columns("코드").Index).Value = rbR.rnsR(rowCnt).Code
                .Cells(rowCnt - 1, .Columns("시작일").Index).Value = Format(Val(rbR.rnsR(rowCnt).startDay), "0000-00-00")
                .Cells(rowCnt - 1, .Columns("종료일").Index).Value = Format(Val(rbR.rnsR(rowCnt).endDay), "0000-00-00")
                .Cells(rowCnt - 1, .Columns("인정").Index).Value = roiDiseaseBunryuNameSeek(rbR.rnsR(rowCnt).Bunryu)
                .Cells(rowCnt - 1, .Columns("그룹").Index).Value = IIf(Trim(rbR.rnsR(rowCnt).Group) = "1", "그룹", "")
                .Cells(rowCnt - 1, .Columns("예외").Index).Value = roiDiseaseExceptionNameSeek(rbR.rnsR(rowCnt).Exception)
            Next rowCnt
        End With
    End Sub

    ''' <summary>
    ''' Gubun values "1", "2", "3" and "5" fill txtR1 to txtR4, and all other values are ignored. A
    ''' later record with the same Gubun overwrites the earlier text.
    ''' </summary>
    Private Sub basisDisplay(rbR As roiBaseRecord)
        Dim basisCount As Integer = 0
        ' Holds the tab index of the first matching record in loop order, not the lowest tab; for
        ' example, records with Gubun "3" then "1" leave focusNum at 2.
        Dim focusNum As Integer = -1

        For basisCount = 1 To rbR.basisCount
            Select Case Trim(rbR.rbsR(basisCount).Gubun)
                Case "1"
                    txtR1.Text = rbR.rbsR(basisCount).Content
                    If focusNum < 0 Then focusNum = 0
                Case "2"
                    txtR2.Text = rbR.rbsR(basisCount).Content
                    If focusNum < 0 Then focusNum = 1
                Case "3"
                    txtR3.Text = rbR.rbsR(basisCount).Content
                    If focusNum < 0 Then focusNum = 2
                Case "5"
                    txtR4.Text = rbR.rbsR(basisCount).Content
                    If focusNum < 0 Then focusNum = 3
            End Select
        Next basisCount

        ' When no record matches, focusNum still holds -1 at this assignment.
        tabResult.SelectedIndex = focusNum
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmROICheckResult_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means a closed instance cannot be shown again and a new form must be
        ' created.
        Me.Dispose()
    End Sub

    Private Sub btnExceptionAdd_Click(sender As Object, e As EventArgs) Handles btnExceptionAdd.Click
        ' Sends msgCode with the value "0"; nothing on this form is refreshed afterwards.
        ROISetExceptionRequest(msgCode, "0")
    End Sub

    Private Sub btnExceptList_Click(sender As Object, e As EventArgs) Handles btnExceptList.Click
        exceptListShow()
    End Sub

    ''' <summary>
    ''' A new list form is created on each click and shown modeless only when its firstSetting
    ''' returns True. Clearing fm afterwards drops only the local reference, so a shown form stays
    ''' open.
    ''' </summary>
    Private Sub exceptListShow()
        Dim fm As New frmROICheckExceptList

        If fm.firstSetting() Then
            fm.Show()
        End If

        fm = Nothing
    End Sub
End Class

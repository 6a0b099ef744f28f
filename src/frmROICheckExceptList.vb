Imports FarPoint.Win.Spread
Imports valneZo.modROICheck

Public Class frmROICheckExceptList

    ''' <summary>
    ''' Returns False without touching the sheet when the request fails. Otherwise the sheet gets
    ''' exactly msgCount rows, with code i going to row i - 1: three codes fill rows 0 to 2, and a
    ''' count of zero leaves the list empty.
    ''' </summary>
    Public Function firstSetting() As Boolean
        Dim msgCodes() As String = Nothing
        Dim msgCount As Integer = 0

        ' ROIGetExceptionRequest fills the codes from index 1 upward.
        If ROIGetExceptionRequest(msgCodes, msgCount) = False Then Return False

        With sprList.Sheets(0)
            .RowCount = msgCount
            For i As Integer = 1 To msgCount
                .Cells(i - 1, .Columns("점검코드").Index).Value = msgCodes(i)
            Next
        End With

        Return True
    End Function

    Private Sub mnuException_Click(sender As Object, e As EventArgs) Handles mnuException.Click
        Dim Row As Integer = sprList.Sheets(0).ActiveRowIndex

        With sprList.Sheets(0)
            If Row < 0 OrElse Trim(.Cells(Row, .Columns("점검코드").Index).Value) = "" Then Exit Sub
            ' The row is removed only when the request succeeds. RowCount is then cut back to the
            ' last row still holding data, which drops any blank rows left at the end.
            If ROISetExceptionRequest(Trim(.Cells(Row, .Columns("점검코드").Index).Value), "1") Then
                .RemoveRows(Row, 1)
                .RowCount = .GetLastNonEmptyRow(NonEmptyItemFlag.Data) + 1
            End If
        End With
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub frmROICheckExceptList_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub sprList_CellClick(sender As Object, e As CellClickEventArgs) Handles sprList.CellClick
        ' Only a right click outside the column header attaches mnuROIMenu to the spread as its
        ' context menu.
        If e.ColumnHeader = False AndAlso e.Button = System.Windows.Forms.MouseButtons.Right Then
            mbarROI.SetContextMenuEx(sprList, mnuROIMenu)
        End If
    End Sub
End Class

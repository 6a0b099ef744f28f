Imports FarPoint.Win.Spread

Public Class frmSmartCheckExceptionList

    ''' <summary>
    ''' User record parsed in firstSetting and kept for the lifetime of the form, because every
    ''' exclusion change in checkException passes it to smartCheckCheck_Exception.
    ''' </summary>
    Private ousrR As userStructure

    ''' <summary>
    ''' One parsed line of the result file, holding five pipe-separated fields in file order: task
    ''' ID, category, excluded ID, message and rule name.
    ''' </summary>
    Private Structure exceptionRecord
        Dim sTaskID As String
        Dim sGubun As String
        Dim sID As String
        Dim sTaskMessage As String
        Dim sRule As String
        Sub Initialize()
            sTaskID = "" : sGubun = "" : sID = "" : sTaskMessage = "" : sRule = ""
        End Sub
    End Structure

    ''' <summary>
    ''' Must run before the form is used, so that ousrR is set before any menu action; returns False
    ''' when loading the list reports failure.
    ''' </summary>
    Public Function firstSetting(usrStr As String, sresultPath As String) As Boolean

        ousrR = usrRecordFromText(usrStr)

        If resultExceptionList(sresultPath) = False Then Return False

        Return True

    End Function

    Private Function resultExceptionList(sresultPath As String) As Boolean

        Dim rstream As System.IO.StreamReader
        Dim s As String
        Dim rec As exceptionRecord
        ' Starts at -1 so that the first kept record lands in row 0 and RowCount always equals ii
        ' + 1.
        Dim ii As Integer = -1
        Dim foreColor As Color

        rec = New exceptionRecord

        ' The result file is decoded with the Korean code page, so text written in another
        ' encoding would be garbled in the grid.
        rstream = New System.IO.StreamReader(sresultPath, System.Text.Encoding.GetEncoding("ks_c_5601-1987"))

        Do While rstream.Peek() > -1
            ' Lets the form repaint and handle input while a large file is read line by line.
            System.Windows.Forms.Application.DoEvents()
            s = rstream.ReadLine()
            rec = exceptionToType(s)

            ' Lines with a blank task ID are skipped, which includes every line with fewer than
            ' five fields.
            If Trim(rec.sTaskID) <> "" Then
                ii = ii + 1
                With sprList.Sheets(0)
                    .RowCount = ii + 1
                    .Cells(ii, .Columns("점검코드").Index).Value = rec.sTaskID
                    .Cells(ii, .Columns("점검메세지").Index).Value = rec.sTaskMessage
                    ' The category colour comes back through foreColor.
                    .Cells(ii, .Columns("점검구분").Index).Value = scrGubunNameSeek(rec.sGubun, foreColor)
                    .Cells(ii, .Columns("점검구분").Index).ForeColor = foreColor
                    .Cells(ii, .Columns("제외아이디").Index).Value = rec.sID
                    .Cells(ii, .Columns("점검룰명칭").Index).Value = rec.sRule
                    .Rows(ii).Height = .GetPreferredRowHeight(ii)
                End With
            End If
        Loop
        rstream.Close()
        rstream = Nothing

        Return True
    End Function

    Private Function exceptionToType(lineRec As String) As exceptionRecord

        Dim rt As exceptionRecord
        Dim sr As String() = Split(lineRec, "|")

        rt = New exceptionRecord
        rt.Initialize()

        ' A line such as "A|1|x|msg" has UBound 3, so it returns the blank record and the caller
        ' skips it; fields after the fifth are ignored.
        If UBound(sr) < 4 Then Return rt

        rt.sTaskID = Trim(sr(0))
        rt.sGubun = Trim(sr(1))
        rt.sID = Trim(sr(2))
        rt.sTaskMessage = Trim(sr(3))
        rt.sRule = Trim(sr(4))

        Return rt
    End Function

    Private Sub mnuException_Click(sender As Object, e As EventArgs) Handles mnuException.Click
        checkException(sprList.Sheets(0).ActiveRowIndex, True)
    End Sub

    Private Sub checkException(Row As Integer, notException As Boolean)

        Dim sgubun As String
        Dim sTaskID As String

        With sprList.Sheets(0)
            sTaskID = Trim(.Cells(Row, .Columns("점검코드").Index).Value)
            If Trim(sTaskID) <> "" Then
                ' The first character of the displayed category must be a digit from 1 to 6;
                ' anything else, including a letter, gives Val 0 and aborts.
                sgubun = Strings.Left(Trim(.Cells(Row, .Columns("점검구분").Index).Value), 1)
                If Val(sgubun) < 1 Or Val(sgubun) > 6 Then Exit Sub
                ' The row is removed only when the exclusion call reports success, so the grid
                ' stays in step with the stored list.
                If smartCheckCheck_Exception(ousrR, sgubun, sTaskID, notException) Then
                    With sprList.Sheets(0)
                        .RemoveRows(Row, 1)
                        ' Trims RowCount to the last row holding data, so the removal leaves no
                        ' empty trailing rows.
                        .RowCount = .GetLastNonEmptyRow(NonEmptyItemFlag.Data) + 1
                    End With
                End If
            End If
        End With

    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub frmSmartCheckExceptionList_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub sprList_CellClick(sender As Object, e As CellClickEventArgs) Handles sprList.CellClick
        If e.ColumnHeader = False Then
            If e.Button = System.Windows.Forms.MouseButtons.Right Then
                ' A right-click on a data cell attaches the exclusion context menu; clicks on the
                ' column header are ignored.
                mbarSmartCheck.SetContextMenuEx(sprList, mnuSmartCheckMenu)
            End If
        End If
    End Sub
End Class

' Stands in for FarPoint Spread: a small working replacement built on DataGridView.
Namespace FarPoint.Win.Spread

    ''' <summary>The spreadsheet control. It shows the grid of its first sheet (the active sheet)
    ''' and turns mouse clicks on it into CellClick and CellDoubleClick.</summary>
    Public Class FpSpread
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly mSheets As SheetViewCollection
        Private mShown As SheetView

        Public Event CellClick As EventHandler(Of CellClickEventArgs)
        Public Event CellDoubleClick As EventHandler(Of CellClickEventArgs)

        Public Sub New()
            mSheets = New SheetViewCollection(Me)
        End Sub

        Public ReadOnly Property Sheets As SheetViewCollection
            Get
                Return mSheets
            End Get
        End Property

        ''' <summary>
        ''' In this stub, ActiveSheet is always the first sheet. In FarPoint Spread, it is the sheet
        ''' at ActiveSheetIndex.
        ''' </summary>
        Public ReadOnly Property ActiveSheet As SheetView
            Get
                If mSheets.Count = 0 Then Return Nothing
                Return mSheets(0)
            End Get
        End Property

        ''' <summary>There is one viewport; the call is accepted and changes nothing.</summary>
        Public Sub SetActiveViewport(sheetIndex As Integer, rowViewport As Integer, columnViewport As Integer)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Friend Sub ShowActiveSheet()
            Dim sheet As SheetView = ActiveSheet
            If sheet Is mShown Then Return
            If mShown IsNot Nothing Then
                Dim old As DataGridView = mShown.Grid
                RemoveHandler old.MouseClick, AddressOf Grid_MouseClick
                RemoveHandler old.MouseDoubleClick, AddressOf Grid_MouseDoubleClick
                RemoveHandler old.MouseDown, AddressOf Grid_MouseDown
                RemoveHandler old.MouseUp, AddressOf Grid_MouseUp
                Controls.Remove(old)
            End If
            mShown = sheet
            If sheet Is Nothing Then Return
            Dim g As DataGridView = sheet.Grid
            g.ContextMenuStrip = ContextMenuStrip
            AddHandler g.MouseClick, AddressOf Grid_MouseClick
            AddHandler g.MouseDoubleClick, AddressOf Grid_MouseDoubleClick
            AddHandler g.MouseDown, AddressOf Grid_MouseDown
            AddHandler g.MouseUp, AddressOf Grid_MouseUp
            Controls.Add(g)
        End Sub

        ' A context menu given to the spread works on the grid inside it.
        Protected Overrides Sub OnContextMenuStripChanged(e As EventArgs)
            MyBase.OnContextMenuStripChanged(e)
            If mShown IsNot Nothing Then mShown.Grid.ContextMenuStrip = ContextMenuStrip
        End Sub

        ' The grid fills the spread at (0, 0), so its mouse positions are the spread's.
        Private Sub Grid_MouseDown(sender As Object, e As MouseEventArgs)
            OnMouseDown(e)
        End Sub

        Private Sub Grid_MouseUp(sender As Object, e As MouseEventArgs)
            OnMouseUp(e)
        End Sub

        Private Sub Grid_MouseClick(sender As Object, e As MouseEventArgs)
            Dim args As CellClickEventArgs = HitCell(e)
            If args IsNot Nothing Then RaiseEvent CellClick(Me, args)
        End Sub

        Private Sub Grid_MouseDoubleClick(sender As Object, e As MouseEventArgs)
            Dim args As CellClickEventArgs = HitCell(e)
            If args IsNot Nothing Then RaiseEvent CellDoubleClick(Me, args)
        End Sub

        ''' <summary>What was clicked. A data cell becomes the active cell. In a header the row
        ''' (or column) is the header's own index, 0.</summary>
        Private Function HitCell(e As MouseEventArgs) As CellClickEventArgs
            Dim hit As DataGridView.HitTestInfo = mShown.Grid.HitTest(e.X, e.Y)
            Select Case hit.Type
                Case DataGridViewHitTestType.Cell
                    mShown.ActiveColumnIndex = hit.ColumnIndex
                    mShown.ActiveRowIndex = hit.RowIndex
                    Return New CellClickEventArgs(hit.RowIndex, hit.ColumnIndex, e.Button, False, False)
                Case DataGridViewHitTestType.ColumnHeader
                    Return New CellClickEventArgs(0, hit.ColumnIndex, e.Button, True, False)
                Case DataGridViewHitTestType.RowHeader
                    Return New CellClickEventArgs(hit.RowIndex, 0, e.Button, False, True)
                Case DataGridViewHitTestType.TopLeftHeader
                    Return New CellClickEventArgs(0, 0, e.Button, True, True)
            End Select
            Return Nothing
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For i As Integer = 0 To mSheets.Count - 1
                    mSheets(i).Grid.Dispose()
                Next
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class

    Public Class SheetViewCollection
        Private ReadOnly mOwner As FpSpread
        Private ReadOnly mList As New List(Of SheetView)

        Friend Sub New(owner As FpSpread)
            mOwner = owner
        End Sub

        Public Sub AddRange(sheets As SheetView())
            mList.AddRange(sheets)
            mOwner.ShowActiveSheet()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As SheetView
            Get
                Return mList(index)
            End Get
        End Property
    End Class

    Public Class CellClickEventArgs
        Inherits EventArgs

        Public Sub New(row As Integer, column As Integer, button As MouseButtons, columnHeader As Boolean, rowHeader As Boolean)
            Me.Row = row
            Me.Column = column
            Me.Button = button
            Me.ColumnHeader = columnHeader
            Me.RowHeader = rowHeader
        End Sub

        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property Button As MouseButtons
        Public ReadOnly Property ColumnHeader As Boolean
        Public ReadOnly Property RowHeader As Boolean
    End Class

End Namespace

' Stands in for FarPoint Spread: a small working replacement built on DataGridView.
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Namespace FarPoint.Win.Spread

    ''' <summary>One sheet. It owns the DataGridView that shows it, so values, columns and rows
    ''' set before or after the sheet is added to an FpSpread are the ones displayed.</summary>
    Public Class SheetView
        Implements ISupportInitialize

        Friend ReadOnly Grid As DataGridView
        Private ReadOnly mColumns As ColumnCollection
        Private mOperationMode As OperationMode
        Private mActiveRow As Integer
        Private mActiveColumn As Integer

        Public Sub New()
            Grid = New DataGridView()
            With Grid
                .Dock = DockStyle.Fill
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .AllowUserToResizeRows = False
                .MultiSelect = False
                .BackgroundColor = SystemColors.Window
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            End With
            mColumns = New ColumnCollection(Me)
            AddHandler Grid.CurrentCellChanged, AddressOf Grid_CurrentCellChanged
            AddHandler Grid.RowPostPaint, AddressOf Grid_RowPostPaint
            Reset()
        End Sub

        ''' <summary>Back to an empty sheet: no rows, no columns, default settings.</summary>
        Public Sub Reset()
            Grid.Rows.Clear()
            Grid.Columns.Clear()
            mColumns.Sync()
            SheetName = "Sheet1"
            ReferenceStyle = ReferenceStyle.A1
            OperationMode = OperationMode.Normal
            Grid.RowHeadersVisible = True
            Grid.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.EnableResizing
            ColumnFooterSheetCornerStyle = New SheetStyle()
            FilterBarHeaderStyle = New SheetStyle()
            mActiveRow = -1
            mActiveColumn = -1
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Property SheetName As String
        Public Property ReferenceStyle As ReferenceStyle
        Public Property ColumnFooterSheetCornerStyle As SheetStyle
        Public Property FilterBarHeaderStyle As SheetStyle

        Public Property OperationMode As OperationMode
            Get
                Return mOperationMode
            End Get
            Set(value As OperationMode)
                mOperationMode = value
                ' Only RowMode changes the grid, to whole-row selection. Every other mode,
                ' ReadOnly included, gives cell selection with cells still editable in this stub,
                ' unlike Spread, where ReadOnly mode blocks editing.
                Grid.SelectionMode = If(value = OperationMode.RowMode,
                                        DataGridViewSelectionMode.FullRowSelect,
                                        DataGridViewSelectionMode.CellSelect)
            End Set
        End Property

        Public Property RowCount As Integer
            Get
                Return Grid.RowCount
            End Get
            Set(value As Integer)
                Grid.RowCount = value
                mColumns.Sync()
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return Grid.ColumnCount
            End Get
            Set(value As Integer)
                Grid.ColumnCount = value
                mColumns.Sync()
            End Set
        End Property

        Public ReadOnly Property Columns As ColumnCollection
            Get
                Return mColumns
            End Get
        End Property

        Public ReadOnly Property Cells As CellCollection
            Get
                Return New CellCollection(Grid)
            End Get
        End Property

        Public ReadOnly Property Rows As RowCollection
            Get
                Return New RowCollection(Grid)
            End Get
        End Property

        Public ReadOnly Property ColumnHeader As SheetColumnHeader
            Get
                Return New SheetColumnHeader(mColumns)
            End Get
        End Property

        Public ReadOnly Property RowHeader As SheetRowHeader
            Get
                Return New SheetRowHeader(Grid)
            End Get
        End Property

        Public Sub RemoveRows(row As Integer, count As Integer)
            For i As Integer = 1 To count
                Grid.Rows.RemoveAt(row)
            Next
        End Sub

        ''' <summary>Index of the last row holding any non-empty value; -1 when there is none.</summary>
        Public Function GetLastNonEmptyRow(flag As NonEmptyItemFlag) As Integer
            ' The flag argument is ignored here, and only cell values count, unlike Spread, where
            ' the flag chooses what makes a row non-empty, such as data, style or tag.
            For r As Integer = Grid.RowCount - 1 To 0 Step -1
                For c As Integer = 0 To Grid.ColumnCount - 1
                    Dim v As Object = Grid.Rows(r).Cells(c).Value
                    If v IsNot Nothing AndAlso Not TypeOf v Is DBNull AndAlso v.ToString() <> "" Then Return r
                Next
            Next
            Return -1
        End Function

        ''' <summary>Height that shows the row's text: one line, or the wrapped lines of a
        ''' Multiline/WordWrap text column.</summary>
        Public Function GetPreferredRowHeight(row As Integer) As Single
            Dim font As Font = If(Grid.DefaultCellStyle.Font, Grid.Font)
            Dim baseHeight As Integer = Grid.RowTemplate.Height
            Dim textHeight As Integer = TextRenderer.MeasureText("Ag", font).Height
            For Each col As Column In mColumns.List
                Dim ct As TextCellType = col.CellType
                If ct Is Nothing OrElse Not (ct.Multiline OrElse ct.WordWrap) Then Continue For
                Dim v As Object = Grid.Rows(row).Cells(col.Index).Value
                If v Is Nothing Then Continue For
                Dim flags As TextFormatFlags = TextFormatFlags.TextBoxControl
                Dim room As Integer = Integer.MaxValue
                If ct.WordWrap Then
                    flags = flags Or TextFormatFlags.WordBreak
                    room = Math.Max(1, CInt(col.Width) - 6)
                End If
                Dim sz As Size = TextRenderer.MeasureText(v.ToString(), font, New Size(room, Integer.MaxValue), flags)
                textHeight = Math.Max(textHeight, sz.Height)
            Next
            Return Math.Max(baseHeight, textHeight + baseHeight - TextRenderer.MeasureText("Ag", font).Height)
        End Function

        Public Property ActiveRowIndex As Integer
            Get
                Return mActiveRow
            End Get
            Set(value As Integer)
                mActiveRow = value
                MoveCurrentCell()
            End Set
        End Property

        Public Property ActiveColumnIndex As Integer
            Get
                Return mActiveColumn
            End Get
            Set(value As Integer)
                mActiveColumn = value
                MoveCurrentCell()
            End Set
        End Property

        Private Sub MoveCurrentCell()
            If mActiveRow < 0 OrElse mActiveRow >= Grid.RowCount OrElse Grid.ColumnCount = 0 Then Return
            Dim c As Integer = If(mActiveColumn >= 0 AndAlso mActiveColumn < Grid.ColumnCount, mActiveColumn, 0)
            Try
                Grid.CurrentCell = Grid.Rows(mActiveRow).Cells(c)
            Catch ex As InvalidOperationException
            End Try
        End Sub

        Private Sub Grid_CurrentCellChanged(sender As Object, e As EventArgs)
            Dim cell As DataGridViewCell = Grid.CurrentCell
            If cell Is Nothing Then Return
            mActiveRow = cell.RowIndex
            mActiveColumn = cell.ColumnIndex
        End Sub

        ' Row numbers in the row header, as a spreadsheet shows them.
        Private Sub Grid_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs)
            If Not Grid.RowHeadersVisible Then Return
            Dim box As New Rectangle(e.RowBounds.Left, e.RowBounds.Top, Grid.RowHeadersWidth - 4, e.RowBounds.Height)
            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), Grid.Font, box, Grid.RowHeadersDefaultCellStyle.ForeColor,
                                  TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
        End Sub

    End Class

    ''' <summary>Style settings the designer writes; kept, not drawn.</summary>
    Public Class SheetStyle
        Public Property HorizontalAlignment As CellHorizontalAlignment
        Public Property VerticalAlignment As CellVerticalAlignment
        Public Property NoteIndicatorColor As Color
        Public Property Parent As String
    End Class

    ''' <summary>The sheet's columns: by header label or tag text, or Get(index).</summary>
    Public Class ColumnCollection
        Private ReadOnly mSheet As SheetView
        Friend ReadOnly List As New List(Of Column)

        Friend Sub New(sheet As SheetView)
            mSheet = sheet
        End Sub

        Friend Sub Sync()
            Dim cols As DataGridViewColumnCollection = mSheet.Grid.Columns
            While List.Count > cols.Count
                List.RemoveAt(List.Count - 1)
            End While
            For i As Integer = List.Count To cols.Count - 1
                List.Add(New Column(cols(i)))
            Next
        End Sub

        ''' <summary>The column whose Label or Tag is this text; Nothing when none is.</summary>
        Default Public ReadOnly Property Item(label As String) As Column
            Get
                For Each col As Column In List
                    If col.Label = label OrElse (TypeOf col.Tag Is String AndAlso CStr(col.Tag) = label) Then Return col
                Next
                Return Nothing
            End Get
        End Property

        Public Function [Get](index As Integer) As Column
            Return List(index)
        End Function
    End Class

    Public Class Column
        Private ReadOnly mCol As DataGridViewColumn
        Private mCellType As TextCellType
        Private mHAlign As CellHorizontalAlignment
        Private mVAlign As CellVerticalAlignment

        Friend Sub New(col As DataGridViewColumn)
            mCol = col
            mCol.SortMode = DataGridViewColumnSortMode.NotSortable
            mCol.Width = 60
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return mCol.Index
            End Get
        End Property

        ''' <summary>The header text.</summary>
        Public Property Label As String
            Get
                Return mCol.HeaderText
            End Get
            Set(value As String)
                mCol.HeaderText = value
            End Set
        End Property

        Public Property Tag As Object

        ''' <summary>
        ''' TabStop is only stored, so the Tab key still stops in this column, unlike Spread, which
        ''' skips columns whose TabStop is False.
        ''' </summary>
        Public Property TabStop As Boolean

        Public Property Width As Single
            Get
                Return mCol.Width
            End Get
            Set(value As Single)
                mCol.Width = Math.Max(CInt(value), mCol.MinimumWidth)
            End Set
        End Property

        ''' <summary>A locked column cannot be edited.</summary>
        Public Property Locked As Boolean
            Get
                Return mCol.ReadOnly
            End Get
            Set(value As Boolean)
                mCol.ReadOnly = value
            End Set
        End Property

        Public Property CellType As TextCellType
            Get
                Return mCellType
            End Get
            Set(value As TextCellType)
                mCellType = value
                mCol.DefaultCellStyle.WrapMode = If(value IsNot Nothing AndAlso (value.Multiline OrElse value.WordWrap),
                                                    DataGridViewTriState.True, DataGridViewTriState.NotSet)
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return mHAlign
            End Get
            Set(value As CellHorizontalAlignment)
                mHAlign = value
                ApplyAlignment()
            End Set
        End Property

        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return mVAlign
            End Get
            Set(value As CellVerticalAlignment)
                mVAlign = value
                ApplyAlignment()
            End Set
        End Property

        ''' <summary>
        ''' Only Top and Center are told apart, so Right alignment shows as left and Bottom shows as
        ''' middle in this stub, unlike Spread, which draws right and bottom alignment.
        ''' </summary>
        Private Sub ApplyAlignment()
            Dim a As DataGridViewContentAlignment
            If mVAlign = CellVerticalAlignment.Top Then
                a = If(mHAlign = CellHorizontalAlignment.Center, DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.TopLeft)
            Else
                a = If(mHAlign = CellHorizontalAlignment.Center, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.MiddleLeft)
            End If
            mCol.DefaultCellStyle.Alignment = a
        End Sub
    End Class

    ''' <summary>Cells(row, column) of the sheet.</summary>
    Public Class CellCollection
        Private ReadOnly mGrid As DataGridView

        Friend Sub New(grid As DataGridView)
            mGrid = grid
        End Sub

        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Cell
            Get
                Return New Cell(mGrid.Rows(row).Cells(column))
            End Get
        End Property
    End Class

    Public Class Cell
        Private ReadOnly mCell As DataGridViewCell

        Friend Sub New(cell As DataGridViewCell)
            mCell = cell
        End Sub

        Public Property Value As Object
            Get
                Return mCell.Value
            End Get
            Set(value As Object)
                mCell.Value = value
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return mCell.Style.ForeColor
            End Get
            Set(value As Color)
                mCell.Style.ForeColor = value
            End Set
        End Property
    End Class

    ''' <summary>Rows(row) of the sheet.</summary>
    Public Class RowCollection
        Private ReadOnly mGrid As DataGridView

        Friend Sub New(grid As DataGridView)
            mGrid = grid
        End Sub

        Default Public ReadOnly Property Item(row As Integer) As Row
            Get
                Return New Row(mGrid.Rows(row))
            End Get
        End Property
    End Class

    Public Class Row
        Private ReadOnly mRow As DataGridViewRow

        Friend Sub New(row As DataGridViewRow)
            mRow = row
        End Sub

        Public Property Height As Single
            Get
                Return mRow.Height
            End Get
            Set(value As Single)
                mRow.Height = Math.Max(CInt(value), mRow.MinimumHeight)
            End Set
        End Property
    End Class

    ''' <summary>The column header: one row whose cells hold the column labels.</summary>
    Public Class SheetColumnHeader
        Private ReadOnly mColumns As ColumnCollection

        Friend Sub New(columns As ColumnCollection)
            mColumns = columns
        End Sub

        Public ReadOnly Property Cells As HeaderCellCollection
            Get
                Return New HeaderCellCollection(mColumns)
            End Get
        End Property
    End Class

    Public Class HeaderCellCollection
        Private ReadOnly mColumns As ColumnCollection

        Friend Sub New(columns As ColumnCollection)
            mColumns = columns
        End Sub

        Public Function [Get](row As Integer, column As Integer) As HeaderCell
            ' The header has exactly one row here, unlike Spread, where the column header can hold
            ' several rows, so a row index above 0 can be valid there.
            If row <> 0 Then Throw New ArgumentOutOfRangeException(NameOf(row), "The column header has one row.")
            Return New HeaderCell(mColumns.Get(column))
        End Function
    End Class

    Public Class HeaderCell
        Private ReadOnly mColumn As Column

        Friend Sub New(column As Column)
            mColumn = column
        End Sub

        ''' <summary>The header text; the same as the column's Label.</summary>
        Public Property Value As Object
            Get
                Return mColumn.Label
            End Get
            Set(value As Object)
                mColumn.Label = If(value Is Nothing, "", value.ToString())
            End Set
        End Property
    End Class

    ''' <summary>The row header: shown (row numbers) when ColumnCount is above 0.</summary>
    Public Class SheetRowHeader
        Private ReadOnly mGrid As DataGridView

        Friend Sub New(grid As DataGridView)
            mGrid = grid
        End Sub

        Public Property ColumnCount As Integer
            Get
                Return If(mGrid.RowHeadersVisible, 1, 0)
            End Get
            Set(value As Integer)
                ' Any count above 0 reads back as 1, unlike Spread, where the row header can hold
                ' several columns and ColumnCount returns the number that was set.
                mGrid.RowHeadersVisible = value > 0
            End Set
        End Property

        Public ReadOnly Property Columns As RowHeaderColumns
            Get
                Return New RowHeaderColumns(mGrid)
            End Get
        End Property
    End Class

    Public Class RowHeaderColumns
        Private ReadOnly mGrid As DataGridView

        Friend Sub New(grid As DataGridView)
            mGrid = grid
        End Sub

        Public ReadOnly Property [Default] As RowHeaderColumn
            Get
                Return New RowHeaderColumn(mGrid)
            End Get
        End Property
    End Class

    Public Class RowHeaderColumn
        Private ReadOnly mGrid As DataGridView

        Friend Sub New(grid As DataGridView)
            mGrid = grid
        End Sub

        Public Property Resizable As Boolean
            Get
                Return mGrid.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.EnableResizing
            End Get
            Set(value As Boolean)
                mGrid.RowHeadersWidthSizeMode = If(value, DataGridViewRowHeadersWidthSizeMode.EnableResizing,
                                                   DataGridViewRowHeadersWidthSizeMode.DisableResizing)
            End Set
        End Property
    End Class

End Namespace

' Stands in for FarPoint Spread: a small working replacement built on DataGridView.
Namespace FarPoint.Win.Spread

    Public Enum CellHorizontalAlignment
        General
        Left
        Center
    End Enum

    Public Enum CellVerticalAlignment
        General
        Top
        Center
    End Enum

    ''' <summary>Normal selects one cell; RowMode selects the whole row.</summary>
    Public Enum OperationMode
        Normal
        RowMode
    End Enum

    Public Enum NonEmptyItemFlag
        Data
    End Enum

End Namespace

Namespace FarPoint.Win.Spread.Model

    Public Enum ReferenceStyle
        A1
        R1C1
    End Enum

End Namespace

Namespace FarPoint.Win.Spread.CellType

    ''' <summary>Plain text cell. Multiline keeps line breaks, WordWrap wraps at the column width.</summary>
    Public Class TextCellType
        Public Property Multiline As Boolean
        Public Property WordWrap As Boolean
    End Class

End Namespace

' Stands in for DevComponents.DotNetBar: a small working replacement built on the WinForms controls.
Namespace DevComponents.DotNetBar

    ''' <summary>A colour given either directly or as a part of the colour scheme; kept only.</summary>
    Public Class ColorSpec
        Public Property Color As Color = Color.Empty
        Public Property ColorSchemePart As eColorSchemePart
    End Class

    ''' <summary>Look of a panel (PanelEx.Style, TabControlPanel.Style); kept only, except Alignment for the panel text.</summary>
    Public Class ItemStyle
        Public Property Alignment As StringAlignment = StringAlignment.Near
        Public ReadOnly Property BackColor1 As New ColorSpec()
        Public ReadOnly Property BackColor2 As New ColorSpec()
        Public ReadOnly Property BorderColor As New ColorSpec()
        Public ReadOnly Property ForeColor As New ColorSpec()
        Public Property Border As eBorderType
        Public Property BorderSide As eBorderSide
        Public Property GradientAngle As Integer
    End Class

    ''' <summary>Background or border style of a control (LabelX.BackgroundStyle, TextBoxX.Border ...); kept only.</summary>
    Public Class ElementStyle
        Public Property [Class] As String = ""
        Public Property CornerType As eCornerType
    End Class

End Namespace

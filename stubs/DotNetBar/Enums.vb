' Stands in for DevComponents.DotNetBar: a small working replacement built on the WinForms controls.
Namespace DevComponents.DotNetBar

    ''' <summary>
    ''' Only three of the library's styles exist here; others will not compile.
    ''' </summary>
    Public Enum eDotNetBarStyle
        StyleManagerControlled
        Office2010
        VS2005
    End Enum

    Public Enum eButtonColor
        OrangeWithBackground
        Flat
        Magenta
    End Enum

    Public Enum eCornerType
        Square
    End Enum

    Public Enum eColorSchemePart
        PanelBackground
        PanelBackground2
        PanelBorder
        PanelText
        BarBackground
        BarBackground2
    End Enum

    Public Enum eBorderType
        SingleLine
    End Enum

    <Flags>
    Public Enum eBorderSide
        Left = 1
        Right = 2
        Bottom = 8
    End Enum

    Public Enum eDockSide
        Document
    End Enum

    Public Enum eTabLayoutType
        SingleLineFit
    End Enum

End Namespace

' Stands in for DevComponents.DotNetBar: a small working replacement built on the WinForms controls.
Namespace DevComponents.DotNetBar

    ''' <summary>A Panel that paints its Text (aligned by Style.Alignment); colour and border settings are kept only.</summary>
    Public Class PanelEx
        Inherits Panel

        Public ReadOnly Property Style As New ItemStyle()
        Public Property CanvasColor As Color = SystemColors.Control
        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public Property DisabledBackColor As Color = Color.Empty

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If String.IsNullOrEmpty(Text) Then Return
            Dim flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak
            Select Case Style.Alignment
                Case StringAlignment.Center : flags = flags Or TextFormatFlags.HorizontalCenter
                Case StringAlignment.Far : flags = flags Or TextFormatFlags.Right
            End Select
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, flags)
        End Sub
    End Class

    ''' <summary>A Button; colour table, style and symbol settings are kept only.</summary>
    Public Class ButtonX
        Inherits Button

        Public Property ColorTable As eButtonColor
        Public Property Style As eDotNetBarStyle
        Public Property Symbol As String = ""
        Public Property SymbolColor As Color = Color.Empty
        Public Property SymbolSize As Single
    End Class

    ''' <summary>A Label whose TextAlignment (Near, Center, Far) sets the horizontal text alignment, vertically centred.</summary>
    Public Class LabelX
        Inherits Label

        Private _textAlignment As StringAlignment = StringAlignment.Near

        Public ReadOnly Property BackgroundStyle As New ElementStyle()
        Public Property Symbol As String = ""
        Public Property SymbolSize As Single

        Public Sub New()
            TextAlign = ContentAlignment.MiddleLeft
        End Sub

        Public Property TextAlignment As StringAlignment
            Get
                Return _textAlignment
            End Get
            Set(value As StringAlignment)
                _textAlignment = value
                Select Case value
                    Case StringAlignment.Center : TextAlign = ContentAlignment.MiddleCenter
                    Case StringAlignment.Far : TextAlign = ContentAlignment.MiddleRight
                    Case Else : TextAlign = ContentAlignment.MiddleLeft
                End Select
            End Set
        End Property
    End Class

End Namespace

Namespace DevComponents.DotNetBar.Controls

    ''' <summary>A TextBox; Border is kept only. PreventEnterBeep swallows Enter in a single-line box.</summary>
    Public Class TextBoxX
        Inherits TextBox

        Public ReadOnly Property Border As New ElementStyle()
        Public Property PreventEnterBeep As Boolean

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If PreventEnterBeep AndAlso Not Multiline AndAlso e.KeyChar = ChrW(13) Then e.Handled = True
        End Sub
    End Class

    ''' <summary>A ComboBox that always draws normally (the designer's OwnerDrawFixed is kept, not applied), so items show their text.</summary>
    Public Class ComboBoxEx
        Inherits ComboBox

        Private _drawMode As DrawMode = DrawMode.Normal

        Public Property Style As eDotNetBarStyle

        Public Shadows Property DrawMode As DrawMode
            Get
                Return _drawMode
            End Get
            Set(value As DrawMode)
                _drawMode = value
            End Set
        End Property
    End Class

    ''' <summary>A CheckBox; TextColor is its ForeColor, BackgroundStyle and Style are kept only.</summary>
    Public Class CheckBoxX
        Inherits CheckBox

        Public ReadOnly Property BackgroundStyle As New ElementStyle()
        Public Property Style As eDotNetBarStyle

        Public Property TextColor As Color
            Get
                Return ForeColor
            End Get
            Set(value As Color)
                ForeColor = value
            End Set
        End Property
    End Class

End Namespace

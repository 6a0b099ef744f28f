' Stands in for DevComponents.DotNetBar: a small working replacement built on the WinForms controls.
Namespace DevComponents.DotNetBar

    ''' <summary>One tab of a TabControl; AttachedControl is the panel shown while it is selected.</summary>
    Public Class TabItem
        Inherits Component

        Private _text As String = ""
        Private _attached As Control

        Friend Owner As TabControl

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property Name As String = ""

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property

        Public Property AttachedControl As Control
            Get
                Return _attached
            End Get
            Set(value As Control)
                _attached = value
                If Owner IsNot Nothing Then Owner.ShowSelectedPanel()
            End Set
        End Property
    End Class

    ''' <summary>The tabs of a TabControl.</summary>
    Public Class TabsCollection
        Inherits System.Collections.ObjectModel.Collection(Of TabItem)

        Private ReadOnly _owner As TabControl

        Friend Sub New(owner As TabControl)
            _owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As TabItem)
            MyBase.InsertItem(index, item)
            item.Owner = _owner
            _owner.ShowSelectedPanel()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Owner = Nothing
            MyBase.RemoveItem(index)
            _owner.ShowSelectedPanel()
        End Sub
    End Class

    ''' <summary>The panel of one tab.</summary>
    Public Class TabControlPanel
        Inherits PanelEx

        Private _tabItem As TabItem

        Public Property TabItem As TabItem
            Get
                Return _tabItem
            End Get
            Set(value As TabItem)
                _tabItem = value
                If value IsNot Nothing AndAlso value.AttachedControl Is Nothing Then value.AttachedControl = Me
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A strip of tab headers across the top, painted here; clicking a header selects its tab.
    ''' The selected tab's AttachedControl is shown and the other tabs' panels are hidden.
    ''' The panels (Dock = Fill) fill the area below the strip.
    ''' </summary>
    Public Class TabControl
        Inherits Control
        Implements ISupportInitialize

        Private _selectedIndex As Integer
        Private _initializing As Boolean

        Public ReadOnly Property Tabs As TabsCollection
        ''' <summary>
        ''' CanReorderTabs and TabLayoutType are only stored in this stub. Tabs cannot be dragged
        ''' into a new order, and headers always sit in one row along the top. In DotNetBar, both
        ''' settings take effect.
        ''' </summary>
        Public Property CanReorderTabs As Boolean
        Public Property SelectedTabFont As Font
        Public Property TabLayoutType As eTabLayoutType

        Public Sub New()
            Tabs = New TabsCollection(Me)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        End Sub

        Public Property SelectedTabIndex As Integer
            Get
                Return _selectedIndex
            End Get
            Set(value As Integer)
                _selectedIndex = value
                ShowSelectedPanel()
            End Set
        End Property

        Private ReadOnly Property HeaderHeight As Integer
            Get
                Dim f As Font = If(SelectedTabFont, Font)
                Return Math.Max(Font.Height, f.Height) + 12
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim h As Integer = HeaderHeight
                Return New Rectangle(0, h, Math.Max(0, ClientSize.Width), Math.Max(0, ClientSize.Height - h))
            End Get
        End Property

        Friend Sub ShowSelectedPanel()
            If _initializing Then Return
            For i As Integer = 0 To Tabs.Count - 1
                Dim c As Control = Tabs(i).AttachedControl
                If c IsNot Nothing AndAlso i <> _selectedIndex Then c.Visible = False
            Next
            If _selectedIndex >= 0 AndAlso _selectedIndex < Tabs.Count Then
                Dim c As Control = Tabs(_selectedIndex).AttachedControl
                If c IsNot Nothing Then
                    c.Visible = True
                    c.BringToFront()
                End If
            End If
            Invalidate()
        End Sub

        Private Function HeaderBounds() As Rectangle()
            Dim result(Tabs.Count - 1) As Rectangle
            If Tabs.Count = 0 Then Return result
            Dim widths(Tabs.Count - 1) As Integer
            Dim total As Integer = 0
            For i As Integer = 0 To Tabs.Count - 1
                Dim f As Font = If(i = _selectedIndex AndAlso SelectedTabFont IsNot Nothing, SelectedTabFont, Font)
                widths(i) = TextRenderer.MeasureText(Tabs(i).Text, f).Width + 20
                total += widths(i)
            Next
            Dim x As Integer = 0
            Dim h As Integer = HeaderHeight
            For i As Integer = 0 To Tabs.Count - 1
                Dim w As Integer = If(total > ClientSize.Width AndAlso total > 0, CInt(Math.Floor(widths(i) * ClientSize.Width / total)), widths(i))
                result(i) = New Rectangle(x, 2, w, h - 2)
                x += w
            Next
            Return result
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim h As Integer = HeaderHeight
            e.Graphics.DrawLine(SystemPens.ControlDark, 0, h - 1, ClientSize.Width, h - 1)
            Dim bounds As Rectangle() = HeaderBounds()
            For i As Integer = 0 To bounds.Length - 1
                Dim r As Rectangle = bounds(i)
                Dim selected As Boolean = (i = _selectedIndex)
                e.Graphics.FillRectangle(If(selected, SystemBrushes.Window, SystemBrushes.Control), r)
                e.Graphics.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - If(selected, 0, 1))
                Dim f As Font = If(selected AndAlso SelectedTabFont IsNot Nothing, SelectedTabFont, Font)
                TextRenderer.DrawText(e.Graphics, Tabs(i).Text, f, r, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            Next
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim bounds As Rectangle() = HeaderBounds()
            For i As Integer = 0 To bounds.Length - 1
                If bounds(i).Contains(e.Location) Then
                    SelectedTabIndex = i
                    Exit For
                End If
            Next
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            PerformLayout()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            ShowSelectedPanel()
        End Sub
    End Class

End Namespace

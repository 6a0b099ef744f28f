' Stands in for DevComponents.DotNetBar: a small working replacement built on the WinForms controls.
Namespace DevComponents.DotNetBar

    ''' <summary>An item of a menu bar.</summary>
    Public Class BaseItem
        Inherits Component

        Public Property Name As String = ""
        Public Property Text As String = ""
        Public ReadOnly Property SubItems As New SubItemsCollection()

        Public Event Click As EventHandler

        Friend Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A menu entry; its Click event fires when the entry is chosen.</summary>
    Public Class ButtonItem
        Inherits BaseItem

        Public Property AutoExpandOnClick As Boolean
    End Class

    ''' <summary>The items of a bar or the sub-items of an item.</summary>
    Public Class SubItemsCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseItem)

        Public Sub AddRange(items As BaseItem())
            For Each item As BaseItem In items
                Add(item)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Holds menu items and is not shown itself. SetContextMenuEx(control, item) gives the control a
    ''' ContextMenuStrip holding the item's SubItems; choosing an entry raises that item's Click.
    ''' </summary>
    Public Class ContextMenuBar
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _menus As New Dictionary(Of Control, ContextMenuStrip)

        Public ReadOnly Property Items As New SubItemsCollection()
        Public Property AntiAlias As Boolean
        Public Property DockSide As eDockSide
        Public Property IsMaximized As Boolean
        Public Property Stretch As Boolean
        Public Property Style As eDotNetBarStyle

        Public Sub New()
            Visible = False
        End Sub

        Public Sub SetContextMenuEx(control As Control, item As BaseItem)
            If control Is Nothing Then Return
            Dim strip As ContextMenuStrip = Nothing
            If item Is Nothing Then
                If _menus.TryGetValue(control, strip) Then
                    If control.ContextMenuStrip Is strip Then control.ContextMenuStrip = Nothing
                    _menus.Remove(control)
                    strip.Dispose()
                End If
                Return
            End If
            If Not _menus.TryGetValue(control, strip) Then
                strip = New ContextMenuStrip()
                _menus(control) = strip
            End If
            strip.Font = Font
            While strip.Items.Count > 0
                strip.Items(0).Dispose()
            End While
            AddEntries(strip.Items, item.SubItems)
            control.ContextMenuStrip = strip
        End Sub

        Private Shared Sub AddEntries(target As ToolStripItemCollection, items As SubItemsCollection)
            For Each bi As BaseItem In items
                Dim entry As New ToolStripMenuItem(bi.Text) With {.Name = bi.Name}
                Dim source As BaseItem = bi
                AddHandler entry.Click, Sub(s, e) source.RaiseClick()
                AddEntries(entry.DropDownItems, bi.SubItems)
                target.Add(entry)
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each strip As ContextMenuStrip In _menus.Values
                    strip.Dispose()
                Next
                _menus.Clear()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace

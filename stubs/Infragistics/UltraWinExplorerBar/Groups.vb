' Stand-in replacement, written from TELLERA.NET's callers: the explorer bar's groups and items.
' They are components, so the designer's ComponentResourceManager.ApplyResources can set their Text
' by reflection; a change tells the owning bar to show it again.
Namespace Infragistics.Win.UltraWinExplorerBar

    Public Enum GroupStyle
        [Default]
        LargeImagesWithText
    End Enum

    ''' <summary>Settings of a group's items, or of one item: the appearances for large and small images.</summary>
    Public Class ItemSettings
        Private ReadOnly _large As New ItemAppearances
        Private ReadOnly _small As New ItemAppearances

        Public ReadOnly Property AppearancesLarge As ItemAppearances
            Get
                Return _large
            End Get
        End Property

        Public ReadOnly Property AppearancesSmall As ItemAppearances
            Get
                Return _small
            End Get
        End Property
    End Class

    ''' <summary>Holds the Appearance used for one image size.</summary>
    Public Class ItemAppearances
        Public Property Appearance As Appearance
    End Class

    Public Class UltraExplorerBarItem
        Inherits Component

        Private ReadOnly _settings As New ItemSettings
        Private _text As String = ""
        Private _checked As Boolean

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                Changed()
            End Set
        End Property

        ''' <summary>A checked item is shown highlighted.</summary>
        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                _checked = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property Settings As ItemSettings
            Get
                Return _settings
            End Get
        End Property

        ''' <summary>The group holding the item, Nothing before it is added to one.</summary>
        Public Property Group As UltraExplorerBarGroup
            Get
                Return _group
            End Get
            Friend Set(value As UltraExplorerBarGroup)
                _group = value
            End Set
        End Property
        Private _group As UltraExplorerBarGroup

        ''' <summary>Position of the item in its group, -1 outside a group.</summary>
        Public ReadOnly Property Index As Integer
            Get
                If _group Is Nothing Then Return -1
                Return _group.Items.IndexOf(Me)
            End Get
        End Property

        Private Sub Changed()
            If _group IsNot Nothing Then _group.Changed()
        End Sub
    End Class

    Public Class UltraExplorerBarGroup
        Inherits Component

        Private ReadOnly _items As UltraExplorerBarItemsCollection
        Private ReadOnly _itemSettings As New ItemSettings
        Private _text As String = ""
        Private _expanded As Boolean = True

        Public Sub New()
            _items = New UltraExplorerBarItemsCollection(Me)
        End Sub

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                Changed()
            End Set
        End Property

        ''' <summary>Whether the group's items are shown.</summary>
        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(value As Boolean)
                If _expanded = value Then Return
                _expanded = value
                If Bar IsNot Nothing Then Bar.ExpandedChanged(Me)
            End Set
        End Property

        Public ReadOnly Property Items As UltraExplorerBarItemsCollection
            Get
                Return _items
            End Get
        End Property

        ''' <summary>Defaults for the group's items.</summary>
        Public ReadOnly Property ItemSettings As ItemSettings
            Get
                Return _itemSettings
            End Get
        End Property

        Friend Property Bar As UltraExplorerBar

        Friend Sub Changed()
            If Bar IsNot Nothing Then Bar.StructureChanged()
        End Sub
    End Class

    Public Class UltraExplorerBarItemsCollection
        Implements IEnumerable(Of UltraExplorerBarItem)

        Private ReadOnly _group As UltraExplorerBarGroup
        Private ReadOnly _items As New List(Of UltraExplorerBarItem)

        Friend Sub New(group As UltraExplorerBarGroup)
            _group = group
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As UltraExplorerBarItem
            Get
                Return _items(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Sub AddRange(items As UltraExplorerBarItem())
            For Each item As UltraExplorerBarItem In items
                item.Group = _group
                _items.Add(item)
            Next
            _group.Changed()
        End Sub

        Friend Function IndexOf(item As UltraExplorerBarItem) As Integer
            Return _items.IndexOf(item)
        End Function

        Public Function GetEnumerator() As IEnumerator(Of UltraExplorerBarItem) Implements IEnumerable(Of UltraExplorerBarItem).GetEnumerator
            Return _items.GetEnumerator
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class UltraExplorerBarGroupsCollection
        Implements IEnumerable(Of UltraExplorerBarGroup)

        Private ReadOnly _bar As UltraExplorerBar
        Private ReadOnly _groups As New List(Of UltraExplorerBarGroup)

        Friend Sub New(bar As UltraExplorerBar)
            _bar = bar
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As UltraExplorerBarGroup
            Get
                Return _groups(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _groups.Count
            End Get
        End Property

        Public Sub AddRange(groups As UltraExplorerBarGroup())
            For Each group As UltraExplorerBarGroup In groups
                group.Bar = _bar
                _groups.Add(group)
            Next
            _bar.StructureChanged()
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of UltraExplorerBarGroup) Implements IEnumerable(Of UltraExplorerBarGroup).GetEnumerator
            Return _groups.GetEnumerator
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

End Namespace

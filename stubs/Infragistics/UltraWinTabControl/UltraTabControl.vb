' Stand-in replacement, written from TELLERA.NET's callers: the tab control of the template wizard,
' built on TabControl. A page's Tab.Visible takes the page out of its tab control or puts it back
' at its first place.
Namespace Infragistics.Win.UltraWinTabControl

    Public Class UltraTabControl
        Inherits TabControl

        ''' <summary>Every page ever added, in order, hidden ones included.</summary>
        Private ReadOnly _pages As New List(Of UltraTabPageControl)

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            Dim page As UltraTabPageControl = TryCast(e.Control, UltraTabPageControl)
            If page Is Nothing OrElse _pages.Contains(page) Then Return
            _pages.Add(page)
            page.Tab.Owner = Me
        End Sub

        Friend Sub ShowPage(page As UltraTabPageControl, visible As Boolean)
            If Not visible Then
                TabPages.Remove(page)
            ElseIf Not TabPages.Contains(page) Then
                Dim position As Integer = _pages.Take(_pages.IndexOf(page)).Count(Function(p) TabPages.Contains(p))
                TabPages.Insert(position, page)
                SelectedTab = page
            End If
        End Sub
    End Class

    ''' <summary>One page of an UltraTabControl.</summary>
    Public Class UltraTabPageControl
        Inherits TabPage

        Private ReadOnly _tab As UltraTab

        Public Sub New()
            _tab = New UltraTab(Me)
        End Sub

        ''' <summary>The page's tab.</summary>
        Public ReadOnly Property Tab As UltraTab
            Get
                Return _tab
            End Get
        End Property
    End Class

    ''' <summary>The tab of a page; hiding it removes the page from view.</summary>
    Public Class UltraTab
        Private ReadOnly _page As UltraTabPageControl
        Private _visible As Boolean = True

        Friend Sub New(page As UltraTabPageControl)
            _page = page
        End Sub

        Friend Property Owner As UltraTabControl

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If Owner IsNot Nothing Then Owner.ShowPage(_page, value)
            End Set
        End Property
    End Class

    ''' <summary>A panel for controls shown whichever page is selected; only declared by the callers.</summary>
    Public Class UltraTabSharedControlsPage
        Inherits Panel
    End Class

End Namespace

' Stand-in replacement, written from TELLERA.NET's callers: the explorer bar the main window is driven
' from, built on a scrolling Panel holding a flat button per group header and per item. In the
' default style a header click opens or closes its group; in the Listbar style it opens that group
' and closes the others.
Namespace Infragistics.Win.UltraWinExplorerBar

    Public Enum ScrollbarStyle
        [Default]
        Automatic
    End Enum

    Public Enum UltraExplorerBarViewStyle
        [Default]
        Office2000
    End Enum

    Public Enum UltraExplorerBarStyle
        [Default]
        Listbar
    End Enum

    Public Class ItemEventArgs
        Inherits EventArgs

        Private ReadOnly _item As UltraExplorerBarItem

        Public Sub New(item As UltraExplorerBarItem)
            _item = item
        End Sub

        Public ReadOnly Property Item As UltraExplorerBarItem
            Get
                Return _item
            End Get
        End Property
    End Class

    Public Class GroupEventArgs
        Inherits EventArgs

        Private ReadOnly _group As UltraExplorerBarGroup

        Public Sub New(group As UltraExplorerBarGroup)
            _group = group
        End Sub

        Public ReadOnly Property Group As UltraExplorerBarGroup
            Get
                Return _group
            End Get
        End Property
    End Class

    ''' <summary>Settings shared by all groups: Style LargeImagesWithText puts item images above their text.</summary>
    Public Class GroupSettings
        Public Property Style As GroupStyle
    End Class

    Public Class UltraExplorerBar
        Inherits Panel
        Implements ISupportInitialize

        Private Const HeaderHeight As Integer = 26
        Private Const GroupGap As Integer = 4

        Private ReadOnly _groups As UltraExplorerBarGroupsCollection
        Private ReadOnly _groupSettings As New GroupSettings
        Private ReadOnly _headers As New Dictionary(Of UltraExplorerBarGroup, Button)
        Private ReadOnly _itemButtons As New Dictionary(Of UltraExplorerBarGroup, List(Of Button))
        Private _initializing As Boolean
        Private _borderStyle As UIElementBorderStyle
        Private _style As UltraExplorerBarStyle
        Private _scrollbars As ScrollbarStyle

        Public Event ItemClick As EventHandler(Of ItemEventArgs)
        Public Event GroupClick As EventHandler(Of GroupEventArgs)

        Public Sub New()
            _groups = New UltraExplorerBarGroupsCollection(Me)
            BackColor = SystemColors.Window
        End Sub

        Public ReadOnly Property Groups As UltraExplorerBarGroupsCollection
            Get
                Return _groups
            End Get
        End Property

        Public ReadOnly Property GroupSettings As GroupSettings
            Get
                Return _groupSettings
            End Get
        End Property

        ''' <summary>Images an Appearance.Image index refers to.</summary>
        Public Property ImageListLarge As ImageList

        ''' <summary>Kept only: the bar always has the look set by its colours.</summary>
        Public Property ViewStyle As UltraExplorerBarViewStyle

        ''' <summary>Kept only.</summary>
        Public Property UseAppStyling As Boolean = True

        ''' <summary>Automatic shows a scroll bar when the groups do not fit.</summary>
        Public Property Scrollbars As ScrollbarStyle
            Get
                Return _scrollbars
            End Get
            Set(value As ScrollbarStyle)
                _scrollbars = value
                AutoScroll = value = ScrollbarStyle.Automatic
            End Set
        End Property

        ''' <summary>Listbar keeps one group open at a time.</summary>
        Public Property Style As UltraExplorerBarStyle
            Get
                Return _style
            End Get
            Set(value As UltraExplorerBarStyle)
                _style = value
                StructureChanged()
            End Set
        End Property

        ''' <summary>Solid or Dotted draw a single-line border (dots are drawn solid).</summary>
        Public Shadows Property BorderStyle As UIElementBorderStyle
            Get
                Return _borderStyle
            End Get
            Set(value As UIElementBorderStyle)
                _borderStyle = value
                MyBase.BorderStyle = If(value = UIElementBorderStyle.Solid OrElse value = UIElementBorderStyle.Dotted,
                                        System.Windows.Forms.BorderStyle.FixedSingle, System.Windows.Forms.BorderStyle.None)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            StructureChanged()
        End Sub

        ''' <summary>Builds the buttons again after groups, items or texts changed.</summary>
        Friend Sub StructureChanged()
            If _initializing Then Return
            SuspendLayout()
            For Each button As Button In Controls.OfType(Of Button).ToList
                Controls.Remove(button)
                button.Dispose()
            Next
            _headers.Clear()
            _itemButtons.Clear()
            If _style = UltraExplorerBarStyle.Listbar AndAlso _groups.Count > 0 Then
                Dim open As UltraExplorerBarGroup = If(_groups.FirstOrDefault(Function(g) g.Expanded), _groups(0))
                open.Expanded = True
                ExpandedChanged(open)
            End If
            For Each group As UltraExplorerBarGroup In _groups
                Dim header As New Button With {.Text = group.Text, .FlatStyle = FlatStyle.Flat, .BackColor = SystemColors.Control, .ForeColor = SystemColors.ControlText,
                    .Font = New Font(Font, FontStyle.Bold), .TextAlign = ContentAlignment.MiddleLeft, .Tag = group}
                header.FlatAppearance.BorderColor = SystemColors.ControlDark
                AddHandler header.Click, AddressOf HeaderClicked
                Controls.Add(header)
                _headers(group) = header
                Dim buttons As New List(Of Button)
                For Each item As UltraExplorerBarItem In group.Items
                    Dim button As Button = MakeItemButton(group, item)
                    Controls.Add(button)
                    buttons.Add(button)
                Next
                _itemButtons(group) = buttons
            Next
            ResumeLayout(False)
            ArrangeButtons()
        End Sub

        Private Function MakeItemButton(group As UltraExplorerBarGroup, item As UltraExplorerBarItem) As Button
            Dim large As Boolean = _groupSettings.Style = GroupStyle.LargeImagesWithText
            Dim appearance As Appearance = PickAppearance(item, group, large)
            Dim button As New Button With {.Text = item.Text, .FlatStyle = FlatStyle.Flat, .Tag = item, .ForeColor = SystemColors.ControlText,
                .BackColor = If(item.Checked, SystemColors.GradientInactiveCaption, BackColor)}
            button.FlatAppearance.BorderSize = 0
            If appearance IsNot Nothing Then
                button.Image = appearance.GetImage(ImageListLarge)
                button.Font = appearance.FontData.ApplyTo(Font)
                If Not appearance.ForeColor.IsEmpty Then button.ForeColor = appearance.ForeColor
            End If
            Dim imageHeight As Integer = If(button.Image Is Nothing, 0, button.Image.Height)
            If large Then
                button.TextImageRelation = TextImageRelation.ImageAboveText
                button.Height = imageHeight + button.Font.Height + 12
            Else
                button.TextImageRelation = TextImageRelation.ImageBeforeText
                button.TextAlign = ContentAlignment.MiddleLeft
                button.ImageAlign = ContentAlignment.MiddleLeft
                button.Height = Math.Max(imageHeight, button.Font.Height) + 8
            End If
            AddHandler button.Click, AddressOf ItemClicked
            Return button
        End Function

        ''' <summary>The item's own appearance for the size, else its group's, else the other size's.</summary>
        Private Shared Function PickAppearance(item As UltraExplorerBarItem, group As UltraExplorerBarGroup, large As Boolean) As Appearance
            Dim candidates As Appearance() = If(large,
                {item.Settings.AppearancesLarge.Appearance, group.ItemSettings.AppearancesLarge.Appearance,
                 item.Settings.AppearancesSmall.Appearance, group.ItemSettings.AppearancesSmall.Appearance},
                {item.Settings.AppearancesSmall.Appearance, group.ItemSettings.AppearancesSmall.Appearance,
                 item.Settings.AppearancesLarge.Appearance, group.ItemSettings.AppearancesLarge.Appearance})
            Return candidates.FirstOrDefault(Function(a) a IsNot Nothing)
        End Function

        ''' <summary>Stacks the headers, each followed by its items when the group is expanded.</summary>
        Private Sub ArrangeButtons()
            If _initializing Then Return
            Dim width As Integer = ClientSize.Width
            Dim y As Integer = AutoScrollPosition.Y
            For Each group As UltraExplorerBarGroup In _groups
                If Not _headers.ContainsKey(group) Then Continue For
                _headers(group).SetBounds(0, y, width, HeaderHeight)
                y += HeaderHeight
                For Each button As Button In _itemButtons(group)
                    button.Visible = group.Expanded
                    If group.Expanded Then
                        button.SetBounds(0, y, width, button.Height)
                        y += button.Height
                    End If
                Next
                If _style <> UltraExplorerBarStyle.Listbar Then y += GroupGap
            Next
        End Sub

        Friend Sub ExpandedChanged(group As UltraExplorerBarGroup)
            If _style = UltraExplorerBarStyle.Listbar AndAlso group.Expanded Then
                For Each other As UltraExplorerBarGroup In _groups
                    If other IsNot group Then other.Expanded = False
                Next
            End If
            ArrangeButtons()
        End Sub

        Private Sub HeaderClicked(sender As Object, e As EventArgs)
            Dim group As UltraExplorerBarGroup = DirectCast(DirectCast(sender, Button).Tag, UltraExplorerBarGroup)
            If _style = UltraExplorerBarStyle.Listbar Then
                group.Expanded = True
                ExpandedChanged(group)
            Else
                group.Expanded = Not group.Expanded
            End If
            RaiseEvent GroupClick(Me, New GroupEventArgs(group))
        End Sub

        Private Sub ItemClicked(sender As Object, e As EventArgs)
            RaiseEvent ItemClick(Me, New ItemEventArgs(DirectCast(DirectCast(sender, Button).Tag, UltraExplorerBarItem)))
        End Sub

        Protected Overrides Sub OnResize(eventargs As EventArgs)
            MyBase.OnResize(eventargs)
            ArrangeButtons()
        End Sub
    End Class

End Namespace

' Stand-in for the Infragistics UltraWinExplorerBar (collapsible groups of clickable items), built on WinForms.
Imports System.ComponentModel
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinExplorerBar
    Public Enum GroupStyle
        [Default]
    End Enum

    Public Enum ItemStyle
        [Default]
    End Enum

    Public Enum UltraExplorerBarStyle
        [Default]
    End Enum

    Public Enum UltraExplorerBarViewStyle
        [Default]
    End Enum

    Public Class GroupEventArgs
        Inherits EventArgs
        Private ReadOnly _group As UltraExplorerBarGroup
        Friend Sub New(ByVal group As UltraExplorerBarGroup)
            _group = group
        End Sub
        Public ReadOnly Property Group As UltraExplorerBarGroup
            Get
                Return _group
            End Get
        End Property
    End Class

    Public Class ItemEventArgs
        Inherits EventArgs
        Private ReadOnly _item As UltraExplorerBarItem
        Friend Sub New(ByVal item As UltraExplorerBarItem)
            _item = item
        End Sub
        Public ReadOnly Property Item As UltraExplorerBarItem
            Get
                Return _item
            End Get
        End Property
    End Class

    Public Class GroupAppearances
        Public Property HeaderAppearance As Appearance = New Appearance
    End Class

    Public Class ItemAppearances
        Public Property Appearance As Appearance
    End Class

    Public Class GroupSettings
        Public ReadOnly Property AppearancesSmall As New GroupAppearances
        Public Property HeaderButtonStyle As UIElementButtonStyle
        Public Property NavigationPaneCollapsedGroupAreaText As String
        Public Property ShowExpansionIndicator As DefaultableBoolean
        Public Property Style As GroupStyle
    End Class

    Public Class ItemSettings
        Public ReadOnly Property AppearancesSmall As New ItemAppearances
        Public Property ReserveImageSpace As DefaultableBoolean
        Public Property Style As ItemStyle
    End Class

    Public Class UltraExplorerBarItem
        Inherits Infragistics.Shared.KeyedSubObjectBase
        Friend ReadOnly Link As New LinkLabel

        Public Property Checked As Boolean
        Public ReadOnly Property Settings As New ItemSettings
        Public Property Text As String
            Get
                Return Link.Text
            End Get
            Set(ByVal value As String)
                Link.Text = value
            End Set
        End Property
    End Class

    Public Class ItemsCollection
        Private ReadOnly _group As UltraExplorerBarGroup
        Friend ReadOnly Items As New List(Of UltraExplorerBarItem)

        Friend Sub New(ByVal group As UltraExplorerBarGroup)
            _group = group
        End Sub

        Public Sub AddRange(ByVal items As UltraExplorerBarItem())
            Me.Items.AddRange(items)
            If _group.Bar IsNot Nothing Then _group.Bar.Attach(_group)
        End Sub

        Default Public ReadOnly Property Item(ByVal key As String) As UltraExplorerBarItem
            Get
                Dim it As UltraExplorerBarItem = FindKey(Items, key)
                If it Is Nothing Then Throw New ArgumentException("Key not found: " & key, "key")
                Return it
            End Get
        End Property
    End Class

    Public Class UltraExplorerBarGroup
        Inherits Infragistics.Shared.KeyedSubObjectBase
        Friend Bar As UltraExplorerBar
        Friend ReadOnly Header As New Label
        Private ReadOnly _items As ItemsCollection
        Private _expanded As Boolean = True

        Public Sub New()
            _items = New ItemsCollection(Me)
            Header.Font = New Font(Header.Font, FontStyle.Bold)
            Header.BackColor = SystemColors.ActiveCaption
            Header.ForeColor = SystemColors.ActiveCaptionText
            Header.TextAlign = ContentAlignment.MiddleLeft
        End Sub

        Public ReadOnly Property Items As ItemsCollection
            Get
                Return _items
            End Get
        End Property
        Public ReadOnly Property ItemSettings As New ItemSettings
        Public ReadOnly Property Settings As New GroupSettings

        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(ByVal value As Boolean)
                _expanded = value
                If Bar IsNot Nothing Then Bar.PerformLayout()
            End Set
        End Property

        Public Property Text As String
            Get
                Return Header.Text
            End Get
            Set(ByVal value As String)
                Header.Text = value
            End Set
        End Property
    End Class

    Public Class GroupsCollection
        Private ReadOnly _bar As UltraExplorerBar
        Friend ReadOnly Items As New List(Of UltraExplorerBarGroup)

        Friend Sub New(ByVal bar As UltraExplorerBar)
            _bar = bar
        End Sub

        Public Sub AddRange(ByVal groups As UltraExplorerBarGroup())
            For Each g As UltraExplorerBarGroup In groups
                Items.Add(g)
                g.Bar = _bar
                _bar.Attach(g)
            Next
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraExplorerBarGroup
            Get
                Return Items(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal key As String) As UltraExplorerBarGroup
            Get
                Dim g As UltraExplorerBarGroup = FindKey(Items, key)
                If g Is Nothing Then Throw New ArgumentException("Key not found: " & key, "key")
                Return g
            End Get
        End Property
    End Class

    ' Group headers toggle their group (raising GroupExpanded/GroupCollapsed); items are links raising ItemClick.
    Public Class UltraExplorerBar
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly _groups As GroupsCollection

        Public Event ItemClick(ByVal sender As Object, ByVal e As ItemEventArgs)
        Public Event GroupExpanded(ByVal sender As Object, ByVal e As GroupEventArgs)
        Public Event GroupCollapsed(ByVal sender As Object, ByVal e As GroupEventArgs)

        Public Sub New()
            _groups = New GroupsCollection(Me)
            AutoScroll = True
            BackColor = SystemColors.Window
        End Sub

        Public ReadOnly Property Groups As GroupsCollection
            Get
                Return _groups
            End Get
        End Property
        ''' <summary>
        ''' GroupSettings, ShowDefaultContextMenu, Style and ViewStyle are stored but never read, so
        ''' none of them changes how the bar looks or behaves, unlike Infragistics.
        ''' </summary>
        Public ReadOnly Property GroupSettings As New GroupSettings
        Public Property ShowDefaultContextMenu As Boolean
        Public Property Style As UltraExplorerBarStyle
        Public Property ViewStyle As UltraExplorerBarViewStyle

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            PerformLayout()
        End Sub

        Friend Sub Attach(ByVal g As UltraExplorerBarGroup)
            If g.Header.Parent Is Nothing Then
                Controls.Add(g.Header)
                ' Only a header click expands or collapses a group, and no cancelable
                ' GroupExpanding or GroupCollapsing event comes first as it does in Infragistics.
                AddHandler g.Header.Click, Sub()
                                               g.Expanded = Not g.Expanded
                                               If g.Expanded Then
                                                   RaiseEvent GroupExpanded(Me, New GroupEventArgs(g))
                                               Else
                                                   RaiseEvent GroupCollapsed(Me, New GroupEventArgs(g))
                                               End If
                                           End Sub
            End If
            For Each it As UltraExplorerBarItem In g.Items.Items
                If it.Link.Parent IsNot Nothing Then Continue For
                Dim img As Image = If(ImageOf(it.Settings.AppearancesSmall.Appearance), ImageOf(g.ItemSettings.AppearancesSmall.Appearance))
                If img IsNot Nothing Then
                    it.Link.Image = img
                    it.Link.ImageAlign = ContentAlignment.MiddleLeft
                    it.Link.Padding = New Padding(img.Width + 2, 0, 0, 0)
                End If
                it.Link.TextAlign = ContentAlignment.MiddleLeft
                Controls.Add(it.Link)
                Dim item As UltraExplorerBarItem = it
                AddHandler it.Link.Click, Sub() RaiseEvent ItemClick(Me, New ItemEventArgs(item))
            Next
            PerformLayout()
        End Sub

        ''' <summary>
        ''' Layout is fixed: 24-pixel headers, 26 pixels per header, 22-pixel item links indented 10
        ''' pixels and 6 pixels between groups; header appearances are never applied.
        ''' </summary>
        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            Dim y As Integer = AutoScrollPosition.Y
            Dim w As Integer = ClientSize.Width
            For Each g As UltraExplorerBarGroup In _groups.Items
                g.Header.SetBounds(0, y, w, 24)
                y += 26
                For Each it As UltraExplorerBarItem In g.Items.Items
                    it.Link.Visible = g.Expanded
                    If g.Expanded Then
                        it.Link.SetBounds(10, y, Math.Max(0, w - 12), 22)
                        y += 22
                    End If
                Next
                y += 6
            Next
        End Sub
    End Class
End Namespace

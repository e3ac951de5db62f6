' Stand-in for the Infragistics UltraWinTabControl (tabs found by key, one page shown at a time), built on WinForms.
Imports System.ComponentModel
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinTabs
    ''' <summary>
    ''' Imitates a tab control with WinForms parts: each tab's header is a ToolStripButton on one
    ''' strip, and adding tabs through the collection registers them with the owning control.
    ''' Selecting a tab, by clicking its header or by setting SelectedTab, checks that header, shows
    ''' only that tab's page, moves the shared controls onto that page and lays the pages out again.
    ''' The first tab added becomes selected without raising SelectedTabChanged.
    ''' </summary>
    Public Enum TabLayoutStyle
        [Default]
        SingleRowFixed
        SingleRowSizeToFit
    End Enum

    Public Enum TabOrientation
        [Default]
        TopLeft
        LeftTop
    End Enum

    Public Enum TextOrientation
        [Default]
    End Enum
End Namespace

Namespace Infragistics.Win.UltraWinTabControl
    Public Enum UltraTabControlStyle
        [Default]
        Excel
        WindowsXPTaskbar
    End Enum

    Public Enum ViewStyle
        [Default]
        Office2003
        Office2007
    End Enum

    Public Class SelectedTabChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class UltraTabPageControl
        Inherits Panel
    End Class

    Public Class UltraTabSharedControlsPage
        Inherits Panel
    End Class

    Public Class UltraTab
        Inherits Infragistics.Shared.KeyedSubObjectBase
        Friend Owner As UltraTabControl
        Friend ReadOnly Header As New ToolStripButton
        Private _page As UltraTabPageControl

        Public Property Appearance As Appearance
        Public Property ClientAreaAppearance As Appearance

        Public Property Text As String
            Get
                Return Header.Text
            End Get
            Set(ByVal value As String)
                Header.Text = value
            End Set
        End Property

        Public Property TabPage As UltraTabPageControl
            Get
                Return _page
            End Get
            Set(ByVal value As UltraTabPageControl)
                _page = value
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return Owner IsNot Nothing AndAlso Owner.SelectedTab Is Me
            End Get
            Set(ByVal value As Boolean)
                If value AndAlso Owner IsNot Nothing Then Owner.SelectedTab = Me
            End Set
        End Property
    End Class

    Public Class UltraTabsCollection
        Private ReadOnly _owner As UltraTabControl
        Friend ReadOnly Items As New List(Of UltraTab)

        Friend Sub New(ByVal owner As UltraTabControl)
            _owner = owner
        End Sub

        Public Sub AddRange(ByVal tabs As UltraTab())
            For Each t As UltraTab In tabs
                Items.Add(t)
                _owner.AddTab(t)
            Next
        End Sub

        Default Public ReadOnly Property Item(ByVal key As String) As UltraTab
            Get
                Dim t As UltraTab = FindKey(Items, key)
                If t Is Nothing Then Throw New ArgumentException("Key not found: " & key, "key")
                Return t
            End Get
        End Property
    End Class

    Public Class SharedControlsCollection
        Friend ReadOnly Items As New List(Of Control)
        Public Sub AddRange(ByVal controls As Control())
            Items.AddRange(controls)
        End Sub
    End Class

    ' Tab headers are buttons on a strip at the top (or left); the selected tab's page fills the rest and
    ' receives the shared controls.
    Public Class UltraTabControl
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly _strip As New ToolStrip
        Private ReadOnly _tabs As UltraTabsCollection
        Private _selected As UltraTab
        Private _orientation As Infragistics.Win.UltraWinTabs.TabOrientation

        Public Event SelectedTabChanged(ByVal sender As Object, ByVal e As SelectedTabChangedEventArgs)

        Public Sub New()
            _tabs = New UltraTabsCollection(Me)
            _strip.GripStyle = ToolStripGripStyle.Hidden
            _strip.Dock = DockStyle.Top
            Controls.Add(_strip)
        End Sub

        ''' <summary>
        ''' The appearance, style, view style, hot tracking, theme and draw filter settings are only
        ''' stored in this stub and change nothing on screen, whereas the library control draws its
        ''' tabs with them.
        ''' </summary>
        Public ReadOnly Property ActiveTabAppearance As New Appearance
        Public Property Appearance As Appearance
        Public Property BackColorInternal As Color
        Public Property DrawFilter As IUIElementDrawFilter
        Public ReadOnly Property HotTrackAppearance As New Appearance
        Public Property ImageSize As Size
        Public ReadOnly Property SharedControls As New SharedControlsCollection
        Public Property SharedControlsPage As UltraTabSharedControlsPage
        Public Property Style As UltraTabControlStyle
        Public ReadOnly Property TabHeaderAreaAppearance As New Appearance
        Public Property TabLayoutStyle As Infragistics.Win.UltraWinTabs.TabLayoutStyle
        Public Property TextOrientation As Infragistics.Win.UltraWinTabs.TextOrientation
        Public Property UseHotTracking As DefaultableBoolean
        Public Property UseOsThemes As DefaultableBoolean
        Public Property ViewStyle As ViewStyle

        ' Left-side tabs: the headers in a column, the pages right of it (the designers place them at 120, 2).
        Public Property TabOrientation As Infragistics.Win.UltraWinTabs.TabOrientation
            Get
                Return _orientation
            End Get
            Set(ByVal value As Infragistics.Win.UltraWinTabs.TabOrientation)
                _orientation = value
                Dim left As Boolean = value = Infragistics.Win.UltraWinTabs.TabOrientation.LeftTop
                _strip.LayoutStyle = If(left, ToolStripLayoutStyle.VerticalStackWithOverflow, ToolStripLayoutStyle.HorizontalStackWithOverflow)
                _strip.AutoSize = Not left
                _strip.Width = 118
                _strip.Dock = If(left, DockStyle.Left, DockStyle.Top)
            End Set
        End Property

        Public ReadOnly Property Tabs As UltraTabsCollection
            Get
                Return _tabs
            End Get
        End Property

        Public Property SelectedTab As UltraTab
            Get
                Return _selected
            End Get
            Set(ByVal value As UltraTab)
                If value Is _selected OrElse value Is Nothing Then Return
                ShowTab(value)
                RaiseEvent SelectedTabChanged(Me, New SelectedTabChangedEventArgs)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _selected IsNot Nothing Then ShowTab(_selected)
        End Sub

        Friend Sub AddTab(ByVal t As UltraTab)
            t.Owner = Me
            AddHandler t.Header.Click, Sub() SelectedTab = t
            _strip.Items.Add(t.Header)
            If _selected Is Nothing Then
                ShowTab(t)
            ElseIf t.TabPage IsNot Nothing Then
                t.TabPage.Visible = False
            End If
        End Sub

        Private Sub ShowTab(ByVal t As UltraTab)
            _selected = t
            For Each other As UltraTab In _tabs.Items
                other.Header.Checked = other Is t
                If other.TabPage IsNot Nothing Then other.TabPage.Visible = other Is t
            Next
            If t.TabPage IsNot Nothing Then
                For Each c As Control In SharedControls.Items
                    t.TabPage.Controls.Add(c)
                    c.SendToBack()
                Next
            End If
            PerformLayout()
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If TypeOf e.Control Is UltraTabSharedControlsPage Then e.Control.Visible = False
        End Sub

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            Dim page As Rectangle = Rectangle.FromLTRB(0, _strip.Bottom, ClientSize.Width, ClientSize.Height)
            If _strip.Dock = DockStyle.Left Then page = Rectangle.FromLTRB(_strip.Right + 2, 2, ClientSize.Width - 2, ClientSize.Height - 2)
            For Each c As Control In Controls
                If TypeOf c Is UltraTabPageControl Then c.SetBounds(page.X, page.Y, Math.Max(0, page.Width), Math.Max(0, page.Height))
            Next
        End Sub
    End Class
End Namespace

' Stand-in for the Infragistics UltraWinToolbars manager and tools, building MenuStrip/ToolStrip/ContextMenuStrip.
Imports System.ComponentModel
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinToolbars

    Public Enum DockedPosition
        Top
        Bottom
        Left
        Right
    End Enum

    Public Enum MenuAnimationStyle
        [Default]
    End Enum

    Public Enum RuntimeCustomizationOptions
        [Default]
        None
    End Enum

    Public Enum ToolDisplayStyle
        [Default]
        ImageAndText
        TextOnlyAlways
    End Enum

    Public Enum ToolbarStyle
        [Default]
        Office2003
        Office2007
    End Enum

    Public Class ToolClickEventArgs
        Inherits EventArgs
        Private ReadOnly _tool As ToolBase
        Friend Sub New(ByVal tool As ToolBase)
            _tool = tool
        End Sub
        Public ReadOnly Property Tool As ToolBase
            Get
                Return _tool
            End Get
        End Property
    End Class

    Public Class AppearancesSmall
        Public Property Appearance As Appearance
    End Class

    Public Class AppearancesLarge
        Public Property Appearance As Appearance
    End Class

    ' Properties shared by every instance of one key; each change is shown on all their menu/toolbar items.
    Public Class SharedProps
        Friend ReadOnly Views As New List(Of ToolStripItem)
        Private _caption As String = ""
        Private _enabled As Boolean = True
        Private _toolTip As String = ""
        Friend CheckedValue As Boolean
        Friend TextValue As String = ""
        Friend Changed As Action

        Public ReadOnly Property AppearancesLarge As New AppearancesLarge
        Public ReadOnly Property AppearancesSmall As New AppearancesSmall
        Public Property Category As String
        Public Property DisplayStyle As ToolDisplayStyle
        Public Property MaxWidth As Integer
        Public Property MinWidth As Integer
        Public Property Shortcut As Shortcut
        Public Property ShowInCustomizer As Boolean
        Public Property Width As Integer

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(ByVal value As String)
                _caption = If(value, "")
                Sync()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(ByVal value As Boolean)
                _enabled = value
                Sync()
            End Set
        End Property

        Public Property ToolTipText As String
            Get
                Return _toolTip
            End Get
            Set(ByVal value As String)
                _toolTip = If(value, "")
                Sync()
            End Set
        End Property

        Friend Sub Sync()
            For Each item As ToolStripItem In Views
                item.Enabled = _enabled
                item.ToolTipText = _toolTip
                If TypeOf item Is ToolStripTextBox Then
                    If item.Text <> TextValue Then item.Text = TextValue
                    Continue For
                End If
                item.Text = _caption
                Dim img As Image = If(ImageOf(AppearancesSmall.Appearance), ImageOf(AppearancesLarge.Appearance))
                item.Image = img
                item.DisplayStyle = If(img Is Nothing OrElse DisplayStyle = ToolDisplayStyle.TextOnlyAlways, ToolStripItemDisplayStyle.Text, ToolStripItemDisplayStyle.ImageAndText)
                If TypeOf item Is ToolStripButton Then CType(item, ToolStripButton).Checked = CheckedValue
                If TypeOf item Is ToolStripMenuItem Then CType(item, ToolStripMenuItem).Checked = CheckedValue
            Next
        End Sub
    End Class

    Public Class ToolInstanceProps
        Public Property IsFirstInGroup As Boolean
        Public Property Width As Integer
    End Class

    Public MustInherit Class ToolBase
        Inherits Infragistics.Shared.KeyedSubObjectBase
        Friend State As New SharedProps

        Protected Sub New(ByVal key As String)
            Me.Key = key
        End Sub

        Public ReadOnly Property SharedProps As SharedProps
            Get
                Return State
            End Get
        End Property

        Public ReadOnly Property InstanceProps As New ToolInstanceProps
    End Class

    Public Class ButtonTool
        Inherits ToolBase
        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub
    End Class

    Public Class StateButtonTool
        Inherits ToolBase
        ''' <summary>
        ''' optionSetKey is ignored here, so state buttons that share an option set toggle
        ''' independently, whereas in Infragistics the tools of one option set act as a group in
        ''' which checking one unchecks the others.
        ''' </summary>
        Public Sub New(ByVal key As String, ByVal optionSetKey As String)
            MyBase.New(key)
        End Sub
        Public Property Checked As Boolean
            Get
                Return State.CheckedValue
            End Get
            Set(ByVal value As Boolean)
                If value = State.CheckedValue Then Return
                State.CheckedValue = value
                State.Sync()
                If State.Changed IsNot Nothing Then State.Changed()
            End Set
        End Property
    End Class

    Public Class TextBoxTool
        Inherits ToolBase
        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub
        Public Property MaxLength As Integer = 32767
        Public Property Text As String
            Get
                Return State.TextValue
            End Get
            Set(ByVal value As String)
                State.TextValue = If(value, "")
                State.Sync()
            End Set
        End Property
    End Class

    Public Class PopupMenuTool
        Inherits ToolBase
        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub
        Public ReadOnly Property Tools As New ToolsCollection
    End Class

    Public Class ToolsCollection
        Friend ReadOnly Items As New List(Of ToolBase)
        Public Sub AddRange(ByVal tools As ToolBase())
            Items.AddRange(tools)
        End Sub
    End Class

    Public Class RootToolsCollection
        Friend ReadOnly Items As New List(Of ToolBase)
        Public Sub AddRange(ByVal tools As ToolBase())
            Items.AddRange(tools)
        End Sub
        Default Public ReadOnly Property Item(ByVal key As String) As ToolBase
            Get
                Dim t As ToolBase = FindKey(Items, key)
                If t Is Nothing Then Throw New ArgumentException("Key not found: " & key, "key")
                Return t
            End Get
        End Property
    End Class

    Public Class ToolbarSettings
        Public Property AllowCustomize As DefaultableBoolean
        Public Property AllowDockBottom As DefaultableBoolean
        Public Property AllowDockLeft As DefaultableBoolean
        Public Property AllowDockRight As DefaultableBoolean
        Public Property AllowDockTop As DefaultableBoolean
        Public Property AllowFloating As DefaultableBoolean
        Public Property AllowHiding As DefaultableBoolean
        Public Property BorderStyleDocked As UIElementBorderStyle
        Public Property CaptionPlacement As TextPlacement
        Public Property FillEntireRow As DefaultableBoolean
        Public Property ToolDisplayStyle As ToolDisplayStyle
        Public Property ToolSpacing As Integer
    End Class

    Public Class MenuSettings
        Public Property ToolDisplayStyle As ToolDisplayStyle
    End Class

    Public Class UltraToolbar
        Inherits Infragistics.Shared.KeyedSubObjectBase
        Public Sub New(ByVal key As String)
            Me.Key = key
        End Sub
        ''' <summary>
        ''' These positions and the toolbar Settings are only stored: EndInit stacks every toolbar
        ''' at the top by collection order alone, whereas Infragistics places docked and floating
        ''' toolbars by them.
        ''' </summary>
        Public Property DockedColumn As Integer
        Public Property DockedRow As Integer
        Public Property FloatingLocation As Point
        Public Property FloatingSize As Size
        Public Property IsMainMenuBar As Boolean
        Public ReadOnly Property NonInheritedTools As New ToolsCollection
        Public ReadOnly Property Settings As New ToolbarSettings
        Public Property Text As String
    End Class

    Public Class ToolbarsCollection
        Friend ReadOnly Items As New List(Of UltraToolbar)
        Public Sub AddRange(ByVal toolbars As UltraToolbar())
            Items.AddRange(toolbars)
        End Sub
    End Class

    Public Class RibbonTab
        Inherits Infragistics.Shared.KeyedSubObjectBase
        Public Sub New(ByVal key As String)
            Me.Key = key
        End Sub
    End Class

    Public Class RibbonTabsCollection
        Private ReadOnly _items As New List(Of RibbonTab)
        Public Sub AddRange(ByVal tabs As RibbonTab())
            _items.AddRange(tabs)
        End Sub
    End Class

    Public Class Ribbon
        Public ReadOnly Property NonInheritedRibbonTabs As New RibbonTabsCollection
    End Class

    ' Where the designer docks the toolbars: the top area receives the strips, the others stay empty.
    Public Class UltraToolbarsDockArea
        Inherits Panel
        Private _position As DockedPosition
        Private _manager As UltraToolbarsManager

        Public Property DockedPosition As DockedPosition
            Get
                Return _position
            End Get
            Set(ByVal value As DockedPosition)
                _position = value
                Select Case value
                    Case DockedPosition.Top : Dock = DockStyle.Top
                    Case DockedPosition.Bottom : Dock = DockStyle.Bottom
                    Case DockedPosition.Left : Dock = DockStyle.Left
                    Case Else : Dock = DockStyle.Right
                End Select
            End Set
        End Property

        Public Property ToolbarsManager As UltraToolbarsManager
            Get
                Return _manager
            End Get
            Set(ByVal value As UltraToolbarsManager)
                _manager = value
                If value IsNot Nothing Then value.DockAreas.Add(Me)
            End Set
        End Property
    End Class

    Public Class UltraToolbarsManager
        Inherits Component
        Implements ISupportInitialize

        Friend ReadOnly DockAreas As New List(Of UltraToolbarsDockArea)
        Private ReadOnly _contextMenus As New List(Of KeyValuePair(Of Control, String))
        Private _built As Boolean

        Public Event ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs)

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property AlwaysShowMenusExpanded As DefaultableBoolean
        Public Property DesignerFlags As Integer
        Public Property DockWithinContainer As Control
        Public Property DockWithinContainerBaseType As Type
        Public Property ImageSizeSmall As Size
        Public Property MdiMergeable As Boolean
        Public Property MenuAnimationStyle As MenuAnimationStyle
        Public ReadOnly Property MenuSettings As New MenuSettings
        Public ReadOnly Property Ribbon As New Ribbon
        Public Property RuntimeCustomizationOptions As RuntimeCustomizationOptions
        Public Property ShowFullMenusDelay As Integer
        Public Property ShowShortcutsInToolTips As Boolean
        Public Property Style As ToolbarStyle
        Public ReadOnly Property Toolbars As New ToolbarsCollection
        Public ReadOnly Property ToolbarSettings As New ToolbarSettings
        Public ReadOnly Property Tools As New RootToolsCollection

        Public Sub SetContextMenuUltra(ByVal control As Control, ByVal popupKey As String)
            _contextMenus.Add(New KeyValuePair(Of Control, String)(control, popupKey))
            If _built Then BuildContextMenu(control, popupKey)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ' The designer has added every tool and toolbar by now: build the strips and context menus.
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ' Building runs once, so tools or toolbars added after this call never appear in this
            ' stub, whereas Infragistics shows changes to its collections at run time.
            If _built Then Return
            _built = True
            Dim host As Control = DockWithinContainer
            Dim area As UltraToolbarsDockArea = Nothing
            For Each a As UltraToolbarsDockArea In DockAreas
                If a.DockedPosition = DockedPosition.Top AndAlso (host Is Nothing OrElse a.Parent Is host) Then area = a
            Next
            Dim height As Integer = 0
            For Each tb As UltraToolbar In Toolbars.Items
                Dim strip As ToolStrip = If(tb.IsMainMenuBar, New MenuStrip, New ToolStrip)
                strip.Text = tb.Text
                strip.GripStyle = ToolStripGripStyle.Hidden
                For Each t As ToolBase In tb.NonInheritedTools.Items
                    AddItem(strip.Items, t, tb.IsMainMenuBar)
                Next
                strip.Dock = DockStyle.Top
                If area IsNot Nothing Then
                    area.Controls.Add(strip)
                    height += strip.Height
                ElseIf host IsNot Nothing Then
                    host.Controls.Add(strip)
                End If
                If tb.IsMainMenuBar AndAlso TypeOf host Is Form Then CType(host, Form).MainMenuStrip = CType(strip, MenuStrip)
            Next
            If area IsNot Nothing Then area.Height = height
            For Each p As KeyValuePair(Of Control, String) In _contextMenus
                BuildContextMenu(p.Key, p.Value)
            Next
        End Sub

        Private Sub BuildContextMenu(ByVal control As Control, ByVal popupKey As String)
            Dim popup As PopupMenuTool = TryCast(FindKey(Tools.Items, popupKey), PopupMenuTool)
            If popup Is Nothing OrElse control Is Nothing Then Return
            Dim menu As New ContextMenuStrip
            For Each t As ToolBase In popup.Tools.Items
                AddItem(menu.Items, t, True)
            Next
            control.ContextMenuStrip = menu
        End Sub

        ' A tool placed on a toolbar or menu shares the root tool of the same key: its properties and contents.
        Private Sub AddItem(ByVal items As ToolStripItemCollection, ByVal t As ToolBase, ByVal inMenu As Boolean)
            Dim root As ToolBase = If(FindKey(Tools.Items, t.Key), t)
            t.State = root.State
            If t.InstanceProps.IsFirstInGroup AndAlso items.Count > 0 Then items.Add(New ToolStripSeparator)
            Dim item As ToolStripItem
            If TypeOf root Is PopupMenuTool Then
                Dim dd As ToolStripDropDownItem = If(inMenu, CType(New ToolStripMenuItem, ToolStripDropDownItem), New ToolStripDropDownButton)
                For Each c As ToolBase In CType(root, PopupMenuTool).Tools.Items
                    AddItem(dd.DropDownItems, c, True)
                Next
                item = dd
            ElseIf TypeOf root Is TextBoxTool Then
                Dim box As New SizedTextBox
                box.MaxLength = CType(root, TextBoxTool).MaxLength
                Dim w As Integer = If(t.InstanceProps.Width > 0, t.InstanceProps.Width, root.State.Width)
                If w > 0 Then
                    box.AutoSize = False
                    box.Width = w
                End If
                ' Typing updates the shared text and the other views of the tool but raises no
                ' manager event in this stub, whereas Infragistics reports an edited text box tool
                ' through the manager's ToolValueChanged event.
                AddHandler box.TextChanged, Sub()
                                                root.State.TextValue = box.Text
                                                root.State.Sync()
                                            End Sub
                item = box
            ElseIf inMenu Then
                Dim mi As New ToolStripMenuItem
                ' Only a tool shown in a menu gets its Shortcut, as ShortcutKeys, so a tool placed
                ' only on toolbar buttons has no working shortcut here, whereas Infragistics
                ' handles a tool's shortcut wherever the tool is placed.
                If root.State.Shortcut <> Shortcut.None Then
                    Try
                        mi.ShortcutKeys = CType(root.State.Shortcut, Keys)
                    Catch ex As InvalidEnumArgumentException
                    End Try
                End If
                item = mi
            Else
                item = New ToolStripButton
            End If
            ' A state button raises ToolClick whenever its Checked state changes, also when set in code.
            If TypeOf root Is StateButtonTool Then root.State.Changed = Sub() RaiseEvent ToolClick(Me, New ToolClickEventArgs(root))
            If Not TypeOf root Is PopupMenuTool AndAlso Not TypeOf root Is TextBoxTool Then
                AddHandler item.Click, Sub() OnToolClicked(t, root)
            End If
            item.Tag = t
            items.Add(item)
            root.State.Views.Add(item)
            root.State.Sync()
        End Sub

        Private Sub OnToolClicked(ByVal t As ToolBase, ByVal root As ToolBase)
            If TypeOf root Is StateButtonTool Then
                CType(root, StateButtonTool).Checked = Not CType(root, StateButtonTool).Checked
            Else
                RaiseEvent ToolClick(Me, New ToolClickEventArgs(t))
            End If
        End Sub
    End Class

    ' Mono sizes a toolbar text box to its text, and scales its inner box with the form's font: one given
    ' a width keeps it.
    Friend Class SizedTextBox
        Inherits ToolStripTextBox

        Public Sub New()
            AddHandler TextBox.SizeChanged, Sub() If Not AutoSize AndAlso TextBox.Width <> Width Then TextBox.Width = Width
        End Sub

        Public Overrides Function GetPreferredSize(ByVal constrainingSize As Size) As Size
            Dim preferred As Size = MyBase.GetPreferredSize(constrainingSize)
            Return If(AutoSize, preferred, New Size(Width, preferred.Height))
        End Function
    End Class
End Namespace

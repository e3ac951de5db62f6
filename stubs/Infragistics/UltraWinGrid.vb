' Stand-in for the Infragistics UltraWinGrid controls (UltraGrid, UltraCombo), built on WinForms.
Imports System.ComponentModel
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinGrid

    Public Enum AllowAddNew
        [Default]
        No
    End Enum

    Public Enum AutoFitStyle
        None
        ResizeAllColumns
        ExtendLastColumn
    End Enum

    Public Enum CellClickAction
        [Default]
        RowSelect
        EditAndSelectText
    End Enum

    Public Enum ColumnStyle
        [Default]
        CheckBox
    End Enum

    Public Enum FilterComparisionOperator
        [Equals]
    End Enum

    Public Enum GridEventIds
        CellListSelect = 20
    End Enum

    Public Enum HeaderClickAction
        [Default]
        SortSingle
        SortMulti
    End Enum

    Public Enum RowConnectorStyle
        [Default]
        Solid
    End Enum

    Public Enum ScrollBounds
        [Default]
        ScrollToFill
    End Enum

    Public Enum ScrollStyle
        [Default]
        Immediate
    End Enum

    Public Enum Scrollbars
        [Default]
        Both
    End Enum

    Public Enum SelectType
        [Default]
        None
        [Single]
    End Enum

    Public Enum UltraComboAction
        Dropdown
    End Enum

    Public Enum UltraComboStyle
        DropDown
        DropDownList
    End Enum

    Public Enum ViewStyle
        [Default]
        MultiBand
    End Enum

    Public Enum ViewStyleBand
        [Default]
        OutlookGroupBy
    End Enum

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs
        Private ReadOnly _layout As UltraGridLayout
        Friend Sub New(ByVal layout As UltraGridLayout)
            _layout = layout
        End Sub
        Public ReadOnly Property Layout As UltraGridLayout
            Get
                Return _layout
            End Get
        End Property
    End Class

    Public Class AfterSelectChangeEventArgs
        Inherits EventArgs
    End Class

    Public Class AfterSummaryDialogEventArgs
        Inherits EventArgs
    End Class

    Public Class BandEventArgs
        Inherits EventArgs
    End Class

    Public Class CellUIElement
        Inherits UIElement
        ''' <summary>
        ''' Rect is never set, so it always holds an empty Rectangle. In Infragistics, a UI
        ''' element's Rect gives its bounds on screen.
        ''' </summary>
        Public ReadOnly Property Rect As Rectangle
    End Class

    ' What rows, columns and layouts ask of the control that shows them.
    Friend Interface IGridHost
        Function IsRowSelected(ByVal row As UltraGridRow) As Boolean
        Sub SetRowSelected(ByVal row As UltraGridRow, ByVal value As Boolean)
        Sub ActivateRow(ByVal row As UltraGridRow)
        Sub LayoutChanged()
        Sub ScrollRowIntoView(ByVal row As UltraGridRow)
    End Interface

    Friend Module GridHelp
        ' Every source the code binds becomes a DataView: tables, views, data sets (first table), arrays.
        Friend Function ToView(ByVal source As Object, ByVal ownView As Boolean) As DataView
            Dim t As DataTable
            If source Is Nothing Then
                Return Nothing
            ElseIf TypeOf source Is DataView Then
                Dim v As DataView = CType(source, DataView)
                If Not ownView Then Return v
                Return New DataView(v.Table, v.RowFilter, v.Sort, v.RowStateFilter)
            ElseIf TypeOf source Is DataTable Then
                t = CType(source, DataTable)
            ElseIf TypeOf source Is DataSet Then
                t = CType(source, DataSet).Tables(0)
            ElseIf TypeOf source Is IEnumerable Then
                t = New DataTable
                t.Columns.Add("Value", If(TypeOf source Is String(), GetType(String), GetType(Object)))
                For Each o As Object In CType(source, IEnumerable)
                    t.Rows.Add(o)
                Next
                Return t.DefaultView
            Else
                Return Nothing
            End If
            Return If(ownView, New DataView(t), t.DefaultView)
        End Function

        Friend Function CellText(ByVal v As Object) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            Return Convert.ToString(v)
        End Function
    End Module

    Public Class UltraGridLayout
        Friend Host As IGridHost
        Private ReadOnly _bands As BandsCollection
        Private _autoFit As AutoFitStyle

        Public Sub New()
            _bands = New BandsCollection(Me)
            _bands.Build(Nothing)
        End Sub

        Friend Sub Changed()
            If Host IsNot Nothing Then Host.LayoutChanged()
        End Sub

        Public Property Appearance As Appearance = New Appearance
        Public Property AutoFitStyle As AutoFitStyle
            Get
                Return _autoFit
            End Get
            Set(ByVal value As AutoFitStyle)
                _autoFit = value
                Changed()
            End Set
        End Property
        Public ReadOnly Property Bands As BandsCollection
            Get
                Return _bands
            End Get
        End Property
        Public Property BorderStyle As UIElementBorderStyle
        Public ReadOnly Property CaptionAppearance As New Appearance
        Public Property CaptionVisible As DefaultableBoolean
        Public ReadOnly Property GroupByBox As New GroupByBox
        Public Property InterBandSpacing As Integer
        Public Property MaxColScrollRegions As Integer
        Public Property MaxRowScrollRegions As Integer
        Public ReadOnly Property Override As New UltraGridOverride
        Public Property RowConnectorColor As Color
        Public Property RowConnectorStyle As RowConnectorStyle
        Public ReadOnly Property RowScrollRegions As RowScrollRegionsCollection
            Get
                Return New RowScrollRegionsCollection(Me)
            End Get
        End Property
        Public Property Scrollbars As Scrollbars
        Public Property ScrollBounds As ScrollBounds
        Public Property ScrollStyle As ScrollStyle
        Public Property UseFixedHeaders As Boolean
        Public Property ViewStyle As ViewStyle
        Public Property ViewStyleBand As ViewStyleBand
    End Class

    Public Class LayoutsCollection
        Private ReadOnly _items As New List(Of UltraGridLayout)
        Public Sub Add(ByVal layout As UltraGridLayout)
            _items.Add(layout)
        End Sub
    End Class

    Public Class GroupByBox
        Public Property Appearance As Appearance = New Appearance
        Public Property BandLabelAppearance As Appearance = New Appearance
        Public Property BorderStyle As UIElementBorderStyle
        Public Property PromptAppearance As Appearance = New Appearance
    End Class

    ''' <summary>
    ''' ApplyLayout reads only four of these settings, and only from the layout's own Override:
    ''' SelectTypeRow, AllowUpdate, CellClickAction and RowSelectors. Every other setting here,
    ''' including all the appearances and everything on a band's Override, is stored and has no
    ''' effect. In Infragistics, these properties change how the grid looks and behaves.
    ''' </summary>
    Public Class UltraGridOverride
        Public Property ActiveCellAppearance As Appearance = New Appearance
        Public Property ActiveRowAppearance As Appearance = New Appearance
        Public Property AllowAddNew As AllowAddNew
        Public Property AllowDelete As DefaultableBoolean
        Public Property AllowUpdate As DefaultableBoolean
        Public Property BorderStyleCell As UIElementBorderStyle
        Public Property BorderStyleHeader As UIElementBorderStyle
        Public Property BorderStyleRow As UIElementBorderStyle
        Public Property CardAreaAppearance As Appearance = New Appearance
        Public Property CellAppearance As Appearance = New Appearance
        Public Property CellClickAction As CellClickAction
        Public Property CellPadding As Integer
        Public Property DefaultRowHeight As Integer
        Public Property EditCellAppearance As Appearance = New Appearance
        Public Property GroupByRowAppearance As Appearance = New Appearance
        Public Property HeaderAppearance As Appearance = New Appearance
        Public Property HeaderClickAction As HeaderClickAction
        Public Property HeaderStyle As HeaderStyle
        Public Property MinRowHeight As Integer
        Public Property RowAlternateAppearance As Appearance = New Appearance
        Public Property RowAppearance As Appearance = New Appearance
        Public Property RowSelectorAppearance As Appearance = New Appearance
        Public Property RowSelectors As DefaultableBoolean
        Public Property RowSelectorWidth As Integer
        Public Property RowSpacingAfter As Integer
        Public Property RowSpacingBefore As Integer
        Public Property SelectedRowAppearance As Appearance = New Appearance
        Public Property SelectTypeCell As SelectType
        Public Property SelectTypeCol As SelectType
        Public Property SelectTypeRow As SelectType
        Public Property TemplateAddRowAppearance As Appearance = New Appearance
    End Class

    Public Class BandsCollection
        Private ReadOnly _layout As UltraGridLayout
        Private ReadOnly _items As New List(Of UltraGridBand)

        Friend Sub New(ByVal layout As UltraGridLayout)
            _layout = layout
        End Sub

        ' Band 0 is the bound table; each further band follows the first child relation.
        Friend Sub Build(ByVal view As DataView)
            _items.Clear()
            Dim t As DataTable = If(view Is Nothing, Nothing, view.Table)
            Dim rel As DataRelation = Nothing
            Do
                _items.Add(New UltraGridBand(_layout, _items.Count, t, rel))
                ' The stub follows only the first child relation of each table and stops once five
                ' bands exist. In Infragistics, the grid makes a child band for every relation of
                ' a table.
                If t Is Nothing OrElse t.ChildRelations.Count = 0 OrElse _items.Count > 4 Then Exit Do
                rel = t.ChildRelations(0)
                t = rel.ChildTable
            Loop
        End Sub

        Friend ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraGridBand
            Get
                Return _items(index)
            End Get
        End Property
    End Class

    Public Class UltraGridBand
        Friend ReadOnly Layout As UltraGridLayout
        Friend ReadOnly Index As Integer
        Friend ReadOnly ParentRelation As DataRelation
        Friend ReadOnly Filters As New ColumnFiltersCollection
        Private ReadOnly _columns As New ColumnsCollection
        Private _colHeaders As Boolean = True

        Friend Sub New(ByVal layout As UltraGridLayout, ByVal index As Integer, ByVal table As DataTable, ByVal rel As DataRelation)
            Me.Layout = layout
            Me.Index = index
            ParentRelation = rel
            If table IsNot Nothing Then
                For Each c As DataColumn In table.Columns
                    _columns.Add(New UltraGridColumn(Me, c.ColumnName))
                Next
            End If
        End Sub

        Friend ReadOnly Property ChildBand As UltraGridBand
            Get
                If Index + 1 < Layout.Bands.Count Then Return Layout.Bands(Index + 1)
                Return Nothing
            End Get
        End Property

        Public Property ColHeadersVisible As Boolean
            Get
                Return _colHeaders
            End Get
            Set(ByVal value As Boolean)
                _colHeaders = value
                Layout.Changed()
            End Set
        End Property
        Public ReadOnly Property Columns As ColumnsCollection
            Get
                Return _columns
            End Get
        End Property
        Public Property HeaderVisible As Boolean
        Public ReadOnly Property Override As New UltraGridOverride
        Public Property UseRowLayout As Boolean
    End Class

    Public Class ColumnsCollection
        Implements IEnumerable
        Private ReadOnly _items As New List(Of UltraGridColumn)

        Friend Sub Add(ByVal col As UltraGridColumn)
            _items.Add(col)
        End Sub

        Default Public ReadOnly Property Item(ByVal key As String) As UltraGridColumn
            Get
                For Each c As UltraGridColumn In _items
                    If SameKey(c.Key, key) Then Return c
                Next
                Throw New ArgumentException("Key not found: " & key, "key")
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraGridColumn
            Get
                Return _items(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Friend Function Find(ByVal key As String) As UltraGridColumn
            For Each c As UltraGridColumn In _items
                If SameKey(c.Key, key) Then Return c
            Next
            Return Nothing
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class

    Public Class UltraGridColumn
        Friend ReadOnly Band As UltraGridBand
        Friend ReadOnly Key As String
        Private ReadOnly _header As ColumnHeader
        Private _hidden As Boolean
        Private _width As Integer

        Friend Sub New(ByVal band As UltraGridBand, ByVal key As String)
            Me.Band = band
            Me.Key = key
            _header = New ColumnHeader(Me)
        End Sub

        Public ReadOnly Property Header As ColumnHeader
            Get
                Return _header
            End Get
        End Property
        Public Property Hidden As Boolean
            Get
                Return _hidden
            End Get
            Set(ByVal value As Boolean)
                _hidden = value
                Band.Layout.Changed()
            End Set
        End Property
        ''' <summary>
        ''' Style is stored but never read, so a CheckBox column still shows plain text. In
        ''' Infragistics, it changes how the column's cells are drawn and edited.
        ''' </summary>
        Public Property Style As ColumnStyle
        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(ByVal value As Integer)
                _width = value
                Band.Layout.Changed()
            End Set
        End Property
    End Class

    Public Class ColumnHeader
        Private ReadOnly _column As UltraGridColumn
        Private _caption As String

        Friend Sub New(ByVal column As UltraGridColumn)
            _column = column
        End Sub

        Public ReadOnly Property Appearance As New Appearance
        Public Property Caption As String
            Get
                Return If(_caption, _column.Key)
            End Get
            Set(ByVal value As String)
                _caption = value
                _column.Band.Layout.Changed()
            End Set
        End Property
    End Class

    Public Class RowScrollRegionsCollection
        Private ReadOnly _layout As UltraGridLayout
        Friend Sub New(ByVal layout As UltraGridLayout)
            _layout = layout
        End Sub
        ''' <summary>
        ''' The index is ignored. Every call builds a fresh region that scrolls the whole grid, so
        ''' any index gives a region. In Infragistics, the collection holds the layout's actual
        ''' scroll regions and an index past its count is an error.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As RowScrollRegion
            Get
                Return New RowScrollRegion(_layout)
            End Get
        End Property
    End Class

    Public Class RowScrollRegion
        Private ReadOnly _layout As UltraGridLayout
        Friend Sub New(ByVal layout As UltraGridLayout)
            _layout = layout
        End Sub
        Public Sub ScrollRowIntoView(ByVal row As UltraGridRow)
            If _layout.Host IsNot Nothing Then _layout.Host.ScrollRowIntoView(row)
        End Sub
    End Class

    Public Class ColumnFiltersCollection
        Private ReadOnly _items As New List(Of ColumnFilter)

        Default Public ReadOnly Property Item(ByVal key As String) As ColumnFilter
            Get
                For Each f As ColumnFilter In _items
                    If SameKey(f.Key, key) Then Return f
                Next
                Dim nf As New ColumnFilter(key)
                _items.Add(nf)
                Return nf
            End Get
        End Property

        Public Sub ClearAllFilters()
            _items.Clear()
        End Sub

        Friend Function Passes(ByVal row As UltraGridRow) As Boolean
            For Each f As ColumnFilter In _items
                For Each v As Object In f.FilterConditions.Values
                    If Not SameKey(row.Cells(f.Key).Text, CellText(v)) Then Return False
                Next
            Next
            Return True
        End Function
    End Class

    Public Class ColumnFilter
        Friend ReadOnly Key As String
        Friend Sub New(ByVal key As String)
            Me.Key = key
        End Sub
        Public ReadOnly Property FilterConditions As New FilterConditionsCollection
    End Class

    Public Class FilterConditionsCollection
        Friend ReadOnly Values As New List(Of Object)
        ''' <summary>
        ''' The comparison operator is ignored, so every condition acts as an equality test on the
        ''' cell text. In Infragistics, the filter applies the given operator.
        ''' </summary>
        Public Sub Add(ByVal comparisionOperator As FilterComparisionOperator, ByVal compareValue As Object)
            Values.Add(compareValue)
        End Sub
    End Class

    Public Class GridEventManager
        ''' <summary>
        ''' SetEnabled has an empty body, so it never switches a grid event on or off. In
        ''' Infragistics, the EventManager stops or resumes firing the given event.
        ''' </summary>
        Public Sub SetEnabled(ByVal eventId As GridEventIds, ByVal enabled As Boolean)
        End Sub
    End Class

    Public Class RowsCollection
        Private ReadOnly _host As IGridHost
        Private ReadOnly _band As UltraGridBand
        Private ReadOnly _list As IList
        Private ReadOnly _parent As UltraGridRow

        Friend Sub New(ByVal host As IGridHost, ByVal band As UltraGridBand, ByVal list As IList, ByVal parent As UltraGridRow)
            _host = host
            _band = band
            _list = list
            _parent = parent
        End Sub

        ''' <summary>
        ''' Each access builds a new row wrapper, so two reads of the same row are equal by Equals
        ''' but not by Is. In Infragistics, the collection hands back the same row object each time.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraGridRow
            Get
                Return New UltraGridRow(_host, _band, _list, _list(index), _parent)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return If(_list Is Nothing, 0, _list.Count)
            End Get
        End Property

        ''' <summary>
        ''' These filters hide nothing in the inner grid, which keeps showing every row. Passes is
        ''' consulted only by GetRowAtVisibleIndex. In Infragistics, rows that fail a column filter
        ''' are hidden from the display.
        ''' </summary>
        Public ReadOnly Property ColumnFilters As ColumnFiltersCollection
            Get
                Return _band.Filters
            End Get
        End Property

        Public Function GetEnumerator() As RowEnumerator
            Return New RowEnumerator(Me)
        End Function

        Public Function GetRowAtVisibleIndex(ByVal visibleIndex As Integer) As UltraGridRow
            Dim n As Integer = 0
            For i As Integer = 0 To Count - 1
                Dim r As UltraGridRow = Item(i)
                If _band.Filters.Passes(r) Then
                    If n = visibleIndex Then Return r
                    n += 1
                End If
            Next
            Return Nothing
        End Function

        Public Function IndexOf(ByVal row As UltraGridRow) As Integer
            For i As Integer = 0 To Count - 1
                If Item(i).Equals(row) Then Return i
            Next
            Return -1
        End Function
    End Class

    Public Class RowEnumerator
        Private ReadOnly _rows As RowsCollection
        Private _pos As Integer = -1
        Friend Sub New(ByVal rows As RowsCollection)
            _rows = rows
        End Sub
        Public ReadOnly Property Current As UltraGridRow
            Get
                Return _rows(_pos)
            End Get
        End Property
        Public Function MoveNext() As Boolean
            _pos += 1
            Return _pos < _rows.Count
        End Function
    End Class

    Public Class UltraGridRow
        Friend ReadOnly Host As IGridHost
        Friend ReadOnly Band As UltraGridBand
        Friend ReadOnly List As IList
        Friend ReadOnly ListObject As Object
        Friend ReadOnly Parent As UltraGridRow

        Friend Sub New(ByVal host As IGridHost, ByVal band As UltraGridBand, ByVal list As IList, ByVal listObject As Object, ByVal parent As UltraGridRow)
            Me.Host = host
            Me.Band = band
            Me.List = list
            Me.ListObject = listObject
            Me.Parent = parent
        End Sub

        ' Rows are light wrappers; two wrappers of the same data row are the same row.
        Friend ReadOnly Property DataKey As Object
            Get
                If TypeOf ListObject Is DataRowView Then Return CType(ListObject, DataRowView).Row
                Return ListObject
            End Get
        End Property

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Dim r As UltraGridRow = TryCast(obj, UltraGridRow)
            Return r IsNot Nothing AndAlso r.Host Is Host AndAlso r.Band Is Band AndAlso Object.Equals(r.DataKey, DataKey)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return If(DataKey Is Nothing, 0, DataKey.GetHashCode())
        End Function

        Friend Function GetValue(ByVal key As String) As Object
            Dim drv As DataRowView = TryCast(ListObject, DataRowView)
            If drv Is Nothing Then Return ListObject
            Return drv.Item(key)
        End Function

        Friend Function ChildRows() As RowsCollection
            Dim cb As UltraGridBand = Band.ChildBand
            Dim drv As DataRowView = TryCast(ListObject, DataRowView)
            If cb Is Nothing OrElse drv Is Nothing Then Return New RowsCollection(Host, Band, Nothing, Me)
            Return New RowsCollection(Host, cb, drv.CreateChildView(cb.ParentRelation), Me)
        End Function

        Public WriteOnly Property Activated As Boolean
            Set(ByVal value As Boolean)
                If value Then Host.ActivateRow(Me)
            End Set
        End Property

        Public ReadOnly Property Cells As CellsCollection
            Get
                Return New CellsCollection(Me)
            End Get
        End Property

        Public ReadOnly Property ChildBands As ChildBandsCollection
            Get
                Return New ChildBandsCollection(Me)
            End Get
        End Property

        Public Function HasChild() As Boolean
            Return ChildRows().Count > 0
        End Function

        Public Function HasParent() As Boolean
            Return Parent IsNot Nothing
        End Function

        Public ReadOnly Property Index As Integer
            Get
                If List Is Nothing Then Return -1
                For i As Integer = 0 To List.Count - 1
                    If Object.Equals(If(TypeOf List(i) Is DataRowView, CType(List(i), DataRowView).Row, List(i)), DataKey) Then Return i
                Next
                Return -1
            End Get
        End Property

        Public Property Selected As Boolean
            Get
                Return Host.IsRowSelected(Me)
            End Get
            Set(ByVal value As Boolean)
                Host.SetRowSelected(Me, value)
            End Set
        End Property

        ''' <summary>
        ''' VisibleIndex is the row's position in its list and counts filtered rows too.
        ''' GetRowAtVisibleIndex skips them, so the two can disagree. In Infragistics, the visible
        ''' index counts only rows that are shown.
        ''' </summary>
        Public ReadOnly Property VisibleIndex As Integer
            Get
                Return Index
            End Get
        End Property
    End Class

    Public Class CellsCollection
        Private ReadOnly _row As UltraGridRow
        Friend Sub New(ByVal row As UltraGridRow)
            _row = row
        End Sub
        Default Public ReadOnly Property Item(ByVal key As String) As UltraGridCell
            Get
                Return New UltraGridCell(_row, _row.Band.Columns(key).Key)
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraGridCell
            Get
                Return New UltraGridCell(_row, _row.Band.Columns(index).Key)
            End Get
        End Property
    End Class

    Public Class UltraGridCell
        Private ReadOnly _row As UltraGridRow
        Private ReadOnly _key As String
        Friend Sub New(ByVal row As UltraGridRow, ByVal key As String)
            _row = row
            _key = key
        End Sub
        Public Property Selected As Boolean
        Public ReadOnly Property Text As String
            Get
                Return CellText(Value)
            End Get
        End Property
        Public ReadOnly Property Value As Object
            Get
                Return _row.GetValue(_key)
            End Get
        End Property
    End Class

    Public Class ChildBandsCollection
        Private ReadOnly _row As UltraGridRow
        Friend Sub New(ByVal row As UltraGridRow)
            _row = row
        End Sub
        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraGridChildBand
            Get
                Return New UltraGridChildBand(_row.ChildRows())
            End Get
        End Property
    End Class

    Public Class UltraGridChildBand
        Private ReadOnly _rows As RowsCollection
        Friend Sub New(ByVal rows As RowsCollection)
            _rows = rows
        End Sub
        Public ReadOnly Property Rows As RowsCollection
            Get
                Return _rows
            End Get
        End Property
    End Class

    Public Class GridSelection
        Private ReadOnly _rows As SelectedRowsCollection
        Friend Sub New(ByVal rows As List(Of UltraGridRow))
            _rows = New SelectedRowsCollection(rows)
        End Sub
        Public ReadOnly Property Rows As SelectedRowsCollection
            Get
                Return _rows
            End Get
        End Property
    End Class

    Public Class SelectedRowsCollection
        Private ReadOnly _items As List(Of UltraGridRow)
        Friend Sub New(ByVal items As List(Of UltraGridRow))
            _items = items
        End Sub
        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraGridRow
            Get
                Return _items(index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property
    End Class

    ' The grid: a DataGridView inside. Flat sources are bound (so the form's currency manager follows
    ' the active row); a table with a child relation is shown as group rows followed by their children.
    Public Class UltraGrid
        Inherits Control
        Implements ISupportInitialize, IGridHost

        Private WithEvents _dgv As New DataGridView
        Private ReadOnly _layout As New UltraGridLayout
        Private _source As Object
        Private _view As DataView
        Private _tree As Boolean
        Private _quiet As Integer
        Private _lastActive As UltraGridRow
        Private _selectPending As Boolean
        Private _clicked As Boolean

        Public Event InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs)
        Public Event AfterRowActivate(ByVal sender As Object, ByVal e As EventArgs)
        Public Event AfterSelectChange(ByVal sender As Object, ByVal e As AfterSelectChangeEventArgs)
        Public Event AfterSortChange(ByVal sender As Object, ByVal e As BandEventArgs)
        ''' <summary>
        ''' Nothing in this stub raises AfterSummaryDialog, so its handlers never run.
        ''' </summary>
        Public Event AfterSummaryDialog(ByVal sender As Object, ByVal e As AfterSummaryDialogEventArgs)

        Public Sub New()
            _layout.Host = Me
            _dgv.Dock = DockStyle.Fill
            _dgv.AllowUserToAddRows = False
            _dgv.AllowUserToDeleteRows = False
            _dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            _dgv.RowHeadersVisible = False
            _dgv.ReadOnly = True
            _dgv.BackgroundColor = SystemColors.Window
            Controls.Add(_dgv)
        End Sub

        Public Property DrawFilter As IUIElementDrawFilter
        Public Property UseFlatMode As DefaultableBoolean
        Public Property UseOsThemes As DefaultableBoolean
        Public ReadOnly Property EventManager As New GridEventManager

        Public ReadOnly Property DisplayLayout As UltraGridLayout
            Get
                Return _layout
            End Get
        End Property

        Public Property DataSource As Object
            Get
                Return _source
            End Get
            Set(ByVal value As Object)
                _quiet += 1
                Try
                    ' Mono rebinds a grid when its handle is made, dropping selection and current row: make it now.
                    If Not _dgv.IsHandleCreated Then
                        Dim handle As IntPtr = _dgv.Handle
                    End If
                    _source = value
                    _view = ToView(value, False)
                    _tree = _view IsNot Nothing AndAlso _view.Table.DataSet IsNot Nothing AndAlso _view.Table.ChildRelations.Count > 0
                    _layout.Bands.Build(_view)
                    _dgv.DataSource = Nothing
                    _dgv.Rows.Clear()
                    _dgv.Columns.Clear()
                    If _tree Then
                        FillTree()
                    ElseIf _view IsNot Nothing Then
                        _dgv.DataSource = If(TypeOf value Is DataTable OrElse TypeOf value Is DataView, value, _view)
                    End If
                    _dgv.ClearSelection()
                    _lastActive = ActiveRow
                Finally
                    _quiet -= 1
                End Try
                If _view IsNot Nothing Then RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(_layout))
                ApplyLayout()
            End Set
        End Property

        Public ReadOnly Property Rows As RowsCollection
            Get
                Return New RowsCollection(Me, _layout.Bands(0), _view, Nothing)
            End Get
        End Property

        Public Property ActiveRow As UltraGridRow
            Get
                Dim cr As DataGridViewRow = _dgv.CurrentRow
                If cr Is Nothing Then Return Nothing
                Return RowAt(cr.Index)
            End Get
            Set(ByVal value As UltraGridRow)
                ActivateRow(value)
            End Set
        End Property

        Public ReadOnly Property Selected As GridSelection
            Get
                Dim list As New List(Of UltraGridRow)
                For i As Integer = 0 To _dgv.Rows.Count - 1
                    If _dgv.Rows(i).Selected Then
                        Dim r As UltraGridRow = RowAt(i)
                        If r IsNot Nothing Then list.Add(r)
                    End If
                Next
                Return New GridSelection(list)
            End Get
        End Property

        ''' <summary>
        ''' BeginUpdate only suspends the inner grid's layout, and painting and data-driven
        ''' refreshes carry on. In Infragistics, BeginUpdate holds off painting until EndUpdate is
        ''' called.
        ''' </summary>
        Public Sub BeginUpdate()
            _dgv.SuspendLayout()
        End Sub

        Public Sub EndUpdate()
            _dgv.ResumeLayout()
        End Sub

        ''' <summary>
        ''' displayPrompt is ignored, so the rows are deleted without asking. In Infragistics,
        ''' passing True shows a confirmation prompt first.
        ''' </summary>
        Public Sub DeleteSelectedRows(ByVal displayPrompt As Boolean)
            Dim sel As SelectedRowsCollection = Selected.Rows
            _quiet += 1
            Try
                For i As Integer = 0 To sel.Count - 1
                    Dim drv As DataRowView = TryCast(sel(i).ListObject, DataRowView)
                    If drv IsNot Nothing Then drv.Delete()
                Next
            Finally
                _quiet -= 1
            End Try
            CheckActive()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private Function RowAt(ByVal i As Integer) As UltraGridRow
            If _tree Then Return TryCast(_dgv.Rows(i).Tag, UltraGridRow)
            If _view Is Nothing OrElse i >= _view.Count Then Return Nothing
            Return New UltraGridRow(Me, _layout.Bands(0), _view, _view(i), Nothing)
        End Function

        Private Function GridIndex(ByVal row As UltraGridRow) As Integer
            If row Is Nothing Then Return -1
            If _tree Then
                For i As Integer = 0 To _dgv.Rows.Count - 1
                    If row.Equals(_dgv.Rows(i).Tag) Then Return i
                Next
                Return -1
            End If
            Dim idx As Integer = If(row.Band.Index = 0, row.Index, -1)
            Return If(idx < _dgv.Rows.Count, idx, -1)
        End Function

        Private Sub FillTree()
            Dim n As Integer = 0
            For b As Integer = 0 To _layout.Bands.Count - 1
                n = Math.Max(n, _layout.Bands(b).Columns.Count)
            Next
            For j As Integer = 0 To n - 1
                _dgv.Columns.Add("c" & j, "")
                _dgv.Columns(j).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            Dim top As RowsCollection = Rows
            For i As Integer = 0 To top.Count - 1
                AddTreeRow(top(i), 0)
            Next
        End Sub

        Private Sub AddTreeRow(ByVal r As UltraGridRow, ByVal depth As Integer)
            Dim cols As ColumnsCollection = r.Band.Columns
            Dim vals(cols.Count - 1) As Object
            For j As Integer = 0 To cols.Count - 1
                vals(j) = CellText(r.GetValue(cols(j).Key))
            Next
            If cols.Count > 0 Then vals(0) = New String(" "c, 4 * depth) & CStr(vals(0))
            Dim i As Integer = _dgv.Rows.Add(vals)
            _dgv.Rows(i).Tag = r
            If depth = 0 Then _dgv.Rows(i).DefaultCellStyle.Font = New Font(Font, FontStyle.Bold)
            Dim kids As RowsCollection = r.ChildRows()
            For k As Integer = 0 To kids.Count - 1
                AddTreeRow(kids(k), depth + 1)
            Next
        End Sub

        ' The layout column a grid column shows: by key when bound, by position in the tree view.
        Private Function ColumnFor(ByVal dc As DataGridViewColumn) As UltraGridColumn
            If Not _tree Then Return _layout.Bands(0).Columns.Find(dc.DataPropertyName)
            Dim pick As UltraGridColumn = Nothing
            For b As Integer = 0 To _layout.Bands.Count - 1
                Dim cols As ColumnsCollection = _layout.Bands(b).Columns
                If dc.Index < cols.Count AndAlso (pick Is Nothing OrElse pick.Hidden) Then pick = cols(dc.Index)
            Next
            Return pick
        End Function

        Private Sub ApplyLayout()
            Dim o As UltraGridOverride = _layout.Override
            _dgv.MultiSelect = o.SelectTypeRow <> SelectType.Single
            _dgv.ReadOnly = _tree OrElse o.AllowUpdate = DefaultableBoolean.False OrElse o.CellClickAction = CellClickAction.RowSelect
            _dgv.RowHeadersVisible = o.RowSelectors = DefaultableBoolean.True
            _dgv.ColumnHeadersVisible = _layout.Bands(0).ColHeadersVisible
            _dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            Dim last As DataGridViewColumn = Nothing
            For Each dc As DataGridViewColumn In _dgv.Columns
                dc.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
                Dim col As UltraGridColumn = ColumnFor(dc)
                If col Is Nothing Then Continue For
                dc.Visible = Not col.Hidden
                dc.HeaderText = col.Header.Caption
                If col.Width > 0 Then dc.Width = col.Width
                If dc.Visible Then last = dc
            Next
            If _layout.AutoFitStyle = AutoFitStyle.ResizeAllColumns Then
                _dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            ElseIf _layout.AutoFitStyle = AutoFitStyle.ExtendLastColumn AndAlso last IsNot Nothing Then
                last.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
        End Sub

        Private Sub CheckActive()
            Dim r As UltraGridRow = ActiveRow
            If r Is Nothing OrElse r.Equals(_lastActive) Then Return
            _lastActive = r
            RaiseEvent AfterRowActivate(Me, EventArgs.Empty)
        End Sub

        Private Function IsRowSelected(ByVal row As UltraGridRow) As Boolean Implements IGridHost.IsRowSelected
            Dim i As Integer = GridIndex(row)
            Return i >= 0 AndAlso _dgv.Rows(i).Selected
        End Function

        Private Sub SetRowSelected(ByVal row As UltraGridRow, ByVal value As Boolean) Implements IGridHost.SetRowSelected
            Dim i As Integer = GridIndex(row)
            If i < 0 Then Return
            _quiet += 1
            Try
                _dgv.Rows(i).Selected = value
            Finally
                _quiet -= 1
            End Try
        End Sub

        Private Sub ActivateRow(ByVal row As UltraGridRow) Implements IGridHost.ActivateRow
            Dim i As Integer = GridIndex(row)
            If i < 0 Then Return
            ' Activating a row doesn't select it; the inner grid selects its current row by itself.
            Dim wasSelected As Boolean = _dgv.Rows(i).Selected
            _quiet += 1
            Try
                For Each c As DataGridViewCell In _dgv.Rows(i).Cells
                    If c.Visible Then
                        _dgv.CurrentCell = c
                        Exit For
                    End If
                Next
                _dgv.Rows(i).Selected = wasSelected
            Finally
                _quiet -= 1
            End Try
            CheckActive()
        End Sub

        Private Sub LayoutChanged() Implements IGridHost.LayoutChanged
            If _quiet = 0 Then ApplyLayout()
        End Sub

        Private Sub ScrollRowIntoView(ByVal row As UltraGridRow) Implements IGridHost.ScrollRowIntoView
            Dim i As Integer = GridIndex(row)
            Try
                If i >= 0 Then _dgv.FirstDisplayedScrollingRowIndex = i
            Catch ex As InvalidOperationException
            End Try
        End Sub

        Private Sub _dgv_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _dgv.CurrentCellChanged
            If _quiet = 0 Then CheckActive()
        End Sub

        ' Only the user's own selecting (a click on the grid, or keys while it has focus) counts, not the grid
        ' following its data. Mono may leave a clicked grid unfocused (after a modal dialog has closed). The
        ' event comes once per action, after the click has also moved the active row.
        Private Sub _dgv_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _dgv.SelectionChanged
            If _quiet > 0 OrElse Not (_dgv.Focused OrElse _clicked) OrElse _selectPending Then Return
            _selectPending = True
            BeginInvoke(New MethodInvoker(AddressOf RaiseSelectChange))
        End Sub

        Private Sub _dgv_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles _dgv.MouseDown
            _clicked = True
        End Sub

        Private Sub _dgv_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles _dgv.MouseUp
            _clicked = False
        End Sub

        Private Sub RaiseSelectChange()
            _selectPending = False
            RaiseEvent AfterSelectChange(Me, New AfterSelectChangeEventArgs)
        End Sub

        Private Sub _dgv_Sorted(ByVal sender As Object, ByVal e As EventArgs) Handles _dgv.Sorted
            RaiseEvent AfterSortChange(Me, New BandEventArgs)
        End Sub

        Private Sub _dgv_DataBindingComplete(ByVal sender As Object, ByVal e As DataGridViewBindingCompleteEventArgs) Handles _dgv.DataBindingComplete
            If _quiet = 0 Then ApplyLayout()
        End Sub

        Private Sub _dgv_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles _dgv.KeyDown
            OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnContextMenuStripChanged(ByVal e As EventArgs)
            _dgv.ContextMenuStrip = ContextMenuStrip
            MyBase.OnContextMenuStripChanged(e)
        End Sub

        ' Mono leaves the scrollbar where it was when a row was made current before the grid was shown.
        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible Then _dgv.PerformLayout()
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            _dgv.Focus()
        End Sub
    End Class

    ' The combo: a ComboBox over its own view of the source, so combos sharing a table stay independent.
    ' Text matching a list row (ignoring case) is the selected row; Value is that row's value member.
    Public Class UltraCombo
        Inherits ComboBox
        Implements ISupportInitialize, IGridHost

        Private ReadOnly _layout As New UltraGridLayout
        Private _source As Object
        Private _view As DataView
        Private _displayMember As String = ""
        Private _valueMember As String = ""
        Private _wanted As Object
        Private _lastValue As Object
        Private _quiet As Integer
        Private _typed As Boolean

        Public Event InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs)
        Public Event AfterCloseUp(ByVal sender As Object, ByVal e As EventArgs)
        Public Event BeforeDropDown(ByVal sender As Object, ByVal e As CancelEventArgs)
        Public Event ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

        Public Sub New()
            _layout.Host = Me
        End Sub

        Public Property Appearance As Appearance = New Appearance
        Public Property BorderStyle As UIElementBorderStyle
        Public Property CharacterCasing As CharacterCasing
        Public Property DisplayStyle As EmbeddableElementDisplayStyle
        Public Property DrawFilter As IUIElementDrawFilter
        Public Property UseFlatMode As DefaultableBoolean
        Public Property UseOsThemes As DefaultableBoolean
        Public ReadOnly Property Layouts As New LayoutsCollection

        Public ReadOnly Property DisplayLayout As UltraGridLayout
            Get
                Return _layout
            End Get
        End Property

        Public Shadows Property DropDownStyle As UltraComboStyle
            Get
                Return If(MyBase.DropDownStyle = ComboBoxStyle.DropDownList, UltraComboStyle.DropDownList, UltraComboStyle.DropDown)
            End Get
            Set(ByVal value As UltraComboStyle)
                MyBase.DropDownStyle = If(value = UltraComboStyle.DropDownList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            End Set
        End Property

        Public Shadows Property DisplayMember As String
            Get
                Return _displayMember
            End Get
            Set(ByVal value As String)
                _displayMember = If(value, "")
                If _view IsNot Nothing Then MyBase.DisplayMember = DisplayColumn()
            End Set
        End Property

        Public Shadows Property ValueMember As String
            Get
                Return _valueMember
            End Get
            Set(ByVal value As String)
                _valueMember = If(value, "")
                If _view IsNot Nothing Then MyBase.DisplayMember = DisplayColumn()
            End Set
        End Property

        Public Shadows Property DataSource As Object
            Get
                Return _source
            End Get
            Set(ByVal value As Object)
                Dim keepText As String = Text
                _quiet += 1
                Try
                    _source = value
                    _view = ToView(value, True)
                    _layout.Bands.Build(_view)
                    MyBase.DataSource = Nothing
                    If _view IsNot Nothing Then
                        MyBase.DisplayMember = DisplayColumn()
                        MyBase.DataSource = _view
                    End If
                    SelectedIndex = -1
                    If _wanted IsNot Nothing Then
                        SetValue(_wanted)
                    ElseIf keepText <> "" Then
                        Text = keepText
                    End If
                Finally
                    _quiet -= 1
                End Try
                If _view IsNot Nothing Then RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(_layout))
                CheckValue()
            End Set
        End Property

        Public ReadOnly Property Rows As RowsCollection
            Get
                Return New RowsCollection(Me, _layout.Bands(0), _view, Nothing)
            End Get
        End Property

        ' Blank text clears the selection in every style, so any row can be picked again.
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                If String.IsNullOrEmpty(value) Then SelectedIndex = -1
                MyBase.Text = value
                CheckValue()
            End Set
        End Property

        ' Mono's list position can't be -1: a first clear moves the selection to row 0, a second one holds.
        Public Overrides Property SelectedIndex As Integer
            Get
                Return MyBase.SelectedIndex
            End Get
            Set(ByVal value As Integer)
                If value <> -1 Then
                    MyBase.SelectedIndex = value
                    Return
                End If
                _quiet += 1
                MyBase.SelectedIndex = -1
                _quiet -= 1
                MyBase.SelectedIndex = -1
            End Set
        End Property

        Public ReadOnly Property SelectedRow As UltraGridRow
            Get
                Dim i As Integer = MatchIndex(Text)
                If i < 0 Then Return Nothing
                Return New UltraGridRow(Me, _layout.Bands(0), _view, _view(i), Nothing)
            End Get
        End Property

        Public Property Value As Object
            Get
                Dim i As Integer = MatchIndex(Text)
                If i >= 0 Then Return _view(i).Item(ValueColumn())
                If Text = "" Then Return Nothing
                Return Text
            End Get
            Set(ByVal value As Object)
                SetValue(value)
                CheckValue()
            End Set
        End Property

        Public ReadOnly Property IsDroppedDown As Boolean
            Get
                Return DroppedDown
            End Get
        End Property

        Public Sub PerformAction(ByVal actionCode As UltraComboAction)
            If actionCode = UltraComboAction.Dropdown Then DroppedDown = True
        End Sub

        Public Sub ToggleDropdown()
            DroppedDown = Not DroppedDown
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private Function DisplayColumn() As String
            Dim cols As DataColumnCollection = _view.Table.Columns
            If _displayMember <> "" AndAlso cols.Contains(_displayMember) Then Return _displayMember
            If _valueMember <> "" AndAlso cols.Contains(_valueMember) Then Return _valueMember
            Return If(cols.Count > 0, cols(0).ColumnName, "")
        End Function

        Private Function ValueColumn() As String
            If _valueMember <> "" AndAlso _view.Table.Columns.Contains(_valueMember) Then Return _valueMember
            Return DisplayColumn()
        End Function

        Private Function MatchIndex(ByVal s As String) As Integer
            If _view Is Nothing Then Return -1
            Dim dc As String = DisplayColumn()
            Dim i As Integer = SelectedIndex
            If i >= 0 AndAlso i < _view.Count AndAlso SameKey(CellText(_view(i).Item(dc)), s) Then Return i
            For i = 0 To _view.Count - 1
                If SameKey(CellText(_view(i).Item(dc)), s) Then Return i
            Next
            Return -1
        End Function

        Private Sub SetValue(ByVal v As Object)
            _wanted = Nothing
            If v Is Nothing OrElse IsDBNull(v) Then
                SelectedIndex = -1
                If MyBase.DropDownStyle <> ComboBoxStyle.DropDownList Then Text = ""
                Return
            End If
            If _view IsNot Nothing Then
                Dim vc As String = ValueColumn()
                For i As Integer = 0 To _view.Count - 1
                    If CellText(_view(i).Item(vc)) = CellText(v) Then
                        SelectIndex(i)
                        Return
                    End If
                Next
            End If
            _wanted = v
            If MyBase.DropDownStyle = ComboBoxStyle.DropDownList Then SelectedIndex = -1 Else Text = CellText(v)
        End Sub

        Private Sub SelectIndex(ByVal i As Integer)
            SelectedIndex = i
            Dim s As String = CellText(_view(i).Item(DisplayColumn()))
            If Text <> s Then Text = s
        End Sub

        Private Sub CheckValue()
            If _quiet > 0 Then Return
            Dim v As Object = Value
            If Object.Equals(v, _lastValue) Then Return
            _lastValue = v
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        Private Function IsRowSelected(ByVal row As UltraGridRow) As Boolean Implements IGridHost.IsRowSelected
            Return row.Equals(SelectedRow)
        End Function

        Private Sub SetRowSelected(ByVal row As UltraGridRow, ByVal value As Boolean) Implements IGridHost.SetRowSelected
            Dim i As Integer = row.Index
            If i < 0 Then Return
            If value Then
                SelectIndex(i)
            ElseIf row.Equals(SelectedRow) Then
                SelectedIndex = -1
                If MyBase.DropDownStyle <> ComboBoxStyle.DropDownList Then Text = ""
            End If
            CheckValue()
        End Sub

        Private Sub ActivateRow(ByVal row As UltraGridRow) Implements IGridHost.ActivateRow
            SetRowSelected(row, True)
        End Sub

        Private Sub LayoutChanged() Implements IGridHost.LayoutChanged
        End Sub

        Private Sub ScrollRowIntoView(ByVal row As UltraGridRow) Implements IGridHost.ScrollRowIntoView
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            CheckValue()
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            CheckValue()
        End Sub

        Protected Overrides Sub OnDropDown(ByVal e As EventArgs)
            MyBase.OnDropDown(e)
            ' The event is raised after the list has already opened, and its Cancel flag is never
            ' read. In Infragistics, setting Cancel in BeforeDropDown keeps the list from dropping
            ' down.
            RaiseEvent BeforeDropDown(Me, New CancelEventArgs)
        End Sub

        Protected Overrides Sub OnDropDownClosed(ByVal e As EventArgs)
            MyBase.OnDropDownClosed(e)
            RaiseEvent AfterCloseUp(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            _typed = Not Char.IsControl(e.KeyChar)
        End Sub

        ' Typing completes the text with the first row that starts with it, as the original editor does.
        Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
            If _typed AndAlso MyBase.DropDownStyle = ComboBoxStyle.DropDown AndAlso _view IsNot Nothing Then
                Dim t As String = Text
                If t <> "" AndAlso MatchIndex(t) < 0 Then
                    Dim dc As String = DisplayColumn()
                    For i As Integer = 0 To _view.Count - 1
                        Dim s As String = CellText(_view(i).Item(dc))
                        If s.StartsWith(t, StringComparison.OrdinalIgnoreCase) Then
                            SelectIndex(i)
                            SelectionStart = t.Length
                            SelectionLength = s.Length - t.Length
                            Exit For
                        End If
                    Next
                End If
            End If
            _typed = False
            MyBase.OnKeyUp(e)
        End Sub
    End Class
End Namespace

' Stand-in for Xceed.Grid (the Xceed Grid for .NET, outside code that cannot be had here).
' GridControl keeps its own columns, data rows and cells and shows them in a DataGridView:
' rows are added, shown, selected and edited for real, and the current row, cell and column
' changes are raised as the program expects. The licence key that the program sets is only stored.
Imports System.ComponentModel
Imports Xceed.Grid.Collections

Namespace Xceed.Grid
    Public NotInheritable Class Licenser
        Public Shared Property LicenseKey As String
    End Class

    Public Enum HorizontalAlignment
        Left = 0
        Center = 1
        Right = 2
    End Enum

    Public Enum VerticalAlignment
        Top = 0
        Center = 1
        Bottom = 2
    End Enum

    Public Class Column
        Friend Grid As GridControl
        Friend View As DataGridViewTextBoxColumn
        Private mTitle As String
        Private mVisible As Boolean = True
        Private mWidth As Integer = 50

        Public Sub New(ByVal fieldName As String, ByVal dataType As Type)
            Me.FieldName = fieldName
            Me.DataType = dataType
            mTitle = fieldName
        End Sub

        Public ReadOnly Property FieldName As String
        Public ReadOnly Property DataType As Type
        Public ReadOnly Property Index As Integer
            Get
                Return If(Grid Is Nothing, -1, Grid.Columns.IndexOf(Me))
            End Get
        End Property

        Public Property Title As String
            Get
                Return mTitle
            End Get
            Set(ByVal value As String)
                mTitle = value
                If View IsNot Nothing Then View.HeaderText = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                If View IsNot Nothing Then View.Visible = value
            End Set
        End Property

        ''' <summary>The width shown, also after the user drags the column's edge.</summary>
        Public Property Width As Integer
            Get
                Return If(View Is Nothing, mWidth, View.Width)
            End Get
            Set(ByVal value As Integer)
                mWidth = Math.Max(value, 2)
                If View IsNot Nothing Then View.Width = mWidth
            End Set
        End Property

        ''' <summary>Numbers with decimals are shown with thousands separators and two decimals.</summary>
        Friend ReadOnly Property Format As String
            Get
                If DataType Is GetType(Double) OrElse DataType Is GetType(Single) OrElse DataType Is GetType(Decimal) Then Return "N2"
                Return ""
            End Get
        End Property
    End Class

    Public Class Cell
        Private mValue As Object

        Friend Sub New(ByVal row As CellRow, ByVal column As Column)
            ParentRow = row
            ParentColumn = column
        End Sub

        Public ReadOnly Property ParentRow As CellRow
        Public ReadOnly Property ParentColumn As Column
        Public Property HorizontalAlignment As HorizontalAlignment
            Get
                Return mHorizontal
            End Get
            Set(ByVal value As HorizontalAlignment)
                mHorizontal = value
                ParentRow.AlignmentChanged(Me)
            End Set
        End Property
        Private mHorizontal As HorizontalAlignment = HorizontalAlignment.Left
        Public Property VerticalAlignment As VerticalAlignment
            Get
                Return mVertical
            End Get
            Set(ByVal value As VerticalAlignment)
                mVertical = value
                ParentRow.AlignmentChanged(Me)
            End Set
        End Property
        Private mVertical As VerticalAlignment = VerticalAlignment.Center

        Public Property Value As Object
            Get
                Return mValue
            End Get
            Set(ByVal value As Object)
                mValue = value
                ParentRow.ValueChanged(Me)
            End Set
        End Property

        Friend Sub SetFromView(ByVal value As Object)
            mValue = value
        End Sub

        ''' <summary>The text the cell shows: numbers with decimals as "1,234,567.50".</summary>
        Public Function GetTextToPaint() As String
            If ParentRow.IsHeader Then Return ParentColumn.Title
            If mValue Is Nothing OrElse IsDBNull(mValue) Then Return ""
            If ParentColumn.Format <> "" AndAlso TypeOf mValue Is IFormattable AndAlso IsNumeric(mValue) Then
                Return CType(mValue, IFormattable).ToString(ParentColumn.Format, Nothing)
            End If
            Return mValue.ToString()
        End Function
    End Class

    ''' <summary>Any row of the grid.</summary>
    Public MustInherit Class Row
        Friend Grid As GridControl
        Public Property Tag As Object
        Public Property CanBeSelected As Boolean = True
        Public Property CanBeCurrent As Boolean = True
        ''' <summary>
        ''' CanBeCurrent and Visible are only stored here. A row is never hidden or kept from
        ''' becoming current because of them, unlike in the Xceed grid, which hides rows that are
        ''' not visible and skips rows that cannot be current.
        ''' </summary>
        Public Property Visible As Boolean = True
    End Class

    ''' <summary>A row with one cell per column of its grid.</summary>
    Public MustInherit Class CellRow
        Inherits Row
        Public ReadOnly Property Cells As New CellList

        Friend Overridable ReadOnly Property IsHeader As Boolean
            Get
                Return False
            End Get
        End Property

        Friend Sub AddCell(ByVal column As Column)
            Cells.Add(New Cell(Me, column))
        End Sub

        Friend Overridable Sub ValueChanged(ByVal cell As Cell)
        End Sub

        Friend Overridable Sub AlignmentChanged(ByVal cell As Cell)
        End Sub
    End Class

    Public Class DataRow
        Inherits CellRow
        Friend View As DataGridViewRow
        Private mFont As Font

        Public Property Font As Font
            Get
                If mFont IsNot Nothing Then Return mFont
                Return If(Grid Is Nothing, Control.DefaultFont, Grid.Font)
            End Get
            Set(ByVal value As Font)
                mFont = value
                If View IsNot Nothing Then View.DefaultCellStyle.Font = value
            End Set
        End Property

        ''' <summary>Ends the edit: the row shows the values its cells hold.</summary>
        Public Sub EndEdit()
            If View Is Nothing Then Exit Sub
            For Each c As Cell In Cells
                ValueChanged(c)
            Next
        End Sub

        Friend Overrides Sub ValueChanged(ByVal cell As Cell)
            If View Is Nothing OrElse cell.ParentColumn.View Is Nothing Then Exit Sub
            View.Cells(cell.ParentColumn.View.Index).Value = cell.Value
        End Sub

        Friend Overrides Sub AlignmentChanged(ByVal cell As Cell)
            If View Is Nothing OrElse cell.ParentColumn.View Is Nothing Then Exit Sub
            View.Cells(cell.ParentColumn.View.Index).Style.Alignment = GridControl.ToContentAlignment(cell.HorizontalAlignment, cell.VerticalAlignment)
        End Sub
    End Class

    ''' <summary>The header row that shows the columns' titles.</summary>
    Public Class ColumnManagerRow
        Inherits CellRow
        Private mHeight As Integer = 18
        Private mWordWrap As Boolean

        Public Sub New()
            CanBeCurrent = False
        End Sub

        Friend Overrides ReadOnly Property IsHeader As Boolean
            Get
                Return True
            End Get
        End Property

        Public Property Height As Integer
            Get
                Return mHeight
            End Get
            Set(ByVal value As Integer)
                mHeight = value
                If Grid IsNot Nothing Then Grid.View.ColumnHeadersHeight = Math.Max(value, 4)
            End Set
        End Property

        Public Property WordWrap As Boolean
            Get
                Return mWordWrap
            End Get
            Set(ByVal value As Boolean)
                mWordWrap = value
                If Grid IsNot Nothing Then Grid.View.ColumnHeadersDefaultCellStyle.WrapMode = If(value, DataGridViewTriState.True, DataGridViewTriState.False)
            End Set
        End Property

        Friend Overrides Sub AlignmentChanged(ByVal cell As Cell)
            If cell.ParentColumn.View Is Nothing Then Exit Sub
            cell.ParentColumn.View.HeaderCell.Style.Alignment = GridControl.ToContentAlignment(cell.HorizontalAlignment, cell.VerticalAlignment)
        End Sub

        Friend Sub Attach(ByVal grid As GridControl)
            Me.Grid = grid
            Height = mHeight
            WordWrap = mWordWrap
        End Sub
    End Class

    Public Class RowSelectorPane
        Private ReadOnly mGrid As GridControl
        Friend Sub New(ByVal grid As GridControl)
            mGrid = grid
        End Sub
        Public Property Visible As Boolean
            Get
                Return mGrid.View.RowHeadersVisible
            End Get
            Set(ByVal value As Boolean)
                mGrid.View.RowHeadersVisible = value
            End Set
        End Property
    End Class

    ''' <summary>Colours and alignment of one part of the grid.</summary>
    Public Class VisualStyle
        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property HorizontalAlignment As HorizontalAlignment = HorizontalAlignment.Left
        Public Property VerticalAlignment As VerticalAlignment = VerticalAlignment.Center
    End Class

    Public Class StyleSheet
        Public ReadOnly Property Grid As New VisualStyle
        Public ReadOnly Property ColumnManagerRow As New VisualStyle
        Public ReadOnly Property DataRows As New VisualStyle
        Public ReadOnly Property FixedFooter As New VisualStyle
    End Class

    ''' <summary>The grid: columns, fixed header rows and data rows, shown in a DataGridView.</summary>
    Public Class GridControl
        Inherits UserControl
        Implements ISupportInitialize

        Friend ReadOnly View As New DataGridView
        Private mCurrentRow As Row
        Private mCurrentColumn As Column
        Private mSyncing As Boolean
        Private mSelectionMode As SelectionMode = SelectionMode.MultiExtended

        Public Event CurrentRowChanged As EventHandler
        Public Event CurrentCellChanged As EventHandler
        Public Event CurrentColumnChanged As EventHandler

        Public Sub New()
            Columns = New ColumnList(Me)
            DataRows = New DataRowList(Me)
            SelectedRows = New SelectedRowList(Me)
            FixedHeaderRows = New RowList(Me)
            RowSelectorPane = New RowSelectorPane(Me)
            With View
                .Dock = DockStyle.Fill
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .BackgroundColor = SystemColors.Window
            End With
            Controls.Add(View)
            AddHandler View.CurrentCellChanged, AddressOf View_CurrentCellChanged
            AddHandler View.CellValueChanged, AddressOf View_CellValueChanged
            AddHandler View.SelectionChanged, AddressOf View_SelectionChanged
            AddHandler View.DataError, Sub(s, e) e.ThrowException = False
        End Sub

        ''' <summary>
        ''' UIStyle and the two inactive-selection colours are only stored here and change nothing
        ''' shown. In the Xceed grid they set the grid's look and the colours a selection has while
        ''' the grid lacks focus.
        ''' </summary>
        Public Property UIStyle As Xceed.UI.UIStyle
        Public ReadOnly Property Columns As ColumnList
        Public ReadOnly Property DataRows As DataRowList
        Public ReadOnly Property SelectedRows As SelectedRowList
        Public ReadOnly Property FixedHeaderRows As RowList
        Public ReadOnly Property DataRowTemplate As New DataRow
        Public ReadOnly Property RowSelectorPane As RowSelectorPane
        Public Property InactiveSelectionBackColor As Color
        Public Property InactiveSelectionForeColor As Color

        Public Property SelectionBackColor As Color
            Get
                Return View.DefaultCellStyle.SelectionBackColor
            End Get
            Set(ByVal value As Color)
                View.DefaultCellStyle.SelectionBackColor = value
            End Set
        End Property

        Public Property SelectionForeColor As Color
            Get
                Return View.DefaultCellStyle.SelectionForeColor
            End Get
            Set(ByVal value As Color)
                View.DefaultCellStyle.SelectionForeColor = value
            End Set
        End Property

        Public Property SelectionMode As SelectionMode
            Get
                Return mSelectionMode
            End Get
            Set(ByVal value As SelectionMode)
                mSelectionMode = value
                View.MultiSelect = value = SelectionMode.MultiSimple OrElse value = SelectionMode.MultiExtended
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return View.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                View.ReadOnly = value
            End Set
        End Property

        ''' <summary>
        ''' Only the grid's back and fore colours, the data rows' back colour and the header
        ''' alignment are applied. The data rows' fore colour and alignment and the whole
        ''' fixed-footer style are ignored, unlike the Xceed grid, which applies each part of the
        ''' style sheet.
        ''' </summary>
        Public Sub ApplyStyleSheet(ByVal sheet As StyleSheet)
            If sheet.Grid.BackColor <> Color.Empty Then View.BackgroundColor = sheet.Grid.BackColor
            If sheet.Grid.ForeColor <> Color.Empty Then View.DefaultCellStyle.ForeColor = sheet.Grid.ForeColor
            If sheet.DataRows.BackColor <> Color.Empty Then View.DefaultCellStyle.BackColor = sheet.DataRows.BackColor
            View.ColumnHeadersDefaultCellStyle.Alignment = ToContentAlignment(sheet.ColumnManagerRow.HorizontalAlignment, sheet.ColumnManagerRow.VerticalAlignment)
        End Sub

        ''' <summary>The current data row; setting it moves the current cell onto that row.</summary>
        Public Property CurrentRow As Row
            Get
                Return mCurrentRow
            End Get
            Set(ByVal value As Row)
                SetCurrent(value, If(mCurrentColumn, FirstVisibleColumn()))
            End Set
        End Property

        Public Property CurrentColumn As Column
            Get
                Return mCurrentColumn
            End Get
            Set(ByVal value As Column)
                SetCurrent(mCurrentRow, value)
            End Set
        End Property

        Public ReadOnly Property CurrentCell As Cell
            Get
                Dim r = TryCast(mCurrentRow, CellRow)
                If r Is Nothing OrElse mCurrentColumn Is Nothing Then Return Nothing
                Return r.Cells(mCurrentColumn.Index)
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Friend Shared Function ToContentAlignment(ByVal h As HorizontalAlignment, ByVal v As VerticalAlignment) As DataGridViewContentAlignment
            Dim row As Integer = If(v = VerticalAlignment.Top, 0, If(v = VerticalAlignment.Center, 1, 2))
            Dim col As Integer = If(h = HorizontalAlignment.Left, 0, If(h = HorizontalAlignment.Center, 1, 2))
            Return CType(1 << (row * 4 + col), DataGridViewContentAlignment)
        End Function

        Private Function FirstVisibleColumn() As Column
            For Each c As Column In Columns
                If c.Visible Then Return c
            Next
            Return Nothing
        End Function

        Private Sub SetCurrent(ByVal row As Row, ByVal column As Column)
            Dim rowChanged = row IsNot mCurrentRow
            Dim columnChanged = column IsNot mCurrentColumn
            If Not rowChanged AndAlso Not columnChanged Then Exit Sub
            mCurrentRow = row
            mCurrentColumn = column
            Dim dr = TryCast(row, DataRow)
            mSyncing = True
            Try
                If dr Is Nothing OrElse dr.View Is Nothing OrElse column Is Nothing OrElse Not column.Visible Then
                    If dr Is Nothing Then View.CurrentCell = Nothing
                Else
                    View.CurrentCell = dr.View.Cells(column.View.Index)
                End If
            Catch ex As InvalidOperationException
            Finally
                mSyncing = False
            End Try
            If rowChanged Then RaiseEvent CurrentRowChanged(Me, EventArgs.Empty)
            If columnChanged Then RaiseEvent CurrentColumnChanged(Me, EventArgs.Empty)
            RaiseEvent CurrentCellChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub View_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs)
            If mSyncing Then Exit Sub
            ' The view drops its current cell when it is (re)bound or shown; the grid keeps its own.
            Dim vc = View.CurrentCell
            If vc IsNot Nothing Then SetCurrent(DataRows(vc.RowIndex), Columns(vc.ColumnIndex))
        End Sub

        Private Sub View_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
            If mSyncing Then Exit Sub
            SelectedRows.Items.Clear()
            For Each vr As DataGridViewRow In View.SelectedRows
                SelectedRows.Items.Add(DataRows(vr.Index))
            Next
        End Sub

        Private Sub View_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.RowIndex >= DataRows.Count Then Exit Sub
            DataRows(e.RowIndex).Cells(e.ColumnIndex).SetFromView(View.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
        End Sub

        Friend Sub ColumnAdded(ByVal column As Column)
            column.Grid = Me
            ' Each column is made not sortable, so a click on its header does nothing here, unlike
            ' the Xceed grid, which sorts by a column when its header is clicked.
            column.View = New DataGridViewTextBoxColumn With {
                .Name = column.FieldName, .HeaderText = column.Title, .Visible = column.Visible,
                .Width = column.Width, .SortMode = DataGridViewColumnSortMode.NotSortable}
            column.View.DefaultCellStyle.Format = column.Format
            If column.Format <> "" Then column.View.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            View.Columns.Add(column.View)
            For Each r As Row In FixedHeaderRows
                If TypeOf r Is CellRow Then CType(r, CellRow).AddCell(column)
            Next
            For Each r As DataRow In DataRows
                r.AddCell(column)
            Next
        End Sub

        Friend Function NewDataRow() As DataRow
            ' Only CanBeSelected is taken from DataRowTemplate. Its font, tag and other settings
            ' are not, unlike the Xceed grid, where each new data row starts as a copy of the
            ' template.
            Dim r As New DataRow With {.Grid = Me, .CanBeSelected = DataRowTemplate.CanBeSelected}
            For Each c As Column In Columns
                r.AddCell(c)
            Next
            mSyncing = True
            Try
                r.View = View.Rows(View.Rows.Add())
                If mCurrentRow Is Nothing Then View.CurrentCell = Nothing
            Finally
                mSyncing = False
            End Try
            r.View.Tag = r
            Return r
        End Function

        Friend Sub RowsCleared()
            mSyncing = True
            Try
                View.Rows.Clear()
            Finally
                mSyncing = False
            End Try
            SelectedRows.Items.Clear()
            If TypeOf mCurrentRow Is DataRow Then SetCurrent(Nothing, mCurrentColumn)
        End Sub

        Friend Sub RowSelected(ByVal row As DataRow, ByVal selected As Boolean)
            If row.View Is Nothing Then Exit Sub
            mSyncing = True
            Try
                row.View.Selected = selected
            Finally
                mSyncing = False
            End Try
        End Sub
    End Class
End Namespace

Namespace Xceed.Grid.Collections
    ''' <summary>What the grid's lists share: their items in order, counted and read by index.</summary>
    Public MustInherit Class ItemList(Of T)
        Implements IEnumerable(Of T)
        Friend ReadOnly Items As New List(Of T)

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As T
            Get
                Return Items(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return Items.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class ColumnList
        Inherits ItemList(Of Column)
        Private ReadOnly mGrid As GridControl

        Friend Sub New(ByVal grid As GridControl)
            mGrid = grid
        End Sub

        ''' <summary>The column of that field name, whatever its case; Nothing when there is none.</summary>
        Default Public Overloads ReadOnly Property Item(ByVal fieldName As String) As Column
            Get
                Return Items.Find(Function(c) String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Function IndexOf(ByVal column As Column) As Integer
            Return Items.IndexOf(column)
        End Function

        Public Sub Add(ByVal column As Column)
            Items.Add(column)
            mGrid.ColumnAdded(column)
        End Sub
    End Class

    Public Class CellList
        Inherits ItemList(Of Cell)

        ''' <summary>The cell of the column with that field name, whatever its case.</summary>
        Default Public Overloads ReadOnly Property Item(ByVal fieldName As String) As Cell
            Get
                Dim c = Items.Find(Function(x) String.Equals(x.ParentColumn.FieldName, fieldName, StringComparison.OrdinalIgnoreCase))
                If c Is Nothing Then Throw New ArgumentException("No column has the field name " & fieldName & ".", NameOf(fieldName))
                Return c
            End Get
        End Property

        Friend Sub Add(ByVal cell As Cell)
            Items.Add(cell)
        End Sub
    End Class

    Public Class RowList
        Inherits ItemList(Of Row)
        Protected ReadOnly Grid As GridControl

        Friend Sub New(ByVal grid As GridControl)
            Me.Grid = grid
        End Sub

        ''' <summary>Adds a fixed row; a column manager row takes one cell per column, now and later.</summary>
        Public Overridable Sub Add(ByVal row As Row)
            Items.Add(row)
            Dim header = TryCast(row, ColumnManagerRow)
            If header IsNot Nothing Then
                For Each c As Column In Grid.Columns
                    header.AddCell(c)
                Next
                header.Attach(Grid)
            End If
        End Sub
    End Class

    Public Class DataRowList
        Inherits ItemList(Of DataRow)
        Private ReadOnly mGrid As GridControl

        Friend Sub New(ByVal grid As GridControl)
            mGrid = grid
        End Sub

        ''' <summary>Adds an empty row at the end, with one cell per column, and returns it.</summary>
        Public Function AddNew() As DataRow
            Dim r = mGrid.NewDataRow()
            Items.Add(r)
            Return r
        End Function

        Public Sub Clear()
            Items.Clear()
            mGrid.RowsCleared()
        End Sub
    End Class

    ''' <summary>The selected data rows. In SelectionMode.One a row that is selected also becomes current.</summary>
    Public Class SelectedRowList
        Inherits RowList

        Friend Sub New(ByVal grid As GridControl)
            MyBase.New(grid)
        End Sub

        Public Overrides Sub Add(ByVal row As Row)
            If Not row.CanBeSelected OrElse Items.Contains(row) Then Exit Sub
            If Grid.SelectionMode = SelectionMode.One Then Clear()
            Items.Add(row)
            If TypeOf row Is DataRow Then Grid.RowSelected(CType(row, DataRow), True)
            If Grid.SelectionMode = SelectionMode.One Then Grid.CurrentRow = row
        End Sub

        Public Sub Clear()
            For Each r As Row In Items
                If TypeOf r Is DataRow Then Grid.RowSelected(CType(r, DataRow), False)
            Next
            Items.Clear()
        End Sub
    End Class
End Namespace

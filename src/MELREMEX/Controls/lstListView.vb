Imports MELREMEX.Coms

Namespace Controls
    ''' <summary>
    ''' A list that shows the rows of a query (run on the sqlAdapter connection) or of a table.
    ''' Its columns come from the layout in tblSys_CtlText (caption "col:title,..." of the rows
    ''' the layout filter selects), else from the table. htbItemFormat styles the rows that a
    ''' filter selects: "FCBlue" blue text, "B-" bold, "BCWhiteSmoke" grey background.
    ''' </summary>
    Public Class lstListView
        Inherits ListView

        ''' <summary>
        ''' The bound table; each item's Tag points to one of its rows.
        ''' </summary>
        Private mTable As DataTable
        ''' <summary>
        ''' Remembered so that refreshLst() with no arguments can run the same query and layout
        ''' again.
        ''' </summary>
        Private mLastSql As String = ""
        Private mLastLayout As String = ""

        Public Event FocusItemChanged(ByRef lstItm As ListViewItem)
        ''' <summary>
        ''' A handler sets cancel to True to stop the voucher from opening.
        ''' </summary>
        Public Event BeforeEditPH(ByRef cancel As Boolean)

        Public Property IDF As String
        Public Property SetHightlightColumns As String
        Public Property ShowID As Boolean
        Public Property Strikeout_FielName As String
        Public Property Get_SetFormatDate As Date_Type
        ''' <summary>
        ''' Key: a DataTable.Select filter expression; value: a style string that may hold several
        ''' of the tokens.
        ''' </summary>
        Public ReadOnly Property htbItemFormat As New Hashtable

        Public Sub New()
            View = View.Details
            FullRowSelect = True
            HideSelection = False
        End Sub

        Public Property DataSource As DataTable
            Get
                Return mTable
            End Get
            Set(ByVal value As DataTable)
                mTable = value
                ' The remembered query is left unchanged, so a later refreshLst() with no
                ' arguments re-runs it and replaces this table.
                Fill()
            End Set
        End Property

        Public ReadOnly Property Data_Source As DataTable
            Get
                Return mTable
            End Get
        End Property

        ''' <summary>Runs sql (or binds table when sql is ""); no arguments re-run the last query.</summary>
        Public Sub refreshLst(Optional ByVal sql As String = "", Optional ByVal layoutFilter As String = "", Optional ByVal table As DataTable = Nothing)
            ' The replay applies only when all three arguments are empty; passing only a table
            ' binds that table and clears the remembered query.
            If sql = "" AndAlso table Is Nothing AndAlso layoutFilter = "" Then
                sql = mLastSql
                layoutFilter = mLastLayout
                ' With no remembered query, the current table is rebound, which re-reads the
                ' layout and re-applies the formats.
                If sql = "" Then table = mTable
            End If
            mLastSql = sql
            mLastLayout = layoutFilter
            ' When both are given, sql wins over table.
            If sql <> "" Then table = sqlAdapter.QueryTable(sql)
            mTable = table
            Fill()
        End Sub

        Private Function Layout() As List(Of String())
            Dim cols As New List(Of String())
            If mLastLayout <> "" Then
                Try
                    ' The layout filter is appended as it stands after "where".
                    For Each r As DataRow In sqlAdapter.QueryTable("select caption from tblSys_CtlText where " & mLastLayout).Rows
                        For Each part As String In CString(r(0)).Split(","c)
                            Dim p As String() = part.Split(":"c)
                            ' For "so_ct:No,ngay_ct", so_ct gets the title "No" and ngay_ct its
                            ' own name; names not in the table are dropped.
                            If mTable.Columns.Contains(p(0).Trim()) Then cols.Add({p(0).Trim(), If(p.Length > 1, p(1).Trim(), p(0).Trim())})
                        Next
                    Next
                Catch ex As Exception
                    ' On failure the error is logged and the table's own columns are used.
                    LogDefect(ex, mLastLayout)
                End Try
            End If
            If cols.Count = 0 Then
                For Each c As DataColumn In mTable.Columns
                    ' The ID column is hidden (the name is compared ignoring case) unless ShowID.
                    If ShowID OrElse Not c.ColumnName.Equals("ID", StringComparison.OrdinalIgnoreCase) Then cols.Add({c.ColumnName, c.ColumnName})
                Next
            End If
            Return cols
        End Function

        Private Sub Fill()
            ' Suspends repainting during the rebuild; when mTable is Nothing the list is just left
            ' empty.
            BeginUpdate()
            Items.Clear()
            Columns.Clear()
            If mTable IsNot Nothing Then
                Dim cols As List(Of String()) = Layout()
                For Each c As String() In cols
                    Columns.Add(c(0), c(1), 100)
                Next
                For Each r As DataRow In mTable.Rows
                    Dim item As ListViewItem = Nothing
                    For Each c As String() In cols
                        Dim text As String = FormatValue(r(c(0)))
                        ' The first column becomes the item text and the rest become subitems, in
                        ' the same order as Columns.
                        If item Is Nothing Then item = New ListViewItem(text) Else item.SubItems.Add(text)
                    Next
                    ' With no columns an item is still added, so its row stays reachable through
                    ' Tag.
                    If item Is Nothing Then item = New ListViewItem("")
                    item.Tag = r
                    Items.Add(item)
                Next
                ApplyFormats()
            End If
            EndUpdate()
        End Sub

        Private Function FormatValue(ByVal o As Object) As String
            If IsDBNull(o) Then Return ""
            ' Dates are shown without their time.
            If TypeOf o Is Date Then Return CDate(o).ToString("dd/MM/yyyy")
            ' Floating and decimal values get grouping and up to two decimals; under en-US
            ' 1234.567 shows as "1,234.57" and 5 as "5". Integers fall through to ToString with no
            ' grouping.
            If TypeOf o Is Double OrElse TypeOf o Is Decimal OrElse TypeOf o Is Single Then Return CDouble(o, 0).ToString("#,##0.##")
            Return o.ToString()
        End Function

        Private Sub ApplyFormats()
            For Each key As Object In htbItemFormat.Keys
                Dim rows As DataRow()
                Try
                    ' A filter that Select rejects is skipped silently.
                    rows = mTable.Select(CStr(key))
                Catch
                    Continue For
                End Try
                Dim style As String = CStr(htbItemFormat(key))
                For Each item As ListViewItem In Items
                    ' Items are matched to rows by reference through Tag.
                    If Array.IndexOf(rows, item.Tag) < 0 Then Continue For
                    If style.Contains("FCBlue") Then item.ForeColor = Color.Blue
                    If style.Contains("BCWhiteSmoke") Then item.BackColor = Color.WhiteSmoke
                    ' The tokens combine, and when two keys match the same item the later one sets
                    ' its colours; Hashtable key order is not defined.
                    If style.Contains("B-") Then item.Font = New Font(Font, FontStyle.Bold)
                Next
            Next
        End Sub

        ''' <summary>The row of the focused (else the first selected) item; Nothing when none.</summary>
        Public Function DatarowFocused(Optional ByVal b As Boolean = True) As DataRow
            ' The focused item comes before the selection.
            If FocusedItem IsNot Nothing Then Return CType(FocusedItem.Tag, DataRow)
            If SelectedItems.Count > 0 Then Return CType(SelectedItems(0).Tag, DataRow)
            Return Nothing
        End Function

        Public Function Datarow(ByVal i As Integer) As DataRow
            ' Throws ArgumentOutOfRangeException for an index outside Items.
            Return CType(Items(i).Tag, DataRow)
        End Function

        Protected Overrides Sub OnItemSelectionChanged(ByVal e As ListViewItemSelectionChangedEventArgs)
            MyBase.OnItemSelectionChanged(e)
            ' Deselection raises nothing.
            If e.IsSelected Then
                Dim item As ListViewItem = e.Item
                RaiseEvent FocusItemChanged(item)
            End If
        End Sub

        ''' <summary>A double click or Enter on a voucher row asks the host to open the voucher.</summary>
        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            ' EditPH works from the focused item, not from the point that was clicked.
            EditPH()
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            ' MyBase raises KeyDown first, so a handler that sets Handled stops Enter from opening
            ' the voucher.
            If e.KeyCode = Keys.Enter AndAlso Not e.Handled Then EditPH()
        End Sub

        Private Sub EditPH()
            Dim r As DataRow = DatarowFocused(True)
            ' Only rows that have a RecID column can open a voucher; any other row does nothing.
            If r Is Nothing OrElse Not r.Table.Columns.Contains("RecID") Then Exit Sub
            Dim cancel As Boolean = False
            RaiseEvent BeforeEditPH(cancel)
            If cancel Then Exit Sub
            ' ma_ct is passed when the row has it, otherwise "".
            Events_Throw.EventEditPH(CInt64(r("RecID")), If(r.Table.Columns.Contains("ma_ct"), CString(r("ma_ct")), ""), "", "")
        End Sub
    End Class
End Namespace

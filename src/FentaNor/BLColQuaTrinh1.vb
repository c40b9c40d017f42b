' Keeps BLQuaTrinh1 records in a SortedList and moves them between a database, the record objects
' and WinForms controls. The load methods run a stored procedure named from TableName and a
' suffix, over DBWork for SQL Server or ACCWork for OleDb. They copy every row into memory and
' close the reader before building one record per row, and each record carries the same
' connection, TableName and DataIOMethod. Save and Delete walk the list and call each record's
' Access or SQL Server overload, chosen by its DataIOMethod. Errors are shown in a message box
' instead of being thrown, so a Boolean result left unset comes back False.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Windows.Forms
Public Class BLColQuaTrinh1
    Inherits ZENLETECBaseDataClass
    Implements IEnumerable
    ''' <summary>
    ''' Keys are Integers from the one-argument Add, caller-supplied keys, or record IDs. SortedList
    ''' compares keys with each other, so mixing key types that cannot be compared, such as Integer
    ''' with String, makes the Add fail. Enumeration follows key order, not insertion order.
    ''' </summary>
    Dim mCol As New SortedList()
    Public Sub Add(ByRef mObj As BLQuaTrinh1)
        Try
            ' The key starts at the current count and moves up past any key still in use, so a
            ' Remove does not make the next key a duplicate.
            Dim nextKey As Integer = mCol.Count
            ' For example, with keys 0, 1 and 2 and key 1 removed, Count is 2. Key 2 is taken, so
            ' the new record gets key 3.
            While mCol.ContainsKey(nextKey)
                nextKey += 1
            End While
            mCol.Add(nextKey, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' A duplicate or Nothing key makes SortedList.Add throw; the error is shown and the record is
    ''' not added.
    ''' </summary>
    Public Sub Add(ByRef mObj As BLQuaTrinh1, ByRef Key As Object)
        Try
            mCol.Add(Key, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The value of KeyID is never read; it exists only to select this overload. Because the
    ''' record's ID is the key, a second record with the same ID is rejected.
    ''' </summary>
    Public Sub Add(ByRef mObj As BLQuaTrinh1, ByRef KeyID As Boolean)
        Try
            mCol.Add(mObj.ID, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '-------------------------
    Public Function LoadAll() As Boolean
        ' The reader is declared outside Try so the Catch can close it. If ExecuteReader itself
        ' fails, dr is still Nothing.
        Dim dr As SqlDataReader
        Try
            Dim strSQL As String = TableName & "_Load_All"
            Dim Cmd As New SqlCommand
            Cmd.CommandText = strSQL
            Cmd.Connection = DBWork
            Cmd.CommandType = CommandType.StoredProcedure
            ' DBWork must already be open; this method never opens or closes the connection.
            dr = Cmd.ExecuteReader
            Dim Arr As New ArrayList

            ' All rows are buffered first, so the reader is closed and the connection is free
            ' before any record is built.
            While dr.Read
                ' VB array bounds are inclusive, so an upper bound of FieldCount - 1 gives exactly
                ' one slot per column.
                Dim items(dr.FieldCount - 1) As Object
                dr.GetValues(items)
                Arr.Add(items)
            End While
            dr.Close()
            Dim item As Object
            Dim mObj As BLQuaTrinh1
            For Each item In Arr
                mObj = New BLQuaTrinh1
                mObj.DBWork = DBWork
                mObj.TableName = TableName
                mObj.DataIOMethod = DataIOMethod

                ' Columns are read by position and must come back as ID, Parent, TuNgay, DenNgay,
                ' Name1, Name2, ChiChu. A DBNull becomes 0, "" or 1/1/1900.
                mObj.ID = IIf(Not IsDBNull(item(0)), item(0), 0)
                mObj.Parent = IIf(Not IsDBNull(item(1)), item(1), 0)
                mObj.TuNgay = IIf(Not IsDBNull(item(2)), item(2), #1/1/1900#)
                mObj.DenNgay = IIf(Not IsDBNull(item(3)), item(3), #1/1/1900#)
                mObj.Name1 = IIf(Not IsDBNull(item(4)), item(4), "")
                mObj.Name2 = IIf(Not IsDBNull(item(5)), item(5), "")
                ' If the procedure returns fewer than seven columns, this indexing throws. Records
                ' from earlier rows stay in the collection, and the method returns False.
                mObj.ChiChu = IIf(Not IsDBNull(item(6)), item(6), "")
                ' Rows are added under positional keys after any existing keys. Calling a load
                ' method twice appends a second copy rather than replacing the first.
                Me.Add(mObj)
                mObj = Nothing
            Next
            LoadAll = True
            Cmd = Nothing
        Catch ex As Exception
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' IsAccess is never read; it only selects this OleDb version, which runs against ACCWork.
    ''' </summary>
    Public Function LoadAll(ByRef IsAccess As Boolean) As Boolean
        Dim dr As OleDbDataReader
        Try
            Dim strSQL As String = TableName & "_Load_All"
            Dim Cmd As New OleDbCommand
            Cmd.CommandText = strSQL
            Cmd.Connection = ACCWork
            Cmd.CommandType = CommandType.StoredProcedure
            dr = Cmd.ExecuteReader
            Dim Arr As New ArrayList

            While dr.Read
                Dim items(dr.FieldCount - 1) As Object
                dr.GetValues(items)
                Arr.Add(items)
            End While
            dr.Close()
            Dim item As Object
            Dim mObj As BLQuaTrinh1
            For Each item In Arr
                mObj = New BLQuaTrinh1
                mObj.ACCWork = ACCWork
                mObj.TableName = TableName
                mObj.DataIOMethod = DataIOMethod

                mObj.ID = IIf(Not IsDBNull(item(0)), item(0), 0)
                mObj.Parent = IIf(Not IsDBNull(item(1)), item(1), 0)
                mObj.TuNgay = IIf(Not IsDBNull(item(2)), item(2), #1/1/1900#)
                mObj.DenNgay = IIf(Not IsDBNull(item(3)), item(3), #1/1/1900#)
                mObj.Name1 = IIf(Not IsDBNull(item(4)), item(4), "")
                mObj.Name2 = IIf(Not IsDBNull(item(5)), item(5), "")
                mObj.ChiChu = IIf(Not IsDBNull(item(6)), item(6), "")
                Me.Add(mObj)
                mObj = Nothing
            Next
            LoadAll = True
            Cmd = Nothing
        Catch ex As Exception
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function LoadByParent(ByRef Parent As Integer) As Boolean
        Dim dr As SqlDataReader
        Try
            Dim strSQL As String = TableName & "_Load_ByParent"
            Dim Cmd As New SqlCommand
            Cmd.CommandText = strSQL
            Cmd.Connection = DBWork
            Cmd.Parameters.AddWithValue("@mvarParent", Parent)
            Cmd.CommandType = CommandType.StoredProcedure
            dr = Cmd.ExecuteReader
            Dim Arr As New ArrayList

            While dr.Read
                Dim items(dr.FieldCount - 1) As Object
                dr.GetValues(items)
                Arr.Add(items)
            End While
            dr.Close()
            Dim item As Object
            Dim mObj As BLQuaTrinh1
            For Each item In Arr
                mObj = New BLQuaTrinh1
                mObj.DBWork = DBWork
                mObj.TableName = TableName
                mObj.DataIOMethod = DataIOMethod

                mObj.ID = IIf(Not IsDBNull(item(0)), item(0), 0)
                mObj.Parent = IIf(Not IsDBNull(item(1)), item(1), 0)
                mObj.TuNgay = IIf(Not IsDBNull(item(2)), item(2), #1/1/1900#)
                mObj.DenNgay = IIf(Not IsDBNull(item(3)), item(3), #1/1/1900#)
                mObj.Name1 = IIf(Not IsDBNull(item(4)), item(4), "")
                mObj.Name2 = IIf(Not IsDBNull(item(5)), item(5), "")
                mObj.ChiChu = IIf(Not IsDBNull(item(6)), item(6), "")
                Me.Add(mObj)
                mObj = Nothing
            Next
            LoadByParent = True
        Catch ex As Exception
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function LoadByParent(ByRef Parent As Integer, ByRef IsAccess As Boolean) As Boolean
        Dim dr As OleDbDataReader
        Try
            Dim strSQL As String = TableName & "_Load_ByParent"
            Dim Cmd As New OleDbCommand
            Cmd.CommandText = strSQL
            Cmd.Connection = ACCWork
            ' OleDb matches parameters by position, not by name, so the procedure's first
            ' parameter receives Parent.
            Cmd.Parameters.AddWithValue("@mvarParent", Parent)
            Cmd.CommandType = CommandType.StoredProcedure
            dr = Cmd.ExecuteReader
            Dim Arr As New ArrayList

            While dr.Read
                Dim items(dr.FieldCount - 1) As Object
                dr.GetValues(items)
                Arr.Add(items)
            End While
            dr.Close()
            Dim item As Object
            Dim mObj As BLQuaTrinh1
            For Each item In Arr
                mObj = New BLQuaTrinh1
                mObj.ACCWork = ACCWork
                mObj.TableName = TableName
                mObj.DataIOMethod = DataIOMethod

                mObj.ID = IIf(Not IsDBNull(item(0)), item(0), 0)
                mObj.Parent = IIf(Not IsDBNull(item(1)), item(1), 0)
                mObj.TuNgay = IIf(Not IsDBNull(item(2)), item(2), #1/1/1900#)
                mObj.DenNgay = IIf(Not IsDBNull(item(3)), item(3), #1/1/1900#)
                mObj.Name1 = IIf(Not IsDBNull(item(4)), item(4), "")
                mObj.Name2 = IIf(Not IsDBNull(item(5)), item(5), "")
                mObj.ChiChu = IIf(Not IsDBNull(item(6)), item(6), "")
                Me.Add(mObj)
                mObj = Nothing
            Next
            LoadByParent = True
            Cmd = Nothing
        Catch ex As Exception
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Records whose DataIOMethod is neither value are not deleted in the store but are still
    ''' dropped by RemoveAll. If one record's Delete throws, the loop stops and RemoveAll is
    ''' skipped. Records already deleted then remain in the list.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Try
            Dim mObj As BLQuaTrinh1
            Dim IDic As IDictionaryEnumerator = mCol.GetEnumerator
            While IDic.MoveNext
                mObj = CType(IDic.Value, BLQuaTrinh1)
                If mObj.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObj.Delete(True)
                ElseIf mObj.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Delete()
                End If
            End While
            Me.RemoveAll()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Records are saved in key order and stay in the list. If one Save throws, earlier records are
    ''' already written and later ones are not.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Try
            Dim mObj As BLQuaTrinh1
            Dim IDic As IDictionaryEnumerator = mCol.GetEnumerator
            While IDic.MoveNext
                mObj = CType(IDic.Value, BLQuaTrinh1)
                If mObj.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObj.Save(True)
                ElseIf mObj.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Save()
                End If
            End While
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' vntIndexKey is a key, not a position. A missing key gives Nothing from the non-generic
    ''' SortedList. A key that cannot be compared with the stored keys throws, which is shown in a
    ''' message, and Nothing is returned.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BLQuaTrinh1
        Get
            Try
                Item = mCol.Item(vntIndexKey)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get

    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count
        End Get
    End Property

    ''' <summary>
    ''' Yields the records themselves in key order.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        GetEnumerator = mCol.Values.GetEnumerator()
    End Function

    ''' <summary>
    ''' Passing a BLQuaTrinh1 picks this overload over Remove(Object). When neither the value nor
    ''' the ID matches, SortedList.Remove ignores the missing key, so nothing changes.
    ''' </summary>
    Public Sub Remove(ByRef mObj As BLQuaTrinh1)
        ' This looks the entry up by value first. Entries added by the load methods are keyed by
        ' position, so their key need not equal their ID; the ID is used only when no value matches.
        Dim idx As Integer = mCol.IndexOfValue(mObj)
        If idx >= 0 Then
            mCol.RemoveAt(idx)
        Else
            mCol.Remove(mObj.ID)
        End If
    End Sub

    ''' <summary>
    ''' A missing key is ignored; a Nothing key throws, and the error is shown.
    ''' </summary>
    Public Sub Remove(ByRef Key As Object)
        Try
            mCol.Remove(Key)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub New()
    End Sub
    ''' <summary>
    ''' The table name becomes the prefix of the procedure names, so a table named T calls
    ''' T_Load_All and T_Load_ByParent.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        TableName = Table
    End Sub
    ''' <summary>
    ''' The form receives this collection instance itself. Captions and labels that are blank or
    ''' only whitespace keep the form's defaults. The result is True only when the dialog closes
    ''' with OK.
    ''' </summary>
    Public Function InputData(Optional ByRef frmCaption As String = "", Optional ByRef lblName1 As String = "", Optional ByRef lblName2 As String = "") As Boolean
        Dim Frm As New frmQuaTrinh1
        Try
            Frm.InputData = True
            Frm.Col = Me
            If Trim(frmCaption) <> "" Then
                Frm.Text = frmCaption
            End If
            If Trim(lblName1) <> "" Then
                Frm.lblName1.Text = lblName1
            End If
            If Trim(lblName2) <> "" Then
                Frm.lblName2.Text = lblName2
            End If
            Frm.ShowDialog()
            If Frm.DialogResult = DialogResult.OK Then
                InputData = True
            Else
                InputData = False
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            Frm.Dispose()
            Frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InputData = False
        End Try
    End Function
    Public Function ShowToListView(ByVal Lv As ListView, Optional ByVal AddItem As Boolean = False) As Boolean

        If Lv IsNot Nothing Then
            ' Clearing the sorter keeps rows in the order they are added instead of having a
            ' comparer reorder them.
            Lv.ListViewItemSorter = Nothing
        End If
        'Add New Item
        If AddItem Then
            Dim lvItem As New ListViewItem()
            lvItem.Text = "Add New..."
            ' The marker string in Tag sets this row apart from record rows, which each record
            ' adds itself.
            lvItem.Tag = "ZENLETEC_ADD_NEW"

            Lv.Items.Add(lvItem)
            Dim col As Integer
            ' The item already holds its text as the first subitem, so three columns give it four
            ' subitems in all.
            For col = 1 To Lv.Columns.Count
                lvItem.SubItems.Add("")
            Next
            ' Bold is added to the item's current style without dropping other style flags.
            lvItem.Font = New System.Drawing.Font(lvItem.Font, lvItem.Font.Style Or FontStyle.Bold)

        End If
        'items
        For Each MO As BLQuaTrinh1 In mCol.Values
            ' Each record adds its own row; existing rows in the ListView are not cleared first.
            MO.ShowToListView(Lv)
        Next
        Return True
    End Function
    Public Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        Dim mObj As BLQuaTrinh1
        Try
            cbShow.Items.Clear()
            For Each mObj In mCol.Values
                ' The ComboBox holds the records themselves, so without a DisplayMember each one's
                ' ToString gives the text shown.
                cbShow.Items.Add(mObj)
                mObj = Nothing
            Next
            ShowToComboBox = True
        Catch ex As Exception
            ' Unlike the other handlers, this one shows ex.ToString, which includes the stack
            ' trace.
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Sub RemoveAll()
        ' Clears only the in-memory list; nothing is deleted from the database.
        mCol.Clear()
    End Sub

End Class

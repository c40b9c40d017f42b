''' <summary>
''' Keeps BLData1 records in a SortedList keyed by integers and moves them between a database,
''' WinForms dialogs and list views. The load methods call a stored procedure named after TableName
''' and buffer every row. They then build one BLData1 per row, hand it the same connection, table
''' name and I/O mode, and append it with the key-generating Add, so records keep the order the
''' procedure returned them in. SQL Server methods use DBWork and OLE DB methods use ACCWork, so the
''' matching connection must be set before loading. Most members catch errors and show them in a
''' message box rather than raising them, so callers see False or Nothing instead of an exception.
''' </summary>
Public Class BLColData1
    Inherits ZENLETECBaseDataClass

    Implements System.Collections.IEnumerable
    ''' <summary>
    ''' Holds the records; SortedList keeps entries ordered by key, so enumeration, list-view
    ''' display and the next generated key all follow key order.
    ''' </summary>
    Private mCol As System.Collections.SortedList

    Public Sub Add(ByRef mObj As BLData1)
        Try
            ' The key is one past the highest key, so items added this way sort in insertion order:
            ' in an empty list the first gets 0, the third gets 2.
            Dim nNext As Integer = 0
            If mCol.Count > 0 Then nNext = CInt(mCol.GetKey(mCol.Count - 1)) + 1
            mCol.Add(nNext, mObj)
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub Add(ByRef mObj As BLData1, ByRef nKey As Integer)
        Try
            ' A key already present makes SortedList.Add throw; the message is shown, the new
            ' object is left out and the existing entry is kept.
            mCol.Add(nKey, mObj)
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub Add(ByRef mObj As BLData1, ByRef KeyID As Boolean)
        Try
            ' Keys by the object's own ID, so two records with the same ID cannot both be stored:
            ' the second is rejected with a message.
            mCol.Add(mObj.ID, mObj)
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Methol SQL server mode"
    ''' <summary>
    ''' Appends every row the procedure returns to the items already held, without clearing them
    ''' first; returns True on success and False, the function's default, after an error has been
    ''' shown.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim rdat As SqlClient.SqlDataReader
        Try
            Dim mSql As String
            Dim cmd As New SqlClient.SqlCommand

            ' With TableName "Unit" the procedure called is Unit_Load_All.
            mSql = TableName + "_Load_All"
            cmd.CommandText = mSql
            cmd.Connection = DBWork
            cmd.CommandType = CommandType.StoredProcedure

            ' All rows are copied into object arrays and the reader is closed before any BLData1
            ' is built, so no open reader holds the connection while the objects are set up.
            rdat = cmd.ExecuteReader
            Dim rtn As New ArrayList
            Do While rdat.Read()
                ' Sized to the row's column count; GetValues fills it, copying DBNull.Value for
                ' NULL columns.
                Dim dt(rdat.FieldCount - 1) As Object
                rdat.GetValues(dt)
                rtn.Add(dt)
                dt = Nothing
            Loop
            rdat.Close()

            Dim mData As BLData1
            For Each p In rtn
                mData = New BLData1
                mData.DBWork = DBWork
                mData.TableName = TableName
                mData.DataIOMethod = DataIOMethod
                ' Columns are read by position: the procedure must return ID, Parent, So1, So2,
                ' Ten and GhiChu as its first six columns, otherwise indexing throws and the load
                ' stops with a message.
                mData.ID = p(0)
                mData.Parent = p(1)
                mData.So1 = p(2)
                mData.So2 = p(3)
                mData.Ten = p(4)
                mData.GhiChu = p(5)
                Me.Add(mData)
                mData = Nothing
            Next
            LoadAll = True
            cmd = Nothing
        Catch ex As Exception
            ' rdat is still Nothing if ExecuteReader failed, hence the check before closing.
            If rdat IsNot Nothing AndAlso Not rdat.IsClosed Then rdat.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region "Method Access Mode"
    ''' <summary>
    ''' Passing any Boolean selects this OLE DB version of LoadAll, which runs the same procedure on
    ''' ACCWork and builds records the same way.
    ''' </summary>
    Public Function LoadAll(ByRef IsAccess As Boolean) As Boolean
        Dim rdat As OleDb.OleDbDataReader
        Try
            Dim mSql As String
            Dim cmd As New OleDb.OleDbCommand
            mSql = TableName + "_Load_All"
            cmd.CommandText = mSql
            cmd.Connection = ACCWork
            cmd.CommandType = CommandType.StoredProcedure

            rdat = cmd.ExecuteReader
            Dim rtn As New ArrayList
            Do While rdat.Read()
                Dim dt(rdat.FieldCount - 1) As Object
                rdat.GetValues(dt)
                rtn.Add(dt)
                dt = Nothing
            Loop
            rdat.Close()

            Dim mData As BLData1
            For Each p In rtn
                mData = New BLData1
                ' Records loaded here carry ACCWork, not DBWork.
                mData.ACCWork = ACCWork
                mData.TableName = TableName
                mData.DataIOMethod = DataIOMethod
                mData.ID = p(0)
                mData.Parent = p(1)
                mData.So1 = p(2)
                mData.So2 = p(3)
                mData.Ten = p(4)
                mData.GhiChu = p(5)
                Me.Add(mData)
                mData = Nothing
            Next
            LoadAll = True
            cmd = Nothing
        Catch ex As Exception
            If rdat IsNot Nothing AndAlso Not rdat.IsClosed Then rdat.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region "Method SQL server mode"
    ''' <summary>
    ''' Loads only the rows the procedure returns for the given parent and appends them like
    ''' LoadAll; items already in the list stay.
    ''' </summary>
    Public Function LoadByParent(ByRef Parent As Integer) As Boolean
        Dim rdat As SqlClient.SqlDataReader
        Try
            Dim mSql As String
            Dim cmd As New SqlClient.SqlCommand

            mSql = TableName + "_Load_ByParent"
            cmd.CommandText = mSql
            cmd.Connection = DBWork
            ' The SQL Server procedure must declare a parameter named @mvarParent.
            cmd.Parameters.AddWithValue("@mvarParent", Parent)
            cmd.CommandType = CommandType.StoredProcedure
            rdat = cmd.ExecuteReader

            Dim rtn As New ArrayList
            Do While rdat.Read()
                Dim dt(rdat.FieldCount - 1) As Object
                rdat.GetValues(dt)
                rtn.Add(dt)
                dt = Nothing
            Loop
            rdat.Close()

            Dim mData As BLData1
            For Each p In rtn
                mData = New BLData1
                mData.DBWork = DBWork
                mData.TableName = TableName
                mData.DataIOMethod = DataIOMethod

                mData.ID = p(0)
                mData.Parent = p(1)
                mData.So1 = p(2)
                mData.So2 = p(3)
                mData.Ten = p(4)
                mData.GhiChu = p(5)
                Me.Add(mData)
                mData = Nothing
            Next
            LoadByParent = True
            cmd = Nothing
        Catch ex As Exception
            If rdat IsNot Nothing AndAlso Not rdat.IsClosed Then rdat.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region "Method Access mode"
    ''' <summary>
    ''' OLE DB version of LoadByParent, selected by the extra Boolean.
    ''' </summary>
    Public Function LoadByParent(ByRef Parent As Integer, ByRef IsAccess As Boolean) As Boolean
        Dim rdat As OleDb.OleDbDataReader
        Try
            Dim mSql As String
            Dim cmd As New OleDb.OleDbCommand
            mSql = TableName + "_Load_ByParent"
            cmd.CommandText = mSql
            cmd.Connection = ACCWork
            ' OLE DB binds stored-procedure parameters by position, so here the order counts more
            ' than the name.
            cmd.Parameters.AddWithValue("@mvarParent", Parent)
            cmd.CommandType = CommandType.StoredProcedure

            rdat = cmd.ExecuteReader
            Dim rtn As New ArrayList
            Do While rdat.Read()
                Dim dt(rdat.FieldCount - 1) As Object
                rdat.GetValues(dt)
                rtn.Add(dt)
                dt = Nothing
            Loop
            rdat.Close()
            Dim mData As BLData1
            For Each p In rtn
                mData = New BLData1
                mData.ACCWork = ACCWork
                mData.TableName = TableName
                mData.DataIOMethod = DataIOMethod
                mData.ID = p(0)
                mData.Parent = p(1)
                mData.So1 = p(2)
                mData.So2 = p(3)
                mData.Ten = p(4)
                mData.GhiChu = p(5)
                Me.Add(mData)
                mData = Nothing
            Next
            LoadByParent = True
            cmd = Nothing
        Catch ex As Exception
            If rdat IsNot Nothing AndAlso Not rdat.IsClosed Then rdat.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Fills the dialog's list with every record, shows it modally and returns whatever the dialog
    ''' stored in mObjSelected; a blank caption keeps the form's own title, and on an error the
    ''' message is shown and Nothing is returned.
    ''' </summary>
    Public Function ChoiseItemInListview(Optional ByVal frmCaption As String = "") As BLData1
        Dim dlg As New frmListview
        Try
            If frmCaption.Trim <> "" Then
                dlg.Text = frmCaption
            End If
            dlg.TypeShow = frmListview.TypeClassShowInForm.ClassData1
            Me.ShowToListView(dlg.lvList)
            dlg.ShowDialog()
            Return dlg.mObjSelected
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count
        End Get
    End Property

    ''' <summary>
    ''' Looks up by key, not by position; a key absent from the list gives Nothing, and a lookup
    ''' that throws (for example with a key not comparable to the stored keys) shows the message and
    ''' also gives Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BLData1
        Get
            Try
                Item = mCol(vntIndexKey)
            Catch ex As System.Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property


    Public Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        ' Yields values in ascending key order, the same order ShowToListView uses.
        GetEnumerator = mCol.Values.GetEnumerator
    End Function

    Public Sub Remove(ByRef mObj As BLData1)
        ' Removal finds the entry holding this object whatever its key; otherwise it goes by ID as key.
        Dim nIndex As Integer = mCol.IndexOfValue(mObj)
        ' IndexOfValue compares with Equals, which is reference equality unless BLData1 overrides
        ' it.
        If nIndex >= 0 Then
            mCol.RemoveAt(nIndex)
        Else
            ' If no entry holds this object and no key equals its ID, SortedList.Remove does
            ' nothing.
            mCol.Remove(mObj.ID)
        End If
    End Sub

    Sub New()
        MyBase.New()
        mCol = New SortedList
    End Sub

    ''' <summary>
    ''' Table becomes TableName, which names the procedures the load methods call.
    ''' </summary>
    Sub New(ByVal Table As Object)
        MyBase.New()
        mCol = New SortedList
        TableName = Table
    End Sub


#Region "Method nhập liệu vào  controls"
    ' Hàm nhập liệu
    Public Function InputData(Optional ByRef frmCaption As String = "", Optional ByRef lblSo1 As String = "", Optional ByRef lblTen As String = "") As Boolean
        ' Opens the entry form in input mode on this collection; blank caption or label arguments
        ' keep the form's own text, and the result is True only when the form closed with OK.
        Dim DlgInput As New frmData1
        Try
            DlgInput.InputData = True
            DlgInput.Col = Me
            If Trim(frmCaption) <> "" Then
                DlgInput.Text = frmCaption
            End If
            If Trim(lblSo1) <> "" Then
                DlgInput.lblSo1.Text = lblSo1
            End If
            If Trim(lblTen) <> "" Then
                DlgInput.lblTen.Text = lblTen
            End If
            DlgInput.ShowDialog()
            If DlgInput.DialogResult = Windows.Forms.DialogResult.OK Then
                InputData = True
            Else
                InputData = False
            End If
            DlgInput.Dispose()
            DlgInput = Nothing
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region


#Region "Method hiển thị dữ liệu lên ListView"
    ''' <summary>
    ''' Renders the collection into Lv, optionally preceded by an "Add New..." row, and returns True
    ''' once the rows are added.
    ''' </summary>
    Public Function ShowToListView(ByVal Lv As System.Windows.Forms.ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        If Lv IsNot Nothing Then
            ' Removes any custom comparer left on the list view so it does not reorder the rows
            ' added here.
            Lv.ListViewItemSorter = Nothing
        End If

        If AddItem Then
            Dim Item As New System.Windows.Forms.ListViewItem
            Dim i As Integer
            Item.Text = "Add New..."
            ' The Tag marks this row so code handling a selection can tell the add row from a
            ' record.
            Item.Tag = "ZENLETEC_ADD_NEW"
            Lv.Items.Add(Item)
            ' A ListViewItem already has one subitem for its text, so this makes Columns.Count + 1
            ' subitems: with 3 columns, 4.
            For i = 1 To Lv.Columns.Count
                Item.SubItems.Add("")
            Next
            'make item bold
            Item.Font = New System.Drawing.Font(Item.Font, Item.Font.Style Or FontStyle.Bold)
        End If
        'Add other items
        Dim mData As BLData1
        For Each mData In mCol.Values
            ' Each record adds its own row; rows already in Lv are not cleared first.
            mData.ShowToListView(Lv)
        Next
        Return True
    End Function
#End Region

    Public Sub RemoveAll()
        mCol.Clear()
    End Sub


End Class

' Wraps a key-sorted list of BLMaTenParent records (ID, Parent, Ma, Ten, GhiChu) and fills it from
' stored procedures on either a SqlClient connection (DBWork) or an OleDb connection (ACCWork).
' Each loader reads all rows into memory, closes the reader, then builds one object per row and
' appends it through Add, so loads add to what is already held. The same list then feeds ListView,
' ComboBox and TreeView controls and several modal pick or entry forms. The TreeView helpers
' rebuild a hierarchy from the flat list by matching each entry's Parent against another entry's
' ID, with Parent = 0 marking a root.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Public Class BLColMaTenParent
    Inherits ZENLETECBaseDataClass
    Implements System.Collections.IEnumerable
#Region "Collection Members"
    ''' <summary>
    ''' Holds every entry. SortedList keeps keys in ascending order, so enumeration, the UI fillers
    ''' and the next-key rule in Add all follow key order rather than insertion order.
    ''' </summary>
    Private mCol As SortedList
    ''' <summary>
    ''' Keys the entry one past the highest key, so entries loaded into an empty collection get keys
    ''' 0, 1, 2... and enumerate in load order, also after a Remove.
    ''' </summary>
    Sub Add(ByRef mObj As BLMaTenParent)
        Try
            Dim nNext As Integer = 0
            ' GetKey(Count - 1) is the largest key because the list is sorted. For example, keys
            ' 0, 1 and 5 give nNext = 6; an empty list gives 0.
            If mCol.Count > 0 Then nNext = CInt(mCol.GetKey(mCol.Count - 1)) + 1
            mCol.Add(nNext, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' KeyID is never read; passing any Boolean selects this overload, which keys the entry by its
    ''' own ID so Item(ID) and Remove can later find it by ID.
    ''' </summary>
    Sub Add(ByRef mObj As BLMaTenParent, ByVal KeyID As Boolean)
        Try
            ' SortedList.Add throws on a duplicate key, so a second object with the same ID is
            ' reported in a message box and is not added.
            mCol.Add(mObj.ID, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the caller choose the key. A key already in use raises an exception that is shown and
    ''' swallowed, and the object is left out.
    ''' </summary>
    Sub Add(ByRef mObj As BLMaTenParent, ByVal nKey As Integer)
        Try
            mCol.Add(nKey, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs "&lt;TableName&gt;_Load_All" on DBWork and appends one object per row. It returns True
    ''' on success; on any error it shows the message and returns the default False, and any entries
    ''' appended before the error stay in the list.
    ''' </summary>
    Function LoadAll() As Boolean
        Try
            ' The procedure name is derived from TableName, so TableName must be set (for example
            ' through New(Table)) before loading. Otherwise the name is just "_Load_All".
            Dim sProcName As String = TableName & "_Load_All"
            Dim cm As New SqlCommand
            cm.CommandText = sProcName
            cm.Connection = DBWork
            cm.CommandType = CommandType.StoredProcedure
            Dim dr As SqlDataReader = cm.ExecuteReader()
            Dim arrData As New ArrayList()
            Dim vals() As Object
            Try
            While dr.Read
                ' A fresh array is allocated for every row because arrData keeps a reference to
                ' each one; reusing a single array would leave every stored row pointing at the
                ' last row's values.
                ReDim vals(dr.FieldCount - 1)
                dr.GetValues(vals)
                arrData.Add(vals)
                vals = Nothing
            End While
            Finally
                ' Closing the reader in Finally frees DBWork even if reading fails, and all rows
                ' are already buffered, so the object-building loop below no longer needs the
                ' reader.
                dr.Close()
            End Try
            Dim obj As Object
            Dim mObj As BLMaTenParent
            ' Columns are mapped by position, so the procedure must return ID, Parent, Ma, Ten and
            ' GhiChu as its first five columns in that order. Each new object gets this
            ' collection's connection, TableName and DataIOMethod so it can do its own database
            ' work later.
            For Each obj In arrData
                mObj = New BLMaTenParent
                mObj.DBWork = DBWork
                mObj.TableName = TableName
                mObj.DataIOMethod = DataIOMethod
                mObj.ID = obj(0)
                mObj.Parent = obj(1)
                mObj.Ma = obj(2)
                mObj.Ten = obj(3)
                mObj.GhiChu = obj(4)
                ' Add without a key gives consecutive keys after the current highest, so rows keep
                ' the order the procedure returned them.
                Me.Add(mObj)
                mObj = Nothing
            Next
            LoadAll = True
            cm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same as LoadAll, but calls the "&lt;TableName&gt;_Load_All_All" procedure.
    ''' </summary>
    Function LoadAll_All() As Boolean
        Try
            Dim sProcName As String = TableName & "_Load_All_All"
            Dim cm As New SqlCommand
            cm.CommandText = sProcName
            cm.Connection = DBWork
            cm.CommandType = CommandType.StoredProcedure
            Dim dr As SqlDataReader = cm.ExecuteReader()
            Dim arrData As New ArrayList()
            Dim vals() As Object
            Try
            While dr.Read
                ReDim vals(dr.FieldCount - 1)
                dr.GetValues(vals)
                arrData.Add(vals)
                vals = Nothing
            End While
            Finally
                dr.Close()
            End Try
            Dim obj As Object
            Dim mObj As BLMaTenParent
            For Each obj In arrData
                mObj = New BLMaTenParent
                mObj.DBWork = DBWork
                mObj.TableName = TableName
                mObj.DataIOMethod = DataIOMethod
                mObj.ID = obj(0)
                mObj.Parent = obj(1)
                mObj.Ma = obj(2)
                mObj.Ten = obj(3)
                mObj.GhiChu = obj(4)
                Me.Add(mObj)
                mObj = Nothing
            Next
            LoadAll_All = True
            cm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' IsAccess is never read; it only selects this OleDb variant, which runs the same procedure
    ''' name on ACCWork and gives each object ACCWork instead of DBWork.
    ''' </summary>
    Function LoadAll(ByRef IsAccess As Boolean) As Boolean
        Try
            Dim sProcName As String = TableName & "_Load_All"
            Dim cm As New OleDbCommand
            cm.CommandText = sProcName
            cm.Connection = ACCWork
            cm.CommandType = CommandType.StoredProcedure
            Dim dr As OleDbDataReader = cm.ExecuteReader()
            Dim arrData As New ArrayList()
            Dim vals() As Object
            Try
            While dr.Read
                ReDim vals(dr.FieldCount - 1)
                dr.GetValues(vals)
                arrData.Add(vals)
                vals = Nothing
            End While
            Finally
                dr.Close()
            End Try
            Dim obj As Object
            Dim mObj As BLMaTenParent
            For Each obj In arrData
                mObj = New BLMaTenParent
                mObj.ACCWork = ACCWork
                mObj.TableName = TableName
                mObj.DataIOMethod = DataIOMethod
                mObj.ID = obj(0)
                mObj.Parent = obj(1)
                mObj.Ma = obj(2)
                mObj.Ten = obj(3)
                mObj.GhiChu = obj(4)
                Me.Add(mObj)
                mObj = Nothing
            Next
            LoadAll = True
            cm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Function LoadByParent(ByRef Parent As Integer) As Boolean
        Try
            Dim sProcName As String = TableName & "_Load_ByParent"
            Dim cm As New SqlCommand
            cm.CommandText = sProcName
            cm.Connection = DBWork
            cm.Parameters.AddWithValue("@mvarParent", Parent)
            cm.CommandType = CommandType.StoredProcedure
            Dim dr As SqlDataReader = cm.ExecuteReader()
            Dim arrData As New ArrayList()
            Dim vals() As Object
            Try
            While dr.Read
                ReDim vals(dr.FieldCount - 1)
                dr.GetValues(vals)
                arrData.Add(vals)
                vals = Nothing
            End While
            Finally
                dr.Close()
            End Try
            Dim obj As Object
            Dim mObj As BLMaTenParent
            For Each obj In arrData
                mObj = New BLMaTenParent
                mObj.DBWork = DBWork
                mObj.TableName = TableName
                mObj.DataIOMethod = DataIOMethod
                mObj.ID = obj(0)
                mObj.Parent = obj(1)
                mObj.Ma = obj(2)
                mObj.Ten = obj(3)
                mObj.GhiChu = obj(4)
                Me.Add(mObj)
                mObj = Nothing
            Next
            LoadByParent = True
            cm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Runs whatever procedure name the caller passes, with no parameters. It still expects the
    ''' same five leading columns as the other loaders.
    ''' </summary>
    Function LoadBySQL_Procedure(ByRef sProcName As String) As Boolean
        Try
            Dim cm As New SqlCommand
            cm.CommandText = sProcName
            cm.Connection = DBWork
            cm.CommandType = CommandType.StoredProcedure
            Dim dr As SqlDataReader = cm.ExecuteReader()
            Dim arrData As New ArrayList()
            Dim vals() As Object
            Try
            While dr.Read
                ReDim vals(dr.FieldCount - 1)
                dr.GetValues(vals)
                arrData.Add(vals)
                vals = Nothing
            End While
            Finally
                dr.Close()
            End Try
            Dim obj As Object
            Dim mObj As BLMaTenParent
            For Each obj In arrData
                mObj = New BLMaTenParent
                mObj.DBWork = DBWork
                mObj.TableName = TableName
                mObj.DataIOMethod = DataIOMethod
                mObj.ID = obj(0)
                mObj.Parent = obj(1)
                mObj.Ma = obj(2)
                mObj.Ten = obj(3)
                mObj.GhiChu = obj(4)
                Me.Add(mObj)
                mObj = Nothing
            Next
            LoadBySQL_Procedure = True
            cm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Function LoadByMa(ByRef sMa As String) As Boolean
        Try
            Dim sProcName As String = TableName & "_Load_ByMa"
            Dim cm As New SqlCommand
            cm.CommandText = sProcName
            cm.Connection = DBWork
            cm.Parameters.AddWithValue("@mvarMa", sMa)
            cm.CommandType = CommandType.StoredProcedure
            Dim dr As SqlDataReader = cm.ExecuteReader()
            Dim arrData As New ArrayList()
            Dim vals() As Object
            Try
            While dr.Read
                ReDim vals(dr.FieldCount - 1)
                dr.GetValues(vals)
                arrData.Add(vals)
                vals = Nothing
            End While
            Finally
                dr.Close()
            End Try
            Dim obj As Object
            Dim mObj As BLMaTenParent
            For Each obj In arrData
                mObj = New BLMaTenParent
                mObj.DBWork = DBWork
                mObj.TableName = TableName
                mObj.DataIOMethod = DataIOMethod
                mObj.ID = obj(0)
                mObj.Parent = obj(1)
                mObj.Ma = obj(2)
                mObj.Ten = obj(3)
                mObj.GhiChu = obj(4)
                Me.Add(mObj)
                mObj = Nothing
            Next
            LoadByMa = True
            cm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' OleDb counterpart of LoadByParent on ACCWork. The IsAccess value itself is ignored.
    ''' </summary>
    Function LoadByParent(ByRef Parent As Integer, ByRef IsAccess As Boolean) As Boolean
        Try
            Dim sProcName As String = TableName & "_Load_ByParent"
            Dim cm As New OleDbCommand
            cm.CommandText = sProcName
            cm.Connection = ACCWork
            cm.Parameters.AddWithValue("@mvarParent", Parent)
            cm.CommandType = CommandType.StoredProcedure
            Dim dr As OleDbDataReader = cm.ExecuteReader()
            Dim arrData As New ArrayList()
            Dim vals() As Object
            Try
            While dr.Read
                ReDim vals(dr.FieldCount - 1)
                dr.GetValues(vals)
                arrData.Add(vals)
                vals = Nothing
            End While
            Finally
                dr.Close()
            End Try
            Dim obj As Object
            Dim mObj As BLMaTenParent
            For Each obj In arrData
                mObj = New BLMaTenParent
                mObj.ACCWork = ACCWork
                mObj.TableName = TableName
                mObj.DataIOMethod = DataIOMethod
                mObj.ID = obj(0)
                mObj.Parent = obj(1)
                mObj.Ma = obj(2)
                mObj.Ten = obj(3)
                mObj.GhiChu = obj(4)
                Me.Add(mObj)
                mObj = Nothing
            Next
            LoadByParent = True
            cm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Function LoadAllChildrent(ByRef ID As Integer) As Boolean
        Try
            Dim sProcName As String = TableName & "_Load_AllChildrent"
            Dim cm As New SqlCommand
            cm.CommandText = sProcName
            cm.Connection = DBWork
            cm.Parameters.AddWithValue("@mvarID", ID)
            cm.CommandType = CommandType.StoredProcedure
            Dim dr As SqlDataReader = cm.ExecuteReader()
            Dim arrData As New ArrayList()
            Dim vals() As Object
            Try
            While dr.Read
                ReDim vals(dr.FieldCount - 1)
                dr.GetValues(vals)
                arrData.Add(vals)
                vals = Nothing
            End While
            Finally
                dr.Close()
            End Try
            Dim obj As Object
            Dim mObj As BLMaTenParent
            For Each obj In arrData
                mObj = New BLMaTenParent
                mObj.DBWork = DBWork
                mObj.TableName = TableName
                mObj.DataIOMethod = DataIOMethod
                mObj.ID = obj(0)
                mObj.Parent = obj(1)
                mObj.Ma = obj(2)
                mObj.Ten = obj(3)
                mObj.GhiChu = obj(4)
                Me.Add(mObj)
                mObj = Nothing
            Next
            LoadAllChildrent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' OleDb counterpart of LoadAllChildrent on ACCWork. IsAccess only selects the overload.
    ''' </summary>
    Function LoadAllChildrent(ByRef ID As Integer, ByRef IsAccess As Boolean) As Boolean
        Try
            Dim sProcName As String = TableName & "_Load_AllChildrent"
            Dim cm As New OleDbCommand
            cm.CommandText = sProcName
            cm.Connection = ACCWork
            cm.Parameters.AddWithValue("@mvarID", ID)
            cm.CommandType = CommandType.StoredProcedure
            Dim dr As OleDbDataReader = cm.ExecuteReader()
            Dim arrData As New ArrayList()
            Dim vals() As Object
            Try
            While dr.Read
                ReDim vals(dr.FieldCount - 1)
                dr.GetValues(vals)
                arrData.Add(vals)
                vals = Nothing
            End While
            Finally
                dr.Close()
            End Try
            Dim obj As Object
            Dim mObj As BLMaTenParent
            For Each obj In arrData
                mObj = New BLMaTenParent
                mObj.ACCWork = ACCWork
                mObj.TableName = TableName
                mObj.DataIOMethod = DataIOMethod
                mObj.ID = obj(0)
                mObj.Parent = obj(1)
                mObj.Ma = obj(2)
                mObj.Ten = obj(3)
                mObj.GhiChu = obj(4)
                Me.Add(mObj)
                mObj = Nothing
            Next
            LoadAllChildrent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Lookup is by key, not by position. After keyless Adds the keys are 0, 1, 2…, so they happen
    ''' to match positions, but entries added with Add(mObj, True) are found by ID. A missing key
    ''' returns Nothing. A key that cannot be compared with the stored keys throws; that is shown in
    ''' a message box and the property returns Nothing.
    ''' </summary>
    Default ReadOnly Property Item(ByVal vntIndexKey As Object) As BLMaTenParent
        Get
            Try
                Item = CType(mCol.Item(vntIndexKey), BLMaTenParent)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property
    ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count()
        End Get
    End Property

    ''' <summary>
    ''' Returns the values in key order. The For Each loops over Me in the TreeView helpers rely on
    ''' this.
    ''' </summary>
    Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.Values.GetEnumerator
    End Function

    ''' <summary>
    ''' Finds the entry holding this object whatever its key; otherwise looks up by ID, which finds
    ''' entries added through Add(mObj, True). A key of another type or value removes nothing.
    ''' </summary>
    Sub Remove(ByRef mObj As BLMaTenParent)
        Dim idx As Integer = mCol.IndexOfValue(mObj)
        If idx >= 0 Then
            mCol.RemoveAt(idx)
        Else
            mCol.Remove(mObj.ID)
        End If
    End Sub

    ''' <summary>
    ''' The list is created here, and every other member uses it without a null check.
    ''' </summary>
    Sub New()
        MyBase.New()
        mCol = New SortedList
    End Sub

    ''' <summary>
    ''' Sets TableName, which the loaders use to build their procedure names.
    ''' </summary>
    Sub New(ByVal Table As String)
        MyBase.New()
        mCol = New SortedList
        TableName = Table
    End Sub

    ''' <summary>
    ''' Lists every entry in key order by letting each object add its own row through its own
    ''' ShowToListView. Returns True whether or not rows were added.
    ''' </summary>
    Function ShowToListView(ByRef LV As ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        ' Removing the sorter keeps the rows in the order they are added. Otherwise an active
        ' sorter could move the placeholder row.
        If LV IsNot Nothing Then LV.ListViewItemSorter = Nothing
        If AddItem Then
            Dim itm As New ListViewItem
            itm.Text = "<Thêm mới...>"
            ' The Tag marker lets the list's handlers tell the "add new" placeholder row apart
            ' from rows whose Tag holds a data object.
            itm.Tag = "ZENLETEC_ADD_NEW"
            LV.Items.Add(itm)
            Dim i As Integer
            ' Adds blank subitems so the placeholder row has cells under the other columns, then
            ' the next step shows it in bold.
            For i = 1 To LV.Columns.Count
                itm.SubItems.Add("")
            Next
            itm.Font = New Font(itm.Font, itm.Font.Style Or FontStyle.Bold)
        End If
        Dim obj As BLMaTenParent
        For Each obj In mCol.Values
            obj.ShowToListView(LV)
        Next
        Return True
    End Function
    ''' <summary>
    ''' Hands this collection to a modal frmListview, fills its list and returns whatever the form
    ''' put in mObjSelected, cast to BLMaTenParent. The form is disposed in Finally even when
    ''' showing it fails. On error the result is Nothing.
    ''' </summary>
    Function ChoiseItemInListview(Optional ByVal frmCaption As String = "") As BLMaTenParent
        Dim frm As New frmListview
        Try
            If frmCaption.Trim <> "" Then frm.Text = frmCaption
            frm.TypeShow = frmListview.TypeClassShowInForm.ClassMaTenParent
            frm.mColMaTenParent = Me
            ShowToListView(frm.lvList)
            frm.ShowDialog()
            ChoiseItemInListview = CType(frm.mObjSelected, BLMaTenParent)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            frm.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Clears the combo and adds the objects themselves rather than strings, so the selected item
    ''' is the object. The combo shows each one through its ToString unless DisplayMember is set.
    ''' Returns False after showing a message if anything throws.
    ''' </summary>
    Overridable Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        Try
            cbShow.Items.Clear()
            Dim obj As BLMaTenParent
            For Each obj In mCol.Values
                cbShow.Items.Add(obj)
                obj = Nothing
            Next
            ShowToComboBox = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Empties the in-memory list only; no database rows are touched. Call it before a loader to
    ''' reload instead of appending.
    ''' </summary>
    Sub RemoveAll()
        mCol.Clear()
    End Sub
    ''' <summary>
    ''' Opens frmMaTenParent in input mode bound to this collection. The caption and the two labels
    ''' are replaced only when the given text is not blank, and a parent object is passed to the
    ''' form only when supplied. Returns True only when the dialog closes with OK; errors are shown
    ''' and return False.
    ''' </summary>
    Function InputData(Optional ByRef frmCaption As String = "", Optional ByRef lblMa As String = "", Optional ByRef lblName As String = "", Optional ByVal mObjParent As BLMaTenParent = Nothing) As Boolean
        Dim frm As New frmMaTenParent
        Try
            frm.InputData = True
            frm.Col = Me
            If mObjParent IsNot Nothing Then frm.mObject = mObjParent
            If Trim(frmCaption) <> "" Then frm.Text = frmCaption
            If Trim(lblMa) <> "" Then frm.lblMa.Text = lblMa
            If Trim(lblName) <> "" Then frm.lblTen.Text = lblName
            frm.ShowDialog()
            If frm.DialogResult = Windows.Forms.DialogResult.OK Then InputData = True Else InputData = False
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            InputData = False
        End Try
    End Function
#End Region
#Region "TreeView"
    ''' <summary>
    ''' Adds one top-level node per entry whose Parent is 0, in key order, with the trimmed Ten as
    ''' text and the object in Tag for later child lookups. Nodes already in the tree are kept.
    ''' </summary>
    Function ShowFirstObjectToTreeview(ByRef tv As TreeView) As Boolean
        Try
            For Each mObj As BLMaTenParent In Me
                If mObj.Parent = 0 Then
                    Dim nod As New TreeNode
                    nod.Text = mObj.Ten.Trim
                    nod.Tag = mObj
                    tv.Nodes.Add(nod)
                End If
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Like the single-argument version, but skips the root whose Ma equals sCodeNotShow after
    ''' trimming, compared without regard to case. VB's And evaluates both sides, so the Ma test
    ''' runs even for non-root entries; an entry with no Ma throws, and that ends the loop with
    ''' False, leaving the nodes added so far.
    ''' </summary>
    Function ShowFirstObjectToTreeview(ByRef tv As TreeView, ByVal sCodeNotShow As String) As Boolean
        Try
            For Each mObj As BLMaTenParent In Me
                If mObj.Parent = 0 And mObj.Ma.ToUpper.Trim <> sCodeNotShow.ToUpper.Trim Then
                    Dim nod As New TreeNode
                    nod.Text = mObj.Ten.Trim
                    nod.Tag = mObj
                    tv.Nodes.Add(nod)
                End If
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Skips roots matching either of two codes, compared trimmed and without regard to case. For
    ''' example "ab " and "AB" are treated as equal.
    ''' </summary>
    Function ShowFirstObjectToTreeview(ByRef tv As TreeView, ByVal sCodeNotShow As String, ByVal sCodeNotShow2 As String) As Boolean
        Try
            For Each mObj As BLMaTenParent In Me
                If mObj.Parent = 0 And mObj.Ma.ToUpper.Trim <> sCodeNotShow.ToUpper.Trim And mObj.Ma.ToUpper.Trim <> sCodeNotShow2.ToUpper.Trim Then
                    Dim nod As New TreeNode
                    nod.Text = mObj.Ten.Trim
                    nod.Tag = mObj
                    tv.Nodes.Add(nod)
                End If
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Excludes a root by its Ten (name) instead of its Ma, using the same trimmed,
    ''' case-insensitive comparison.
    ''' </summary>
    Function ShowFirstObjectToTreeview_Name(ByRef tv As TreeView, ByVal sNameNotShow As String) As Boolean
        Try
            For Each mObj As BLMaTenParent In Me
                If mObj.Parent = 0 And mObj.Ten.ToUpper.Trim <> sNameNotShow.ToUpper.Trim Then
                    Dim nod As New TreeNode
                    nod.Text = mObj.Ten.Trim
                    nod.Tag = mObj
                    tv.Nodes.Add(nod)
                End If
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Scans mColFind rather than this collection and returns a new collection holding each entry
    ''' whose Parent equals mObjFind.ID, under fresh keys 0, 1, 2…. On error the message is shown
    ''' and the collection built so far is returned.
    ''' </summary>
    Function FindAllChildOfObject(ByRef mObjFind As BLMaTenParent, ByRef mColFind As BLColMaTenParent) As BLColMaTenParent
        Try
            FindAllChildOfObject = New BLColMaTenParent
            For Each mObj As BLMaTenParent In mColFind
                If mObj.Parent = mObjFind.ID Then
                    FindAllChildOfObject(mObj, mColFind)
                    FindAllChildOfObject.Add(mObj)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same as the two-argument version but scans this collection's own entries.
    ''' </summary>
    Function FindAllChildOfObject(ByRef mObjFind As BLMaTenParent) As BLColMaTenParent
        Try
            FindAllChildOfObject = New BLColMaTenParent
            For Each mObj As BLMaTenParent In mCol.Values
                If mObj.Parent = mObjFind.ID Then
                    FindAllChildOfObject(mObj)
                    FindAllChildOfObject.Add(mObj)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns only the direct children, meaning entries whose Parent equals mObjFind.ID, in key
    ''' order and re-keyed 0, 1, 2… in the new collection. An object with no children gives an empty
    ''' collection, not Nothing.
    ''' </summary>
    Function FindChildOfObject(ByRef mObjFind As BLMaTenParent) As BLColMaTenParent
        Try
            FindChildOfObject = New BLColMaTenParent
            For Each mObj As BLMaTenParent In Me
                If mObj.Parent = mObjFind.ID Then
                    FindChildOfObject.Add(mObj)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' For each direct child it both collects the object and adds a child node under nod, with the
    ''' object in Tag, so the caller can expand further levels later by calling this again with the
    ''' child node's Tag. The node is expanded only when at least one child is found and bExpand is
    ''' True. Returns Nothing on error, after any nodes already added.
    ''' </summary>
    Function FindAndShowChildOfObject(ByRef mObjFind As BLMaTenParent, ByRef nod As TreeNode, Optional ByVal bExpand As Boolean = True) As BLColMaTenParent
        Try
            FindAndShowChildOfObject = New BLColMaTenParent
            For Each mObj As BLMaTenParent In Me
                If mObj.Parent = mObjFind.ID Then
                    FindAndShowChildOfObject.Add(mObj)
                    Dim fnod As New TreeNode
                    fnod.Text = mObj.Ten.Trim
                    fnod.Tag = mObj
                    nod.Nodes.Add(fnod)
                    If bExpand Then nod.Expand()
                End If
            Next
            Return FindAndShowChildOfObject
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            FindAndShowChildOfObject = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same as the other overload, but leaves out the child whose Ma matches sCodeNotShow, trimmed
    ''' and compared without regard to case. The left-out child is neither returned nor shown.
    ''' </summary>
    Function FindAndShowChildOfObject(ByRef mObjFind As BLMaTenParent, ByRef nod As TreeNode, ByVal sCodeNotShow As String, Optional ByVal bExpand As Boolean = True) As BLColMaTenParent
        Try
            FindAndShowChildOfObject = New BLColMaTenParent
            For Each mObj As BLMaTenParent In Me
                If mObj.Parent = mObjFind.ID And mObj.Ma.Trim.ToUpper <> sCodeNotShow.Trim.ToUpper Then
                    FindAndShowChildOfObject.Add(mObj)
                    Dim fnod As New TreeNode
                    fnod.Text = mObj.Ten.Trim
                    fnod.Tag = mObj
                    nod.Nodes.Add(fnod)
                    If bExpand Then nod.Expand()
                End If
            Next
            Return FindAndShowChildOfObject
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            FindAndShowChildOfObject = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Adds every entry in this collection under nod without checking Parent, using the untrimmed
    ''' Ten. It suits a collection that already holds only the wanted children, for example one
    ''' returned by FindChildOfObject. If nod is Nothing it does nothing and returns False.
    ''' </summary>
    Function ShowAllChildOfNode(ByRef nod As TreeNode) As Boolean
        If nod IsNot Nothing Then
            Try
                For Each mObj As BLMaTenParent In Me
                    Dim fnod As New TreeNode
                    fnod.Text = mObj.Ten
                    fnod.Tag = mObj
                    nod.Nodes.Add(fnod)
                Next
                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Function
    ''' <summary>
    ''' Calls each object's own Delete, late-bound through Object, then clears the list. If one
    ''' Delete throws, the rest are skipped, the list is not cleared, and False is returned after
    ''' the message.
    ''' </summary>
    Overloads Function Delete() As Boolean
        Try
            For Each mObj As Object In mCol.Values
                mObj.Delete()
            Next
            RemoveAll()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Hands this collection to a modal frmTreeList and runs its header and control setup before
    ''' showing it. Returns the form's ColSelected only when the dialog closes with OK; Cancel or an
    ''' error gives Nothing.
    ''' </summary>
    Function ShowAndChoiseFromTreeList(Optional ByVal frmCaption As String = "") As BLColMaTenParent
        Try
            Dim frm As New frmTreeList
            If frmCaption.Trim <> "" Then frm.Text = frmCaption
            With frm
                .ColMaTenParent = Me
                .CreateHeaderListview()
                .PrepareControls(True)
                .ShowDialog()
                If .DialogResult = DialogResult.OK Then
                    ShowAndChoiseFromTreeList = .ColSelected
                End If
            End With
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' With bExpand True it only expands nod, and only if the collection has at least one entry;
    ''' the Exit For stops after that first pass, so no nodes are added. With bExpand False it adds
    ''' every entry as a child node with trimmed Ten, without checking Parent, and leaves the node
    ''' collapsed.
    ''' </summary>
    Function ShowAllChildOfNode(ByRef nod As TreeNode, ByVal bExpand As Boolean) As Boolean
        Try
            For Each mObj As Object In Me.mCol.Values
                If bExpand Then
                    nod.Expand()
                    Exit For
                Else
                    Dim fnod As New TreeNode
                    fnod.Text = mObj.Ten.Trim
                    fnod.Tag = mObj
                    nod.Nodes.Add(fnod)
                End If
            Next
            Return True
        Catch ex As Exception
            ' Unlike the other handlers, this one takes its message box caption from mLib.sTitle
            ' instead of Title.
            MessageBox.Show(ex.Message.ToString, mLib.sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
End Class

' Holds BLVatTu1 records in a sorted, keyed collection, filled from stored procedures whose names
' are the table name plus a suffix. Loaders read over the SQL Server connection DBWork, or over
' the OleDb connection ACCWork when an IsAccess overload is used. Each loader buffers all rows,
' closes the reader, then builds one object per row, copying this collection's connections, table
' name, data method and title into it, loading its NhomHang, and adding it under the next free
' integer key. Loaders append to what is already held and never clear it, so call RemoveAll first
' for a fresh result. Errors are shown in a message box rather than thrown, so a failed loader
' returns False and a failed lookup returns Nothing. The collection also feeds an input dialog, a
' list view, a combo box and a pick-from-list form.
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports System.Windows.Forms
Imports FentaNor
Imports System.Resources

''' <summary>
''' TableName, set by the constructors, is the prefix of every stored procedure this class calls.
''' DBWork, ACCWork, DataIOMethod and Title are passed on to each object it builds.
''' </summary>
Public Class BLColVatTu1
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements IEnumerable
    ''' <summary>
    ''' The key is whatever the chosen Add overload supplies. Enumeration, ShowToListView and
    ''' Remove's index scan all follow sorted key order, which is insertion order only while integer
    ''' keys come from the plain Add.
    ''' </summary>
    Private mCol As SortedList = New SortedList
#Region "Add and load all"
    Public Sub Add(ByRef mObj As BLVatTu1)
        Try
            ' The key starts at the current count, so on an untouched collection keys run 0, 1, 2 in
            ' insertion order. After a Remove the count can equal a key still held, so the next
            ' free key above it is taken instead.
            Dim nKey As Integer = mCol.Count
            ' Example: with keys 0, 1 and 2 held and key 0 removed, Count is 2 and key 2 is taken,
            ' so the loop stops at 3.
            While mCol.ContainsKey(nKey)
                nKey += 1
            End While
            mCol.Add(nKey, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the object under its own ID so Item(ID) can find it. The value of KeyID is never
    ''' read; it only selects this overload. A duplicate ID makes SortedList.Add throw, the message
    ''' is shown, and the object is not added.
    ''' </summary>
    Public Sub Add(ByRef mObj As BLVatTu1, ByRef KeyID As Boolean)
        Try
            mCol.Add(mObj.ID, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The caller picks the key. A key already present raises an error that is shown, and the
    ''' object is left out.
    ''' </summary>
    Public Sub Add(ByRef mObj As BLVatTu1, ByRef nKey As Integer)
        Try
            mCol.Add(nKey, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    'Load all
    Public Function LoadAll() As Boolean
        Dim sReturn As String
        Dim mCommand As New SqlCommand
        Dim myReader As SqlDataReader
        Dim mObj As BLVatTu1
        Dim alList As ArrayList
        Dim aRow
        Dim myRow As Object()
        Try
            ' With the default table name this calls DMUC_CHVatTu_Load_All. DBWork must already be
            ' open, because nothing here opens it and ExecuteReader fails on a closed connection.
            sReturn = Me.TableName & "_Load_All"
            mCommand.CommandText = sReturn
            mCommand.Connection = Me.DBWork
            mCommand.CommandType = CommandType.StoredProcedure

            ' All rows are buffered and the reader closed before any object is built. Each build
            ' then runs NhomHang.Load on the same connection, which would otherwise still be busy
            ' with this reader.
            myReader = mCommand.ExecuteReader
            'Create array list all data row
            alList = New ArrayList
            'Add to array list
            While myReader.Read
                ' A new array is allocated for every row. Reusing one array would leave every list
                ' entry pointing at the same, last-read values.
                ReDim myRow(myReader.FieldCount - 1)
                myReader.GetValues(myRow)
                alList.Add(myRow)
                myRow = Nothing
            End While
            'Close reader
            myReader.Close()
            'Add to collection
            For Each aRow In alList
                ' If GetObject fails, its error has already been shown; the partly filled
                ' object is not added and the load returns False.
                If Not Me.GetObject(mObj, aRow) Then Return False
                Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            ' myReader is Nothing if ExecuteReader itself threw. It is closed only when still
            ' open, so the connection is free for later commands. The function then ends without a
            ' Return and yields False.
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    'Load all
    Public Function LoadAll(ByVal IsAccess As Boolean) As Boolean
        Dim sReturn As String
        Dim mCommand As OleDb.OleDbCommand
        Dim myReader As OleDb.OleDbDataReader
        Dim mObj As BLVatTu1
        Dim alList As ArrayList
        Dim aRow
        Dim myRow As Object()
        Try
            sReturn = Me.TableName & "_Load_All"
            mCommand = New OleDb.OleDbCommand
            mCommand.CommandText = sReturn
            mCommand.Connection = Me.ACCWork
            mCommand.CommandType = CommandType.StoredProcedure

            myReader = mCommand.ExecuteReader
            'Create array list all data row
            alList = New ArrayList
            'Add to array list
            While myReader.Read
                ReDim myRow(myReader.FieldCount - 1)
                myReader.GetValues(myRow)
                alList.Add(myRow)
                myRow = Nothing
            End While
            'Close reader
            myReader.Close()
            'Add to collection
            For Each aRow In alList
                mObj = New BLVatTu1
                mObj.TableName = Me.TableName
                mObj.DBWork = Me.DBWork
                mObj.ACCWork = Me.ACCWork
                mObj.DataIOMethod = Me.DataIOMethod
                mObj.Title = Me.Title

                ' Columns 0, 1 and 11 are assigned without a null check, unlike GetObject. Text
                ' columns go through ToString, so a DBNull becomes an empty string, and they are
                ' trimmed, which GetObject does not do.
                mObj.ID = aRow(0)
                mObj.Parent = aRow(1)
                mObj.Ma = aRow(2).ToString.Trim
                mObj.Ten = aRow(3).ToString.Trim
                mObj.TenNN = aRow(4).ToString.Trim
                mObj.QuyCach = aRow(5).ToString.Trim
                mObj.QuyCachNN = aRow(6).ToString.Trim
                mObj.DonViTinh = aRow(7).ToString.Trim
                mObj.DonViTinh2 = aRow(8).ToString.Trim
                mObj.GhiChu1 = aRow(9).ToString.Trim
                mObj.GhiChu2 = aRow(10).ToString.Trim
                mObj.NhomHang.ID = aRow(11)

                mObj.DBWork = Me.DBWork
                mObj.TableName = Me.TableName
                mObj.DataIOMethod = Me.DataIOMethod
                mObj.NhomHang.DBWork = Me.DBWork
                mObj.NhomHang.DataIOMethod = Me.DataIOMethod
                ' NhomHang gets DBWork and DataIOMethod, and is loaded with the True argument
                ' rather than the plain Load that GetObject uses.
                mObj.NhomHang.Load(True)

                Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    'Load by parent
    Public Function LoadByParent(ByRef Parent As Integer) As Boolean
        Dim sReturn As String
        Dim mCommand As SqlCommand
        Dim myReader As SqlDataReader
        Dim mObj As BLVatTu1
        Dim alList As ArrayList
        Dim aRow
        Dim myRow As Object()
        Try
            sReturn = Me.TableName & "_Load_ByParent"
            mCommand = New SqlCommand
            mCommand.CommandText = sReturn
            mCommand.Connection = Me.DBWork
            mCommand.Parameters.AddWithValue("@mvarParent", Parent)
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader
            'Create array list all data row
            alList = New ArrayList
            'Add to array list
            While myReader.Read
                ReDim myRow(myReader.FieldCount - 1)
                myReader.GetValues(myRow)
                alList.Add(myRow)
                myRow = Nothing
            End While
            'Close reader
            myReader.Close()
            'Add to collection
            For Each aRow In alList
                If Not Me.GetObject(mObj, aRow) Then Return False
                Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    'Load by parent
    Public Function LoadByParent(ByRef Parent As Integer, ByVal IsAccess As Boolean) As Boolean
        Dim sReturn As String
        Dim mCommand As New OleDb.OleDbCommand
        Dim myReader As OleDb.OleDbDataReader
        Dim mObj As BLVatTu1
        Dim alList As ArrayList
        Dim aRow
        Dim myRow As Object()
        Try
            sReturn = Me.TableName & "_Load_ByParent"
            mCommand.CommandText = sReturn
            mCommand.Connection = Me.ACCWork
            mCommand.Parameters.AddWithValue("@mvarParent", Parent)
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader
            'Create array list all data row
            alList = New ArrayList
            'Add to array list
            While myReader.Read
                ReDim myRow(myReader.FieldCount - 1)
                myReader.GetValues(myRow)
                alList.Add(myRow)
                myRow = Nothing
            End While
            'Close reader
            myReader.Close()
            'Add to collection
            For Each aRow In alList
                ' Row mapping follows the same twelve-column layout as the other inline OleDb
                ' loaders, with no null checks on columns 0, 1 and 11.
                mObj = New BLVatTu1
                mObj.TableName = Me.TableName
                mObj.DBWork = Me.DBWork
                mObj.ACCWork = Me.ACCWork
                mObj.DataIOMethod = Me.DataIOMethod
                mObj.Title = Me.Title

                mObj.ID = aRow(0)
                mObj.Parent = aRow(1)
                mObj.Ma = aRow(2).ToString.Trim
                mObj.Ten = aRow(3).ToString.Trim
                mObj.TenNN = aRow(4).ToString.Trim
                mObj.QuyCach = aRow(5).ToString.Trim
                mObj.QuyCachNN = aRow(6).ToString.Trim
                mObj.DonViTinh = aRow(7).ToString.Trim
                mObj.DonViTinh2 = aRow(8).ToString.Trim
                mObj.GhiChu1 = aRow(9).ToString.Trim
                mObj.GhiChu2 = aRow(10).ToString.Trim
                mObj.NhomHang.ID = aRow(11)
                mObj.NhomHang.DBWork = Me.DBWork
                mObj.NhomHang.DataIOMethod = Me.DataIOMethod
                mObj.NhomHang.Load(True)

                Me.Add(mObj)
                mObj = Nothing
            Next
            mCommand = Nothing
            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    'Load all child of a parent
    Public Function LoadAllChildrent(ByRef ParentID As Integer) As Boolean
        Dim sReturn As String
        Dim mCommand As New SqlCommand
        Dim myReader As SqlDataReader
        Dim mObj As BLVatTu1
        Dim alList As ArrayList
        Dim aRow
        Dim myRow As Object()
        Try
            sReturn = Me.TableName & "_Load_AllChildrent"
            mCommand.CommandText = sReturn
            mCommand.Connection = Me.DBWork
            mCommand.Parameters.AddWithValue("@mvarID", ParentID)
            mCommand.CommandType = CommandType.StoredProcedure

            myReader = mCommand.ExecuteReader
            'Create array list all data row
            alList = New ArrayList
            'Add to array list
            While myReader.Read
                ReDim myRow(myReader.FieldCount - 1)
                myReader.GetValues(myRow)
                alList.Add(myRow)
                myRow = Nothing
            End While
            'Close reader
            myReader.Close()
            'Add to collection
            For Each aRow In alList
                If Not Me.GetObject(mObj, aRow) Then Return False
                Me.Add(mObj)
                mObj = Nothing
            Next
            mCommand = Nothing
            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    'Load all child of a parent
    Public Function LoadAllChildrent(ByRef ParentID As Integer, ByRef IsAccess As Boolean) As Boolean
        Dim sReturn As String
        Dim mCommand As New OleDb.OleDbCommand
        Dim myReader As OleDb.OleDbDataReader
        Dim mObj As BLVatTu1
        Dim alList As ArrayList
        Dim aRow
        Dim myRow As Object()
        Try
            sReturn = Me.TableName & "_Load_ByParent"
            mCommand.CommandText = sReturn
            mCommand.Connection = Me.ACCWork
            mCommand.Parameters.AddWithValue("@mvarID", ParentID)
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader
            'Create array list all data row
            alList = New ArrayList
            'Add to array list
            While myReader.Read
                ReDim myRow(myReader.FieldCount - 1)
                myReader.GetValues(myRow)
                alList.Add(myRow)
                myRow = Nothing
            End While
            'Close reader
            myReader.Close()
            'Add to collection
            For Each aRow In alList
                mObj = New BLVatTu1
                mObj.TableName = Me.TableName
                mObj.DBWork = Me.DBWork
                mObj.ACCWork = Me.ACCWork
                mObj.DataIOMethod = Me.DataIOMethod
                mObj.Title = Me.Title

                mObj.ID = aRow(0)
                mObj.Parent = aRow(1)
                mObj.Ma = aRow(2).ToString.Trim
                mObj.Ten = aRow(3).ToString.Trim
                mObj.TenNN = aRow(4).ToString.Trim
                mObj.QuyCach = aRow(5).ToString.Trim
                mObj.QuyCachNN = aRow(6).ToString.Trim
                mObj.DonViTinh = aRow(7).ToString.Trim
                mObj.DonViTinh2 = aRow(8).ToString.Trim
                mObj.GhiChu1 = aRow(9).ToString.Trim
                mObj.GhiChu2 = aRow(10).ToString.Trim
                mObj.NhomHang.ID = aRow(11)
                mObj.NhomHang.DBWork = Me.DBWork
                mObj.NhomHang.DataIOMethod = Me.DataIOMethod
                mObj.NhomHang.Load(True)

                Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
#Region "Property and method"
    'Get object by key
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BLVatTu1
        Get
            Try
                Item = mCol(vntIndexKey)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property
    'Number of objects
    Public ReadOnly Property Count() As Integer
        Get
            Return mCol.Count
        End Get
    End Property
    'Enumerator
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return mCol.Values.GetEnumerator
    End Function
    'Remove object
    Public Sub Remove(ByRef mObj As BLVatTu1)
        ' Removes the first entry whose ID equals mObj.ID, whatever key it was stored under.
        ' If no entry matches, nothing is removed.
        For i As Integer = 0 To mCol.Count - 1
            If CType(mCol.GetByIndex(i), BLVatTu1).ID = mObj.ID Then
                ' Removing by index is only valid because the loop exits at once; continuing would
                ' skip the entry that shifts into index i.
                mCol.RemoveAt(i)
                Exit Sub
            End If
        Next
    End Sub
    'Construction
    Public Sub New()
        MyBase.New()
        Me.TableName = "DMUC_CHVatTu"
    End Sub
    'Construction
    Public Sub New(ByVal TableVatTu As String)
        MyBase.New()
        Me.TableName = TableVatTu
    End Sub
    'Create new object and add object to collection
    Public Function InputData(ByVal PhanLoai As Integer, ByRef NhomHang As BLMaTenParent, Optional ByVal frmCaption As String = "", Optional ByVal lblNhom As String = "", Optional ByVal lblQuyCach As String = "") As Boolean
        Dim f As New frmVatTu1
        Try
            With f
                .InputData = True
                .Col = Me
                .mObject = New BLVatTu1(Me.TableName)
                .mObject.PhanLoai = PhanLoai
                .mObject.NhomHang = NhomHang
                .Loai = PhanLoai
                .mObject.SetControlToObject(f)
                .NhomHang = NhomHang
                ' Empty or blank captions and labels leave the form's own texts in place.
                If Trim(frmCaption) <> "" Then
                    .Text = frmCaption
                End If

                If Trim(lblNhom) <> "" Then
                    .lblNhom.Text = lblNhom
                End If
                If Trim(lblQuyCach) <> "" Then
                    .lblQuyCach.Text = lblQuyCach
                End If
                .PrepareControls()
                .ShowObject()
                ' The caption is set again after PrepareControls and ShowObject, so any title they
                ' set is overwritten by the caller's.
                If Trim(frmCaption) <> "" Then
                    .Text = frmCaption
                End If
                .ShowDialog()
                If .DialogResult = Windows.Forms.DialogResult.OK Then
                    Return True
                Else
                    Return False
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        Finally
            f.Dispose()
        End Try
    End Function
    'Create new object and add object to collection
    Public Function InputData(ByVal nOutlet As Integer, ByVal PhanLoai As Integer, ByRef NhomHang As BLMaTenParent, Optional ByVal frmCaption As String = "", Optional ByVal lblNhom As String = "", Optional ByVal lblQuyCach As String = "") As Boolean
        Dim f As New frmVatTu1
        Try
            With f
                .InputData = True
                .Col = Me
                .mObject = New BLVatTu1(Me.TableName)
                .mObject.PhanLoai = PhanLoai
                .mObject.NhomHang = NhomHang
                .Loai = PhanLoai
                .mObject.SetControlToObject(f)
                .Outlet = nOutlet
                .NhomHang = NhomHang
                If Trim(frmCaption) <> "" Then
                    .Text = frmCaption
                End If

                If Trim(lblNhom) <> "" Then
                    .lblNhom.Text = lblNhom
                End If
                If Trim(lblQuyCach) <> "" Then
                    .lblQuyCach.Text = lblQuyCach
                End If
                .PrepareControls()
                .ShowObject()
                If Trim(frmCaption) <> "" Then
                    .Text = frmCaption
                End If
                .ShowDialog()
                If .DialogResult = Windows.Forms.DialogResult.OK Then
                    Return True
                Else
                    Return False
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        Finally
            f.Dispose()
        End Try
    End Function
    'Show all object and list view
    Public Function ShowToListView(ByVal Lv As ListView, Optional ByVal AddItem As Boolean = False, Optional sPreferredUICulture As String = "") As Boolean
        If Not Lv Is Nothing Then
            Lv.ListViewItemSorter = Nothing
        End If
        If AddItem Then
            Dim Item As New ListViewItem
            Dim i As Integer
            Dim CultureEnvironment As System.Globalization.CultureInfo
            ' An invalid culture name throws here and falls back to the invariant culture. The
            ' default empty name also gives the invariant culture, so the neutral resource string
            ' is used.
            Try
                CultureEnvironment = New System.Globalization.CultureInfo(sPreferredUICulture)
            Catch
                CultureEnvironment = New System.Globalization.CultureInfo("", False)
            End Try
            Dim rm As New ResourceManager("DorriVan.mLangguage", GetType(frmVatTu1).Module.Assembly)
            'Create new name
            Item.Text = rm.GetString("Add New", CultureEnvironment)
            ' The tag marks the Add New row apart from the object rows, whose display is left to
            ' each BLVatTu1.ShowToListView.
            Item.Tag = "ZENLETEC_ADDNEW"
            Lv.Items.Add(Item)
            ' Adds one blank subitem per column on top of the text. Example: with 3 columns the
            ' row ends with 4 subitems.
            For i = 1 To Lv.Columns.Count
                Item.SubItems.Add("")
            Next
            Item.Font = New Font(Item.Font, Item.Font.Style Or FontStyle.Bold)
        End If
        For Each mObj As BLVatTu1 In mCol.Values
            mObj.ShowToListView(Lv)
        Next
        Return True
    End Function
    'choise a object frome listview
    Public Function ChoiseItemFromList(Optional ByRef frmCaption As String = "") As BLVatTu1
        Try
            Dim frm As New frmListview
            If frmCaption.Trim <> "" Then frm.Text = frmCaption
            frm.mColShow1 = Me
            frm.CreateColumnHeader()
            frm.cmdAdd.Enabled = False
            frm.cmdAdd.Visible = False
            frm.cmdDelete.Enabled = False
            frm.cmdDelete.Visible = False
            frm.cmdEdit.Enabled = False
            frm.cmdEdit.Visible = False
            Dim mObj As BLVatTu1
            For Each mObj In Me.mCol.Values
                mObj.ShowToListView(frm.lvListview)
            Next
            frm.ShowDialog()
            If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                Dim mObjReturn As BLVatTu1
                mObjReturn = frm.mObjSelected1
                frm.Dispose()
                Return mObjReturn
            End If
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    'Remove all object in collection
    Public Sub RemoveAll()
        ' After clearing, the plain Add starts keys at 0 again.
        Me.mCol.Clear()
    End Sub
    'Show combo box
    Public Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        ' The combo box holds the objects themselves, so the text shown is each object's ToString,
        ' and SelectedItem gives back a BLVatTu1. Existing items are removed first.
        Dim mObj As BLVatTu1
        Try
            cbShow.Items.Clear()
            For Each mObj In Me.mCol.Values
                cbShow.Items.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
#Region "Public property method add for object"
    'Load by nhom hang
    Public Function LoadByNhomHang(ByRef IDNhom As Integer) As Boolean
        Dim sReturn As String
        Dim mCommand As SqlCommand
        Dim myReader As SqlDataReader
        Dim mObj As BLVatTu1
        Dim alList As ArrayList
        Dim aRow
        Dim myRow As Object()
        Try
            sReturn = Me.TableName & "_Load_ByNhomHang"
            mCommand = New SqlCommand
            mCommand.CommandText = sReturn
            mCommand.Connection = Me.DBWork
            mCommand.Parameters.AddWithValue("@mvarNhomHang", IDNhom)
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader
            'Create array list all data row
            alList = New ArrayList
            'Add to array list
            While myReader.Read
                ReDim myRow(myReader.FieldCount - 1)
                myReader.GetValues(myRow)
                alList.Add(myRow)
                myRow = Nothing
            End While
            'Close reader
            myReader.Close()
            'Add to collection
            For Each aRow In alList
                If Not Me.GetObject(mObj, aRow) Then Return False
                Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    'Load by Outlet
    Public Function LoadByOutlet(ByRef nOutlet As Integer) As Boolean
        Dim sReturn As String
        Dim mCommand As SqlCommand
        Dim myReader As SqlDataReader
        Dim mObj As BLVatTu1
        Dim alList As ArrayList
        Dim aRow
        Dim myRow As Object()
        Try
            sReturn = Me.TableName & "_Load_ByOutlet"
            mCommand = New SqlCommand
            mCommand.CommandText = sReturn
            mCommand.Connection = Me.DBWork
            mCommand.Parameters.AddWithValue("@mvarOutlet", nOutlet)
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader
            'Create array list all data row
            alList = New ArrayList
            'Add to array list
            While myReader.Read
                ReDim myRow(myReader.FieldCount - 1)
                myReader.GetValues(myRow)
                alList.Add(myRow)
                myRow = Nothing
            End While
            'Close reader
            myReader.Close()
            'Add to collection
            For Each aRow In alList
                If Not Me.GetObject(mObj, aRow) Then Return False
                Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    'Load by nhom hang
    Public Function LoadByNhomHang(ByRef IDNhom As Integer, ByVal IsAccess As Boolean) As Boolean
        Dim sReturn As String
        Dim mCommand As New OleDb.OleDbCommand
        Dim myReader As OleDb.OleDbDataReader
        Dim mObj As BLVatTu1
        Dim alList As ArrayList
        Dim aRow
        Dim myRow As Object()
        Try
            sReturn = Me.TableName & "_Load_ByNhomHang"
            mCommand.CommandText = sReturn
            mCommand.Connection = Me.ACCWork
            mCommand.Parameters.AddWithValue("@mvarNhomHang", IDNhom)
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader
            'Create array list all data row
            alList = New ArrayList
            'Add to array list
            While myReader.Read
                ReDim myRow(myReader.FieldCount - 1)
                myReader.GetValues(myRow)
                alList.Add(myRow)
                myRow = Nothing
            End While
            'Close reader
            myReader.Close()
            'Add to collection
            For Each aRow In alList
                mObj = New BLVatTu1
                mObj.TableName = Me.TableName
                mObj.DBWork = Me.DBWork
                mObj.ACCWork = Me.ACCWork
                mObj.DataIOMethod = Me.DataIOMethod
                mObj.Title = Me.Title

                mObj.ID = aRow(0)
                mObj.Parent = aRow(1)
                mObj.Ma = aRow(2).ToString.Trim
                mObj.Ten = aRow(3).ToString.Trim
                mObj.TenNN = aRow(4).ToString.Trim
                mObj.QuyCach = aRow(5).ToString.Trim
                mObj.QuyCachNN = aRow(6).ToString.Trim
                mObj.DonViTinh = aRow(7).ToString.Trim
                mObj.DonViTinh2 = aRow(8).ToString.Trim
                mObj.GhiChu1 = aRow(9).ToString.Trim
                mObj.GhiChu2 = aRow(10).ToString.Trim
                mObj.NhomHang.ID = aRow(11)

                mObj.NhomHang.DBWork = Me.DBWork
                mObj.NhomHang.DataIOMethod = Me.DataIOMethod
                mObj.NhomHang.Load(True)

                Me.Add(mObj)
                mObj = Nothing
            Next
            mCommand = Nothing
            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    'Find all obj of a nhom hang
    Public Shared Function FindAllObjOfNhomHang(ByRef mObjNhom As BLMaTenParent, ByRef mColFind As BLColVatTu1) As BLColVatTu1
        Dim mCol As New BLColVatTu1
        Try
            For Each mObjV As BLVatTu1 In mColFind
                If mObjV.NhomHang.ID = mObjNhom.ID Then
                    mCol.Add(mObjV)
                End If
            Next
            Return mCol
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    'Find all obj of a nhom hang
    Public Shared Function FindAllObjOfNhomHang(ByRef mObjNhom As DMUC_CHNhomHang_Cls, ByRef mColFind As BLColVatTu1) As BLColVatTu1
        Dim mCol As New BLColVatTu1
        Try
            For Each mObjV As BLVatTu1 In mColFind
                If mObjV.NhomHang.ID = mObjNhom.ID Then
                    mCol.Add(mObjV)
                End If
            Next
            Return mCol
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    'Load by Type
    Public Function LoadByPhanLoai(ByVal Loai As Integer) As Boolean
        Dim sReturn As String
        Dim mCommand As New SqlCommand
        Dim myReader As SqlDataReader
        Dim mObj As BLVatTu1
        Dim alList As ArrayList
        Dim aRow
        Dim myRow As Object()
        Try
            sReturn = Me.TableName & "_Load_ByPhanLoai"
            mCommand.CommandText = sReturn
            mCommand.Connection = Me.DBWork
            mCommand.Parameters.AddWithValue("@mvarPhanLoai", Loai)
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader
            'Create array list all data row
            alList = New ArrayList
            'Add to array list
            While myReader.Read
                ReDim myRow(myReader.FieldCount - 1)
                myReader.GetValues(myRow)
                alList.Add(myRow)
                myRow = Nothing
            End While
            'Close reader
            myReader.Close()
            'Add to collection
            For Each aRow In alList
                If Not Me.GetObject(mObj, aRow) Then Return False
                Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    'Load by Type
    Public Function LoadByPhanLoai(ByRef Loai1 As Integer, ByRef Loai2 As Integer) As Boolean
        Dim sReturn As String
        Dim mCommand As New SqlCommand
        Dim myReader As SqlDataReader
        Dim mObj As BLVatTu1
        Dim alList As ArrayList
        Dim aRow
        Dim myRow As Object()
        Try
            sReturn = Me.TableName & "_Load_ByPhanLoai2"
            mCommand.CommandText = sReturn
            mCommand.Connection = Me.DBWork
            mCommand.Parameters.AddWithValue("@mvarPhanLoai1", Loai1)
            mCommand.Parameters.AddWithValue("@mvarPhanLoai2", Loai2)
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader
            'Create array list all data row
            alList = New ArrayList
            'Add to array list
            While myReader.Read
                ReDim myRow(myReader.FieldCount - 1)
                myReader.GetValues(myRow)
                alList.Add(myRow)
                myRow = Nothing
            End While
            'Close reader
            myReader.Close()
            'Add to collection
            For Each aRow In alList
                If Not Me.GetObject(mObj, aRow) Then Return False
                Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    'Load by Type
    Public Function LoadByPhanLoai(ByRef Loai1 As Integer, ByRef Loai2 As Integer, ByRef Loai3 As Integer) As Boolean
        Dim sReturn As String
        Dim mCommand As New SqlCommand
        Dim myReader As SqlDataReader
        Dim mObj As BLVatTu1
        Dim alList As ArrayList
        Dim aRow
        Dim myRow As Object()
        Try
            sReturn = Me.TableName & "_Load_ByPhanLoai3"
            mCommand.CommandText = sReturn
            mCommand.Connection = Me.DBWork
            mCommand.Parameters.AddWithValue("@mvarPhanLoai1", Loai1)
            mCommand.Parameters.AddWithValue("@mvarPhanLoai2", Loai2)
            mCommand.Parameters.AddWithValue("@mvarPhanLoai3", Loai3)
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader
            'Create array list all data row
            alList = New ArrayList
            'Add to array list
            While myReader.Read
                ReDim myRow(myReader.FieldCount - 1)
                myReader.GetValues(myRow)
                alList.Add(myRow)
                myRow = Nothing
            End While
            'Close reader
            myReader.Close()
            'Add to collection
            For Each aRow In alList
                If Not Me.GetObject(mObj, aRow) Then Return False
                Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    'Get object from data row
    Private Function GetObject(ByRef mObj As BLVatTu1, ByRef mRow As Object) As Boolean
        Try
            mObj = New BLVatTu1
            mObj.TableName = Me.TableName
            mObj.DBWork = Me.DBWork
            mObj.ACCWork = Me.ACCWork
            mObj.DataIOMethod = Me.DataIOMethod
            mObj.Title = Me.Title

            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            mObj.Parent = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
            mObj.Ma = IIf(Not IsDBNull(mRow(2)), mRow(2), "")
            mObj.Ten = IIf(Not IsDBNull(mRow(3)), mRow(3), "")
            mObj.TenNN = IIf(Not IsDBNull(mRow(4)), mRow(4), "")
            mObj.QuyCach = IIf(Not IsDBNull(mRow(5)), mRow(5), "")
            mObj.QuyCachNN = IIf(Not IsDBNull(mRow(6)), mRow(6), "")
            mObj.DonViTinh = IIf(Not IsDBNull(mRow(7)), mRow(7), "")
            mObj.DonViTinh2 = IIf(Not IsDBNull(mRow(8)), mRow(8), "")
            mObj.GhiChu1 = IIf(Not IsDBNull(mRow(9)), mRow(9), "")
            mObj.GhiChu2 = IIf(Not IsDBNull(mRow(10)), mRow(10), "")
            mObj.NhomHang.ID = IIf(Not IsDBNull(mRow(11)), mRow(11), 0)

            mObj.PhanLoai = IIf(Not IsDBNull(mRow(12)), mRow(12), 0)
            mObj.DonGia = IIf(Not IsDBNull(mRow(13)), mRow(13), 0)
            mObj.Outlet = IIf(Not IsDBNull(mRow(14)), mRow(14), 0)
            mObj.GUID = IIf(Not IsDBNull(mRow(15)), mRow(15), Guid.Empty)
            mObj.FullName = IIf(Not IsDBNull(mRow(16)), mRow(16), "")
            mObj.AccountCode = IIf(Not IsDBNull(mRow(17)), mRow(17), "")

            mObj.DBWork = Me.DBWork
            mObj.TableName = Me.TableName
            mObj.DataIOMethod = Me.DataIOMethod
            mObj.NhomHang.DBWork = Me.DBWork
            mObj.NhomHang.DataIOMethod = Me.DataIOMethod
            ' Runs one NhomHang lookup per row on DBWork. This is why every caller closes its
            ' reader before building objects.
            mObj.NhomHang.Load()

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region
    'Load by Type
    Public Function LoadByPhanLoai(ByVal Loai As Integer, ByVal IsAccess As Boolean) As Boolean
        Dim sReturn As String
        Dim mCommand As OleDb.OleDbCommand
        Dim myReader As OleDb.OleDbDataReader
        Dim mObj As BLVatTu1
        Dim alList As ArrayList
        Dim aRow
        Dim myRow As Object()
        Try
            sReturn = Me.TableName & "_Load_ByPhanLoai"
            mCommand = New OleDb.OleDbCommand
            mCommand.CommandText = sReturn
            mCommand.Connection = Me.ACCWork
            mCommand.Parameters.AddWithValue("@mvarPhanLoai", Loai)
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader
            'Create array list all data row
            alList = New ArrayList
            'Add to array list
            While myReader.Read
                ReDim myRow(myReader.FieldCount - 1)
                myReader.GetValues(myRow)
                alList.Add(myRow)
                myRow = Nothing
            End While
            'Close reader
            myReader.Close()
            'Add to collection
            For Each aRow In alList
                If Not Me.GetObject(mObj, aRow) Then Return False
                Me.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class

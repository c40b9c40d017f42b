' Holds a sorted, keyed set of BLCoQuan objects and moves them between the database and Windows
' Forms controls. The four load methods call a stored procedure named from TableName and buffer
' every row. They then build one object per row, hand it this collection's connection, table name
' and IO method, load its DiaChi from TableNameDiaChi, and add it under the next integer key. Save
' and Delete walk the stored objects and call each one's own Save or Delete, picking the Access or
' SQL Server overload from that object's DataIOMethod. The display methods read the same objects
' in key order, and most methods catch errors and show them in a message box instead of passing
' them on.
Option Strict Off
Option Explicit On
Imports System
Imports System.Collections
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Public Class BLColCoQuan
    Inherits ZENLETECBaseDataClass
    Implements IEnumerable
    ''' <summary>
    ''' Keys come from Add's running sequence, from the object's ID, or from a caller key, depending
    ''' on the Add overload used. The list keeps them sorted, so enumeration and every display
    ''' method follow key order, and a repeated key makes Add fail.
    ''' </summary>
    Private mCol As SortedList = New SortedList
    ''' <summary>
    ''' Table name handed to each loaded object's DiaChi before it loads; it must be set before any
    ''' load method runs.
    ''' </summary>
    Private mvarTableNameDiaChi As String


    Public Property TableNameDiaChi() As String
        Get
            TableNameDiaChi = mvarTableNameDiaChi
        End Get
        Set(ByVal Value As String)
            mvarTableNameDiaChi = Value
        End Set
    End Property
    Public Sub Add(ByRef mObj As BLCoQuan)
        Try
            ' The key is one past the highest key, so a fresh load gives keys 0, 1, 2 and
            ' enumeration follows load order, also after a Remove.
            Dim nNext As Integer = 0
            If mCol.Count > 0 Then nNext = CInt(mCol.GetKey(mCol.Count - 1)) + 1
            mCol.Add(nNext, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the object's ID as key; the Boolean only picks this overload. SortedList rejects a
    ''' second object with the same ID, and the error is shown rather than raised, so the caller
    ''' cannot tell that the add failed.
    ''' </summary>
    Public Sub Add(ByRef mObj As BLCoQuan, ByRef KeyID As Boolean)
        Try
            mCol.Add(mObj.ID, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the object under a key the caller chooses. A key already present is rejected the same
    ''' way as in the other overloads.
    ''' </summary>
    Public Sub Add(ByRef objAdd As BLCoQuan, ByRef nKey As Integer)
        Try
            mCol.Add(nKey, objAdd)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Appends every row from the procedure without clearing first: with keys 0 to 2 already
    ''' present, two new rows get keys 3 and 4. Returns True on success and False after any error,
    ''' and objects added before the error stay in the collection.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim mQuery As String = ""

        Dim objCmd As SqlCommand = New SqlCommand
        Dim objData As SqlDataReader
        Dim mObjLoad As BLCoQuan
        Try
            ' With TableName set to CoQuan, this runs the stored procedure CoQuan_Load_All.
            mQuery = TableName + "_Load_All"
            objCmd.CommandText = mQuery
            objCmd.Connection = DBWork
            objCmd.CommandType = CommandType.StoredProcedure
            objData = objCmd.ExecuteReader()
            Dim aList As ArrayList = New ArrayList()

            ' All rows are copied into arrays and the reader is closed before any object is built.
            ' This way no reader is still open on the connection when each DiaChi.Load below runs
            ' on it.
            While objData.Read()
                ' FieldCount - 1 is the upper bound, so the array has exactly one slot per column
                ' and GetValues fills it completely.
                Dim values(objData.FieldCount - 1) As Object
                objData.GetValues(values)
                aList.Add(values)
                values = Nothing
            End While
            objData.Close()
            Dim mValues As Object
            For Each mValues In aList
                mObjLoad = New BLCoQuan
                mObjLoad.DBWork = DBWork
                mObjLoad.TableName = TableName
                mObjLoad.DataIOMethod = DataIOMethod
                ' Columns are read by position, so the procedure must return at least 20 columns
                ' in this order, with column 4 the address ID. A shorter row throws and ends the
                ' load.
                mObjLoad.ID = mValues(0)
                mObjLoad.GeoCode = mValues(1)
                mObjLoad.Ma = mValues(2)
                mObjLoad.Ten = mValues(3)
                mObjLoad.DiaChi.ID = mValues(4)

                mObjLoad.DiaChiText = mValues(5)
                mObjLoad.GiamDoc = mValues(6)
                mObjLoad.DienThoai = mValues(7)
                mObjLoad.Fax = mValues(8)
                mObjLoad.TaiKhoan = mValues(9)
                mObjLoad.MaSoThue = mValues(10)
                mObjLoad.KeToanTruong = mValues(11)
                mObjLoad.NguoiGiaoDich = mValues(12)
                mObjLoad.WebSite = mValues(13)
                mObjLoad.Email = mValues(14)
                mObjLoad.GhiChu = mValues(15)
                mObjLoad.Store1 = mValues(16)
                mObjLoad.Store2 = mValues(17)
                mObjLoad.Store3 = mValues(18)
                mObjLoad.Store4 = mValues(19)


                ' The address object gets this collection's connection and TableNameDiaChi, then
                ' loads itself using the ID stored from column 4.
                mObjLoad.DiaChi.DBWork = Me.DBWork
                mObjLoad.DiaChi.TableName = TableNameDiaChi
                mObjLoad.DiaChi.Load()
                ' The unkeyed Add gives the next integer key, so objects keep the order in which
                ' the procedure returned them.
                Add(mObjLoad)
                mObjLoad = Nothing
            Next
            LoadAll = True
            objCmd = Nothing
        Catch ex As Exception
            If objData IsNot Nothing AndAlso Not objData.IsClosed Then objData.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' OLE DB counterpart of LoadAll, selected by passing a Boolean. It uses the same procedure
    ''' name and column layout, but works on ACCWork and calls the Boolean overload of DiaChi.Load.
    ''' </summary>
    Public Function LoadAll(ByRef IsAccess As Boolean) As Boolean
        Dim mQuery As String = ""

        Dim objCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim objData As OleDb.OleDbDataReader
        Dim mObjLoad As BLCoQuan
        Try
            mQuery = TableName + "_Load_All"
            objCmd.CommandText = mQuery
            objCmd.Connection = ACCWork
            objCmd.CommandType = CommandType.StoredProcedure
            objData = objCmd.ExecuteReader()
            Dim aList As ArrayList = New ArrayList()

            While objData.Read()
                Dim values(objData.FieldCount - 1) As Object
                objData.GetValues(values)
                aList.Add(values)
                values = Nothing
            End While
            objData.Close()
            Dim mValues As Object
            For Each mValues In aList
                mObjLoad = New BLCoQuan
                mObjLoad.ACCWork = ACCWork
                mObjLoad.TableName = TableName
                mObjLoad.DataIOMethod = DataIOMethod
                mObjLoad.ID = mValues(0)
                mObjLoad.GeoCode = mValues(1)
                mObjLoad.Ma = mValues(2)
                mObjLoad.Ten = mValues(3)
                mObjLoad.DiaChi.ID = mValues(4)

                mObjLoad.DiaChiText = mValues(5)
                mObjLoad.GiamDoc = mValues(6)
                mObjLoad.DienThoai = mValues(7)
                mObjLoad.Fax = mValues(8)
                mObjLoad.TaiKhoan = mValues(9)
                mObjLoad.MaSoThue = mValues(10)
                mObjLoad.KeToanTruong = mValues(11)
                mObjLoad.NguoiGiaoDich = mValues(12)
                mObjLoad.WebSite = mValues(13)
                mObjLoad.Email = mValues(14)
                mObjLoad.GhiChu = mValues(15)
                mObjLoad.Store1 = mValues(16)
                mObjLoad.Store2 = mValues(17)
                mObjLoad.Store3 = mValues(18)
                mObjLoad.Store4 = mValues(19)


                mObjLoad.DiaChi.ACCWork = Me.ACCWork
                mObjLoad.DiaChi.TableName = TableNameDiaChi
                mObjLoad.DiaChi.Load(True)
                Add(mObjLoad)
                mObjLoad = Nothing
            Next
            LoadAll = True
            objCmd = Nothing
        Catch ex As Exception
            If objData IsNot Nothing AndAlso Not objData.IsClosed Then objData.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function LoadLikeMa(ByRef Ma As String) As Boolean
        Dim mQuery As String = ""

        Dim objCmd As SqlCommand = New SqlCommand
        Dim objData As SqlDataReader
        Dim mObjLoad As BLCoQuan
        Try
            mQuery = TableName + "_Load_LikeMa"
            objCmd.CommandText = mQuery
            objCmd.Connection = DBWork
            objCmd.Parameters.AddWithValue("@mvarMa", Ma)
            objCmd.CommandType = CommandType.StoredProcedure
            objData = objCmd.ExecuteReader()
            Dim aList As ArrayList = New ArrayList()

            While objData.Read()
                Dim values(objData.FieldCount - 1) As Object
                objData.GetValues(values)
                aList.Add(values)
                values = Nothing
            End While
            objData.Close()
            Dim mValues As Object
            For Each mValues In aList

                mObjLoad = New BLCoQuan
                mObjLoad.DBWork = Me.DBWork
                mObjLoad.TableName = TableName
                mObjLoad.DataIOMethod = DataIOMethod
                mObjLoad.ID = mValues(0)
                mObjLoad.GeoCode = mValues(1)
                mObjLoad.Ma = mValues(2)
                mObjLoad.Ten = mValues(3)
                mObjLoad.DiaChi.ID = mValues(4)

                mObjLoad.DiaChiText = mValues(5)
                mObjLoad.GiamDoc = mValues(6)
                mObjLoad.DienThoai = mValues(7)
                mObjLoad.Fax = mValues(8)
                mObjLoad.TaiKhoan = mValues(9)
                mObjLoad.MaSoThue = mValues(10)
                mObjLoad.KeToanTruong = mValues(11)
                mObjLoad.NguoiGiaoDich = mValues(12)
                mObjLoad.WebSite = mValues(13)
                mObjLoad.Email = mValues(14)
                mObjLoad.GhiChu = mValues(15)
                mObjLoad.Store1 = mValues(16)
                mObjLoad.Store2 = mValues(17)
                mObjLoad.Store3 = mValues(18)
                mObjLoad.Store4 = mValues(19)

                mObjLoad.DiaChi.DBWork = DBWork
                mObjLoad.DiaChi.TableName = TableNameDiaChi
                mObjLoad.DiaChi.Load()
                Add(mObjLoad)
                mObjLoad = Nothing
            Next
            LoadLikeMa = True
        Catch ex As Exception
            If objData IsNot Nothing AndAlso Not objData.IsClosed Then objData.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' OLE DB version of LoadLikeMa. It sends Ma the same way and loads each address through
    ''' ACCWork with DiaChi.Load(True).
    ''' </summary>
    Public Function LoadLikeMa(ByRef Ma As String, ByRef IsAccess As Boolean) As Boolean
        Dim mQuery As String = ""

        Dim objCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim objData As OleDb.OleDbDataReader
        Dim mObjLoad As BLCoQuan
        Try
            mQuery = TableName + "_Load_LikeMa"
            objCmd.CommandText = mQuery
            objCmd.Connection = ACCWork
            objCmd.Parameters.AddWithValue("@mvarMa", Ma)
            objCmd.CommandType = CommandType.StoredProcedure
            objData = objCmd.ExecuteReader()
            Dim aList As ArrayList = New ArrayList()

            While objData.Read()
                Dim values(objData.FieldCount - 1) As Object
                objData.GetValues(values)
                aList.Add(values)
                values = Nothing
            End While
            objData.Close()
            Dim mValues As Object
            For Each mValues In aList

                mObjLoad = New BLCoQuan
                mObjLoad.ACCWork = ACCWork
                mObjLoad.TableName = TableName
                mObjLoad.DataIOMethod = DataIOMethod
                mObjLoad.ID = mValues(0)
                mObjLoad.GeoCode = mValues(1)
                mObjLoad.Ma = mValues(2)
                mObjLoad.Ten = mValues(3)
                mObjLoad.DiaChi.ID = mValues(4)

                mObjLoad.DiaChiText = mValues(5)
                mObjLoad.GiamDoc = mValues(6)
                mObjLoad.DienThoai = mValues(7)
                mObjLoad.Fax = mValues(8)
                mObjLoad.TaiKhoan = mValues(9)
                mObjLoad.MaSoThue = mValues(10)
                mObjLoad.KeToanTruong = mValues(11)
                mObjLoad.NguoiGiaoDich = mValues(12)
                mObjLoad.WebSite = mValues(13)
                mObjLoad.Email = mValues(14)
                mObjLoad.GhiChu = mValues(15)
                mObjLoad.Store1 = mValues(16)
                mObjLoad.Store2 = mValues(17)
                mObjLoad.Store3 = mValues(18)
                mObjLoad.Store4 = mValues(19)

                mObjLoad.DiaChi.ACCWork = ACCWork
                mObjLoad.DiaChi.TableName = TableNameDiaChi
                mObjLoad.DiaChi.Load(True)
                Add(mObjLoad)
                mObjLoad = Nothing
            Next
            LoadLikeMa = True
        Catch ex As Exception
            If objData IsNot Nothing AndAlso Not objData.IsClosed Then objData.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Saves each stored object through its own Save, in key order. The first exception stops the
    ''' loop and returns False, and objects saved before it stay saved.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Try

            Dim mObj As BLCoQuan
            For Each mObj In mCol.Values
                ' An object whose DataIOMethod matches neither value is skipped without error, and
                ' Save still returns True.
                If mObj.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObj.Save(True)
                ElseIf mObj.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Save()
                End If
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function
    ''' <summary>
    ''' Looks up by key, not by position. A key that is absent gives Nothing, and an error during
    ''' lookup is shown in a message box and also leaves the result Nothing.
    ''' </summary>
    Default Public ReadOnly Property _
    Item(ByVal vntIndexKey As Object) As BLCoQuan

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
    ''' Yields the stored objects in ascending key order, which For Each over this collection relies
    ''' on.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.Values.GetEnumerator
    End Function
    Public Sub Remove(ByRef mObj As BLCoQuan)
        ' Looks the entry up by the stored object first, whatever its key; if it is not found,
        ' falls back to the ID as key. SortedList ignores a key that is not present.
        Dim idx As Integer = mCol.IndexOfValue(mObj)
        If idx >= 0 Then
            mCol.RemoveAt(idx)
        Else
            mCol.Remove(mObj.ID)
        End If
    End Sub
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' TableName set here is the prefix for every stored procedure the load methods call, and it is
    ''' copied to each loaded object.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        MyBase.New()
        TableName = Table
    End Sub
    ''' <summary>
    ''' Opens the entry form modally with this collection attached, so the form can work with it
    ''' directly. Returns True only when the form closes with DialogResult.OK.
    ''' </summary>
    Public Function InputData(Optional ByRef frmCaption As String = "") As Boolean
        Dim frmaddCoQuan As frmCoQuan = New frmCoQuan
        Try
            frmaddCoQuan.InputData = True
            frmaddCoQuan.Col = Me
            If Trim(frmCaption) <> "" Then
                frmaddCoQuan.Text = frmCaption
            End If
            frmaddCoQuan.ShowDialog()
            If frmaddCoQuan.DialogResult = DialogResult.OK Then
                InputData = True
            Else
                InputData = False
            End If

            frmaddCoQuan.Dispose()
            frmaddCoQuan = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            InputData = False

        End Try
    End Function
    Public Function ShowToListView(ByVal Lv As Windows.Forms.ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        ' Removing the sorter keeps rows in the order they are added: the optional add-new row
        ' first, then the objects in key order.
        If Lv IsNot Nothing Then Lv.ListViewItemSorter = Nothing
        ' The first row is a bold placeholder whose Tag holds a marker string, so code handling a
        ' selection can tell it apart from an object row.
        If AddItem Then

            Dim itmAdd As ListViewItem
            itmAdd = New ListViewItem
            itmAdd.Text = "<Thêm mới..>."
            itmAdd.Tag = "ZENLETEC_ADD_NEW"
            Lv.Items.Add(itmAdd)
            Dim i As Integer
            ' Adds one empty cell per column on top of the item text, so with 3 columns the row
            ' ends up with 4 subitems.
            For i = 1 To Lv.Columns.Count
                itmAdd.SubItems.Add("")
            Next
            itmAdd.Font = New Drawing.Font(itmAdd.Font, itmAdd.Font.Style Or Drawing.FontStyle.Bold)
        End If
        Dim mValues As BLCoQuan
        ' Each object writes its own row, so column content is decided by BLCoQuan.ShowToListView.
        For Each mValues In mCol.Values
            mValues.ShowToListView(Lv)
        Next
        Return True
    End Function
    ''' <summary>
    ''' Fills the list form's ListView, shows it modally, and returns whatever the form left in
    ''' mObjSelected. After an error the result stays Nothing, and Finally disposes the form in
    ''' every case.
    ''' </summary>
    Public Overridable Function ChoiseItemInListview(Optional ByVal frmCaption As String = "") As BLCoQuan
        Dim frmLV As frmListview = New frmListview
        Try
            If frmCaption.Trim <> "" Then
                frmLV.Text = frmCaption
            End If
            frmLV.TypeShow = frmListview.TypeClassShowInForm.ClassCoQuan
            Me.ShowToListView(frmLV.lvList)
            frmLV.ShowDialog()
            ChoiseItemInListview = frmLV.mObjSelected
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            frmLV.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Same as the other overload, except that the list starts with the add-new row from
    ''' ShowToListView.
    ''' </summary>
    Public Overridable Function ChoiseItemInListview(ByRef AddNew As Boolean, Optional ByVal frmCaption As String = "") As BLCoQuan
        Dim frmLV As frmListview = New frmListview
        Try
            If frmCaption.Trim <> "" Then
                frmLV.Text = frmCaption
            End If
            frmLV.TypeShow = frmListview.TypeClassShowInForm.ClassCoQuan
            Me.ShowToListView(frmLV.lvList, True)
            frmLV.ShowDialog()
            ChoiseItemInListview = frmLV.mObjSelected
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            frmLV.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Clears the combo box and adds the objects themselves, not their text. The combo box shows
    ''' each object's ToString, and SelectedItem gives back the BLCoQuan.
    ''' </summary>
    Public Overridable Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        Try
            cbShow.Items.Clear()
            Dim mObj As BLCoQuan

            For Each mObj In mCol.Values
                cbShow.Items.Add(mObj)
                ' This only clears the loop variable; the object added to the combo box is
                ' unaffected.
                mObj = Nothing
            Next
            ShowToComboBox = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ShowToComboBox = False
        End Try


    End Function
    ''' <summary>
    ''' Empties only the in-memory list and leaves the database untouched; the next unkeyed Add
    ''' starts again at key 0.
    ''' </summary>
    Public Sub RemoveAll()
        mCol.Clear()
    End Sub
    ''' <summary>
    ''' Deletes each stored object from its own database, in key order, and then empties the list.
    ''' Objects whose DataIOMethod matches neither value are not deleted, but they are still removed
    ''' from the list.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Try

            Dim mObj As BLCoQuan
            For Each mObj In mCol.Values
                If mObj.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    mObj.Delete(True)
                ElseIf mObj.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Delete()
                End If
            Next
            ' Reached only when every delete succeeded. After an exception the list still holds
            ' all objects, including those already deleted from the database.
            RemoveAll()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function
End Class

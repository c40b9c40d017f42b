' Holds a set of room records (BFOPhongMini) in a sorted list. It fills that list from SQL Server
' stored procedures or from one inline text query, and offers lookups, counts, bulk updates, save
' and delete over the held rooms, plus display in a ListView or ComboBox. Every loader follows the
' same path: it executes a reader on DBWork, buffers each row as an object array, and closes the
' reader. It then turns each array into a room with GetObject and stores it with Add, so every
' source must return 14 columns in the order GetObject reads them. Loaders append to what is
' already held; call RemoveAll first to get a fresh set. For Each over this object yields rooms in
' ascending key order, which fixes the order of search results and displays, and most members
' catch their own errors, show a message box and hand back False, zero or Nothing.
Imports FentaNor.ZENLETECEnumData
Imports BNH_SECURYTY05
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class BFOColPhongMini
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements Collections.IEnumerable
    'Private Variables
    Private mCol As Collections.SortedList = New Collections.SortedList
    Private mvarIsSaveInput As Boolean
    Private mvarNguoiDung As BSNguoiDung

    ''' <summary>
    ''' Joins the So of every held room, in key order, with commas and then drops the trailing
    ''' comma. Rooms whose So is blank after trimming are skipped, but non-blank values are appended
    ''' untrimmed. Example: rooms with So "101", "" and "102" build "101,102," and are cut to
    ''' "101,102". An empty collection gives "".
    ''' </summary>
    Public ReadOnly Property CacSoPhong() As String
        Get
            CacSoPhong = ""
            Dim Item As BFOPhongMini
            For Each Item In Me
                If Item.So.Trim <> "" Then
                    CacSoPhong += Item.So + ","
                End If
            Next
            If CacSoPhong.Trim <> "" Then
                CacSoPhong = CacSoPhong.Remove(CacSoPhong.Length - 1, 1)
            End If
            Return CacSoPhong
        End Get
    End Property
    Public Property NguoiDung() As BSNguoiDung
        Get
            Return mvarNguoiDung
        End Get
        Set(ByVal Value As BSNguoiDung)
            mvarNguoiDung = Value
        End Set
    End Property

    Public Property IsSaveInput() As Boolean
        Get
            Return mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property
    ''' <summary>
    ''' Stores the room under its Count value. If that key is already present, SortedList.Add
    ''' throws, the message is shown and the room is not stored. A loader that meets a duplicate key
    ''' therefore carries on with that row missing.
    ''' </summary>
    Sub Add(ByRef mObj As BFOPhongMini)
        Try
            mCol.Add(mObj.Count, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the room under a key chosen by the caller. The key must be comparable with the keys
    ''' already held; otherwise the add fails and only a message box reports it.
    ''' </summary>
    Sub Add(ByRef mObj As BFOPhongMini, ByRef Key As Object)
        Try
            mCol.Add(Key, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Sub Add(ByRef mObj As BFOPhongMini, ByRef KeyID As Boolean)
        Try
            ' The key is always mObj.ID, whatever KeyID holds. The Boolean only selects this
            ' overload.
            mCol.Add(mObj.ID, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new room from one buffered row and hands it back through the ByRef mObj. Columns
    ''' are read by position: 0 ID, 1 Parent, 2 So, 3 Loai.ID, 4 TinhTrang.ID, 5 TrangThai, 6
    ''' DonGia, 7 SachBan, 8 Floor, 9 Block, 10 Sections, 11 TinhTrang.Ten, 12 Loai.Ma, 13 Loai.Ten.
    ''' The room gets this collection's DBWork, TableName, DataIOMethod and Title. Any exception,
    ''' such as a row with fewer than 14 columns or a value that will not convert, shows a message
    ''' and returns the Boolean default False, which stops the calling loader.
    ''' </summary>
    Function GetObject(ByRef mObj As BFOPhongMini, ByRef mRow As Object) As Boolean
        Try
            mObj = New BFOPhongMini
            mObj.DBWork = DBWork
            mObj.TableName = TableName
            mObj.DataIOMethod = DataIOMethod
            mObj.Title = Title

            ' A DBNull column falls back to 0 for numeric and enum fields and to "" for string
            ' fields. IIf evaluates both branches, which is harmless here because both are plain
            ' values.
            mObj.ID = CInt(IIf(Not IsDBNull(mRow(0)), mRow(0), 0))
            mObj.Parent = CType(IIf(Not IsDBNull(mRow(1)), mRow(1), 0), BFOPhongMini.TypeRoom)
            mObj.So = CStr(IIf(Not IsDBNull(mRow(2)), mRow(2), ""))
            mObj.Loai.ID = CInt(IIf(Not IsDBNull(mRow(3)), mRow(3), 0))
            mObj.TinhTrang.ID = CInt(IIf(Not IsDBNull(mRow(4)), mRow(4), 0))
            mObj.TrangThai = CType(IIf(Not IsDBNull(mRow(5)), mRow(5), 0), BFOPhongMini.TypeTrangThaiCoKhongKhach)
            mObj.DonGia = CDbl(IIf(Not IsDBNull(mRow(6)), mRow(6), 0))
            mObj.SachBan = CType(IIf(Not IsDBNull(mRow(7)), mRow(7), 0), BFOPhongMini.TypePhongSachBan)
            mObj.Floor = CInt(IIf(Not IsDBNull(mRow(8)), mRow(8), 0))
            mObj.Block = CStr(IIf(Not IsDBNull(mRow(9)), mRow(9), ""))
            mObj.Sections = CStr(IIf(Not IsDBNull(mRow(10)), mRow(10), ""))
            mObj.TinhTrang.Ten = CStr(IIf(Not IsDBNull(mRow(11)), mRow(11), ""))
            mObj.Loai.Ma = CStr(IIf(Not IsDBNull(mRow(12)), mRow(12), ""))
            mObj.Loai.Ten = CStr(IIf(Not IsDBNull(mRow(13)), mRow(13), ""))

            mObj.Loai.DBWork = DBWork
            mObj.Loai.DataIOMethod = DataIOMethod
            mObj.TinhTrang.DBWork = DBWork
            mObj.TinhTrang.DataIOMethod = DataIOMethod
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Appends every room returned by DMUC_FOPhong_LoadAll_Mini. DBWork must be an open
    ''' SqlConnection, because ExecuteReader needs one. Returns True once all rows convert; a row
    ''' that GetObject rejects ends the load with False, and the rooms added before it stay in the
    ''' collection.
    ''' </summary>
    Function LoadAll() As Boolean
        Try
            Dim SQLString As String = "DMUC_FOPhong_LoadAll_Mini"
            Dim cmd As New SqlCommand

            cmd.CommandText = SQLString
            cmd.Connection = DBWork
            cmd.CommandType = CommandType.StoredProcedure
            ' A timeout of 0 lets this full load run without a time limit; the other loaders keep
            ' the default command timeout.
            cmd.CommandTimeout = 0
            Dim mRdr As SqlDataReader = cmd.ExecuteReader
            ' All rows are buffered first, and the reader is closed in Finally before any room is
            ' built. The reader is therefore released even if reading fails, and the connection is
            ' free again while GetObject and Add run.
            Dim ArrObj As New ArrayList()
            Try
                While (mRdr.Read)
                    ' Sized from FieldCount so each row keeps every returned column; a new array
                    ' per row keeps the buffered rows separate from one another.
                    Dim Item(mRdr.FieldCount - 1) As Object
                    mRdr.GetValues(Item)
                    ArrObj.Add(Item)
                    Item = Nothing
                End While
            Finally
                mRdr.Close()
            End Try
            Dim mRow As Object
            For Each mRow In ArrObj
                Dim mObj As BFOPhongMini
                ' An early return leaves the rooms already added in place, so the collection can
                ' hold part of the result.
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Function LoadAllVacant(ByVal NgayDau As Date, ByVal NgayCuoi As Date, Optional ByVal IDLoai As Integer = 0) As Boolean
        Try
            Dim SQLString As String = "DMUC_FOPhong_Mini_LoadAllVacantRoomByDate"
            Dim cmd As New SqlCommand

            cmd.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            cmd.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            cmd.Parameters.AddWithValue("@mvarLoai", IDLoai)

            cmd.CommandText = SQLString
            cmd.Connection = DBWork
            cmd.CommandType = CommandType.StoredProcedure

            Dim mRdr As SqlDataReader = cmd.ExecuteReader
            Dim ArrObj As New ArrayList()
            Try
                While (mRdr.Read)
                    Dim Item(mRdr.FieldCount - 1) As Object
                    mRdr.GetValues(Item)
                    ArrObj.Add(Item)
                    Item = Nothing
                End While
            Finally
                mRdr.Close()
            End Try
            Dim mRow As Object
            For Each mRow In ArrObj
                Dim mObj As BFOPhongMini
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Function LoadAllVacant(ByVal NgayDau As Date, ByVal NgayCuoi As Date, ByRef sRoomTypeCode As String) As Boolean
        Try
            Dim SQLString As String = "DMUC_FOPhong_Mini_LoadAllVacantRoomByDate_MaLoaiPhong"
            Dim cmd As New SqlCommand

            cmd.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            cmd.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            cmd.Parameters.AddWithValue("@mvarLoai", sRoomTypeCode)

            cmd.CommandText = SQLString
            cmd.Connection = DBWork
            cmd.CommandType = CommandType.StoredProcedure

            Dim mRdr As SqlDataReader = cmd.ExecuteReader
            Dim ArrObj As New ArrayList()
            Try
                While (mRdr.Read)
                    Dim Item(mRdr.FieldCount - 1) As Object
                    mRdr.GetValues(Item)
                    ArrObj.Add(Item)
                    Item = Nothing
                End While
            Finally
                mRdr.Close()
            End Try
            Dim mRow As Object
            For Each mRow In ArrObj
                Dim mObj As BFOPhongMini
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Function LoadAllVacant(ByVal NgayDau As Date, ByVal NgayCuoi As Date, ByRef sRoomTypeName As String, ByVal bByTypeName As Boolean) As Boolean
        Try
            Dim SQLString As String = "DMUC_FOPhong_Mini_LoadAllVacantRoomByDate_TenLoaiPhong"
            Dim cmd As New SqlCommand

            cmd.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            cmd.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            cmd.Parameters.AddWithValue("@mvarLoai", sRoomTypeName)

            cmd.CommandText = SQLString
            cmd.Connection = DBWork
            cmd.CommandType = CommandType.StoredProcedure

            Dim mRdr As SqlDataReader = cmd.ExecuteReader
            Dim ArrObj As New ArrayList()
            Try
                While (mRdr.Read)
                    Dim Item(mRdr.FieldCount - 1) As Object
                    mRdr.GetValues(Item)
                    ArrObj.Add(Item)
                    Item = Nothing
                End While
            Finally
                mRdr.Close()
            End Try
            Dim mRow As Object
            For Each mRow In ArrObj
                Dim mObj As BFOPhongMini
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Appends the rooms that DMUC_FOPhong_OCCRoomByDate returns for the date range and the
    ''' optional type ID. Parameters are handled as in the ID overload of LoadAllVacant, including
    ''' the 0 sent for an omitted IDLoai.
    ''' </summary>
    Function LoadAllOCC(ByVal NgayDau As Date, ByVal NgayCuoi As Date, Optional ByVal IDLoai As Integer = 0) As Boolean
        Try
            Dim SQLString As String = "DMUC_FOPhong_OCCRoomByDate"
            Dim cmd As New SqlCommand

            cmd.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            cmd.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            cmd.Parameters.AddWithValue("@mvarLoai", IDLoai)

            cmd.CommandText = SQLString
            cmd.Connection = DBWork
            cmd.CommandType = CommandType.StoredProcedure

            Dim mRdr As SqlDataReader = cmd.ExecuteReader
            Dim ArrObj As New ArrayList()
            Try
                While (mRdr.Read)
                    Dim Item(mRdr.FieldCount - 1) As Object
                    mRdr.GetValues(Item)
                    ArrObj.Add(Item)
                    Item = Nothing
                End While
            Finally
                mRdr.Close()
            End Try
            Dim mRow As Object
            For Each mRow In ArrObj
                Dim mObj As BFOPhongMini
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Function LoadOneRoomOCC(ByVal NgayDau As Date, ByVal NgayCuoi As Date, ByVal SoPhong As String) As Boolean
        Try
            Dim SQLString As String = "DMUC_FOPhong_PhongCoKhachTrongKhoang"

            Dim cmd As New SqlCommand
            cmd.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            cmd.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            cmd.Parameters.AddWithValue("@mvarSoPhong", SoPhong)
            cmd.CommandText = SQLString
            cmd.Connection = DBWork
            cmd.CommandType = CommandType.StoredProcedure

            Dim mRdr As SqlDataReader = cmd.ExecuteReader
            Dim ArrObj As New ArrayList()
            Try
                While (mRdr.Read)
                    Dim Item(mRdr.FieldCount - 1) As Object
                    mRdr.GetValues(Item)
                    ArrObj.Add(Item)
                    Item = Nothing
                End While
            Finally
                mRdr.Close()
            End Try
            Dim mRow As Object
            For Each mRow In ArrObj
                Dim mObj As BFOPhongMini
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Compares each held room's Parent with ParentID and gathers the matches, in key order, into a
    ''' new collection under their Count keys. That collection is built with the default
    ''' constructor, and none of this collection's DBWork or Title is assigned to it. No match gives
    ''' an empty collection; an exception gives Nothing.
    ''' </summary>
    Function FindAllChildrent(ByRef ParentID As Integer) As BFOColPhongMini
        Try
            FindAllChildrent = New BFOColPhongMini
            Dim Item As BFOPhongMini
            For Each Item In mCol.Values
                If Item.Parent = ParentID Then
                    FindAllChildrent.Add(Item)
                End If
            Next
            Return FindAllChildrent
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Function LoadByParent(ByRef Parent As Integer) As Boolean
        Try
            Dim SQLString As String = "DMUC_FOPhong_Load_ByParent_Mini"
            Dim cmd As New SqlCommand

            cmd.CommandText = SQLString
            cmd.Connection = DBWork
            cmd.Parameters.AddWithValue("@mvarParent", Parent)
            cmd.CommandType = CommandType.StoredProcedure


            Dim mRdr As SqlDataReader = cmd.ExecuteReader
            Dim ArrObj As New ArrayList()
            Try
                While (mRdr.Read)
                    Dim Item(mRdr.FieldCount - 1) As Object
                    mRdr.GetValues(Item)
                    ArrObj.Add(Item)
                    Item = Nothing
                End While
            Finally
                mRdr.Close()
            End Try

            Dim mRow As Object
            For Each mRow In ArrObj
                Dim mObj As BFOPhongMini
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                mObj = Nothing
            Next


            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    Function LoadByFloor(ByRef Floor As Integer) As Boolean
        Try
            Dim SQLString As String = "DMUC_FOPhong_Load_ByFloor_Mini"

            Dim cmd As New SqlCommand
            cmd.CommandText = SQLString
            cmd.Connection = DBWork
            cmd.Parameters.AddWithValue("@mvarFloor", Floor)
            cmd.CommandType = CommandType.StoredProcedure


            Dim mRdr As SqlDataReader = cmd.ExecuteReader
            Dim ArrObj As New ArrayList()
            Try
                While (mRdr.Read)
                    Dim Item(mRdr.FieldCount - 1) As Object
                    mRdr.GetValues(Item)
                    ArrObj.Add(Item)
                    Item = Nothing
                End While
            Finally
                mRdr.Close()
            End Try

            Dim mRow As Object
            For Each mRow In ArrObj
                Dim mObj As BFOPhongMini
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


    Function LoadBySo(ByRef So As String) As Boolean
        Try
            Dim SQLString As String = "DMUC_FOPhong_Load_BySo_Mini"

            Dim cmd As New SqlCommand
            cmd.CommandText = SQLString
            cmd.Connection = DBWork
            cmd.Parameters.AddWithValue("@mvarSo", So)
            cmd.CommandType = CommandType.StoredProcedure


            Dim mRdr As SqlDataReader = cmd.ExecuteReader
            Dim ArrObj As New ArrayList()
            Try
                While (mRdr.Read)
                    Dim Item(mRdr.FieldCount - 1) As Object
                    mRdr.GetValues(Item)
                    ArrObj.Add(Item)
                    Item = Nothing
                End While
            Finally
                mRdr.Close()
            End Try

            Dim mRow As Object
            For Each mRow In ArrObj
                Dim mObj As BFOPhongMini
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    Function LoadLikeSo(ByRef So As String) As Boolean
        Try
            Dim SQLString As String = "DMUC_FOPhong_Load_LikeSo_Mini"

            Dim cmd As New SqlCommand
            cmd.CommandText = SQLString
            cmd.Connection = DBWork
            cmd.Parameters.AddWithValue("@mvarSo", So)
            cmd.CommandType = CommandType.StoredProcedure


            Dim mRdr As SqlDataReader = cmd.ExecuteReader
            Dim ArrObj As New ArrayList()
            Try
                While (mRdr.Read)
                    Dim Item(mRdr.FieldCount - 1) As Object
                    mRdr.GetValues(Item)
                    ArrObj.Add(Item)
                    Item = Nothing
                End While
            Finally
                mRdr.Close()
            End Try

            Dim mRow As Object
            For Each mRow In ArrObj
                Dim mObj As BFOPhongMini
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                mObj = Nothing
            Next

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Deletes each held room through the room's own Delete and then empties the collection.
    ''' RemoveAll drops every entry, including rooms whose DataIOMethod matched neither branch. If
    ''' one room's Delete throws, the loop stops, RemoveAll is skipped and False is returned, so
    ''' every entry stays held whether or not it was deleted.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Try
            Dim Obj As BFOPhongMini
            Dim mEnumerator As Collections.IDictionaryEnumerator
            mEnumerator = mCol.GetEnumerator

            Do While mEnumerator.MoveNext()
                Obj = CType(mEnumerator.Value, BFOPhongMini)
                ' dbIOAccessQuery calls Delete(True) and dbIOSQLServer calls Delete(). Any method not
                ' tested here is skipped.
                If Obj.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    Obj.Delete(True)
                ElseIf Obj.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    Obj.Delete()
                End If
            Loop
            ' Clearing waits until the loop is done, because changing mCol while its enumerator is
            ' live would make MoveNext throw.
            RemoveAll()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Saves each held room, using DataIOMethod to choose the call: dbIOAccessQuery calls
    ''' Save(True), dbIOSQLServer calls Save(), and any other method skips the room. True is
    ''' returned once the loop finishes, whatever each room's Save returned. An exception from one
    ''' room stops the loop and returns False, and the rooms before it stay saved.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Try
            Dim Obj As BFOPhongMini
            Dim mEnumerator As Collections.IDictionaryEnumerator
            mEnumerator = mCol.GetEnumerator

            Do While mEnumerator.MoveNext()
                Obj = CType(mEnumerator.Value, BFOPhongMini)
                If Obj.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    Obj.Save(True)
                ElseIf Obj.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    Obj.Save()
                End If
            Loop
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Looks up a room by key. A missing key yields Nothing from SortedList, and a Nothing key
    ''' makes SortedList throw, which is shown and also yields Nothing. An argument typed Integer
    ''' binds to the positional overload below, so an Integer key reaches this overload only when
    ''' passed as Object.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BFOPhongMini
        Get
            Try
                Item = CType(mCol.Item(vntIndexKey), BFOPhongMini)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Returns the room at zero-based position nPos in key order by walking the enumeration.
    ''' Example: with keys 5, 9 and 12, nPos 1 returns the room stored under key 9. A negative or
    ''' too-large nPos leaves the result Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nPos As Integer) As BFOPhongMini
        Get
            Try
                Dim Obj As BFOPhongMini
                Dim i As Integer
                For Each Obj In Me
                    If nPos = i Then
                        Item = Obj
                        Exit For
                    End If
                    i += 1
                Next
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
    ''' For Each over this collection walks the values in ascending key order. Adding or removing
    ''' entries during such a loop makes the SortedList enumerator throw.
    ''' </summary>
    Function GetEnumerator() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.Values.GetEnumerator
    End Function
    ''' <summary>
    ''' Removes by the Count key that Add(mObj) and the loaders use. An entry added under another
    ''' key does not match and stays in the collection.
    ''' </summary>
    Sub Remove(ByRef mObj As BFOPhongMini)
        mCol.Remove(mObj.Count)
    End Sub
    ''' <summary>
    ''' Removes the entry under Key; SortedList.Remove ignores an absent key, and a Nothing key
    ''' throws and is shown. A BFOPhongMini argument binds to the overload above instead.
    ''' </summary>
    Sub Remove(ByRef Key As Object)
        Try
            mCol.Remove(Key)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The default table name becomes the prefix of LoadByTrangThai's procedure name and is copied
    ''' into every room that GetObject builds.
    ''' </summary>
    Public Sub New()
        TableName = "DMUC_FOPhong"
    End Sub
    ''' <summary>
    ''' Table replaces the default, so the rooms that GetObject builds receive this name as their
    ''' TableName.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        TableName = "DMUC_FOPhong"
        TableName = Table
    End Sub
    ''' <summary>
    ''' Lets each held room add itself to the list, in key order. Setting ListViewItemSorter to
    ''' Nothing keeps rows in the order they are added. With AddItem True, a bold row tagged
    ''' "BNH_ADDNEW" goes in ahead of the rooms. One empty subitem per column is appended after its
    ''' text, so every column has a cell.
    ''' </summary>
    Function ShowToListView(ByVal Lv As ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        If Not Lv Is Nothing Then
            Lv.ListViewItemSorter = Nothing
        End If
        If AddItem Then
            Dim mItemAll As ListViewItem = New ListViewItem
            mItemAll.Text = "<Thêm mới...>"
            mItemAll.Tag = "BNH_ADDNEW"
            Lv.Items.Add(mItemAll)
            Dim i, n As Integer
            With Lv.Columns
                n = Lv.Columns.Count
            End With
            For i = 1 To n
                mItemAll.SubItems.Add("")
            Next
            mItemAll.Font = New Font(mItemAll.Font, mItemAll.Font.Style Or FontStyle.Bold)
        End If
        Dim mObj As BFOPhongMini
        For Each mObj In mCol.Values
            mObj.ShowToListView(Lv)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Adds only the optional bold "BNH_ADDNEW" row, built as in ShowToListView; no room rows are
    ''' added here.
    ''' </summary>
    Function ShowToListView_AssignRoom(ByVal Lv As ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        If Not Lv Is Nothing Then
            Lv.ListViewItemSorter = Nothing
        End If
        If AddItem Then
            Dim mItemAll As ListViewItem = New ListViewItem
            mItemAll.Text = "<Thêm mới...>"
            mItemAll.Tag = "BNH_ADDNEW"
            Lv.Items.Add(mItemAll)
            Dim i, n As Integer
            With Lv.Columns
                n = Lv.Columns.Count
            End With
            For i = 1 To n
                mItemAll.SubItems.Add("")
            Next
            mItemAll.Font = New Font(mItemAll.Font, mItemAll.Font.Style Or FontStyle.Bold)
        End If
        Return True
    End Function
    ''' <summary>
    ''' Replaces the combo's items with the held rooms, in key order. The room objects themselves
    ''' are added, so the combo displays each through its ToString, and SelectedItem gives back a
    ''' BFOPhongMini.
    ''' </summary>
    Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        Try
            cbShow.Items.Clear()
            Dim mObj As BFOPhongMini
            For Each mObj In mCol.Values
                cbShow.Items.Add(mObj)
                mObj = Nothing
            Next
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Empties the in-memory list only; no room is deleted in the database.
    ''' </summary>
    Sub RemoveAll()
        mCol.Clear()
    End Sub
    ''' <summary>
    ''' Unlike Save(), passes the caller's IsAccess flag to every room, whatever each room's
    ''' DataIOMethod is. An exception stops the loop and returns False, and the rooms before it stay
    ''' saved.
    ''' </summary>
    Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Try
            Dim mObj As BFOPhongMini
            For Each mObj In Me
                mObj.Save(IsAccess)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Iterates over a snapshot of the values, because removing from mCol while enumerating it
    ''' directly would make the enumerator throw. Each room is deleted in the database and then
    ''' taken out through Remove(mObj).
    ''' </summary>
    Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Try
            Dim mObj As BFOPhongMini
            For Each mObj In New ArrayList(mCol.Values)
                mObj.Delete(IsAccess)
                Remove(mObj)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Matches So while ignoring case but without trimming, and returns the first match in key
    ''' order or Nothing. Example: "a101" finds a room with So "A101", but " A101" does not, unlike
    ''' FindBySo, which trims both sides.
    ''' </summary>
    Function TimPhongTheoSo(ByRef So As String) As BFOPhongMini
        Try
            Dim Item As BFOPhongMini
            For Each Item In Me
                If Item.So.ToUpper = So.ToUpper Then
                    Return Item
                End If
            Next


        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Both So, ignoring case, and Loai.ID must match; the first such room in key order is
    ''' returned, or Nothing if none matches.
    ''' </summary>
    Function TimPhongTheoSo(ByRef So As String, ByVal LoaiPhong As Integer) As BFOPhongMini
        Try
            Dim Item As BFOPhongMini
            For Each Item In Me
                If Item.So.ToUpper = So.ToUpper And Item.Loai.ID = LoaiPhong Then
                    Return Item
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Runs an inline query instead of a procedure. It selects the 14 columns in exactly the order
    ''' GetObject reads them and returns rows ordered by So. Rows are kept when Nhom equals nStatus,
    ''' and Nhom is the column GetObject stores in SachBan. The enum is concatenated as its number,
    ''' so a value of 1 gives "WHERE DMUC_FOPhong.Nhom =1". The inner joins drop any room with no
    ''' matching DMUC_FOLoaiPhong or DMUC_CHTinhTrang row.
    ''' </summary>
    Function LoadBy_VC_VD(ByRef nStatus As BFOPhongMini.TypePhongSachBan) As Boolean
        Try
            Dim SQLString As String = "SELECT     TOP 100 PERCENT dbo.DMUC_FOPhong.ID, dbo.DMUC_FOPhong.Parent, dbo.DMUC_FOPhong.So, dbo.DMUC_FOPhong.Loai, " & _
                                      " dbo.DMUC_FOPhong.TinhTrang, dbo.DMUC_FOPhong.TrangThai, dbo.DMUC_FOPhong.DonGia, dbo.DMUC_FOPhong.Nhom, " & _
                                      " dbo.DMUC_FOPhong.Floor, dbo.DMUC_FOPhong.Block, dbo.DMUC_FOPhong.Sections, dbo.DMUC_CHTinhTrang.Ten AS TenTinhTrang, " & _
                                      " dbo.DMUC_FOLoaiPhong.Ma AS MaLoaiPhong, dbo.DMUC_FOLoaiPhong.Ten AS TenLoaiPhong " & _
                                      "FROM         dbo.DMUC_FOPhong INNER JOIN dbo.DMUC_FOLoaiPhong ON dbo.DMUC_FOPhong.Loai = dbo.DMUC_FOLoaiPhong.ID INNER JOIN " & _
                                      "dbo.DMUC_CHTinhTrang ON dbo.DMUC_FOPhong.TinhTrang = dbo.DMUC_CHTinhTrang.ID " & _
                                      "WHERE DMUC_FOPhong.Nhom =" & nStatus & _
                                      " ORDER BY dbo.DMUC_FOPhong.So"

            Dim cmd As New SqlCommand
            cmd.CommandText = SQLString
            cmd.Connection = DBWork
            cmd.CommandType = CommandType.Text


            Dim mRdr As SqlDataReader = cmd.ExecuteReader
            Dim ArrObj As New ArrayList()
            Try
                While (mRdr.Read)
                    Dim Item(mRdr.FieldCount - 1) As Object
                    mRdr.GetValues(Item)
                    ArrObj.Add(Item)
                    Item = Nothing
                End While
            Finally
                mRdr.Close()
            End Try

            Dim mRow As Object
            For Each mRow In ArrObj
                Dim mObj As BFOPhongMini
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Function LoadByTrangThai(ByRef TrangThai As BFOPhongMini.TypeTrangThaiCoKhongKhach) As Boolean
        Try
            ' The procedure name comes from TableName. With the default constructor it is
            ' "DMUC_FOPhong_Load_ByTrangThai_Mini", and New(Table) changes the prefix.
            Dim SQLString As String = TableName & "_Load_ByTrangThai_Mini"

            Dim cmd As New SqlCommand
            cmd.CommandText = SQLString
            cmd.Connection = DBWork
            cmd.Parameters.AddWithValue("@mvarTrangThai", TrangThai)
            cmd.CommandType = CommandType.StoredProcedure


            Dim mRdr As SqlDataReader = cmd.ExecuteReader
            Dim ArrObj As New ArrayList()
            Try
                While (mRdr.Read)
                    Dim Item(mRdr.FieldCount - 1) As Object
                    mRdr.GetValues(Item)
                    ArrObj.Add(Item)
                    Item = Nothing
                End While
            Finally
                mRdr.Close()
            End Try

            Dim mRow As Object
            For Each mRow In ArrObj
                Dim mObj As BFOPhongMini
                If Not GetObject(mObj, mRow) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Returns the first room in key order whose Loai.ID equals Loai, whatever its TrangThai, or
    ''' Nothing when no room has that type.
    ''' </summary>
    Function GetAnyRoomByRoomType(ByVal Loai As Integer) As BFOPhongMini
        Try
            Dim Item As BFOPhongMini
            For Each Item In Me
                If Item.Loai.ID = Loai Then
                    Return Item
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns the first room in key order that has the given type and a TrangThai of KhongKhach.
    ''' If every room of that type has another TrangThai, it returns Nothing.
    ''' </summary>
    Function GetDefaultByLoai(ByVal Loai As Integer, Optional ByRef Checked As Boolean = True) As BFOPhongMini
        Try
            Dim Item As BFOPhongMini
            For Each Item In Me
                If (Item.Loai.ID = Loai) And (Item.TrangThai = BFOPhongMini.TypeTrangThaiCoKhongKhach.KhongKhach) Then
                    Return Item
                End If
            Next


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Applies the same match as the overload above, against the TrangThai values already held in
    ''' memory.
    ''' </summary>
    Function GetDefaultByLoai(ByRef Loai As Integer, ByRef Ngay As Date, Optional ByRef Checked As Boolean = True) As BFOPhongMini
        Try

            Dim Item As BFOPhongMini
            For Each Item In Me
                If (Item.Loai.ID = Loai) And (Item.TrangThai = BFOPhongMini.TypeTrangThaiCoKhongKhach.KhongKhach) Then
                    Return Item
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns False only when the room's TrangThai is CoKhach, and True for every other value. An
    ''' exception, such as one thrown for a Nothing room, also ends in False after the message is
    ''' shown.
    ''' </summary>
    Function CheckRoom(ByRef mObj As BFOPhongMini) As Boolean
        Try
            If mObj.TrangThai = BFOPhongMini.TypeTrangThaiCoKhongKhach.CoKhach Then
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Passes the value to each held room's own UpdateTrangThaiPhongSachBan, in key order. An
    ''' exception from one room stops the rest and returns False, and the rooms before it stay
    ''' updated.
    ''' </summary>
    Function UpdateTrangThaiPhongSachBan(ByVal nTrangThai As BFOPhongMini.TypePhongSachBan) As Boolean
        Try
            Dim Item As BFOPhongMini
            For Each Item In Me
                Item.UpdateTrangThaiPhongSachBan(nTrangThai)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Asks each room, in key order, to run its own UpdateTrangThaiPhong with no value. What each
    ''' room writes is decided inside BFOPhongMini.
    ''' </summary>
    Function UpdateTrangThaiPhong() As Boolean
        Try
            Dim Item As BFOPhongMini
            For Each Item In Me
                Item.UpdateTrangThaiPhong()
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same loop as the overload above, but hands nTrangThai to every room. It stops at the first
    ''' exception and leaves the earlier rooms updated.
    ''' </summary>
    Function UpdateTrangThaiPhong(ByVal nTrangThai As BFOPhongMini.TypeTrangThaiCoKhongKhach) As Boolean
        Try
            Dim Item As BFOPhongMini
            For Each Item In Me
                Item.UpdateTrangThaiPhong(nTrangThai)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Uses Like with a trailing *, which makes it a prefix match: "10" finds "10", "101" or "10A",
    ''' and the first match in key order is returned. Characters such as ?, # and [ in So act as
    ''' Like pattern characters rather than literals.
    ''' </summary>
    Function FindRoomLikeNumber(ByRef So As String) As BFOPhongMini
        Try
            Dim Item As BFOPhongMini
            For Each Item In Me
                If Item.So Like So & "*" Then
                    Return Item
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    Function CheckControlStatusRoom(ByRef NgayDau As Date, ByRef NgayCuoi As Date) As Boolean
    End Function
    ''' <summary>
    ''' The function name serves as the counter and starts at 0. An exception shows a message and
    ''' returns the count reached so far.
    ''' </summary>
    Function CountRoomByFloor(ByRef Floor As Integer) As Integer
        Try
            Dim Item As BFOPhongMini
            For Each Item In Me
                If Item.Floor = Floor Then
                    CountRoomByFloor += 1
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Counts the rooms whose Loai.ID equals nIDType, using the same counter pattern as
    ''' CountRoomByFloor.
    ''' </summary>
    Function CountRoomByRoomType(ByRef nIDType As Integer) As Integer
        Try
            Dim Item As BFOPhongMini
            For Each Item In Me
                If Item.Loai.ID = nIDType Then
                    CountRoomByRoomType += 1
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Gathers the rooms whose Parent equals TypeRoom.Normal into a new collection built with the
    ''' default constructor, each under its Count key. CountRoomReal counts the same set.
    ''' </summary>
    Function GetRoomsReal() As BFOColPhongMini
        Try
            GetRoomsReal = New BFOColPhongMini
            Dim Item As BFOPhongMini
            For Each Item In Me
                If Item.Parent = BFOPhongMini.TypeRoom.Normal Then
                    GetRoomsReal.Add(Item)
                End If
            Next
            Return GetRoomsReal
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Filters the same way as GetRoomsReal, but on Loai.ID. The result has the default TableName,
    ''' and no DBWork is assigned to it.
    ''' </summary>
    Function GetRoomByRoomType(ByRef nIDType As Integer) As BFOColPhongMini
        Try
            GetRoomByRoomType = New BFOColPhongMini
            Dim Item As BFOPhongMini
            For Each Item In Me
                If Item.Loai.ID = nIDType Then
                    GetRoomByRoomType.Add(Item)
                End If
            Next
            Return GetRoomByRoomType
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Counts the rooms that GetRoomsReal would return, without building a collection.
    ''' </summary>
    Function CountRoomReal() As Integer
        Try
            Dim Item As BFOPhongMini
            For Each Item In Me
                If Item.Parent = BFOPhongMini.TypeRoom.Normal Then
                    CountRoomReal += 1
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Counts the rooms whose Parent is TypeRoom.Dump. Together with CountRoomReal it covers only
    ''' Normal and Dump, so a room with any other Parent is in neither count.
    ''' </summary>
    Function CountRoomVirutal() As Integer
        Try
            Dim Item As BFOPhongMini
            For Each Item In Me
                If Item.Parent = BFOPhongMini.TypeRoom.Dump Then
                    CountRoomVirutal += 1
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Floor must match exactly and Sections must match ignoring case, without trimming. And
    ''' evaluates both tests for every room.
    ''' </summary>
    Function CountRoomByFloorAndSection(ByRef Floor As Integer, ByRef Section As String) As Integer
        Try
            Dim Item As BFOPhongMini
            For Each Item In Me
                If Item.Floor = Floor And Item.Sections.ToUpper = Section.ToUpper Then
                    CountRoomByFloorAndSection += 1
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Compares TinhTrang.ID, the value GetObject read from column 4, or 0 where that column was
    ''' null.
    ''' </summary>
    Function CountRoomByTinhTrang(ByRef ID As Integer) As Integer
        Try
            Dim Item As BFOPhongMini
            For Each Item In Me
                If Item.TinhTrang.ID = ID Then
                    CountRoomByTinhTrang += 1
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Counts by TrangThai, the value GetObject read from column 5, or 0 where that column was
    ''' null.
    ''' </summary>
    Function CountRoomByTrangThai(ByRef nTrangThai As BFOPhongMini.TypeTrangThaiCoKhongKhach) As Integer
        Try
            Dim Item As BFOPhongMini
            For Each Item In Me
                If Item.TrangThai = nTrangThai Then
                    CountRoomByTrangThai += 1
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Scans the values instead of using the key, because rooms stored by Add(mObj) and by the
    ''' loaders are keyed by Count, not ID. Returns the first match in key order or Nothing.
    ''' </summary>
    Function FindByID(ByRef ID As Integer) As BFOPhongMini
        Try
            Dim Item As BFOPhongMini
            For Each Item In Me
                If Item.ID = ID Then
                    Return Item
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Trims and upper-cases both sides, so " a101 " finds a room with So "A101"; TimPhongTheoSo
    ''' does not trim.
    ''' </summary>
    Function FindBySo(ByRef So As String) As BFOPhongMini
        Try
            Dim Item As BFOPhongMini
            For Each Item In Me
                If Item.So.Trim.ToUpper = So.Trim.ToUpper Then
                    Return Item
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class

' Keeps a keyed, sorted list of BFOCheckBreakfast records and fills it from SQL Server (DBWork,
' SqlClient) or Access (ACCWork, OleDb). It uses stored procedures named TableName plus a suffix
' such as _Load_All or _Load_ByParent. Each loader reads every row into object arrays, closes the
' reader, then builds each item through GetObject, which hands the item the collection's
' connection, table name and IO method and loads its two NguoiDung objects. Loaders add to
' whatever the list already holds. Save and Delete let each item write or remove itself. Caught
' exceptions are shown in a message box, so callers get False, Nothing or no effect instead of an
' exception.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports FentaNor
Imports FentaNor.ZENLETECEnumData
Imports FentaNor.ZENLETECBaseDataClass
Public Class BFOColCheckBreakfast : Inherits ZENLETECBaseDataClass
    Implements System.Collections.IEnumerable
    ''' <summary>
    ''' Items are keyed by whatever the chosen Add overload picks: mObj.Count, mObj.ID, a caller key
    ''' or the next integer. The SortedList keeps them in ascending key order, so keys of types that
    ''' cannot be compared with each other make later adds fail.
    ''' </summary>
    Dim mCol As New SortedList()
    Dim mvarIsSaveInput As Boolean
    ''' <summary>
    ''' When not Nothing, replaces the TableName of each item's NguoiDung during GetObject; Nothing
    ''' leaves that object's own table name as it was. TableNameNguoiDung2 does the same for
    ''' NguoiDung2.
    ''' </summary>
    Dim mvarTableNameNguoiDung As String
    Dim mvarTableNameNguoiDung2 As String
#Region "ColMethor"
    Public Property IsSaveInput() As Boolean
        Get
            Return mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property
    Public Property TableNameNguoiDung() As String
        Get
            Return mvarTableNameNguoiDung
        End Get
        Set(ByVal Value As String)
            mvarTableNameNguoiDung = Value
        End Set
    End Property
    Public Property TableNameNguoiDung2() As String
        Get
            Return mvarTableNameNguoiDung2
        End Get
        Set(ByVal Value As String)
            mvarTableNameNguoiDung2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Keys the item by its own Count value, the key Remove(mObj) looks up. A key already present
    ''' raises an error that is only shown, and the item is not added.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOCheckBreakfast)
        Try
            mCol.Add(mObj.Count, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub Add(ByRef mObj As BFOCheckBreakfast, ByRef ColCount As Integer)
        Try
            ' ColCount is ignored; the key is one past the highest key, e.g. with keys 0, 1, 2
            ' held the new key is 3, also after a Remove.
            Dim nNext As Integer = 0
            If mCol.Count > 0 Then nNext = CInt(mCol.GetKey(mCol.Count - 1)) + 1
            mCol.Add(nNext, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Uses the caller's key as given; a Nothing key or one already in the list is reported and the
    ''' item is left out.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOCheckBreakfast, ByRef Key As Object)
        Try
            mCol.Add(Key, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The Boolean's value is never read; this overload only picks mObj.ID as the key, matching
    ''' Remove(mObj, KeyID). Two rows with the same ID, such as two NULL IDs both read as 0, cannot
    ''' both be added.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOCheckBreakfast, ByRef KeyID As Boolean)
        Try
            mCol.Add(mObj.ID, mObj)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "LoadObject"
    ''' <summary>
    ''' On any error the message is shown and False is returned, with mObj left holding the partly
    ''' filled object; the loaders then stop without adding it.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOCheckBreakfast, ByRef mRow As Object, ByRef IsAccess As Boolean) As Boolean
        Try
            mObj = New BFOCheckBreakfast


            ' Each item gets the collection's Access connection, table name and IO method; Save
            ' and Delete in this class later pick the item's path from that DataIOMethod.
            mObj.ACCWork = ACCWork ' Connect to Access database
            mObj.TableName = TableName ' Set TableName get data
            mObj.DataIOMethod = DataIOMethod


            mObj.Title = Title
            ' Columns are read by position 0 to 11, so the _Load_ procedures must return them in
            ' exactly this order; a NULL becomes 0, an empty string for So and GhiChu, or
            ' 1/1/1900 for the dates.
            mObj.ID = IIf(IsDBNull(mRow(0)) = False, mRow(0), 0)
            mObj.Parent = IIf(IsDBNull(mRow(1)) = False, mRow(1), 0)
            mObj.So = IIf(IsDBNull(mRow(2)) = False, mRow(2), "")
            mObj.NgayThang = IIf(IsDBNull(mRow(3)) = False, mRow(3), "#1/1/1900#")
            mObj.InHouse = IIf(IsDBNull(mRow(4)) = False, mRow(4), 0)
            mObj.GhiChu = IIf(IsDBNull(mRow(5)) = False, mRow(5), "")
            mObj.FlagType = IIf(IsDBNull(mRow(6)) = False, mRow(6), 0)
            mObj.NguoiDung.ID = IIf(IsDBNull(mRow(7)) = False, mRow(7), 0)
            mObj.TGTN = IIf(IsDBNull(mRow(8)) = False, mRow(8), "#1/1/1900#")
            mObj.CapDo = IIf(IsDBNull(mRow(9)) = False, mRow(9), 0)
            mObj.NguoiDung2.ID = IIf(IsDBNull(mRow(10)) = False, mRow(10), 0)
            mObj.TGTN2 = IIf(IsDBNull(mRow(11)) = False, mRow(11), "#1/1/1900#")


            ' NguoiDung is given the same Access connection before loading. Unlike the SQL Server
            ' overload, Load(True) runs even when the user ID read from column 7 is 0.
            mObj.NguoiDung.ACCWork = ACCWork
            mObj.NguoiDung.DataIOMethod = DataIOMethod
            If Not TableNameNguoiDung Is Nothing Then
                mObj.NguoiDung.TableName = TableNameNguoiDung
            End If
            mObj.NguoiDung.Load(True)


            mObj.NguoiDung2.ACCWork = ACCWork
            mObj.NguoiDung2.DataIOMethod = DataIOMethod
            If Not TableNameNguoiDung2 Is Nothing Then
                mObj.NguoiDung2.TableName = TableNameNguoiDung2
            End If
            mObj.NguoiDung2.Load(True)


            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' SQL Server counterpart of the Access GetObject: same column mapping and False on error, but
    ''' the item and both NguoiDung objects are given DBWork.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOCheckBreakfast, ByRef mRow As Object) As Boolean
        Try
            mObj = New BFOCheckBreakfast

            mObj.DBWork = DBWork 'Connect to database
            mObj.TableName = TableName 'Set TableName get data
            mObj.DataIOMethod = DataIOMethod

            mObj.Title = Title
            mObj.ID = IIf(IsDBNull(mRow(0)) = False, mRow(0), 0)
            mObj.Parent = IIf(IsDBNull(mRow(1)) = False, mRow(1), 0)
            mObj.So = IIf(IsDBNull(mRow(2)) = False, mRow(2), "")
            mObj.NgayThang = IIf(IsDBNull(mRow(3)) = False, mRow(3), "#1/1/1900#")
            mObj.InHouse = IIf(IsDBNull(mRow(4)) = False, mRow(4), 0)
            mObj.GhiChu = IIf(IsDBNull(mRow(5)) = False, mRow(5), "")
            mObj.FlagType = IIf(IsDBNull(mRow(6)) = False, mRow(6), 0)
            mObj.NguoiDung.ID = IIf(IsDBNull(mRow(7)) = False, mRow(7), 0)
            mObj.TGTN = IIf(IsDBNull(mRow(8)) = False, mRow(8), "#1/1/1900#")
            mObj.CapDo = IIf(IsDBNull(mRow(9)) = False, mRow(9), 0)
            mObj.NguoiDung2.ID = IIf(IsDBNull(mRow(10)) = False, mRow(10), 0)
            mObj.TGTN2 = IIf(IsDBNull(mRow(11)) = False, mRow(11), "#1/1/1900#")


            mObj.NguoiDung.DBWork = DBWork
            mObj.NguoiDung.DataIOMethod = DataIOMethod
            If Not TableNameNguoiDung Is Nothing Then
                mObj.NguoiDung.TableName = TableNameNguoiDung
            End If
            ' A user ID of 0, including one defaulted from NULL, skips the load, so NguoiDung
            ' keeps only the values assigned above. The same holds for NguoiDung2 below.
            If mObj.NguoiDung.ID > 0 Then mObj.NguoiDung.Load()


            mObj.NguoiDung2.DBWork = DBWork
            mObj.NguoiDung2.DataIOMethod = DataIOMethod
            If Not TableNameNguoiDung2 Is Nothing Then
                mObj.NguoiDung2.TableName = TableNameNguoiDung2
            End If
            If mObj.NguoiDung2.ID > 0 Then mObj.NguoiDung2.Load()


            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region "Load"
    ''' <summary>
    ''' prg is late bound, so any object with writable Maximum and Value, such as a ProgressBar, can
    ''' be passed. It runs from 0 to the row count and is set back to 0 on success. Existing items
    ''' are not cleared first.
    ''' </summary>
    Public Function LoadAll(Optional ByRef prg As Object = Nothing) As Boolean

        Dim mCommand As New SqlCommand
        Dim myReader As SqlDataReader
        Dim strSQL As String
        Dim objData As Object
        Dim ArrRowData As ArrayList
        Dim ArrColData As Object()
        Try
            '(1) 
            strSQL = TableName & "_Load_All"
            ' With the default TableName this runs DATA_FOCheckBreakfast_Load_All.
            mCommand.CommandText = strSQL
            mCommand.Connection = DBWork
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader()
            '(2)
            ArrRowData = New ArrayList()
            While myReader.Read()
                ' A new array is needed for every row because the ArrayList stores the reference.
                ' Reusing one array would leave every entry holding the last row's values.
                ReDim ArrColData(myReader.FieldCount - 1)
                myReader.GetValues(ArrColData)
                ArrRowData.Add(ArrColData)
                ArrColData = Nothing
            End While
            ' The reader is closed before any item is built, so it is no longer open while
            ' GetObject runs the NguoiDung loads, which are handed the same DBWork connection.
            myReader.Close()

            If prg Is Nothing = False Then
                ' With zero rows Maximum becomes 0 and the loop below never runs.
                prg.Maximum = ArrRowData.Count
                prg.Value = 0
            End If

            '(3)
            For Each objData In ArrRowData

                '(4)
                Dim mObj As BFOCheckBreakfast
                ' A failed row ends the load with False. Items added from earlier rows stay in the
                ' collection, and the progress value is left where it was.
                If Not GetObject(mObj, objData) Then Return False
                ' Loaded items are keyed by mObj.Count, not by ID; FindByID finds them by ID
                ' whatever their key.
                Add(mObj)

                If prg Is Nothing = False Then
                    prg.Value += 1
                End If

                mObj = Nothing
            Next 'chuyen dong db sang doi tuong



            If prg Is Nothing = False Then
                prg.Value = 0
            End If

            Return True
        Catch ex As Exception
            ' myReader is Nothing when ExecuteReader itself failed, and already closed when the
            ' error came from GetObject or the progress object. The function then returns False,
            ' the Boolean default.
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' The Boolean's value is never read; passing one only selects this Access path through ACCWork
    ''' and OleDb, which reports no progress.
    ''' </summary>
    Public Function LoadAll(ByRef IsAccess As Boolean) As Boolean
        Dim Cmd As OleDbCommand = New OleDbCommand
        Dim myReader As OleDbDataReader
        Dim strSQL As String
        Dim Rowdata As Object
        Dim ArrRowData As ArrayList
        Dim ArrColData As Object()

        Try
            strSQL = TableName & "_Load_All"
            Cmd.CommandText = strSQL
            Cmd.Connection = ACCWork
            Cmd.CommandType = CommandType.StoredProcedure
            myReader = Cmd.ExecuteReader()
            ArrRowData = New ArrayList()
            While myReader.Read
                ReDim ArrColData(myReader.FieldCount - 1)
                myReader.GetValues(ArrColData)
                ArrRowData.Add(ArrColData)
                ArrColData = Nothing
            End While
            myReader.Close()
            For Each Rowdata In ArrRowData
                Dim mObj As BFOCheckBreakfast
                ' Uses the Access GetObject, so each item and its NguoiDung objects get ACCWork.
                If Not GetObject(mObj, Rowdata, True) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns a new collection of the items whose Parent equals ParentID, added in key order
    ''' through Add(mObj). It is built with the parameterless constructor, so it has the default
    ''' TableName, and none of this collection's settings are carried over. With no match it is
    ''' empty rather than Nothing.
    ''' </summary>
    Public Function FindAllChildrent(ByRef ParentID As Integer) As BFOColCheckBreakfast
        Try
            FindAllChildrent = New BFOColCheckBreakfast
            Dim mObj As BFOCheckBreakfast
            For Each mObj In mCol.Values
                If mObj.Parent = ParentID Then
                    FindAllChildrent.Add(mObj)
                End If
            Next
            Return FindAllChildrent
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function LoadByParent(ByRef Parent As Integer, Optional ByRef prg As Object = Nothing) As Boolean
        Dim mCommand As New SqlCommand
        Dim myReader As SqlDataReader
        Dim strSQL As String
        Dim objData As Object
        Dim ArrRowData As ArrayList
        Dim ArrColData As Object()
        Try
            '(1) 
            strSQL = TableName & "_Load_ByParent"
            mCommand.CommandText = strSQL
            mCommand.Connection = DBWork
            mCommand.Parameters.AddWithValue("@mvarParent", Parent)
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader()
            '(2)
            ArrRowData = New ArrayList()
            While myReader.Read()
                ReDim ArrColData(myReader.FieldCount - 1)
                myReader.GetValues(ArrColData)
                ArrRowData.Add(ArrColData)
                ArrColData = Nothing
            End While
            myReader.Close()

            If prg Is Nothing = False Then
                prg.Maximum = ArrRowData.Count
                prg.Value = 0
            End If

            '(3)
            For Each objData In ArrRowData
                '(4)
                Dim mObj As BFOCheckBreakfast
                If Not GetObject(mObj, objData) Then Return False
                Add(mObj)

                If prg Is Nothing = False Then
                    prg.Value += 1
                End If

                mObj = Nothing
            Next 'chuyen dong db sang doi tuong

            If prg Is Nothing = False Then
                prg.Value = 0
            End If

            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function LoadByParent(ByRef Parent As Integer, ByRef IsAccess As Boolean) As Boolean
        Dim Cmd As OleDbCommand = New OleDbCommand
        Dim myReader As OleDbDataReader
        Dim strSQL As String
        Dim Rowdata As Object
        Dim ArrRowData As ArrayList
        Dim ArrColData As Object()

        Try
            strSQL = TableName & "_Load_ByParent"
            Cmd.CommandText = strSQL
            Cmd.Connection = ACCWork
            ' OleDb binds parameters by position, not by name, so the saved query sees this value
            ' as its first parameter whatever name it uses.
            Cmd.Parameters.AddWithValue("@mvarParent", Parent)
            Cmd.CommandType = CommandType.StoredProcedure
            myReader = Cmd.ExecuteReader()
            ArrRowData = New ArrayList()
            While myReader.Read
                ReDim ArrColData(myReader.FieldCount - 1)
                myReader.GetValues(ArrColData)
                ArrRowData.Add(ArrColData)
                ArrColData = Nothing
            End While
            myReader.Close()
            For Each Rowdata In ArrRowData
                Dim mObj As BFOCheckBreakfast
                If Not GetObject(mObj, Rowdata, True) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function LoadBySo(ByRef So As String, Optional ByRef prg As Object = Nothing) As Boolean
        Dim mCommand As New SqlCommand
        Dim myReader As SqlDataReader
        Dim strSQL As String
        Dim objData As Object
        Dim ArrRowData As ArrayList
        Dim ArrColData As Object()
        Try
            '(1) 
            strSQL = TableName & "_Load_BySo"
            mCommand.CommandText = strSQL
            mCommand.Connection = DBWork
            mCommand.Parameters.AddWithValue("@mvarSo", So)
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader()
            '(2)
            ArrRowData = New ArrayList()
            While myReader.Read()
                ReDim ArrColData(myReader.FieldCount - 1)
                myReader.GetValues(ArrColData)
                ArrRowData.Add(ArrColData)
                ArrColData = Nothing
            End While
            myReader.Close()

            If prg Is Nothing = False Then
                prg.Maximum = ArrRowData.Count
                prg.Value = 0
            End If

            '(3)
            For Each objData In ArrRowData
                '(4)
                Dim mObj As BFOCheckBreakfast
                If Not GetObject(mObj, objData) Then Return False
                Add(mObj)

                If prg Is Nothing = False Then
                    prg.Value += 1
                End If

                mObj = Nothing
            Next 'chuyen dong db sang doi tuong

            If prg Is Nothing = False Then
                prg.Value = 0
            End If

            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function LoadBySo(ByRef So As String, ByRef IsAccess As Boolean) As Boolean
        Dim Cmd As OleDbCommand = New OleDbCommand
        Dim myReader As OleDbDataReader
        Dim strSQL As String
        Dim Rowdata As Object
        Dim ArrRowData As ArrayList
        Dim ArrColData As Object()

        Try
            strSQL = TableName & "_Load_BySo"
            Cmd.CommandText = strSQL
            Cmd.Connection = ACCWork
            Cmd.Parameters.AddWithValue("@mvarSo", So)
            Cmd.CommandType = CommandType.StoredProcedure
            myReader = Cmd.ExecuteReader()
            ArrRowData = New ArrayList()
            While myReader.Read
                ReDim ArrColData(myReader.FieldCount - 1)
                myReader.GetValues(ArrColData)
                ArrRowData.Add(ArrColData)
                ArrColData = Nothing
            End While
            myReader.Close()
            For Each Rowdata In ArrRowData
                Dim mObj As BFOCheckBreakfast
                If Not GetObject(mObj, Rowdata, True) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function LoadLikeSo(ByRef So As String, Optional ByRef prg As Object = Nothing) As Boolean
        Dim mCommand As New SqlCommand
        Dim myReader As SqlDataReader
        Dim strSQL As String
        Dim objData As Object
        Dim ArrRowData As ArrayList
        Dim ArrColData As Object()
        Try
            '(1) 
            strSQL = TableName & "_Load_LikeSo"
            ' Identical to LoadBySo apart from the _Load_LikeSo name; the same value is passed, so
            ' any pattern matching has to happen inside the procedure.
            mCommand.CommandText = strSQL
            mCommand.Connection = DBWork
            mCommand.Parameters.AddWithValue("@mvarSo", So)
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader()
            '(2)
            ArrRowData = New ArrayList()
            While myReader.Read()
                ReDim ArrColData(myReader.FieldCount - 1)
                myReader.GetValues(ArrColData)
                ArrRowData.Add(ArrColData)
                ArrColData = Nothing
            End While
            myReader.Close()

            If prg Is Nothing = False Then
                prg.Maximum = ArrRowData.Count
                prg.Value = 0
            End If

            '(3)
            For Each objData In ArrRowData
                '(4)
                Dim mObj As BFOCheckBreakfast
                If Not GetObject(mObj, objData) Then Return False
                Add(mObj)

                If prg Is Nothing = False Then
                    prg.Value += 1
                End If

                mObj = Nothing
            Next 'chuyen dong db sang doi tuong

            If prg Is Nothing = False Then
                prg.Value = 0
            End If

            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function LoadLikeSo(ByRef So As String, ByRef IsAccess As Boolean) As Boolean
        Dim Cmd As OleDbCommand = New OleDbCommand
        Dim myReader As OleDbDataReader
        Dim strSQL As String
        Dim Rowdata As Object
        Dim ArrRowData As ArrayList
        Dim ArrColData As Object()

        Try
            strSQL = TableName & "_Load_LikeSo"
            Cmd.CommandText = strSQL
            Cmd.Connection = ACCWork
            Cmd.Parameters.AddWithValue("@mvarSo", So)
            Cmd.CommandType = CommandType.StoredProcedure
            myReader = Cmd.ExecuteReader()
            ArrRowData = New ArrayList()
            While myReader.Read
                ReDim ArrColData(myReader.FieldCount - 1)
                myReader.GetValues(ArrColData)
                ArrRowData.Add(ArrColData)
                ArrColData = Nothing
            End While
            myReader.Close()
            For Each Rowdata In ArrRowData
                Dim mObj As BFOCheckBreakfast
                If Not GetObject(mObj, Rowdata, True) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Both bounds go to the procedure as given, time of day included. Whether NgayCuoi is
    ''' inclusive is up to the procedure.
    ''' </summary>
    Public Function LoadByNgayThang(ByRef NgayDau As Date, ByRef NgayCuoi As Date, Optional ByRef prg As Object = Nothing) As Boolean
        Dim mCommand As New SqlCommand
        Dim myReader As SqlDataReader
        Dim strSQL As String
        Dim objData As Object
        Dim ArrRowData As ArrayList
        Dim ArrColData As Object()
        Try
            '(1) 
            strSQL = TableName & "_Load_ByNgayThang"
            mCommand.CommandText = strSQL
            mCommand.Connection = DBWork
            mCommand.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            mCommand.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            mCommand.CommandType = CommandType.StoredProcedure
            myReader = mCommand.ExecuteReader()
            '(2)
            ArrRowData = New ArrayList()
            While myReader.Read()
                ReDim ArrColData(myReader.FieldCount - 1)
                myReader.GetValues(ArrColData)
                ArrRowData.Add(ArrColData)
                ArrColData = Nothing
            End While
            myReader.Close()

            If prg Is Nothing = False Then
                prg.Maximum = ArrRowData.Count
                prg.Value = 0
            End If

            '(3)
            For Each objData In ArrRowData
                '(4)
                Dim mObj As BFOCheckBreakfast
                If Not GetObject(mObj, objData) Then Return False
                Add(mObj)

                If prg Is Nothing = False Then
                    prg.Value += 1
                End If

                mObj = Nothing
            Next 'chuyen dong db sang doi tuong

            If prg Is Nothing = False Then
                prg.Value = 0
            End If

            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function LoadByNgayThang(ByRef NgayDau As Date, ByRef NgayCuoi As Date, ByRef IsAccess As Boolean) As Boolean
        Dim Cmd As OleDbCommand = New OleDbCommand
        Dim myReader As OleDbDataReader
        Dim strSQL As String
        Dim Rowdata As Object
        Dim ArrRowData As ArrayList
        Dim ArrColData As Object()

        Try
            strSQL = TableName & "_Load_ByNgayThang"
            Cmd.CommandText = strSQL
            Cmd.Connection = ACCWork
            ' OleDb matches parameters by position, so NgayDau must stay ahead of NgayCuoi to line
            ' up with the saved query's parameter order.
            Cmd.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            Cmd.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            Cmd.CommandType = CommandType.StoredProcedure
            myReader = Cmd.ExecuteReader()
            ArrRowData = New ArrayList()
            While myReader.Read
                ReDim ArrColData(myReader.FieldCount - 1)
                myReader.GetValues(ArrColData)
                ArrRowData.Add(ArrColData)
                ArrColData = Nothing
            End While
            myReader.Close()
            For Each Rowdata In ArrRowData
                Dim mObj As BFOCheckBreakfast
                If Not GetObject(mObj, Rowdata, True) Then Return False
                Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region "Method"
    Overrides Overloads Function Delete() As Boolean
        Try
            Dim mObj As BFOCheckBreakfast
            Dim i As IDictionaryEnumerator = mCol.GetEnumerator()
            While i.MoveNext()
                mObj = i.Value
                ' Each item deletes itself through its own DataIOMethod: Access items call
                ' Delete(True), SQL Server items call Delete(). Items with any other method are
                ' skipped here, yet RemoveAll still drops them.
                If mObj.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    Call mObj.Delete(True)
                ElseIf mObj.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    Call mObj.Delete()
                End If
            End While
            ' The list is cleared only after the loop because changing a SortedList while its
            ' enumerator is in use throws. If any item's Delete throws, this line is not reached
            ' and the list keeps every item, including those whose Delete already ran.
            Call RemoveAll()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Uses the same per-item dispatch as Delete(), but items stay in the list. An exception from
    ''' one item stops the remaining ones from saving and gives False.
    ''' </summary>
    Overrides Overloads Function Save() As Boolean
        Try
            Dim mObj As BFOCheckBreakfast
            Dim i As IDictionaryEnumerator = mCol.GetEnumerator()
            While i.MoveNext()
                mObj = i.Value
                If mObj.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    Call mObj.Save(True)
                ElseIf mObj.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    Call mObj.Save()
                End If
            End While
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Looks up by key. A missing key gives Nothing, because the non-generic SortedList returns
    ''' null rather than throwing. A Nothing key shows the error and also yields Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BFOCheckBreakfast
        Get
            Try
                Item = mCol.Item(vntIndexKey)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Walks the values in key order and returns the one at zero-based position nPos. For example,
    ''' with keys 3, 7 and 9, Item(1) is the item under key 7, and an out-of-range or negative nPos
    ''' gives Nothing. An Integer argument binds to this overload, so an integer key must be passed
    ''' as Object to reach the key lookup.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nPos As Integer) As BFOCheckBreakfast
        Get
            Try
                Dim col As BFOCheckBreakfast

                Dim nCount As Integer
                For Each col In Me
                    If nCount = nPos Then
                        Item = col
                        Exit For
                    End If
                    nCount += 1
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Counts entries in mCol, so it changes with every successful Add or Remove.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count
        End Get
    End Property
    ''' <summary>
    ''' Yields the items themselves, not key/value pairs, in ascending key order; the For Each loops
    ''' over Me in this class rely on that.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return mCol.Values.GetEnumerator
    End Function
    ''' <summary>
    ''' Removes by mObj.Count, the key Add(mObj) uses. An absent key does nothing, because
    ''' SortedList.Remove ignores missing keys.
    ''' </summary>
    Public Sub Remove(ByRef mObj As BFOCheckBreakfast)
        Try
            mCol.Remove(mObj.Count)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Pairs with Add(mObj, KeyID): removes the entry keyed by mObj.ID.
    ''' </summary>
    Public Sub Remove(ByRef mObj As BFOCheckBreakfast, ByRef KeyID As Boolean)
        Try
            mCol.Remove(mObj.ID)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' mObj is not read; the entry keyed ColCount is removed. For items added through Add(mObj,
    ''' ColCount), pass the key that overload generated.
    ''' </summary>
    Public Sub Remove(ByRef mObj As BFOCheckBreakfast, ByRef ColCount As Integer)
        Try
            mCol.Remove(ColCount)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub Remove(ByRef Key As Object)
        Try
            mCol.Remove(Key)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Every stored procedure name is built from TableName, so this default gives names such as
    ''' DATA_FOCheckBreakfast_Load_ByParent.
    ''' </summary>
    Public Sub New()
        TableName = "DATA_FOCheckBreakfast"
    End Sub
    ''' <summary>
    ''' The passed name replaces the default, so every loader calls that name followed by its
    ''' suffix.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        TableName = "DATA_FOCheckBreakfast"
        TableName = Table
    End Sub
    ''' <summary>
    ''' The items themselves are added, so SelectedItem returns the BFOCheckBreakfast. The list text
    ''' comes from its ToString unless DisplayMember is set.
    ''' </summary>
    Overridable Overloads Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        Try
            Dim mObj As BFOCheckBreakfast
            cbShow.Items.Clear()
            For Each mObj In mCol.Values
                cbShow.Items.Add(mObj)
                mObj = Nothing
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Linear scan in key order, so it works whatever key the items were stored under. The first
    ''' match wins, and no match returns Nothing.
    ''' </summary>
    Public Function FindByID(ByRef ID As Integer) As BFOCheckBreakfast
        Try
            Dim mObj As BFOCheckBreakfast
            For Each mObj In Me
                If mObj.ID = ID Then
                    Return mObj
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Only empties the in-memory list; no item's Delete is called.
    ''' </summary>
    Sub RemoveAll()
        mCol.Clear()
    End Sub
    ''' <summary>
    ''' Unlike Save(), this passes the caller's flag to every item regardless of its DataIOMethod.
    ''' </summary>
    Overrides Overloads Function Save(ByRef IsAccess As Boolean) As Boolean
        Try
            Dim mObj As BFOCheckBreakfast
            For Each mObj In Me
                mObj.Save(IsAccess)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Overrides Overloads Function Delete(ByRef IsAccess As Boolean) As Boolean
        Try
            Dim mObj As BFOCheckBreakfast
            ' Iterates a copy of the values because Remove changes mCol, which would break an
            ' enumerator over it. Remove(mObj) drops the key mObj.Count, so an item leaves the
            ' list only if that is the key it was stored under.
            For Each mObj In New ArrayList(mCol.Values)
                mObj.Delete(IsAccess)
                Call Remove(mObj)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
End Class

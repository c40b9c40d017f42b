' Holds one record's fields and moves them to and from the database through stored procedures
' named TableName plus _Load, _Insert, _Update, _Delete or _Delete_ByParent. Each operation has
' two overloads. The parameterless one uses SqlClient on DBWork. The one taking IsAccess uses
' OleDb on ACCWork. The inherited TableName must be set, normally through New(Table), and the
' connection must already be open before any call, because nothing here opens it. Load reads the
' row whose ID is in the ID property, and Save inserts when ID is 0 and updates otherwise.
' Failures are never thrown to the caller: each is shown in a message box and reported as False.
Imports FentaNor.ZENLETECBaseDataClass
Imports FentaNor.ZENLETECEnumData
Imports System.Data.SqlClient
Imports System.data.OleDb
Imports System.Windows.Forms
Public Class PRIRELOR_MELREMEX_TransferPayments_Cls
    Inherits FentaNor.ZENLETECBaseDataClass
    ''' <summary>
    ''' Shared across all instances and incremented by each constructor. mvarCountMe snapshots it,
    ''' so Count is a per-object creation number: the first object built reports 1, the second 2,
    ''' and so on.
    ''' </summary>
    Private Shared mvarCount As Integer
    Private mvarCountMe As Integer
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property
    ''' <summary>
    ''' Public instance fields rather than constants, so a caller can change them per object.
    ''' mOptTienVND is passed as the second argument to LoadLast when TyGia is first read.
    ''' </summary>
    Public mOptTienVND As Integer = 1
    Public mOptTienUSD As Integer = 2

    ''' <summary>
    ''' Used as the first argument to LoadLast. Set it before the first read of TyGia, because the
    ''' looked-up value is cached after that read.
    ''' </summary>
    Private mvarTienTeNgamDinh As Integer
    Public Property TienTeNgamDinh() As Integer
        Get
            TienTeNgamDinh = mvarTienTeNgamDinh
        End Get
        Set(ByVal Value As Integer)
            mvarTienTeNgamDinh = Value
        End Set
    End Property
    Private mvarTyGia As Double
    Public Property TyGia() As Double
        Get
            ' Zero means "not yet looked up". The first read fetches the latest value through
            ' BLTheoDoiTyGia and caches GiaTri. If GiaTri is itself 0, every later read queries
            ' again. Assigning a non-zero TyGia skips the lookup, and assigning 0 forces a fresh
            ' one.
            If mvarTyGia = 0 Then
                Dim BL = New SyviVex.BLTheoDoiTyGia
                ' The lookup shares this object's SQL Server connection, so DBWork must be open
                ' even when the object is otherwise used with ACCWork.
                BL.DBWork = DBWork
                BL.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOSQLServer
                BL.LoadLast(mvarTienTeNgamDinh, mOptTienVND)
                mvarTyGia = BL.GiaTri
            End If
            TyGia = mvarTyGia
        End Get
        Set(ByVal Value As Double)
            mvarTyGia = Value
        End Set
    End Property

    Private mvarID As Integer
    Private mvarTen As String = ""
    Private mvarSoPhong As String = ""
    Private mvarMELREMEX_TK_NO As String = ""
    Private mvarMELREMEX_TK_CO As String = ""
    Private mvarFullName As String = ""
    Private mvarMaTK3 As String = ""
    Private mvarDienGiai As String = ""
    Private mvarTongSo As Double
    Private mvarTongSongVND As Double

    Public Property ID() As Integer
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property
    Public Property Ten() As String
        Get
            Ten = mvarTen
        End Get

        Set(ByVal Value As String)
            mvarTen = Value
        End Set
    End Property
    Public Property MELREMEX_TK_NO() As String
        Get
            MELREMEX_TK_NO = mvarMELREMEX_TK_NO
        End Get

        Set(ByVal Value As String)
            mvarMELREMEX_TK_NO = Value
        End Set
    End Property
    Public Property MELREMEX_TK_CO() As String
        Get
            MELREMEX_TK_CO = mvarMELREMEX_TK_CO
        End Get

        Set(ByVal Value As String)
            mvarMELREMEX_TK_CO = Value
        End Set
    End Property
    Public Property SoPhong() As String
        Get
            SoPhong = mvarSoPhong
        End Get
        Set(ByVal Value As String)
            mvarSoPhong = Value
        End Set
    End Property
    Public Property FullName() As String
        Get
            FullName = mvarFullName
        End Get
        Set(ByVal Value As String)
            mvarFullName = Value
        End Set
    End Property
    Public Property MaTK3() As String
        Get
            MaTK3 = mvarMaTK3
        End Get

        Set(ByVal Value As String)
            mvarMaTK3 = Value
        End Set
    End Property
    Public Property DienGiai() As String
        Get
            DienGiai = mvarDienGiai
        End Get

        Set(ByVal Value As String)
            mvarDienGiai = Value
        End Set
    End Property

    Public Property TongSo() As Double
        Get
            TongSo = mvarTongSo
        End Get
        Set(ByVal Value As Double)
            mvarTongSo = Value
        End Set
    End Property
    Public Property TongSoVND() As Double
        Get
            TongSoVND = mvarTongSoVND
        End Get
        Set(ByVal Value As Double)
            mvarTongSoVND = Value
        End Set
    End Property
    Private mvarTongSoVND As Double
    Private mvarLocation As Integer ' 1: Khach san 2: Ca phe 3: Quan bar
    Public Property Location() As Integer
        Get
            Location = mvarLocation
        End Get
        Set(ByVal Value As Integer)
            mvarLocation = Value
        End Set
    End Property
    Private mvarUserName As String = ""
    Public Property UserName() As String
        Get
            UserName = mvarUserName
        End Get
        Set(ByVal Value As String)
            mvarUserName = Value
        End Set
    End Property
    Private mvarOutletCode As String = ""
    Public Property OutletCode() As String
        Get
            OutletCode = mvarOutletCode
        End Get
        Set(ByVal Value As String)
            mvarOutletCode = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads at most one row and maps columns by ordinal 0 to 15 into the fields, so the column
    ''' order of the _Load result set must match these ordinals. If there is no row, the fields keep
    ''' their previous values and the function still returns True. The reader is closed on both
    ''' paths. The IsAccess argument only distinguishes this overload from the SqlDataReader one.
    ''' </summary>
    Private Function GetObject(ByRef myReader As OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            If myReader.Read Then
                ' IIf evaluates both arguments, so GetValue runs even for a null column. This is
                ' harmless because GetValue returns DBNull.Value rather than throwing, and the
                ' chosen result is converted to the field's type through late binding.
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarTen = IIf(myReader.IsDBNull(1), "", myReader.GetValue(1))
                mvarSoPhong = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarTongSo = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarTongSongVND = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarMELREMEX_TK_NO = IIf(myReader.IsDBNull(5), "", myReader.GetValue(5))
                mvarMELREMEX_TK_CO = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))
                mvarSoPhong = IIf(myReader.IsDBNull(7), "", myReader.GetValue(7))
                mvarFullName = IIf(myReader.IsDBNull(8), "", myReader.GetValue(8))
                mvarMaTK3 = IIf(myReader.IsDBNull(9), "", myReader.GetValue(9))
                mvarDienGiai = IIf(myReader.IsDBNull(10), "", myReader.GetValue(10))
                mvarTongSo = IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11))
                mvarTongSoVND = IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12))
                mvarLocation = IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13))
                mvarUserName = IIf(myReader.IsDBNull(14), "", myReader.GetValue(14))
                mvarOutletCode = IIf(myReader.IsDBNull(15), "", myReader.GetValue(15))
            End If
            myReader.Close()
            Return True
        Catch ex As Exception
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same mapping as the OleDb overload, by ordinal, with DBNull turned into 0 or "". It returns
    ''' True when no row comes back and False only after an exception.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        Try
            If myReader.Read Then
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarTen = IIf(myReader.IsDBNull(1), "", myReader.GetValue(1))
                mvarSoPhong = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarTongSo = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarTongSongVND = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarMELREMEX_TK_NO = IIf(myReader.IsDBNull(5), "", myReader.GetValue(5))
                mvarMELREMEX_TK_CO = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))
                mvarSoPhong = IIf(myReader.IsDBNull(7), "", myReader.GetValue(7))
                mvarFullName = IIf(myReader.IsDBNull(8), "", myReader.GetValue(8))
                mvarMaTK3 = IIf(myReader.IsDBNull(9), "", myReader.GetValue(9))
                mvarDienGiai = IIf(myReader.IsDBNull(10), "", myReader.GetValue(10))
                mvarTongSo = IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11))
                mvarTongSoVND = IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12))
                mvarLocation = IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13))
                mvarUserName = IIf(myReader.IsDBNull(14), "", myReader.GetValue(14))
                mvarOutletCode = IIf(myReader.IsDBNull(15), "", myReader.GetValue(15))
            End If
            myReader.Close()
            Return True
        Catch ex As Exception
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Overrides Function Load() As Boolean
        Dim mSQL As String
        Dim Command As New SqlCommand
        Try
            mSQL = TableName & "_Load"
            Command.CommandText = mSQL

            Command.Connection = DBWork
            Command.Parameters.AddWithValue("@mvarID", mvarID)
            Command.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader
            myReader = Command.ExecuteReader
            ' GetObject has already closed the reader, so on both success and failure no open
            ' reader is left on DBWork to block later commands.
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            Command = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim mSQL As String
        Dim Command As New OleDbCommand
        Try
            mSQL = TableName & "_Load"
            Command.CommandText = mSQL

            Command.Connection = ACCWork
            Command.Parameters.AddWithValue("@mvarID", mvarID)
            Command.CommandType = CommandType.StoredProcedure
            Dim myReader As OleDbDataReader
            myReader = Command.ExecuteReader
            If Not GetObject(myReader, True) Then Return False
            myReader = Nothing
            Command = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Overrides Function Save() As Boolean
        Dim mSQL As String
        Dim Command As New SqlCommand
        If mvarID = 0 Then
            Command.CommandText = TableName & "_Insert"
            Command.Parameters.AddWithValue("@mvarID", mvarID)
            Command.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            Command.Parameters.AddWithValue("@mvarID", mvarID)
            Command.CommandText = TableName & "_Update"
        End If

        Command.Connection = DBWork
        Command.CommandType = CommandType.StoredProcedure

        ' The same field list is sent for insert and update; the procedures must accept exactly
        ' this list.
        Command.Parameters.AddWithValue("@mvarTen", mvarTen)
        Command.Parameters.AddWithValue("@mvarSoPhong", mvarSoPhong)
        Command.Parameters.AddWithValue("@mvarTongSo", mvarTongSo)
        Command.Parameters.AddWithValue("@mvarTongSongVND", mvarTongSongVND)
        Command.Parameters.AddWithValue("@mvarMELREMEX_TK_NO", mvarMELREMEX_TK_NO)
        Command.Parameters.AddWithValue("@mvarMELREMEX_TK_CO", mvarMELREMEX_TK_CO)
        Command.Parameters.AddWithValue("@mvarFullName", mvarFullName)
        Command.Parameters.AddWithValue("@mvarMaTK3", mvarMaTK3)
        Command.Parameters.AddWithValue("@mvarDienGiai", mvarDienGiai)
        Command.Parameters.AddWithValue("@mvarTongSoVND", mvarTongSoVND)
        Command.Parameters.AddWithValue("@mvarLocation", mvarLocation)
        Command.Parameters.AddWithValue("@mvarUserName", mvarUserName)
        Command.Parameters.AddWithValue("@mvarOutletCode", mvarOutletCode)

        Dim SqlTran As SqlTransaction
        Try
            ' SqlClient requires Command.Transaction to be set while the connection has a pending
            ' local transaction, so this assignment must stay with BeginTransaction.
            SqlTran = DBWork.BeginTransaction
            Command.Transaction = SqlTran
            Command.ExecuteNonQuery()
            ' The output value is read before Commit. If the insert procedure never assigns
            ' @mvarID, this line sets mvarID from whatever the parameter then holds.
            If mvarID = 0 Then mvarID = Command.Parameters("@mvarID").Value
            SqlTran.Commit()
            Return True
        Catch ex As Exception
            ' SqlTran is still Nothing if BeginTransaction itself threw, which is why the rollback
            ' is guarded.
            If SqlTran IsNot Nothing Then SqlTran.Rollback()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Command = Nothing
    End Function
    ''' <summary>
    ''' OleDb save with no transaction. On insert no ID is sent, and the new key is fetched
    ''' afterwards. Because OleDb binds parameters by position, this exact order, with ID first only
    ''' on update, must match the procedure's parameter list.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim mSQL As String
        Dim Command As New OleDbCommand
        If mvarID = 0 Then
            Command.CommandText = TableName & "_Insert"

        Else
            Command.Parameters.AddWithValue("@mvarID", mvarID)
            Command.CommandText = TableName & "_Update"
        End If

        Command.Connection = ACCWork
        Command.CommandType = CommandType.StoredProcedure

        Command.Parameters.AddWithValue("@mvarTen", mvarTen)
        Command.Parameters.AddWithValue("@mvarSoPhong", mvarSoPhong)
        Command.Parameters.AddWithValue("@mvarTongSo", mvarTongSo)
        Command.Parameters.AddWithValue("@mvarTongSongVND", mvarTongSongVND)
        Command.Parameters.AddWithValue("@mvarMELREMEX_TK_NO", mvarMELREMEX_TK_NO)
        Command.Parameters.AddWithValue("@mvarMELREMEX_TK_CO", mvarMELREMEX_TK_CO)
        Command.Parameters.AddWithValue("@mvarSoPhong", mvarSoPhong)
        Command.Parameters.AddWithValue("@mvarFullName", mvarFullName)
        Command.Parameters.AddWithValue("@mvarMaTK3", mvarMaTK3)
        Command.Parameters.AddWithValue("@mvarDienGiai", mvarDienGiai)
        Command.Parameters.AddWithValue("@mvarTongSo", mvarTongSo)
        Command.Parameters.AddWithValue("@mvarTongSoVND", mvarTongSoVND)
        Command.Parameters.AddWithValue("@mvarLocation", mvarLocation)
        Command.Parameters.AddWithValue("@mvarUserName", mvarUserName)
        Command.Parameters.AddWithValue("@mvarOutletCode", mvarOutletCode)
        Try
            Command.ExecuteNonQuery()
            ' If the follow-up lookup fails, a message is shown but Save still returns True, and
            ' ID stays 0, so a later Save would insert again.
            If mvarID = 0 Then
                Dim SQLConnect As New OleDbCommand
                SQLConnect.Connection = ACCWork
                ' @@IDENTITY returns the last autonumber generated on this connection, so it must
                ' run on ACCWork immediately after the insert, before any other insert on the same
                ' connection.
                SQLConnect.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = SQLConnect.ExecuteScalar()
                    SQLConnect = Nothing
                Catch ex As Exception
                    SQLConnect = Nothing
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Command = Nothing
    End Function

#Region "Manual ngay cho khach san"
    ''' <summary>
    ''' The parameterless constructor leaves TableName untouched, so the procedure names are built
    ''' from whatever the base class holds. Use New(Table) to target a specific table.
    ''' </summary>
    Public Sub New()
        mvarCount += 1 : mvarCountMe = mvarCount
    End Sub
    Public Sub New(ByVal Table As String)
        mvarCount += 1 : mvarCountMe = mvarCount
        TableName = Table
    End Sub
    ''' <summary>
    ''' The returned object is a shallow copy of this instance with ID 0, so a save here inserts a
    ''' new row and the copy takes the new ID.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As PRIRELOR_MELREMEX_TransferPayments_Cls
        ' MemberwiseClone bypasses the constructor. The copy therefore keeps the source's Count,
        ' while the throwaway New on the line above still advances the shared counter by one.
        Try
            Copy = New PRIRELOR_MELREMEX_TransferPayments_Cls
            Copy = CType(Me.MemberwiseClone(), PRIRELOR_MELREMEX_TransferPayments_Cls)
            ' Resetting ID to 0 is what makes the optional Save below insert a new row instead of
            ' updating the source's row.
            Copy.ID = 0
            ' The Save result is ignored. If saving fails, its message is shown and the copy is
            ' returned with ID still 0.
            If IsSave = True Then
                If IsAccess = False Then
                    Copy.Save()
                Else
                    Copy.Save(True)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' ID 0 means the object was never saved, so it returns True without touching the database.
    ''' Otherwise it runs TableName_Delete with the ID. An exception shows a message and exits,
    ''' returning False.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim mSQL As String
        If mvarID = 0 Then
            Return True
        End If
        Dim Command As New SqlCommand
        mSQL = TableName & "_Delete"
        Command.CommandText = mSQL

        Command.Connection = DBWork

        Command.CommandType = CommandType.StoredProcedure

        Command.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            Command.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        Command = Nothing
    End Function
    ''' <summary>
    ''' OleDb counterpart of Delete, with the single ID parameter bound by position.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim mSQL As String
        If mvarID = 0 Then
            Return True
        End If
        Dim Command As New OleDbCommand
        mSQL = TableName & "_Delete"
        Command.CommandText = mSQL

        Command.Connection = ACCWork

        Command.CommandType = CommandType.StoredProcedure

        Command.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            Command.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Command = Nothing
    End Function
    ''' <summary>
    ''' The ID guard decides whether anything is sent, but the procedure receives only Ten, so the
    ''' procedure alone decides which rows match that value. An object with ID 0 deletes nothing
    ''' even when Ten is set.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim mSQL As String
        If mvarID = 0 Then
            Return True
        End If
        Dim Command As New SqlCommand
        mSQL = TableName & "_Delete_ByParent"
        Command.CommandText = mSQL

        Command.Connection = DBWork

        Command.CommandType = CommandType.StoredProcedure

        Command.Parameters.AddWithValue("@mvarTen", mvarTen)
        Try
            Command.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        Command = Nothing
    End Function
    ''' <summary>
    ''' OleDb counterpart of DeleteByParent: same ID guard, with Ten as the only, positional,
    ''' parameter.
    ''' </summary>
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim mSQL As String
        If mvarID = 0 Then
            Return True
        End If
        Dim Command As New OleDbCommand
        mSQL = TableName & "_Delete_ByParent"
        Command.CommandText = mSQL

        Command.Connection = ACCWork

        Command.CommandType = CommandType.StoredProcedure

        Command.Parameters.AddWithValue("@mvarTen", mvarTen)
        Try
            Command.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Command = Nothing
    End Function
    ''' <summary>
    ''' Trims Ten for display. The field starts as "" and GetObject maps a null to "", so Trim sees
    ''' Nothing only if Nothing was assigned through the Ten setter.
    ''' </summary>
    Public Overrides Function ToString() As String
        ToString = mvarTen.Trim
    End Function
#End Region
End Class

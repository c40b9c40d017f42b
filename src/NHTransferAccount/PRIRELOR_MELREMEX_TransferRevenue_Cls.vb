' Holds one record (ID, Ten, SoPhong, TongSo, TongSoVND and two account strings) and moves it to
' and from a database through stored procedures named TableName plus a suffix such as _Load,
' _Insert, _Update or _Delete. The database operations come in pairs: the parameterless overloads
' use SqlClient on DBWork, and the IsAccess overloads use OleDb on ACCWork. Load reads one row by
' ID into the private fields through GetObject. Save inserts when ID is 0 and stores the new key,
' and otherwise updates. Errors are shown in a message box instead of being thrown, so callers see
' only a False result. TyGia is loaded once, on demand, using TienTeNgamDinh, so that property
' should be set before TyGia is first read.
Option Explicit On
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports FentaNor
Imports System.Windows.Forms

Public Class PRIRELOR_MELREMEX_TransferRevenue_Cls
    Inherits ZENLETECBaseDataClass
    ''' <summary>
    ''' Shared by every instance and raised by one in each constructor, so it is a running total of
    ''' objects created, including the throwaway one made inside Copy.
    ''' </summary>
    Private Shared mvarCount As Integer
    ''' <summary>
    ''' This object's creation sequence number, taken from the shared counter at construction; for
    ''' example, the third object constructed holds 3.
    ''' </summary>
    Private mvarCountMe As Integer


    ''' <summary>
    ''' Returns this instance's sequence number, not the number of live objects.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property


    ''' <summary>
    ''' Passed as the first argument to LoadLast when TyGia is first read; changing it after TyGia
    ''' is cached does not trigger a reload, because the cache is only refreshed while it is 0.
    ''' </summary>
    Public Property TienTeNgamDinh() As Integer
        Get
            TienTeNgamDinh = mvarTienTeNgamDinh
        End Get
        Set(ByVal Value As Integer)
            mvarTienTeNgamDinh = Value
        End Set
    End Property


    Public Property TyGia() As Double
        Get
            ' 0 means not loaded yet, so the lookup runs on first read; if the lookup itself
            ' returns 0, every later read queries again. Setting TyGia first skips the lookup
            ' entirely.
            If mvarTyGia = 0 Then
                ' The helper works on this object's DBWork connection, so that connection must be
                ' open before TyGia is read.
                Dim myCls As New SyviVex.BLTheoDoiTyGia

                ' Set connection
                myCls.DBWork = Me.DBWork

                ' Thiet lap load tat
                myCls.DataIOMethod = ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer

                ' Load 
                myCls.LoadLast(mvarTienTeNgamDinh, mOptTienVND)

                ' Cached so that later reads return without touching the database.
                mvarTyGia = myCls.GiaTri

            End If
            TyGia = mvarTyGia
        End Get
        Set(ByVal value As Double)
            mvarTyGia = value
        End Set
    End Property


    ' Property Variables:
    Private mvarID As Integer
    Private mvarTen As String
    Private mvarSoPhong As String
    Private mvarTongSo As Double
    Private mvarTongSoVND As Double
    Private mvarMELREMEX_TK_NO As String
    Private mvarMELREMEX_TK_CO As String

    ''' <summary>
    ''' Public, changeable codes; mOptTienVND is the second argument to LoadLast in the TyGia
    ''' getter.
    ''' </summary>
    Public mOptTienVND As Integer = 1
    Public mOptTienUSD As Integer = 2
    Private mvarTienTeNgamDinh As Integer
    Private mvarTyGia As Double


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

    Public Property SoPhong() As String
        Get
            SoPhong = mvarSoPhong
        End Get
        Set(ByVal Value As String)
            mvarSoPhong = Value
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


    ''' <summary>
    ''' Reads at most the first row and maps columns by position 0 to 6, so the _Load procedure must
    ''' return them in exactly that order. When no row is found, the fields keep their previous
    ''' values and the result is still True. The reader is closed on both the success and the error
    ''' path, and an exception leaves the result False.
    ''' </summary>
    Private Function GetObject(ByRef myReader As OleDb.OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            If myReader.Read() Then

                ' IIf evaluates both branches, but GetValue on a NULL column returns DBNull
                ' without throwing, so this is harmless. The Object result is converted
                ' implicitly, and a value that does not convert throws into the Catch.
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))

                mvarTen = IIf(myReader.IsDBNull(1), "", myReader.GetValue(1))

                mvarSoPhong = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))

                mvarTongSo = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))

                mvarTongSoVND = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))

                mvarMELREMEX_TK_NO = IIf(myReader.IsDBNull(5), "", myReader.GetValue(5))

                mvarMELREMEX_TK_CO = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))

            End If
            myReader.Close()

            GetObject = True
        Catch ex As Exception
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' SqlClient twin of the OleDb reader mapping: same column order, same NULL defaults (0 or
    ''' empty string), and it closes the reader itself.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlClient.SqlDataReader) As Boolean
        Try
            If myReader.Read() Then

                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))

                mvarTen = IIf(myReader.IsDBNull(1), "", myReader.GetValue(1))

                mvarSoPhong = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))

                mvarTongSo = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))

                mvarTongSoVND = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))

                mvarMELREMEX_TK_NO = IIf(myReader.IsDBNull(5), "", myReader.GetValue(5))

                mvarMELREMEX_TK_CO = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))

            End If
            myReader.Close()

            GetObject = True
        Catch ex As Exception
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' The procedure name is built from TableName. For example, TableName "T" calls "T_Load".
    ''' ID must be set before calling. A False from GetObject is returned, but True does not
    ''' mean a row was found.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        ' Load stays False if anything throws before the final assignment, because the Catch only
        ' shows the message.
        Dim myCommand As New SqlClient.SqlCommand
        Dim sSQL As String
        Try
            ' Create a command to get

            sSQL = TableName & "_Load"

            myCommand.CommandText = sSQL
            myCommand.Connection = DBWork
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandType = CommandType.StoredProcedure

            ' Create data reader and get data
            Dim myReader As SqlClient.SqlDataReader

            myReader = myCommand.ExecuteReader()
            ' GetObject has already closed the reader, so nothing may read from it after this
            ' line.
            If Not GetObject(myReader) Then Return False
            myReader = Nothing

            myCommand = Nothing

            Load = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDb.OleDbCommand
        Dim sSQL As String
        Try
            ' Create a command to get

            sSQL = TableName & "_Load"

            myCommand.CommandText = sSQL
            myCommand.Connection = ACCWork
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)

            myCommand.CommandType = CommandType.StoredProcedure

            ' Create data reader and get data
            Dim myReader As OleDb.OleDbDataReader

            myReader = myCommand.ExecuteReader()
            If Not GetObject(myReader, True) Then Return False
            myReader = Nothing
            myCommand = Nothing

            Load = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' With ID 0 the object is inserted and receives its new key; any other ID updates the row with
    ''' that key.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Dim myCommand As New SqlClient.SqlCommand
        If mvarID = 0 Then
            myCommand.CommandText = TableName & "_Insert"
            ' AddWithValue with the Integer 0 gives the parameter an Int32 type, and making it
            ' Output lets the _Insert procedure return the generated key.
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandText = TableName & "_Update"
        End If

        myCommand.Connection = DBWork

        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarTen", mvarTen)
        myCommand.Parameters.AddWithValue("@mvarSoPhong", mvarSoPhong)
        myCommand.Parameters.AddWithValue("@mvarTongSo", mvarTongSo)
        ' The procedure parameter is spelled @mvarTongSongVND in both Save overloads, so the
        ' stored procedures must use that name for TongSoVND.
        myCommand.Parameters.AddWithValue("@mvarTongSongVND", mvarTongSoVND)
        myCommand.Parameters.AddWithValue("@mvarMELREMEX_TK_NO", mvarMELREMEX_TK_NO)
        myCommand.Parameters.AddWithValue("@mvarMELREMEX_TK_CO", mvarMELREMEX_TK_CO)
        Dim myTransaction As SqlClient.SqlTransaction
        Try
            ' Once a transaction is pending on DBWork, SqlClient requires every command on that
            ' connection to carry it, hence the assignment on the next line.
            myTransaction = DBWork.BeginTransaction()
            myCommand.Transaction = myTransaction
            myCommand.ExecuteNonQuery()

            If mvarID = 0 Then
                ' Read after execution, when the output parameter holds the key produced by
                ' _Insert.
                mvarID = myCommand.Parameters("@mvarID").Value
            End If
            myTransaction.Commit()

            Save = True
        Catch ex As Exception
            ' myTransaction is still Nothing when BeginTransaction itself threw, so there is
            ' nothing to roll back in that case.
            If myTransaction IsNot Nothing Then myTransaction.Rollback()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try

        myCommand = Nothing

    End Function

    ''' <summary>
    ''' OleDb Save runs without a transaction, and its insert path sends no ID parameter; the new
    ''' key is fetched afterwards instead.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDb.OleDbCommand
        If mvarID = 0 Then
            myCommand.CommandText = TableName & "_Insert"
        Else
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandText = TableName & "_Update"
        End If
        myCommand.Connection = ACCWork

        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarTen", mvarTen)
        myCommand.Parameters.AddWithValue("@mvarSoPhong", mvarSoPhong)
        myCommand.Parameters.AddWithValue("@mvarTongSo", mvarTongSo)
        myCommand.Parameters.AddWithValue("@mvarTongSongVND", mvarTongSoVND)
        myCommand.Parameters.AddWithValue("@mvarMELREMEX_TK_NO", mvarMELREMEX_TK_NO)
        myCommand.Parameters.AddWithValue("@mvarMELREMEX_TK_CO", mvarMELREMEX_TK_CO)

        Try

            myCommand.ExecuteNonQuery()

            If mvarID = 0 Then
                Dim myCommand2 As New OleDb.OleDbCommand
                myCommand2.Connection = ACCWork
                ' @@IDENTITY is scoped to the connection, so the command must run on the same
                ' ACCWork connection as the insert.
                myCommand2.CommandText = "SELECT @@IDENTITY "
                Try
                    ' If this lookup fails, the message is shown but Save still returns True and
                    ' ID remains 0.
                    mvarID = myCommand2.ExecuteScalar()
                    myCommand2 = Nothing
                Catch ex As Exception
                    myCommand2 = Nothing
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try

        myCommand = Nothing

    End Function

    ''' <summary>
    ''' The strings start empty rather than Nothing, so ToString's Trim and the Save parameters get
    ''' a value even before any property is set.
    ''' </summary>
    Public Sub New()
        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount
        mvarTen = ""
        mvarSoPhong = ""
        mvarMELREMEX_TK_NO = ""
        mvarMELREMEX_TK_CO = ""

    End Sub

    Public Sub New(ByVal Table As String)
        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount
        mvarTen = ""
        mvarSoPhong = ""
        mvarMELREMEX_TK_NO = ""
        mvarMELREMEX_TK_CO = ""
        ' Every procedure name is built from TableName, so objects built with the parameterless
        ' constructor need TableName set another way before any database call.
        TableName = Table
    End Sub

    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As PRIRELOR_MELREMEX_TransferRevenue_Cls

        Try
            ' This instance is replaced on the next line, but constructing it still raises the
            ' shared counter by one.
            Copy = New PRIRELOR_MELREMEX_TransferRevenue_Cls()
            ' Shallow copy: all fields, including mvarCountMe, are copied, so the copy's Count
            ' equals the source's, and reference fields are shared with it.
            Copy = CType(Me.MemberwiseClone(), PRIRELOR_MELREMEX_TransferRevenue_Cls)

            ' A zero ID makes the following Save take the insert path, creating a new row instead
            ' of overwriting the source's row.
            Copy.ID = 0
            ' Save's result is not checked; the copy is returned whether or not saving succeeded.
            If IsSave Then

                If Not IsAccess Then
                    'Save to SQL
                    Copy.Save()
                Else
                    'Save to access
                    Copy.Save(True)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


    Public Overrides Function Delete() As Boolean
        Dim sSQL As String
        Dim myCommand As New SqlClient.SqlCommand
        ' An object with ID 0 was never saved, so it counts as deleted without calling the
        ' database. After a real delete the object keeps its ID.
        If mvarID = 0 Then Return True
        myCommand = New SqlClient.SqlCommand
        sSQL = TableName & "_Delete"
        myCommand.CommandText = sSQL
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        myCommand = Nothing
    End Function

    ''' <summary>
    ''' OleDb counterpart of Delete: the same guard and procedure name on ACCWork, returning False
    ''' when the command throws.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim sSQL As String
        Dim myCommand As New OleDb.OleDbCommand
        If mvarID = 0 Then Return True
        myCommand = New OleDb.OleDbCommand()
        sSQL = TableName & "_Delete"
        myCommand.CommandText = sSQL
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
        End Try
        myCommand = Nothing
    End Function
    Public Function DeleteByParent() As Boolean
        Dim sSQL As String
        Dim myCommand As New SqlClient.SqlCommand
        ' The guard checks ID even though the procedure is keyed by Ten, so an unsaved object
        ' never deletes rows that share its Ten.
        If mvarID = 0 Then Return True
        myCommand = New SqlClient.SqlCommand
        sSQL = TableName & "_Delete_ByParent"
        myCommand.CommandText = sSQL
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        ' Rows are selected by Ten, so every row the procedure matches on that value is affected,
        ' not only this object's row.
        myCommand.Parameters.AddWithValue("@mvarTen", mvarTen)
        Try
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        myCommand = Nothing
    End Function

    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim sSQL As String
        Dim myCommand As New OleDb.OleDbCommand
        If mvarID = 0 Then Return True
        myCommand = New OleDb.OleDbCommand()
        sSQL = TableName & "_Delete_ByParent"
        myCommand.CommandText = sSQL
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarTen", mvarTen)
        Try
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteByParent = False
        End Try
        myCommand = Nothing
    End Function

    ''' <summary>
    ''' Trimmed Ten for display; it relies on Ten not being Nothing, which the constructors ensure
    ''' unless the setter is given Nothing.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return mvarTen.Trim
    End Function
End Class

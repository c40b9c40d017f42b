' Maps one record of the View_TIEN_THU_DUOC data (room, full name, account, note, total, user) to
' an object and moves it to and from SQL Server through stored procedures named TableName plus a
' suffix such as _Load, _Insert, _Update or _Delete. SoPhong is the key throughout. Load sends it
' and fills the fields from the first returned row through GetObject. Save inserts when it is
' empty and reads the new key back; otherwise it updates. Failures are shown in a message box
' rather than thrown, and the method then returns False.
Imports System.Data.SqlClient
Public Class View_TIEN_THU_DUOC_Cls
    Inherits FentaNor.ZENLETECBaseDataClass
    ''' <summary>
    ''' Shared by every instance. Each constructor increments it before copying it, so the first
    ''' object created gets 1.
    ''' </summary>
    Private Shared mvarCount As Integer
    ''' <summary>
    ''' This object's creation sequence number, copied from the shared counter and exposed through
    ''' Count.
    ''' </summary>
    Private mvarCountMe As Integer
    ''' <summary>
    ''' Set only by the parameterless constructor as "K" plus the counter padded to eight digits;
    ''' the fifth object gets "K00000005". The Table constructor leaves it Nothing.
    ''' </summary>
    Public Key As String

    '-------------------------------------------------------------------------
    '---  Member of this class
    Private Const mFUN_CODE As String = "View_TIEN_THU_DUOC"
    '  Member data declare 
    Private mvarSoPhong As String
    Private mvarFullName As String
    Private mvarMaTK3 As String
    Private mvarGhiChu As String
    Private mvarTongSo As Double
    Private mvarUserName As String

    ' Table columns' properties are all here
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property
    ''' <summary>
    ''' String getters and setters trim, so the field must never be Nothing. The constructors and
    ''' SET_DEF_VAL set "" for that reason, and assigning Nothing to a property throws.
    ''' </summary>
    Public Property SoPhong() As String
        Get
            Return mvarSoPhong.Trim
        End Get
        Set(ByVal Value As String)
            mvarSoPhong = Value.Trim
        End Set
    End Property
    Public Property FullName() As String
        Get
            Return mvarFullName.Trim
        End Get
        Set(ByVal Value As String)
            mvarFullName = Value.Trim

        End Set
    End Property
    Public Property MaTK3() As String
        Get
            Return mvarMaTK3.Trim
        End Get
        Set(ByVal Value As String)
            mvarMaTK3 = Value.Trim

        End Set
    End Property
    Public Property GhiChu() As String
        Get
            Return mvarGhiChu.Trim
        End Get
        Set(ByVal Value As String)
            mvarGhiChu = Value.Trim

        End Set
    End Property
    ''' <summary>
    ''' Unlike the text properties, the total is stored and returned unchanged.
    ''' </summary>
    Public Property TongSo() As Double
        Get
            Return mvarTongSo
        End Get
        Set(ByVal Value As Double)
            mvarTongSo = Value
        End Set
    End Property
    Public Property UserName() As String
        Get
            Return mvarUserName.Trim
        End Get
        Set(ByVal Value As String)
            mvarUserName = Value.Trim

        End Set
    End Property
    ''' <summary>
    ''' Clears the record fields only; Key, Count and TableName keep their values.
    ''' </summary>
    Public Sub SET_DEF_VAL()


        mvarSoPhong = ""
        mvarFullName = ""
        mvarMaTK3 = ""
        mvarGhiChu = ""
        mvarTongSo = 0
        mvarUserName = ""

    End Sub
    ''' <summary>
    ''' Reads at most the first row, by ordinal: 0 to 5 must come back in the order SoPhong,
    ''' FullName, MaTK3, GhiChu, TongSo, UserName. If no row exists, the fields keep their old
    ''' values and the result is still True. On an exception it returns False, the function's
    ''' default.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        Try
            ' Bo sung cac cot du lieu thuoc Table
            If myReader.Read Then
                ' IIf evaluates both branches, so GetValue runs even on NULL; the DBNull is simply
                ' discarded in favour of "" or 0.
                mvarSoPhong = IIf(myReader.IsDBNull(0), "", myReader.GetValue(0))
                mvarFullName = IIf(myReader.IsDBNull(1), "", myReader.GetValue(1))
                mvarMaTK3 = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarGhiChu = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3))
                mvarTongSo = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarUserName = IIf(myReader.IsDBNull(5), "", myReader.GetValue(5))
            End If
            ' The reader is closed on both paths because it holds the shared connection open until
            ' closed.
            myReader.Close()
            Return True
        Catch ex As Exception
            myReader.Close()
            Windows.Forms.MessageBox.Show(ex.Message.ToString, Title,
                      Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' The current SoPhong is the lookup key, so set it before calling; an empty key is still sent
    ''' as "".
    ''' </summary>
    Public Overrides Function Load() As Boolean
        Dim mySQL As SqlCommand = New SqlCommand
        Try
            Dim tmpCMD As String
            tmpCMD = TableName & "_Load"
            '***************************************************************************************
            mySQL.CommandText = tmpCMD
            mySQL.Connection = DBWork

            '  Khai bao dung danh sach cac bien truyen - tuong ung voi Stored Procedure
            mySQL.Parameters.AddWithValue("@mvarSoPhong", mvarSoPhong)

            mySQL.CommandType = CommandType.StoredProcedure
            '***************************************************************************************
            Dim myReader As SqlDataReader
            myReader = mySQL.ExecuteReader()
            ' A failure inside GetObject has already been reported there.
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            mySQL = Nothing
            Return True
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message.ToString, Title,
                      Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Inserts or updates depending on whether SoPhong is empty, and returns False after showing
    ''' any database error.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Dim mySQL As SqlCommand = New SqlCommand
        If mvarSoPhong = "" Then
            mySQL.CommandText = TableName & "_Insert"
            mySQL.Parameters.AddWithValue("@mvarSoPhong", mvarSoPhong)
            ' Output direction lets the insert procedure return the key it generated.
            mySQL.Parameters("@mvarSoPhong").Direction = ParameterDirection.Output
        Else
            mySQL.Parameters.AddWithValue("@mvarSoPhong", mvarSoPhong)
            mySQL.CommandText = TableName & "_Update"
        End If

        ' Bind value to create Stored Procedure(SP)
        mySQL.Connection = DBWork
        mySQL.CommandType = CommandType.StoredProcedure

        ' Khai bao danh sach cac bien truyen - tuong ung voi SP
        mySQL.Parameters.AddWithValue("@mvarFullName", mvarFullName)
        mySQL.Parameters.AddWithValue("@mvarMaTK3", mvarMaTK3)
        mySQL.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        mySQL.Parameters.AddWithValue("@mvarTongSo", mvarTongSo)
        mySQL.Parameters.AddWithValue("@mvarUserName", mvarUserName)

        Try
            ' thuc hien command
            mySQL.ExecuteNonQuery()
            If mvarSoPhong = "" Then
                ' Storing the generated key makes a second Save on the same object take the update
                ' path.
                mvarSoPhong = mySQL.Parameters("@mvarSoPhong").Value
            End If
            Save = True
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message.ToString, Title,
                      Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Save = False
        End Try
        mySQL = Nothing
    End Function

    '  Implement create and delete the row by key (non key colunm - is member data)
    Public Sub New()
        ' Not synchronized, so objects created at the same moment on different threads could share
        ' a number.
        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount
        Key = "K" + mvarCount.ToString("00000000")
        mvarSoPhong = ""
        mvarFullName = ""
        mvarMaTK3 = ""
        mvarGhiChu = ""
        mvarUserName = ""
        TableName = mFUN_CODE
    End Sub
    ''' <summary>
    ''' The argument replaces the default table name, so every procedure name is built from it; Key
    ''' is not assigned here.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount
        mvarSoPhong = ""
        mvarFullName = ""
        mvarMaTK3 = ""
        mvarGhiChu = ""
        mvarUserName = ""
        TableName = mFUN_CODE
        TableName = Table
    End Sub
    Public Overrides Function Delete() As Boolean
        Dim mySQL As SqlCommand = New SqlCommand
        ' An empty key means the record was never saved, so there is nothing to delete and success
        ' is reported.
        If mvarSoPhong = "" Then Return True
        mySQL = New SqlCommand
        mySQL.CommandText = TableName & "_Delete"
        mySQL.Connection = DBWork
        mySQL.CommandType = CommandType.StoredProcedure

        ' Khai bao danh sach cac bien truyen - tuong ung voi SP
        mySQL.Parameters.AddWithValue("@mvarSoPhong", mvarSoPhong)
        mySQL.Parameters.AddWithValue("@mvarFullName", mvarFullName)
        mySQL.Parameters.AddWithValue("@mvarMaTK3", mvarMaTK3)
        mySQL.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        mySQL.Parameters.AddWithValue("@mvarTongSo", mvarTongSo)
        mySQL.Parameters.AddWithValue("@mvarUserName", mvarUserName)

        Try
            mySQL.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message.ToString, Title,
                      Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
        mySQL = Nothing
    End Function
    ''' <summary>
    ''' The guard checks SoPhong, but only FullName is passed, so the procedure deletes by that
    ''' value alone.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim mySQL As SqlCommand = New SqlCommand
        If mvarSoPhong = "" Then Return True
        mySQL = New SqlCommand
        mySQL.CommandText = TableName & "_Delete_ByParent"
        mySQL.Connection = DBWork
        mySQL.CommandType = CommandType.StoredProcedure

        ' Khai bao danh sach cac bien truyen - tuong ung voi SP

        mySQL.Parameters.AddWithValue("@mvarFullName", mvarFullName)


        Try
            mySQL.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message.ToString, Title,
                      Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
        mySQL = Nothing
    End Function
End Class

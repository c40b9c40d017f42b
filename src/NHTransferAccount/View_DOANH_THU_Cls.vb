' Maps one row of View_DOANH_THU data onto four fields and runs stored procedures for it through
' the inherited DBWork connection. Each procedure name is TableName plus a suffix (_Load, _Insert,
' _Update, _Delete, _Delete_ByParent), so the constructors must set TableName before any database
' call. MaTK3 serves as the key: Load reads by it, and Save inserts when it is empty and takes the
' new key from an output parameter, otherwise it updates. On an error a method shows the message
' in a box and returns False instead of throwing.
Imports System.Data.SqlClient
Public Class View_DOANH_THU_Cls
    Inherits FentaNor.ZENLETECBaseDataClass
    '----------------------------------------------------------------
    ' Purpose: Managment of OBJECT
    '----------------------------------------------------------------
#Region "[ Private/Public Members ]"
    '----------------------------------------------------------------
    ' Declare all member variables (Mapped to your stored procedure)
    '----------------------------------------------------------------
    Private Shared mvarCount As Integer
    ''' <summary>
    ''' Each constructor sets this once from the shared counter, so the n-th instance created in the
    ''' process holds n.
    ''' </summary>
    Private mvarCountMe As Integer

    ''' <summary>
    ''' Only the parameterless constructor sets this, to K plus the counter padded to eight digits.
    ''' For example, the 12th instance gets K00000012. The Table constructor leaves it Nothing.
    ''' </summary>
    Public Key As String

    Private Const mFUN_CODE As String = "View_DOANH_THU"
    Private mvarMaTK3 As String
    Private mvarGhiChu As String
    Private mvarSoPhong As String
    Private mvarTongSo As Double
#End Region
#Region "[ Properties ]"
    '----------------------------------------------------------------
    ' Expose your member variables to others via properties/methods
    '----------------------------------------------------------------
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property

    ''' <summary>
    ''' The value is trimmed on both set and get, so a value of Nothing throws here. The
    ''' constructors start every string field at "" for this reason.
    ''' </summary>
    Public Property MaTK3() As String
        Get
            MaTK3 = mvarMaTK3.Trim
        End Get
        Set(ByVal Value As String)
            mvarMaTK3 = Value.Trim
        End Set
    End Property
    Public Property GhiChu() As String
        Get
            GhiChu = mvarGhiChu.Trim
        End Get
        Set(ByVal Value As String)
            mvarGhiChu = Value.Trim
        End Set
    End Property
    Public Property SoPhong() As String
        Get
            SoPhong = mvarSoPhong.Trim
        End Get
        Set(ByVal Value As String)
            mvarSoPhong = Value.Trim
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
#End Region

#Region "[ Public Methods ]"
    ''' <summary>
    ''' Resets only the four data fields. Key, TableName and the counters keep their values.
    ''' </summary>
    Public Sub SET_DEF_VAL()
        mvarMaTK3 = ""
        mvarGhiChu = ""
        mvarSoPhong = ""
        mvarTongSo = 0
    End Sub
    ''' <summary>
    ''' Reads at most one row, with columns by position in the order MaTK3, GhiChu, SoPhong, TongSo.
    ''' If no row comes back, the fields keep their previous values and the result is still True.
    ''' The reader is closed on both the success and error paths.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        Try
            If myReader.Read = True Then
                ' IIf evaluates both branches. That is harmless here because GetValue returns
                ' DBNull.Value for a NULL column rather than throwing, and IIf then picks "" or 0.
                mvarMaTK3 = IIf(myReader.IsDBNull(0), "", myReader.GetValue(0))
                mvarGhiChu = IIf(myReader.IsDBNull(1), "", myReader.GetValue(1))
                mvarSoPhong = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarTongSo = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
            End If
            myReader.Close()
            GetObject = True
        Catch ex As Exception
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overrides Function Load() As Boolean
        Dim mSQL As String
        Dim sp_com As New SqlCommand
        Try
            ' With the default table this runs View_DOANH_THU_Load, filtered by the current MaTK3.
            mSQL = TableName & "_Load"
            sp_com.CommandText = mSQL
            sp_com.Connection = DBWork
            sp_com.Parameters.AddWithValue("@mvarMaTK3", mvarMaTK3)
            sp_com.CommandType = CommandType.StoredProcedure

            Dim myReader As SqlDataReader
            myReader = sp_com.ExecuteReader()
            ' Load returns True even when no row matched, and False when GetObject fails.
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            sp_com = Nothing
            Load = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    Public Overrides Function Save() As Boolean
        Dim sp_com As New SqlCommand
        ' An empty key marks a new record. The Insert procedure is expected to return the
        ' generated key through the output parameter.
        If mvarMaTK3 = "" Then
            sp_com.CommandText = TableName & "_Insert"
            sp_com.Parameters.AddWithValue("@mvarMaTK3", mvarMaTK3)
            sp_com.Parameters("@mvarMaTK3").Direction = ParameterDirection.Output
        Else
            sp_com.Parameters.AddWithValue("@mvarMaTK3", mvarMaTK3)
            sp_com.CommandText = TableName & "_Update"
        End If
        sp_com.Connection = DBWork
        sp_com.CommandType = CommandType.StoredProcedure
        sp_com.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        sp_com.Parameters.AddWithValue("@mvarSoPhong", mvarSoPhong)
        sp_com.Parameters.AddWithValue("@mvarTongSo", mvarTongSo)
        Try
            sp_com.ExecuteNonQuery()
            ' Storing the returned key means a second Save on the same object takes the Update
            ' branch instead of inserting again.
            If mvarMaTK3 = "" Then mvarMaTK3 = sp_com.Parameters("@mvarMaTK3").Value
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        sp_com = Nothing

    End Function
    Sub New()
        MyBase.New()
        mvarCount += 1
        mvarCountMe = mvarCount
        Key = "K" & mvarCount.ToString("00000000")
        mvarMaTK3 = ""
        mvarGhiChu = ""
        mvarSoPhong = ""
        TableName = mFUN_CODE
    End Sub
    ''' <summary>
    ''' TableName ends up as Table, so every procedure is named from it. For example, "X" gives
    ''' X_Load and X_Insert.
    ''' </summary>
    Sub New(ByVal Table As String)
        MyBase.New()
        mvarCount += 1
        mvarCountMe = mvarCount

        mvarMaTK3 = ""
        mvarGhiChu = ""
        mvarSoPhong = ""
        TableName = mFUN_CODE
        TableName = Table
    End Sub
    Public Overrides Function Delete() As Boolean
        Dim sp_com As New SqlCommand

        ' With no key there is nothing stored to delete, so the method reports success without
        ' calling the database.
        If mvarMaTK3 = "" Then
            Delete = True
            Exit Function
        End If
        sp_com = New SqlCommand
        sp_com.CommandText = TableName & "_Delete"
        sp_com.Connection = DBWork
        sp_com.CommandType = CommandType.StoredProcedure
        ' All four fields go to the Delete procedure, not only the key.
        sp_com.Parameters.AddWithValue("@mvarMaTK3", mvarMaTK3)
        sp_com.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        sp_com.Parameters.AddWithValue("@mvarSoPhong", mvarSoPhong)
        sp_com.Parameters.AddWithValue("@mvarTongSo", mvarTongSo)
        Try
            sp_com.ExecuteNonQuery()
            Delete = True
            Exit Function
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        sp_com = Nothing
    End Function
    Public Function DeleteByParent() As Boolean
        Dim sp_com As New SqlCommand

        ' The guard checks MaTK3, but only GhiChu is sent, so the procedure selects rows by the
        ' GhiChu value.
        If mvarMaTK3 = "" Then
            DeleteByParent = True
            Exit Function
        End If
        sp_com = New SqlCommand
        sp_com.CommandText = TableName & "_Delete_ByParent"
        sp_com.Connection = DBWork
        sp_com.CommandType = CommandType.StoredProcedure
        sp_com.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        Try
            sp_com.ExecuteNonQuery()
            DeleteByParent = True
            Exit Function
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        sp_com = Nothing
    End Function
#End Region
End Class

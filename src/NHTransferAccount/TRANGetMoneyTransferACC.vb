' Holds one row of the DATA_FOGetMoneyTransferACC table, or of a table named in the constructor,
' and moves it to and from the database through stored procedures named after TableName with the
' suffixes _Load, _Insert, _Update, _Delete and _Delete_ByParent. The Load overloads run the
' procedure on either the SqlClient connection DBWork or the OleDb connection ACCWork. Each passes
' its reader to a matching GetObject, which copies the first row's fifteen columns by position
' into the private fields. Save writes those fields back through DBWork inside a transaction and
' chooses insert or update by whether ID is still 0. Errors are shown in a message box instead of
' being thrown, so most methods report failure only through a False return.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Public Class TRANGetMoneyTransferACC
    Inherits FentaNor.ZENLETECBaseDataClass

    ''' <summary>
    ''' Shared by all instances, so it counts every object of this class created in the process;
    ''' each constructor increments it.
    ''' </summary>
    Private Shared mvarCount As Integer
    ''' <summary>
    ''' This instance's sequence number, copied from mvarCount at construction, so the third object
    ''' created gets 3. A Copy made with MemberwiseClone keeps the source's number.
    ''' </summary>
    Private mvarCountMe As Integer

    Public ReadOnly Property Count() As Integer
        Get
            Return mvarCountMe
        End Get
    End Property

    Private mvarIsSpyAction As Boolean = True

    Public Property IsSpyAction() As Boolean
        Get
            Return mvarIsSpyAction
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSpyAction = Value
        End Set
    End Property

    'Ten bao cao...
    Private mvarReportFileName As String

    Public Property ReportFileName() As String
        Get
            Return mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property

    '/* biến  lưu dữ liệu */
    '/* property cho bảng: DATA_FOGetMoneyTransferACC */
    Private mvarID As Integer

    ''' <summary>
    ''' A value of 0 means the row is not stored yet: Save inserts and Delete does nothing. Any
    ''' other value selects the row for Load, update and delete.
    ''' </summary>
    Public Property ID() As Integer
        Get
            Return mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property

    Private mvarParent As Integer

    ''' <summary>
    ''' Sent with every save; DeleteByParent removes every row that shares this value.
    ''' </summary>
    Public Property Parent() As Integer
        Get
            Return mvarParent
        End Get
        Set(ByVal Value As Integer)
            mvarParent = Value
        End Set
    End Property

    Private mvarMaTK As String = ""

    Public Property MaTK() As String
        Get
            Return mvarMaTK
        End Get
        Set(ByVal Value As String)
            mvarMaTK = Value
        End Set
    End Property

    Private mvarTenTK As String = ""

    Public Property TenTK() As String
        Get
            Return mvarTenTK
        End Get
        Set(ByVal Value As String)
            mvarTenTK = Value
        End Set
    End Property

    Private mvarSoTien As Double

    Public Property SoTien() As Double
        Get
            Return mvarSoTien
        End Get
        Set(ByVal Value As Double)
            mvarSoTien = Value
        End Set
    End Property

    Private mvarSoTien1 As Double

    Public Property SoTien1() As Double
        Get
            Return mvarSoTien1
        End Get
        Set(ByVal Value As Double)
            mvarSoTien1 = Value
        End Set
    End Property

    Private mvarSoTienVND As Double

    Public Property SoTienVND() As Double
        Get
            Return mvarSoTienVND
        End Get
        Set(ByVal Value As Double)
            mvarSoTienVND = Value
        End Set
    End Property

    Private mvarSoTien1VND As Double

    Public Property SoTien1VND() As Double
        Get
            Return mvarSoTien1VND
        End Get
        Set(ByVal Value As Double)
            mvarSoTien1VND = Value
        End Set
    End Property

    Private mvarInHouse As Integer

    Public Property InHouse() As Integer
        Get
            Return mvarInHouse
        End Get
        Set(ByVal Value As Integer)
            mvarInHouse = Value
        End Set
    End Property

    Private mvarInHouseOrigin As Integer

    Public Property InHouseOrigin() As Integer
        Get
            Return mvarInHouseOrigin
        End Get
        Set(ByVal Value As Integer)
            mvarInHouseOrigin = Value
        End Set
    End Property

    Private mvarSoPhong As String = ""

    Public Property SoPhong() As String
        Get
            Return mvarSoPhong
        End Get
        Set(ByVal Value As String)
            mvarSoPhong = Value
        End Set
    End Property

    Private mvarUserName As String = ""

    Public Property UserName() As String
        Get
            Return mvarUserName
        End Get
        Set(ByVal Value As String)
            mvarUserName = Value
        End Set
    End Property

    Private mvarGhiCHu As String = ""

    Public Property GhiCHu() As String
        Get
            Return mvarGhiCHu
        End Get
        Set(ByVal Value As String)
            mvarGhiCHu = Value
        End Set
    End Property
    Private mvarFlagType As Integer

    Public Property FlagType() As Integer
        Get
            Return mvarFlagType
        End Get
        Set(ByVal Value As Integer)
            mvarFlagType = Value
        End Set
    End Property
    Private mvarFlagType1 As Double

    Public Property FlagType1() As Double
        Get
            Return mvarFlagType1
        End Get
        Set(ByVal Value As Double)
            mvarFlagType1 = Value
        End Set
    End Property
    Private mvarMaKhachHang As String
    Public Property MaKhachHang() As String
        Get
            Return mvarMaKhachHang
        End Get
        Set(ByVal Value As String)
            mvarMaKhachHang = Value
        End Set
    End Property

    Private mvarTenKhachHang As String
    Public Property TenKhachHang() As String
        Get
            Return mvarTenKhachHang
        End Get
        Set(ByVal Value As String)
            mvarTenKhachHang = Value
        End Set
    End Property
#Region "Load Data"
    ''' <summary>
    ''' Copies the reader's first row into the fields by column ordinal, so the _Load procedure must
    ''' return its columns exactly in the order 0 to 14 used here. If there is no row, every field
    ''' keeps its old value and the function still returns True. The reader is closed on both paths,
    ''' so callers must not use it afterwards.
    ''' </summary>
    Private Function GetObject(ByRef myReader As OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            If myReader.Read Then
                '/* property cho bảng: DATA_FOGetMoneyTransferACC */
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                ' IIf evaluates both branches, which works because GetValue on a NULL column
                ' returns DBNull instead of throwing. The chosen Object is then converted to the
                ' field's type, so a NULL amount in column 4 becomes 0.0 and a NULL text column
                ' becomes an empty string.
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarMaTK = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarTenTK = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3))
                mvarSoTien = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarSoTien1 = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarSoTienVND = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                mvarSoTien1VND = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarInHouse = IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8))
                mvarInHouseOrigin = IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9))
                mvarSoPhong = IIf(myReader.IsDBNull(10), "", myReader.GetValue(10))
                mvarUserName = IIf(myReader.IsDBNull(11), "", myReader.GetValue(11))
                mvarGhiCHu = IIf(myReader.IsDBNull(12), "", myReader.GetValue(12))
                mvarFlagType = IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13))
                mvarFlagType1 = IIf(myReader.IsDBNull(14), 0, myReader.GetValue(14))
            End If
            myReader.Close()
            Return True
        Catch ex As Exception
            ' A read or type-conversion error still closes the reader and shows the message under
            ' the base Title. The function then ends without a Return and yields False. Fields
            ' assigned before the failing column keep their new values.
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' SqlClient twin of the OleDb reader above, with the same column order, the same empty-row
    ''' result and the same closing rules.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        Try
            If myReader.Read Then
                '/* property cho bảng: DATA_FOGetMoneyTransferACC */
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarMaTK = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarTenTK = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3))
                mvarSoTien = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarSoTien1 = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarSoTienVND = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                mvarSoTien1VND = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarInHouse = IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8))
                mvarInHouseOrigin = IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9))
                mvarSoPhong = IIf(myReader.IsDBNull(10), "", myReader.GetValue(10))
                mvarUserName = IIf(myReader.IsDBNull(11), "", myReader.GetValue(11))
                mvarGhiCHu = IIf(myReader.IsDBNull(12), "", myReader.GetValue(12))
                mvarFlagType = IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13))
                mvarFlagType1 = IIf(myReader.IsDBNull(14), 0, myReader.GetValue(14))
            End If
            myReader.Close()
            Return True
        Catch ex As Exception
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Overloads Overrides Function Load() As Boolean
        Dim mSQL As String
        Dim Comm As New SqlCommand
        Try
            With Comm
                mSQL = TableName & "_Load"
                .CommandText = mSQL
                .Connection = DBWork
                .Parameters.AddWithValue("@mvarID", mvarID)
                .CommandType = CommandType.StoredProcedure
                Dim myReader As SqlDataReader
                myReader = .ExecuteReader
                If Not GetObject(myReader) Then Return False
                myReader = Nothing
                Comm = Nothing
                Return True
            End With
        Catch ex As Exception
            ' Failures from ExecuteReader, such as a missing procedure or an unusable DBWork
            ' connection, land here. The function then returns the default False.
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' OleDb variant that runs the same _Load procedure on ACCWork. OleDb binds stored-procedure
    ''' parameters by position, so what matters is that the ID is the only argument, not its name.
    ''' </summary>
    Public Overloads Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim mSQL As String
        Dim Comm As New OleDbCommand
        Try
            With Comm
                mSQL = TableName & "_Load"
                .CommandText = mSQL
                .Connection = ACCWork
                .Parameters.AddWithValue("@mvarID", mvarID)
                .CommandType = CommandType.StoredProcedure
                Dim myReader As OleDbDataReader
                myReader = .ExecuteReader
                If Not GetObject(myReader, True) Then Return False
                myReader = Nothing
                Comm = Nothing
                Return True
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region "Save Data"
    Public Overloads Overrides Function Save() As Boolean
        Dim Comm As New SqlCommand
        If mvarID = 0 Then
            Comm.CommandText = TableName & "_Insert"
            Comm.Parameters.AddWithValue("@mvarID", mvarID)
            ' The output direction lets the insert procedure hand back the new key; the value
            ' passed in is just the 0 from mvarID.
            Comm.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            Comm.Parameters.AddWithValue("@mvarID", mvarID)
            Comm.CommandText = TableName & "_Update"
        End If

        '/* gọi đến procedure save dữ liệu */
        With Comm
            '/* khai báo các tham số truyền vào cho insert và update store */
            .Connection = DBWork
            ' After @mvarID come fourteen field parameters, matched to the procedure by name. Both
            ' the insert and the update procedure must accept every one of them.
            .CommandType = CommandType.StoredProcedure

            '/* property cho bảng DATA_FOGetMoneyTransferACC */
            '/* Bat dau cac tham so cua bang: DATA_FOGetMoneyTransferACC */
            '/* Gan gia tri cho bien luu du lieu */
            .Parameters.AddWithValue("@mvarParent", mvarParent)
            .Parameters.AddWithValue("@mvarMaTK", mvarMaTK)
            .Parameters.AddWithValue("@mvarTenTK", mvarTenTK)
            .Parameters.AddWithValue("@mvarSoTien", mvarSoTien)
            .Parameters.AddWithValue("@mvarSoTien1", mvarSoTien1)
            .Parameters.AddWithValue("@mvarSoTienVND", mvarSoTienVND)
            .Parameters.AddWithValue("@mvarSoTien1VND", mvarSoTien1VND)
            .Parameters.AddWithValue("@mvarInHouse", mvarInHouse)
            .Parameters.AddWithValue("@mvarInHouseOrigin", mvarInHouseOrigin)
            .Parameters.AddWithValue("@mvarSoPhong", mvarSoPhong)
            .Parameters.AddWithValue("@mvarUserName", mvarUserName)
            .Parameters.AddWithValue("@mvarGhiCHu", mvarGhiCHu)
            .Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
            .Parameters.AddWithValue("@mvarFlagType1", mvarFlagType1)


            '/* Ket thuc cac tham so cua bang: DATA_FOGetMoneyTransferACC */
            Dim objTrans As SqlTransaction = Nothing
            ' The transaction has to be started on DBWork and attached to the command before
            ' ExecuteNonQuery, because SqlClient refuses to run a command without its Transaction
            ' set on a connection that has a pending transaction.
            Try
                '/* su dung Transaction de save du lieu */
                objTrans = DBWork.BeginTransaction
                .Transaction = objTrans

                '/* thuc thi Command */
                .ExecuteNonQuery()
                ' The output key is read only on the insert path and before Commit. The update
                ' path keeps the key it already had.
                If mvarID = 0 Then
                    mvarID = .Parameters("@mvarID").Value
                End If
                '/* commit neu thanh cong, rollback neu that bai */
                objTrans.Commit()
                Save = True
            Catch ex As Exception
                ' Rollback runs only if BeginTransaction succeeded, so a failure to start the
                ' transaction is reported without one.
                If objTrans IsNot Nothing Then objTrans.Rollback()
                MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Save = False
            End Try
        End With
        Comm = Nothing
    End Function


#End Region

#Region "New/Copy/Delete..."

    ''' <summary>
    ''' Each instance takes the next sequence number and defaults to the DATA_FOGetMoneyTransferACC
    ''' table. That table name is the prefix of every stored procedure this object calls.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mvarCount += 1
        mvarCountMe = mvarCount
        TableName = "DATA_FOGetMoneyTransferACC"
    End Sub

    ''' <summary>
    ''' Numbers the instance like the default constructor, but the given Table replaces the default
    ''' name. Every procedure then becomes Table plus its suffix, so "T" gives T_Load and T_Insert.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        MyBase.New()
        mvarCount += 1
        mvarCountMe = mvarCount
        TableName = "DATA_FOGetMoneyTransferACC"
        TableName = Table
    End Sub

    ''' <summary>
    ''' Returns a shallow MemberwiseClone with ID reset to 0, so saving the clone inserts a new row
    ''' instead of overwriting the source. The clone shares the source's TableName and Count value.
    ''' When IsSave is True it is saved at once, through Save on DBWork, or through the Boolean Save
    ''' overload when IsAccess is True.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As TRANGetMoneyTransferACC
        Try
            ' Constructing this object still advances the shared counter, even though the clone
            ' replaces it on the next line.
            Copy = New TRANGetMoneyTransferACC
            Copy = CType(Me.MemberwiseClone(), TRANGetMoneyTransferACC)
            Copy.ID = 0
            If IsSave Then
                If Not IsAccess Then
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
    ''' Removes the row keyed by ID through _Delete on DBWork. An object with ID 0 was never stored,
    ''' so the method returns True without making a call. ID stays unchanged after a successful
    ''' delete, so a later Save would take the update path.
    ''' </summary>
    Public Overloads Overrides Function Delete() As Boolean
        Dim Comm As New SqlCommand
        If mvarID = 0 Then Return True
        Comm = New SqlCommand
        With Comm
            .CommandText = TableName & "_Delete"
            .Connection = DBWork
            .CommandType = CommandType.StoredProcedure
            .Parameters.AddWithValue("@mvarID", mvarID)
            Try
                .ExecuteNonQuery()
                Return True
            Catch ex As Exception
                ' After the message is shown the function returns the default False; no
                ' transaction is involved.
                MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End With
        Comm = Nothing
    End Function

    ''' <summary>
    ''' OleDb counterpart that runs the same _Delete procedure on ACCWork, with the same shortcut
    ''' for an ID of 0.
    ''' </summary>
    Public Overloads Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim Comm As New OleDbCommand
        If mvarID = 0 Then Return True
        Comm = New OleDbCommand
        With Comm
            .CommandText = TableName & "_Delete"
            .Connection = ACCWork
            .CommandType = CommandType.StoredProcedure
            .Parameters.AddWithValue("@mvarID", mvarID)
            Try
                .ExecuteNonQuery()
                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Delete = False
            End Try
        End With
        Comm = Nothing
    End Function


    ''' <summary>
    ''' Removes the rows whose parent equals Parent. While Parent is 0 it returns True without a
    ''' call.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim Comm As New SqlCommand
        If mvarParent = 0 Then Return True
        Comm = New SqlCommand
        With Comm
            .CommandText = TableName & "_Delete_ByParent"
            .Connection = DBWork
            .CommandType = CommandType.StoredProcedure
            .Parameters.AddWithValue("@mvarParent", mvarParent)
            Try
                .ExecuteNonQuery()
                Return True
            Catch ex As Exception
                ' Errors are shown and the function returns the default False. The delete is not
                ' wrapped in a transaction, so whatever the procedure itself does is final.
                MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End With
        Comm = Nothing
    End Function
#End Region

End Class

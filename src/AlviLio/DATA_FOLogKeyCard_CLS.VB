Imports FentaNor
Imports BNH_SECURYTY05
Imports System.Data.SqlClient
Imports System.Data.OleDb
Public Class DATA_FOLogKeyCard_CLS
    Inherits ZENLETECBaseDataClass
#Region "Contructor"
    Public Sub New()

        mvarCount += 1
        mvarCountMe = mvarCount
        mvarSoPhong = ""
        mvarDateIn = "#1/1/1900#"
        mvarDateOut = "#1/1/1900#"
        mvarTGTN = "#1/1/1900#"
        mvarNguoiDung = New BNH_SECURYTY05.BSNguoiDung
        mvarGhiChu = ""
        mvarGuestName = ""
        mvarUserName = ""
        mvarRoomPass = ""
        TableName = "DATA_FOLogKeyCard"
    End Sub
    Public Sub New(ByVal Table As String)

        mvarCount += 1
        mvarCountMe = mvarCount
        mvarSoPhong = ""
        mvarDateIn = "#1/1/1900#"
        mvarDateOut = "#1/1/1900#"
        mvarTGTN = "#1/1/1900#"
        mvarNguoiDung = New BNH_SECURYTY05.BSNguoiDung
        mvarGhiChu = ""
        mvarGuestName = ""
        mvarUserName = ""
        mvarRoomPass = ""
        TableName = "DATA_FOLogKeyCard"
        TableName = Table
    End Sub

#End Region
#Region "Private variables"
    Private Shared mvarCount As Integer
    Private mvarCountMe As Integer
    Private mvarIsSpyAction As Boolean = True
    Private mvarReportFileName As String
    Private mvarID As Integer
    Private mvarParent As Integer
    Private mvarInHouse As Integer
    Private mvarCardNo As Integer
    Private mvarSoPhong As String
    Private mvarDateIn As Date
    Private mvarDateOut As Date
    Private mvarTGTN As Date
    Private mvarNguoiDung As BNH_SECURYTY05.BSNguoiDung
    Private mvarCapDo As Integer
    Private mvarGhiChu As String
    Private mvarGuestName As String
    Private mvarUserName As String
    Private mvarIsCopyKey As Integer
    Private mvarRoomPass As String
    Private mvarIsValid As Integer

#End Region
    Public ReadOnly Property Count() As Integer
        Get
            Return mvarCountMe
        End Get
    End Property

    Public Property IsSpyAction() As Boolean
        Get
            Return mvarIsSpyAction
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSpyAction = Value
        End Set
    End Property
    Public Property ReportFileName() As String
        Get
            Return mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property
    Public Property IsValid() As Integer
        Get
            Return mvarIsValid
        End Get
        Set(ByVal Value As Integer)
            mvarIsValid = Value
        End Set
    End Property
    Public Property RoomPass() As String
        Get
            Return mvarRoomPass
        End Get
        Set(ByVal Value As String)
            mvarRoomPass = Value
        End Set
    End Property
    Public Property IsCopyKey() As Integer
        Get
            Return mvarIsCopyKey
        End Get
        Set(ByVal Value As Integer)
            mvarIsCopyKey = Value
        End Set
    End Property
    Public Property UserName() As String
        Get
            Return mvarUserName
        End Get
        Set(ByVal Value As String)
            mvarUserName = Value
        End Set
    End Property
    Public Property GuestName() As String
        Get
            Return mvarGuestName
        End Get
        Set(ByVal Value As String)
            mvarGuestName = Value
        End Set
    End Property
    Public Property ID() As Integer
        Get
            Return mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property

    Public Property Parent() As LockStatus
        Get
            Return mvarParent
        End Get
        Set(ByVal Value As LockStatus)
            mvarParent = Value
        End Set
    End Property

    Public Property InHouse() As Integer
        Get
            Return mvarInHouse
        End Get
        Set(ByVal Value As Integer)
            mvarInHouse = Value
        End Set
    End Property

    Public Property CardNo() As Integer
        Get
            Return mvarCardNo
        End Get
        Set(ByVal Value As Integer)
            mvarCardNo = Value
        End Set
    End Property

    Public Property SoPhong() As String
        Get
            Return mvarSoPhong
        End Get
        Set(ByVal Value As String)
            mvarSoPhong = Value
        End Set
    End Property

    Public Property DateIn() As Date
        Get
            Return mvarDateIn
        End Get
        Set(ByVal Value As Date)
            mvarDateIn = Value
        End Set
    End Property

    Public Property DateOut() As Date
        Get
            Return mvarDateOut
        End Get
        Set(ByVal Value As Date)
            mvarDateOut = Value
        End Set
    End Property

    Public Property TGTN() As Date
        Get
            Return mvarTGTN
        End Get
        Set(ByVal Value As Date)
            mvarTGTN = Value
        End Set
    End Property

    Public Property NguoiDung() As BSNguoiDung
        Get
            Return mvarNguoiDung
        End Get
        Set(ByVal Value As BSNguoiDung)
            mvarNguoiDung = Value
        End Set
    End Property

    Public Property CapDo() As Integer
        Get
            Return mvarCapDo
        End Get
        Set(ByVal Value As Integer)
            mvarCapDo = Value
        End Set
    End Property

    Public Property GhiChu() As String
        Get
            Return mvarGhiChu
        End Get
        Set(ByVal Value As String)
            mvarGhiChu = Value
        End Set
    End Property


#Region "Load"
    Private Overloads Function GetObject(ByRef myReader As OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            If myReader.Read Then
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarInHouse = IIf(myReader.IsDBNull(2), 0, myReader.GetValue(2))
                mvarCardNo = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarSoPhong = IIf(myReader.IsDBNull(4), "", myReader.GetValue(4))
                mvarDateIn = IIf(myReader.IsDBNull(5), #1/1/1900#, myReader.GetValue(5))
                mvarDateOut = IIf(myReader.IsDBNull(6), #1/1/1900#, myReader.GetValue(6))
                mvarTGTN = IIf(myReader.IsDBNull(7), #1/1/1900#, myReader.GetValue(7))
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8))
                mvarCapDo = IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9))
                mvarGhiChu = IIf(myReader.IsDBNull(10), "", myReader.GetValue(10))
                mvarGuestName = IIf(myReader.IsDBNull(11), "", myReader.GetValue(11))
                mvarUserName = IIf(myReader.IsDBNull(12), "", myReader.GetValue(12))
            End If
            myReader.Close()
            mvarNguoiDung.ACCWork = ACCWork
            mvarNguoiDung.DataIOMethod = Me.DataIOMethod
            mvarNguoiDung.Load(True)
            GetObject = True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function
    Private Overloads Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        Try
            If myReader.Read Then
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarInHouse = IIf(myReader.IsDBNull(2), 0, myReader.GetValue(2))
                mvarCardNo = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarSoPhong = IIf(myReader.IsDBNull(4), "", myReader.GetValue(4))
                mvarDateIn = IIf(myReader.IsDBNull(5), #1/1/1900#, myReader.GetValue(5))
                mvarDateOut = IIf(myReader.IsDBNull(6), #1/1/1900#, myReader.GetValue(6))
                mvarTGTN = IIf(myReader.IsDBNull(7), #1/1/1900#, myReader.GetValue(7))
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8))
                mvarCapDo = IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9))
                mvarGhiChu = IIf(myReader.IsDBNull(10), "", myReader.GetValue(10))
                mvarGuestName = IIf(myReader.IsDBNull(11), "", myReader.GetValue(11))
                mvarUserName = IIf(myReader.IsDBNull(12), "", myReader.GetValue(12))
                mvarIsCopyKey = IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13))
                mvarRoomPass = IIf(myReader.IsDBNull(14), "", myReader.GetValue(14))
            End If
            myReader.Close()
            mvarNguoiDung.DBWork = DBWork
            mvarNguoiDung.DataIOMethod = Me.DataIOMethod
            mvarNguoiDung.Load()
            GetObject = True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function
    Public Overrides Function Load() As Boolean
        Dim SPName As String
        Dim myCommand As New System.Data.SqlClient.SqlCommand
        Dim myReader As System.Data.SqlClient.SqlDataReader
        Try
            SPName = TableName & "_Load"
            myCommand.CommandText = SPName
            myCommand.Connection = DBWork
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader()
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            myCommand = Nothing
            Load = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim SPName As String
        Dim myCommand As New OleDbCommand
        Dim myReader As OleDbDataReader
        Try
            SPName = TableName & "_Load"
            myCommand.CommandText = SPName
            myCommand.Connection = ACCWork
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader()
            If Not GetObject(myReader, True) Then Return False
            myReader = Nothing
            myCommand = Nothing
            Load = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function
#End Region
#Region "Save"
    Public Overrides Function Save() As Boolean
        Dim myCommand As New System.Data.SqlClient.SqlCommand
        If mvarID = 0 Then
            myCommand.CommandText = TableName & "_Insert"
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            Save = True
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandText = TableName & "_Update"
        End If
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        myCommand.Parameters.AddWithValue("@mvarInHouse", mvarInHouse)
        myCommand.Parameters.AddWithValue("@mvarCardNo", mvarCardNo)
        myCommand.Parameters.AddWithValue("@mvarSoPhong", mvarSoPhong)
        myCommand.Parameters.AddWithValue("@mvarDateIn", mvarDateIn)
        myCommand.Parameters.AddWithValue("@mvarDateOut", mvarDateOut)
        BSHotelSercurity.BSHSubFunctions.GetServeDate(mvarTGTN, DBWork)
        myCommand.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        myCommand.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        myCommand.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        myCommand.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        myCommand.Parameters.AddWithValue("@mvarGuestName", mvarGuestName)
        myCommand.Parameters.AddWithValue("@mvarUserName", mvarUserName)
        myCommand.Parameters.AddWithValue("@mvarIsCopyKey", mvarIsCopyKey)
        myCommand.Parameters.AddWithValue("@mvarRoomPass", mvarRoomPass)

        Dim aTransact As SqlClient.SqlTransaction
        Try
            aTransact = DBWork.BeginTransaction()
            myCommand.Transaction = aTransact
            myCommand.ExecuteNonQuery()
            If mvarID = 0 Then mvarID = myCommand.Parameters("@mvarID").Value
            aTransact.Commit()
            If mvarIsSpyAction Then
            End If
            Save = True
        Catch ex As Exception
            If aTransact IsNot Nothing Then aTransact.Rollback()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Save = False
        End Try
        myCommand = Nothing
    End Function

    Public Shared Function GetMaxID(ByRef DBW As SqlConnection) As Integer
        Try
            Dim SPName As String
            Dim myCommand As New System.Data.SqlClient.SqlCommand
            Dim i As Integer
            Dim vID As Object
            SPName = "DATA_FOLogKeyCard_GetMaxID"
            myCommand.CommandText = SPName
            myCommand.Connection = DBW
            myCommand.CommandType = CommandType.StoredProcedure
            vID = myCommand.ExecuteScalar
            i = 0
            If Not IsDBNull(vID) Then
                i = vID
            End If
            i = i + 1
            Return i
        Catch ex As Exception
            Return -1
        End Try
    End Function

    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New System.Data.OleDb.OleDbCommand
        If mvarID = 0 Then
            myCommand.CommandText = TableName & "_Insert"
        Else
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandText = TableName & "_Update"
        End If
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        myCommand.Parameters.AddWithValue("@mvarInHouse", mvarInHouse)
        myCommand.Parameters.AddWithValue("@mvarCardNo", mvarCardNo)
        myCommand.Parameters.AddWithValue("@mvarSoPhong", mvarSoPhong)
        myCommand.Parameters.AddWithValue("@mvarDateIn", mvarDateIn)
        myCommand.Parameters.AddWithValue("@mvarDateOut", mvarDateOut)
        BSHotelSercurity.BSHSubFunctions.GetServeDate(mvarTGTN, DBWork)
        myCommand.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        myCommand.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        myCommand.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        myCommand.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        myCommand.Parameters.AddWithValue("@mvarGuestName", mvarGuestName)
        myCommand.Parameters.AddWithValue("@mvarUserName", mvarUserName)

        Try
            myCommand.ExecuteNonQuery()
            If mvarID = 0 Then
                Dim mycm As New OleDbCommand
                mycm.Connection = ACCWork
                mycm.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = mycm.ExecuteScalar()
                    mycm = Nothing
                Catch ex As Exception
                    mycm = Nothing
                    System.Windows.Forms.MessageBox.Show(ex.Message.ToString() & "Can't get object's ID after inserted to database", Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End Try
            End If
            Save = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Save = False
        End Try
        myCommand = Nothing
    End Function
#End Region

    Public Enum LockStatus
        CreateKey = 0
        CreateKeySuccess = 1
        CheckOutKey = 2
        CheckOutKeySucsess = 3
    End Enum

    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As DATA_FOLogKeyCard_CLS
        Dim objCopy As DATA_FOLogKeyCard_CLS

        Try
            objCopy = New DATA_FOLogKeyCard_CLS()
            objCopy = CType(Me.MemberwiseClone(), DATA_FOLogKeyCard_CLS)
            objCopy.ID = 0
            If IsSave = True Then
                If IsAccess = False Then
                    objCopy.Save()
                Else
                    objCopy.Save(True)
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
        Return objCopy
    End Function
#Region "Delete"
    Public Overrides Function Delete() As Boolean
        Dim myCommand As New System.Data.SqlClient.SqlCommand
        If mvarID = 0 Then Return True
        myCommand = New System.Data.SqlClient.SqlCommand
        myCommand.CommandText = TableName & "_Delete"
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarID", mvarID)

        Try
            myCommand.ExecuteNonQuery()
            Delete = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Function
        End Try
        myCommand = Nothing
    End Function

    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New System.Data.OleDb.OleDbCommand
        If mvarID = 0 Then Return True
        myCommand = New System.Data.OleDb.OleDbCommand
        myCommand.CommandText = TableName & "_Delete"
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarID", mvarID)

        Try
            myCommand.ExecuteNonQuery()
            Delete = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Delete = False
            Exit Function
        End Try
        myCommand = Nothing
    End Function

    Public Function DeleteByParent() As Boolean
        Dim myCommand As New System.Data.SqlClient.SqlCommand
        If mvarID = 0 Then Return True
        myCommand = New System.Data.SqlClient.SqlCommand
        myCommand.CommandText = TableName & "_Delete_ByParent"
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)

        Try
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Function
        End Try
        myCommand = Nothing
    End Function
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New System.Data.OleDb.OleDbCommand
        If mvarID = 0 Then Return True
        myCommand = New System.Data.OleDb.OleDbCommand
        myCommand.CommandText = TableName & "_Delete_ByParent"
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)

        Try
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            DeleteByParent = False
            Exit Function
        End Try
        myCommand = Nothing
    End Function


#End Region
    Public Function UpdateRoomPass() As Boolean

        Try
            Dim sSQL As String
            Dim mvr As New SqlClient.SqlCommand
            sSQL = " UPDATE DATA_FOLogKeyCard SET RoomPass=@RoomPass WHERE ID =" & mvarID
            mvr.CommandText = sSQL
            mvr.Connection = DBWork
            mvr.CommandType = CommandType.Text
            mvr.Parameters.AddWithValue("@RoomPass", If(mvarRoomPass, ""))
            mvr.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "Update RoomPass", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function
End Class

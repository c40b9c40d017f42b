' Holds one record of the DATA_FOGetInventoryTranser table, or of a table named at construction,
' and moves it to and from either a SqlClient connection (DBWork) or an OleDb connection (ACCWork)
' through stored procedures named TableName plus _Load, _Insert, _Update or _Delete. Load, Save
' and Delete each come in two overloads: the parameterless one uses SqlClient, and the one taking
' IsAccess uses OleDb without reading the flag's value. Load fills fields through the matching
' private GetObject. Save picks insert or update from whether ID is zero and writes the new key
' back into ID, so a second Save updates instead of inserting. Failures inside the Try blocks are
' shown in a message box titled with Title instead of being rethrown.
Imports System.Data.SqlClient
Imports BLFOPhong.Module1
Imports FentaNor.Module1

Public Class TRANGetInventoryTranser
    Inherits FentaNor.ZENLETECBaseDataClass

    ' ************* Local variables *******************
    Private Shared mvarCount As Integer
    ''' <summary>
    ''' Per-object sequence number taken from the shared counter in each constructor: the first
    ''' object built in the process gets 1, the second 2, and so on. Count returns it.
    ''' </summary>
    Private mvarCountMe As Integer
    ''' <summary>
    ''' Defaults to True and is read and written only through IsSpyAction in this class.
    ''' </summary>
    Private mvarIsSpyAction As Boolean = True
    Private mvarReportFileName As String

    ' **************** Properties declare here ********************************
    ' Main fields
    Private mvarID As Integer
    ''' <summary>
    ''' Load fills only MaVT, TenVT, SoLuong and IDVatTu, so Parent, DonGia, ThanhTien, MaTK and
    ''' UserName keep whatever the caller set, yet all nine of these fields are sent on every insert
    ''' and update.
    ''' </summary>
    Private mvarParent As Integer
    Private mvarIDVatTu As Integer
    ''' <summary>
    ''' The string fields start as empty strings, so a new object that was never filled saves ''
    ''' rather than a null reference.
    ''' </summary>
    Private mvarMaVT As String = ""
    Private mvarTenVT As String = ""
    Private mvarSoLuong As Double
    Private mvarDonGia As Double
    Private mvarThanhTien As Double
    Private mvarMaTK As String = ""
    Private mvarUserName As String = ""
#Region "Properties"
    ' Custom Property: Count (Read only)
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property
    Public Property IsSpyAction() As Boolean
        Get
            IsSpyAction = mvarIsSpyAction
        End Get
        Set(ByVal value As Boolean)
            mvarIsSpyAction = value
        End Set
    End Property

    ' ----------------------------------------------------------------------------
    ' Property name: ReportFileName
    ' Property type: Custom Property (Read/Write)
    '             
    ' Parameters: + value as string
    ' ----------------------------------------------------------------------------
    Public Property ReportFileName() As String
        Get
            ReportFileName = Me.mvarReportFileName
        End Get
        Set(ByVal value As String)
            Me.mvarReportFileName = value
        End Set
    End Property
    ' ----------------------------------------------------------------------------
    ' Property name: ID
    ' Property type: Custom Property (Read/Write)
    '             
    ' Parameters: + value as integer
    ' ----------------------------------------------------------------------------
    Public Property ID() As Integer
        Get
            ID = mvarID
        End Get
        Set(ByVal value As Integer)
            mvarID = value
        End Set
    End Property
    ' ----------------------------------------------------------------------------
    ' Property name: Parent
    ' Property type: Custom Property (Read/Write)
    '             
    ' Parameters: + value as integer
    ' ----------------------------------------------------------------------------
    Public Property Parent() As Integer
        Get
            Parent = mvarParent
        End Get
        Set(ByVal value As Integer)
            mvarParent = value
        End Set
    End Property
    ' ----------------------------------------------------------------------------
    ' Property name: IDVatTu
    ' Property type: Custom Property (Read/Write)
    '             
    ' Parameters: + value as integer
    ' ----------------------------------------------------------------------------
    Public Property IDVatTu() As Integer
        Get
            IDVatTu = mvarIDVatTu
        End Get
        Set(ByVal value As Integer)
            mvarIDVatTu = value
        End Set
    End Property
    ' ----------------------------------------------------------------------------
    ' Property name: MaVT
    ' Property type: Custom Property (Read/Write)
    '             
    ' Parameters: + value as string
    ' ----------------------------------------------------------------------------
    Public Property MaVT() As String
        Get
            MaVT = mvarMaVT
        End Get
        Set(ByVal value As String)
            mvarMaVT = value
        End Set
    End Property
    ' ----------------------------------------------------------------------------
    ' Property name: TenVT
    ' Property type: Custom Property (Read/Write)
    '             
    ' Parameters: + value as string
    ' ----------------------------------------------------------------------------
    Public Property TenVT() As String
        Get
            TenVT = mvarTenVT
        End Get
        Set(ByVal value As String)
            mvarTenVT = value
        End Set
    End Property
    ' ----------------------------------------------------------------------------
    ' Property name: SoLuong
    ' Property type: Custom Property (Read/Write)
    '             
    ' Parameters: + value as double
    ' ----------------------------------------------------------------------------
    Public Property SoLuong() As Double
        Get
            SoLuong = mvarSoLuong
        End Get
        Set(ByVal value As Double)
            mvarSoLuong = value
        End Set
    End Property
    ' ----------------------------------------------------------------------------
    ' Property name: DonGia
    ' Property type: Custom Property (Read/Write)
    '             
    ' Parameters: + value as double
    ' ----------------------------------------------------------------------------
    Public Property DonGia() As Double
        Get
            DonGia = mvarDonGia
        End Get
        Set(ByVal value As Double)
            mvarDonGia = value
        End Set
    End Property
    ' ----------------------------------------------------------------------------
    ' Property name: ThanhTien
    ' Property type: Custom Property (Read/Write)
    '             
    ' Parameters: + value as double
    ' ----------------------------------------------------------------------------
    Public Property ThanhTien() As Double
        Get
            ThanhTien = mvarThanhTien
        End Get
        Set(ByVal value As Double)
            mvarThanhTien = value
        End Set
    End Property
    ' ----------------------------------------------------------------------------
    ' Property name: MaTK
    ' Property type: Custom Property (Read/Write)
    '             
    ' Parameters: + value as string
    ' ----------------------------------------------------------------------------
    Public Property MaTK() As String
        Get
            MaTK = mvarMaTK
        End Get
        Set(ByVal value As String)
            mvarMaTK = value
        End Set
    End Property
    ' ----------------------------------------------------------------------------
    ' Property name: UserName
    ' Property type: Custom Property (Read/Write)
    '             
    ' Parameters: + value as string
    ' ----------------------------------------------------------------------------
    Public Property UserName() As String
        Get
            UserName = mvarUserName
        End Get
        Set(ByVal value As String)
            mvarUserName = value
        End Set
    End Property
#End Region
    ' ************ private method ***********
    Private Function GetObject(ByRef myReader As System.Data.OleDb.OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        ' Reads at most the first row: columns 0 to 3 go to MaVT, TenVT, SoLuong and IDVatTu in
        ' that order, and DBNull becomes '' or 0. If no row comes back, the fields are left
        ' unchanged and the result is still True. The reader is closed on both paths, so later
        ' commands on the shared connection are not blocked by an open reader.
        Try
            If myReader.Read Then
                mvarMaVT = CStr(IIf(myReader.IsDBNull(0), "", myReader.GetValue(0)))
                mvarTenVT = CStr(IIf(myReader.IsDBNull(1), "", myReader.GetValue(1)))
                ' IIf evaluates both arguments, so GetValue(2) runs even for a null column and its
                ' DBNull result is simply not chosen. The chosen Object is converted implicitly to
                ' Double.
                mvarSoLuong = IIf(myReader.IsDBNull(2), 0, myReader.GetValue(2))
                mvarIDVatTu = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
            End If
            myReader.Close()
            Return True
        Catch ex As Exception
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same column mapping and null handling as the OleDb overload above. This overload serves the
    ''' SqlClient Load.
    ''' </summary>
    Private Function GetObject(ByRef myReader As System.Data.SqlClient.SqlDataReader) As Boolean
        Try
            If myReader.Read Then
                mvarMaVT = CStr(IIf(myReader.IsDBNull(0), "", myReader.GetValue(0)))
                mvarTenVT = CStr(IIf(myReader.IsDBNull(1), "", myReader.GetValue(1)))
                mvarSoLuong = IIf(myReader.IsDBNull(2), 0, myReader.GetValue(2))
                mvarIDVatTu = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
            End If
            myReader.Close()
            Return True
        Catch ex As Exception
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Public Overrides Function Load() As Boolean

        Dim cmdTmp As New SqlCommand
        Dim myReader As SqlDataReader
        Dim strStore As String
        Try
            strStore = TableName & "_Load"
            cmdTmp.CommandText = strStore
            cmdTmp.Connection = Me.DBWork
            cmdTmp.Parameters.AddWithValue("@mvarID", mvarID)
            cmdTmp.CommandType = CommandType.StoredProcedure
            myReader = cmdTmp.ExecuteReader()
            ' A read error is reported inside GetObject, and Load then returns False.
            If Not GetObject(myReader) Then Return False
            myReader = Nothing : cmdTmp = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' OleDb counterpart of Load: same procedure name and parameter, run on ACCWork. IsAccess
    ''' serves only to choose this overload.
    ''' </summary>
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim cmdTmp As New OleDb.OleDbCommand
        Dim myReader As OleDb.OleDbDataReader
        Dim strStore As String
        Try
            strStore = TableName & "_Load"
            cmdTmp.CommandText = strStore
            cmdTmp.Connection = Me.ACCWork
            cmdTmp.Parameters.AddWithValue("@mvarID", mvarID)
            cmdTmp.CommandType = CommandType.StoredProcedure
            myReader = cmdTmp.ExecuteReader()
            If Not GetObject(myReader, True) Then Return False
            myReader = Nothing : cmdTmp = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    Public Overrides Function Save() As Boolean
        Dim cmdTmp As New SqlCommand
        If mvarID = 0 Then
            cmdTmp.CommandText = TableName & "_Insert"
            cmdTmp.Parameters.AddWithValue("@mvarID", mvarID)
            ' The insert procedure's value for this output parameter is read back into ID after
            ' the command runs.
            cmdTmp.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            cmdTmp.Parameters.AddWithValue("@mvarID", mvarID)
            cmdTmp.CommandText = TableName & "_Update"
        End If

        cmdTmp.Connection = Me.DBWork
        cmdTmp.CommandType = CommandType.StoredProcedure
        cmdTmp.Parameters.AddWithValue("@mvarParent", mvarParent)
        cmdTmp.Parameters.AddWithValue("@mvarIDVatTu", mvarIDVatTu)
        cmdTmp.Parameters.AddWithValue("@mvarMaVT", mvarMaVT)
        cmdTmp.Parameters.AddWithValue("@mvarTenVT", mvarTenVT)
        cmdTmp.Parameters.AddWithValue("@mvarSoLuong", mvarSoLuong)
        cmdTmp.Parameters.AddWithValue("@mvarDonGia", mvarDonGia)
        cmdTmp.Parameters.AddWithValue("@mvarThanhTien", mvarThanhTien)
        cmdTmp.Parameters.AddWithValue("@mvarMaTK", mvarMaTK)
        cmdTmp.Parameters.AddWithValue("@mvarUserName", mvarUserName)

        Dim Trans As SqlTransaction
        Try
            ' The insert or update and the read of the new key run inside one transaction on
            ' DBWork. The transaction is committed only after ExecuteNonQuery succeeds.
            Trans = Me.DBWork.BeginTransaction
            cmdTmp.Transaction = Trans
            cmdTmp.ExecuteNonQuery()
            If mvarID = 0 Then
                ' Example: a new object with ID 0 whose insert procedure sets the output to 57
                ' ends with ID 57, so the next Save on it takes the _Update branch for row 57.
                mvarID = cmdTmp.Parameters("@mvarID").Value
            End If
            Trans.Commit()
            Return True
        Catch ex As Exception
            ' On any failure the transaction, if one was started, is rolled back and False is returned.
            If Trans IsNot Nothing Then Trans.Rollback()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        cmdTmp = Nothing
    End Function

    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim cmdTmp As New OleDb.OleDbCommand
        If mvarID = 0 Then
            cmdTmp.CommandText = TableName & "_Insert"
        Else
            cmdTmp.Parameters.AddWithValue("@mvarID", mvarID)
            cmdTmp.CommandText = TableName & "_Update"
        End If
        cmdTmp.Connection = Me.ACCWork
        cmdTmp.CommandType = CommandType.StoredProcedure
        cmdTmp.Parameters.AddWithValue("@mvarParent", mvarParent)
        cmdTmp.Parameters.AddWithValue("@mvarIDVatTu", mvarIDVatTu)
        cmdTmp.Parameters.AddWithValue("@mvarMaVT", mvarMaVT)
        cmdTmp.Parameters.AddWithValue("@mvarTenVT", mvarTenVT)
        cmdTmp.Parameters.AddWithValue("@mvarSoLuong", mvarSoLuong)
        cmdTmp.Parameters.AddWithValue("@mvarDonGia", mvarDonGia)
        cmdTmp.Parameters.AddWithValue("@mvarThanhTien", mvarThanhTien)
        cmdTmp.Parameters.AddWithValue("@mvarMaTK", mvarMaTK)
        cmdTmp.Parameters.AddWithValue("@mvarUserName", mvarUserName)

        Try
            cmdTmp.ExecuteNonQuery()
            If mvarID = 0 Then
                ' get newest ID
                Dim cmID As New OleDb.OleDbCommand
                cmID.Connection = Me.ACCWork
                ' @@IDENTITY returns the last identity value generated on this connection. It
                ' therefore has to run on the same ACCWork connection right after the insert,
                ' before any other insert on it.
                cmID.CommandText = "SELECT @@IDENTITY "
                Try
                    ' If this lookup fails, the error is shown but Save still returns True with ID
                    ' left at 0, so a later Save on this object would take the insert branch
                    ' again.
                    mvarID = cmID.ExecuteScalar
                    cmID = Nothing
                Catch ex As Exception
                    cmID = Nothing
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        cmdTmp = Nothing
    End Function
                
    ''' <summary>
    ''' Each constructor increments the shared counter and sets TableName, which every procedure
    ''' name in this class is built from.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mvarCount += 1 : mvarCountMe = mvarCount
        TableName = "DATA_FOGetInventoryTranser"

    End Sub
    ''' <summary>
    ''' The given table name replaces the default. Example: New("X") makes Load call X_Load and Save
    ''' call X_Insert or X_Update.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        MyBase.New()
        mvarCount += 1 : mvarCountMe = mvarCount
        TableName = "DATA_FOGetInventoryTranser"
        TableName = Table
    End Sub
    ''' <summary>
    ''' The returned object is a shallow copy of this instance with ID 0. With IsSave, the next save
    ''' inserts a new row and the copy's ID takes the new key.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, _
                         Optional ByVal IsSave As Boolean = False) As TRANGetInventoryTranser
        Try
            Copy = New TRANGetInventoryTranser
            ' MemberwiseClone copies every field of this instance, including mvarCountMe, so the
            ' copy carries this object's sequence number and all of its field values.
            Copy = CType(Me.MemberwiseClone(), TRANGetInventoryTranser)
            Copy.ID = 0
            ' The Boolean result of Save is not checked, so the copy is returned whether or not
            ' the save succeeded.
            If IsSave Then
                If IsAccess = False Then
                    Copy.Save()
                Else
                    Copy.Save(True)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Runs TableName_Delete with the current ID. An ID of 0 means the object was never saved, so
    ''' True is returned without touching the database. ID is not reset after deleting. On failure
    ''' the error is shown and Exit Function leaves the default False as the result.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        ' PURPOSE: Delete current object
        Dim cmdTmp As New SqlCommand
        If mvarID = 0 Then Return True
        cmdTmp = New SqlCommand
        cmdTmp.CommandText = TableName & "_Delete"
        cmdTmp.Connection = Me.DBWork
        cmdTmp.CommandType = CommandType.StoredProcedure
        cmdTmp.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            cmdTmp.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

        cmdTmp = Nothing
    End Function
    ''' <summary>
    ''' OleDb version of Delete on ACCWork, with the same zero-ID shortcut. It returns False
    ''' explicitly when the command fails.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        ' PURPOSE: Delete current object
        Dim cmdTmp As New OleDb.OleDbCommand
        If mvarID = 0 Then Return True
        cmdTmp = New OleDb.OleDbCommand
        cmdTmp.CommandText = TableName & "_Delete"
        cmdTmp.Connection = Me.ACCWork
        cmdTmp.CommandType = CommandType.StoredProcedure
        cmdTmp.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            cmdTmp.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        cmdTmp = Nothing
    End Function

End Class

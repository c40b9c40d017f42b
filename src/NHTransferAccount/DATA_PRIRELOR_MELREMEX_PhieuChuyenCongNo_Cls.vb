' Maps one record of the DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo table to a business object and
' reads, writes and deletes it through stored procedures. Each operation runs over SQL Server
' through DBWork, or through the OleDb connection ACCWork when the IsAccess overload is called.
' Procedure names are built from TableName plus a suffix such as _Load, _Insert, _Update or
' _Delete, so the constructors decide which procedures every call uses. The Load methods run a
' reader and pass it to GetObject, which copies one row's seven columns into the private fields
' and closes the reader. Save picks insert or update from whether ID is still 0, and the insert
' path writes the new key back into ID. Errors are shown in a message box, and the Boolean methods
' then return False.
Imports FentaNor.ZENLETECBaseDataClass
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports BSHotelSercurity.BSHSubFunctions
Imports BNH_SECURYTY05
Public Class DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Cls
    Inherits FentaNor.ZENLETECBaseDataClass
    ''' <summary>
    ''' Shared by all instances. Each constructor increments it, so every new object gets the next
    ''' sequence number in mvarCountMe.
    ''' </summary>
    Private Shared mvarCount As Integer
    Private mvarCountMe As Integer
    Private mvarIsSpyAction As Boolean = True
    Private mvarReportFileName As String

    Private mvarID As Integer
    Private mvarParent As Integer
    ''' <summary>
    ''' Starts at 1 January 1900, the same value GetObject writes when the date column is NULL.
    ''' </summary>
    Private mvarNgayThang As Date = New Date(1900, 1, 1)
    Private mvarLoaiChungTu As String = ""
    Private mvarRecID As Long
    Private mvarTGTN As Date = New Date(1900, 1, 1)
    ''' <summary>
    ''' Created with each instance. Only its ID is read from the row, and the OleDb path then fills
    ''' in the rest through the user object's own Load(True).
    ''' </summary>
    Private mvarNguoiDung As New BSNguoiDung

    ''' <summary>
    ''' Returns this instance's creation sequence number, not a count of records.
    ''' </summary>
    ReadOnly Property Count() As Integer
        Get
            Return mvarCountMe
        End Get
    End Property

    Property IsSpyAction() As Boolean
        Get
            Return mvarIsSpyAction
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSpyAction = Value
        End Set
    End Property

    Property ReportFileName() As String
        Get
            Return mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property

    Property ID() As Integer
        Get
            Return mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property

    Property Parent() As Integer
        Get
            Return mvarParent
        End Get
        Set(ByVal Value As Integer)
            mvarParent = Value
        End Set
    End Property

    Property NgayThang() As Date
        Get
            Return mvarNgayThang
        End Get
        Set(ByVal Value As Date)
            mvarNgayThang = Value
        End Set
    End Property

    Property LoaiChungTu() As String
        Get
            Return mvarLoaiChungTu
        End Get
        Set(ByVal Value As String)
            mvarLoaiChungTu = Value
        End Set
    End Property

    Property RecID() As Long
        Get
            Return mvarRecID
        End Get
        Set(ByVal Value As Long)
            mvarRecID = Value
        End Set
    End Property

    Property TGTN() As Date
        Get
            Return mvarTGTN
        End Get
        Set(ByVal Value As Date)
            mvarTGTN = Value
        End Set
    End Property

    Property NguoiDung() As BSNguoiDung
        Get
            Return mvarNguoiDung
        End Get
        Set(ByVal Value As BSNguoiDung)
            mvarNguoiDung = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads at most one row. Columns 0 to 6 are taken by position, so the procedure's select list
    ''' must keep the order ID, Parent, NgayThang, LoaiChungTu, RecID, TGTN, NguoiDung. NULL columns
    ''' become 0, an empty string or 1 January 1900. If no row comes back, the fields keep their
    ''' earlier values, yet the user object is still loaded and the function returns True. IsAccess
    ''' only sets this overload apart from the SQL one.
    ''' </summary>
    Private Function GetObject(ByRef myReader As OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            With Me
                If myReader.Read Then
                    ' IIf evaluates both branches. That causes no problem here, because GetValue
                    ' on a NULL column returns DBNull instead of throwing. The chosen value is
                    ' then converted to the field's type.
                    .mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                    .mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                    .mvarNgayThang = IIf(myReader.IsDBNull(2), New Date(1900, 1, 1), myReader.GetValue(2))
                    .mvarLoaiChungTu = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3))
                    .mvarRecID = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                    .mvarTGTN = IIf(myReader.IsDBNull(5), New Date(1900, 1, 1), myReader.GetValue(5))
                    .mvarNguoiDung.ID = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                End If
                ' The reader is closed both here and in the Catch, so it is released on either
                ' path.
                myReader.Close()
                ' The user object gets this object's Access connection and IO method before
                ' Load(True), so it reads from the same source.
                mvarNguoiDung.ACCWork = Me.ACCWork
                mvarNguoiDung.DataIOMethod = Me.DataIOMethod
                mvarNguoiDung.Load(True)
                Return True
            End With
        Catch ex As System.Exception
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same column mapping as the OleDb overload, but the user object only receives its
    ''' ID. Nothing here loads its other fields.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        Try
            With Me
                If myReader.Read Then
                    .mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                    .mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                    .mvarNgayThang = IIf(myReader.IsDBNull(2), New Date(1900, 1, 1), myReader.GetValue(2))
                    .mvarLoaiChungTu = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3))
                    .mvarRecID = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                    .mvarTGTN = IIf(myReader.IsDBNull(5), New Date(1900, 1, 1), myReader.GetValue(5))
                    .mvarNguoiDung.ID = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                End If
                myReader.Close()
                Return True
            End With
        Catch ex As System.Exception
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overrides Function Load() As Boolean
        Dim sPro As String
        Dim cmd As New SqlClient.SqlCommand
        Try
            sPro = TableName & "_Load"
            cmd.CommandText = sPro
            cmd.Connection = Me.DBWork
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandType = CommandType.StoredProcedure

            Dim myReader As SqlClient.SqlDataReader

            myReader = cmd.ExecuteReader
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            cmd = Nothing
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Looks the record up by date instead of by ID. The procedure name is fixed rather than built
    ''' from TableName, so a table passed to the constructor has no effect here.
    ''' </summary>
    Public Function LoadBuNgayThang(ByVal dNgayThang As Date) As Boolean
        Dim sPro As String
        Dim cmd As New SqlClient.SqlCommand
        Try
            sPro = "DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Load_ByNgayThang_1"
            cmd.CommandText = sPro
            cmd.Connection = Me.DBWork
            cmd.Parameters.AddWithValue("@mvarNgayThang", dNgayThang)
            cmd.CommandType = CommandType.StoredProcedure

            Dim myReader As SqlClient.SqlDataReader

            myReader = cmd.ExecuteReader
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            cmd = Nothing
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' OleDb counterpart of Load. The IsAccess value is never read; only the overload's signature
    ''' matters.
    ''' </summary>
    Public Overloads Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim sPro As String
        Dim cmd As New OleDbCommand
        Try
            sPro = TableName & "_Load"
            cmd.CommandText = sPro
            cmd.Connection = Me.ACCWork
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandType = CommandType.StoredProcedure

            Dim myReader As OleDbDataReader
            myReader = cmd.ExecuteReader
            If Not GetObject(myReader, True) Then Return False
            myReader = Nothing
            cmd = Nothing
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' ID 0 marks an unsaved object and selects the _Insert procedure; any other ID selects
    ''' _Update. The fields are bound as parameters in a fixed order, and the command runs inside a
    ''' transaction on DBWork.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        ' Use the Stored Procedure to add a new record
        Dim cmd As New SqlClient.SqlCommand

        If (mvarID = 0) Then
            '------------------------------
            cmd.CommandText = TableName & "_Insert" 'insert 
            '--------------------------
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            ' For the insert, @mvarID is an output parameter that the procedure fills with the new
            ' key, so its starting value of 0 is not sent.
            cmd.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            '----------------------------------
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandText = TableName & "_Update" ' Update
            '-------------------------------
        End If

        cmd.Connection = Me.DBWork
        cmd.CommandType = CommandType.StoredProcedure
        '----------------------------------
        cmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        cmd.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)
        cmd.Parameters.AddWithValue("@mvarLoaiChungTu", mvarLoaiChungTu)
        cmd.Parameters.AddWithValue("@mvarRecID", mvarRecID)
        ' mvarTGTN is passed to GetServeDate with the SQL connection just before it is bound. The
        ' stored TGTN is therefore whatever that call leaves in the field.
        GetServeDate(mvarTGTN, Me.DBWork)
        cmd.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        cmd.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        Dim trans As SqlClient.SqlTransaction
        Try
            trans = Me.DBWork.BeginTransaction
            cmd.Transaction = trans
            cmd.ExecuteNonQuery()
            ' The new key is read before Commit. If anything fails, the Rollback leaves ID at 0,
            ' so a second attempt inserts again.
            If mvarID = 0 Then mvarID = cmd.Parameters("@mvarID").Value
            trans.Commit()
            Save = True
        Catch ex As System.Exception
            ' trans is still Nothing if BeginTransaction itself throws, which is why it is checked
            ' before Rollback.
            If trans IsNot Nothing Then trans.Rollback()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        cmd = Nothing
    End Function

    ''' <summary>
    ''' OleDb version, with no transaction. OleDb binds parameters by position, not by name, so the
    ''' order of the AddWithValue calls below must match the parameter order of the _Insert or
    ''' _Update query. An insert sends no ID parameter at all.
    ''' </summary>
    Public Overloads Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        ' Use the Stored Procedure to add a new record
        Dim cmd As New OleDbCommand

        If (mvarID = 0) Then
            '------------------------------
            cmd.CommandText = TableName & "_Insert" 'insert
            '--------------------------
        Else
            '----------------------------------
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandText = TableName & "_Update" 'update
            '-------------------------------
        End If

        cmd.Connection = Me.ACCWork
        cmd.CommandType = CommandType.StoredProcedure
        '----------------------------------
        cmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        cmd.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)
        cmd.Parameters.AddWithValue("@mvarLoaiChungTu", mvarLoaiChungTu)
        cmd.Parameters.AddWithValue("@mvarRecID", mvarRecID)
        GetServeDate(mvarTGTN, Me.DBWork)
        cmd.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        cmd.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        Try
            cmd.ExecuteNonQuery()
            If mvarID = 0 Then
                ' Get the ID if its a new record
                Dim gId As OleDb.OleDbCommand
                gId = New OleDb.OleDbCommand
                gId.Connection = Me.ACCWork
                ' @@IDENTITY returns the last autonumber generated on this connection. That is the
                ' row just inserted, because the query runs right after ExecuteNonQuery on the
                ' same ACCWork.
                gId.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = gId.ExecuteScalar
                    gId = Nothing
                Catch ex As System.Exception
                    gId = Nothing
                    ' If the key cannot be read, ID stays 0 and Save still returns True.
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If

            Save = True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        cmd = Nothing
    End Function

    ''' <summary>
    ''' Each instance takes the next shared sequence number; the first object created gets Count 1.
    ''' </summary>
    Sub New()
        mvarCount += 1
        mvarCountMe = mvarCount
        Me.TableName = "DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo"
    End Sub

    ''' <summary>
    ''' TableName ends up as Table, so every procedure name built from it, such as Table_Load or
    ''' Table_Insert, targets the given table. The default assigned on the line before is
    ''' overwritten.
    ''' </summary>
    Sub New(ByVal Table As String)
        mvarCount += 1
        mvarCountMe = mvarCount
        Me.TableName = "DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo"
        Me.TableName = Table
    End Sub

    ''' <summary>
    ''' MemberwiseClone makes a shallow copy, so the copy shares the same NguoiDung object as the
    ''' original. Setting ID to 0 makes a later Save insert a new row instead of updating the source
    ''' record. With IsSave the copy is saved at once, to SQL Server, or through OleDb when IsAccess
    ''' is True. On error the function returns Nothing.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Cls
        Try
            Dim mObj As New DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Cls
            mObj = CType(Me.MemberwiseClone(), DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Cls)
            mObj.ID = 0

            If IsSave Then
                If Not IsAccess Then
                    mObj.Save()
                Else
                    mObj.Save(True)
                End If

            End If

            Return mObj
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' An ID of 0 means the object was never stored, so True is returned without touching the
    ''' database. If the delete fails, the function returns False and ID keeps its value.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim cmd As New SqlClient.SqlCommand
        If mvarID = 0 Then
            Return True
        End If

        cmd = New SqlClient.SqlCommand
        cmd.CommandText = TableName & "_Delete"
        cmd.Connection = Me.DBWork
        cmd.CommandType = CommandType.StoredProcedure

        '----------------------------------
        cmd.Parameters.AddWithValue("@mvarID", mvarID)

        Try
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Try
        End Try
        cmd = Nothing

    End Function

    ''' <summary>
    ''' Same as Delete but through ACCWork. IsAccess is not read.
    ''' </summary>
    Public Overloads Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDbCommand

        If mvarID = 0 Then
            Return True
        End If

        cmd = New OleDbCommand
        cmd.CommandText = TableName & "_Delete"
        cmd.Connection = Me.ACCWork
        cmd.CommandType = CommandType.StoredProcedure

        '----------------------------------
        cmd.Parameters.AddWithValue("@mvarID", mvarID)

        Try
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
            Exit Try
        End Try
        cmd = Nothing
    End Function

    ''' <summary>
    ''' When Parent is 0 it returns True without a database call. If the delete fails, the message
    ''' is shown and False is returned.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim cmd As New SqlClient.SqlCommand
        ' Runs only when Parent is set, and removes every row whose Parent equals mvarParent,
        ' this one included.
        If mvarParent = 0 Then
            Return True
        End If

        cmd = New SqlClient.SqlCommand
        cmd.CommandText = TableName & "_Delete_ByParent"
        cmd.Connection = Me.DBWork
        cmd.CommandType = CommandType.StoredProcedure

        '----------------------------------
        cmd.Parameters.AddWithValue("@mvarParent", mvarParent)

        Try
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Try
        End Try
        cmd = Nothing

    End Function

    ''' <summary>
    ''' OleDb counterpart of DeleteByParent, with the same early return when Parent is 0.
    ''' </summary>
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDbCommand

        If mvarParent = 0 Then
            Return True
        End If

        cmd = New OleDbCommand
        cmd.CommandText = TableName & "_Delete_ByParent"
        cmd.Connection = Me.ACCWork
        cmd.CommandType = CommandType.StoredProcedure

        '----------------------------------
        cmd.Parameters.AddWithValue("@mvarParent", mvarParent)

        Try
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteByParent = False
            Exit Try
        End Try
        cmd = Nothing
    End Function

End Class
'' END - Class

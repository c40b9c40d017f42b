Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports FentaNor.ZENLETECBaseDataClass
''' <summary>
''' One warehouse record. Every SQL Server method has an overload taking IsAccess that does the same
''' work on Access (ACCWork) instead of SQL Server (DBWork). Procedure names are TableName plus a
''' suffix, such as "MELREMEX_VIEW_DM_KHO_Load".
''' </summary>
Public Class MELREMEX_VIEW_DM_KHO_Cls
    Inherits FentaNor.ZENLETECBaseDataClass
    ''' <summary>
    ''' Shared by all instances. Each constructor increments it and keeps the result in mvarCountMe,
    ''' so Count is the object's creation sequence number: the third object built reports 3.
    ''' </summary>
    Private Shared mvarCount As Integer

    ''' <summary>
    ''' This value is fixed at construction. Copy's MemberwiseClone copies it, so a copy reports the
    ''' same number as its source.
    ''' </summary>
    Private mvarCountMe As Integer
    Public ReadOnly Property Count() As Integer
        Get
            Return mvarCountMe
        End Get
    End Property
    ''' <summary>
    ''' Starts as True for every new object and is carried over unchanged by Copy.
    ''' </summary>
    Private mvarIsSpyAction As Boolean = True
    Public Property IsSpyAction() As Boolean
        Get
            Return mvarIsSpyAction
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSpyAction = Value
        End Set
    End Property

    '------------------------------------
    ' Name: ReportFileName
    ' Date: 03/10/2006
    ' Purpose: Ten file bao cao su dung cho doi tuong quan ly nay
    '------------------------------------
    Private mvarReportFileName As String
    Public Property ReportFileName() As String
        Get
            ' Assigning the property name returns the stored field, which is Nothing until the
            ' setter runs.
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property
    ''' <summary>
    ''' A value of 0 means the record is not stored yet: Save inserts it, and Delete and
    ''' DeleteByParent return True without a database call.
    ''' </summary>
    Private mvarID As Integer
    ''' <summary>
    ''' The string fields start as empty strings, the same value GetObject writes for a NULL column,
    ''' so a new object and a loaded row with NULL columns look alike.
    ''' </summary>
    Private mvarma_kho As String = ""
    Private mvarten_kho As String = ""
    Private mvardia_chi As String = ""
    Private mvardien_thoai As String = ""
    Private mvarfax As String = ""
    Private mvarma_nv As String = ""
    Private mvarDien_giai As String = ""
    ''' <summary>
    ''' Starts as False, which matches GetObject's mapping for a NULL flag.
    ''' </summary>
    Private mvarIn_Lookup As Boolean
    '*******************************
    Private Function GetObject(ByRef myReader As System.Data.OleDb.OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            If myReader.Read Then
                ' IIf evaluates both branches, so GetValue runs even for a NULL column, where it
                ' yields DBNull.Value, and only the chosen branch is kept. With Option Strict Off
                ' the Object result is converted to the field's type at run time, so a NULL key
                ' becomes 0.
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarma_kho = IIf(myReader.IsDBNull(1), "", myReader.GetValue(1))
                mvarten_kho = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvardia_chi = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3))
                mvardien_thoai = IIf(myReader.IsDBNull(4), "", myReader.GetValue(4))
                mvarfax = IIf(myReader.IsDBNull(5), "", myReader.GetValue(5))
                mvarma_nv = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))
                mvarDien_giai = IIf(myReader.IsDBNull(7), "", myReader.GetValue(7))
                ' A NULL flag becomes False; any other value is converted to Boolean at run time,
                ' so a stored bit of 1 gives True.
                mvarIn_Lookup = IIf(myReader.IsDBNull(8), False, myReader.GetValue(8))
            End If
            myReader.Close()
            ' The result is False only when an exception was caught; in that case the message has
            ' already been shown, so callers need not report it again.
            GetObject = True
        Catch ex As Exception
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    '*******************************
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        Try
            If myReader.Read Then
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarma_kho = IIf(myReader.IsDBNull(1), "", myReader.GetValue(1))
                mvarten_kho = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvardia_chi = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3))
                mvardien_thoai = IIf(myReader.IsDBNull(4), "", myReader.GetValue(4))
                mvarfax = IIf(myReader.IsDBNull(5), "", myReader.GetValue(5))
                mvarma_nv = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))
                mvarDien_giai = IIf(myReader.IsDBNull(7), "", myReader.GetValue(7))
                mvarIn_Lookup = IIf(myReader.IsDBNull(8), False, myReader.GetValue(8))
            End If
            myReader.Close()
            GetObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            myReader.Close()
        End Try
    End Function
    '*******************************
    Public Overrides Function Load() As Boolean
        Dim cmdLoad As New SqlCommand
        Dim strCmd As String
        Try
            ' Loads the row whose key is the current ID, so ID must be set first. The connection
            ' is used as given and never opened here.
            strCmd = TableName & "_Load"
            cmdLoad.CommandText = strCmd
            cmdLoad.Connection = Me.DBWork
            cmdLoad.Parameters.AddWithValue("@mvarID", mvarID)
            cmdLoad.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader
            myReader = cmdLoad.ExecuteReader
            ' GetObject shows its own error message, so a False result here only ends Load with
            ' False without a second message.
            If Not GetObject(myReader) Then Exit Function
            myReader = Nothing
            cmdLoad = Nothing
            Load = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '*******************************
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim cmdLoad As New OleDb.OleDbCommand
        Dim strCmd As String
        Try
            strCmd = TableName & "_Load"
            cmdLoad.CommandText = strCmd
            cmdLoad.Connection = Me.ACCWork
            cmdLoad.Parameters.AddWithValue("@mvarID", mvarID)
            cmdLoad.CommandType = CommandType.StoredProcedure
            Dim myReader As System.Data.OleDb.OleDbDataReader
            myReader = cmdLoad.ExecuteReader
            ' Same effect as Exit Function in the SQL Server overload, since Load has not been set
            ' to True yet.
            If Not GetObject(myReader, True) Then Return False
            myReader = Nothing
            cmdLoad = Nothing
            Load = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ' -------------------------------------------------------------
    ' Purpose: Luu một đối tượng vào DB
    ' Date: 02/10/2006
    ' -------------------------------------------------------------
    Public Overrides Function Save() As Boolean
        Dim cmdSave As SqlCommand
        cmdSave = New SqlCommand
        ' An ID of 0 marks a record not yet stored, so it is inserted. @mvarID is then an output
        ' parameter, and the procedure's new key is read back into mvarID. A nonzero ID updates
        ' the existing row.
        If mvarID = 0 Then
            cmdSave.CommandText = Me.TableName & "_Insert"
            ' The 0 value here only lets AddWithValue infer an integer type. With Output direction
            ' the procedure writes the new key into this parameter.
            cmdSave.Parameters.AddWithValue("@mvarID", mvarID)
            cmdSave.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            cmdSave.Parameters.AddWithValue("@mvarID", mvarID)
            cmdSave.CommandText = Me.TableName & "_Update"
        End If
        cmdSave.Connection = Me.DBWork
        cmdSave.CommandType = CommandType.StoredProcedure
        ' SqlClient matches these parameters by name, so their order does not matter here, unlike
        ' in the OleDb overload below.
        cmdSave.Parameters.AddWithValue("@mvarma_kho", mvarma_kho)
        cmdSave.Parameters.AddWithValue("@mvarten_kho", mvarten_kho)
        cmdSave.Parameters.AddWithValue("@mvardia_chi", mvardia_chi)
        cmdSave.Parameters.AddWithValue("@mvardien_thoai", mvardien_thoai)
        cmdSave.Parameters.AddWithValue("@mvarfax", mvarfax)
        cmdSave.Parameters.AddWithValue("@mvarma_nv", mvarma_nv)
        cmdSave.Parameters.AddWithValue("@mvarDien_giai", mvarDien_giai)
        cmdSave.Parameters.AddWithValue("@mvarIn_Lookup", mvarIn_Lookup)
        ' If BeginTransaction itself throws, tran stays Nothing, and the check in the Catch block
        ' skips Rollback.
        Dim tran As SqlTransaction
        Try
            ' The command has to be enlisted in the transaction begun on DBWork before it runs.
            ' The new ID is read before Commit, and on any error the insert or update is rolled
            ' back.
            tran = Me.DBWork.BeginTransaction
            cmdSave.Transaction = tran
            cmdSave.ExecuteNonQuery()
            If mvarID = 0 Then
                ' Value comes back as Object and is converted to Integer at run time. If the
                ' procedure returns 42, ID becomes 42, and the next Save on this object runs
                ' _Update instead of inserting again.
                mvarID = cmdSave.Parameters("@mvarID").Value
            End If
            tran.Commit()
            Save = True
        Catch ex As Exception
            If tran IsNot Nothing Then tran.Rollback()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        cmdSave = Nothing
    End Function
    ''' <summary>
    ''' No transaction is used on Access, so the insert or update takes effect as soon as
    ''' ExecuteNonQuery returns.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim cmdSave As OleDb.OleDbCommand
        cmdSave = New OleDb.OleDbCommand
        ' OleDb passes stored-procedure parameters by position, not by name. They must be added in
        ' the procedure's order: on update ID comes first, and on insert it is left out entirely.
        If mvarID = 0 Then
            cmdSave.CommandText = Me.TableName & "_Insert"
        Else
            cmdSave.Parameters.AddWithValue("@mvarID", mvarID)
            cmdSave.CommandText = Me.TableName & "_Update"
        End If
        cmdSave.Connection = Me.ACCWork
        cmdSave.CommandType = CommandType.StoredProcedure
        cmdSave.Parameters.AddWithValue("@mvarma_kho", mvarma_kho)
        cmdSave.Parameters.AddWithValue("@mvarten_kho", mvarten_kho)
        cmdSave.Parameters.AddWithValue("@mvardia_chi", mvardia_chi)
        cmdSave.Parameters.AddWithValue("@mvardien_thoai", mvardien_thoai)
        cmdSave.Parameters.AddWithValue("@mvarfax", mvarfax)
        cmdSave.Parameters.AddWithValue("@mvarma_nv", mvarma_nv)
        cmdSave.Parameters.AddWithValue("@mvarDien_giai", mvarDien_giai)
        cmdSave.Parameters.AddWithValue("@mvarIn_Lookup", mvarIn_Lookup)

        Try
            cmdSave.ExecuteNonQuery()
            ' If reading the new key fails, the message is shown but the result is unchanged: Save
            ' still returns True and ID stays 0, so the next Save inserts another row.
            If mvarID = 0 Then
                Dim myCMD As New System.Data.OleDb.OleDbCommand
                myCMD.Connection = Me.ACCWork
                ' @@IDENTITY returns the last identity generated on this connection, so it must
                ' run on ACCWork right after the insert with no other insert in between.
                myCMD.CommandText = "SELECT @@IDENTITY "
                Try
                    ' ExecuteScalar returns Object, which is converted to Integer at run time
                    ' under Option Strict Off.
                    mvarID = myCMD.ExecuteScalar
                    myCMD = Nothing
                Catch ex As Exception
                    myCMD = Nothing
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        cmdSave = Nothing
    End Function


    ''' <summary>
    ''' The value set here decides which row Load reads and Delete removes, and whether Save inserts
    ''' or updates. Setting it to 0 makes the next Save insert a new row.
    ''' </summary>
    Public Property ID() As Integer
        Get
            Return mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property
    ''' <summary>
    ''' This code is also the key DeleteByParent sends to the database.
    ''' </summary>
    Public Property ma_kho() As String
        Get
            Return mvarma_kho
        End Get
        Set(ByVal Value As String)
            mvarma_kho = Value
        End Set
    End Property
    Public Property ten_kho() As String
        Get
            Return mvarten_kho
        End Get
        Set(ByVal Value As String)
            mvarten_kho = Value
        End Set
    End Property
    Public Property dia_chi() As String
        Get
            Return mvardia_chi
        End Get
        Set(ByVal Value As String)
            mvardia_chi = Value
        End Set
    End Property
    Public Property dien_thoai() As String
        Get
            Return mvardien_thoai
        End Get
        Set(ByVal Value As String)
            mvardien_thoai = Value
        End Set
    End Property
    Public Property fax() As String
        Get
            Return mvarfax
        End Get
        Set(ByVal Value As String)
            mvarfax = Value
        End Set
    End Property
    Public Property ma_nv() As String
        Get
            Return mvarma_nv
        End Get
        Set(ByVal Value As String)
            mvarma_nv = Value
        End Set
    End Property
    Public Property Dien_giai() As String
        Get
            Return mvarDien_giai
        End Get
        Set(ByVal Value As String)
            mvarDien_giai = Value
        End Set
    End Property
    Public Property In_Lookup() As Boolean
        Get
            Return mvarIn_Lookup
        End Get
        Set(ByVal Value As Boolean)
            mvarIn_Lookup = Value
        End Set
    End Property
    ''' <summary>
    ''' Each constructor advances the shared counter before setting TableName, so Count is assigned
    ''' even when a table name is supplied afterwards.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount
        TableName = "MELREMEX_VIEW_DM_KHO"
    End Sub
    Public Sub New(ByVal Table As String)
        MyBase.New()
        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount
        Me.TableName = "MELREMEX_VIEW_DM_KHO"
        ' The table passed in replaces the default, so every procedure name follows it: "X" leads
        ' to "X_Load", "X_Insert" and so on.
        Me.TableName = Table
    End Sub
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As MELREMEX_VIEW_DM_KHO_Cls
        Try
            ' The clone replaces the object built here, but that object's constructor still
            ' advances the shared counter. With 3 objects existing, copying object 3 gives a copy
            ' whose Count is 3, and the next new object reports 5.
            Copy = New MELREMEX_VIEW_DM_KHO_Cls
            Copy = CType(Me.MemberwiseClone(), MELREMEX_VIEW_DM_KHO_Cls)
            ' With ID 0 the copy is inserted as a new row when IsSave is True. Save's result is
            ' not checked, so the copy is returned even if saving failed, with the error message
            ' already shown.
            Copy.ID = 0
            If IsSave Then
                If Not IsAccess Then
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
    ''' The result stays False unless ExecuteNonQuery succeeds.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim cmdDelete As SqlCommand
        cmdDelete = New SqlCommand
        ' A record with ID 0 was never stored, so the delete counts as done without a database
        ' call.
        If mvarID = 0 Then
            Delete = True
            Exit Function
        End If
        cmdDelete = New SqlCommand
        cmdDelete.CommandText = TableName & "_Delete"
        cmdDelete.Connection = Me.DBWork
        cmdDelete.CommandType = CommandType.StoredProcedure
        cmdDelete.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            cmdDelete.ExecuteNonQuery()
            Delete = True
        Catch ex As Exception
            ' On failure the message is shown and the result stays False.
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        cmdDelete = Nothing
    End Function
    ''' <summary>
    ''' Same as the SQL Server Delete, but run on ACCWork, and the result is set to False explicitly
    ''' on failure.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim cmdDelete As OleDb.OleDbCommand = New OleDb.OleDbCommand
        If mvarID = 0 Then
            Delete = True
            Exit Function
        End If
        cmdDelete = New OleDb.OleDbCommand
        cmdDelete.CommandText = TableName & "_Delete"
        cmdDelete.Connection = Me.ACCWork
        cmdDelete.CommandType = CommandType.StoredProcedure
        cmdDelete.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            cmdDelete.ExecuteNonQuery()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
        End Try
        cmdDelete = Nothing
    End Function
    ' ------------------------------------------------------
    ' Purpose: Xóa các đối tượng theo ma_kho khỏi DB
    ' Date: 26/03/2006
    ' ------------------------------------------------------
    Public Function DeleteByParent() As Boolean
        Dim cmdDelete As SqlCommand
        cmdDelete = New SqlCommand
        If mvarID = 0 Then
            DeleteByParent = True
            Exit Function
        End If
        cmdDelete = New SqlCommand
        cmdDelete.CommandText = Me.TableName & "_Delete_ByParent"
        cmdDelete.Connection = Me.DBWork
        cmdDelete.CommandType = CommandType.StoredProcedure
        cmdDelete.Parameters.AddWithValue("@mvarma_kho", mvarma_kho)
        Try
            cmdDelete.ExecuteNonQuery()
            DeleteByParent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        cmdDelete = Nothing
    End Function
    ' ------------------------------------------------------
    ' Purpose: Xóa các đối tượng theo ma_kho khỏi DB
    ' Date: 26/03/2006
    ' ------------------------------------------------------
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim cmdDelete As OleDb.OleDbCommand = New OleDb.OleDbCommand
        If mvarID = 0 Then
            DeleteByParent = True
            Exit Function
        End If
        cmdDelete = New OleDb.OleDbCommand
        cmdDelete.CommandText = Me.TableName & "_Delete_ByParent"
        cmdDelete.Connection = Me.ACCWork
        cmdDelete.CommandType = CommandType.StoredProcedure
        cmdDelete.Parameters.AddWithValue("@mvarma_kho", mvarma_kho)

        Try
            cmdDelete.ExecuteNonQuery()
            DeleteByParent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteByParent = False
        End Try
        cmdDelete = Nothing
    End Function

End Class

' Holds one color-type catalogue row in memory and moves it to and from a database through stored
' procedures whose names start with TableName. Each operation comes twice: a parameterless form
' that runs on the SQL Server connection DBWork, and a form taking a Boolean that runs on the
' OleDb connection ACCWork. Load and LoadByMa run a procedure and pass its reader to the matching
' GetObject. GetObject copies the first row's fifteen columns into the fields, closes the reader,
' then loads the two linked user objects through the same connection. Save inserts when ID is 0
' and updates otherwise, Delete and DeleteByParent remove rows, and Copy clones the object so it
' can be saved as a new row.
Option Strict Off
Option Explicit On
Imports FentaNor
Imports BNH_SECURYTY05
Imports System.data.SqlClient
Imports BLKVT60
Imports System.data.SqlClient.SqlDbType

Public Class BFOColorType
    Inherits ZENLETECBaseDataClass
    ''' <summary>
    ''' Shared by every instance; each constructor adds 1 to it, so it counts the objects created so
    ''' far.
    ''' </summary>
    Private Shared mvarCount As Int32
    ''' <summary>
    ''' Number this instance took from the shared counter when it was built; for example, the third
    ''' object created reads Count 3.
    ''' </summary>
    Private mvarCountMe As Int32
    Private mvarIsSpyAction As Boolean = True
    Public ReadOnly Property Count() As Int32
        Get
            Count = mvarCountMe
        End Get
    End Property
    Public Property IsSpyAction() As Boolean
        Get
            IsSpyAction = mvarIsSpyAction
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSpyAction = Value
        End Set
    End Property


    Private mvarReportFileName As String
    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal vData As String)
            mvarReportFileName = vData
        End Set
    End Property


    ''' <summary>
    ''' Builds a color by feeding Parent as alpha, FlagType as red, Status as green and CapDo as
    ''' blue to Color.FromArgb, which throws when any of them falls outside 0 to 255. For example,
    ''' Parent 255, FlagType 10, Status 0 and CapDo 200 give an opaque color with red 10 and blue
    ''' 200.
    ''' </summary>
    Public Function ConvertToColor() As System.Drawing.Color
        ConvertToColor = System.Drawing.Color.FromArgb(mvarParent, mvarFlagType, mvarStatus, mvarCapDo)
    End Function

    'local copy
    Private mvarID As Int32
    Public Property ID() As Int32
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Int32)
            mvarID = Value
        End Set
    End Property

    'local copy
    Private mvarParent As Int32
    Public Property Parent() As Int32
        Get
            Parent = mvarParent
        End Get
        Set(ByVal Value As Int32)
            mvarParent = Value
        End Set
    End Property
    'local copy
    Private mvarMa As String = ""
    Public Property Ma() As String
        Get
            Ma = mvarMa
        End Get
        Set(ByVal Value As String)
            mvarMa = Value
        End Set
    End Property

    'local copy
    Private mvarNhom As Int32
    Public Property Nhom() As Int32
        Get
            Nhom = mvarNhom
        End Get
        Set(ByVal Value As Int32)
            mvarNhom = Value
        End Set
    End Property
    'local copy
    Private mvarCode As String = ""
    Public Property Code() As String
        Get
            Code = mvarCode
        End Get
        Set(ByVal Value As String)
            mvarCode = Value
        End Set
    End Property


    Private mvarColor As Long
    Public Property Color() As Long
        Get
            Color = mvarColor
        End Get
        Set(ByVal Value As Long)
            mvarColor = Value
        End Set
    End Property


    'local copy
    Private mvarColorName As String = ""
    Public Property ColorName() As String
        Get
            ColorName = mvarColorName
        End Get
        Set(ByVal Value As String)
            mvarColorName = Value
        End Set
    End Property
    'local copy
    Private mvarColorConstant As Long
    Public Property ColorConstant() As Long
        Get
            ColorConstant = mvarColorConstant
        End Get
        Set(ByVal Value As Long)
            mvarColorConstant = Value
        End Set
    End Property

    'local copy
    Private mvarStatus As Int32
    ''' <summary>
    ''' Status itself is stored as Int32 rather than this enum, so 0 matches Active and 1 matches
    ''' Deactive. A null status column is read as 0, which is Active.
    ''' </summary>
    Public Enum TypeStatus
        Active = 0
        Deactive = 1
    End Enum
    Public Property Status() As Int32
        Get
            Return mvarStatus
        End Get
        Set(ByVal Value As Int32)
            mvarStatus = Value
        End Set
    End Property
    'local copy
    Private mvarFlagType As Int32
    Public Property FlagType() As Int32
        Get
            Return mvarFlagType
        End Get
        Set(ByVal Value As Int32)
            mvarFlagType = Value
        End Set
    End Property
    'local copy
    Private mvarNguoiDung As BSNguoiDung = New BSNguoiDung
    ''' <summary>
    ''' Only the user's ID lives in this row. GetObject fills in the rest by calling the user
    ''' object's own Load, and Save writes back just its ID.
    ''' </summary>
    Public Property NguoiDung() As BSNguoiDung
        Get
            NguoiDung = mvarNguoiDung
        End Get
        Set(ByVal Value As BSNguoiDung)
            mvarNguoiDung = Value
        End Set
    End Property
    'local copy
    Private mvarCapDo As Int32
    Public Property CapDo() As Int32
        Get
            CapDo = mvarCapDo
        End Get
        Set(ByVal Value As Int32)
            mvarCapDo = Value
        End Set
    End Property
    'local copy
    Private mvarTGTN As Date = #1/1/1900#
    ''' <summary>
    ''' Defaults to 1/1/1900, the same value GetObject stores for a null column, so an unsaved
    ''' object and a null date read alike.
    ''' </summary>
    Public Property TGTN() As Date
        Get
            TGTN = mvarTGTN
        End Get
        Set(ByVal Value As Date)
            mvarTGTN = Value
        End Set
    End Property
    'local copy
    Private mvarNguoiDung2 As BSNguoiDung = New BSNguoiDung
    Public Property NguoiDung2() As BSNguoiDung
        Get
            NguoiDung2 = mvarNguoiDung2
        End Get
        Set(ByVal Value As BSNguoiDung)
            mvarNguoiDung2 = Value
        End Set
    End Property
    'local copy
    Private mvarTGTN2 As Date = #1/1/1900#
    Public Property TGTN2() As Date
        Get
            TGTN2 = mvarTGTN2
        End Get
        Set(ByVal Value As Date)
            mvarTGTN2 = Value
        End Set
    End Property

    ''' <summary>
    ''' OleDb form of the row reader used by the Load and LoadByMa overloads that take a Boolean.
    ''' The IsAccess argument is not read.
    ''' </summary>
    Private Function GetObject(ByRef myReader As System.Data.OleDb.OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            ' Reads at most one row. When the procedure returns none, every field keeps its
            ' previous value and the method still returns True.
            If myReader.Read Then
                ' IIf returns Object, which Option Strict Off converts to the field's type at run
                ' time. A null column becomes 0, an empty string or 1/1/1900, depending on the
                ' field. A value that cannot convert throws into the Catch below.
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarMa = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarNhom = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarCode = IIf(myReader.IsDBNull(4), "", myReader.GetValue(4))
                mvarColor = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarColorName = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))
                mvarColorConstant = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarStatus = IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8))
                mvarFlagType = IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9))
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10))
                mvarCapDo = IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11))
                mvarTGTN = IIf(myReader.IsDBNull(12), #1/1/1900#, myReader.GetValue(12))
                mvarNguoiDung2.ID = IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13))
                mvarTGTN2 = IIf(myReader.IsDBNull(14), #1/1/1900#, myReader.GetValue(14))
            End If
            ' The reader is closed before the nested user loads because those loads reuse ACCWork.
            myReader.Close()
            mvarNguoiDung.ACCWork = Me.ACCWork
            mvarNguoiDung.DataIOMethod = DataIOMethod
            ' Load(True) selects the user's OleDb overload, so it reads through the ACCWork
            ' connection it was just handed, like this object.
            Me.mvarNguoiDung.Load(True)
            mvarNguoiDung2.ACCWork = Me.ACCWork
            mvarNguoiDung2.DataIOMethod = DataIOMethod
            Me.mvarNguoiDung2.Load(True)
            Return True
        Catch ex As Exception
            ' Shows the error and falls out with the default False, which the calling Load passes
            ' on as its own result.
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same column mapping as the OleDb form. Here the user objects get DBWork and load through
    ''' their SQL Server path.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        Try
            If myReader.Read Then
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarMa = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarNhom = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarCode = IIf(myReader.IsDBNull(4), "", myReader.GetValue(4))
                mvarColor = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarColorName = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))
                mvarColorConstant = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarStatus = IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8))
                mvarFlagType = IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9))
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10))
                mvarCapDo = IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11))
                mvarTGTN = IIf(myReader.IsDBNull(12), #1/1/1900#, myReader.GetValue(12))
                mvarNguoiDung2.ID = IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13))
                mvarTGTN2 = IIf(myReader.IsDBNull(14), #1/1/1900#, myReader.GetValue(14))
            End If
            ' Closing first frees the connection for the nested Load calls, since a SqlConnection
            ' carries one open reader at a time unless multiple active result sets are enabled.
            myReader.Close()
            mvarNguoiDung.DBWork = Me.DBWork
            mvarNguoiDung.DataIOMethod = DataIOMethod
            Me.mvarNguoiDung.Load()
            mvarNguoiDung2.DBWork = Me.DBWork
            mvarNguoiDung2.DataIOMethod = DataIOMethod
            Me.mvarNguoiDung2.Load()
            Return True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Fetches the row keyed by ID through the procedure TableName_Load, which with the default
    ''' table is DMUC_CHColorType_Load. ID must be set first. On any error it shows a message and
    ''' returns False.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        Dim cmd As New SqlCommand
        Try
            Dim sSQL As String
            sSQL = Me.TableName & "_Load"
            cmd.CommandText = sSQL
            cmd.Connection = Me.DBWork
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader = cmd.ExecuteReader()
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            cmd = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Passing IsAccess selects this path, which uses the same procedure name and key through
    ''' ACCWork and the OleDb reader; its value is not read.
    ''' </summary>
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New System.Data.OleDb.OleDbCommand
        Try
            Dim sSQL As String
            sSQL = Me.TableName & "_Load"
            cmd.CommandText = sSQL
            cmd.Connection = Me.ACCWork
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandType = CommandType.StoredProcedure
            Dim myReader As System.Data.OleDb.OleDbDataReader = cmd.ExecuteReader()
            If Not GetObject(myReader, True) Then Return False
            myReader = Nothing
            cmd = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Looks the row up by Ma instead of ID, so Ma must be set beforehand. ID and every other field
    ''' are then overwritten from the row that comes back.
    ''' </summary>
    Public Function LoadByMa() As Boolean
        Dim cmd As New SqlCommand
        Try
            Dim sSQL As String
            sSQL = Me.TableName & "_Load_ByMa"
            cmd.CommandText = sSQL
            cmd.Connection = Me.DBWork
            cmd.Parameters.AddWithValue("@mvarMa", mvarMa)
            cmd.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader = cmd.ExecuteReader()
            If Not Me.GetObject(myReader) Then Return False
            cmd = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' OleDb form of LoadByMa running TableName_Load_ByMa on ACCWork.
    ''' </summary>
    Public Function LoadByMa(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New System.Data.OleDb.OleDbCommand
        Try
            Dim sSQL As String
            sSQL = Me.TableName & "_Load_ByMa"
            cmd.CommandText = sSQL
            cmd.Connection = Me.ACCWork
            cmd.Parameters.AddWithValue("@mvar", mvarMa)
            cmd.CommandType = CommandType.StoredProcedure
            Dim myReader As System.Data.OleDb.OleDbDataReader = cmd.ExecuteReader()
            If Not Me.GetObject(myReader, True) Then Return False
            cmd = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overrides Function Save() As Boolean
        Dim cmd As New SqlCommand
        If mvarID = 0 Then
            cmd.CommandText = Me.TableName & "_Insert"
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandText = Me.TableName & "_Update"
        End If

        cmd.Connection = Me.DBWork
        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        cmd.Parameters.AddWithValue("@mvarMa", mvarMa)
        cmd.Parameters.AddWithValue("@mvarNhom", mvarNhom)
        cmd.Parameters.AddWithValue("@mvarCode", mvarCode)
        cmd.Parameters.AddWithValue("@mvarColor", mvarColor)
        cmd.Parameters.AddWithValue("@mvarColorName", mvarColorName)
        cmd.Parameters.AddWithValue("@mvarColorConstant", mvarColorConstant)
        cmd.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        cmd.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        cmd.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        cmd.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        ' This call sits before @mvarTGTN is added, so the parameter carries whatever the field
        ' holds once it returns.
        BSHotelSercurity.BSHSubFunctions.GetServeDate(Me.mvarTGTN, Me.DBWork)
        cmd.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        cmd.Parameters.AddWithValue("@mvarTGTN2", mvarTGTN2)
        cmd.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung2.ID)
        ' Tran starts as Nothing so the Catch can tell whether BeginTransaction got far enough to
        ' need a rollback.
        Dim Tran As SqlTransaction = Nothing
        Try
            Tran = DBWork.BeginTransaction
            cmd.Transaction = Tran
            cmd.ExecuteNonQuery()
            ' Only the insert path declared @mvarID as output, so the key is read back only then
            ' and before the commit. For example, a new object goes in with ID 0 and leaves with
            ' the key the procedure set.
            If mvarID = 0 Then
                mvarID = cmd.Parameters("@mvarID").Value
            End If
            Tran.Commit()
            Save = True
        Catch ex As Exception
            If Tran IsNot Nothing Then Tran.Rollback()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        cmd = Nothing
    End Function
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New System.Data.OleDb.OleDbCommand
        If mvarID = 0 Then
            cmd.CommandText = Me.TableName & "_Insert"
        Else
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandText = Me.TableName & "_Update"
        End If

        cmd.Connection = Me.ACCWork
        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        cmd.Parameters.AddWithValue("@mvarMa", mvarMa)
        cmd.Parameters.AddWithValue("@mvarNhom", mvarNhom)
        cmd.Parameters.AddWithValue("@mvarCode", mvarCode)
        cmd.Parameters.AddWithValue("@mvarColor", mvarColor)
        cmd.Parameters.AddWithValue("@mvarColorName", mvarColorName)
        cmd.Parameters.AddWithValue("@mvarColorConstant", mvarColorConstant)
        cmd.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        cmd.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        cmd.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        cmd.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        BSHotelSercurity.BSHSubFunctions.GetServeDate(Me.mvarTGTN, Me.DBWork)
        cmd.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        cmd.Parameters.AddWithValue("@mvarTGTN2", mvarTGTN2)
        cmd.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung2.ID)
        Try
            cmd.ExecuteNonQuery()
            If mvarID = 0 Then
                Dim cmd2 As New System.Data.OleDb.OleDbCommand
                cmd2.Connection = ACCWork
                ' @@IDENTITY on the same ACCWork connection returns the last key generated there,
                ' which is the row just inserted as long as no other insert runs on that
                ' connection in between.
                cmd2.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = cmd2.ExecuteScalar
                    cmd2 = Nothing
                Catch ex As Exception
                    cmd2 = Nothing
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        cmd = Nothing
    End Function

    ''' <summary>
    ''' Takes the next number from the shared counter and points the object at the default table.
    ''' </summary>
    Public Sub New()

        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount

        Me.TableName = "DMUC_CHColorType"
    End Sub
    ''' <summary>
    ''' The default table name is set and then replaced, so the passed Table is always the one used.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount

        Me.TableName = "DMUC_CHColorType"
        Me.TableName = Table
    End Sub
    ''' <summary>
    ''' Returns a shallow clone whose ID is reset to 0, so Save treats it as a new row. When IsSave
    ''' is true the clone is saved at once, through the OleDb path if IsAccess is true. On an error
    ''' the message is shown and whatever Copy holds at that point is returned.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional IsSave As Boolean = False) As BFOColorType
        Try
            Copy = New BFOColorType

            ' MemberwiseClone copies fields one by one, so the clone and the original share the
            ' same NguoiDung and NguoiDung2 objects.
            Copy = CType(Me.MemberwiseClone(), BFOColorType)
            ' The New call above already advanced the shared counter, so the clone takes that
            ' fresh number rather than the original's.
            Copy.mvarCountMe = mvarCount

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
    ''' An object with ID 0 has no row yet, so it reports success without touching the database.
    ''' Otherwise it runs TableName_Delete with the key, and on an error it shows the message and
    ''' returns the default False.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim cmd As New SqlCommand
        If mvarID = 0 Then Return True
        cmd = New SqlCommand
        cmd.CommandText = Me.TableName & "_Delete"
        cmd.Connection = Me.DBWork
        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.AddWithValue("@mvarID", mvarID)

        Try
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Try
        End Try
        cmd = Nothing


    End Function
    ''' <summary>
    ''' OleDb form of Delete, running the same procedure through ACCWork.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New System.Data.OleDb.OleDbCommand
        If mvarID = 0 Then Return True
        cmd = New System.Data.OleDb.OleDbCommand
        cmd.CommandText = Me.TableName & "_Delete"
        cmd.Connection = Me.ACCWork
        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.AddWithValue("@mvarID", mvarID)

        Try
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
            Exit Try
        End Try
        cmd = Nothing
    End Function
    ''' <summary>
    ''' Removes rows through TableName_Delete_ByParent, keyed by Parent rather than ID. It still
    ''' returns True without any call while ID is 0.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim cmd As New SqlCommand
        If mvarID = 0 Then Return True
        cmd = New SqlCommand
        cmd.CommandText = Me.TableName & "_Delete_ByParent"
        cmd.Connection = Me.DBWork
        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.AddWithValue("@mvarParent", mvarParent)

        Try
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Try
        End Try
        cmd = Nothing


    End Function
    ''' <summary>
    ''' OleDb form of DeleteByParent through ACCWork, with the same ID-of-0 shortcut and the same
    ''' Parent key.
    ''' </summary>
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New System.Data.OleDb.OleDbCommand
        If mvarID = 0 Then Return True
        cmd = New System.Data.OleDb.OleDbCommand
        cmd.CommandText = Me.TableName & "_Delete_ByParent"
        cmd.Connection = Me.ACCWork
        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.AddWithValue("@mvarParent", mvarParent)

        Try
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteByParent = False
            Exit Try
        End Try
        cmd = Nothing


    End Function
End Class

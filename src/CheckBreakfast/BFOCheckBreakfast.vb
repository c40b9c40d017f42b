' Maps one record of the table named by TableName (default DATA_FOCheckBreakfast) to fields, and
' moves it to and from either SQL Server through DBWork or an OleDb source through ACCWork. Each
' data operation has a method for each connection. Each load, save and delete runs a stored
' procedure named TableName plus a suffix such as _Load, _Insert, _Update or _Delete. The load
' methods hand the reader to GetObject, which fills the fields and then loads the two BSNguoiDung
' objects. Save chooses insert or update by whether ID is 0 and captures the new key. Errors are
' caught and shown in a message box rather than thrown, so callers see failure through the Boolean
' result.
Option Strict Off
Option Explicit On

Imports FentaNor
Imports BNH_SECURYTY05
Imports BSHotelSercurity
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class BFOCheckBreakfast
    Inherits ZENLETECBaseDataClass
    ''' <summary>
    ''' Shared across all instances: counts how many objects have been constructed in the process,
    ''' including the one built inside Copy.
    ''' </summary>
    Private Shared mvarCount As Integer
    ''' <summary>
    ''' Snapshot of the shared counter taken at construction, exposed through the read-only Count
    ''' property.
    ''' </summary>
    Private mvarCountMe As Integer
    Private mvarIsSpyAction As Boolean
    Private mvarID As Integer
    Private mvarParent As Integer
    Private mvarSo As String
    Private mvarNgayThang As Date
    Private mvarInHouse As Integer
    Private mvarGhiChu As String
    Private mvarFlagType As Integer
    ''' <summary>
    ''' Both user objects are created in each constructor, so GetObject and Save can set and read
    ''' their ID without a null check. GetObject fills only the ID from the row and then calls the
    ''' user's own Load to fill the rest.
    ''' </summary>
    Private mvarNguoiDung As BSNguoiDung
    Private mvarTGTN As Date
    Private mvarCapDo As Integer
    Private mvarNguoiDung2 As BSNguoiDung
    Private mvarTGTN2 As Date

    Public ReadOnly Property Count() As Integer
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

    Public Property ID() As Integer
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property

    Public Property Parent() As Integer
        Get
            Parent = mvarParent
        End Get
        Set(ByVal Value As Integer)
            mvarParent = Value
        End Set
    End Property

    Public Property So() As String
        Get
            So = mvarSo
        End Get
        Set(ByVal Value As String)
            mvarSo = Value
        End Set
    End Property

    Public Property NgayThang() As Date
        Get
            NgayThang = mvarNgayThang
        End Get
        Set(ByVal Value As Date)
            mvarNgayThang = Value
        End Set
    End Property

    Public Property InHouse() As Integer
        Get
            InHouse = mvarInHouse
        End Get
        Set(ByVal Value As Integer)
            mvarInHouse = Value
        End Set
    End Property

    Public Property GhiChu() As String
        Get
            GhiChu = mvarGhiChu
        End Get
        Set(ByVal Value As String)
            mvarGhiChu = Value
        End Set
    End Property

    Public Property FlagType() As Integer
        Get
            FlagType = mvarFlagType
        End Get
        Set(ByVal Value As Integer)
            mvarFlagType = Value
        End Set
    End Property

    Public Property NguoiDung() As BSNguoiDung
        Get
            NguoiDung = mvarNguoiDung
        End Get
        Set(ByVal Value As BSNguoiDung)
            mvarNguoiDung = Value
        End Set
    End Property

    Public Property TGTN() As Date
        Get
            TGTN = mvarTGTN
        End Get
        Set(ByVal Value As Date)
            mvarTGTN = Value
        End Set
    End Property

    Public Property CapDo() As Integer
        Get
            CapDo = mvarCapDo
        End Get
        Set(ByVal Value As Integer)
            mvarCapDo = Value
        End Set
    End Property

    Public Property NguoiDung2() As BSNguoiDung
        Get
            NguoiDung2 = mvarNguoiDung2
        End Get
        Set(ByVal Value As BSNguoiDung)
            mvarNguoiDung2 = Value
        End Set
    End Property

    Public Property TGTN2() As Date
        Get
            TGTN2 = mvarTGTN2
        End Get
        Set(ByVal Value As Date)
            mvarTGTN2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Columns are read by ordinal 0 to 11, so the _Load procedures must return them in this order.
    ''' A null number, string or date becomes 0, "" or 1/1/1900. If there is no row, the fields keep
    ''' their previous values, but both users are still loaded.
    ''' </summary>
    Private Function GetObject(ByRef myReader As OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            ' Only the first row is read. Any further rows the procedure returns are dropped when
            ' the reader is closed.
            If myReader.Read() Then
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarSo = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarNgayThang = IIf(myReader.IsDBNull(3), "#1/1/1900#", myReader.GetValue(3))
                mvarInHouse = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarGhiChu = IIf(myReader.IsDBNull(5), "", myReader.GetValue(5))
                mvarFlagType = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                ' Only the user's ID comes from this row; the user's other data is filled by its
                ' Load call below.
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarTGTN = IIf(myReader.IsDBNull(8), "#1/1/1900#", myReader.GetValue(8))
                mvarCapDo = IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9))
                mvarNguoiDung2.ID = IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10))
                mvarTGTN2 = IIf(myReader.IsDBNull(11), "#1/1/1900#", myReader.GetValue(11))
            End If
            ' The reader is closed before the users load, because they are given the same ACCWork
            ' connection.
            myReader.Close()
            mvarNguoiDung.ACCWork = ACCWork
            mvarNguoiDung.DataIOMethod = DataIOMethod
            ' Load(True) selects the users' OleDb path, matching the connection just assigned. The
            ' users also inherit this object's DataIOMethod.
            mvarNguoiDung.Load(True)
            mvarNguoiDung2.ACCWork = ACCWork
            mvarNguoiDung2.DataIOMethod = DataIOMethod
            mvarNguoiDung2.Load(True)
            GetObject = True
        Catch ex As Exception
            ' An error raised after the reader was already closed, such as one from a user Load,
            ' skips the close and only shows the message. The function then returns False, the
            ' Boolean default.
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' SQL Server counterpart of the OleDb GetObject, with the same column layout. It uses DBWork
    ''' and the users' parameterless Load.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        Try
            If myReader.Read() Then
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarSo = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarNgayThang = IIf(myReader.IsDBNull(3), "#1/1/1900#", myReader.GetValue(3))
                mvarInHouse = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarGhiChu = IIf(myReader.IsDBNull(5), "", myReader.GetValue(5))
                mvarFlagType = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarTGTN = IIf(myReader.IsDBNull(8), "#1/1/1900#", myReader.GetValue(8))
                mvarCapDo = IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9))
                mvarNguoiDung2.ID = IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10))
                mvarTGTN2 = IIf(myReader.IsDBNull(11), "#1/1/1900#", myReader.GetValue(11))
            End If
            ' Closing first frees DBWork for the users' Load calls. A SqlConnection holds only one
            ' open data reader at a time unless multiple active result sets are enabled.
            myReader.Close()
            mvarNguoiDung.DBWork = DBWork
            mvarNguoiDung.DataIOMethod = DataIOMethod
            mvarNguoiDung.Load()
            mvarNguoiDung2.DBWork = DBWork
            mvarNguoiDung2.DataIOMethod = DataIOMethod
            mvarNguoiDung2.Load()
            GetObject = True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Load returns True once the command has run and GetObject has succeeded. Errors raised while
    ''' reading rows are shown inside GetObject.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        ' ID must be set before calling, because it is the only key sent: @mvarID goes to
        ' TableName_Load, e.g. DATA_FOCheckBreakfast_Load with the default table.
        Dim aCm As New SqlCommand

        Try
            Dim myReader As SqlDataReader
            Dim SQLstring As String = TableName & "_Load"
            aCm.CommandText = SQLstring
            aCm.Connection = DBWork
            aCm.Parameters.AddWithValue("@mvarID", mvarID)
            aCm.CommandType = CommandType.StoredProcedure
            ' ExecuteReader needs DBWork to be open. If it throws, GetObject never runs and Load
            ' returns False, the Boolean default.
            myReader = aCm.ExecuteReader()
            Load = GetObject(myReader)
            myReader = Nothing
            aCm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Runs the same procedure name through ACCWork. OleDb binds stored procedure parameters by
    ''' position, so the single ID parameter is matched by order rather than by its name.
    ''' </summary>
    Public Overloads Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim aCm As New OleDbCommand

        Try
            Dim SQLstring As String = TableName & "_Load"
            aCm.CommandText = SQLstring
            aCm.Connection = ACCWork
            aCm.Parameters.AddWithValue("@mvarID", mvarID)
            aCm.CommandType = CommandType.StoredProcedure
            Dim myReader As OleDbDataReader
            myReader = aCm.ExecuteReader()
            Load = GetObject(myReader, True)
            myReader = Nothing
            aCm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Looks the record up by So instead of ID, through TableName_Load_BySo, so So must be set
    ''' first. If no row matches, the fields keep their current values and the users are still
    ''' reloaded.
    ''' </summary>
    Public Function LoadBySo() As Boolean
        Dim aCm As New SqlCommand

        Try
            Dim myReader As SqlDataReader
            Dim SQLstring As String = TableName & "_Load_BySo"
            aCm.CommandText = SQLstring
            aCm.Connection = DBWork
            aCm.Parameters.AddWithValue("@mvarSo", mvarSo)
            aCm.CommandType = CommandType.StoredProcedure
            myReader = aCm.ExecuteReader()
            LoadBySo = GetObject(myReader)
            aCm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' OleDb counterpart of LoadBySo: it runs the same _Load_BySo procedure with So through
    ''' ACCWork.
    ''' </summary>
    Public Function LoadByMa(ByRef IsAccess As Boolean) As Boolean
        Dim aCm As New OleDbCommand

        Try
            Dim myReader As OleDbDataReader
            Dim SQLstring As String = TableName & "_Load_BySo"
            aCm.CommandText = SQLstring
            aCm.Connection = ACCWork
            aCm.Parameters.AddWithValue("@mvarSo", mvarSo)
            aCm.CommandType = CommandType.StoredProcedure
            myReader = aCm.ExecuteReader()
            LoadByMa = GetObject(myReader, True)
            aCm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overrides Function Save() As Boolean
        Dim aCm As New SqlCommand

        ' ID 0 marks an object that was never saved. It takes the insert path, where @mvarID is an
        ' output parameter the procedure fills with the new key; any other ID updates that row.
        If mvarID = 0 Then
            aCm.CommandText = TableName & "_Insert"
            aCm.Parameters.AddWithValue("@mvarID", mvarID)
            aCm.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            Save = True
            aCm.Parameters.AddWithValue("@mvarID", mvarID)
            aCm.CommandText = TableName & "_Update"
        End If
        aCm.Connection = DBWork
        aCm.CommandType = CommandType.StoredProcedure
        ' After the optional @mvarID, parameters are added in a fixed order. The OleDb Save
        ' repeats the same order, which matters there because OleDb matches parameters by
        ' position.
        aCm.Parameters.AddWithValue("@mvarParent", mvarParent)
        aCm.Parameters.AddWithValue("@mvarSo", mvarSo)
        aCm.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)
        aCm.Parameters.AddWithValue("@mvarInHouse", mvarInHouse)
        aCm.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        aCm.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        aCm.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        ' On every save, mvarTGTN is passed to BSHSubFunctions.GetServeDate with DBWork before it
        ' is bound.
        BSHSubFunctions.GetServeDate(mvarTGTN, DBWork)
        aCm.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        aCm.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        ' On insert, the second user parameter gets the first user's ID, and mvarTGTN2 also goes
        ' through GetServeDate. On update, the second pair is sent as it was loaded.
        If mvarID = 0 Then
            aCm.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung.ID)
            BSHSubFunctions.GetServeDate(mvarTGTN2, DBWork)
        Else
            aCm.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung2.ID)
        End If

        aCm.Parameters.AddWithValue("@mvarTGTN2", mvarTGTN2)

        Dim mySqlTrans As SqlTransaction
        Try
            ' The single statement runs in its own transaction on DBWork. The output ID is read
            ' after execution and before Commit.
            mySqlTrans = DBWork.BeginTransaction()
            aCm.Transaction = mySqlTrans
            aCm.ExecuteNonQuery()
            ' With Option Strict Off, the output value is converted to Integer at run time. A
            ' DBNull here raises an error that reaches the Catch and rolls the insert back.
            If mvarID = 0 Then mvarID = aCm.Parameters("@mvarID").Value
            mySqlTrans.Commit()
            Save = True
        Catch ex As Exception
            ' mySqlTrans is still Nothing when BeginTransaction itself failed, e.g. with DBWork
            ' closed, so this check keeps the handler from raising a second error.
            If mySqlTrans IsNot Nothing Then mySqlTrans.Rollback()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error) : Save = False
        End Try
        aCm = Nothing
    End Function
    Public Overloads Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim aCm As New OleDbCommand

        If mvarID = 0 Then
            aCm.CommandText = TableName & "_Insert"
        Else
            aCm.Parameters.AddWithValue("@mvarID", mvarID)
            aCm.CommandText = TableName & "_Update"
        End If
        aCm.Connection = ACCWork
        aCm.CommandType = CommandType.StoredProcedure
        aCm.Parameters.AddWithValue("@mvarParent", mvarParent)
        aCm.Parameters.AddWithValue("@mvarSo", mvarSo)
        aCm.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)
        aCm.Parameters.AddWithValue("@mvarInHouse", mvarInHouse)
        aCm.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        aCm.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        aCm.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        BSHSubFunctions.GetServeDate(mvarTGTN, DBWork)
        aCm.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        aCm.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        If mvarID = 0 Then
            aCm.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung.ID)
            BSHSubFunctions.GetServeDate(mvarTGTN2, DBWork)
        Else
            aCm.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung2.ID)
        End If

        aCm.Parameters.AddWithValue("@mvarTGTN2", mvarTGTN2)
        Try
            aCm.ExecuteNonQuery()
            ' On insert, the new key is read with SELECT @@IDENTITY on the same ACCWork
            ' connection, which returns the last identity that connection generated. It must run
            ' right after the insert, before anything else inserts through this connection.
            If mvarID = 0 Then
                Dim aCm2 As New OleDbCommand
                aCm2.Connection = ACCWork
                aCm2.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = aCm2.ExecuteScalar()
                    aCm2 = Nothing
                Catch inerEx As Exception
                    aCm2 = Nothing
                    MessageBox.Show(inerEx.Message.ToString & "Can't get object's ID after inserted to database", Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            Save = True
        Catch ex2 As Exception
            MessageBox.Show(ex2.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        aCm = Nothing
    End Function

    Sub New()
        MyBase.New()
        mvarIsSpyAction = True
        ' Each constructed object increments the shared counter and keeps the new value: starting
        ' from 0, the first object gets Count 1 and the second gets 2.
        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount
        mvarSo = ""
        mvarNgayThang = "#1/1/1900#"
        mvarGhiChu = ""
        ' Users, dates and strings get non-null starting values here, so Save can bind them and
        ' read NguoiDung.ID before any load.
        mvarNguoiDung = New BSNguoiDung
        mvarTGTN = "#1/1/1900#"
        mvarNguoiDung2 = New BSNguoiDung
        mvarTGTN2 = "#1/1/1900#"
        TableName = "DATA_FOCheckBreakfast"
    End Sub
    Sub New(ByVal Table As String)
        MyBase.New()
        mvarIsSpyAction = True
        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount
        mvarSo = ""
        mvarNgayThang = "#1/1/1900#"
        mvarGhiChu = ""
        mvarNguoiDung = New BSNguoiDung
        mvarTGTN = "#1/1/1900#"
        mvarNguoiDung2 = New BSNguoiDung
        mvarTGTN2 = "#1/1/1900#"
        TableName = "DATA_FOCheckBreakfast"
        ' The default name is overwritten at once, so Table decides every procedure name: Table
        ' "X" gives X_Load, X_Load_BySo, X_Insert, X_Update, X_Delete and X_Delete_ByParent.
        TableName = Table
    End Sub

    ''' <summary>
    ''' The object returned is a shallow copy of this instance, sharing its user objects, with its
    ''' own Count and its ID set to 0, so this object keeps its ID. With IsSave, the copy's Save takes the insert path
    ''' and the copy gets its own new ID.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As BFOCheckBreakfast
        Try
            ' New raises the shared counter before MemberwiseClone replaces the object. With the
            ' counter at 5, this call makes it 6, and the clone's Count is then set to 6.
            Copy = New BFOCheckBreakfast
            Copy = CType(Me.MemberwiseClone(), BFOCheckBreakfast)
            Copy.mvarCountMe = mvarCount
            Copy.ID = 0
            If IsSave Then
                If Not IsAccess Then
                    ' The clone is returned whether or not this save succeeds. Its ID shows the
                    ' outcome: it stays 0 when the insert did not complete or its key could not be
                    ' read.
                    Copy.Save()
                Else
                    Copy.Save(True)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overrides Function Delete() As Boolean
        Dim aCm As New SqlCommand

        ' An object with ID 0 was never saved, so there is nothing to delete; True is returned
        ' without touching the database.
        If mvarID = 0 Then
            Delete = True
        Else
            aCm = New SqlCommand
            aCm.CommandText = TableName & "_Delete"
            aCm.Connection = DBWork
            aCm.CommandType = CommandType.StoredProcedure
            aCm.Parameters.AddWithValue("@mvarID", mvarID)
            Try
                aCm.ExecuteNonQuery()
                Delete = True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Exit Function leaves Delete at its default False; the OleDb version below sets
                ' False explicitly instead.
                Exit Function
            End Try
            aCm = Nothing
        End If
    End Function
    Public Overloads Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim aCm As New OleDbCommand

        If mvarID = 0 Then
            Delete = True
        Else
            aCm = New OleDbCommand
            aCm.CommandText = TableName & "_Delete"
            aCm.Connection = ACCWork
            aCm.CommandType = CommandType.StoredProcedure
            aCm.Parameters.AddWithValue("@mvarID", mvarID)
            Try
                aCm.ExecuteNonQuery()
                Delete = True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Delete = False
            End Try
            aCm = Nothing
        End If
    End Function
    ''' <summary>
    ''' Removes every row sharing this object's Parent through TableName_Delete_ByParent. The guard
    ''' tests ID, not Parent, so an unsaved object returns True without running the procedure,
    ''' whatever Parent holds.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim aCm As New SqlCommand

        If mvarID = 0 Then
            DeleteByParent = True
            Exit Function
        Else
            aCm = New SqlCommand
            aCm.CommandText = TableName & "_Delete_ByParent"
            aCm.Connection = DBWork
            aCm.CommandType = CommandType.StoredProcedure
            aCm.Parameters.AddWithValue("@mvarParent", mvarParent)
            Try
                aCm.ExecuteNonQuery()
                DeleteByParent = True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End Try
            aCm = Nothing
        End If
    End Function
    ''' <summary>
    ''' OleDb counterpart using ACCWork, with the same ID guard. A failure shows the message and
    ''' returns False.
    ''' </summary>
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim aCm As New OleDbCommand

        If mvarID = 0 Then
            DeleteByParent = True
            Exit Function
        Else
            aCm = New OleDbCommand
            aCm.CommandText = TableName & "_Delete_ByParent"
            aCm.Connection = ACCWork
            aCm.CommandType = CommandType.StoredProcedure
            aCm.Parameters.AddWithValue("@mvarParent", mvarParent)
            Try
                aCm.ExecuteNonQuery()
                DeleteByParent = True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                DeleteByParent = False
            End Try
            aCm = Nothing
        End If
    End Function
End Class

' Holds one key-card log row and moves it between this object and a database, either SQL Server
' through SqlClient or an OleDb connection. Each operation calls a stored procedure named
' TableName plus a suffix: _Load, _Insert, _Update, _Delete or _Delete_ByParent. The Load methods
' run the procedure and pass the open reader to the matching GetObject overload. GetObject copies
' the columns by position into the fields, closes the reader and then loads the linked NguoiDung
' object on the same connection. Save inserts when ID is 0 and updates otherwise, and it stores
' the new ID so the next Save becomes an update. Apart from GetMaxID, which returns -1, errors are
' shown in a message box rather than thrown, and the method returns False or Nothing.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports FentaNor.BLDataClass
Imports BSHotelSercurity
Imports ZENLETEC_SECURYTY05
Public Class DATA_FOLogKeyCard_CLS
    Inherits FentaNor.ZENLETECBaseDataClass
    Enum LockStatus
        CreateKey = 0
        CreateKeySuccess = 1
        CheckOutKey = 2
        CheckOutKeySucsess = 3
    End Enum
    ''' <summary>
    ''' Shared by all instances and incremented by each constructor, so it counts every object
    ''' created in the process, including the one Copy creates before cloning.
    ''' </summary>
    Private Shared mvarCount As Integer
    ''' <summary>
    ''' Snapshot of mvarCount taken at construction; the third instance built gets 3, and a clone
    ''' made by Copy keeps the value of its source.
    ''' </summary>
    Private mvarCountMe As Integer

    'local variable(s) to hold property value(s)
    Private mvarIsSpyAction As Boolean = True

    Public ReadOnly Property Count() As Integer
        Get
            'used when retrieving value of a property, on the right side of an assignment.
            Count = mvarCountMe
        End Get
    End Property

    ''' <summary>
    ''' Starts as True and is only read and written through this property here; no load or save
    ''' method in this class touches it.
    ''' </summary>
    Public Property IsSpyAction() As Boolean
        Get
            IsSpyAction = mvarIsSpyAction
        End Get
        Set(ByVal value As Boolean)
            mvarIsSpyAction = value
        End Set
    End Property

    'local variable(s) to hold property value(s)
    Private mvarReportFileName As String
    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property

    'local variable(s) to hold property value(s)
    Private mvarID As Integer
    ''' <summary>
    ''' Backing store for Parent, typed Integer while the property is typed LockStatus; Option
    ''' Strict Off lets the two convert implicitly both ways.
    ''' </summary>
    Private mvarParent As Integer
    Private mvarInHouse As Integer
    Private mvarCardNo As Integer
    Private mvarSoPhong As String = ""
    ''' <summary>
    ''' 1/1/1900 marks an unset date; GetObject also writes it when the column is null, so a
    ''' reloaded empty date reads back as this same value.
    ''' </summary>
    Private mvarDateIn As Date = #1/1/1900#
    Private mvarDateOut As Date = #1/1/1900#
    Private mvarTGTN As Date = #1/1/1900#
    ''' <summary>
    ''' Created with the object so GetObject can assign its ID and call Load on it without a null
    ''' check; Save sends only its ID.
    ''' </summary>
    Private mvarNguoiDung As New ZENLETEC_SECURYTY05.BSNguoiDung
    Private mvarCapDo As Integer
    Private mvarGhiChu As String = ""

    Private mvarGuestName As String = ""
    Private mvarUserName As String = ""
    ''' <summary>
    ''' Read from column 13 by the SqlClient GetObject and sent by the SqlClient Save; the OleDb
    ''' paths neither read nor write it, so there it keeps whatever value it already had.
    ''' </summary>
    Private mvarIsCopyKey As Integer

    Public Property IsCopyKey() As Integer
        Get
            IsCopyKey = mvarIsCopyKey
        End Get
        Set(ByVal value As Integer)
            mvarIsCopyKey = value
        End Set
    End Property

    Public Property UserName() As String
        Get
            UserName = mvarUserName
        End Get
        Set(ByVal Value As String)
            mvarUserName = Value
        End Set
    End Property

    Public Property GuestName() As String
        Get
            GuestName = mvarGuestName
        End Get
        Set(ByVal Value As String)
            mvarGuestName = Value
        End Set
    End Property

    Public Property ID() As Integer
        Get
            'used when retrieving value of a property, on the right side of an assignment.
            ID = mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter and setter convert between LockStatus and the Integer field implicitly; an
    ''' integer outside 0 to 3 read from the database is still returned unchanged.
    ''' </summary>
    Public Property Parent() As LockStatus
        Get
            Parent = mvarParent
        End Get
        Set(ByVal Value As LockStatus)
            mvarParent = Value
        End Set
    End Property

    Public Property InHouse() As Integer
        Get
            'used when retrieving value of a property, on the right side of an assignment.
            InHouse = mvarInHouse
        End Get
        Set(ByVal Value As Integer)
            mvarInHouse = Value
        End Set
    End Property

    Public Property CardNo() As Integer
        Get
            'used when retrieving value of a property, on the right side of an assignment.
            CardNo = mvarCardNo
        End Get
        Set(ByVal Value As Integer)
            mvarCardNo = Value
        End Set
    End Property
    Public Property SoPhong() As String
        Get
            'used when retrieving value of a property, on the right side of an assignment.
            SoPhong = mvarSoPhong
        End Get
        Set(ByVal Value As String)
            mvarSoPhong = Value
        End Set
    End Property

    Public Property DateIn() As Date
        Get
            'used when retrieving value of a property, on the right side of an assignment.
            DateIn = mvarDateIn
        End Get
        Set(ByVal Value As Date)
            mvarDateIn = Value
        End Set
    End Property

    Public Property DateOut() As Date
        Get
            'used when retrieving value of a property, on the right side of an assignment.
            DateOut = mvarDateOut
        End Get
        Set(ByVal Value As Date)
            mvarDateOut = Value
        End Set
    End Property

    Public Property TGTN() As Date
        Get
            'used when retrieving value of a property, on the right side of an assignment.
            TGTN = mvarTGTN
        End Get
        Set(ByVal Value As Date)
            mvarTGTN = Value
        End Set
    End Property

    Public Property NguoiDung() As ZENLETEC_SECURYTY05.BSNguoiDung
        Get
            'used when retrieving value of a property, on the right side of an assignment.
            NguoiDung = mvarNguoiDung
        End Get
        Set(ByVal Value As ZENLETEC_SECURYTY05.BSNguoiDung)
            mvarNguoiDung = Value
        End Set
    End Property

    Public Property CapDo() As Integer
        Get
            'used when retrieving value of a property, on the right side of an assignment.
            CapDo = mvarCapDo
        End Get
        Set(ByVal Value As Integer)
            mvarCapDo = Value
        End Set
    End Property

    Public Property GhiChu() As String
        Get
            'used when retrieving value of a property, on the right side of an assignment.
            GhiChu = mvarGhiChu
        End Get
        Set(ByVal Value As String)
            mvarGhiChu = Value
        End Set
    End Property


    ''' <summary>
    ''' OleDb counterpart of the SqlClient GetObject, reading columns 0 to 12 by position, so the
    ''' column order of the _Load procedure must match these indexes. The IsAccess argument only
    ''' selects this overload. Returns True on success and the default False after showing an error.
    ''' </summary>
    Private Function GetObject(ByRef myReader As System.Data.OleDb.OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            ' If no row matched, every field keeps its previous value, and NguoiDung is still
            ' loaded below using whatever ID it already had.
            If myReader.Read Then
                ' IIf evaluates both branches, so GetValue runs even for a null column. A null
                ' ends up as 0, "" or 1/1/1900.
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
            ' The reader is closed before NguoiDung.Load runs on the same connection, because a
            ' connection with an open data reader cannot run another command until that reader is
            ' closed.
            myReader.Close()
            mvarNguoiDung.ACCWork = ACCWork
            mvarNguoiDung.DataIOMethod = DataIOMethod
            ' NguoiDung receives this object's OleDb connection and IO method first, so it loads
            ' from the same database as the log row.
            mvarNguoiDung.Load(True)
            Return True
        Catch ex As Exception
            ' Reached when a column conversion or the NguoiDung load fails; the reader may already
            ' be closed, hence the check.
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' SqlClient version: reads columns 0 to 13 in the same order, so column 13 must be the
    ''' copy-key flag. Closes the reader, then loads NguoiDung through DBWork, and returns True or,
    ''' after an error message, False.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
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
            End If
            myReader.Close()
            mvarNguoiDung.DBWork = DBWork
            mvarNguoiDung.DataIOMethod = DataIOMethod
            mvarNguoiDung.Load()
            Return True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' ID must be set before calling. This returns True even when no row matched, False when GetObject
    ''' reported an error.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        ' The command is built on DBWork, so that connection must already be open; with the
        ' default table name the procedure called is DATA_FOLogKeyCard_Load.
        Dim myReader As SqlDataReader
        Dim SQLStr As String
        Dim myCommand As New SqlCommand
        Try
            SQLStr = TableName & "_Load"
            myCommand.CommandText = SQLStr
            myCommand.Connection = DBWork
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            myCommand = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same flow as Load over the OleDb connection ACCWork; the IsAccess value is not read, it only
    ''' picks the overload. Returns False after an error message if the command fails.
    ''' </summary>
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim myReader As System.Data.OleDb.OleDbDataReader
        Dim SQLStr As String
        Dim myCommand As New System.Data.OleDb.OleDbCommand
        Try
            SQLStr = TableName & "_Load"
            myCommand.CommandText = SQLStr
            myCommand.Connection = ACCWork
            ' OleDb binds parameters by position rather than by name, so this single parameter
            ' simply fills the query's first placeholder.
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            If Not GetObject(myReader, True) Then Return False
            myReader = Nothing
            myCommand = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Chooses _Insert when ID is 0 and _Update otherwise, binds every field and runs the command
    ''' inside a transaction on DBWork. Returns True after commit, or False after rollback and an
    ''' error message.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Dim myCommand As New SqlCommand
        ' For inserts @mvarID is an output parameter; for example, a new row given ID 57 by the
        ' procedure leaves mvarID at 57, and the next Save runs _Update.
        If mvarID = 0 Then
            myCommand.CommandText = TableName & "_Insert"
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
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
        ' Called before @mvarTGTN is added, and AddWithValue reads the field when it is called, so
        ' any value this call leaves in mvarTGTN is the one saved.
        BSHSubFunctions.GetServeDate(mvarTGTN, DBWork)
        myCommand.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        myCommand.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        myCommand.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        myCommand.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        myCommand.Parameters.AddWithValue("@mvarGuestName", mvarGuestName)
        myCommand.Parameters.AddWithValue("@mvarUserName", mvarUserName)
        myCommand.Parameters.AddWithValue("@mvarIsCopyKey", mvarIsCopyKey)
        Dim myTrans As SqlTransaction
        Try
            ' BeginTransaction needs DBWork to be open. If it throws, myTrans is still Nothing,
            ' and the catch block skips the rollback.
            myTrans = DBWork.BeginTransaction
            myCommand.Transaction = myTrans
            myCommand.ExecuteNonQuery()
            ' The new ID is read before Commit, so if the commit fails the object still holds an
            ' ID whose row was rolled back.
            If mvarID = 0 Then mvarID = myCommand.Parameters("@mvarID").Value
            myTrans.Commit()

            Return True
        Catch ex As Exception
            If myTrans IsNot Nothing Then myTrans.Rollback()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        myCommand = Nothing
    End Function

    ''' <summary>
    ''' Returns the largest stored ID plus one: a maximum of 41 gives 42, and a null or empty result
    ''' becomes 0 under Option Strict Off, giving 1. Any error returns -1 with no message, so
    ''' callers must check for that value.
    ''' </summary>
    Public Shared Function GetMaxID(ByRef DBW As SqlClient.SqlConnection) As Integer
        Try
            Dim myCmd As New SqlCommand
            Dim Str As String
            Str = "DATA_FOLogKeyCard_GetMaxID"
            myCmd.CommandText = Str
            myCmd.Connection = DBW
            myCmd.CommandType = CommandType.StoredProcedure
            Dim ID As Object
            ID = myCmd.ExecuteScalar
            Dim _ID As Integer = 0
            ' IsDBNull is False for Nothing, and with Option Strict Off assigning Nothing to _ID
            ' yields 0, so an empty result also ends as 1.
            If Not IsDBNull(ID) Then _ID = ID
            _ID += 1
            Return _ID
        Catch ex As Exception
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' OleDb version of Save. It uses ACCWork, no transaction and no output parameter, and it does
    ''' not send IsCopyKey.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New System.Data.OleDb.OleDbCommand
        ' An insert passes no ID parameter, which shifts every later positional parameter by one
        ' slot compared with the update, so the two procedures expect different parameter lists.
        If mvarID = 0 Then
            myCommand.CommandText = TableName & "_Insert"
        Else
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandText = TableName & "_Update"
        End If
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        ' Order matters here because OleDb binds by position; reordering these calls changes which
        ' column each value lands in.
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        myCommand.Parameters.AddWithValue("@mvarInHouse", mvarInHouse)
        myCommand.Parameters.AddWithValue("@mvarCardNo", mvarCardNo)
        myCommand.Parameters.AddWithValue("@mvarSoPhong", mvarSoPhong)
        myCommand.Parameters.AddWithValue("@mvarDateIn", mvarDateIn)
        myCommand.Parameters.AddWithValue("@mvarDateOut", mvarDateOut)
        ' The SqlClient connection DBWork is passed here even though the row is written through
        ' ACCWork, so this call needs DBWork available.
        BSHSubFunctions.GetServeDate(mvarTGTN, DBWork)
        myCommand.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        myCommand.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        myCommand.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        myCommand.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        myCommand.Parameters.AddWithValue("@mvarGuestName", mvarGuestName)
        myCommand.Parameters.AddWithValue("@mvarUserName", mvarUserName)
        Try
            myCommand.ExecuteNonQuery()
            If mvarID = 0 Then
                Dim CommandID As New System.Data.OleDb.OleDbCommand
                CommandID.Connection = ACCWork
                ' SELECT @@IDENTITY runs on the same connection right after the insert, so it
                ' returns the identity value that insert produced.
                CommandID.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = CommandID.ExecuteScalar
                    CommandID = Nothing
                Catch ex As Exception
                    CommandID = Nothing
                    ' A failure here does not fail the save: the method still returns True but ID
                    ' stays 0, so a later Save would insert again.
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        myCommand = Nothing
    End Function

    ''' <summary>
    ''' Sets the default table, which fixes the stored-procedure prefix to DATA_FOLogKeyCard, and
    ''' numbers the instance through the shared counter.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount
        TableName = "DATA_FOLogKeyCard"
    End Sub
    Public Sub New(ByVal Table As String)
        MyBase.New()
        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount
        TableName = "DATA_FOLogKeyCard"
        ' The default is assigned and then replaced, so procedure names come from Table; for
        ' example, Table "X" makes Load call "X_Load".
        TableName = Table
    End Sub
    ''' <summary>
    ''' Returns a shallow copy with ID 0, so saving it inserts a new row; when IsSave is True it is
    ''' saved over SqlClient, or over OleDb if IsAccess is True. On error it returns Nothing.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As DATA_FOLogKeyCard_CLS
        Try
            Copy = New DATA_FOLogKeyCard_CLS
            ' MemberwiseClone copies references, so the copy and the source share the same
            ' NguoiDung object, and a change to one's user shows in the other.
            Copy = CType(Me.MemberwiseClone(), DATA_FOLogKeyCard_CLS)
            ' Clearing ID makes Save take the insert branch; the Save result is not checked, so a
            ' failed save still returns the unsaved copy.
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
    ''' An ID of 0 means the row was never saved, so the method returns True without touching the
    ''' database.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim myCommand As New SqlCommand
        If mvarID = 0 Then Return True
        myCommand = New SqlCommand
        myCommand.CommandText = TableName & "_Delete"
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Exit Function leaves the unassigned Boolean result at its default, so a failed
            ' delete returns False.
            Exit Function
        End Try
        myCommand = Nothing
    End Function

    ''' <summary>
    ''' OleDb counterpart of Delete on ACCWork, with the same rule that ID 0 returns True without a
    ''' call.
    ''' </summary>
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
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        myCommand = Nothing
    End Function

    ''' <summary>
    ''' Deletes every row whose Parent equals this object's Parent value, yet the guard tests ID, so
    ''' an unsaved object deletes nothing and returns True.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim myCommand As New SqlCommand
        If mvarID = 0 Then Return True
        myCommand = New SqlCommand
        myCommand.CommandText = TableName & "_Delete_ByParent"
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        ' Only Parent is sent; the object's own ID does not limit which rows the procedure
        ' removes.
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        myCommand = Nothing
    End Function

    ''' <summary>
    ''' OleDb form of DeleteByParent on ACCWork, with the same ID guard, returning False after an
    ''' error message.
    ''' </summary>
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
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        myCommand = Nothing
    End Function

    ''' <summary>
    ''' Appends one row for mObj and keeps the object in its Tag. Text is filled only for a
    ''' six-column list; any other column count leaves a blank row that still carries the Tag.
    ''' </summary>
    Public Shared Function ShowToListView(ByVal mObj As DATA_FOLogKeyCard_CLS, ByRef Lv As ListView) As Boolean
        Dim LvI As ListViewItem
        Try
            Dim I, N As Integer
            ' Lv is declared as ListView, so this test fails only when Lv is Nothing; LvI then
            ' stays Nothing, the With block throws, and the catch returns False.
            If TypeOf Lv Is System.Windows.Forms.ListView Then
                LvI = Lv.Items.Add("")
                N = Lv.Columns.Count
                ' Adds one subitem per column; with the item's own text this gives Columns.Count +
                ' 1 entries, so indexes 1 to 5 exist when there are six columns.
                For I = 1 To N
                    LvI.SubItems.Add("")
                Next
            End If
            With LvI
                .Tag = mObj
                Select Case Lv.Columns.Count
                    Case 6
                        .Text = mObj.SoPhong
                        .SubItems(1).Text = mObj.GuestName
                        ' Option Strict Off converts the dates to text using the current culture's
                        ' format, so an unset date shows as 1/1/1900 in that format.
                        .SubItems(2).Text = mObj.DateIn
                        .SubItems(3).Text = mObj.DateOut
                        .SubItems(4).Text = mObj.UserName
                        .SubItems(5).Text = mObj.TGTN
                End Select
            End With
            LvI = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Show Listview", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class

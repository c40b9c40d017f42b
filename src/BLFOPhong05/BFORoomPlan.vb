' Maps one row of a room-plan table onto a data object and moves it to and from a database through
' stored procedures whose names are built from TableName plus a suffix such as _Load, _Insert,
' _Update, _Delete or _Delete_ByParent. Each operation exists twice: the parameterless overloads
' use the SqlClient connection DBWork, and the overloads taking IsAccess use the OleDb connection
' ACCWork, both reached through the base class along with TableName and Title. Load fills the
' private fields through GetObject, Save writes them back and records the generated ID on insert,
' and the Delete methods act on ID or Parent. Errors are shown in a MessageBox, and the Boolean
' methods report them as False rather than rethrowing.
Option Explicit On 
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports FentaNor
Imports BNH_SECURYTY05
''' <summary>
''' Every field starts at 0, an empty string or Active, so a new object has ID 0, which Save treats
''' as not yet inserted and Delete treats as nothing to remove.
''' </summary>
Public Class BFORoomPlan
    Inherits ZENLETECBaseDataClass

    ''' <summary>
    ''' Shared by all instances and incremented by every constructor call, including the one made
    ''' inside Copy.
    ''' </summary>
    Private Shared mvarCount As Integer
    ''' <summary>
    ''' Serial number taken from mvarCount at construction and exposed read-only through Count; for
    ''' example, the third object constructed gets 3.
    ''' </summary>
    Private mvarCountMe As Integer
    Private mvarIsSpyAction As Boolean = True

#Region " Properties "
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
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
    Public Enum TypeStatus
        Active
        Deactive
    End Enum
    Private mvarReportFileName As String
    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property
    ''' <summary>
    ''' Zero means the row does not exist in the database yet: Save inserts instead of updating, and
    ''' Delete and DeleteByParent return True without running anything.
    ''' </summary>
    Private mvarID As Integer
    Public Property ID() As Integer
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property
    ''' <summary>
    ''' Sent by both Save overloads and used by DeleteByParent as the only parameter of that delete.
    ''' </summary>
    Private mvarParent As Integer
    Public Property Parent() As Integer
        Get
            Parent = mvarParent
        End Get
        Set(ByVal Value As Integer)
            mvarParent = Value
        End Set
    End Property
    Private mvarCode As String = ""
    Public Property Code() As String
        Get
            Code = mvarCode
        End Get
        Set(ByVal Value As String)
            mvarCode = Value
        End Set
    End Property
    Private mvarRoomNo As String = ""
    Public Property RoomNo() As String
        Get
            RoomNo = mvarRoomNo
        End Get
        Set(ByVal Value As String)
            mvarRoomNo = Value
        End Set
    End Property
    Private mvarRoomName As String = ""
    Public Property RoomName() As String
        Get
            RoomName = mvarRoomName
        End Get
        Set(ByVal Value As String)
            mvarRoomName = Value
        End Set
    End Property
    Private mvarHouse As String = ""
    Public Property House() As String
        Get
            House = mvarHouse
        End Get
        Set(ByVal Value As String)
            mvarHouse = Value
        End Set
    End Property
    Private mvarSection As String = ""
    Public Property Section() As String
        Get
            Section = mvarSection
        End Get
        Set(ByVal Value As String)
            mvarSection = Value
        End Set
    End Property
    Private mvarFloorName As String = ""
    Public Property FloorName() As String
        Get
            FloorName = mvarFloorName
        End Get
        Set(ByVal Value As String)
            mvarFloorName = Value
        End Set
    End Property
    Private mvarFloor As Integer
    Public Property Floor() As Integer
        Get
            Floor = mvarFloor
        End Get
        Set(ByVal Value As Integer)
            mvarFloor = Value
        End Set
    End Property
    Private mvarX As Integer
    Public Property X() As Integer
        Get
            X = mvarX
        End Get
        Set(ByVal Value As Integer)
            mvarX = Value
        End Set
    End Property
    Private mvarY As Integer
    Public Property Y() As Integer
        Get
            Y = mvarY
        End Get
        Set(ByVal Value As Integer)
            mvarY = Value
        End Set
    End Property
    Private mvarL As Integer
    Public Property L() As Integer
        Get
            L = mvarL
        End Get
        Set(ByVal Value As Integer)
            mvarL = Value
        End Set
    End Property
    Private mvarR As Integer
    Public Property R() As Integer
        Get
            R = mvarR
        End Get
        Set(ByVal Value As Integer)
            mvarR = Value
        End Set
    End Property
    Private mvarU As Integer
    Public Property U() As Integer
        Get
            U = mvarU
        End Get
        Set(ByVal Value As Integer)
            mvarU = Value
        End Set
    End Property
    Private mvarD As Integer
    Public Property D() As Integer
        Get
            D = mvarD
        End Get
        Set(ByVal Value As Integer)
            mvarD = Value
        End Set
    End Property
    Private mvarFlagType As Integer
    Public Property FlagType() As Integer
        Get
            FlagType = mvarFlagType
        End Get
        Set(ByVal Value As Integer)
            mvarFlagType = Value
        End Set
    End Property
    Private mvarStatus As TypeStatus
    Public Property Status() As TypeStatus
        Get
            Status = mvarStatus
        End Get
        Set(ByVal Value As TypeStatus)
            mvarStatus = Value
        End Set
    End Property
    Private mvarRoomType As Integer
    Public Property RoomType() As Integer
        Get
            RoomType = mvarRoomType
        End Get
        Set(ByVal Value As Integer)
            mvarRoomType = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Reads at most one row into the fields by column position 0 to 17, in the same order the
    ''' fields are declared, so the _Load procedure's column order must match. If the reader has no
    ''' rows the fields keep their current values and the result is still True.
    ''' </summary>
    Private Function GetObject(ByRef myReader As OleDb.OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            If myReader.Read = True Then
                ' A null column becomes 0 or an empty string; otherwise the Object returned by IIf
                ' is converted implicitly to the field's type, and a value that cannot convert
                ' throws into the Catch. IIf evaluates both branches, so GetValue runs even for a
                ' null column, where it just returns DBNull.
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarCode = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarRoomNo = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3))
                mvarRoomName = IIf(myReader.IsDBNull(4), "", myReader.GetValue(4))
                mvarHouse = IIf(myReader.IsDBNull(5), "", myReader.GetValue(5))
                mvarSection = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))
                mvarFloorName = IIf(myReader.IsDBNull(7), "", myReader.GetValue(7))
                mvarFloor = IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8))
                mvarX = IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9))
                mvarY = IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10))
                mvarL = IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11))
                mvarR = IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12))
                mvarU = IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13))
                mvarD = IIf(myReader.IsDBNull(14), 0, myReader.GetValue(14))
                mvarFlagType = IIf(myReader.IsDBNull(15), 0, myReader.GetValue(15))
                ' The integer in column 16 is converted to TypeStatus; both 0 and null give
                ' Active.
                mvarStatus = IIf(myReader.IsDBNull(16), 0, myReader.GetValue(16))
                mvarRoomType = IIf(myReader.IsDBNull(17), 0, myReader.GetValue(17))


            End If
            ' Load never closes the reader itself, so this Close and the one in the Catch are what
            ' free it; a reader left open can block further commands on the same connection.
            myReader.Close()
            Return True
        Catch ex As Exception
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' SqlClient twin of the OleDb GetObject with the identical column mapping, so a change to one
    ''' mapping must be made in both.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        Try
            If myReader.Read = True Then
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarCode = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarRoomNo = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3))
                mvarRoomName = IIf(myReader.IsDBNull(4), "", myReader.GetValue(4))
                mvarHouse = IIf(myReader.IsDBNull(5), "", myReader.GetValue(5))
                mvarSection = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))
                mvarFloorName = IIf(myReader.IsDBNull(7), "", myReader.GetValue(7))
                mvarFloor = IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8))
                mvarX = IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9))
                mvarY = IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10))
                mvarL = IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11))
                mvarR = IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12))
                mvarU = IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13))
                mvarD = IIf(myReader.IsDBNull(14), 0, myReader.GetValue(14))
                mvarFlagType = IIf(myReader.IsDBNull(15), 0, myReader.GetValue(15))
                mvarStatus = IIf(myReader.IsDBNull(16), 0, myReader.GetValue(16))
                mvarRoomType = IIf(myReader.IsDBNull(17), 0, myReader.GetValue(17))

            End If
            myReader.Close()
            Return True
        Catch ex As Exception
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Loads the row whose key is the current ID, so ID must be set before calling. The Try covers
    ''' ExecuteReader as well, so a missing procedure or a closed DBWork connection also ends in a
    ''' message and False.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        Dim mySQLCommand As New SqlCommand
        Try
            ' For the default table this calls DMUC_FORoomPlan_Load.
            Dim mySQL As String = TableName & "_Load"
            mySQLCommand.CommandText = mySQL
            mySQLCommand.Connection = DBWork
            mySQLCommand.Parameters.AddWithValue("@mvarID", mvarID)
            mySQLCommand.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader
            myReader = mySQLCommand.ExecuteReader()
            ' GetObject has already shown its own message when it returns False, so none is shown
            ' here.
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            mySQLCommand = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' OleDb version of Load on ACCWork. Its Catch has no Return, so after the message the function
    ''' ends with the Boolean default, False.
    ''' </summary>
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim oleCommand As New System.Data.OleDb.OleDbCommand
        Try
            Dim oleSQL As String = TableName & "_Load"
            oleCommand.CommandText = oleSQL
            oleCommand.Connection = ACCWork
            oleCommand.Parameters.AddWithValue("@mvarID", mvarID)
            oleCommand.CommandType = CommandType.StoredProcedure
            Dim myReader As System.Data.OleDb.OleDbDataReader
            myReader = oleCommand.ExecuteReader()
            If Not GetObject(myReader, True) Then Return False
            myReader = Nothing
            oleCommand = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Inserts when ID is 0 and updates otherwise, inside a transaction on DBWork. All eighteen
    ''' field values are sent as named parameters; ID travels as an output parameter for the insert
    ''' and as an input for the update.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Dim mySQLCommand As New SqlCommand
        If mvarID = 0 Then
            mySQLCommand.CommandText = (TableName & "_Insert")
            ' Adding the parameter with the Integer value 0 first fixes its type as integer before
            ' Direction is switched to Output, so the procedure can write the new key into it.
            mySQLCommand.Parameters.AddWithValue("@mvarID", mvarID)
            mySQLCommand.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            mySQLCommand.Parameters.AddWithValue("@mvarID", mvarID)
            mySQLCommand.CommandText = (TableName & "_Update")
        End If

        mySQLCommand.Connection = DBWork
        mySQLCommand.CommandType = CommandType.StoredProcedure
        mySQLCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        mySQLCommand.Parameters.AddWithValue("@mvarCode", mvarCode)
        mySQLCommand.Parameters.AddWithValue("@mvarRoomNo", mvarRoomNo)
        mySQLCommand.Parameters.AddWithValue("@mvarRoomName", mvarRoomName)
        mySQLCommand.Parameters.AddWithValue("@mvarHouse", mvarHouse)
        mySQLCommand.Parameters.AddWithValue("@mvarSection", mvarSection)
        mySQLCommand.Parameters.AddWithValue("@mvarFloorName", mvarFloorName)
        mySQLCommand.Parameters.AddWithValue("@mvarFloor", mvarFloor)
        mySQLCommand.Parameters.AddWithValue("@mvarX", mvarX)
        mySQLCommand.Parameters.AddWithValue("@mvarY", mvarY)
        mySQLCommand.Parameters.AddWithValue("@mvarL", mvarL)
        mySQLCommand.Parameters.AddWithValue("@mvarR", mvarR)
        mySQLCommand.Parameters.AddWithValue("@mvarU", mvarU)
        mySQLCommand.Parameters.AddWithValue("@mvarD", mvarD)
        mySQLCommand.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        mySQLCommand.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        mySQLCommand.Parameters.AddWithValue("@mvarRoomType", mvarRoomType)
        Dim mySQLTransaction As SqlTransaction
        Dim flagSpy As Boolean
        Try
            ' BeginTransaction needs DBWork to be open; if it throws, mySQLTransaction is still
            ' Nothing when the Catch runs, which is why the rollback checks for Nothing.
            mySQLTransaction = DBWork.BeginTransaction
            ' SqlClient refuses to run a command on a connection with a pending local transaction
            ' unless the command's Transaction is set to that transaction.
            mySQLCommand.Transaction = mySQLTransaction
            mySQLCommand.ExecuteNonQuery()
            ' The output value is read before Commit; if the procedure leaves it as DBNull, the
            ' conversion to Integer throws and the insert is rolled back.
            If mvarID = 0 Then mvarID = mySQLCommand.Parameters("@mvarID").Value
            mySQLTransaction.Commit()
            'Spy table==========================================
            flagSpy = mvarIsSpyAction
            'Spy table==========================================
            Save = True
        Catch ex As Exception
            ' Rollback undoes the insert or update when anything after BeginTransaction fails,
            ' including reading the new ID.
            If mySQLTransaction IsNot Nothing Then mySQLTransaction.Rollback()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        mySQLCommand = Nothing

    End Function
    ''' <summary>
    ''' OleDb version of Save on ACCWork, without a transaction. OleDb binds stored-procedure
    ''' parameters by position rather than by name, so the order in which they are added below must
    ''' match the procedure's parameter list.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim oleCommand As New OleDb.OleDbCommand
        ' The insert branch sends no ID, so _Insert receives seventeen values starting with
        ' Parent, while _Update receives ID first and then the same seventeen.
        If mvarID = 0 Then
            oleCommand.CommandText = (TableName & "_Insert")
        Else
            oleCommand.Parameters.AddWithValue("@mvarID", mvarID)
            oleCommand.CommandText = (TableName & "_Update")
        End If

        oleCommand.Connection = ACCWork
        oleCommand.CommandType = CommandType.StoredProcedure
        oleCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        oleCommand.Parameters.AddWithValue("@mvarCode", mvarCode)
        oleCommand.Parameters.AddWithValue("@mvarRoomNo", mvarRoomNo)
        oleCommand.Parameters.AddWithValue("@mvarRoomName", mvarRoomName)
        oleCommand.Parameters.AddWithValue("@mvarHouse", mvarHouse)
        oleCommand.Parameters.AddWithValue("@mvarSection", mvarSection)
        oleCommand.Parameters.AddWithValue("@mvarFloorName", mvarFloorName)
        oleCommand.Parameters.AddWithValue("@mvarFloor", mvarFloor)
        oleCommand.Parameters.AddWithValue("@mvarX", mvarX)
        oleCommand.Parameters.AddWithValue("@mvarY", mvarY)
        oleCommand.Parameters.AddWithValue("@mvarL", mvarL)
        oleCommand.Parameters.AddWithValue("@mvarR", mvarR)
        oleCommand.Parameters.AddWithValue("@mvarU", mvarU)
        oleCommand.Parameters.AddWithValue("@mvarD", mvarD)
        oleCommand.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        oleCommand.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        oleCommand.Parameters.AddWithValue("@mvarRoomType", mvarRoomType)
        Try
            oleCommand.ExecuteNonQuery()
            ' The new key is fetched afterwards with SELECT @@IDENTITY on the same connection,
            ' which returns the last identity value generated on that connection.
            If mvarID = 0 Then
                Dim getOleCommand As New System.Data.OleDb.OleDbCommand
                getOleCommand.Connection = Me.ACCWork
                getOleCommand.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = getOleCommand.ExecuteScalar()
                    getOleCommand = Nothing
                Catch ex As Exception
                    getOleCommand = Nothing
                    ' After this message mvarID stays 0 and Save still returns True, so a later
                    ' Save takes the insert branch again.
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        oleCommand = Nothing
    End Function
    ''' <summary>
    ''' Each constructor bumps the shared counter before setting the default table DMUC_FORoomPlan,
    ''' from which the stored-procedure names are built.
    ''' </summary>
    Public Sub New()
        mvarCount += 1
        mvarCountMe = mvarCount
        MyBase.TableName = "DMUC_FORoomPlan"
    End Sub
    ''' <summary>
    ''' Table replaces the default name; for example, New("T") makes Load call T_Load and Save call
    ''' T_Insert or T_Update.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        mvarCount += 1
        mvarCountMe = mvarCount
        MyBase.TableName = "DMUC_FORoomPlan"
        MyBase.TableName = Table
    End Sub
    ''' <summary>
    ''' Returns a shallow copy with ID reset to 0 and, when IsSave is True, inserts it through the
    ''' backend chosen by IsAccess. The result of that Save is not checked: on failure its own
    ''' message appears and the copy is still returned.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, _
                         Optional ByVal IsSave As Boolean = False) As BFORoomPlan
        Try
            ' Constructing an object here only advances the shared counter; the object itself is
            ' replaced by the clone on the next line.
            Copy = New BFORoomPlan
            ' MemberwiseClone copies every instance field, including mvarCountMe and mvarID, so
            ' the following lines overwrite the ones that must differ.
            Copy = CType(Me.MemberwiseClone(), BFORoomPlan)
            ' The copy takes the counter value reached by the constructor call above; for example,
            ' if five objects have been built, that call makes the counter 6 and the copy's Count
            ' becomes 6.
            Copy.mvarCountMe = mvarCount
            ' ID 0 makes the next Save take the insert branch, so the copy becomes a new row
            ' instead of overwriting the original.
            Copy.ID = 0
            If IsSave = True Then
                If IsAccess = False Then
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
    ''' Deletes the row with the current ID through _Delete. On an exception the message is shown
    ''' and the function ends with the default False.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim mySQLCommand As New SqlCommand
        If mvarID = 0 Then Return True
        mySQLCommand = New SqlCommand
        mySQLCommand.CommandText = TableName & "_Delete"
        mySQLCommand.Connection = DBWork
        mySQLCommand.CommandType = CommandType.StoredProcedure
        mySQLCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            mySQLCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        mySQLCommand = Nothing
    End Function

    ''' <summary>
    ''' OleDb twin of Delete on ACCWork, with the same ID 0 shortcut and the same default False on
    ''' failure.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim oleCommand As New OleDb.OleDbCommand
        If mvarID = 0 Then Return True
        oleCommand = New OleDb.OleDbCommand
        oleCommand.CommandText = TableName & "_Delete"
        oleCommand.Connection = ACCWork
        oleCommand.CommandType = CommandType.StoredProcedure
        oleCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            oleCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
        End Try
        oleCommand = Nothing
    End Function
    ''' <summary>
    ''' Runs _Delete_ByParent with Parent as its only parameter, so which rows it removes depends on
    ''' that procedure, not on this object's ID. The guard still tests ID, so an object with ID 0
    ''' returns True without deleting anything even when Parent is set.
    ''' </summary>
    Public Overloads Function DeleteByParent() As Boolean
        Dim mySQLCommand As New SqlCommand
        If mvarID = 0 Then Return True
        mySQLCommand = New SqlCommand
        mySQLCommand.CommandText = TableName & "_Delete_ByParent"
        mySQLCommand.Connection = DBWork
        mySQLCommand.CommandType = CommandType.StoredProcedure
        mySQLCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            mySQLCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        mySQLCommand = Nothing
    End Function

    ''' <summary>
    ''' OleDb twin of DeleteByParent on ACCWork, with the same ID check and the same single Parent
    ''' parameter.
    ''' </summary>
    Public Overloads Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim oleCommand As New OleDb.OleDbCommand
        If mvarID = 0 Then Return True
        oleCommand = New OleDb.OleDbCommand
        oleCommand.CommandText = TableName & "_Delete_ByParent"
        oleCommand.Connection = ACCWork
        oleCommand.CommandType = CommandType.StoredProcedure
        oleCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            oleCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteByParent = False
        End Try
        oleCommand = Nothing
    End Function
End Class

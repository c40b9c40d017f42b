' Holds one record of seventeen field values in private variables exposed as properties, and moves
' it to and from a database through stored procedures whose names are TableName plus a suffix
' (_Load, _Insert, _Update, _Delete, _Delete_ByParent). Load, Save, Delete and DeleteByParent each
' come in two forms: the parameterless one uses SqlClient on the inherited DBWork connection, and
' the IsAccess overload uses OleDb on ACCWork. Load passes its open reader to GetObject, which
' fills the fields by column position and closes the reader. Save picks insert or update and
' writes the new key back into the object. Failures are shown in a message box titled with Title
' and reported as a False result, not thrown.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports FentaNor
Public Class MELREMEX_VIEW_DM_KH_Cls
    Inherits ZENLETECBaseDataClass
    '------------- code generation start here - please do not modify this tag -------------
    Private Shared mvarCount As Integer
    ''' <summary>
    ''' Set once from mvarCount at construction, so it is this object's creation number: the third
    ''' object built gets 3.
    ''' </summary>
    Private mvarCountMe As Integer
    Private mvarIsSpyAction As Boolean = True
    Private mvarReportFileName As String


    ''' <summary>
    ''' Returns the creation number in mvarCountMe, not how many objects exist. An object built
    ''' after two others reports 3 even if those two are gone.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property

    Public Property IsSpyAction() As Boolean
        Get
            IsSpyAction = mvarIsSpyAction
        End Get
        Set(ByVal avarData As Boolean)
            mvarIsSpyAction = avarData
        End Set
    End Property

    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal avarData As String)
            mvarReportFileName = avarData
        End Set
    End Property

    ''' <summary>
    ''' Key for Load and Delete. Save(IsAccess), Delete and DeleteByParent treat "" or "0" as a
    ''' record that is not yet stored.
    ''' </summary>
    Private mvarmadvcs As String = ""
    Public Property madvcs() As String
        Get
            madvcs = mvarmadvcs
        End Get
        Set(ByVal vData As String)
            mvarmadvcs = vData
        End Set
    End Property


    ''' <summary>
    ''' The SQL Save inserts when this is 0 and updates otherwise. Copy resets it to 0.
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


    Private mvarma_kh As String = ""
    Public Property ma_kh() As String
        Get
            ma_kh = mvarma_kh
        End Get
        Set(ByVal value As String)
            mvarma_kh = value
        End Set
    End Property


    Private mvarten_kh As String = ""
    Public Property ten_kh() As String
        Get
            ten_kh = mvarten_kh
        End Get
        Set(ByVal value As String)
            mvarten_kh = value
        End Set
    End Property


    Private mvarma_dia_chi As String = ""
    Public Property ma_dia_chi() As String
        Get
            ma_dia_chi = mvarma_dia_chi
        End Get
        Set(ByVal value As String)
            mvarma_dia_chi = value
        End Set
    End Property


    Private mvardia_chi As String = ""
    Public Property dia_chi() As String
        Get
            dia_chi = mvardia_chi
        End Get
        Set(ByVal value As String)
            mvardia_chi = value
        End Set
    End Property


    Private mvardien_thoai As String = ""
    Public Property dien_thoai() As String
        Get
            dien_thoai = mvardien_thoai
        End Get
        Set(ByVal value As String)
            mvardien_thoai = value
        End Set
    End Property


    Private mvarms_thue As String = ""
    Public Property ms_thue() As String
        Get
            ms_thue = mvarms_thue
        End Get
        Set(ByVal value As String)
            mvarms_thue = value
        End Set
    End Property


    Private mvarso_tk As String = ""
    Public Property so_tk() As String
        Get
            so_tk = mvarso_tk
        End Get
        Set(ByVal value As String)
            mvarso_tk = value
        End Set
    End Property


    Private mvaremail As String = ""
    Public Property email() As String
        Get
            email = mvaremail
        End Get
        Set(ByVal value As String)
            mvaremail = value
        End Set
    End Property


    Private mvarweb As String = ""
    Public Property web() As String
        Get
            web = mvarweb
        End Get
        Set(ByVal value As String)
            mvarweb = value
        End Set
    End Property


    Private mvarngan_hang As String = ""
    Public Property ngan_hang() As String
        Get
            ngan_hang = mvarngan_hang
        End Get
        Set(ByVal value As String)
            mvarngan_hang = value
        End Set
    End Property


    Private mvarghi_chu As String = ""
    Public Property ghi_chu() As String
        Get
            ghi_chu = mvarghi_chu
        End Get
        Set(ByVal value As String)
            mvarghi_chu = value
        End Set
    End Property


    Private mvarcusType As Integer
    Public Property cusType() As Integer
        Get
            cusType = mvarcusType
        End Get
        Set(ByVal value As Integer)
            mvarcusType = value
        End Set
    End Property


    Private mvarIn_Lookup As Boolean
    Public Property In_Lookup() As Boolean
        Get
            In_Lookup = mvarIn_Lookup
        End Get
        Set(ByVal value As Boolean)
            mvarIn_Lookup = value
        End Set
    End Property


    Private mvarAutogenID As Boolean
    Public Property AutogenID() As Boolean
        Get
            AutogenID = mvarAutogenID
        End Get
        Set(ByVal value As Boolean)
            mvarAutogenID = value
        End Set
    End Property


    ''' <summary>
    ''' 1/1/1900 is the default here and also what GetObject stores for a NULL column, so the two
    ''' cases cannot be told apart afterwards.
    ''' </summary>
    Private mvarCreateDate As Date = #1/1/1900#
    Public Property CreateDate() As Date
        Get
            CreateDate = mvarCreateDate
        End Get
        Set(ByVal value As Date)
            mvarCreateDate = value
        End Set
    End Property


    ''' <summary>
    ''' Reads at most one row and maps columns 0 to 16 by position, so the procedure's select list
    ''' must keep this exact order. NULL columns become "", 0, False or 1/1/1900. With no row, the
    ''' fields keep their values and the result is True. On an exception the result stays False.
    ''' IsAccess is not read: the parameter separates this overload from the SqlDataReader one.
    ''' </summary>
    Private Function GetObject(ByRef myReader As OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            If myReader.Read Then

                ' IIf is an ordinary function, so GetValue runs even for a NULL column and returns
                ' DBNull, which is then discarded. Under Option Strict Off, the Object result is
                ' converted to the field's type when it is assigned.
                mvarmadvcs = IIf(myReader.IsDBNull(0), "", myReader.GetValue(0))

                ''Cac muc can chu y
                mvarID = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarma_kh = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarten_kh = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3)) ' Ten
                mvarma_dia_chi = IIf(myReader.IsDBNull(4), "", myReader.GetValue(4))
                mvardia_chi = IIf(myReader.IsDBNull(5), "", myReader.GetValue(5))
                mvardien_thoai = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))
                mvarms_thue = IIf(myReader.IsDBNull(7), "", myReader.GetValue(7))
                mvarso_tk = IIf(myReader.IsDBNull(8), "", myReader.GetValue(8))
                mvaremail = IIf(myReader.IsDBNull(9), "", myReader.GetValue(9))
                mvarweb = IIf(myReader.IsDBNull(10), "", myReader.GetValue(10))
                mvarngan_hang = IIf(myReader.IsDBNull(11), "", myReader.GetValue(11))
                mvarghi_chu = IIf(myReader.IsDBNull(12), "", myReader.GetValue(12))
                ' A non-NULL value is converted implicitly to Integer, so a column value the
                ' conversion cannot handle raises an exception that the Catch below reports.
                mvarcusType = IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13))
                mvarIn_Lookup = IIf(myReader.IsDBNull(14), False, myReader.GetValue(14))
                mvarAutogenID = IIf(myReader.IsDBNull(15), False, myReader.GetValue(15))
                mvarCreateDate = IIf(myReader.IsDBNull(16), #1/1/1900#, myReader.GetValue(16))

            End If
            ' Closing here, on both the success path and the error path, is what lets Load leave
            ' the reader alone.
            myReader.Close()
            GetObject = True
        Catch ex As Exception
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Same column mapping and NULL defaults as the OleDb version, for a SqlDataReader. The result
    ''' is False only if an exception occurs.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        Try
            If myReader.Read Then

                mvarmadvcs = IIf(myReader.IsDBNull(0), "", myReader.GetValue(0))

                ''Cac muc can chu y
                mvarID = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarma_kh = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarten_kh = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3)) ' Ten
                mvarma_dia_chi = IIf(myReader.IsDBNull(4), "", myReader.GetValue(4))
                mvardia_chi = IIf(myReader.IsDBNull(5), "", myReader.GetValue(5))
                mvardien_thoai = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))
                mvarms_thue = IIf(myReader.IsDBNull(7), "", myReader.GetValue(7))
                mvarso_tk = IIf(myReader.IsDBNull(8), "", myReader.GetValue(8))
                mvaremail = IIf(myReader.IsDBNull(9), "", myReader.GetValue(9))
                mvarweb = IIf(myReader.IsDBNull(10), "", myReader.GetValue(10))
                mvarngan_hang = IIf(myReader.IsDBNull(11), "", myReader.GetValue(11))
                mvarghi_chu = IIf(myReader.IsDBNull(12), "", myReader.GetValue(12))
                mvarcusType = IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13))
                mvarIn_Lookup = IIf(myReader.IsDBNull(14), False, myReader.GetValue(14))
                mvarAutogenID = IIf(myReader.IsDBNull(15), False, myReader.GetValue(15))
                mvarCreateDate = IIf(myReader.IsDBNull(16), #1/1/1900#, myReader.GetValue(16))

            End If
            myReader.Close()
            GetObject = True
        Catch ex As Exception
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' The record is looked up by madvcs alone, which must be set first. GetObject is True also
    ''' when no row is found, so this returns True whether or not a row was found.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        ' Needs DBWork to be open before the call. The ExecuteReader result goes straight to
        ' GetObject, which owns closing it.
        Dim myCommand As New SqlClient.SqlCommand(), myReader As SqlDataReader
        Dim sPara As String
        Try
            sPara = TableName & "_Load"
            myCommand.CommandText = sPara
            myCommand.Connection = DBWork
            myCommand.Parameters.AddWithValue("@mvarmadvcs", mvarmadvcs)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader()
            ' A False result from GetObject has already been shown to the user, so this returns
            ' without a second message.
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            myCommand = Nothing
            Load = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' With the default TableName, this runs MELREMEX_VIEW_DM_KH_Load through OleDb on ACCWork.
    ''' </summary>
    Public Overloads Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        ' Uses the same procedure name and parameter as the SQL Load. Because ACCWork is an OleDb
        ' connection, the parameter is matched by position and not by name.
        Dim myCommand As New OleDbCommand(), myReader As OleDbDataReader
        Dim sPara As String
        Try
            sPara = TableName & "_Load"
            myCommand.CommandText = sPara
            myCommand.Connection = ACCWork
            myCommand.Parameters.AddWithValue("@mvarmadvcs", mvarmadvcs)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader()
            If Not GetObject(myReader, True) Then Return False
            myReader = Nothing
            myCommand = Nothing
            Load = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' With ID = 0 this runs _Insert and passes madvcs as an output parameter; otherwise it runs
    ''' _Update with madvcs as input. In both branches madvcs is added first, followed by the
    ''' sixteen other fields in a fixed order. The whole call runs in a DBWork transaction that is
    ''' committed only after the key has been read back.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Dim myCommand As New SqlClient.SqlCommand
        If mvarID = 0 Then
            myCommand.CommandText = TableName & "_Insert"
            myCommand.Parameters.AddWithValue("@mvarmadvcs", mvarmadvcs)
            myCommand.Parameters("@mvarmadvcs").Direction = ParameterDirection.Output
            ' An output string parameter needs a size. -1 is the SqlClient value for an unbounded
            ' (max) size, so the returned key is not cut short.
            myCommand.Parameters("@mvarmadvcs").Size = -1
        Else
            myCommand.Parameters.AddWithValue("@mvarmadvcs", mvarmadvcs)
            myCommand.CommandText = TableName & "_Update"
        End If
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure

        myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        myCommand.Parameters.AddWithValue("@mvarma_kh", mvarma_kh)
        myCommand.Parameters.AddWithValue("@mvarten_kh", mvarten_kh)
        myCommand.Parameters.AddWithValue("@mvarma_dia_chi", mvarma_dia_chi)
        myCommand.Parameters.AddWithValue("@mvardia_chi", mvardia_chi)
        myCommand.Parameters.AddWithValue("@mvardien_thoai", mvardien_thoai)
        myCommand.Parameters.AddWithValue("@mvarms_thue", mvarms_thue)
        myCommand.Parameters.AddWithValue("@mvarso_tk", mvarso_tk)
        myCommand.Parameters.AddWithValue("@mvaremail", mvaremail)
        myCommand.Parameters.AddWithValue("@mvarweb", mvarweb)
        myCommand.Parameters.AddWithValue("@mvarngan_hang", mvarngan_hang)
        myCommand.Parameters.AddWithValue("@mvarghi_chu", mvarghi_chu)
        myCommand.Parameters.AddWithValue("@mvarcusType", mvarcusType)
        myCommand.Parameters.AddWithValue("@mvarIn_Lookup", mvarIn_Lookup)
        myCommand.Parameters.AddWithValue("@mvarAutogenID", mvarAutogenID)
        myCommand.Parameters.AddWithValue("@mvarCreateDate", mvarCreateDate)

        Dim myTransaction As SqlTransaction
        Try
            ' SqlClient rejects a command on a connection that has a pending local transaction
            ' unless the command's Transaction is set, so the assignment on the next line is
            ' required.
            myTransaction = DBWork.BeginTransaction
            myCommand.Transaction = myTransaction
            myCommand.ExecuteNonQuery()
            If mvarID = 0 Then
                ' Read before Commit, while the command still holds the output value. If the
                ' procedure leaves it NULL, the conversion to String throws, and the Catch rolls
                ' the transaction back.
                mvarmadvcs = CType(myCommand.Parameters("@mvarmadvcs").Value, String)
            End If
            myTransaction.Commit()
            Save = True
        Catch ex As Exception
            ' BeginTransaction itself can fail, in which case there is no transaction to roll
            ' back.
            If myTransaction IsNot Nothing Then myTransaction.Rollback()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        myCommand = Nothing
    End Function

    ''' <summary>
    ''' Unlike the SQL Save, this chooses insert or update by madvcs ("" or "0" means insert), not
    ''' by ID. On insert, madvcs is not passed at all. OleDb binds parameters by position, so the
    ''' order they are added must match the procedure's parameter list. No transaction is used.
    ''' </summary>
    Public Overloads Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDbCommand
        If mvarmadvcs = "" OrElse mvarmadvcs = "0" Then
            myCommand.CommandText = TableName & "_Insert"
        Else
            myCommand.Parameters.AddWithValue("@mvarmadvcs", mvarmadvcs)
            myCommand.CommandText = TableName & "_Update"
        End If
        myCommand.Connection = ACCWork

        myCommand.CommandType = CommandType.StoredProcedure

        myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        myCommand.Parameters.AddWithValue("@mvarma_kh", mvarma_kh)
        myCommand.Parameters.AddWithValue("@mvarten_kh", mvarten_kh)
        myCommand.Parameters.AddWithValue("@mvarma_dia_chi", mvarma_dia_chi)
        myCommand.Parameters.AddWithValue("@mvardia_chi", mvardia_chi)
        myCommand.Parameters.AddWithValue("@mvardien_thoai", mvardien_thoai)
        myCommand.Parameters.AddWithValue("@mvarms_thue", mvarms_thue)
        myCommand.Parameters.AddWithValue("@mvarso_tk", mvarso_tk)
        myCommand.Parameters.AddWithValue("@mvaremail", mvaremail)
        myCommand.Parameters.AddWithValue("@mvarweb", mvarweb)
        myCommand.Parameters.AddWithValue("@mvarngan_hang", mvarngan_hang)
        myCommand.Parameters.AddWithValue("@mvarghi_chu", mvarghi_chu)
        myCommand.Parameters.AddWithValue("@mvarcusType", mvarcusType)
        myCommand.Parameters.AddWithValue("@mvarIn_Lookup", mvarIn_Lookup)
        myCommand.Parameters.AddWithValue("@mvarAutogenID", mvarAutogenID)
        myCommand.Parameters.AddWithValue("@mvarCreateDate", mvarCreateDate)

        Try
            myCommand.ExecuteNonQuery()
            ' ExecuteNonQuery does not change madvcs, so this test repeats the branch chosen above
            ' and runs only after an insert.
            If mvarmadvcs = "" OrElse mvarmadvcs = "0" Then
                Dim myGetIdentity As New OleDbCommand()
                myGetIdentity.Connection = ACCWork
                ' @@IDENTITY returns the last autonumber generated on this same connection, which
                ' is why ACCWork is reused. For example, a new row numbered 57 sets ID to 57 and
                ' madvcs to "57".
                myGetIdentity.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = CType(myGetIdentity.ExecuteScalar(), Integer)
                    mvarmadvcs = CStr(mvarID)
                    myGetIdentity = Nothing
                Catch ex As Exception
                    myGetIdentity = Nothing
                    ' Failing to read the identity is reported but does not change the result:
                    ' Save still returns True, and ID and madvcs keep their earlier values.
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try

        myCommand = Nothing
    End Function

    ''' <summary>
    ''' TableName is the prefix of every procedure name this class calls, so the default object uses
    ''' MELREMEX_VIEW_DM_KH_Load, _Insert, and so on.
    ''' </summary>
    Public Sub New()
        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount
        TableName = "MELREMEX_VIEW_DM_KH"
    End Sub

    Public Sub New(ByVal Table As String)
        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount
        TableName = "MELREMEX_VIEW_DM_KH"
        ' Replaces the default, so New("X") calls X_Load, X_Insert, X_Update and X_Delete.
        TableName = Table
    End Sub

    ''' <summary>
    ''' Builds a new object only to reserve a fresh creation number, then replaces it with a shallow
    ''' clone of this one and puts that number back. Only ID is reset, to 0; madvcs is kept from the
    ''' source. With IsSave set, the copy is saved at once through the chosen connection.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As MELREMEX_VIEW_DM_KH_Cls
        Try
            Copy = New MELREMEX_VIEW_DM_KH_Cls
            Dim myCountMe As Integer = Copy.mvarCountMe
            ' MemberwiseClone copies every instance field, including inherited ones, and not the
            ' shared counter. The counter has already been raised once by the New call above.
            Copy = CType(Me.MemberwiseClone(), MELREMEX_VIEW_DM_KH_Cls)
            ' Without this line the copy would report the source's creation number through Count.
            Copy.mvarCountMe = myCountMe
            Copy.ID = 0
            If IsSave Then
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
    ''' An empty or "0" madvcs returns True without contacting the database. Otherwise this runs
    ''' _Delete with madvcs. On failure it shows the message, and the result keeps its default of
    ''' False. The object's fields are not cleared.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim myCommand As New SqlClient.SqlCommand
        If mvarmadvcs = "" OrElse mvarmadvcs = "0" Then
            Delete = True
            Exit Function
        End If
        myCommand = New SqlClient.SqlCommand
        myCommand.CommandText = TableName & "_Delete"
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarmadvcs", mvarmadvcs)
        Try
            myCommand.ExecuteNonQuery()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Try
        End Try
        myCommand = Nothing
    End Function

    ''' <summary>
    ''' Same guard and procedure as Delete, through OleDb on ACCWork, with the False result set
    ''' explicitly in the Catch.
    ''' </summary>
    Public Overloads Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDbCommand
        If mvarmadvcs = "" OrElse mvarmadvcs = "0" Then
            Delete = True
            Exit Function
        End If
        myCommand = New OleDbCommand
        myCommand.CommandText = TableName & "_Delete"
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarmadvcs", mvarmadvcs)
        Try
            myCommand.ExecuteNonQuery()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
            Exit Try

        End Try
        myCommand = Nothing
    End Function

    ''' <summary>
    ''' The guard tests madvcs, but the procedure receives ID. With madvcs "" the result is True and
    ''' nothing runs, even when ID is nonzero.
    ''' </summary>
    Public Overloads Function DeleteByParent() As Boolean
        Dim myCommand As New SqlClient.SqlCommand
        If mvarmadvcs = "" OrElse mvarmadvcs = "0" Then
            DeleteByParent = True
            Exit Function
        End If
        myCommand = New SqlClient.SqlCommand
        myCommand.CommandText = TableName & "_Delete_ByParent"
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            myCommand.ExecuteNonQuery()
            DeleteByParent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Try
        End Try
        myCommand = Nothing
    End Function

    ''' <summary>
    ''' OleDb form of DeleteByParent on ACCWork. It uses the same madvcs guard, passes ID, and
    ''' returns False when the call fails.
    ''' </summary>
    Public Overloads Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDbCommand
        If mvarmadvcs = "" OrElse mvarmadvcs = "0" Then
            DeleteByParent = True
            Exit Function
        End If
        myCommand = New OleDbCommand
        myCommand.CommandText = TableName & "_Delete_ByParent"
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            myCommand.ExecuteNonQuery()
            DeleteByParent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteByParent = False
            Exit Try

        End Try
        myCommand = Nothing
    End Function

End Class

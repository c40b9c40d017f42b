' Holds one record in memory and moves it to and from a database through stored procedures whose
' names are TableName plus a suffix such as _Load, _Insert, _Update or _Delete. Each operation has
' a SQL Server form that uses DBWork and an OLE DB form, the IsAccess overloads, that uses
' ACCWork. The load methods run a procedure and hand its reader to a GetObject overload, which
' copies the first row's columns by position into the private fields and closes the reader.
' Save(True) and the delete methods read those fields back out, and the ID decides between insert
' and update and whether a delete reaches the database. Errors are shown in a message box titled
' with Title and reported through a False result rather than thrown.
Imports FentaNor
Imports System.Windows.Forms
Public Class MELREMEX_VIEW_DM_NVL
    Inherits ZENLETECBaseDataClass

    ''' <summary>
    ''' Shared by all instances: each constructor call adds one, and the instance keeps the new
    ''' total in mvarCountMe. For example, the first object built reports Count 1 and the third
    ''' reports Count 3.
    ''' </summary>
    Private Shared mvarCount As Integer
    Private mvarCountMe As Integer
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property

    Private mvarIsSpyAction As Boolean = True
    Public Property IsSpyAction() As Boolean
        Get
            IsSpyAction = mvarIsSpyAction
        End Get
        Set(ByVal value As Boolean)
            mvarIsSpyAction = value
        End Set
    End Property

    Private mvarReportFileName As String

    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal value As String)
            mvarReportFileName = value
        End Set
    End Property

    'local variable(s) to hold property value(s)
    Private mvarID As Integer 'local copy
    Private mvarmadvcs As String 'local copy
    Private mvarcach_tinh_gia As Integer 'local copy
    Private mvarma_vt As String 'local copy
    Private mvarten_vt As String 'local copy
    Private mvardvt As String 'local copy
    Private mvartk_vt As String 'local copy
    Private mvartk_gv As String 'local copy
    Private mvartk_dt As String 'local copy
    Private mvartk_tl As String 'local copy
    Private mvartk_spdd As String 'local copy
    Private mvarIn_Lookup As Boolean 'local copy
    ''' <summary>
    ''' Only the SQL Server GetObject fills this, from column 12. The OLE DB path and Save never
    ''' read or write it.
    ''' </summary>
    Private mvarGUID As Guid = Guid.Empty

    Public Property GUID() As Guid
        Get
            GUID = mvarGUID
        End Get
        Set(ByVal value As Guid)
            mvarGUID = value
        End Set
    End Property

    ''' <summary>
    ''' The constructors start ten_vt as "" and GetObject stores "" for a NULL column, so Trim has a
    ''' string unless the property itself was set to Nothing.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return mvarten_vt.Trim
    End Function


    Public Property ID() As Integer
        Get
            ID = mvarID
        End Get
        Set(ByVal value As Integer)
            mvarID = value
        End Set
    End Property
    Public Property madvcs() As String
        Get
            madvcs = mvarmadvcs
        End Get
        Set(ByVal value As String)
            mvarmadvcs = value
        End Set
    End Property
    Public Property cach_tinh_gia() As Integer
        Get
            cach_tinh_gia = mvarcach_tinh_gia
        End Get
        Set(ByVal value As Integer)
            mvarcach_tinh_gia = value
        End Set
    End Property
    Public Property ma_vt() As String
        Get
            ma_vt = mvarma_vt
        End Get
        Set(ByVal value As String)
            mvarma_vt = value
        End Set
    End Property
    Public Property ten_vt() As String
        Get
            ten_vt = mvarten_vt
        End Get
        Set(ByVal value As String)
            mvarten_vt = value
        End Set
    End Property
    Public Property dvt() As String
        Get
            dvt = mvardvt
        End Get
        Set(ByVal value As String)
            mvardvt = value
        End Set
    End Property
    Public Property tk_vt() As String
        Get
            tk_vt = mvartk_vt
        End Get
        Set(ByVal value As String)
            mvartk_vt = value
        End Set
    End Property
    Public Property tk_gv() As String
        Get
            tk_gv = mvartk_gv
        End Get
        Set(ByVal value As String)
            mvartk_gv = value
        End Set
    End Property
    Public Property tk_dt() As String
        Get
            tk_dt = mvartk_dt
        End Get
        Set(ByVal value As String)
            mvartk_dt = value
        End Set
    End Property
    Public Property tk_tl() As String
        Get
            tk_tl = mvartk_tl
        End Get
        Set(ByVal value As String)
            mvartk_tl = value
        End Set
    End Property
    Public Property tk_spdd() As String
        Get
            tk_spdd = mvartk_spdd
        End Get
        Set(ByVal value As String)
            mvartk_spdd = value
        End Set
    End Property
    Public Property In_Lookup() As Boolean
        Get
            In_Lookup = mvarIn_Lookup
        End Get
        Set(ByVal value As Boolean)
            mvarIn_Lookup = value
        End Set
    End Property


    ''' <summary>
    ''' OLE DB counterpart of the SqlDataReader overload below, reading the same twelve columns
    ''' without the GUID.
    ''' </summary>
    Private Function GetObject(ByRef myReader As OleDb.OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            ' Only the first row is read. If the procedure returns no rows, every field keeps its
            ' previous value and the result is still True.
            If myReader.Read Then
                ' Ordinals are fixed, so the procedure must return its columns in exactly this
                ' order. IIf evaluates both arms, so GetValue runs even for NULL and its DBNull is
                ' discarded; the chosen Object is then converted implicitly to the field's type,
                ' and a value that cannot convert lands in the Catch.
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarmadvcs = IIf(myReader.IsDBNull(1), "", myReader.GetValue(1))
                mvarcach_tinh_gia = IIf(myReader.IsDBNull(2), 0, myReader.GetValue(2))
                mvarma_vt = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3))
                mvarten_vt = IIf(myReader.IsDBNull(4), "", myReader.GetValue(4))
                mvardvt = IIf(myReader.IsDBNull(5), "", myReader.GetValue(5))
                mvartk_vt = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))
                mvartk_gv = IIf(myReader.IsDBNull(7), "", myReader.GetValue(7))
                mvartk_dt = IIf(myReader.IsDBNull(8), "", myReader.GetValue(8))
                mvartk_tl = IIf(myReader.IsDBNull(9), "", myReader.GetValue(9))
                mvartk_spdd = IIf(myReader.IsDBNull(10), "", myReader.GetValue(10))
                mvarIn_Lookup = IIf(myReader.IsDBNull(11), False, myReader.GetValue(11))
            End If
            ' The reader is closed here on every path, so callers never close it themselves and
            ' the connection is free for the next command.
            myReader.Close()
            GetObject = True
        Catch ex As Exception
            ' On failure the function is left at its default False, which the Load methods pass
            ' straight back. Fields read before the failing column keep their new values.
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Function GetObject(ByRef myReader As SqlClient.SqlDataReader) As Boolean
        Try
            If myReader.Read Then
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarmadvcs = IIf(myReader.IsDBNull(1), "", myReader.GetValue(1))
                mvarcach_tinh_gia = IIf(myReader.IsDBNull(2), 0, myReader.GetValue(2))
                mvarma_vt = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3))
                mvarten_vt = IIf(myReader.IsDBNull(4), "", myReader.GetValue(4))
                mvardvt = IIf(myReader.IsDBNull(5), "", myReader.GetValue(5))
                mvartk_vt = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))
                mvartk_gv = IIf(myReader.IsDBNull(7), "", myReader.GetValue(7))
                mvartk_dt = IIf(myReader.IsDBNull(8), "", myReader.GetValue(8))
                mvartk_tl = IIf(myReader.IsDBNull(9), "", myReader.GetValue(9))
                mvartk_spdd = IIf(myReader.IsDBNull(10), "", myReader.GetValue(10))
                mvarIn_Lookup = IIf(myReader.IsDBNull(11), False, myReader.GetValue(11))
                Try
                    ' Column 12 is optional. If the result set is shorter or the value is not a
                    ' Guid, the inner Catch swallows the error and GUID keeps its old value while
                    ' the other fields stay loaded.
                    mvarGUID = IIf(myReader.IsDBNull(12), System.Guid.Empty, myReader.GetValue(12))
                Catch ex As Exception

                End Try

            End If
            myReader.Close()
            GetObject = True
        Catch ex As Exception
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads the row whose key is the current ID, so ID must be set first. It returns True even
    ''' when no row matched, and False when GetObject failed. An exception from the command itself
    ''' shows a message and leaves the result False.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        Dim SQLcm As New SqlClient.SqlCommand
        Dim mySQL As String
        Try
            mySQL = Me.TableName & "_Load"
            SQLcm.CommandText = mySQL
            SQLcm.Connection = Me.DBWork

            SQLcm.Parameters.AddWithValue("@mvarID", mvarID)
            SQLcm.CommandType = CommandType.StoredProcedure

            ' ExecuteReader needs DBWork to be open already; the reader is consumed and closed
            ' inside GetObject.
            Dim myReader As SqlClient.SqlDataReader = SQLcm.ExecuteReader
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            SQLcm = Nothing

            Load = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same flow as Load, but the lookup value is sMa rather than the current ID, so ID need not be
    ''' set beforehand. After a matching row is read, ID holds that row's ID.
    ''' </summary>
    Public Function LoadByMa(ByVal sMa As String) As Boolean
        Dim SQLcm As New SqlClient.SqlCommand
        Dim mySQL As String
        Try
            mySQL = Me.TableName & "_Load_ByMa"
            SQLcm.CommandText = mySQL
            SQLcm.Connection = Me.DBWork

            SQLcm.Parameters.AddWithValue("@mvarID", sMa)
            SQLcm.CommandType = CommandType.StoredProcedure

            Dim myReader As SqlClient.SqlDataReader = SQLcm.ExecuteReader
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            SQLcm = Nothing

            LoadByMa = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same flow as the parameterless Load, but run against ACCWork and read through the
    ''' OleDbDataReader form of GetObject.
    ''' </summary>
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim SQLcm As New OleDb.OleDbCommand
        Dim mySQL As String
        Try
            mySQL = Me.TableName & "_Load"
            SQLcm.CommandText = mySQL
            SQLcm.Connection = Me.ACCWork

            ' OLE DB binds stored-procedure parameters by position, so the order of AddWithValue
            ' calls matters more than the names.
            SQLcm.Parameters.AddWithValue("@mvarID", mvarID)
            SQLcm.CommandType = CommandType.StoredProcedure

            Dim myReader As OleDb.OleDbDataReader = SQLcm.ExecuteReader
            If Not GetObject(myReader, True) Then Return False
            myReader = Nothing
            SQLcm = Nothing

            Load = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overrides Function Save() As Boolean
        Save = True
    End Function

    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim SQLcm As New OleDb.OleDbCommand
        ' An ID of 0 marks an object never stored, so it is inserted. Otherwise the row is
        ' updated, and its ID is added as the first parameter, ahead of the field values.
        If mvarID = 0 Then
            SQLcm.CommandText = Me.TableName & "_Insert"
        Else
            SQLcm.Parameters.AddWithValue("@mvarID", mvarID)
            SQLcm.CommandText = Me.TableName & "_Update"
        End If

        SQLcm.Connection = Me.ACCWork
        SQLcm.CommandType = CommandType.StoredProcedure

        ' These follow the ID (when present) in a fixed order that must match the parameter order
        ' of the _Insert and _Update procedures, since OLE DB binds by position.
        SQLcm.Parameters.AddWithValue("@mvarmadvcs", mvarmadvcs)
        SQLcm.Parameters.AddWithValue("@mvarcach_tinh_gia", mvarcach_tinh_gia)
        SQLcm.Parameters.AddWithValue("@mvarma_vt", mvarma_vt)
        SQLcm.Parameters.AddWithValue("@mvarten_vt", mvarten_vt)
        SQLcm.Parameters.AddWithValue("@mvardvt", mvardvt)
        SQLcm.Parameters.AddWithValue("@mvartk_vt", mvartk_vt)
        SQLcm.Parameters.AddWithValue("@mvartk_gv", mvartk_gv)
        SQLcm.Parameters.AddWithValue("@mvartk_dt", mvartk_dt)
        SQLcm.Parameters.AddWithValue("@mvartk_tl", mvartk_tl)
        SQLcm.Parameters.AddWithValue("@mvartk_spdd", mvartk_spdd)
        SQLcm.Parameters.AddWithValue("@mvarIn_Lookup", mvarIn_Lookup)

        Try
            SQLcm.ExecuteNonQuery()
            ' After an insert the new key is read back so that a later Save(True) updates this row
            ' instead of inserting another.
            If mvarID = 0 Then
                Dim SQLcm01 As New OleDb.OleDbCommand
                SQLcm01.Connection = Me.ACCWork
                ' @@IDENTITY gives the last identity value produced on this connection, so it must
                ' run on the same ACCWork connection right after the insert. ExecuteScalar returns
                ' an Object that is converted implicitly to Integer.
                SQLcm01.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = SQLcm01.ExecuteScalar
                    SQLcm01 = Nothing
                Catch ex As Exception
                    SQLcm01 = Nothing
                    ' A failure here gets its own message and does not change Save's result; ID
                    ' then stays 0.
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            End If
            ' Reached only when ExecuteNonQuery succeeded; its exception jumps to the Catch below
            ' and yields False.
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        SQLcm = Nothing

    End Function

    ''' <summary>
    ''' Every string field starts as "" rather than Nothing, so Save sends empty strings and
    ''' ToString can trim before anything is loaded.
    ''' </summary>
    Sub New()
        mvarCount += 1
        mvarCountMe = mvarCount
        mvarmadvcs = ""
        mvarma_vt = ""
        mvarten_vt = ""
        mvardvt = ""
        mvartk_vt = ""
        mvartk_gv = ""
        mvartk_dt = ""
        mvartk_tl = ""
        mvartk_spdd = ""
        Me.TableName = "MELREMEX_VIEW_DM_NVL" 'Default database table name
    End Sub
    ''' <summary>
    ''' Does the same setup as the parameterless constructor before applying the given table name.
    ''' </summary>
    Sub New(ByVal Table As String)
        mvarCount += 1
        mvarCountMe = mvarCount
        mvarmadvcs = ""
        mvarma_vt = ""
        mvarten_vt = ""
        mvardvt = ""
        mvartk_vt = ""
        mvartk_gv = ""
        mvartk_dt = ""
        mvartk_tl = ""
        mvartk_spdd = ""

        Me.TableName = "MELREMEX_VIEW_DM_NVL" 'Default database table name
        ' TableName is the prefix for every procedure name. For example, Table = "X" calls X_Load,
        ' X_Insert, X_Update and X_Delete. With the default constructor the name becomes
        ' MELREMEX_VIEW_DM_NVL_Load.
        Me.TableName = Table
    End Sub

    ''' <summary>
    ''' Returns a copy of this object. When IsSave is True it also saves the copy, through the SQL
    ''' Server Save or, with IsAccess, the OLE DB Save. On an exception it shows a message and
    ''' returns Nothing.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As MELREMEX_VIEW_DM_NVL
        Try
            Dim NewCls As New MELREMEX_VIEW_DM_NVL
            ' MemberwiseClone makes a shallow copy of every field, so the copy replaces the
            ' freshly built instance and carries this object's Count, GUID and TableName.
            NewCls = Me.MemberwiseClone
            ' Resetting ID to 0 makes a following Save(True) run _Insert and take a new identity
            ' instead of overwriting the source row.
            NewCls.ID = 0
            If IsSave Then
                If Not IsAccess Then
                    Call NewCls.Save()
                Else
                    NewCls.Save(True)
                End If
            End If
            Return NewCls
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ' Tạo lớp nhằm xóa object
    Public Overrides Function Delete() As Boolean
        Dim SQLcm As New SqlClient.SqlCommand

        ' An ID of 0 means no stored row exists, so it reports success without a database call.
        ' Otherwise an exception shows a message and leaves the result at its default False.
        If mvarID = 0 Then
            Delete = True
        Else
            SQLcm = New SqlClient.SqlCommand
            SQLcm.CommandText = Me.TableName & "_Delete"
            SQLcm.Connection = Me.DBWork
            SQLcm.CommandType = CommandType.StoredProcedure
            SQLcm.Parameters.AddWithValue("@mvarID", mvarID)
            Try
                SQLcm.ExecuteNonQuery()
                Delete = True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        SQLcm = Nothing
    End Function
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim SQLcm As New OleDb.OleDbCommand

        ' Same rule as the SQL Server Delete, run against ACCWork, with False set explicitly when
        ' the command fails.
        If mvarID = 0 Then
            Delete = True
        Else
            SQLcm = New OleDb.OleDbCommand
            SQLcm.CommandText = Me.TableName & "_Delete"
            SQLcm.Connection = Me.ACCWork
            SQLcm.CommandType = CommandType.StoredProcedure
            SQLcm.Parameters.AddWithValue("@mvarID", mvarID)
            Try
                SQLcm.ExecuteNonQuery()
                Delete = True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Delete = False
            End Try
        End If
        SQLcm = Nothing
    End Function
    ''' <summary>
    ''' Passes madvcs, not ID, to TableName_Delete_ByParent, so which rows go is decided by that
    ''' procedure. The ID check still applies: an object with ID 0 returns True without calling it.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim SQLcm As New SqlClient.SqlCommand

        If mvarID = 0 Then
            DeleteByParent = True
        Else
            SQLcm = New SqlClient.SqlCommand
            SQLcm.CommandText = Me.TableName & "_Delete_ByParent"
            SQLcm.Connection = Me.DBWork
            SQLcm.CommandType = CommandType.StoredProcedure
            SQLcm.Parameters.AddWithValue("@mvarmadvcs", mvarmadvcs)
            Try
                SQLcm.ExecuteNonQuery()
                DeleteByParent = True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        SQLcm = Nothing
    End Function
    ''' <summary>
    ''' OLE DB form of DeleteByParent on ACCWork. It keeps the same ID check and madvcs parameter,
    ''' and sets False explicitly when the command fails.
    ''' </summary>
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim SQLcm As New OleDb.OleDbCommand

        If mvarID = 0 Then
            DeleteByParent = True
        Else
            SQLcm = New OleDb.OleDbCommand
            SQLcm.CommandText = Me.TableName & "_Delete_ByParent"
            SQLcm.Connection = Me.ACCWork
            SQLcm.CommandType = CommandType.StoredProcedure
            SQLcm.Parameters.AddWithValue("@mvarmadvcs", mvarmadvcs)
            Try
                SQLcm.ExecuteNonQuery()
                DeleteByParent = True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                DeleteByParent = False
            End Try
        End If
        SQLcm = Nothing
    End Function
End Class

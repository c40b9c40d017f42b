' Maps one record made of a code, a name, a description and a lookup flag to database rows. Each
' operation runs against a SQL Server connection (DBWork) or, through the IsAccess overloads, an
' OLE DB connection (ACCWork). Every command is a stored procedure named TableName plus a suffix
' such as "_Load", "_Insert", "_Update", "_Delete" or "_Delete_ByParent", so the TableName set in
' the constructor picks the procedure set. Load hands its reader to GetObject to fill the fields,
' and Save inserts when ID is 0 and updates otherwise, storing any new key back in ID. Errors
' raised by the database calls are shown in a message box and give a False result.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms
Public Class MELREMEX_VIEW_DM_VV_Cls
    Inherits FentaNor.ZENLETECBaseDataClass

    ''' <summary>
    ''' Shared by all instances and raised by each constructor, so it counts the instances created
    ''' in this process.
    ''' </summary>
    Private Shared mvarCount As Integer
    ''' <summary>
    ''' This instance's sequence number, taken from mvarCount at construction; the first instance
    ''' gets 1.
    ''' </summary>
    Private mvarCountMe As Integer
#Region "Private Var"
    Private mvarIsSpyAction As Boolean = True 'True: thuc hien cac mo ta gia tri cot, false: ko thuc hien
    Private mvarReportFileName As String 'Ten file report de su dung xuat report
#End Region
#Region "Local variables to hold property values"

    ''' <summary>
    ''' An ID of 0 means the record has not been stored; Save, Delete and DeleteByParent all branch
    ''' on it.
    ''' </summary>
    Private mvarID As Integer
    Private mvarma_vv As String = ""
    Private mvarten_vv As String = ""
    Private mvarDien_giai As String = ""
    Private mvarIn_Lookup As Boolean
#End Region

#Region "Properties"    
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property
    'Property IsSpyAction: True - thuc hien cac mo ta gia tri cot, false-ko thuc hien
    Public Property IsSpyAction() As Boolean
        Get
            IsSpyAction = mvarIsSpyAction
        End Get
        Set(ByVal value As Boolean)
            mvarIsSpyAction = value
        End Set
    End Property
    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal value As String)
            mvarReportFileName = value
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


    Public Property ma_vv() As String
        Get
            ma_vv = mvarma_vv
        End Get
        Set(ByVal value As String)
            mvarma_vv = value
        End Set
    End Property

    Public Property ten_vv() As String
        Get
            ten_vv = mvarten_vv
        End Get
        Set(ByVal value As String)
            mvarten_vv = value
        End Set
    End Property

    Public Property Dien_giai() As String
        Get
            Dien_giai = mvarDien_giai
        End Get
        Set(ByVal value As String)
            mvarDien_giai = value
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

#End Region
    ''' <summary>
    ''' Reads only the first row and maps columns by position: 0 ID, 1 ma_vv, 2 ten_vv, 3 Dien_giai,
    ''' 4 In_Lookup, so the procedure's select list must keep that order. DBNull becomes 0, "" or
    ''' False. The reader is closed on both paths. If no row comes back, the fields keep their
    ''' values and the result is still True. IsAccess serves only to tell this overload apart.
    ''' </summary>
    Private Function GetObject(ByRef myReader As OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            If myReader.Read Then

                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarma_vv = IIf(myReader.IsDBNull(1), "", myReader.GetValue(1))
                mvarten_vv = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarDien_giai = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3))
                mvarIn_Lookup = IIf(myReader.IsDBNull(4), False, myReader.GetValue(4))
            End If
            myReader.Close()
            GetObject = True
        Catch ex As Exception
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' SQL Server counterpart of the OLE DB reader overload, with the same column order and null
    ''' defaults.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        Try
            If myReader.Read Then

                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarma_vv = IIf(myReader.IsDBNull(1), "", myReader.GetValue(1))
                mvarten_vv = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
                mvarDien_giai = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3))
                mvarIn_Lookup = IIf(myReader.IsDBNull(4), False, myReader.GetValue(4))
            End If
            myReader.Close()
            GetObject = True
        Catch ex As Exception
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Fetches the row whose key is the current ID, so ID must be set first; with TableName
    ''' "MELREMEX_VIEW_DM_VV" the procedure called is "MELREMEX_VIEW_DM_VV_Load".
    ''' </summary>
    Public Overrides Function Load() As Boolean
        Dim sSQL As String, cnCommand As New SqlCommand
        Try
            sSQL = TableName & "_Load"
            cnCommand.CommandText = sSQL
            cnCommand.Connection = DBWork
            cnCommand.Parameters.AddWithValue("@mvarID", mvarID)
            cnCommand.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader
            myReader = cnCommand.ExecuteReader
            ' GetObject closes the reader, which frees the connection for the next command.
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            cnCommand = Nothing
            Load = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same as Load, but sent through ACCWork as an OLE DB stored-procedure call.
    ''' </summary>
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim sSQL As String, cnCommand As New OleDbCommand
        Try
            sSQL = TableName & "_Load"
            cnCommand.CommandText = sSQL
            cnCommand.Connection = ACCWork
            cnCommand.Parameters.AddWithValue("@mvarID", mvarID)
            cnCommand.CommandType = CommandType.StoredProcedure
            Dim myReader As OleDbDataReader
            myReader = cnCommand.ExecuteReader
            If Not GetObject(myReader, True) Then Return False
            myReader = Nothing
            cnCommand = Nothing
            Load = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' ID chooses between insert and update. With 0 it calls "_Insert" and reads the generated key
    ''' back; with any other value it calls "_Update" keyed by ID. Both cases send the four data
    ''' fields as parameters.
    ''' </summary>
    Public Overrides Function Save() As Boolean

        Dim cnCommand As New SqlCommand

        If mvarID = 0 Then
            cnCommand.CommandText = TableName & "_Insert"
            cnCommand.Parameters.AddWithValue("@mvarID", mvarID)
            ' Marking @mvarID as output lets the insert procedure return the new key in the same
            ' parameter.
            cnCommand.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            cnCommand.Parameters.AddWithValue("@mvarID", mvarID)
            cnCommand.CommandText = TableName & "_Update"

        End If
        cnCommand.Connection = DBWork
        cnCommand.CommandType = CommandType.StoredProcedure
        cnCommand.Parameters.AddWithValue("@mvarma_vv", mvarma_vv)
        cnCommand.Parameters.AddWithValue("@mvarten_vv", mvarten_vv)
        cnCommand.Parameters.AddWithValue("@mvarDien_giai", mvarDien_giai)
        cnCommand.Parameters.AddWithValue("@mvarIn_Lookup", mvarIn_Lookup)
        Dim tr As SqlTransaction

        Try
            ' If BeginTransaction itself fails, tr stays Nothing and the handler skips the
            ' rollback.
            tr = DBWork.BeginTransaction
            cnCommand.Transaction = tr
            cnCommand.ExecuteNonQuery()
            ' The key is read from the parameter the procedure filled, and from then on ID is
            ' nonzero, so a later Save updates this row instead of inserting again.
            If mvarID = 0 Then mvarID = cnCommand.Parameters("@mvarID").Value
            tr.Commit()
            If mvarIsSpyAction Then
            End If
            Save = True
        Catch ex As Exception
            ' Rolling back undoes the insert or update when the command fails, leaving the table
            ' as it was.
            If tr IsNot Nothing Then tr.Rollback()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        cnCommand = Nothing
    End Function
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim cnCommand As New OleDbCommand
        If mvarID = 0 Then
            cnCommand.CommandText = TableName & "_Insert"

        Else
            cnCommand.Parameters.AddWithValue("@mvarID", mvarID)
            cnCommand.CommandText = TableName & "_Update"
        End If
        cnCommand.Connection = ACCWork
        cnCommand.CommandType = CommandType.StoredProcedure
        cnCommand.Parameters.AddWithValue("@mvarma_vv", mvarma_vv)
        cnCommand.Parameters.AddWithValue("@mvarten_vv", mvarten_vv)
        cnCommand.Parameters.AddWithValue("@mvarDien_giai", mvarDien_giai)
        cnCommand.Parameters.AddWithValue("@mvarIn_Lookup", mvarIn_Lookup)
        Try
            cnCommand.ExecuteNonQuery()
            If mvarID = 0 Then
                Dim cnSelect As New OleDbCommand
                cnSelect.Connection = ACCWork
                ' SELECT @@IDENTITY on the same connection returns the last identity value
                ' generated there, which is the row just inserted.
                cnSelect.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = cnSelect.ExecuteScalar
                    cnSelect = Nothing
                Catch ex As Exception
                    cnSelect = Nothing
                    ' If this read fails, the message is shown, ID stays 0 and Save still returns
                    ' True.
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        cnCommand = Nothing
    End Function
    ''' <summary>
    ''' The default constructor uses MELREMEX_VIEW_DM_VV as the procedure name prefix.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mvarCount += 1
        mvarCountMe = mvarCount
        TableName = "MELREMEX_VIEW_DM_VV"
    End Sub
    ''' <summary>
    ''' Table replaces the default prefix, so for example New("X") makes Load call "X_Load".
    ''' </summary>
    Public Sub New(ByVal Table As String)
        MyBase.New()
        mvarCount += 1
        mvarCountMe = mvarCount
        TableName = "MELREMEX_VIEW_DM_VV"
        TableName = Table
    End Sub
   
    ''' <summary>
    ''' MemberwiseClone copies every field, including the instance number, and then ID is reset to 0
    ''' so that an optional Save inserts the copy as a new row instead of overwriting the original.
    ''' IsAccess picks SQL Server (False) or OLE DB (True) for that save.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As MELREMEX_VIEW_DM_VV_Cls
        Dim mNewObj As MELREMEX_VIEW_DM_VV_Cls
        Try
            mNewObj = New MELREMEX_VIEW_DM_VV_Cls
            mNewObj = CType(Me.MemberwiseClone(), MELREMEX_VIEW_DM_VV_Cls)
            mNewObj.ID = 0
            If IsSave Then
                If Not IsAccess Then
                    Call mNewObj.Save()
                Else
                    Call mNewObj.Save(True)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Copy = mNewObj
    End Function
    ''' <summary>
    ''' An unsaved record (ID 0) counts as deleted without any database call. If the command fails,
    ''' the message is shown and the function returns its default False.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim cnCommand As New SqlCommand
        If mvarID = 0 Then
            Delete = True
            Exit Function
        End If
        cnCommand = New SqlCommand
        cnCommand.CommandText = TableName & "_Delete"
        cnCommand.Connection = DBWork
        cnCommand.CommandType = CommandType.StoredProcedure
        cnCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            cnCommand.ExecuteNonQuery()
            Delete = True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        cnCommand = Nothing
    End Function
    ''' <summary>
    ''' OLE DB version of Delete, with the same ID 0 shortcut.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim cnCommand As New OleDbCommand
        If mvarID = 0 Then
            Delete = True
            Exit Function
        End If
        cnCommand = New OleDbCommand
        cnCommand.CommandText = TableName & "_Delete"
        cnCommand.Connection = ACCWork
        cnCommand.CommandType = CommandType.StoredProcedure
        cnCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            cnCommand.ExecuteNonQuery()
            Delete = True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
            Exit Function
        End Try
        cnCommand = Nothing
    End Function
    ''' <summary>
    ''' Deletes by ma_vv through "_Delete_ByParent" instead of by key, yet still skips the call
    ''' while ID is 0, so the record must have been loaded or saved first.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim cnCommand As New SqlCommand
        If mvarID = 0 Then
            DeleteByParent = True
            Exit Function
        End If
        cnCommand = New SqlCommand
        cnCommand.CommandText = TableName & "_Delete_ByParent"
        cnCommand.Connection = DBWork
        cnCommand.CommandType = CommandType.StoredProcedure
        cnCommand.Parameters.AddWithValue("@mvarma_vv", mvarma_vv)
        Try
            cnCommand.ExecuteNonQuery()
            DeleteByParent = True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
        cnCommand = Nothing
    End Function
    ''' <summary>
    ''' OLE DB version of DeleteByParent, with the same ma_vv key and ID 0 shortcut.
    ''' </summary>
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim cnCommand As New OleDbCommand
        If mvarID = 0 Then
            DeleteByParent = True
            Exit Function
        End If
        cnCommand = New OleDbCommand
        cnCommand.CommandText = TableName & "_Delete_ByParent"
        cnCommand.Connection = ACCWork
        cnCommand.CommandType = CommandType.StoredProcedure
        cnCommand.Parameters.AddWithValue("@mvarma_vv", mvarma_vv)
        Try
            cnCommand.ExecuteNonQuery()
            DeleteByParent = True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteByParent = False
            Exit Function
        End Try
        cnCommand = Nothing
    End Function
End Class

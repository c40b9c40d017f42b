Imports System.Data.SqlClient
Imports System.Data.OleDb
''' <summary>
''' One goods group (table DMUC_CHNhomHang by default): FentaNor's BLMaTenParent with the group's
''' Guid, account code and outlet. Count is this instance's own serial number, the key
''' DMUC_CHNhomHang_Coll.Add and Remove use.
''' </summary>
Public Class DMUC_CHNhomHang_Cls
    Inherits BLMaTenParent
    ''' <summary>
    ''' Shared across all instances: each constructor run increments it, so it counts instances
    ''' created in this process and is never stored in the table.
    ''' </summary>
    Private Shared mintCount As Integer
    Private mvarCount As Integer
    ''' <summary>
    ''' Guid.Empty marks a group that has no Guid yet; AddParameters replaces it with a new Guid on
    ''' the first save, and later saves reuse that value.
    ''' </summary>
    Private mvarGuid As Guid = Guid.Empty
    Private mvarAccountCode As String = ""
    Private mvarOutlet As Integer
    Private mvarReportFileName As String

    Public ReadOnly Property Count() As Integer
        Get
            Return mvarCount
        End Get
    End Property
    Public Property Guid() As Guid
        Get
            Return mvarGuid
        End Get
        Set(ByVal Value As Guid)
            mvarGuid = Value
        End Set
    End Property
    Public Property AccountCode() As String
        Get
            Return mvarAccountCode
        End Get
        Set(ByVal Value As String)
            mvarAccountCode = Value
        End Set
    End Property
    Public Property Outlet() As Integer
        Get
            Return mvarOutlet
        End Get
        Set(ByVal Value As Integer)
            mvarOutlet = Value
        End Set
    End Property
    Public Property ReportFileName() As String
        Get
            Return mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property

    ''' <summary>
    ''' Edits this group in DMUC_CHNhomHang_Frm. Nothing is saved; True on OK.
    ''' </summary>
    Public Overloads Function Show(Optional ByVal frmCaption As String = "") As Boolean
        Dim frm As New DMUC_CHNhomHang_Frm
        Try
            If Trim(frmCaption) <> "" Then frm.Text = frmCaption
            ' The form gets this instance itself rather than a copy, so edits made in the dialog
            ' change this object's properties even though nothing is written to the database.
            frm.mObject = Me
            frm.ShowObject()
            frm.SetStatusControls()
            ' True only when the dialog closes with OK; Cancel or closing the window gives False.
            Show = (frm.ShowDialog() = DialogResult.OK)
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Repeat entry of groups under this one (Parent = ID) into Col, saved when Col.IsSaveInput.
    ''' </summary>
    Public Function InputData(ByRef Col As DMUC_CHNhomHang_Coll, Optional ByVal frmCaption As String = "") As Boolean
        Dim frm As New DMUC_CHNhomHang_Frm
        Try
            If Trim(frmCaption) <> "" Then frm.Text = frmCaption
            frm.InputData = True
            frm.Col = Col
            frm.IsSaveInput = Col.IsSaveInput
            ' This instance becomes the parent of each new entry, while the form edits a fresh
            ' object built with the collection's table name and title.
            frm.mObjectParent = Me
            frm.mObject = New DMUC_CHNhomHang_Cls(Col.TableName)
            frm.mObject.Title = Col.Title
            frm.ResetControls()
            InputData = (frm.ShowDialog() = DialogResult.OK)
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Typed As Object and called late-bound so both the SqlCommand and the OleDbCommand overloads
    ''' can share it. The order of these parameters follows the procedure's parameter list, which
    ''' matters for OleDb because it binds parameters by position, not by name.
    ''' </summary>
    Private Sub AddParameters(ByVal cmd As Object)
        cmd.Parameters.AddWithValue("@mvarParent", Parent)
        cmd.Parameters.AddWithValue("@mvarMa", Ma)
        cmd.Parameters.AddWithValue("@mvarTen", Ten)
        cmd.Parameters.AddWithValue("@mvarGhiChu", GhiChu)
        If mvarGuid = Guid.Empty Then mvarGuid = Guid.NewGuid
        cmd.Parameters.AddWithValue("@mvarGuid", mvarGuid)
        cmd.Parameters.AddWithValue("@mvarAccountCode", mvarAccountCode)
        cmd.Parameters.AddWithValue("@mvarOutlet", mvarOutlet)
    End Sub

    Public Overloads Function Save() As Boolean
        Dim cmd As New SqlCommand
        ' ID = 0 means the row is new: the insert procedure is called and hands the new key back
        ' through the output parameter.
        If ID = 0 Then
            cmd.CommandText = TableName & "_Insert"
            cmd.Parameters.AddWithValue("@mvarID", 0)
            cmd.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            cmd.CommandText = TableName & "_Update"
            cmd.Parameters.AddWithValue("@mvarID", ID)
        End If
        cmd.Connection = DBWork
        cmd.CommandType = CommandType.StoredProcedure
        AddParameters(cmd)
        Try
            cmd.ExecuteNonQuery()
            ' Copying the new key into ID makes any later Save on this instance run the update
            ' procedure instead of inserting a second row.
            If ID = 0 Then ID = CInt(cmd.Parameters("@mvarID").Value)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' IsAccess only selects this OleDb overload; its value is never read or changed.
    ''' </summary>
    Public Overloads Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDbCommand
        If ID = 0 Then
            ' Unlike the SQL insert, no ID parameter is sent here, so the first parameter bound is
            ' the parent value from AddParameters.
            cmd.CommandText = TableName & "_Insert"
        Else
            cmd.CommandText = TableName & "_Update"
            cmd.Parameters.AddWithValue("@mvarID", ID)
        End If
        cmd.Connection = ACCWork
        cmd.CommandType = CommandType.StoredProcedure
        AddParameters(cmd)
        Try
            cmd.ExecuteNonQuery()
            If ID = 0 Then
                ' SELECT @@IDENTITY on the same connection returns the identity value created by
                ' the insert that just ran.
                Dim cmdID As New OleDbCommand("SELECT @@IDENTITY", ACCWork)
                ID = CInt(cmdID.ExecuteScalar)
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Sub New()
        Me.New("DMUC_CHNhomHang")
    End Sub
    ''' <summary>
    ''' Each construction bumps the shared counter and keeps its value: for example, the third
    ''' instance created gets Count = 3, and that number is the key the collection uses.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        MyBase.New(Table)
        mintCount += 1
        mvarCount = mintCount
    End Sub
End Class

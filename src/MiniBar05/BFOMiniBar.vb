Imports System.Data.SqlClient
Imports ChiTietSoLuongVatTu1
''' <summary>
''' A room's mini bar: its room number and the goods stocked in it (norm lines in
''' DATA_FOChiTietDinhMucHangHoaMiniBar). Stored in DMUC_FOMiniBar unless TableName is changed.
''' </summary>
Public Class BFOMiniBar
    Inherits FentaNor.ZENLETECBaseDataClass

    ''' <summary>
    ''' ID 0 marks a mini bar not yet stored. Save inserts in that case and then takes the new key,
    ''' and ShareConnection copies this value as Parent onto every goods line.
    ''' </summary>
    Private mvarID As Integer
    Private mvarSo As String = ""
    ''' <summary>
    ''' ShareConnection copies this collection's TableName onto each line, so every goods line is
    ''' read and saved through this table name and not the mini bar's.
    ''' </summary>
    Private mvarHangHoa As New BLColChiTietSoLuongVatTu1("DATA_FOChiTietDinhMucHangHoaMiniBar")

    Public Sub New()
        TableName = "DMUC_FOMiniBar"
    End Sub

    Public Property ID() As Integer
        Get
            Return mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property
    ''' <summary>Room number.</summary>
    Public Property So() As String
        Get
            Return mvarSo
        End Get
        Set(ByVal Value As String)
            mvarSo = Value
        End Set
    End Property
    Public ReadOnly Property HangHoa() As BLColChiTietSoLuongVatTu1
        Get
            Return mvarHangHoa
        End Get
    End Property

    ''' <summary>
    ''' Lines added after this call keep their old connections and Parent until it runs again. For
    ''' that reason Load, Save and Show each call it before they touch the lines, and Save calls it
    ''' only after an insert has set ID.
    ''' </summary>
    Private Sub ShareConnection()
        mvarHangHoa.DBWork = DBWork
        mvarHangHoa.ACCWork = ACCWork
        mvarHangHoa.DataIOMethod = DataIOMethod
        mvarHangHoa.Title = Title
        For Each mObj As BLChiTietSoLuongVatTu1 In mvarHangHoa
            mObj.DBWork = DBWork
            mObj.ACCWork = ACCWork
            mObj.TableName = mvarHangHoa.TableName
            mObj.Parent = mvarID
        Next
    End Sub

    ''' <summary>
    ''' Reads So from column 1 of the first row. With no row, So keeps its value, but the goods
    ''' lines are still loaded. On any error it shows a message and returns False.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        Dim myCmd As New SqlCommand(TableName & "_Load", DBWork)
        myCmd.CommandType = CommandType.StoredProcedure
        myCmd.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            ' Using closes the reader before LoadByParent sends further commands on the same
            ' DBWork connection.
            Using myReader As SqlDataReader = myCmd.ExecuteReader()
                ' IIf evaluates both branches, so GetValue runs even on a null column. The null
                ' check then picks "" instead.
                If myReader.Read Then mvarSo = IIf(myReader.IsDBNull(1), "", myReader.GetValue(1))
            End Using
            ShareConnection()
            Return mvarHangHoa.LoadByParent(mvarID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same steps as Load, but on ACCWork, and it passes True to LoadByParent.
    ''' </summary>
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim myCmd As New OleDb.OleDbCommand(TableName & "_Load", ACCWork)
        myCmd.CommandType = CommandType.StoredProcedure
        myCmd.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            Using myReader As OleDb.OleDbDataReader = myCmd.ExecuteReader()
                If myReader.Read Then mvarSo = IIf(myReader.IsDBNull(1), "", myReader.GetValue(1))
            End Using
            ShareConnection()
            Return mvarHangHoa.LoadByParent(mvarID, True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>Inserts (leaving the new key in ID) or updates the mini bar, then its goods lines.</summary>
    Public Overrides Function Save() As Boolean
        Dim myCmd As New SqlCommand
        If mvarID = 0 Then
            myCmd.CommandText = TableName & "_Insert"
            ' The key is sent as an output parameter, so the insert procedure hands the new ID
            ' back through it.
            myCmd.Parameters.AddWithValue("@mvarID", mvarID)
            myCmd.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            myCmd.CommandText = TableName & "_Update"
            myCmd.Parameters.AddWithValue("@mvarID", mvarID)
        End If
        myCmd.Connection = DBWork
        myCmd.CommandType = CommandType.StoredProcedure
        myCmd.Parameters.AddWithValue("@mvarSo", mvarSo)
        Try
            myCmd.ExecuteNonQuery()
            ' Only an insert changes ID here. For example, if the procedure returns 17, ID becomes
            ' 17, and ShareConnection then gives every line Parent 17 before the lines are saved.
            If mvarID = 0 Then mvarID = myCmd.Parameters("@mvarID").Value
            ShareConnection()
            For Each mObj As BLChiTietSoLuongVatTu1 In mvarHangHoa
                ' The loop stops at the first line that fails. The mini bar row and any lines
                ' saved before it stay written, and the result is False.
                If Not mObj.Save() Then Return False
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim myCmd As New OleDb.OleDbCommand
        ' The Access insert sends no key parameter. The new ID is read afterwards.
        If mvarID = 0 Then
            myCmd.CommandText = TableName & "_Insert"
        Else
            myCmd.CommandText = TableName & "_Update"
            myCmd.Parameters.AddWithValue("@mvarID", mvarID)
        End If
        myCmd.Connection = ACCWork
        myCmd.CommandType = CommandType.StoredProcedure
        myCmd.Parameters.AddWithValue("@mvarSo", mvarSo)
        Try
            myCmd.ExecuteNonQuery()
            ' SELECT @@IDENTITY must run on ACCWork right after the insert and before any line
            ' save, which would insert on the same connection.
            If mvarID = 0 Then mvarID = New OleDb.OleDbCommand("SELECT @@IDENTITY", ACCWork).ExecuteScalar()
            ShareConnection()
            For Each mObj As BLChiTietSoLuongVatTu1 In mvarHangHoa
                If Not mObj.Save(True) Then Return False
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the mini-bar dialog listing the stocked goods. The first row adds goods chosen from
    ''' mColHangHoa; a double-clicked line is edited. The lines are stored by Save. True on OK.
    ''' </summary>
    Public Function Show(ByRef mColHangHoa As DorriVan.BLColVatTu1, Optional ByRef frmCaption As String = "") As Boolean
        Dim frm As New frmMiniBar
        Try
            ' The caption changes only when frmCaption is not blank, and the room number is
            ' appended to it.
            If Trim(frmCaption) <> "" Then frm.Text = frmCaption & " " & mvarSo
            ShareConnection()
            frm.mObject = Me
            frm.ColHangHoa = mColHangHoa
            frm.ShowHangHoa()
            ' Returns True only when the dialog closes with OK. Nothing is saved here, so the
            ' caller must call Save.
            Show = (frm.ShowDialog() = DialogResult.OK)
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class

Imports System.Data.SqlClient
Imports BNH_SECURYTY05
''' <summary>
''' One amenity norm of a room (table DMUC_CHDoTieuHaoPhong): a MELREMEX material and the quantity a
''' room uses, with the user and time of the last change (NguoiDung, TGTN) and of the creation
''' (NguoiDung2, TGTN2). 1/1/1900 marks a time that is not set.
''' </summary>
Public Class DMUC_CHDoTieuHaoPhong_Cls
    Inherits FentaNor.ZENLETECBaseDataClass
    ''' <summary>
    ''' ReportFileName is not read by Load or written by Save.
    ''' </summary>
    Public Property ReportFileName As String
    Public Property ID As Integer
    Public Property Parent As Integer
    Public Property Room As Integer
    Public Property RoomNo As String = ""
    Public Property Ma_VT_MELREMEX As String = ""
    Public Property Ten_VT_MELREMEX As String = ""
    Public Property SoLuong As Double
    Public Property NguoiDung As New BSNguoiDung
    ''' <summary>
    ''' TGTN and TGTN2 start at the 1/1/1900 marker. Save sends the current time in place of that
    ''' marker, so a new row is stamped when it is first saved.
    ''' </summary>
    Public Property TGTN As Date = #1/1/1900#
    Public Property NguoiDung2 As New BSNguoiDung
    Public Property TGTN2 As Date = #1/1/1900#

    Public Sub New()
        TableName = "DMUC_CHDoTieuHaoPhong"
    End Sub
    Public Sub New(ByVal Table As String)
        TableName = Table
    End Sub

    ''' <summary>Loads the row whose key is ID (columns in the order of the fields above).</summary>
    Public Overrides Function Load() As Boolean
        Try
            ' The procedure name comes from TableName. With the default constructor this is
            ' "DMUC_CHDoTieuHaoPhong_Load", while the other constructor sends the same parameters
            ' to another table's procedures. DBWork must already be an open connection.
            Dim cmd As New SqlCommand(Me.TableName & "_Load", Me.DBWork)
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.AddWithValue("@mvarID", ID)
            Using r As SqlDataReader = cmd.ExecuteReader
                ' If no row has this ID, every field keeps its earlier value and Load still
                ' returns True.
                If r.Read Then
                    ' Column 0, the key, is skipped because ID already holds it. A NULL column
                    ' becomes 0, "" or 1/1/1900.
                    Parent = IIf(r.IsDBNull(1), 0, r.GetValue(1))
                    Room = IIf(r.IsDBNull(2), 0, r.GetValue(2))
                    RoomNo = IIf(r.IsDBNull(3), "", r.GetValue(3))
                    Ma_VT_MELREMEX = IIf(r.IsDBNull(4), "", r.GetValue(4))
                    Ten_VT_MELREMEX = IIf(r.IsDBNull(5), "", r.GetValue(5))
                    SoLuong = IIf(r.IsDBNull(6), 0, r.GetValue(6))
                    NguoiDung.ID = IIf(r.IsDBNull(7), 0, r.GetValue(7))
                    TGTN = IIf(r.IsDBNull(8), #1/1/1900#, r.GetValue(8))
                    NguoiDung2.ID = IIf(r.IsDBNull(9), 0, r.GetValue(9))
                    TGTN2 = IIf(r.IsDBNull(10), #1/1/1900#, r.GetValue(10))
                End If
            End Using
            ' The users load after the reader is closed, on the same connection.
            For Each u In {NguoiDung, NguoiDung2}
                u.DBWork = Me.DBWork
                u.DataIOMethod = Me.DataIOMethod
                ' A user ID of 0 is not loaded, so the default BSNguoiDung stays in place.
                If u.ID <> 0 Then u.Load()
            Next
            Return True
        Catch ex As Exception
            ' Errors are shown in a message box and reported as False instead of being rethrown.
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>ID 0 inserts and reads the new ID back; any other ID updates that row.</summary>
    Public Overrides Function Save() As Boolean
        ' ID 0 picks the _Insert procedure and any other ID picks _Update. For a new norm with ID
        ' 0, "DMUC_CHDoTieuHaoPhong_Insert" runs, and @mvarID becomes InputOutput so the procedure
        ' can return the new key.
        Dim cmd As New SqlCommand(Me.TableName & If(ID = 0, "_Insert", "_Update"), Me.DBWork)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.AddWithValue("@mvarID", ID)
        If ID = 0 Then cmd.Parameters("@mvarID").Direction = ParameterDirection.InputOutput
        cmd.Parameters.AddWithValue("@mvarParent", Parent)
        cmd.Parameters.AddWithValue("@mvarRoom", Room)
        cmd.Parameters.AddWithValue("@mvarRoomNo", RoomNo)
        cmd.Parameters.AddWithValue("@mvarMa_VT_MELREMEX", Ma_VT_MELREMEX)
        cmd.Parameters.AddWithValue("@mvarTen_VT_MELREMEX", Ten_VT_MELREMEX)
        cmd.Parameters.AddWithValue("@mvarSoLuong", SoLuong)
        ' A user object set to Nothing is sent as ID 0.
        cmd.Parameters.AddWithValue("@mvarNguoiDung", If(NguoiDung Is Nothing, 0, NguoiDung.ID))
        cmd.Parameters.AddWithValue("@mvarTGTN", If(TGTN = #1/1/1900#, Now, TGTN))
        cmd.Parameters.AddWithValue("@mvarNguoiDung2", If(NguoiDung2 Is Nothing, 0, NguoiDung2.ID))
        cmd.Parameters.AddWithValue("@mvarTGTN2", If(TGTN2 = #1/1/1900#, Now, TGTN2))
        Try
            cmd.ExecuteNonQuery()
            ' Once the new key is stored, a second Save on the same object runs an update instead
            ' of another insert.
            If ID = 0 Then ID = cmd.Parameters("@mvarID").Value
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Overrides Function Delete() As Boolean
        Try
            ' The row is removed by ID alone. The object's fields, ID included, are left as they
            ' were.
            Dim cmd As New SqlCommand(Me.TableName & "_Delete", Me.DBWork)
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.AddWithValue("@mvarID", ID)
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class

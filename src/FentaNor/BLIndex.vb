' Keeps a named record (ID and Ten) in step with a database and an edit dialog. Load, Save and
' Delete call stored procedures named TableName_Load, _Insert, _Update and _Delete. The
' parameterless versions use SQL Server through DBWork, and the IsAccess overloads use Access
' through ACCWork over OleDb. Show binds the dialog's textbox with SetControlToObject, fills it
' with ShowObject, and on OK reads it back with TakeObject, so binding must come first.
' ShowToListView writes the record into a list view row whose Tag points back to this object.
Imports System.Data.SqlClient
Public Class BLIndex
Inherits ZENLETECBaseDataClass
#Region "Chức năng chung"
    Private Shared mintCount As Integer
#End Region

#Region "Cấu trúc"
    ''' <summary>
    ''' Declared WithEvents so the key and focus handlers below attach to whichever textbox
    ''' SetControlToObject assigns; it is Nothing until then.
    ''' </summary>
    Private WithEvents txtTen As TextBox
#End Region

#Region "Các thuộc tính"
    Private mvarID As Integer 'local copy
    Public Property ID() As Integer
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property
    Private mvarTen As String = "" 'local copy
    Public Property Ten() As String
        Get
            Ten = mvarTen
        End Get
        'Lệnh Set là bắt buộc nếu bạn muốn giá trị này được gán từ một đối tượng khác
        Set(ByVal Value As String)
            mvarTen = Value
        End Set
    End Property
#End Region

#Region "Các phương thức thao tác giao diện"
    ''' <summary>
    ''' A caption or label replaces the form's default only when it is non-blank after Trim. Returns
    ''' True only when the dialog closes with OK, and only then is Ten overwritten; on cancel Ten
    ''' keeps its old value.
    ''' </summary>
    Public Function Show(Optional ByRef frmCaption As String = "", Optional ByRef lblTen As String = "") As Boolean

        Dim frm As New frmIndex
        Try
            If Trim(frmCaption) <> "" Then
                frm.Text = frmCaption
            End If
            If Trim(lblTen) <> "" Then
                frm.lblTen.Text = lblTen
            End If
            ' Binding must precede ShowObject, otherwise txtTen is Nothing and ShowObject fails
            ' into its Catch.
            SetControlToObject(frm)
            ShowObject()
            frm.ShowDialog()
            If frm.DialogResult = DialogResult.OK Then
                TakeObject()
                Show = True
            Else
                Show = False
            End If
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' mForm is late-bound, so any form exposing a txtTen member works; if the member is missing,
    ''' the error is shown and False returned.
    ''' </summary>
    Public Function SetControlToObject(ByRef mForm As Object) As Boolean
        Try
            'Tao lien ket cac doi tuong voi form
            txtTen = CType(mForm.txtTen, TextBox)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function
    Private Function ShowObject() As Boolean
        Try
            txtTen.Text = mvarTen
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function
    Protected Friend Function TakeObject() As Boolean
        Try
            ' Surrounding spaces are dropped, so "  Ha Noi " is stored as "Ha Noi".
            mvarTen = txtTen.Text.Trim
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function

#End Region

#Region "Các phương thức Load, lưu, xóa đối tượng"

    ''' <summary>
    ''' Looks up the row for the current mvarID and expects the ID in column 0 and the name in
    ''' column 1; NULLs become 0 and "". If no row comes back it returns False and leaves the fields
    ''' unchanged. Errors are not caught here and reach the caller.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        Dim blnOK As Boolean = False
        Dim strLoad As String = TableName & "_" & "Load"
        Dim cmd As SqlCommand
        cmd = New SqlCommand
        cmd.CommandText = strLoad
        cmd.Connection = DBWork

        cmd.Parameters.AddWithValue("@mvarID", mvarID)
        cmd.CommandType = CommandType.StoredProcedure
        ' DBWork must already be open; ExecuteReader does not open it.
        Dim dr As SqlDataReader = cmd.ExecuteReader
        If dr.Read Then
            mvarID = IIf(dr.IsDBNull(0), 0, dr.GetValue(0))
            mvarTen = IIf(dr.IsDBNull(1), "", dr.GetValue(1))
            blnOK = True
        End If
        dr.Close()
        Return blnOK
    End Function

    ''' <summary>
    ''' Uses the same column layout as the SQL Server version, but failures are caught: the reader
    ''' is closed, the message is shown under Title, and False is returned.
    ''' </summary>
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim blnOK As Boolean = False
        Dim dr As OleDb.OleDbDataReader
        Try
            blnOK = False
            Dim strLoad As String = TableName & "_" & "Load"
            Dim cmd As New OleDb.OleDbCommand
            cmd.CommandText = strLoad
            cmd.Connection = ACCWork

            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandType = CommandType.StoredProcedure
            dr = cmd.ExecuteReader
            If dr.Read Then
                mvarID = IIf(dr.IsDBNull(0), 0, dr.GetValue(0))
                mvarTen = IIf(dr.IsDBNull(1), "", dr.GetValue(1))
                blnOK = True
            End If
            dr.Close()
        Catch ex As Exception
            ' dr is still Nothing when the failure happens before ExecuteReader, hence the Nothing
            ' check.
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return blnOK
    End Function

    Public Overrides Function Save() As Boolean
        Try
            Dim cmd As New SqlCommand

            If mvarID = 0 Then
                cmd.CommandText = TableName & "_" & "Insert"
                cmd.Parameters.AddWithValue("@mvarID", mvarID)
                cmd.Parameters.Item("@mvarID").Direction = ParameterDirection.Output
            Else
                cmd.Parameters.AddWithValue("@mvarID", mvarID)

                cmd.CommandText = TableName & "_" & "Update"
            End If
            cmd.Connection = DBWork
            cmd.CommandType = CommandType.StoredProcedure

            cmd.Parameters.AddWithValue("@mvarTen", mvarTen)

            cmd.ExecuteNonQuery()

            If mvarID = 0 Then
                ' Example: a new object with ID 0 whose Insert procedure sets the output to 15 now
                ' holds 15, so the next Save runs Update.
                mvarID = cmd.Parameters.Item("@mvarID").Value
            End If
            cmd = Nothing
            Return True
        Catch ex As Exception
            ' After an error the function ends without assigning a result, so it returns False.
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function

    ''' <summary>
    ''' OleDb binds parameters by position, so for Update the ID is added before the name. Insert
    ''' passes only the name, and the new ID is fetched afterwards.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDb.OleDbCommand

        If mvarID = 0 Then
            cmd.CommandText = TableName & "_" & "Insert"
        Else
            cmd.Parameters.AddWithValue("@mvarID", mvarID)

            cmd.CommandText = TableName & "_" & "Update"
        End If
        cmd.Connection = ACCWork
        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.AddWithValue("@mvarTen", mvarTen)

        Try
            cmd.ExecuteNonQuery()

            If mvarID = 0 Then
                Dim cmd1 As New OleDb.OleDbCommand
                cmd1.Connection = ACCWork
                ' @@IDENTITY gives the last identity generated on this connection, so it must run
                ' on ACCWork right after the insert.
                cmd1.CommandText = "SELECT @@IDENTITY"
                Try
                    mvarID = cmd1.ExecuteScalar()
                    cmd1 = Nothing
                Catch ex As Exception
                    cmd1 = Nothing
                    ' If this lookup fails, Save still returns True while mvarID stays 0.
                    MessageBox.Show(ex.Message.ToString & vbCr & "Can't get object's ID after inserted to database", Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Save = False
        End Try
        cmd = Nothing
    End Function

    'Tu dong goi phim TAB khi go phim RETURN
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTen.KeyDown
        ' Pressing Enter sends a TAB keystroke, which moves focus to the next control.
        If e.KeyCode = Keys.Enter Then Call System.Windows.Forms.SendKeys.Send("{TAB}")
    End Sub

    'Làm nổi bật dòng hiện thời
    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTen.GotFocus
        ' Read-only boxes keep their colour; only editable ones turn yellow while focused.
        If Not sender.ReadOnly Then sender.BackColor = Color.Yellow
    End Sub


    'Bỏ dòng được làm nổi bật
    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTen.LostFocus
        If Not sender.ReadOnly Then sender.BackColor = Color.White
    End Sub

#End Region

#Region "Ham khoi tao lop"
    ''' <summary>
    ''' mintCount is shared by all instances and only ever incremented.
    ''' </summary>
    Public Sub New()
        mintCount += 1
    End Sub
    ''' <summary>
    ''' Table becomes the prefix of every procedure name; for example "DiaChi" gives "DiaChi_Load".
    ''' </summary>
    Public Sub New(ByVal Table As String)
        mintCount += 1
        Me.TableName = Table
    End Sub
#End Region


#Region "Liên quan tới LV"
    ''' <summary>
    ''' Given a ListView, it appends an item with one extra subitem per column. With 2 columns,
    ''' SubItems holds 3 entries, so index 1 exists. Given a ListViewItem, that item must already
    ''' have SubItems(1). Tag links the row back to this object.
    ''' </summary>
    Public Function ShowToListView(ByVal Lv As Object) As Boolean
        Dim Lvw As ListViewItem
        If TypeOf (Lv) Is ListView Then
            Dim lvTmp As ListView
            lvTmp = Lv
            Lvw = lvTmp.Items.Add("")
            Dim i As Integer
            For i = 1 To lvTmp.Columns.Count
                Lvw.SubItems.Add("")
            Next
        Else
            Lvw = Lv
        End If
        Lvw.Tag = Me
        Lvw.Text = mvarTen
        Lvw.SubItems.Item(1).Text = mvarTen

        Lvw = Nothing
    End Function
    ''' <summary>
    ''' Updates the row at nPos, or the given item inside its own list view. Ten goes into Text only
    ''' when the list view has exactly one column; other column counts leave the text as it was.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer) As Boolean

        Dim Lvw As ListViewItem
        Dim lvTmp As ListView
        If TypeOf (Lv) Is ListView Then
            lvTmp = Lv
            Lvw = lvTmp.Items(nPos)
        Else
            Lvw = Lv
            lvTmp = Lvw.ListView
        End If
        With Lvw
            .Tag = Me
            Dim nSubItemCount As Integer = lvTmp.Columns.Count
            Select Case nSubItemCount
                Case 1
                    .Text = mvarTen

            End Select
        End With

        Lvw = Nothing
        lvTmp = Nothing
    End Function
#End Region

#Region "Mo ta cac phuong thuc khac"

    ''' <summary>
    ''' An ID of 0 means the record was never saved, so it returns True without touching the
    ''' database. A failed delete is shown and returns False.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim cmd As New SqlCommand


        If mvarID = 0 Then Return True


        cmd = New SqlCommand
        cmd.CommandText = TableName & "_" & "Delete"
        cmd.Connection = DBWork
        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            cmd.ExecuteNonQuery()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
        End Try

        cmd = Nothing
    End Function

    ''' <summary>
    ''' Same rule on Access: an unsaved object is skipped and reported as deleted.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDb.OleDbCommand


        If mvarID = 0 Then Return True


        cmd.CommandText = TableName & "_" & "Delete"
        cmd.Connection = ACCWork
        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            cmd.ExecuteNonQuery()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
        End Try

        cmd = Nothing

    End Function

    ''' <summary>
    ''' Controls that display items through ToString show the trimmed name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Try
            ToString = mvarTen.Trim
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' The copy shares the same connection objects, Title, TableName and DataIOMethod, and copies
    ''' Ten but not ID. Its ID is therefore 0, and saving it inserts a new row.
    ''' </summary>
    Public Overridable Function Copy() As BLIndex
        Try

            Copy = New BLIndex
            Copy.Title = Title
            Copy.TableName = TableName
            Copy.DataIOMethod = DataIOMethod
            Copy.ACCWork = ACCWork
            Copy.DBWork = DBWork

            Copy.Ten = mvarTen

        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Copy
    End Function
#End Region
End Class

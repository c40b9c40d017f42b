' Edits one unit-price record for a material (an import price, an export price, a date and a note)
' through a modal form, and stores it through stored procedures named after TableName. Show drives
' the dialog: SetControlToObject binds the form's controls to the WithEvents fields, ShowObject
' copies the fields into them, and TakeObject copies them back only when the dialog ends with OK.
' Load, Save, Delete and DeleteByParent share the DBWork connection and the mvarID key. The
' related material is held as a BLVatTu object whose ID is stored here and whose name is shown.
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms
Imports FentaNor
Public Class BLDonGiaVatTu
    Inherits ZENLETECBaseDataClass
    ''' <summary>
    ''' Shared by every instance and incremented once per construction in New.
    ''' </summary>
    Private Shared mintCount As Integer
    ''' <summary>
    ''' Clears the five text boxes. SetControlToObject must have run first; otherwise the fields are
    ''' Nothing, the exception is shown, and the result is False.
    ''' </summary>
    Public Function ResetControls(ByRef mForm As Object) As Boolean
        Try

            txtVatTu.Text = ""
            txtNgayThang.Text = ""
            txtDonGiaNhap.Text = ""
            txtDonGiaXuat.Text = ""
            txtGhiChu.Text = ""

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Private WithEvents txtVatTu As TextBox
    Private WithEvents txtNgayThang As TextBox
    Private WithEvents txtDonGiaNhap As TextBox
    Private WithEvents txtDonGiaXuat As TextBox
    Private WithEvents txtGhiChu As TextBox
    Private WithEvents cmdOK As Button
    Private WithEvents cmdCancel As Button
    Private WithEvents cmdNone As Button
    ''' <summary>
    ''' Zero marks a record not yet in the database: Save then inserts, and Delete and
    ''' DeleteByParent do nothing.
    ''' </summary>
    Public Property ID() As Integer
        Get
            ID = mvarID
        End Get
        Set(ByVal value As Integer)
            mvarID = value
        End Set
    End Property
    Private mvarID As Integer
    Public Property VatTu() As BLVatTu
        Get
            VatTu = mvarVatTu
        End Get
        Set(ByVal value As BLVatTu)
            mvarVatTu = value
        End Set
    End Property
    Private mvarVatTu As BLVatTu
    Public Property NgayThang() As Date
        Get
            NgayThang = mvarNgayThang
        End Get
        Set(ByVal value As Date)
            mvarNgayThang = value
        End Set
    End Property
    Private mvarNgayThang As Date
    Public Property DonGiaNhap() As Double
        Get
            DonGiaNhap = mvarDonGiaNhap
        End Get
        Set(ByVal value As Double)
            mvarDonGiaNhap = value
        End Set
    End Property
    Private mvarDonGiaNhap As Double
    Public Property DonGiaXuat() As Double
        Get
            DonGiaXuat = mvarDonGiaXuat
        End Get
        Set(ByVal value As Double)
            mvarDonGiaXuat = value
        End Set
    End Property
    Private mvarDonGiaXuat As Double
    Public Property GhiChu() As String
        Get
            GhiChu = mvarGhiChu
        End Get
        Set(ByVal value As String)
            mvarGhiChu = value
        End Set
    End Property
    Private mvarGhiChu As String
    Public Function Show(Optional ByVal frmCaption As String = "") As Boolean
        ' The order matters: controls must be bound before ShowObject writes to them, and
        ' TakeObject reads them only after the modal dialog has closed.
        Try
            Dim frm As New frmDonGiaVatTu
            If Trim(frmCaption) <> "" Then frm.Text = frmCaption
            SetControlToObject(frm)
            ShowObject()
            frm.ShowDialog()
            If frm.DialogResult = DialogResult.OK Then
                TakeObject()
                Show = True
            Else
                Show = False
            End If
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Members are read by name through late binding, so a form without one of these controls
    ''' raises an exception and returns False. Assigning to the WithEvents fields attaches the
    ''' Handles handlers below to that form's controls.
    ''' </summary>
    Public Function SetControlToObject(ByRef mForm As Object) As Boolean
        Try
            txtVatTu = mForm.txtVatTu
            txtNgayThang = mForm.txtNgayThang
            txtDonGiaNhap = mForm.txtDonGiaNhap
            txtDonGiaXuat = mForm.txtDonGiaXuat
            txtGhiChu = mForm.txtGhiChu
            cmdOK = mForm.cmdOk
            cmdCancel = mForm.cmdCancel
            cmdNone = mForm.cmdNone
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Public Function ShowObject() As Boolean
        Try
            txtVatTu.Text = mvarVatTu.Ten.Trim
            ' A date on or before 1/1/1900, including an unset Date, shows as an empty box.
            txtNgayThang.Text = IIf(mvarNgayThang > #1/1/1900#, Format(mvarNgayThang, "MM/dd/yyyy"), "")
            ' Positive prices are grouped with two decimals, so 1234.5 shows as "1,234.50".
            txtDonGiaNhap.Text = IIf(mvarDonGiaNhap > 0, Format(mvarDonGiaNhap, "###,###.00"), 0)
            txtDonGiaXuat.Text = IIf(mvarDonGiaXuat > 0, Format(mvarDonGiaXuat, "###,###.00"), 0)
            txtGhiChu.Text = mvarGhiChu.Trim
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Public Function TakeObject() As Boolean
        Try
            ' The date is parsed first, so empty or unparsable text fails here before any field
            ' changes. The exception is shown and the function returns False.
            mvarNgayThang = CDate(txtNgayThang.Text.Trim)
            ' An empty price box is read as 0.
            mvarDonGiaNhap = If(txtDonGiaNhap.Text.Trim <> "", CDbl(txtDonGiaNhap.Text.Trim), 0)
            mvarDonGiaXuat = If(txtDonGiaXuat.Text.Trim <> "", CDbl(txtDonGiaXuat.Text.Trim), 0)
            mvarGhiChu = txtGhiChu.Text.Trim
            ' The material box shows the material's name; a material ID typed in its place is taken.
            If txtVatTu.Text.Trim <> mvarVatTu.Ten.Trim Then mvarVatTu.ID = Val(txtVatTu.Text)
            TakeObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function Load() As Boolean
        Dim DR As SqlClient.SqlDataReader
        Try
            ' The stored procedure name is TableName plus "_Load", called with this record's ID.
            Dim mstrCommand As String = TableName & "_Load"
            Dim cmd As New SqlClient.SqlCommand()
            cmd.CommandText = mstrCommand
            cmd.Connection = DBWork
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandType = CommandType.StoredProcedure
            DR = cmd.ExecuteReader
            ' Columns are read by position, in this order: ID, material ID, date, import price,
            ' export price and note. If no row is found, Load stays False, but the material is
            ' still loaded.
            If DR.Read Then
                mvarID = IIf(DR.IsDBNull(0), 0, DR.GetValue(0))
                mvarVatTu.ID = IIf(DR.IsDBNull(1), 0, DR.GetValue(1))
                mvarNgayThang = IIf(DR.IsDBNull(2), 0, DR.GetValue(2))
                mvarDonGiaNhap = IIf(DR.IsDBNull(3), "", DR.GetValue(3))
                mvarDonGiaXuat = IIf(DR.IsDBNull(4), "", DR.GetValue(4))
                mvarGhiChu = IIf(DR.IsDBNull(5), "", DR.GetValue(5))
                Load = True
            End If
            ' The reader is closed before the material loads itself, which frees the shared
            ' connection for that second command.
            DR.Close()
            mvarVatTu.Load()
        Catch ex As Exception
            If DR IsNot Nothing AndAlso Not DR.IsClosed Then DR.Close()
            Load = False
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function Save() As Boolean
        Dim cmd As New SqlClient.SqlCommand
        ' A zero ID selects "_Insert", where @mvarID is an output parameter. Any other ID selects
        ' "_Update", where it is an input.
        If mvarID = 0 Then
            cmd.CommandText = TableName & "_Insert"
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandText = TableName & "_Update"
        End If
        cmd.Connection = DBWork
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.AddWithValue("@mvarVatTu", mvarVatTu.ID)
        cmd.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)
        cmd.Parameters.AddWithValue("@mvarDonGiaNhap", mvarDonGiaNhap)
        cmd.Parameters.AddWithValue("@mvarDonGiaXuat", mvarDonGiaXuat)
        cmd.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        Try
            cmd.ExecuteNonQuery()
            ' After an insert, the ID the procedure returned is kept, so a later Save updates that
            ' row instead of inserting again.
            If mvarID = 0 Then mvarID = cmd.Parameters("@mvarID").Value
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        cmd = Nothing
    End Function
    ''' <summary>
    ''' The OK button is enabled once the date box holds text. This runs on KeyDown, so it sees the
    ''' text as it was before the pressed key is applied.
    ''' </summary>
    Private Sub txt_KeyChange(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtDonGiaXuat.KeyDown, txtGhiChu.KeyDown, txtNgayThang.KeyDown, txtDonGiaNhap.KeyDown, txtVatTu.KeyDown
        If txtNgayThang.Text.Trim <> "" Then cmdOK.Enabled = True
    End Sub
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDonGiaXuat.KeyDown, txtGhiChu.KeyDown, txtNgayThang.KeyDown, txtDonGiaNhap.KeyDown, txtVatTu.KeyDown
        ' Enter moves focus to the next control, as Tab does.
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}")
    End Sub
    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDonGiaXuat.GotFocus, txtGhiChu.GotFocus, txtNgayThang.GotFocus, txtDonGiaNhap.GotFocus, txtVatTu.GotFocus
        ' sender is used late-bound. Read-only boxes keep their colour; editable ones turn yellow
        ' while focused and white when focus leaves.
        If Not sender.ReadOnly Then sender.BackColor = Color.Yellow
    End Sub
    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDonGiaXuat.LostFocus, txtGhiChu.LostFocus, txtNgayThang.LostFocus, txtDonGiaNhap.LostFocus, txtVatTu.LostFocus
        If Not sender.ReadOnly Then sender.BackColor = Color.White
    End Sub
    Public Sub New()
        ' Every new record gets its own empty material object, so ShowObject, TakeObject and Load
        ' can use mvarVatTu without a null check.
        mintCount += 1
        mvarVatTu = New BLVatTu
    End Sub
    Private Sub Check_NumberData(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVatTu.KeyPress
        ' Only the material box is filtered: any key press that IsNumber rejects is discarded.
        If Not IsNumber(e) Then e.Handled = True
    End Sub

    Public Function ShowToListView(ByVal Lv As Object) As Boolean
        Dim lvwItems As ListViewItem
        ' Given a ListView, the method adds a new row with one extra sub-item per column. With
        ' three columns, the row holds four entries, enough for SubItems(1). Given a ListViewItem,
        ' the method fills that existing row instead.
        If TypeOf Lv Is ListView Then
            With CType(Lv, ListView)
                lvwItems = CType(.Items.Add(""), ListViewItem)
                Dim intCol As Integer
                For intCol = 1 To .Columns.Count
                    lvwItems.SubItems.Add("")
                Next
            End With
        Else
            lvwItems = CType(Lv, ListViewItem)
        End If
        ' The first column shows the date and the second shows the material name.
        lvwItems.Text = mvarNgayThang.ToString
        With lvwItems
            .SubItems(1).Text = mvarVatTu.Ten.Trim
            ' The row keeps a reference to this object in Tag, so a selected row leads back to its
            ' record.
            .Tag = Me
        End With
        lvwItems = Nothing
    End Function

    Public Overrides Function Delete() As Boolean
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand
        ' An unsaved record has nothing to remove, so the method reports success without calling
        ' the database.
        If mvarID = 0 Then
            Delete = True
        Else
            cmd = New SqlClient.SqlCommand
            cmd.CommandText = TableName & "_Delete"
            cmd.Connection = DBWork
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            Try
                cmd.ExecuteNonQuery()
                Delete = True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Delete = False
            End Try
            cmd = Nothing
        End If
    End Function

    Public Function DeleteByParent() As Boolean
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand
        If mvarID = 0 Then
            DeleteByParent = True
        Else
            cmd = New SqlClient.SqlCommand
            ' Calls the "_Delete_ByParent" procedure. The call is skipped when this record's own
            ' ID is 0, even if a material is set.
            cmd.CommandText = TableName & "_Delete_ByParent"
            cmd.Connection = DBWork
            cmd.CommandType = CommandType.StoredProcedure
            ' This passes the material's ID, not this record's ID.
            cmd.Parameters.AddWithValue("@mvarVatTu", mvarVatTu.ID)
            Try
                cmd.ExecuteNonQuery()
                DeleteByParent = True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                DeleteByParent = False
            End Try
            cmd = Nothing
        End If
    End Function

End Class

' Holds one record of six fields (ID, Parent, So1, So2, Ten, GhiChu) and moves it between a
' database, an edit dialog and a list view. Load, Save, Delete and DeleteByParent each run a
' stored procedure named TableName plus a suffix, with one overload on the SQL Server connection
' DBWork and a Boolean-taking overload on the OleDb connection ACCWork. Show opens frmData1, binds
' its text boxes with SetControlToObject, fills them with ShowObject and, on OK, reads them back
' with TakeObject; a caller then calls Save to store the change. An ID of 0 marks a record not yet
' stored: Save inserts it and picks up the new ID, and the delete methods skip the database. Most
' errors are caught, shown in a message box and returned as False rather than thrown.
Imports System.Data.SqlClient
Imports FentaNor.ZENLETECDataLibrary
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data.OleDb
Public Class BLData1
    Inherits ZENLETECBaseDataClass
    ''' <summary>
    ''' Shared by all instances, so it counts every object built through either constructor; nothing
    ''' in this class decrements it.
    ''' </summary>
    Private Shared mintCount As Integer
#Region " Database objects "
    ''' <summary>
    ''' These hold the dialog's own text boxes once SetControlToObject runs, and WithEvents lets the
    ''' Handles clauses below hook their key and focus events; before that binding they are Nothing.
    ''' </summary>
    Private WithEvents txtParent As TextBox
    Private WithEvents txtSo1 As TextBox
    Private WithEvents txtSo2 As TextBox
    Private WithEvents txtTen As TextBox
    Private WithEvents txtGhiChu As TextBox
#End Region

#Region " Variables "
    ''' <summary>
    ''' Zero means the record has not been stored yet; Save, Delete and DeleteByParent branch on
    ''' this value.
    ''' </summary>
    Private mvarID As Long
    Private mvarParent As Long
    Private mvarSo1 As Long
    Private mvarSo2 As Double
    Private mvarTen As String
    Private mvarGhiChu As String
#End Region

#Region " Properties "
    Public Property ID() As Long
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Long)
            mvarID = Value
        End Set
    End Property

    Public Property Parent() As Long
        Get
            Parent = mvarParent
        End Get
        Set(ByVal Value As Long)
            mvarParent = Value
        End Set
    End Property

    Public Property So1() As Long
        Get
            So1 = mvarSo1
        End Get
        Set(ByVal Value As Long)
            mvarSo1 = Value
        End Set
    End Property

    Public Property So2() As Double
        Get
            So2 = mvarSo2
        End Get
        Set(ByVal Value As Double)
            mvarSo2 = Value
        End Set
    End Property

    Public Property Ten() As String
        Get
            Ten = mvarTen
        End Get
        Set(ByVal Value As String)
            mvarTen = Value
        End Set
    End Property

    Public Property GhiChu() As String
        Get
            GhiChu = mvarGhiChu
        End Get
        Set(ByVal Value As String)
            mvarGhiChu = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Blank or whitespace-only caption and label arguments keep the texts set on frmData1 itself.
    ''' The result is False on Cancel, on a conversion failure or on any exception.
    ''' </summary>
    Public Overloads Function Show(Optional ByVal frmCaption As String = "", Optional ByRef lblSo1 As String = "", Optional ByRef lblTen As String = "") As Boolean
        Dim fForm As New frmData1
        Try
            If Trim(frmCaption) <> "" Then
                fForm.Text = frmCaption
            End If
            If Trim(lblSo1) <> "" Then
                fForm.lblSo1.Text = lblSo1
            End If
            If Trim(lblTen) <> "" Then
                fForm.lblTen.Text = lblTen
            End If
            ' Binding must come before ShowObject, because ShowObject writes through the bound
            ' text boxes and would otherwise hit Nothing.
            SetControlToObject(fForm)
            ShowObject()
            fForm.ShowDialog()
            ' Values are copied back only on OK, so Cancel leaves the object unchanged. The result
            ' is True only when the button is OK and TakeObject converted the text.
            If fForm.DialogResult = DialogResult.OK Then
                Show = TakeObject()
            Else
                Show = False
            End If
            fForm.Dispose()
            fForm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' mForm is late-bound, so any form with controls named txtParent, txtSo1, txtSo2, txtTen and
    ''' txtGhiChu works; a missing name raises an error, which is shown and turned into False.
    ''' </summary>
    Public Function SetControlToObject(ByRef mForm As Object) As Boolean
        Try
            txtParent = mForm.txtParent
            txtSo1 = mForm.txtSo1
            txtSo2 = mForm.txtSo2
            txtTen = mForm.txtTen
            txtGhiChu = mForm.txtGhiChu
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Blanks the text boxes bound by SetControlToObject; it needs that binding first, and the
    ''' object's fields stay as they are.
    ''' </summary>
    Public Function ResetControls(ByRef mForm As Object) As Boolean
        Try
            txtParent.Text = ""
            txtSo1.Text = ""
            txtSo2.Text = ""
            txtTen.Text = ""
            txtGhiChu.Text = ""
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Zero is handled apart because the "###,###" pattern has no required digit and would render 0
    ''' as an empty string; the IIf branch writes 0, which becomes "0" in the box. A nonzero value
    ''' such as 1234567 shows with group separators, as "1,234,567" under a comma-grouping culture.
    ''' </summary>
    Protected Friend Function ShowObject() As Boolean
        Try
            ' Show object's values to controls
            txtParent.Text = IIf(mvarParent <> 0, mvarParent.ToString("###,###"), 0)
            txtSo1.Text = IIf(mvarSo1 <> 0, mvarSo1.ToString("###,###"), 0)
            ' So2 is shown with its full fractional part, so a So2 of 12.4 shows as "12.4".
            txtSo2.Text = IIf(mvarSo2 <> 0, mvarSo2.ToString("R"), 0)
            txtTen.Text = mvarTen
            txtGhiChu.Text = mvarGhiChu
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A blank box stores 0 for the numeric fields. Text that cannot convert raises an error that
    ''' is shown, and the function then returns False; fields assigned before the failing line keep
    ''' their new values, so a bad So1 still leaves Parent updated.
    ''' </summary>
    Protected Friend Function TakeObject() As Boolean
        Try
            mvarParent = If(txtParent.Text.Trim <> "", CType(txtParent.Text.Trim, Long), 0)
            mvarSo1 = If(txtSo1.Text.Trim <> "", CType(txtSo1.Text.Trim, Long), 0)
            mvarSo2 = If(txtSo2.Text.Trim <> "", CType(txtSo2.Text.Trim, Double), 0)
            ' Ten and GhiChu are stored trimmed, so leading and trailing spaces typed in the
            ' dialog are dropped.
            mvarTen = txtTen.Text.Trim
            mvarGhiChu = txtGhiChu.Text.Trim
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Looks up the row whose key equals the current ID, so ID must be set before calling. If no
    ''' row comes back the result stays False and every field keeps its earlier value.
    ''' </summary>
    Public Overloads Function Load() As Boolean
        Dim dr As SqlDataReader
        Dim cmd As New SqlCommand
        Try
            ' The procedure name is derived, e.g. a TableName of "Data1" runs "Data1_Load".
            Dim strLoad = TableName & "_Load"
            Dim cmdLoad As New SqlCommand With {.CommandText = strLoad, .Connection = DBWork}
            cmdLoad.Parameters.AddWithValue("@mvarID", mvarID)
            cmdLoad.CommandType = CommandType.StoredProcedure
            dr = cmdLoad.ExecuteReader
            ' Only the first returned row is read.
            If dr.Read Then
                ' Columns are read by position, so the procedure must return ID, Parent, So1, So2,
                ' Ten, GhiChu in that order; a DBNull becomes 0 for numbers and an empty string
                ' for text.
                mvarID = IIf(dr.IsDBNull(0), 0, dr.GetValue(0))
                mvarParent = IIf(dr.IsDBNull(1), 0, dr.GetValue(1))
                mvarSo1 = IIf(dr.IsDBNull(2), 0, dr.GetValue(2))
                mvarSo2 = IIf(dr.IsDBNull(3), 0, dr.GetValue(3))
                mvarTen = IIf(dr.IsDBNull(4), "", dr.GetValue(4))
                mvarGhiChu = IIf(dr.IsDBNull(5), "", dr.GetValue(5))
                Load = True
            End If
            dr.Close()
        Catch ex As Exception
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
            Load = False
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' The IsAccess argument only selects this OleDb overload; its value is not read. Row handling
    ''' matches the SQL Server Load.
    ''' </summary>
    Public Overloads Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim dr As OleDbDataReader
        Dim strSQL As String
        Dim cmd As New OleDbCommand
        Try
            strSQL = TableName & "_Load"
            cmd.CommandText = strSQL
            cmd.Connection = ACCWork
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandType = CommandType.StoredProcedure
            dr = cmd.ExecuteReader
            If dr.Read Then
                mvarID = IIf(dr.IsDBNull(0), 0, dr.GetValue(0))
                mvarParent = IIf(dr.IsDBNull(1), 0, dr.GetValue(1))
                mvarSo1 = IIf(dr.IsDBNull(2), 0, dr.GetValue(2))
                mvarSo2 = IIf(dr.IsDBNull(3), 0, dr.GetValue(3))
                mvarTen = IIf(dr.IsDBNull(4), "", dr.GetValue(4))
                mvarGhiChu = IIf(dr.IsDBNull(5), "", dr.GetValue(5))
                Load = True
            End If
            dr.Close()
            cmd = Nothing
        Catch ex As Exception
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
            Load = False
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' An ID of 0 runs the _Insert procedure, any other ID runs _Update; both receive the five data
    ''' fields under the parameter names added below, which must match the procedure.
    ''' </summary>
    Public Overloads Function Save() As Boolean
        Dim cmd As New SqlCommand
        If mvarID = 0 Then
            cmd.CommandText = TableName & "_Insert"
            ' On insert the ID goes out as an output parameter so the procedure can return the new
            ' key.
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandText = TableName & "_Update"
        End If
        cmd.Connection = DBWork
        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        cmd.Parameters.AddWithValue("@mvarSo1", mvarSo1)
        cmd.Parameters.AddWithValue("@mvarSo2", mvarSo2)
        cmd.Parameters.AddWithValue("@mvarTen", mvarTen)
        cmd.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        Try
            cmd.ExecuteNonQuery()
            ' Still 0 here only after an insert, so the key written by the procedure is copied
            ' into the object; a later Save then takes the update path.
            If mvarID = 0 Then
                mvarID = cmd.Parameters("@mvarID").Value
            End If
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        cmd = Nothing
    End Function

    ''' <summary>
    ''' Same insert-or-update choice as the SQL Server Save, run on ACCWork.
    ''' </summary>
    Public Overloads Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDbCommand
        ' The insert sends no ID parameter; the key is fetched afterwards with a separate query.
        If mvarID = 0 Then
            cmd.CommandText = TableName & "_Insert"
        Else
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandText = TableName & "_Update"
        End If
        cmd.Connection = ACCWork
        cmd.CommandType = CommandType.StoredProcedure

        ' OleDb binds parameters by the order they are added, so on update the ID comes first and
        ' the five fields follow in this order.
        cmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        cmd.Parameters.AddWithValue("@mvarSo1", mvarSo1)
        cmd.Parameters.AddWithValue("@mvarSo2", mvarSo2)
        cmd.Parameters.AddWithValue("@mvarTen", mvarTen)
        cmd.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        Try
            cmd.ExecuteNonQuery()

            If mvarID = 0 Then
                Dim cmdMax As New OleDbCommand
                cmdMax.Connection = ACCWork
                ' @@IDENTITY returns the last identity value generated on this connection, which
                ' is the row just inserted when both commands share ACCWork.
                cmdMax.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = cmdMax.ExecuteScalar()
                    cmdMax = Nothing
                Catch ex As Exception
                    cmdMax = Nothing
                    ' A failure to read the new ID is reported, but Save still returns True and ID
                    ' stays 0.
                    MessageBox.Show(ex.Message.ToString & _
                    "Can't get object's ID after inserted to database", Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        cmd = Nothing
    End Function

#Region "Methods"
    Private Sub txt_KeyChange(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtParent.KeyDown, txtSo1.KeyDown, _
    txtSo2.KeyDown, txtTen.KeyDown, txtGhiChu.KeyDown
    End Sub

    ''' <summary>
    ''' Pressing Enter in any of the five boxes sends a Tab, moving focus to the next control in tab
    ''' order.
    ''' </summary>
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtParent.KeyDown, txtSo1.KeyDown, _
    txtSo2.KeyDown, txtTen.KeyDown, txtGhiChu.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Gives the focused box a yellow background so the user can see where typing goes; read-only
    ''' boxes keep their colour.
    ''' </summary>
    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParent.GotFocus, txtSo1.GotFocus, _
    txtSo2.GotFocus, txtTen.GotFocus, txtGhiChu.GotFocus
        If Not sender.ReadOnly Then
            sender.BackColor = Color.Yellow
        End If
    End Sub

    ''' <summary>
    ''' Restores white when focus leaves, matching the highlight set on focus.
    ''' </summary>
    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParent.LostFocus, txtSo1.LostFocus, _
    txtSo2.LostFocus, txtTen.LostFocus, txtGhiChu.LostFocus
        If Not sender.ReadOnly Then
            sender.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Ten and GhiChu start empty rather than Nothing, so ToString and the dialog fields can use
    ''' them before any Load.
    ''' </summary>
    Public Sub New()
        mintCount = mintCount + 1
        mvarTen = ""
        mvarGhiChu = ""
    End Sub

    ''' <summary>
    ''' Same as the parameterless constructor but also sets TableName, which prefixes every stored
    ''' procedure name this object runs.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        mintCount = mintCount + 1
        mvarTen = ""
        mvarGhiChu = ""
        TableName = Table
    End Sub
    ''' <summary>
    ''' Covers only the three numeric boxes; any key for which IsNumber returns False is marked
    ''' handled and never reaches the text.
    ''' </summary>
    Private Sub Check_NumberData(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtParent.KeyPress, _
    txtSo1.KeyPress, txtSo2.KeyPress
        If Not IsNumber(e) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Given a ListView it appends a new row; given anything else it treats the argument as an
    ''' existing ListViewItem and overwrites it. The item's Tag keeps this object so a selected row
    ''' leads back to its record.
    ''' </summary>
    Public Function ShowToListView(ByVal Lv As Object) As Boolean
        ' Add To ListView
        Dim i As Integer
        Dim lvItem As ListViewItem
        If TypeOf Lv Is ListView Then
            Dim lstView As ListView
            lstView = Lv
            lvItem = lstView.Items.Add("")
            ' A new item starts with one subitem (its own text), so a view with 3 columns ends
            ' with 4 subitems; index 1 below always exists for a view with at least one column.
            For i = 1 To lstView.Columns.Count
                lvItem.SubItems.Add("")
            Next
        Else
            lvItem = Lv
        End If
        lvItem.Tag = Me
        lvItem.Text = mvarTen
        ' So1 is converted to text and shown in the second column, and Ten is the row's main text;
        ' a passed-in item needs at least two subitems.
        lvItem.SubItems(1).Text = mvarSo1
        lvItem = Nothing
    End Function

    ''' <summary>
    ''' A record with ID 0 was never stored, so the call counts as done without touching the
    ''' database.
    ''' </summary>
    Public Overloads Function Delete() As Boolean
        Dim cmd As New SqlCommand
        If mvarID = 0 Then
            Return True
        Else
            cmd = New SqlCommand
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

    ''' <summary>
    ''' OleDb twin of Delete; the IsAccess value only selects the overload.
    ''' </summary>
    Public Overloads Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDbCommand
        If mvarID = 0 Then
            Return True
        Else
            cmd = New OleDbCommand
            cmd.CommandText = TableName & "_Delete"
            cmd.Connection = ACCWork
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

    ''' <summary>
    ''' Removes every row whose Parent matches this object's Parent through the _Delete_ByParent
    ''' procedure; the call is skipped and returns True when ID is 0.
    ''' </summary>
    Public Overloads Function DeleteByParent() As Boolean
        Dim cmd As New SqlCommand
        If mvarID = 0 Then
            Return True
        Else
            cmd = New SqlCommand
            cmd.CommandText = TableName & "_Delete_ByParent"
            cmd.Connection = DBWork
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.AddWithValue("@mvarParent", mvarParent)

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

    ''' <summary>
    ''' OleDb twin of DeleteByParent on ACCWork; the Boolean only selects this overload.
    ''' </summary>
    Public Overloads Function DeleteByParent(ByVal IsAccess As Boolean) As Boolean
        Dim cmd As New OleDbCommand
        If mvarID = 0 Then
            Return True
        Else
            cmd = New OleDbCommand
            cmd.CommandText = TableName & "_Delete_ByParent"
            cmd.Connection = ACCWork
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.AddWithValue("@mvarParent", mvarParent)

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

    ''' <summary>
    ''' Lists and combo boxes that call ToString show the trimmed Ten as the record's display text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return mvarTen.Trim
    End Function
#End Region
End Class

' Wraps one database record made of an ID, a parent ID and three text fields (Ma, Ten, GhiChu),
' and moves it between a SQL Server connection (DBWork) or an OleDb connection (ACCWork), a modal
' frmMaTenParent dialog, and ListView rows. Stored procedure names are built from the inherited
' TableName plus a suffix such as "_Load" or "_Insert", so one class serves any table with this
' shape. ID acts as the new-or-existing flag: 0 means not yet stored, so Save inserts and Delete
' does nothing. Show must bind the form's text boxes through SetControlToObject before ShowObject
' or TakeObject can touch them.
Imports System
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Drawing


Partial Public Class BLMaTenParent
    Inherits ZENLETECBaseDataClass
    ''' <summary>
    ''' Shared across all instances and raised by one in each constructor.
    ''' </summary>
    Private Shared mintCount As Integer

#Region " Controls on Form "
    ''' <summary>
    ''' Stay Nothing until SetControlToObject points them at a form's boxes; WithEvents makes the
    ''' key and focus handlers below attach to whichever boxes are assigned.
    ''' </summary>
    Private WithEvents txtMa As System.Windows.Forms.TextBox
    Private WithEvents txtTen As System.Windows.Forms.TextBox
    Private WithEvents txtGhiChu As System.Windows.Forms.TextBox
#End Region

    ''' <summary>
    ''' Zero means the record has no database row yet; Save, Delete, DeleteByParent and UpdateParent
    ''' all branch on it.
    ''' </summary>
    Private mvarID As Integer
    Private mvarParent As Integer
    Private mvarMa As String
    Private mvarTen As String
    Private mvarGhiChu As String

#Region " Public Properties "
    Public Property ID() As Integer
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property

    Public Property Parent() As Integer
        Get
            Parent = mvarParent
        End Get
        Set(ByVal Value As Integer)
            mvarParent = Value
        End Set
    End Property

    Public Property Ma() As String
        Get
            Ma = mvarMa
        End Get
        Set(ByVal Value As String)
            mvarMa = Value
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
    ''' Runs the edit dialog round trip: bind boxes, copy fields into them, show modally, and copy
    ''' back only on OK, so Cancel leaves the fields unchanged. Returns False on Cancel or when any
    ''' step throws, after showing the error message.
    ''' </summary>
    Public Function Show(Optional ByVal frmCaption As String = "") As Boolean
        Dim frm As frmMaTenParent

        frm = New frmMaTenParent
        Try
            ' A blank or all-space caption keeps the form's own title.
            If Trim(frmCaption) <> "" Then frm.Text = frmCaption
            ' Must come before ShowObject, which writes through the bound txt fields.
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
    ''' mForm is untyped, so the three box lookups are late bound; a form lacking any of these
    ''' members throws and the method returns False.
    ''' </summary>
    Public Function SetControlToObject(ByRef mForm) As Boolean
        Try
            txtMa = mForm.txtMa
            txtTen = mForm.txtTen
            txtGhiChu = mForm.txtGhiChu
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Clears the boxes on the given form directly, not through the bound fields, so it works
    ''' without SetControlToObject.
    ''' </summary>
    Public Function ResetControls(ByRef mForm) As Boolean
        Try
            mForm.txtMa.text = ""
            mForm.txtTen.text = ""
            mForm.txtGhiChu.text = ""

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Throws, and returns False, if called before SetControlToObject has bound the boxes.
    ''' </summary>
    Protected Friend Function ShowObject() As Boolean
        Try
            Me.txtMa.Text = mvarMa
            Me.txtTen.Text = mvarTen
            Me.txtGhiChu.Text = mvarGhiChu
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Values are trimmed, so "  A1 " is stored as "A1".
    ''' </summary>
    Protected Friend Function TakeObject() As Boolean
        Try
            mvarMa = txtMa.Text.Trim 'transfer data from Text box to to field of BL Object
            mvarTen = txtTen.Text.Trim
            mvarGhiChu = txtGhiChu.Text.Trim

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Fills every field from the first row returned by the TableName_Load procedure for the
    ''' current ID; with TableName "T" it calls "T_Load". Returns False when no row comes back,
    ''' leaving the fields as they were. DBWork must already be open, and the reader is closed but
    ''' the connection is not.
    ''' </summary>
    Public Overloads Function Load() As Boolean
        Dim cmdObject As SqlCommand
        Dim dtrObject As SqlDataReader
        Dim strProcName As String = TableName & "_Load"

        cmdObject = New SqlCommand
        cmdObject.CommandText = strProcName
        cmdObject.Connection = DBWork
        cmdObject.Parameters.AddWithValue("@mvarID", mvarID)
        cmdObject.CommandType = CommandType.StoredProcedure

        dtrObject = cmdObject.ExecuteReader()
        If dtrObject.Read() Then
            ' IIf evaluates both branches, but GetValue on a null column returns DBNull without
            ' throwing; the Object result is converted to the field's type by late binding, so a
            ' null becomes 0 or an empty string.
            mvarID = (IIf(dtrObject.IsDBNull(0), 0, dtrObject.GetValue(0)))
            mvarParent = (IIf(dtrObject.IsDBNull(1), 0, dtrObject.GetValue(1)))
            mvarMa = (IIf(dtrObject.IsDBNull(2), "", dtrObject.GetValue(2)))
            mvarTen = (IIf(dtrObject.IsDBNull(3), "", dtrObject.GetValue(3)))
            mvarGhiChu = (IIf(dtrObject.IsDBNull(4), "", dtrObject.GetValue(4)))
            Load = True
        End If
        dtrObject.Close()

    End Function

    ''' <summary>
    ''' Same as Load but looks the row up by the current Ma through TableName_Load_ByMa, which also
    ''' overwrites ID and Parent with the found row's values.
    ''' </summary>
    Public Function LoadByMa() As Boolean
        Dim cmdObject As SqlCommand
        Dim dtrObject As SqlDataReader
        Dim strProcName As String = TableName & "_Load_ByMa"

        cmdObject = New SqlCommand
        cmdObject.CommandText = strProcName
        cmdObject.Connection = DBWork
        cmdObject.Parameters.AddWithValue("@mvarMa", mvarMa)
        cmdObject.CommandType = CommandType.StoredProcedure

        dtrObject = cmdObject.ExecuteReader()
        If dtrObject.Read() Then
            mvarID = (IIf(dtrObject.IsDBNull(0), 0, dtrObject.GetValue(0)))
            mvarParent = (IIf(dtrObject.IsDBNull(1), 0, dtrObject.GetValue(1)))
            mvarMa = (IIf(dtrObject.IsDBNull(2), "", dtrObject.GetValue(2)))
            mvarTen = (IIf(dtrObject.IsDBNull(3), "", dtrObject.GetValue(3)))
            mvarGhiChu = (IIf(dtrObject.IsDBNull(4), "", dtrObject.GetValue(4)))
            LoadByMa = True
        End If
        dtrObject.Close()

    End Function

    ''' <summary>
    ''' OleDb counterpart of Load; the IsAccess argument only selects this overload and its value is
    ''' never read.
    ''' </summary>
    Public Overloads Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim cmdObject As OleDb.OleDbCommand
        Dim dtrObject As OleDb.OleDbDataReader
        Dim strProcName As String = TableName & "_Load"

        cmdObject = New OleDb.OleDbCommand
        cmdObject.CommandText = strProcName
        cmdObject.Connection = ACCWork
        cmdObject.Parameters.AddWithValue("@mvarID", mvarID)
        cmdObject.CommandType = CommandType.StoredProcedure

        dtrObject = cmdObject.ExecuteReader()
        If dtrObject.Read() Then
            mvarID = (IIf(dtrObject.IsDBNull(0), 0, dtrObject.GetValue(0)))
            mvarParent = (IIf(dtrObject.IsDBNull(1), 0, dtrObject.GetValue(1)))
            mvarMa = (IIf(dtrObject.IsDBNull(2), "", dtrObject.GetValue(2)))
            mvarTen = (IIf(dtrObject.IsDBNull(3), "", dtrObject.GetValue(3)))
            mvarGhiChu = (IIf(dtrObject.IsDBNull(4), "", dtrObject.GetValue(4)))
            Load = True
        End If
        dtrObject.Close()

    End Function

    ''' <summary>
    ''' Sets Parent in the database only; the in-memory Parent field keeps its old value. With
    ''' TableName "T", nNewParent 5 and ID 12 the text is "UPDATE  T SET Parent=5 WHERE ID = 12".
    ''' Errors are not caught here and reach the caller.
    ''' </summary>
    Public Function UpdateParent(ByVal nNewParent As Integer) As Boolean
        Dim cmdObject As New SqlCommand
        Dim strSQL As String

        ' An unsaved record has no row to update, so it returns False without touching the
        ' database.
        If mvarID = 0 Then
            UpdateParent = False
            Exit Function
        End If

        strSQL = "UPDATE  " & TableName
        strSQL = strSQL & " SET Parent=" & nNewParent
        strSQL = strSQL & " WHERE ID = " & mvarID

        cmdObject.CommandText = strSQL
        cmdObject.Connection = DBWork
        cmdObject.CommandType = CommandType.Text
        cmdObject.ExecuteNonQuery()

        Return True
    End Function

    Public Overloads Function Save() As Boolean
        Dim cmdObject As SqlCommand
        Dim strProcName As String

        cmdObject = New SqlCommand

        If mvarID = 0 Then
            strProcName = TableName & "_Insert"
            cmdObject.CommandText = strProcName
            cmdObject.Parameters.AddWithValue("@mvarID", mvarID)
            cmdObject.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            cmdObject.Parameters.AddWithValue("@mvarID", mvarID)
            strProcName = TableName & "_Update"
            cmdObject.CommandText = strProcName
        End If

        cmdObject.Connection = DBWork
        cmdObject.CommandType = CommandType.StoredProcedure
        cmdObject.Parameters.AddWithValue("@mvarParent", mvarParent)
        cmdObject.Parameters.AddWithValue("@mvarMa", mvarMa)
        cmdObject.Parameters.AddWithValue("@mvarTen", mvarTen)
        cmdObject.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)

        ' Errors from the procedure are shown with the inherited Title and turn into a False
        ' result rather than an exception.
        Try
            cmdObject.ExecuteNonQuery()
            If mvarID = 0 Then
                mvarID = cmdObject.Parameters("@mvarID").Value
            End If
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try

        cmdObject = Nothing
    End Function

    Public Overloads Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim cmdObject As OleDb.OleDbCommand
        Dim strProcName As String

        cmdObject = New OleDb.OleDbCommand

        If mvarID = 0 Then
            strProcName = TableName & "_Insert"
            cmdObject.CommandText = strProcName
        Else
            cmdObject.Parameters.AddWithValue("@mvarID", mvarID)
            strProcName = TableName & "_Update"
            cmdObject.CommandText = strProcName
        End If

        cmdObject.Connection = ACCWork
        cmdObject.CommandType = CommandType.StoredProcedure
        cmdObject.Parameters.AddWithValue("@mvarParent", mvarParent)
        cmdObject.Parameters.AddWithValue("@mvarMa", mvarMa)
        cmdObject.Parameters.AddWithValue("@mvarTen", mvarTen)
        cmdObject.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)

        Try
            cmdObject.ExecuteNonQuery()
            ' ID is still 0 here only on the insert path, because nothing above changes it.
            If mvarID = 0 Then
                Dim cmd As New OleDb.OleDbCommand
                cmd.Connection = ACCWork
                cmd.CommandText = "SELECT @@IDENTITY"
                ' If reading the identity fails, the message is shown but Save still returns True,
                ' and ID stays 0, so a later Save would insert again.
                Try
                    mvarID = cmd.ExecuteScalar
                    cmd = Nothing
                Catch ex As Exception
                    cmd = Nothing
                    MessageBox.Show(ex.Message.ToString & vbCr & "Can't get object's ID after inserted to database", Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try

        cmdObject = Nothing
    End Function

#Region "Add enter key and sort change"
    ''' <summary>
    ''' Enter sends a Tab keystroke, moving focus to the next control so a user can step through the
    ''' fields with Enter.
    ''' </summary>
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMa.KeyDown, txtTen.KeyDown, txtGhiChu.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' sender is late bound; read-only boxes keep their colour, so only editable fields turn yellow
    ''' while focused.
    ''' </summary>
    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMa.GotFocus, txtTen.GotFocus, txtGhiChu.GotFocus
        If Not sender.ReadOnly Then sender.BackColor = Color.Yellow
    End Sub

    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMa.LostFocus, txtTen.LostFocus, txtGhiChu.LostFocus
        If Not sender.ReadOnly Then sender.BackColor = Color.White
    End Sub
#End Region

#Region " Create / Destroy "
    ''' <summary>
    ''' Text fields start as empty strings rather than Nothing, so ToString and ShowObject can use
    ''' them before any load.
    ''' </summary>
    Public Sub New()
        mintCount += 1
        mvarMa = ""
        mvarTen = ""
        mvarGhiChu = ""
    End Sub

    ''' <summary>
    ''' Same as the parameterless constructor but also sets the inherited TableName, which picks the
    ''' table and the stored procedure prefix.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        mintCount += 1
        mvarMa = ""
        mvarTen = ""
        mvarGhiChu = ""
        TableName = Table
    End Sub


#End Region

#Region " List View "
    ''' <summary>
    ''' Accepts either a ListView, in which case a new row is appended, or an existing ListViewItem,
    ''' whose owning ListView supplies the column count. Tag holds this object so code reading a
    ''' selected row can get the record back.
    ''' </summary>
    Public Function ShowToListView(ByVal Lv As Object) As Boolean
        Dim lvi As ListViewItem
        Dim lv0 As ListView
        Dim i As Integer

        If TypeOf Lv Is ListView Then
            lv0 = Lv
            lvi = lv0.Items.Add("")
            ' Adds one blank subitem per column on top of the item's own text; for 3 columns the
            ' item ends up with 4 subitems, and indexes 1 and 2 are written below.
            For i = 1 To lv0.Columns.Count
                lvi.SubItems.Add("")
            Next
        Else
            lvi = Lv
            lv0 = lvi.ListView
        End If

        With lvi
            .Tag = Me
            ' The number of columns picks the layout: 1 shows Ten, 2 shows Ma and Ten, 3 adds
            ' GhiChu; any other count sets only the Tag.
            Select Case lv0.Columns.Count
                Case 1
                    .Text = mvarTen
                Case 2
                    .Text = mvarMa
                    .SubItems.Item(1).Text = mvarTen
                Case 3
                    .Text = mvarMa
                    .SubItems.Item(1).Text = mvarTen
                    .SubItems.Item(2).Text = mvarGhiChu
            End Select
        End With

        lvi = Nothing
        lv0 = Nothing

    End Function

    ''' <summary>
    ''' Rewrites the row at index nPos instead of adding one, so that row must already have enough
    ''' subitems for the column layout.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Dim lvi As ListViewItem
        Dim lv0 As ListView

        If TypeOf Lv Is ListView Then
            lv0 = Lv
            lvi = lv0.Items(nPos)
        Else
            lvi = Lv
            lv0 = lvi.ListView
        End If

        With lvi
            .Tag = Me
            Select Case lv0.Columns.Count
                Case 1
                    .Text = mvarTen
                Case 2
                    .Text = mvarMa
                    .SubItems.Item(1).Text = mvarTen
                Case 3
                    .Text = mvarMa
                    .SubItems.Item(1).Text = mvarTen
                    .SubItems.Item(2).Text = mvarGhiChu
            End Select
        End With

        lvi = Nothing
        lv0 = Nothing

    End Function
#End Region

    ''' <summary>
    ''' A record that was never saved has nothing to remove, so ID 0 returns True without a database
    ''' call.
    ''' </summary>
    Public Overloads Function Delete() As Boolean
        Dim cmdObject As New SqlCommand
        Dim strProcName As String

        If mvarID = 0 Then
            Delete = True
            Exit Function
        End If

        cmdObject = New SqlCommand

        strProcName = TableName & "_Delete"
        cmdObject.CommandText = strProcName
        cmdObject.Connection = DBWork
        cmdObject.CommandType = CommandType.StoredProcedure
        cmdObject.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            cmdObject.ExecuteNonQuery()

            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
        End Try

        cmdObject = Nothing

    End Function

    ''' <summary>
    ''' OleDb counterpart of Delete; IsAccess only picks the overload.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim cmdObject As New OleDb.OleDbCommand
        Dim strProcName As String

        If mvarID = 0 Then
            Delete = True
            Exit Function
        End If

        cmdObject = New OleDb.OleDbCommand

        strProcName = TableName & "_Delete"
        cmdObject.CommandText = strProcName
        cmdObject.Connection = ACCWork
        cmdObject.CommandType = CommandType.StoredProcedure
        cmdObject.Parameters.AddWithValue("@mvarID", mvarID)

        Try
            cmdObject.ExecuteNonQuery()

            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
        End Try

        cmdObject = Nothing

    End Function

    ''' <summary>
    ''' The guard tests ID, but the value sent to TableName_Delete_ByParent is the Parent field, so
    ''' a record with ID 0 returns True without a call whatever its Parent.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim cmdObject As New SqlCommand
        Dim strProcName As String

        If mvarID = 0 Then
            DeleteByParent = True
            Exit Function
        End If

        cmdObject = New SqlCommand

        strProcName = TableName & "_Delete_ByParent"
        cmdObject.CommandText = strProcName
        cmdObject.Connection = DBWork
        cmdObject.CommandType = CommandType.StoredProcedure
        cmdObject.Parameters.AddWithValue("@mvarParent", mvarParent)

        Try
            cmdObject.ExecuteNonQuery()

            DeleteByParent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteByParent = False
        End Try

        cmdObject = Nothing

    End Function

    ''' <summary>
    ''' OleDb counterpart of DeleteByParent, with the same ID guard and the Parent parameter.
    ''' </summary>
    Public Function DeleteByParent(ByVal IsAccess As Boolean) As Boolean
        Dim cmdObject As New OleDb.OleDbCommand
        Dim strProcName As String

        If mvarID = 0 Then
            DeleteByParent = True
            Exit Function
        End If

        cmdObject = New OleDb.OleDbCommand

        strProcName = TableName & "_Delete_ByParent"
        cmdObject.CommandText = strProcName
        cmdObject.Connection = ACCWork
        cmdObject.CommandType = CommandType.StoredProcedure
        cmdObject.Parameters.AddWithValue("@mvarParent", mvarParent)

        Try
            cmdObject.ExecuteNonQuery()

            DeleteByParent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteByParent = False
        End Try

        cmdObject = Nothing

    End Function

    ''' <summary>
    ''' List and combo controls display an object through ToString, so the record shows there as its
    ''' trimmed Ten; this throws if Ten has been set to Nothing.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return mvarTen.Trim
    End Function

    ''' <summary>
    ''' Builds an unsaved copy that shares Title, TableName, DataIOMethod and both connections. ID
    ''' stays 0 so saving the copy inserts a new row, GhiChu stays empty, and Ma is copied only when
    ''' CopyMa is True, otherwise it stays an empty string.
    ''' </summary>
    Public Overridable Function Copy(Optional ByVal CopyMa As Boolean = False) As BLMaTenParent
        Dim clsData As BLMaTenParent

        Try
            clsData = New BLMaTenParent
            clsData.Title = Title
            clsData.TableName = TableName
            clsData.DataIOMethod = DataIOMethod
            clsData.ACCWork = ACCWork
            clsData.DBWork = DBWork

            clsData.Parent = mvarParent
            clsData.Ten = mvarTen
            If CopyMa Then clsData.Ma = mvarMa
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return clsData
    End Function

End Class

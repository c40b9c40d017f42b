' Holds one record (a parent ID, two dates, two names and a note) and moves it between a modal
' form, a list view and a database through stored procedures named from TableName plus a suffix.
' Show drives the form: SetControlToObject borrows the form's text boxes, ShowObject fills them
' from the fields, and on OK TakeObject reads them back, so SetControlToObject has to run before
' the other two. Each database operation has a SqlClient version on DBWork and an OleDb version on
' ACCWork, chosen by the overload that takes an IsAccess flag; the flag's value is never read.
' Errors are caught and shown in a message box captioned with Title instead of being thrown.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Data.SqlClient

''' <summary>
''' TableName, Title, DBWork and ACCWork come from the base class; every procedure name below is
''' built from TableName, so it must be set before any database call.
''' </summary>
Public Class BLQuaTrinh1
    Inherits ZENLETECBaseDataClass
    ''' <summary>
    ''' Shared by all instances; both constructors add one to it and nothing in this class lowers
    ''' it.
    ''' </summary>
    Shared mintCount As Integer
#Region " Windows Form Designer generated code "
    Private WithEvents cmdOK As System.Windows.Forms.Button
    Private WithEvents cmdCancel As System.Windows.Forms.Button
    Private WithEvents cmdNone As System.Windows.Forms.Button

    ''' <summary>
    ''' These boxes are not created here: SetControlToObject points them at the form's own controls,
    ''' and because they are WithEvents the Handles clauses below attach to whichever boxes are
    ''' assigned.
    ''' </summary>
    Private WithEvents txtParent As System.Windows.Forms.TextBox
    Private WithEvents txtTuNgay As System.Windows.Forms.TextBox
    Private WithEvents txtDenNgay As System.Windows.Forms.TextBox
    Private WithEvents txtName1 As System.Windows.Forms.TextBox
    Private WithEvents txtName2 As System.Windows.Forms.TextBox
    Private WithEvents txtChiChu As System.Windows.Forms.TextBox

#End Region
    ''' <summary>
    ''' An ID of 0 marks a record not yet in the database: Save inserts instead of updating, and
    ''' Delete and DeleteByParent return True without running anything.
    ''' </summary>
    Private mvarID As Integer
    Private mvarParent As Integer
    Private mvarTuNgay As DateTime
    Private mvarDenNgay As DateTime
    Private mvarName1 As String = ""
    Private mvarName2 As String = ""
    Private mvarChiChu As String = ""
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
    Public Property TuNgay() As DateTime
        Get
            TuNgay = mvarTuNgay
        End Get
        Set(ByVal Value As DateTime)
            mvarTuNgay = Value
        End Set
    End Property
    Public Property DenNgay() As DateTime
        Get
            DenNgay = mvarDenNgay
        End Get
        Set(ByVal Value As DateTime)
            mvarDenNgay = Value
        End Set
    End Property
    Public Property Name1() As String
        Get
            Name1 = mvarName1
        End Get
        Set(ByVal Value As String)
            mvarName1 = Value
        End Set
    End Property
    Public Property Name2() As String
        Get
            Name2 = mvarName2
        End Get
        Set(ByVal Value As String)
            mvarName2 = Value
        End Set
    End Property

    Public Property ChiChu() As String
        Get
            ChiChu = mvarChiChu
        End Get
        Set(ByVal Value As String)
            mvarChiChu = Value
        End Set
    End Property
    ''' <summary>
    ''' Caption and label texts replace the form's defaults only when they are not blank. Returns
    ''' True only when the dialog closes with OK; on any other result the fields keep their previous
    ''' values.
    ''' </summary>
    Public Function Show(Optional ByVal frmCaption As String = "", Optional ByRef lblName1 As String = "", Optional ByRef lblName2 As String = "") As Boolean
        Dim frm As New frmQuaTrinh1
        Try

            If Trim(frmCaption) <> "" Then
                frm.Text = frmCaption
            End If

            If Trim(lblName1) <> "" Then
                frm.lblName1.Text = lblName1
            End If

            If Trim(lblName2) <> "" Then
                frm.lblName2.Text = lblName2
            End If

            ' The form's boxes must be borrowed before ShowObject writes to them. Without this
            ' step the boxes are Nothing, and ShowObject reports the error and returns False.
            SetControlToObject(frm)
            ShowObject()
            ' Blocks until the form closes; the form's DialogResult then decides whether the
            ' edited text is copied back.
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
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' mForm is late bound (Option Strict Off), so any object exposing these six members works. If
    ''' one is missing, the resulting exception is shown and False is returned.
    ''' </summary>
    Protected Friend Function SetControlToObject(ByRef mForm As Object) As Boolean
        Try
            Me.txtParent = mForm.txtParent
            Me.txtTuNgay = mForm.txtTuNgay
            Me.txtDenNgay = mForm.txtDenNgay
            Me.txtName1 = mForm.txtName1
            Me.txtName2 = mForm.txtName2
            Me.txtChiChu = mForm.txtChiChu

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Clears the boxes borrowed by SetControlToObject; the record's fields are left unchanged.
    ''' </summary>
    Protected Friend Function ResetControls(ByRef mForm As Object) As Boolean
        Try
            txtParent.Text = ""
            txtTuNgay.Text = ""
            txtDenNgay.Text = ""
            txtName1.Text = ""
            txtName2.Text = ""
            txtChiChu.Text = ""
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Protected Friend Function ShowObject() As Boolean
        Try
            ' The "###,###" format turns 0 into an empty string, so 0 is handled separately and
            ' shown as "0". For example, 12345 shows as "12,345" with the culture's group
            ' separator.
            txtParent.Text = IIf(mvarParent <> 0, mvarParent.ToString("###,###"), 0)
            ' In a custom format "/" becomes the current culture's date separator, so 3 Feb 2024
            ' shows as "02/03/2024" on a culture that uses "/".
            txtTuNgay.Text = TuNgay.ToString("MM/dd/yyyy")
            txtDenNgay.Text = DenNgay.ToString("MM/dd/yyyy")
            txtName1.Text = mvarName1
            txtName2.Text = mvarName2
            txtChiChu.Text = mvarChiChu
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Protected Friend Function TakeObject() As Boolean
        Try
            ' A blank box stores 0; non-numeric text throws, and the catch below reports it.
            mvarParent = If(txtParent.Text.Trim() <> "", CInt(txtParent.Text.Trim()), 0)
            ' The text is converted to a Date with current-culture rules. The month-first text
            ' written by ShowObject reads back correctly only on a month-first culture. Empty or
            ' invalid text throws after mvarParent has already been updated, so the fields can end
            ' up partly changed.
            mvarTuNgay = txtTuNgay.Text.Trim()
            mvarDenNgay = txtDenNgay.Text.Trim()
            mvarName1 = txtName1.Text.Trim()
            mvarName2 = txtName2.Text.Trim()
            mvarChiChu = txtChiChu.Text.Trim()
            Return True
        Catch ex As System.Exception
            ' No value is assigned on this path, so the function returns False.
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    'Load data of current object to database
    Public Overrides Function Load() As Boolean
        ' Runs the TableName_Load procedure for the current ID and reads only the first row.
        ' Columns are read by position in this order: ID, Parent, TuNgay, DenNgay, Name1, Name2,
        ' ChiChu. The connection must already be open; nothing here opens it.
        Dim Com As New SqlCommand

        Dim mDataReader As SqlDataReader
        Try
            Dim LoadSP As String = TableName & "_Load"
            Com.CommandText = LoadSP
            Com.Connection = Me.DBWork
            Com.Parameters.AddWithValue("@mvarID", mvarID)
            Com.CommandType = CommandType.StoredProcedure


            mDataReader = Com.ExecuteReader()

            If mDataReader.Read() Then
                ' For a NULL ID or Parent, IIf yields "" and CInt("") throws, so the load is
                ' reported as failed. A NULL date becomes 1 Jan 1900, and a NULL text becomes "".
                mvarID = CInt(IIf(mDataReader.IsDBNull(0), "", mDataReader.GetValue(0)))
                mvarParent = CInt(IIf(mDataReader.IsDBNull(1), "", mDataReader.GetValue(1)))
                mvarTuNgay = CDate(IIf(mDataReader.IsDBNull(2), #1/1/1900#, mDataReader.GetValue(2)))
                mvarDenNgay = CDate(IIf(mDataReader.IsDBNull(3), #1/1/1900#, mDataReader.GetValue(3)))
                mvarName1 = CStr(IIf(mDataReader.IsDBNull(4), "", mDataReader.GetValue(4)))
                mvarName2 = CStr(IIf(mDataReader.IsDBNull(5), "", mDataReader.GetValue(5)))
                mvarChiChu = CStr(IIf(mDataReader.IsDBNull(6), "", mDataReader.GetValue(6)))
                Load = True
            End If
            mDataReader.Close()
            Com = Nothing
            ' Also reached when no row is found; in that case the fields keep their previous
            ' values and the result is still True.
            Load = True
        Catch ex As Exception
            If mDataReader IsNot Nothing AndAlso Not mDataReader.IsClosed Then mDataReader.Close()
            Load = False
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same column mapping as the SqlClient Load. OleDb matches parameters by position, not by
    ''' name, so the single ID parameter must be the procedure's first and only parameter.
    ''' </summary>
    Overloads Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim Com As New OleDbCommand()

        Dim mDataReader As OleDbDataReader
        Try
            Dim LoadSP As String = TableName & "_Load"
            Com.CommandText = LoadSP
            Com.Connection = Me.ACCWork
            Com.Parameters.AddWithValue("@mvarID", mvarID)
            Com.CommandType = CommandType.StoredProcedure


            mDataReader = Com.ExecuteReader()

            If mDataReader.Read() Then
                mvarID = CInt(IIf(mDataReader.IsDBNull(0), "", mDataReader.GetValue(0)))
                mvarParent = CInt(IIf(mDataReader.IsDBNull(1), "", mDataReader.GetValue(1)))
                mvarTuNgay = CDate(IIf(mDataReader.IsDBNull(2), #1/1/1900#, mDataReader.GetValue(2)))
                mvarDenNgay = CDate(IIf(mDataReader.IsDBNull(3), #1/1/1900#, mDataReader.GetValue(3)))
                mvarName1 = CStr(IIf(mDataReader.IsDBNull(4), "", mDataReader.GetValue(4)))
                mvarName2 = CStr(IIf(mDataReader.IsDBNull(5), "", mDataReader.GetValue(5)))
                mvarChiChu = CStr(IIf(mDataReader.IsDBNull(6), "", mDataReader.GetValue(6)))
                Load = True
            End If
            mDataReader.Close()
            Com = Nothing
            Load = True
        Catch ex As Exception
            If mDataReader IsNot Nothing AndAlso Not mDataReader.IsClosed Then mDataReader.Close()
            Load = False
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overrides Function Save() As Boolean
        Dim DBCom As New SqlCommand
        Dim Sp As String
        If mvarID = 0 Then
            Sp = TableName & "_Insert"
            DBCom.CommandText = Sp
            DBCom.Parameters.AddWithValue("@mvarID", mvarID)
            DBCom.Parameters.Item("@mvarID").Direction = ParameterDirection.Output
        Else
            DBCom.Parameters.AddWithValue("@mvarID", mvarID)
            Sp = TableName & "_Update"
            DBCom.CommandText = Sp
        End If

        ' DBWork must already be open, because ExecuteNonQuery does not open it.
        DBCom.Connection = DBWork
        DBCom.CommandType = CommandType.StoredProcedure

        DBCom.Parameters.AddWithValue("@mvarParent", mvarParent)
        DBCom.Parameters.AddWithValue("@mvarTuNgay", mvarTuNgay)
        DBCom.Parameters.AddWithValue("@mvarDenNgay", mvarDenNgay)
        DBCom.Parameters.AddWithValue("@mvarName1", mvarName1)
        DBCom.Parameters.AddWithValue("@mvarName2", mvarName2)
        DBCom.Parameters.AddWithValue("@mvarChiChu", mvarChiChu)

        Try

            DBCom.ExecuteNonQuery()

            If mvarID = 0 Then
                mvarID = CInt(DBCom.Parameters.Item("@mvarID").Value)
            End If

            Save = True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        DBCom = Nothing

    End Function

    ''' <summary>
    ''' OleDb binds by position. An insert sends Parent, TuNgay, DenNgay, Name1, Name2, ChiChu; an
    ''' update sends the ID first, followed by the same six. The saved queries must declare their
    ''' parameters in those orders.
    ''' </summary>
    Overloads Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim DBCom As New OleDbCommand
        If mvarID = 0 Then
            Dim Sp As String = TableName & "_Insert"
            DBCom.CommandText = Sp
        Else
            DBCom.Parameters.AddWithValue("@mvarID", mvarID)
            Dim Sp As String = TableName & "_Update"
            DBCom.CommandText = Sp
        End If

        DBCom.Connection = Me.ACCWork
        DBCom.CommandType = CommandType.StoredProcedure

        DBCom.Parameters.AddWithValue("@mvarParent", mvarParent)
        DBCom.Parameters.AddWithValue("@mvarTuNgay", mvarTuNgay)
        DBCom.Parameters.AddWithValue("@mvarDenNgay", mvarDenNgay)
        DBCom.Parameters.AddWithValue("@mvarName1", mvarName1)
        DBCom.Parameters.AddWithValue("@mvarName2", mvarName2)
        DBCom.Parameters.AddWithValue("@mvarChiChu", mvarChiChu)

        Try
            DBCom.ExecuteNonQuery()
            If mvarID = 0 Then
                'Lay ID vua insert duoc:
                Dim Com As New OleDbCommand
                Com.Connection = ACCWork
                ' @@IDENTITY returns the last autonumber generated on this connection, so it must
                ' run on ACCWork right after the insert, before any other insert on that
                ' connection.
                Com.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = CInt(Com.ExecuteScalar)
                    Com = Nothing
                Catch ex As Exception
                    Com = Nothing
                    ' This failure is reported, but Save still returns True with the ID left at 0.
                    ' A later Save would then insert the row a second time.
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            End If
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        DBCom = Nothing
    End Function

    ''' <summary>
    ''' Enter acts like Tab and moves focus to the next control. txtParent is not in this list, so
    ''' Enter does nothing there.
    ''' </summary>
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTuNgay.KeyDown, txtDenNgay.KeyDown, txtName1.KeyDown, txtName2.KeyDown, txtChiChu.KeyDown
        If e.KeyCode = Keys.Enter Then System.Windows.Forms.SendKeys.Send("{TAB}")
    End Sub
    ''' <summary>
    ''' sender is late bound. Read-only boxes keep their colour; editable ones turn yellow on focus
    ''' and back to white in txt_UnHilight.
    ''' </summary>
    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParent.GotFocus, txtTuNgay.GotFocus, txtDenNgay.GotFocus, txtName1.GotFocus, txtName2.GotFocus, txtChiChu.GotFocus
        If Not sender.ReadOnly Then
            sender.BackColor = System.Drawing.Color.Yellow
        End If
    End Sub

    'Go out: change color background
    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParent.LostFocus, txtTuNgay.LostFocus, txtDenNgay.LostFocus, txtName1.LostFocus, txtName2.LostFocus, txtChiChu.LostFocus
        If Not sender.ReadOnly Then
            sender.BackColor = System.Drawing.Color.White
        End If
    End Sub

    Public Sub New()
        mintCount = mintCount + 1
    End Sub

    ''' <summary>
    ''' Sets the table name from which every Load, Save and Delete procedure name is built.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        mintCount = mintCount + 1
        MyBase.TableName = Table
    End Sub

    ''' <summary>
    ''' Given a ListView, adds a new item with one blank subitem per column. Because the item's own
    ''' text counts as subitem 0, three columns give four subitems. Given a ListViewItem, the item
    ''' must already belong to a ListView, because its column count is read. Tag keeps this object
    ''' so a selected row maps back to its record.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object) As Boolean
        Dim Lvi As ListViewItem
        Dim i As Integer
        If (TypeOf Lv Is ListView) Then
            With CType(Lv, ListView)
                Lvi = .Items.Add("")
                For i = 1 To .Columns.Count
                    Lvi.SubItems.Add("")
                Next
            End With
        Else
            Lvi = CType(Lv, ListViewItem)
        End If
        With Lvi
            .Tag = Me
            ' The layout depends on the number of columns: one column shows everything in one
            ' cell, two split dates from names, and three give each name its own column. With any
            ' other count the text is left blank. Dates are joined using the default
            ' Date-to-String conversion.
            Select Case .ListView.Columns.Count
                Case 1
                    .Text = mvarTuNgay & " - " & mvarDenNgay & ":  " & mvarName1 & " - " & mvarName2
                Case 2
                    .Text = mvarTuNgay & " - " & mvarDenNgay
                    .SubItems(1).Text = mvarName1 & " - " & mvarName2
                Case 3
                    .Text = mvarTuNgay & " - " & mvarDenNgay
                    .SubItems(1).Text = mvarName1
                    .SubItems(2).Text = mvarName2
            End Select
        End With
    End Function

    ''' <summary>
    ''' nPos is the zero-based index of an existing item; an index out of range throws here, outside
    ''' any Try.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Dim Lvi As ListViewItem
        If (TypeOf Lv Is ListView) Then
            With CType(Lv, ListView)
                Lvi = .Items.Item(nPos)
            End With
        Else
            Lvi = CType(Lv, ListViewItem)
        End If
        With Lvi
            .Tag = Me
            Select Case .ListView.Columns.Count
                Case 1
                    .Text = mvarTuNgay & " - " & mvarDenNgay & ":  " & mvarName1 & " - " & mvarName2
                Case 2
                    .Text = mvarTuNgay & " - " & mvarDenNgay
                    .SubItems(1).Text = mvarName1 & " - " & mvarName2
                Case 3
                    .Text = mvarTuNgay & " - " & mvarDenNgay
                    .SubItems(1).Text = mvarName1
                    .SubItems(2).Text = mvarName2
            End Select
        End With
    End Function

    ''' <summary>
    ''' Runs TableName_Delete for the current ID on DBWork; an unsaved record (ID 0) returns True
    ''' without calling the database.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim Com As New SqlCommand
        If mvarID = 0 Then
            Delete = True
        Else
            Com = New SqlCommand

            Com.CommandText = TableName & "_Delete"
            Com.Connection = DBWork
            Com.CommandType = CommandType.StoredProcedure

            Com.Parameters.AddWithValue("@mvarID", mvarID)

            Try
                Com.ExecuteNonQuery()
                Delete = True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Delete = False
            End Try

            Com = Nothing
        End If
    End Function
    'Delete by KEY
    Overloads Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim Com As New OleDbCommand
        If mvarID = 0 Then
            Delete = True
        Else
            Com = New OleDbCommand

            Com.CommandText = TableName & "_Delete"
            Com.Connection = ACCWork
            Com.CommandType = CommandType.StoredProcedure

            Com.Parameters.AddWithValue("@mvarID", mvarID)

            Try
                Com.ExecuteNonQuery()
                Delete = True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Delete = False
            End Try

            Com = Nothing
        End If
    End Function


    ''' <summary>
    ''' The ID check only skips unsaved records. The procedure receives mvarParent, so it acts on
    ''' every row with this parent, not just this one. On failure no value is assigned, so False is
    ''' returned.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim Com As New SqlCommand
        If mvarID = 0 Then
            Return True
        Else
            Com = New SqlCommand

            Com.CommandText = TableName & "_Delete_ByParent"
            Com.Connection = DBWork
            Com.CommandType = CommandType.StoredProcedure

            Com.Parameters.AddWithValue("@mvarParent", mvarParent)

            Try
                Com.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            Com = Nothing
        End If
    End Function

    Public Function DeleteByParent(ByVal IsAccess As Boolean) As Boolean
        Dim Com As New OleDbCommand
        If mvarID = 0 Then
            Return True
        Else
            Com = New OleDbCommand

            Com.CommandText = TableName & "_Delete_ByParent"
            Com.Connection = ACCWork
            Com.CommandType = CommandType.StoredProcedure

            Com.Parameters.AddWithValue("@mvarParent", mvarParent)

            Try
                Com.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            Com = Nothing
        End If
    End Function

    ''' <summary>
    ''' Gives the same "TuNgay - DenNgay" text that ShowToListView writes into the first cell.
    ''' </summary>
    Public Overrides Function ToString() As String
        Try
            ToString = mvarTuNgay & " - " & mvarDenNgay
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class

' Holds one record with an ID, a parent ID, a code (Ma), a name (Ten), two counts (SoBan, SoNguoi)
' and two free-text fields, and moves it between an edit form, a ListView and the database. Every
' database call runs a stored procedure named TableName plus a suffix, and each has two overloads:
' a SqlClient one on DBWork and an OleDb one on ACCWork, picked by passing the IsAccess flag. Show
' builds frmNhaHang, borrows its controls into this object's WithEvents fields through
' SetControlToObject, fills them with ShowObject, and on OK reads them back with TakeObject. Those
' fields must be wired before any control-touching method runs, and the handlers at the end react
' to the borrowed controls. ID 0 marks a record that has not been stored yet.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports FentaNor.ZENLETECBaseDataClass

Public Class BFONhaHang : Inherits FentaNor.ZENLETECBaseDataClass
    ''' <summary>
    ''' Raised by one in each constructor and shared by all instances.
    ''' </summary>
    Private Shared mintCount As Integer
    Private mvarReportFileName As String
    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' These fields hold no controls of their own until SetControlToObject assigns the form's
    ''' controls. WithEvents makes the Handles clauses below attach when that happens. Before then
    ''' they are Nothing, so ShowObject, ResetControls and TakeObject would throw inside their Try
    ''' blocks and report the error.
    ''' </summary>
    Private WithEvents cmdOK As System.Windows.Forms.Button
    Private WithEvents cmdCancel As System.Windows.Forms.Button
    Private WithEvents cmdNone As System.Windows.Forms.Button
    Private WithEvents cmdPrint As System.Windows.Forms.Button
    Private WithEvents txtMa As System.Windows.Forms.TextBox
    Private WithEvents txtTen As System.Windows.Forms.TextBox
    Private WithEvents txtSoBan As System.Windows.Forms.TextBox
    Private WithEvents txtSoNguoi As System.Windows.Forms.TextBox
    Private WithEvents txtDacDiem As System.Windows.Forms.TextBox
    Private WithEvents txtGhiChu As System.Windows.Forms.TextBox
#End Region

    Private mvarID As Integer
    ''' <summary>
    ''' Zero means not yet stored. Save inserts instead of updating, Delete does nothing, and
    ''' ShowObject disables printing.
    ''' </summary>
    Public Property ID() As Integer
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property

    Private mvarParent As Integer
    ''' <summary>
    ''' DeleteByParent uses this value to select rows, and skips the call entirely when it is 0.
    ''' </summary>
    Public Property Parent() As Integer
        Get
            Parent = mvarParent
        End Get
        Set(ByVal Value As Integer)
            mvarParent = Value
        End Set
    End Property

    Private mvarMa As String = ""
    ''' <summary>
    ''' LoadByMa looks the record up by this value.
    ''' </summary>
    Public Property Ma() As String
        Get
            Ma = mvarMa
        End Get
        Set(ByVal Value As String)
            mvarMa = Value
        End Set
    End Property

    Private mvarTen As String = ""
    Public Property Ten() As String
        Get
            Ten = mvarTen
        End Get
        Set(ByVal Value As String)
            mvarTen = Value
        End Set
    End Property

    Private mvarSoBan As Integer
    Public Property SoBan() As Integer
        Get
            SoBan = mvarSoBan
        End Get
        Set(ByVal Value As Integer)
            mvarSoBan = Value
        End Set
    End Property

    Private mvarSoNguoi As Integer
    Public Property SoNguoi() As Integer
        Get
            SoNguoi = mvarSoNguoi
        End Get
        Set(ByVal Value As Integer)
            mvarSoNguoi = Value
        End Set
    End Property

    Private mvarDacDiem As String = ""
    Public Property DacDiem() As String
        Get
            DacDiem = mvarDacDiem
        End Get
        Set(ByVal Value As String)
            mvarDacDiem = Value
        End Set
    End Property

    Private mvarGhiChu As String = ""
    Public Property GhiChu() As String
        Get
            GhiChu = mvarGhiChu
        End Get
        Set(ByVal Value As String)
            mvarGhiChu = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when the user confirms with OK and TakeObject succeeds. On Cancel the
    ''' fields keep their earlier values. A caption that is blank or only spaces leaves the form's
    ''' own title in place.
    ''' </summary>
    Public Function Show(Optional ByRef frmCaption As String = "") As Boolean
        Dim frm As New frmNhaHang
        Try
            With frm
                If Trim(frmCaption) <> "" Then
                    .Text = frmCaption
                End If

                ' Gives the form a reference back to this object.
                .mObject = Me

                ' Must run before ShowObject, because ShowObject writes into the controls that
                ' this call wires up.
                SetControlToObject(frm)
                .PrepareControls()
                ShowObject()
                .ShowDialog()
                If .DialogResult = Windows.Forms.DialogResult.OK Then
                    Show = TakeObject()
                Else
                    Show = False
                End If
            End With
            ' The form is disposed after the dialog closes, so the borrowed control fields point
            ' at disposed controls until the next Show.
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Show = False
        End Try
    End Function

    ''' <summary>
    ''' Assigns each form control by name through late binding, which Option Strict Off allows. A
    ''' form that lacks one of these members throws, and the method reports the error and returns
    ''' False. Attaching the handlers below is a side effect of these assignments.
    ''' </summary>
    Protected Friend Function SetControlToObject(ByRef mForm As Object) As Boolean
        Try
            Me.txtMa = mForm.txtMa
            Me.txtTen = mForm.txtTen
            Me.txtSoBan = mForm.txtSoBan
            Me.txtSoNguoi = mForm.txtSoNguoi
            Me.txtDacDiem = mForm.txtDacDiem
            Me.txtGhiChu = mForm.txtGhiChu

            Me.cmdOK = mForm.cmdOK
            Me.cmdCancel = mForm.cmdCancel
            Me.cmdNone = mForm.cmdNone
            Me.cmdPrint = mForm.cmdPrint

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Works on the wired fields, not on mForm, so SetControlToObject has to have run first.
    ''' Numeric boxes reset to "0" and text boxes to empty.
    ''' </summary>
    Protected Friend Function ResetControls(ByRef mForm As Object) As Boolean
        Try
            txtMa.Text = ""
            txtTen.Text = ""
            txtSoBan.Text = "0"
            txtSoNguoi.Text = "0"
            txtDacDiem.Text = ""
            txtGhiChu.Text = ""

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A zero count is shown as "0". Any other count is formatted with group separators and two
    ''' decimals, so 12 appears as "12.00". The print button is only ever disabled here, never
    ''' re-enabled.
    ''' </summary>
    Public Function ShowObject() As Boolean
        Try
            txtMa.Text = mvarMa
            txtTen.Text = mvarTen
            txtSoBan.Text = IIf(mvarSoBan <> 0, mvarSoBan.ToString("###,###,###,###,##0.00"), 0)
            txtSoNguoi.Text = IIf(mvarSoNguoi <> 0, mvarSoNguoi.ToString("###,###,###,###,##0.00"), 0)
            txtDacDiem.Text = mvarDacDiem
            txtGhiChu.Text = mvarGhiChu

            If ID = 0 Then
                cmdPrint.Enabled = False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Text is trimmed, and a blank count becomes 0. CInt turns ShowObject's "12.00" back into 12,
    ''' while non-numeric text throws. On that exception Ma and Ten have already been overwritten,
    ''' and the function returns its default False.
    ''' </summary>
    Friend Function TakeObject() As Boolean
        Try
            mvarMa = txtMa.Text.Trim
            mvarTen = txtTen.Text.Trim
            mvarSoBan = If(txtSoBan.Text.Trim <> "", CInt(txtSoBan.Text.Trim), 0)
            mvarSoNguoi = If(txtSoNguoi.Text.Trim <> "", CInt(txtSoNguoi.Text.Trim), 0)
            mvarDacDiem = txtDacDiem.Text.Trim
            mvarGhiChu = txtGhiChu.Text.Trim

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Reads columns by position, in this order: ID, Parent, Ma, Ten, SoBan, SoNguoi, DacDiem,
    ''' GhiChu. So the procedure's result set must keep that order. DBNull becomes 0 or "". If no
    ''' row comes back, the fields keep their values and the result is still True.
    ''' </summary>
    Public Overloads Overrides Function Load() As Boolean
        Dim cmd As New SqlCommand
        Dim drd As SqlDataReader = Nothing
        Try

            Dim strSP As String
            strSP = TableName & "_Load"

            cmd.CommandText = strSP
            cmd.Connection = DBWork

            cmd.Parameters.AddWithValue("@mvarID", mvarID)

            cmd.CommandType = CommandType.StoredProcedure

            drd = cmd.ExecuteReader()

            ' Only the first row is read. Any further rows are ignored.
            If drd.Read Then
                mvarID = IIf(drd.IsDBNull(0), 0, drd.GetValue(0))
                mvarParent = IIf(drd.IsDBNull(1), 0, drd.GetValue(1))
                mvarMa = IIf(drd.IsDBNull(2), "", drd.GetValue(2))
                mvarTen = IIf(drd.IsDBNull(3), "", drd.GetValue(3))
                mvarSoBan = IIf(drd.IsDBNull(4), 0, drd.GetValue(4))
                mvarSoNguoi = IIf(drd.IsDBNull(5), 0, drd.GetValue(5))
                mvarDacDiem = IIf(drd.IsDBNull(6), "", drd.GetValue(6))
                mvarGhiChu = IIf(drd.IsDBNull(7), "", drd.GetValue(7))
            End If
            ' On success the reader is closed here, and in the Catch only if it is still open.
            drd.Close()
            cmd = Nothing
            Load = True
        Catch ex As Exception
            If drd IsNot Nothing AndAlso Not drd.IsClosed Then drd.Close()
            Load = False
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same column mapping as the SqlClient Load, run through OleDb on ACCWork.
    ''' </summary>
    Public Overloads Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDb.OleDbCommand
        Dim drd As OleDb.OleDbDataReader = Nothing
        Try

            Dim strSP As String
            strSP = TableName & "_Load"

            cmd.CommandText = strSP
            cmd.Connection = ACCWork

            cmd.Parameters.AddWithValue("@mvarID", mvarID)

            cmd.CommandType = CommandType.StoredProcedure

            drd = cmd.ExecuteReader()

            If drd.Read Then
                mvarID = IIf(drd.IsDBNull(0), 0, drd.GetValue(0))
                mvarParent = IIf(drd.IsDBNull(1), 0, drd.GetValue(1))
                mvarMa = IIf(drd.IsDBNull(2), "", drd.GetValue(2))
                mvarTen = IIf(drd.IsDBNull(3), "", drd.GetValue(3))
                mvarSoBan = IIf(drd.IsDBNull(4), 0, drd.GetValue(4))
                mvarSoNguoi = IIf(drd.IsDBNull(5), 0, drd.GetValue(5))
                mvarDacDiem = IIf(drd.IsDBNull(6), "", drd.GetValue(6))
                mvarGhiChu = IIf(drd.IsDBNull(7), "", drd.GetValue(7))
            End If
            drd.Close()
            cmd = Nothing
            Load = True
        Catch ex As Exception
            If drd IsNot Nothing AndAlso Not drd.IsClosed Then drd.Close()
            Load = False
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#Region " LoadByMa Function "
    ''' <summary>
    ''' Looks the record up by the current Ma and, on a match, overwrites every field, the ID
    ''' included. Unlike Load, a failure returns False without showing a message.
    ''' </summary>
    Public Overloads Function LoadByMa() As Boolean
        Dim cmd As New SqlCommand
        Dim drd As SqlDataReader = Nothing
        Try

            Dim strSP As String
            strSP = TableName & "_Load_ByMa"

            cmd.CommandText = strSP
            cmd.Connection = DBWork

            cmd.Parameters.AddWithValue("@mvarMa", mvarMa)

            cmd.CommandType = CommandType.StoredProcedure

            drd = cmd.ExecuteReader()

            If drd.Read Then
                mvarID = IIf(drd.IsDBNull(0), 0, drd.GetValue(0))
                mvarParent = IIf(drd.IsDBNull(1), 0, drd.GetValue(1))
                mvarMa = IIf(drd.IsDBNull(2), "", drd.GetValue(2))
                mvarTen = IIf(drd.IsDBNull(3), "", drd.GetValue(3))
                mvarSoBan = IIf(drd.IsDBNull(4), 0, drd.GetValue(4))
                mvarSoNguoi = IIf(drd.IsDBNull(5), 0, drd.GetValue(5))
                mvarDacDiem = IIf(drd.IsDBNull(6), "", drd.GetValue(6))
                mvarGhiChu = IIf(drd.IsDBNull(7), "", drd.GetValue(7))
            End If
            drd.Close()
            cmd = Nothing
            LoadByMa = True
        Catch ex As Exception
            If drd IsNot Nothing AndAlso Not drd.IsClosed Then drd.Close()
            LoadByMa = False
        End Try
    End Function

    ''' <summary>
    ''' OleDb variant of LoadByMa on ACCWork, with the same positional column mapping.
    ''' </summary>
    Public Overloads Function LoadByMa(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDb.OleDbCommand
        Dim drd As OleDb.OleDbDataReader = Nothing
        Try

            Dim strSP As String
            strSP = TableName & "_Load_ByMa"

            cmd.CommandText = strSP
            cmd.Connection = ACCWork

            ' OleDb passes stored-procedure parameters by position, so the single value reaches
            ' the procedure whatever name it carries here.
            cmd.Parameters.AddWithValue("@mvar", mvarMa)

            cmd.CommandType = CommandType.StoredProcedure

            drd = cmd.ExecuteReader()

            If drd.Read Then
                mvarID = IIf(drd.IsDBNull(0), 0, drd.GetValue(0))
                mvarParent = IIf(drd.IsDBNull(1), 0, drd.GetValue(1))
                mvarMa = IIf(drd.IsDBNull(2), "", drd.GetValue(2))
                mvarTen = IIf(drd.IsDBNull(3), "", drd.GetValue(3))
                mvarSoBan = IIf(drd.IsDBNull(4), 0, drd.GetValue(4))
                mvarSoNguoi = IIf(drd.IsDBNull(5), 0, drd.GetValue(5))
                mvarDacDiem = IIf(drd.IsDBNull(6), "", drd.GetValue(6))
                mvarGhiChu = IIf(drd.IsDBNull(7), "", drd.GetValue(7))
            End If
            drd.Close()
            cmd = Nothing
            LoadByMa = True
        Catch ex As Exception
            If drd IsNot Nothing AndAlso Not drd.IsClosed Then drd.Close()
            LoadByMa = False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' ID 0 runs the insert procedure and reads the new key back from the output parameter. Any
    ''' other ID runs the update procedure. The ID parameter is added first in both branches, so it
    ''' always leads the parameter list.
    ''' </summary>
    Public Overloads Overrides Function Save() As Boolean
        Dim cmd As New SqlCommand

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

        cmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        cmd.Parameters.AddWithValue("@mvarMa", mvarMa)
        cmd.Parameters.AddWithValue("@mvarTen", mvarTen)
        cmd.Parameters.AddWithValue("@mvarSoBan", mvarSoBan)
        cmd.Parameters.AddWithValue("@mvarSoNguoi", mvarSoNguoi)
        cmd.Parameters.AddWithValue("@mvarDacDiem", mvarDacDiem)
        cmd.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)

        Try
            cmd.ExecuteNonQuery()
            If mvarID = 0 Then
                ' Only the insert branch gets here with ID 0, so only an insert copies the
                ' generated key back into the object.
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
    ''' OleDb matches parameters by position. For an insert the list therefore starts with Parent
    ''' and has no ID, while an update puts ID first. The procedures must expect those two layouts.
    ''' </summary>
    Public Overloads Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDb.OleDbCommand

        If mvarID = 0 Then
            cmd.CommandText = TableName & "_Insert"
        Else
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandText = TableName & "_Update"
        End If
        cmd.Connection = ACCWork

        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        cmd.Parameters.AddWithValue("@mvarMa", mvarMa)
        cmd.Parameters.AddWithValue("@mvarTen", mvarTen)
        cmd.Parameters.AddWithValue("@mvarSoBan", mvarSoBan)
        cmd.Parameters.AddWithValue("@mvarSoNguoi", mvarSoNguoi)
        cmd.Parameters.AddWithValue("@mvarDacDiem", mvarDacDiem)
        cmd.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)

        Try
            cmd.ExecuteNonQuery()
            ' After the insert, SELECT @@IDENTITY on the same connection fetches the last
            ' generated key. If that lookup fails, a message is shown, ID stays 0, and Save still
            ' returns True.
            If mvarID = 0 Then
                Dim cmd2 As New OleDb.OleDbCommand
                cmd2.Connection = ACCWork
                cmd2.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = CInt(cmd2.ExecuteScalar())
                    cmd2 = Nothing
                Catch ex As Exception
                    cmd2 = Nothing
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try
            End If
            Save = True
        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try

        cmd = Nothing
    End Function


    ''' <summary>
    ''' Enables OK as soon as any box holds non-blank text. Nothing here disables it again when a
    ''' box is cleared.
    ''' </summary>
    Private Sub txt_KeyChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMa.TextChanged, txtTen.TextChanged, txtSoBan.TextChanged, txtSoNguoi.TextChanged, txtDacDiem.TextChanged, txtGhiChu.TextChanged
        If sender.text.trim <> "" Then
            cmdOK.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Pressing Enter sends a Tab keystroke, which moves focus to the next control in tab order.
    ''' </summary>
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMa.KeyDown, txtTen.KeyDown, txtSoBan.KeyDown, txtSoNguoi.KeyDown, txtDacDiem.KeyDown, txtGhiChu.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Editable boxes turn yellow while they have focus and white when they lose it. Read-only
    ''' boxes keep their color.
    ''' </summary>
    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMa.GotFocus, txtTen.GotFocus, txtSoBan.GotFocus, txtSoNguoi.GotFocus, txtDacDiem.GotFocus, txtGhiChu.GotFocus
        If Not sender.ReadOnly Then
            sender.BackColor = Color.Yellow
        End If
    End Sub

    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMa.LostFocus, txtTen.LostFocus, txtSoBan.LostFocus, txtSoNguoi.LostFocus, txtDacDiem.LostFocus, txtGhiChu.LostFocus
        If Not sender.ReadOnly Then
            sender.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Both constructors count the instance and set the default table name.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mintCount = mintCount + 1
        TableName = "DMUC_FONhaHang"
    End Sub

    Public Sub New(ByVal Table As String)
        MyBase.New()
        mintCount = mintCount + 1
        TableName = "DMUC_FONhaHang"
        ' The caller's table name replaces the default, so every procedure name is built from it
        ' instead.
        TableName = Table
    End Sub

    ''' <summary>
    ''' Handles only the two count boxes. A key rejected by mLib.IsNumber is marked Handled, so the
    ''' character never reaches the box.
    ''' </summary>
    Private Sub Check_NumberData(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSoBan.KeyPress, txtSoNguoi.KeyPress
        If Not mLib.IsNumber(e) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Given a ListView, it appends a new row with one blank subitem per column, which is one more
    ''' cell than there are columns. Given a ListViewItem, it rewrites that row in place. The column
    ''' count decides what is shown: 1 column shows Ten, 2 add Ma in front, 3 add SoBan, and 4 add
    ''' SoNguoi. With any other count the row keeps blank text but still gets this object as its
    ''' Tag. Failure returns the default False.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object) As Boolean
        Try
            Dim lvItem As ListViewItem
            Dim LvMain As ListView
            If TypeOf Lv Is ListView Then
                LvMain = CType(Lv, ListView)
                lvItem = LvMain.Items.Add("")
                Dim i, h As Integer
                h = LvMain.Columns.Count
                For i = 1 To h
                    lvItem.SubItems.Add("")
                Next
            Else
                lvItem = CType(Lv, ListViewItem)
                LvMain = lvItem.ListView
            End If

            With lvItem
                .Tag = Me
                Select Case LvMain.Columns.Count
                    Case 1
                        .Text = mvarTen
                    Case 2
                        .Text = mvarMa
                        .SubItems(1).Text = mvarTen
                    Case 3
                        .Text = mvarMa
                        .SubItems(1).Text = mvarTen
                        ' The Integer is assigned to Text through an implicit conversion, which
                        ' Option Strict Off permits.
                        .SubItems(2).Text = mvarSoBan
                    Case 4
                        .Text = mvarMa
                        .SubItems(1).Text = mvarTen
                        .SubItems(2).Text = mvarSoBan
                        .SubItems(3).Text = mvarSoNguoi
                End Select
            End With
            lvItem = Nothing
            LvMain = Nothing
            ShowToListView = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same column mapping as the first overload, but it rewrites the existing row at index nPos
    ''' instead of adding one. An index out of range is caught and reported.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Try
            Dim lvItem As ListViewItem
            Dim LvMain As ListView
            If TypeOf Lv Is ListView Then
                LvMain = CType(Lv, ListView)
                lvItem = LvMain.Items(nPos)
            Else
                lvItem = CType(Lv, ListViewItem)
                LvMain = lvItem.ListView
            End If

            With lvItem
                .Tag = Me
                Select Case LvMain.Columns.Count
                    Case 1
                        .Text = mvarTen
                    Case 2
                        .Text = mvarMa
                        .SubItems(1).Text = mvarTen
                    Case 3
                        .Text = mvarMa
                        .SubItems(1).Text = mvarTen
                        .SubItems(2).Text = mvarSoBan
                    Case 4
                        .Text = mvarMa
                        .SubItems(1).Text = mvarTen
                        .SubItems(2).Text = mvarSoBan
                        .SubItems(3).Text = mvarSoNguoi
                End Select
            End With
            lvItem = Nothing
            LvMain = Nothing
            ShowToListView = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Copy returns a shallow copy of this object with its ID set to 0. This object's ID is left
    ''' as it was. With IsSave, Save then takes the insert branch and the copy is stored under a
    ''' fresh ID.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As BFONhaHang
        Try
            ' If cloning fails, the result stays Nothing after the message.
            Copy = CType(Me.MemberwiseClone(), BFONhaHang)
            Copy.ID = 0
            If IsSave Then
                If Not IsAccess Then
                    ' The result of Save is not checked. If the insert fails, the copy is still
                    ' returned with ID 0.
                    Copy.Save()
                Else
                    Copy.Save(True)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' With ID 0 there is no stored row, so it returns True without touching the database. If the
    ''' procedure throws, the message is shown and the result keeps its default False.
    ''' </summary>
    Public Overloads Overrides Function Delete() As Boolean
        Dim cmd As New SqlCommand

        If mvarID = 0 Then
            Return True
        End If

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
        End Try
        cmd = Nothing
    End Function

    ''' <summary>
    ''' Same ID guard as the SqlClient Delete. Here a failure sets False explicitly.
    ''' </summary>
    Public Overloads Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDb.OleDbCommand

        If mvarID = 0 Then
            Return True
        End If

        cmd = New OleDb.OleDbCommand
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
    End Function

    ''' <summary>
    ''' The guard tests Parent, the only value the procedure receives. Every row that the procedure
    ''' matches on that Parent is removed, not just this record.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim cmd As New SqlCommand

        If mvarParent = 0 Then
            Return True
        End If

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
        End Try
        cmd = Nothing
    End Function

    ''' <summary>
    ''' Same Parent guard and row-wide effect as the SqlClient DeleteByParent, run through ACCWork.
    ''' </summary>
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDb.OleDbCommand

        If mvarParent = 0 Then
            Return True
        End If

        cmd = New OleDb.OleDbCommand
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
    End Function

    ''' <summary>
    ''' Lists and combo boxes that display this object show its trimmed name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return mvarTen.Trim
    End Function
End Class

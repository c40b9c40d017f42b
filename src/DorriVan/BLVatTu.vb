' Represents one material record, with its item group and its list of component materials, and
' moves it between edit form text boxes, list views and the database. Show binds the form's text
' boxes through SetControlToObject, then ShowObject fills them, and TakeObject copies the edited
' text back only when the dialog closes with OK. Load and LoadByMa fill the fields from a stored
' procedure whose name is built from TableName. After that they close the reader and load the
' group object on the same connection. Save inserts or updates this row, then saves every
' component with Parent set to this row's ID. Each data method has a SQL Server form using DBWork
' and an OLE DB form using ACCWork, chosen by the IsAccess overload.
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms
Imports FentaNor.ZENLETECBaseDataClass
Imports BERPLibrary05

Public Class BLVatTu
    Inherits ZENLETECBaseDataClass
    ''' <summary>
    ''' Declared WithEvents so the shared KeyDown and focus handlers below attach to whichever form
    ''' controls SetControlToObject assigns; txtNhomHang is filled by ShowObject but not read back
    ''' by TakeObject.
    ''' </summary>
    Dim WithEvents txtNhomHang As TextBox
    Dim WithEvents txtMa As TextBox
    Dim WithEvents txtTen As TextBox
    Dim WithEvents txtTenNN As TextBox
    Dim WithEvents txtQuyCach As TextBox
    Dim WithEvents txtQuyCachNN As TextBox
    Dim WithEvents txtDonViTinh As TextBox
    Dim WithEvents txtDonViTinh2 As TextBox
    Dim WithEvents txtGhiChu1 As TextBox
    Dim WithEvents txtGhiChu2 As TextBox


#Region " Private Data "
    ''' <summary>
    ''' Shared across all instances, so it counts every BLVatTu constructed in the process,
    ''' including the components built in LoadAllCacVatTuCauThanh.
    ''' </summary>
    Private Shared mintCount As Integer


#End Region


#Region " Private variables "
    ''' <summary>
    ''' Components of this material; Save gives each one this row's ID as Parent and saves it, and
    ''' LoadByMa and LoadAllCacVatTuCauThanh fill it.
    ''' </summary>
    Public Property CacVatTuCauThanh As DorriVan.BLColVatTu
        Get
            Return mvarCacVatTuCauThanh
        End Get
        Set(ByVal Value As DorriVan.BLColVatTu)
            mvarCacVatTuCauThanh = Value
        End Set
    End Property

    Private mvarID As Integer
    Private mvarParent As Integer
    ''' <summary>
    ''' Group reference built for table "DMUC_CHNhomHang"; the load methods set only its ID and then
    ''' call its own Load to fill the rest, such as Ten for ShowObject.
    ''' </summary>
    Private mvarNhomHang As New FentaNor.BLMaTenParent("DMUC_CHNhomHang")
    Private mvarMa As String
    Private mvarTen As String
    Private mvarTenNN As String
    Private mvarQuyCach As String
    Private mvarQuyCachNN As String
    Private mvarDonViTinh As String
    Private mvarDonViTinh2 As String
    Private mvarGhiChu1 As String
    Private mvarGhiChu2 As String
    ''' <summary>
    ''' Created with the object, so Save and the load methods can use it without a null check unless
    ''' the property setter replaces it with Nothing.
    ''' </summary>
    Private mvarCacVatTuCauThanh As New BLColVatTu
#End Region

#Region " Public Properties "
    Public Property ID() As Integer
        Get
            Return mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property

    Public Property Parent() As Integer
        Get
            Return mvarParent
        End Get
        Set(ByVal Value As Integer)
            mvarParent = Value
        End Set
    End Property


    Public Property NhomHang() As FentaNor.BLMaTenParent
        Get
            Return mvarNhomHang
        End Get
        Set(ByVal Value As FentaNor.BLMaTenParent)
            mvarNhomHang = Value
        End Set
    End Property

    Public Property Ma() As String
        Get
            Return mvarMa
        End Get
        Set(ByVal Value As String)
            mvarMa = Value
        End Set
    End Property

    Public Property Ten() As String
        Get
            Return mvarTen
        End Get
        Set(ByVal Value As String)
            mvarTen = Value
        End Set
    End Property
    Public Property TenNN() As String
        Get
            Return mvarTenNN
        End Get
        Set(ByVal Value As String)
            mvarTenNN = Value
        End Set
    End Property
    Public Property QuyCach() As String
        Get
            Return mvarQuyCach
        End Get
        Set(ByVal Value As String)
            mvarQuyCach = Value
        End Set
    End Property
    Public Property QuyCachNN() As String
        Get
            Return mvarQuyCachNN
        End Get
        Set(ByVal Value As String)
            mvarQuyCachNN = Value
        End Set
    End Property
    Public Property DonViTinh() As String
        Get
            Return mvarDonViTinh
        End Get
        Set(ByVal Value As String)
            mvarDonViTinh = Value
        End Set
    End Property
    Public Property DonViTinh2() As String
        Get
            Return mvarDonViTinh2
        End Get
        Set(ByVal Value As String)
            mvarDonViTinh2 = Value
        End Set
    End Property
    Public Property GhiChu1() As String
        Get
            Return mvarGhiChu1
        End Get
        Set(ByVal Value As String)
            mvarGhiChu1 = Value
        End Set
    End Property
    Public Property GhiChu2() As String
        Get
            Return mvarGhiChu2
        End Get
        Set(ByVal Value As String)
            mvarGhiChu2 = Value
        End Set
    End Property

#End Region
#Region "Public methods"
    ''' <summary>
    ''' Clears the nine editable text boxes and leaves txtNhomHang as is; mForm is not read, so
    ''' SetControlToObject must already have bound the boxes or the null reference is caught, shown
    ''' and False returned.
    ''' </summary>
    Public Function ResetControls(ByRef mForm As Object) As Boolean
        Try
            txtMa.Text = ""
            txtTen.Text = ""
            txtTenNN.Text = ""
            txtQuyCach.Text = ""
            txtQuyCachNN.Text = ""
            txtDonViTinh.Text = ""
            txtDonViTinh2.Text = ""
            txtGhiChu1.Text = ""
            txtGhiChu2.Text = ""
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Opens a new modal frmVatTu and copies the edited values into this object only on OK.
    ''' SetControlToObject must run before ShowObject because ShowObject writes to the text box
    ''' fields that it binds.
    ''' </summary>
    Public Function Show(Optional ByVal frmCaption As String = "") As Boolean
        Dim frm As New frmVatTu
        Try
            If Trim(frmCaption) <> "" Then frm.Text = frmCaption
            SetControlToObject(frm)
            ' Fills the form from the current field values; the caller loads or sets them
            ' beforehand.
            ShowObject()
            frm.ShowDialog()
            ' Any other result, such as Cancel or closing the window, leaves the object's fields
            ' unchanged and returns False.
            If frm.DialogResult = System.Windows.Forms.DialogResult.OK Then
                TakeObject()
                Show = True
            Else
                Show = False
            End If
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Show = False
            ' Disposes the form on the error path as well, so a failure in binding or filling does
            ' not leave the dialog undisposed.
            If frm IsNot Nothing Then frm.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Late-bound: mForm is Object, so each member name is resolved at run time, and a form without
    ''' a member of that name throws, which is shown and returns False. Assigning each WithEvents
    ''' field moves the Handles clauses from the old control to the new one.
    ''' </summary>
    Public Function SetControlToObject(ByRef mForm As Object) As Boolean
        Try
            txtNhomHang = mForm.txtNhomHang
            txtMa = mForm.txtMa
            txtTen = mForm.txtTen
            txtTenNN = mForm.txtTenNN
            txtQuyCach = mForm.txtQuyCach
            txtQuyCachNN = mForm.txtQuyCachNN
            txtDonViTinh = mForm.txtDonViTinh
            txtDonViTinh2 = mForm.txtDonViTinh2
            txtGhiChu1 = mForm.txtGhiChu1
            txtGhiChu2 = mForm.txtGhiChu2
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Pushes the fields into the bound text boxes, with the group shown by its Ten rather than its
    ''' ID; the text boxes must be bound first.
    ''' </summary>
    Public Function ShowObject() As Boolean
        Try
            txtNhomHang.Text = mvarNhomHang.Ten
            txtMa.Text = mvarMa
            txtTen.Text = mvarTen
            txtTenNN.Text = mvarTenNN
            txtQuyCach.Text = mvarQuyCach
            txtQuyCachNN.Text = mvarQuyCachNN
            txtDonViTinh.Text = mvarDonViTinh
            txtDonViTinh2.Text = mvarDonViTinh2
            txtGhiChu1.Text = mvarGhiChu1
            txtGhiChu2.Text = mvarGhiChu2
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Trims each text box value before storing it, so "  A01 " is saved as "A01". If an exception
    ''' is caught, the function falls through without a Return and gives the Boolean default, False.
    ''' </summary>
    Public Function TakeObject() As Boolean
        Try
            mvarMa = txtMa.Text.Trim
            mvarTen = txtTen.Text.Trim
            mvarTenNN = txtTenNN.Text.Trim
            mvarQuyCach = txtQuyCach.Text.Trim
            mvarQuyCachNN = txtQuyCachNN.Text.Trim
            mvarDonViTinh = txtDonViTinh.Text.Trim
            mvarDonViTinh2 = txtDonViTinh2.Text.Trim
            mvarGhiChu1 = txtGhiChu1.Text.Trim
            mvarGhiChu2 = txtGhiChu2.Text.Trim
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Function
    Public Overrides Function Load() As Boolean
        Dim mSQL As String
        Dim Reader As SqlClient.SqlDataReader
        Try
            mSQL = TableName & "_Load"
            Dim SQLCmd_Load As New SqlClient.SqlCommand

            With SQLCmd_Load
                .CommandText = mSQL
                .Connection = DBWork
                .Parameters.AddWithValue("@mvarID", mvarID)
                .CommandType = CommandType.StoredProcedure
            End With

            Reader = SQLCmd_Load.ExecuteReader
            ' Only the first row is read. If none comes back, the fields keep their previous
            ' values and True is still returned.
            If Reader.Read() Then
                ' IIf evaluates both branches, so GetValue runs even on a null column; it returns
                ' DBNull there, and only the chosen 0 or "" is stored.
                mvarID = IIf(Reader.IsDBNull(0), 0, Reader.GetValue(0))
                mvarParent = IIf(Reader.IsDBNull(1), 0, Reader.GetValue(1))
                mvarMa = IIf(Reader.IsDBNull(2), "", Reader.GetValue(2))
                mvarTen = IIf(Reader.IsDBNull(3), "", Reader.GetValue(3))
                mvarTenNN = IIf(Reader.IsDBNull(4), "", Reader.GetValue(4))
                mvarQuyCach = IIf(Reader.IsDBNull(5), "", Reader.GetValue(5))
                mvarQuyCachNN = IIf(Reader.IsDBNull(6), "", Reader.GetValue(6))
                mvarDonViTinh = IIf(Reader.IsDBNull(7), "", Reader.GetValue(7))
                mvarDonViTinh2 = IIf(Reader.IsDBNull(8), "", Reader.GetValue(8))
                mvarGhiChu1 = IIf(Reader.IsDBNull(9), "", Reader.GetValue(9))
                mvarGhiChu2 = IIf(Reader.IsDBNull(10), "", Reader.GetValue(10))
                mvarNhomHang.ID = IIf(Reader.IsDBNull(11), "", Reader.GetValue(11))

            End If
            ' The reader must be closed before the group loads on the same DBWork connection,
            ' since a SqlConnection without multiple active result sets allows only one open
            ' reader.
            Reader.Close()
            ' The group uses this object's connection and data mode, so the two records come from
            ' the same database.
            mvarNhomHang.DataIOMethod = Me.DataIOMethod
            mvarNhomHang.DBWork = Me.DBWork
            mvarNhomHang.Load()
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            Load = False
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' OLE DB form of Load for ACCWork; the IsAccess argument only selects this overload, and its
    ''' value is not read. Reading and the null defaults match the SQL Server form.
    ''' </summary>
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim mSQL As String
        Dim Reader As OleDb.OleDbDataReader
        Try
            mSQL = TableName & "_Load"
            Dim OLECmd_Load As New OleDb.OleDbCommand

            With OLECmd_Load
                .CommandText = mSQL
                .Connection = ACCWork
                .Parameters.AddWithValue("@mvarID", mvarID)
                .CommandType = CommandType.StoredProcedure
            End With

            Reader = OLECmd_Load.ExecuteReader
            If Reader.Read() Then
                mvarID = IIf(Reader.IsDBNull(0), 0, Reader.GetValue(0))
                mvarParent = IIf(Reader.IsDBNull(1), 0, Reader.GetValue(1))
                mvarMa = IIf(Reader.IsDBNull(2), "", Reader.GetValue(2))
                mvarTen = IIf(Reader.IsDBNull(3), "", Reader.GetValue(3))
                mvarTenNN = IIf(Reader.IsDBNull(4), "", Reader.GetValue(4))
                mvarQuyCach = IIf(Reader.IsDBNull(5), "", Reader.GetValue(5))
                mvarQuyCachNN = IIf(Reader.IsDBNull(6), "", Reader.GetValue(6))
                mvarDonViTinh = IIf(Reader.IsDBNull(7), "", Reader.GetValue(7))
                mvarDonViTinh2 = IIf(Reader.IsDBNull(8), "", Reader.GetValue(8))
                mvarGhiChu1 = IIf(Reader.IsDBNull(9), "", Reader.GetValue(9))
                mvarGhiChu2 = IIf(Reader.IsDBNull(10), "", Reader.GetValue(10))
                mvarNhomHang.ID = IIf(Reader.IsDBNull(11), "", Reader.GetValue(11))

            End If
            Reader.Close()
            mvarNhomHang.DataIOMethod = Me.DataIOMethod
            mvarNhomHang.DBWork = Me.DBWork
            ' Loads the group through its own IsAccess overload.
            mvarNhomHang.Load(True)
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            Load = False
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Looks up the row by Ma through TableName &amp; "_Load_ByMa" instead of by ID, then loads the
    ''' group and the components. Ma must be set first, for example by TakeObject.
    ''' </summary>
    Public Function LoadByMa() As Boolean
        Dim mSQL As String
        Dim Reader As SqlClient.SqlDataReader
        Try
            mSQL = TableName & "_Load_ByMa"
            Dim SQLCmd_Load As New SqlClient.SqlCommand

            With SQLCmd_Load
                .CommandText = mSQL
                .Connection = DBWork
                .Parameters.AddWithValue("@mvarMa", mvarMa)
                .CommandType = CommandType.StoredProcedure
            End With

            Reader = SQLCmd_Load.ExecuteReader
            If Reader.Read() Then
                mvarID = IIf(Reader.IsDBNull(0), 0, Reader.GetValue(0))
                mvarParent = IIf(Reader.IsDBNull(1), 0, Reader.GetValue(1))
                mvarMa = IIf(Reader.IsDBNull(2), "", Reader.GetValue(2))
                mvarTen = IIf(Reader.IsDBNull(3), "", Reader.GetValue(3))
                mvarTenNN = IIf(Reader.IsDBNull(4), "", Reader.GetValue(4))
                mvarQuyCach = IIf(Reader.IsDBNull(5), "", Reader.GetValue(5))
                mvarQuyCachNN = IIf(Reader.IsDBNull(6), "", Reader.GetValue(6))
                mvarDonViTinh = IIf(Reader.IsDBNull(7), "", Reader.GetValue(7))
                mvarDonViTinh2 = IIf(Reader.IsDBNull(8), "", Reader.GetValue(8))
                mvarGhiChu1 = IIf(Reader.IsDBNull(9), "", Reader.GetValue(9))
                mvarGhiChu2 = IIf(Reader.IsDBNull(10), "", Reader.GetValue(10))
                mvarNhomHang.ID = IIf(Reader.IsDBNull(11), "", Reader.GetValue(11))

            End If
            Reader.Close()
            mvarNhomHang.DataIOMethod = Me.DataIOMethod
            mvarNhomHang.DBWork = Me.DBWork
            mvarNhomHang.Load()

            mvarCacVatTuCauThanh.DataIOMethod = Me.DataIOMethod
            mvarCacVatTuCauThanh.DBWork = Me.DBWork
            ' Uses the ID just read, or the previous ID if no row matched, so components are
            ' fetched by Parent equal to that value. If an exception is caught, the function
            ' returns the Boolean default, False.
            mvarCacVatTuCauThanh.LoadByParent(mvarID)

            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' OLE DB form of LoadByMa on ACCWork; after the row and the group are read it returns without
    ''' touching the component collection.
    ''' </summary>
    Public Function LoadByMa(ByRef IsAccess As Boolean) As Boolean
        Dim mSQL As String
        Dim Reader As OleDb.OleDbDataReader
        Try
            mSQL = TableName & "_Load_ByMa"
            Dim OLECmd_Load As New OleDb.OleDbCommand

            With OLECmd_Load
                .CommandText = mSQL
                .Connection = ACCWork
                .Parameters.AddWithValue("@mvarMa", mvarMa)
                .CommandType = CommandType.StoredProcedure
            End With

            Reader = OLECmd_Load.ExecuteReader
            If Reader.Read() Then
                mvarID = IIf(Reader.IsDBNull(0), 0, Reader.GetValue(0))
                mvarParent = IIf(Reader.IsDBNull(1), 0, Reader.GetValue(1))
                mvarMa = IIf(Reader.IsDBNull(2), "", Reader.GetValue(2))
                mvarTen = IIf(Reader.IsDBNull(3), "", Reader.GetValue(3))
                mvarTenNN = IIf(Reader.IsDBNull(4), "", Reader.GetValue(4))
                mvarQuyCach = IIf(Reader.IsDBNull(5), "", Reader.GetValue(5))
                mvarQuyCachNN = IIf(Reader.IsDBNull(6), "", Reader.GetValue(6))
                mvarDonViTinh = IIf(Reader.IsDBNull(7), "", Reader.GetValue(7))
                mvarDonViTinh2 = IIf(Reader.IsDBNull(8), "", Reader.GetValue(8))
                mvarGhiChu1 = IIf(Reader.IsDBNull(9), "", Reader.GetValue(9))
                mvarGhiChu2 = IIf(Reader.IsDBNull(10), "", Reader.GetValue(10))
                mvarNhomHang.ID = IIf(Reader.IsDBNull(11), "", Reader.GetValue(11))

            End If
            Reader.Close()
            mvarNhomHang.DataIOMethod = Me.DataIOMethod
            mvarNhomHang.DBWork = Me.DBWork
            mvarNhomHang.Load(True)

            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overrides Function Save() As Boolean
        Dim SQLCmd As New SqlClient.SqlCommand
        If mvarID = 0 Then
            SQLCmd.CommandText = TableName & "_Insert"
            SQLCmd.Parameters.AddWithValue("@mvarID", mvarID)
            SQLCmd.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            SQLCmd.Parameters.AddWithValue("@mvarID", mvarID)
            SQLCmd.CommandText = TableName & "_Update"
        End If
        SQLCmd.Connection = DBWork
        SQLCmd.CommandType = CommandType.StoredProcedure
        SQLCmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        SQLCmd.Parameters.AddWithValue("@mvarMa", mvarMa)
        SQLCmd.Parameters.AddWithValue("@mvarTen", mvarTen)
        SQLCmd.Parameters.AddWithValue("@mvarTenNN", mvarTenNN)
        SQLCmd.Parameters.AddWithValue("@mvarQuyCach", mvarQuyCach)
        SQLCmd.Parameters.AddWithValue("@mvarQuyCachNN", mvarQuyCachNN)
        SQLCmd.Parameters.AddWithValue("@mvarDonViTinh", mvarDonViTinh)
        SQLCmd.Parameters.AddWithValue("@mvarDonViTinh2", mvarDonViTinh2)
        SQLCmd.Parameters.AddWithValue("@mvarGhiChu1", mvarGhiChu1)
        SQLCmd.Parameters.AddWithValue("@mvarGhiChu2", mvarGhiChu2)
        SQLCmd.Parameters.AddWithValue("@mvarNhomHang", mvarNhomHang.ID)
        Try
            SQLCmd.ExecuteNonQuery()
            ' After an insert, reads back the new ID from the output parameter; for example 0
            ' becomes 57, so later saves of this object run the update procedure.
            If mvarID = 0 Then
                mvarID = SQLCmd.Parameters("@mvarID").Value
            End If
            ' Components are saved only after this row has its ID, since each one gets it as
            ' Parent. A failing component makes the result False, but the loop still saves the
            ' rest. Each component's Save shows its own error.
            Save = True
            For Each VatTuCT As BLVatTu In mvarCacVatTuCauThanh
                VatTuCT.Parent = mvarID
                If Not VatTuCT.Save() Then Save = False
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Save = False
        End Try
        SQLCmd = Nothing
    End Function

    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim SQLCmd As New OleDb.OleDbCommand
        If mvarID = 0 Then
            SQLCmd.CommandText = TableName & "_Insert"
            SQLCmd.Parameters.AddWithValue("@mvarID", mvarID)
            SQLCmd.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            SQLCmd.Parameters.AddWithValue("@mvarID", mvarID)
            SQLCmd.CommandText = TableName & "_Update"
        End If
        SQLCmd.Connection = ACCWork
        SQLCmd.CommandType = CommandType.StoredProcedure
        SQLCmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        SQLCmd.Parameters.AddWithValue("@mvarMa", mvarMa)
        SQLCmd.Parameters.AddWithValue("@mvarTen", mvarTen)
        SQLCmd.Parameters.AddWithValue("@mvarTenNN", mvarTenNN)
        SQLCmd.Parameters.AddWithValue("@mvarQuyCach", mvarQuyCach)
        SQLCmd.Parameters.AddWithValue("@mvarQuyCachNN", mvarQuyCachNN)
        SQLCmd.Parameters.AddWithValue("@mvarDonViTinh", mvarDonViTinh)
        SQLCmd.Parameters.AddWithValue("@mvarDonViTinh2", mvarDonViTinh2)
        SQLCmd.Parameters.AddWithValue("@mvarGhiChu1", mvarGhiChu1)
        SQLCmd.Parameters.AddWithValue("@mvarGhiChu2", mvarGhiChu2)
        SQLCmd.Parameters.AddWithValue("@mvarNhomHang", mvarNhomHang.ID)
        Try
            SQLCmd.ExecuteNonQuery()
            If mvarID = 0 Then
                Dim OLECmd As New OleDb.OleDbCommand
                Try
                    ' SELECT @@IDENTITY gives the last identity made on this connection, so it
                    ' must run on the same ACCWork right after the insert. If it fails, the error
                    ' is shown, mvarID stays 0, and that 0 is passed to the components as Parent.
                    OLECmd.CommandText = "SELECT @@IDENTITY"
                    OLECmd.Connection = ACCWork
                    mvarID = OLECmd.ExecuteScalar
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                OLECmd = Nothing
            End If

            Save = True
            For Each VatTuCT As BLVatTu In mvarCacVatTuCauThanh
                VatTuCT.Parent = mvarID
                If Not VatTuCT.Save(True) Then Save = False
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Save = False
        End Try
        SQLCmd = Nothing
    End Function

    ''' <summary>
    ''' Enter in any bound text box sends a Tab keystroke, so focus moves to the next control in tab
    ''' order.
    ''' </summary>
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNhomHang.KeyDown, txtMa.KeyDown, txtTen.KeyDown, txtTenNN.KeyDown, txtDonViTinh.KeyDown, _
    txtQuyCach.KeyDown, txtDonViTinh2.KeyDown, txtGhiChu1.KeyDown, txtGhiChu2.KeyDown, txtQuyCachNN.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    ''' <summary>
    ''' Late-bound ReadOnly and BackColor on sender; editable boxes turn yellow while focused and
    ''' read-only boxes keep their color.
    ''' </summary>
    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNhomHang.GotFocus, txtMa.GotFocus, txtTen.GotFocus, txtTenNN.GotFocus, txtDonViTinh.GotFocus, _
    txtQuyCach.GotFocus, txtDonViTinh2.GotFocus, txtGhiChu1.GotFocus, txtGhiChu2.GotFocus, txtQuyCachNN.GotFocus
        If Not sender.ReadOnly Then
            sender.BackColor = Color.Yellow
        End If
    End Sub

    ''' <summary>
    ''' Resets editable boxes to white when focus leaves, pairing with txt_Hilight.
    ''' </summary>
    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNhomHang.LostFocus, txtMa.LostFocus, txtTen.LostFocus, txtTenNN.LostFocus, txtDonViTinh.LostFocus, _
    txtQuyCach.LostFocus, txtDonViTinh2.LostFocus, txtGhiChu1.LostFocus, txtGhiChu2.LostFocus, txtQuyCachNN.LostFocus
        If Not sender.ReadOnly Then
            sender.BackColor = Color.White
        End If
    End Sub


    ''' <summary>
    ''' Starts every text field as "" rather than Nothing, so Save and ShowObject get empty strings
    ''' for fields that were never set. Sets TableName, which every stored procedure name in this
    ''' class is built from.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mintCount = mintCount + 1

        mvarDonViTinh = ""
        mvarDonViTinh2 = ""
        mvarGhiChu1 = ""
        mvarGhiChu2 = ""
        mvarMa = ""
        mvarQuyCach = ""
        mvarQuyCachNN = ""
        mvarTen = ""
        mvarTenNN = ""
        TableName = "DMUC_CHVatTu"
    End Sub

    ''' <summary>
    ''' Appends a new row when given a ListView, or rewrites an existing row when given a
    ''' ListViewItem. The columns filled depend on the column count.
    ''' </summary>
    Public Overloads Function ShowToListView(ByRef Lv As Object) As Boolean
        Try
            Dim Item As ListViewItem
            Dim ListView1 As ListView
            Dim i As Integer
            If TypeOf Lv Is ListView Then
                ListView1 = CType(Lv, ListView)
                ' The new item gets Columns.Count extra subitems beside its own text; for 3
                ' columns that makes SubItems(0) to SubItems(3), which covers the indexes used
                ' below.
                Item = ListView1.Items.Add("")
                For i = 1 To ListView1.Columns.Count
                    Item.SubItems.Add("")
                Next
            Else
                Item = CType(Lv, ListViewItem)
                ListView1 = Item.ListView
            End If
            With Item
                ' 1 column shows Ten; 2 show Ma, Ten; 3 show Ma, Ten, DonViTinh; 4 show Ma, Ten,
                ' QuyCach, DonViTinh. Any other count leaves the texts as they were.
                Select Case ListView1.Columns.Count
                    Case 1
                        .Text = mvarTen
                    Case 2
                        .Text = mvarMa
                        .SubItems(1).Text = mvarTen
                    Case 3
                        .Text = mvarMa
                        .SubItems(1).Text = mvarTen
                        .SubItems(2).Text = mvarDonViTinh
                    Case 4
                        .Text = mvarMa
                        .SubItems(1).Text = mvarTen
                        .SubItems(2).Text = mvarQuyCach
                        .SubItems(3).Text = mvarDonViTinh
                End Select
                ' The item's Tag holds this object, so code handling a selected row can get back
                ' to the BLVatTu behind it.
                .Tag = Me
            End With
            Item = Nothing
            ListView1 = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Rewrites the row at nPos in place. That row must already have enough subitems for the column
    ''' count, or the index error is caught, shown, and False is returned.
    ''' </summary>
    Public Overloads Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Try
            Dim Item As ListViewItem
            Dim ListView1 As ListView
            If TypeOf Lv Is ListView Then
                ListView1 = CType(Lv, ListView)
                Item = ListView1.Items(nPos)
            Else
                Item = CType(Lv, ListViewItem)
                ListView1 = Item.ListView
            End If
            With Item
                Select Case ListView1.Columns.Count
                    Case 1
                        .Text = mvarTen
                    Case 2
                        .Text = mvarMa
                        .SubItems(1).Text = mvarTen
                    Case 3
                        .Text = mvarMa
                        .SubItems(1).Text = mvarTen
                        .SubItems(2).Text = mvarDonViTinh
                    Case 4
                        .Text = mvarMa
                        .SubItems(1).Text = mvarTen
                        .SubItems(2).Text = mvarQuyCach
                        .SubItems(3).Text = mvarDonViTinh
                End Select
                .Tag = Me
            End With
            Item = Nothing
            ListView1 = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Deletes by ID through TableName &amp; "_Delete". An ID of 0 means the row was never stored,
    ''' so it returns True without a database call; if the command fails, the message is shown and
    ''' the Boolean default, False, is returned.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim SQLCmdDelete As New SqlClient.SqlCommand
        If mvarID = 0 Then
            Return True
        End If

        SQLCmdDelete = New SqlClient.SqlCommand
        With SQLCmdDelete
            .CommandText = TableName & "_Delete"
            .Connection = DBWork
            .CommandType = CommandType.StoredProcedure
            .Parameters.AddWithValue("@mvarID", mvarID)
        End With
        Try
            SQLCmdDelete.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        SQLCmdDelete = Nothing
    End Function

    ''' <summary>
    ''' Returns True without a call when this object has no ID. Otherwise it runs TableName &amp;
    ''' "_Delete_ByParent" with this object's Parent value, not its ID, and returns whether the
    ''' command ran.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim SQLCmdDelete As New SqlClient.SqlCommand
        If mvarID = 0 Then
            Return True
        End If

        SQLCmdDelete = New SqlClient.SqlCommand
        With SQLCmdDelete
            .CommandText = TableName & "_Delete_ByParent"
            .Connection = DBWork
            .CommandType = CommandType.StoredProcedure
            .Parameters.AddWithValue("@mvarParent", mvarParent)
        End With
        Try
            SQLCmdDelete.ExecuteNonQuery()
            DeleteByParent = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteByParent = False
        End Try
        SQLCmdDelete = Nothing
    End Function

    ''' <summary>
    ''' Returns Ten, so controls that display objects through ToString show the material name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return mvarTen
    End Function

    ''' <summary>
    ''' OLE DB form of Delete on ACCWork, with the same 0-ID shortcut and the same False result when
    ''' the command fails.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim OLECmdDelete As New OleDb.OleDbCommand
        OLECmdDelete = New OleDb.OleDbCommand
        If mvarID = 0 Then
            Return True
        End If


        With OLECmdDelete
            .CommandText = TableName & "_Delete"
            .Connection = ACCWork
            .CommandType = CommandType.StoredProcedure
            .Parameters.AddWithValue("@mvarID", mvarID)
        End With
        Try
            OLECmdDelete.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        OLECmdDelete = Nothing

    End Function

    ''' <summary>
    ''' Reads all rows from TableName &amp; "_Load_AllChildrent" for this ID and turns each into a
    ''' new BLVatTu added to the component collection. The collection is not cleared first, so a
    ''' second call adds the same rows again.
    ''' </summary>
    Public Function LoadAllCacVatTuCauThanh() As Boolean
        Dim mSQL As String
        Dim VatTuCauThanh As BLVatTu
        Dim Reader As SqlClient.SqlDataReader
        Try
            mSQL = TableName & "_Load_AllChildrent"
            Dim SQLCmd_Load As New SqlClient.SqlCommand

            With SQLCmd_Load
                .CommandText = mSQL
                .Connection = DBWork
                .Parameters.AddWithValue("@mvarID", mvarID)
                .CommandType = CommandType.StoredProcedure
            End With

            ' All rows are buffered before any are processed, because each row's group Load needs
            ' the DBWork connection and the reader must be closed first.
            Reader = SQLCmd_Load.ExecuteReader
            Dim AllRowFromDB As New ArrayList
            Dim Values() As Object
            While Reader.Read
                ' A new array per row is needed; refilling one array would leave every ArrayList
                ' entry pointing at the last row's values.
                ReDim Values(Reader.FieldCount - 1)
                Reader.GetValues(Values)
                AllRowFromDB.Add(Values)
                Values = Nothing
            End While
            Reader.Close()
            For Each Row As Object In AllRowFromDB
                ' Each component copies this object's connections, mode, table name and title, so
                ' its own Save, Load and Delete reach the same database.
                VatTuCauThanh = New BLVatTu
                VatTuCauThanh.TableName = TableName
                VatTuCauThanh.DBWork = DBWork
                VatTuCauThanh.ACCWork = ACCWork
                VatTuCauThanh.DataIOMethod = DataIOMethod
                VatTuCauThanh.Title = Title

                ' Column order matches Load. Unlike Load, nulls are not replaced: a null in column
                ' 0, 1 or 11 makes the conversion throw, and the error is shown.
                VatTuCauThanh.ID = Row(0)
                VatTuCauThanh.Parent = Row(1)
                VatTuCauThanh.Ma = Row(2).ToString.Trim
                VatTuCauThanh.Ten = Row(3).ToString.Trim
                VatTuCauThanh.TenNN = Row(4).ToString.Trim
                VatTuCauThanh.QuyCach = Row(5).ToString.Trim
                VatTuCauThanh.QuyCachNN = Row(6).ToString.Trim
                VatTuCauThanh.DonViTinh = Row(7).ToString.Trim
                VatTuCauThanh.DonViTinh2 = Row(8).ToString.Trim
                VatTuCauThanh.GhiChu1 = Row(9).ToString.Trim
                VatTuCauThanh.GhiChu2 = Row(10).ToString.Trim
                VatTuCauThanh.NhomHang.ID = Row(11)
                VatTuCauThanh.DBWork = DBWork
                VatTuCauThanh.TableName = TableName
                VatTuCauThanh.DataIOMethod = DataIOMethod

                VatTuCauThanh.NhomHang.DBWork = DBWork
                VatTuCauThanh.NhomHang.DataIOMethod = DataIOMethod
                ' The parent's group table name is passed on only when it is set; otherwise the
                ' component's group keeps the one from its constructor.
                If mvarNhomHang.TableName IsNot Nothing Then VatTuCauThanh.NhomHang.TableName = mvarNhomHang.TableName
                VatTuCauThanh.NhomHang.Load()

                mvarCacVatTuCauThanh.Add(VatTuCauThanh)
                VatTuCauThanh = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function LoadAllCacVatTuCauThanh(ByRef IsAccess As Boolean) As Boolean
        Dim mSQL As String
        Dim VatTuCauThanh As BLVatTu
        Dim Reader As OleDb.OleDbDataReader
        Try
            mSQL = TableName & "_Load_AllChildrent"
            Dim OLECmd_Load As New OleDb.OleDbCommand

            With OLECmd_Load
                .CommandText = mSQL
                .Connection = ACCWork
                .Parameters.AddWithValue("@mvarParent", mvarID)
                .CommandType = CommandType.StoredProcedure
            End With

            Reader = OLECmd_Load.ExecuteReader
            Dim AllRowFromDB As New ArrayList
            Dim Values() As Object
            While Reader.Read
                ReDim Values(Reader.FieldCount - 1)
                Reader.GetValues(Values)
                AllRowFromDB.Add(Values)
                Values = Nothing
            End While
            ' Closed before the per-row group loads for the same reason as in the SQL Server form.
            Reader.Close()
            For Each Row As Object In AllRowFromDB
                VatTuCauThanh = New BLVatTu
                VatTuCauThanh.TableName = TableName
                VatTuCauThanh.DBWork = DBWork
                VatTuCauThanh.ACCWork = ACCWork
                VatTuCauThanh.DataIOMethod = DataIOMethod
                VatTuCauThanh.Title = Title

                VatTuCauThanh.ID = Row(0)
                VatTuCauThanh.Parent = Row(1)
                VatTuCauThanh.Ma = Row(2).ToString.Trim
                VatTuCauThanh.Ten = Row(3).ToString.Trim
                VatTuCauThanh.TenNN = Row(4).ToString.Trim
                VatTuCauThanh.QuyCach = Row(5).ToString.Trim
                VatTuCauThanh.QuyCachNN = Row(6).ToString.Trim
                VatTuCauThanh.DonViTinh = Row(7).ToString.Trim
                VatTuCauThanh.DonViTinh2 = Row(8).ToString.Trim
                VatTuCauThanh.GhiChu1 = Row(9).ToString.Trim
                VatTuCauThanh.GhiChu2 = Row(10).ToString.Trim
                ' The group's ID comes from column 11 as in the other loads, and nulls are not
                ' replaced here either.
                VatTuCauThanh.NhomHang.ID = Row(11)
                VatTuCauThanh.NhomHang.DBWork = DBWork
                VatTuCauThanh.NhomHang.DataIOMethod = DataIOMethod
                If mvarNhomHang.TableName IsNot Nothing Then VatTuCauThanh.NhomHang.TableName = mvarNhomHang.TableName
                VatTuCauThanh.NhomHang.Load(True)

                ' Appended after the group load, so each component already has its group filled
                ' when it enters the collection.
                mvarCacVatTuCauThanh.Add(VatTuCauThanh)
                VatTuCauThanh = Nothing
            Next
            Return True
        Catch ex As Exception
            If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region
End Class

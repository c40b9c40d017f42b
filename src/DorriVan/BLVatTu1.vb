' Maps one row of a SQL Server or OLE DB table onto an object whose fields are read by column
' position, and moves that data between the database, a frmVatTu1 dialog and ListView rows. Load,
' LoadGUID and LoadByMa each run a stored procedure named TableName plus a suffix, then hand the
' reader to GetObject. GetObject copies the row into the mvar fields and then loads the NhomHang
' object. Save and Save(IsAccess) choose an insert or an update by whether mvarID is zero, then
' give each object in CacVatTuCauThanh the new ID as its Parent and save it, so the parent is
' written before its components. Show binds the dialog's text boxes to this object through
' SetControlToObject before the form appears, which is what makes the key and focus handlers here
' fire for those boxes.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Data.SqlDbType
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Windows.Forms

Imports FentaNor

''' <summary>
''' TableName, DBWork, ACCWork, DataIOMethod and Title come from the base class, and every database
''' method here uses them, so the caller must set them before loading, saving or deleting.
''' </summary>
Public Class BLVatTu1
    Inherits ZENLETECBaseDataClass
    'Create Member variables
    Private Shared mintCount As Integer

    ''' <summary>
    ''' These fields stay Nothing until SetControlToObject copies the dialog's boxes into them. The
    ''' WithEvents binding is what connects txt_KeyDown, txt_Hilight and txt_UnHilight to the form's
    ''' controls.
    ''' </summary>
    Private WithEvents txtNhomHang As TextBox
    Private WithEvents txtMa As TextBox
    Private WithEvents txtDonGia As TextBox
    Private WithEvents txtTen As TextBox
    Private WithEvents txtTenNN As TextBox
    Private WithEvents txtQuyCach As TextBox
    Private WithEvents txtQuyCachNN As TextBox
    Private WithEvents txtDonViTinh As TextBox
    Private WithEvents txtDonViTinh2 As TextBox
    Private WithEvents txtGhiChu1 As TextBox
    Private WithEvents txtGhiChu2 As TextBox
    Private WithEvents cboPhanLoai As ComboBox


    ''' <summary>
    ''' Guid.Empty until a load reads one or Save creates one; LoadGUID finds the row by this value.
    ''' </summary>
    Public Property GUID() As Guid
        Get
            Return mvarGUID
        End Get
        Set(ByVal Value As Guid)
            mvarGUID = Value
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
    Public Property FullName() As String
        Get
            Return mvarFullName
        End Get
        Set(ByVal Value As String)
            mvarFullName = Value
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
    Public Property DonGia() As Double
        Get
            Return mvarDonGia
        End Get
        Set(ByVal Value As Double)
            mvarDonGia = Value
        End Set
    End Property
    Public Property PhanLoai() As Integer
        Get
            Return mvarPhanLoai
        End Get
        Set(ByVal Value As Integer)
            mvarPhanLoai = Value
        End Set
    End Property
    ''' <summary>
    ''' Components written after this item by both Save overloads; LoadAllCacVatTuCauThanh adds to
    ''' whatever the collection already holds rather than replacing it.
    ''' </summary>
    Public Property CacVatTuCauThanh() As BLColVatTu1
        Get
            Return mvarCacVatTuCauThanh
        End Get
        Set(ByVal Value As BLColVatTu1)
            mvarCacVatTuCauThanh = Value
        End Set
    End Property


    ''' <summary>
    ''' Zero marks an item not yet stored: Save inserts it, and Delete returns True without running
    ''' any command.
    ''' </summary>
    Public Property ID() As Integer
        Get
            Return mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property

    ''' <summary>
    ''' The owning item's Save sets this to its own ID just before it saves this item.
    ''' </summary>
    Public Property Parent() As Integer
        Get
            Parent = mvarParent
        End Get

        Set(ByVal Value As Integer)
            mvarParent = Value
        End Set
    End Property

    Public Property NhomHang() As BLMaTenParent
        Get
            Return mvarNhomHang
        End Get

        Set(ByVal Value As BLMaTenParent)
            mvarNhomHang = Value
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
    Public Property TenNN() As String
        Get
            TenNN = mvarTenNN
        End Get

        Set(ByVal Value As String)
            mvarTenNN = Value
        End Set
    End Property
    Public Property QuyCach() As String
        Get
            QuyCach = mvarQuyCach
        End Get

        Set(ByVal Value As String)
            mvarQuyCach = Value
        End Set
    End Property
    Public Property QuyCachNN() As String
        Get
            QuyCachNN = mvarQuyCachNN
        End Get

        Set(ByVal Value As String)
            mvarQuyCachNN = Value
        End Set
    End Property


    Public Property DonViTinh() As String
        Get
            DonViTinh = mvarDonViTinh
        End Get

        Set(ByVal Value As String)
            mvarDonViTinh = Value
        End Set
    End Property

    Public Property DonViTinh2() As String
        Get
            DonViTinh2 = mvarDonViTinh2
        End Get

        Set(ByVal Value As String)
            mvarDonViTinh2 = Value
        End Set
    End Property

    Public Property GhiChu1() As String
        Get
            GhiChu1 = mvarGhiChu1
        End Get

        Set(ByVal Value As String)
            mvarGhiChu1 = Value
        End Set
    End Property

    Public Property GhiChu2() As String
        Get
            GhiChu2 = mvarGhiChu2
        End Get

        Set(ByVal Value As String)
            mvarGhiChu2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Works on the boxes already bound by SetControlToObject, not on mForm. If they are unbound,
    ''' the first assignment throws, the message is shown and False is returned. txtDonGia gets "0"
    ''' rather than empty text, and txtNhomHang keeps its text.
    ''' </summary>
    Public Function ResetControls(ByRef mForm As Object) As Boolean
        Try
            txtDonGia.Text = "0"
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
    ''' Opens a modal frmVatTu1 for this object and returns True only when the dialog closes with
    ''' DialogResult.OK; closing it by the window's close button gives Cancel and so False.
    ''' </summary>
    Public Function Show(ByRef NhomHang As BLMaTenParent, _
                         Optional ByVal frmCaption As String = "", _
                         Optional ByVal lblNhom As String = "", _
                         Optional ByVal lblQuyCach As String = "") As Boolean
        Dim newForm As New frmVatTu1
        Try
            With newForm
                ' Trim makes a whitespace-only argument count as blank, so only real text replaces
                ' the form's own caption or labels.
                If Trim(frmCaption) <> "" Then .Text = frmCaption
                If Trim(lblNhom) <> "" Then .lblNhom.Text = lblNhom
                If Trim(lblQuyCach) <> "" Then .lblQuyCach.Text = lblQuyCach
                ' Order matters here: mObject and NhomHang are set before the boxes are bound, and
                ' PrepareControls and ShowObject run before ShowDialog.
                .mObject = Me
                .NhomHang = NhomHang
                ' Calls back into this object through the form's mObject, so the event handlers
                ' below are wired before ShowObject fills the boxes.
                .mObject.SetControlToObject(newForm)
                .PrepareControls()
                .ShowObject()
                .ShowDialog()
                If newForm.DialogResult = Windows.Forms.DialogResult.OK Then
                    Show = True
                Else
                    Show = False
                End If
            End With
            newForm.Dispose()
            newForm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' mForm is typed Object, so each control name is looked up at run time. A form missing one
    ''' throws, shows the message and returns False, and the boxes assigned before that point stay
    ''' bound.
    ''' </summary>
    Public Function SetControlToObject(ByRef mForm As Object) As Boolean
        'Pass controls from the form
        Try
            Me.txtNhomHang = CType(mForm.txtNhomHang, TextBox)
            Me.txtDonGia = CType(mForm.txtDonGia, TextBox)
            Me.txtMa = CType(mForm.txtMa, TextBox)
            Me.txtTen = CType(mForm.txtTen, TextBox)
            Me.txtTenNN = CType(mForm.txtTenNN, TextBox)

            Me.txtQuyCach = CType(mForm.txtQuyCach, TextBox)
            Me.txtQuyCachNN = CType(mForm.txtQuyCachNN, TextBox)
            Me.txtDonViTinh = CType(mForm.txtDonViTinh, TextBox)
            Me.txtDonViTinh2 = CType(mForm.txtDonViTinh2, TextBox)
            Me.txtGhiChu1 = CType(mForm.txtGhiChu1, TextBox)
            Me.txtGhiChu2 = CType(mForm.txtGhiChu2, TextBox)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads one row by fixed column positions 0 to 17, so every stored procedure it serves must
    ''' return its columns in this order. A DBNull column becomes 0, an empty string or Guid.Empty.
    ''' The reader is closed before NhomHang.Load, which is given the same DBWork connection,
    ''' because a SqlConnection without MARS allows only one open reader.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        Try
            ' If no row comes back, the fields keep their earlier values, the group still
            ' loads with its current ID, and the function returns False.
            Dim bFound As Boolean = myReader.Read
            If bFound Then
                ' IIf evaluates both branches, so GetValue runs even for a null column and returns
                ' DBNull there. That is why the IsDBNull test must pick the default before CInt,
                ' which would throw on DBNull.
                mvarID = CInt(IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0)))
                mvarParent = CInt(IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1)))
                mvarMa = CStr(IIf(myReader.IsDBNull(2), "", myReader.GetValue(2)))
                mvarTen = CStr(IIf(myReader.IsDBNull(3), "", myReader.GetValue(3)))
                mvarTenNN = CStr(IIf(myReader.IsDBNull(4), "", myReader.GetValue(4)))
                mvarQuyCach = CStr(IIf(myReader.IsDBNull(5), "", myReader.GetValue(5)))
                mvarQuyCachNN = CStr(IIf(myReader.IsDBNull(6), "", myReader.GetValue(6)))
                mvarDonViTinh = CStr(IIf(myReader.IsDBNull(7), "", myReader.GetValue(7)))
                mvarDonViTinh2 = CStr(IIf(myReader.IsDBNull(8), "", myReader.GetValue(8)))
                mvarGhiChu1 = CStr(IIf(myReader.IsDBNull(9), "", myReader.GetValue(9)))
                mvarGhiChu2 = CStr(IIf(myReader.IsDBNull(10), "", myReader.GetValue(10)))
                mvarNhomHang.ID = CInt(IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11)))
                mvarPhanLoai = CInt(IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12)))
                mvarDonGia = CDbl(IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13)))
                mvarOutlet = CInt(IIf(myReader.IsDBNull(14), 0, myReader.GetValue(14)))
                ' The column must hold a uniqueidentifier; any other type makes CType throw, and
                ' the Catch handles it.
                mvarGUID = CType(IIf(myReader.IsDBNull(15), System.Guid.Empty, myReader.GetValue(15)), Guid)
                mvarFullName = CStr(IIf(myReader.IsDBNull(16), "", myReader.GetValue(16)))
                mvarAccountCode = CStr(IIf(myReader.IsDBNull(17), "", myReader.GetValue(17)))
            End If
            myReader.Close()
            ' Passing on the data method and connection makes NhomHang read from the same database
            ' as this item.
            mvarNhomHang.DataIOMethod = Me.DataIOMethod
            mvarNhomHang.DBWork = Me.DBWork
            mvarNhomHang.Load()

            Return bFound
        Catch ex As System.Exception
            ' Closes the reader if the failure came before the normal Close, so the connection is
            ' free for the next command. The function then returns the Boolean default, False.
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, _
                Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads by mvarID; for example, a TableName of "Items" runs the stored procedure "Items_Load".
    ''' </summary>
    Public Overrides Function Load() As Boolean
        Try
            Dim sSQL As String
            sSQL = TableName & "_Load"
            Dim myCMD As New SqlCommand
            myCMD.CommandText = sSQL
            myCMD.Connection = DBWork
            myCMD.Parameters.AddWithValue("@mvarID", mvarID)
            myCMD.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader = myCMD.ExecuteReader
            ' Returns False when no row matched mvarID or GetObject failed.
            Dim bLoaded As Boolean = GetObject(myReader)
            myReader = Nothing
            Return bLoaded
        Catch ex As System.Exception
            Load = False
            MessageBox.Show(ex.Message.ToString, _
                Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same as Load, but finds the row by mvarGUID. When no row matches, it returns False early,
    ''' and GetObject has already closed the reader.
    ''' </summary>
    Public Function LoadGUID() As Boolean
        Try
            Dim sSQL As String
            sSQL = TableName & "_Load_GUID"
            Dim myCMD As New SqlCommand
            myCMD.CommandText = sSQL
            myCMD.Connection = DBWork
            myCMD.Parameters.AddWithValue("@mvarGuid", mvarGUID)
            myCMD.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader = myCMD.ExecuteReader
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            Return True
        Catch ex As System.Exception
            LoadGUID = False
            MessageBox.Show(ex.Message.ToString, _
                Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Finds the row by the code in mvarMa, so set Ma first. The Catch assigns no result, so an
    ''' exception returns the Boolean default, False.
    ''' </summary>
    Public Function LoadByMa() As Boolean
        Try
            Dim sSQL As String
            sSQL = TableName & "_Load_ByMa"
            Dim myCMD As New SqlCommand
            myCMD.CommandText = sSQL
            myCMD.Connection = DBWork
            myCMD.Parameters.AddWithValue("@mvarMa", mvarMa)
            myCMD.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader = myCMD.ExecuteReader
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, _
                Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    Public Overrides Function Save() As Boolean
        Dim mySQL As SqlCommand
        mySQL = New SqlCommand

        If mvarID = 0 Then
            mySQL.CommandText = "" & TableName & "_Insert"
            ' The 0 sent here only gives the output parameter its Int type; the procedure supplies
            ' the real value.
            mySQL.Parameters.AddWithValue("@mvarID", mvarID)
            mySQL.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            mySQL.Parameters.AddWithValue("@mvarID", mvarID)
            mySQL.CommandText = "" & TableName & "_Update"
        End If

        mySQL.Connection = DBWork
        mySQL.CommandType = CommandType.StoredProcedure

        mySQL.Parameters.AddWithValue("@mvarParent", mvarParent)
        mySQL.Parameters.AddWithValue("@mvarMa", mvarMa)
        mySQL.Parameters.AddWithValue("@mvarTen", mvarTen)
        mySQL.Parameters.AddWithValue("@mvarTenNN", mvarTenNN)
        mySQL.Parameters.AddWithValue("@mvarQuyCach", mvarQuyCach)
        mySQL.Parameters.AddWithValue("@mvarQuyCachNN", mvarQuyCachNN)
        mySQL.Parameters.AddWithValue("@mvarDonViTinh", mvarDonViTinh)
        mySQL.Parameters.AddWithValue("@mvarDonViTinh2", mvarDonViTinh2)
        mySQL.Parameters.AddWithValue("@mvarGhiChu1", mvarGhiChu1)
        mySQL.Parameters.AddWithValue("@mvarGhiChu2", mvarGhiChu2)
        mySQL.Parameters.AddWithValue("@mvarNhomHang", mvarNhomHang.ID)
        mySQL.Parameters.AddWithValue("@mvarPhanLoai", mvarPhanLoai)
        mySQL.Parameters.AddWithValue("@mvarDonGia", mvarDonGia)

        mySQL.Parameters.AddWithValue("@mvarOutlet", mvarOutlet)

        ' A new item gets a fresh Guid before the write, and the field keeps it, so a later
        ' LoadGUID finds the same row; an existing non-empty Guid is kept.
        If mvarGUID = System.Guid.Empty Then mvarGUID = System.Guid.NewGuid
        mySQL.Parameters.AddWithValue("@mvarGUID", mvarGUID)
        mySQL.Parameters.AddWithValue("@mvarFullName", mvarFullName)
        mySQL.Parameters.AddWithValue("@mvarAccountCode", mvarAccountCode)
        Try
            mySQL.ExecuteNonQuery()

            ' Example: if the insert returns key 57, mvarID becomes 57 and each component below
            ' gets Parent 57 before its own Save.
            If mvarID = 0 Then mvarID = CInt(mySQL.Parameters("@mvarID").Value)
            ' Components are saved only after this item. A component that fails shows its own
            ' message, and this item's Save then returns False.
            For Each tmpVatTu As BLVatTu1 In mvarCacVatTuCauThanh
                tmpVatTu.Parent = mvarID
                If Not tmpVatTu.Save() Then Return False
            Next
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
        mySQL = Nothing
    End Function
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim myAccessCommand As New OleDbCommand
        If mvarID = 0 Then
            myAccessCommand.CommandText = "" & TableName & "_Insert"
            myAccessCommand.Parameters.AddWithValue("@mvarID", mvarID)
            ' Unlike Save, this path does not take the new key from the output parameter; it reads
            ' SELECT @@IDENTITY after the insert.
            myAccessCommand.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            myAccessCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myAccessCommand.CommandText = "" & TableName & "_Update"
        End If

        myAccessCommand.Connection = Me.ACCWork
        myAccessCommand.CommandType = CommandType.StoredProcedure

        ' OLE DB binds parameters by position, not by name, so this order, with @mvarID first,
        ' must match the stored query's parameter list.
        myAccessCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        myAccessCommand.Parameters.AddWithValue("@mvarMa", mvarMa)
        myAccessCommand.Parameters.AddWithValue("@mvarTen", mvarTen)
        myAccessCommand.Parameters.AddWithValue("@mvarTenNN", mvarTenNN)
        myAccessCommand.Parameters.AddWithValue("@mvarQuyCach", mvarQuyCach)
        myAccessCommand.Parameters.AddWithValue("@mvarQuyCachNN", mvarQuyCachNN)
        myAccessCommand.Parameters.AddWithValue("@mvarDonViTinh", mvarDonViTinh)
        myAccessCommand.Parameters.AddWithValue("@mvarDonViTinh2", mvarDonViTinh2)
        myAccessCommand.Parameters.AddWithValue("@mvarGhiChu1", mvarGhiChu1)
        myAccessCommand.Parameters.AddWithValue("@mvarGhiChu2", mvarGhiChu2)
        myAccessCommand.Parameters.AddWithValue("@mvarNhomHang", mvarNhomHang.ID)
        myAccessCommand.Parameters.AddWithValue("@mvarPhanLoai", mvarPhanLoai)
        myAccessCommand.Parameters.AddWithValue("@mvarDonGia", mvarDonGia)

        Dim tmpOle As New OleDbCommand
        Try

            myAccessCommand.ExecuteNonQuery()

            ' @@IDENTITY is read on the same ACCWork connection straight after the insert, so it
            ' returns the key that insert generated. If the read fails, its message is shown and
            ' mvarID stays 0, and the components are then saved with Parent 0.
            If mvarID = 0 Then
                Try
                    tmpOle.CommandText = "SELECT @@IDENTITY"
                    tmpOle.Connection = Me.ACCWork
                    mvarID = CInt(tmpOle.ExecuteScalar)
                Catch ex As System.Exception
                    MessageBox.Show(ex.Message.ToString, _
                        Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                tmpOle = Nothing
            End If
            For Each tmpVatTu As BLVatTu1 In mvarCacVatTuCauThanh
                tmpVatTu.Parent = mvarID
                If Not tmpVatTu.Save(IsAccess) Then Return False
            Next
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try

        myAccessCommand = Nothing
    End Function

    'Events Procedure
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQuyCachNN.KeyDown, txtTen.KeyDown, txtTenNN.KeyDown, txtQuyCach.KeyDown, txtMa.KeyDown, txtGhiChu2.KeyDown, txtNhomHang.KeyDown, txtGhiChu1.KeyDown, txtDonViTinh2.KeyDown, txtDonViTinh.KeyDown
        If e.KeyCode = Keys.Enter Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If
    End Sub
    ''' <summary>
    ''' sender is Object, so ReadOnly is read at run time, and read-only boxes keep their colour.
    ''' txt_UnHilight then sets White, not the box's earlier colour.
    ''' </summary>
    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuyCachNN.GotFocus, txtTen.GotFocus, txtTenNN.GotFocus, txtQuyCach.GotFocus, txtMa.GotFocus, txtGhiChu2.GotFocus, txtNhomHang.GotFocus, txtGhiChu1.GotFocus, txtDonViTinh2.GotFocus, txtDonViTinh.GotFocus
        If Not sender.ReadOnly Then sender.BackColor = Color.Yellow
    End Sub
    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuyCachNN.LostFocus, txtTen.LostFocus, txtTenNN.LostFocus, txtQuyCach.LostFocus, txtMa.LostFocus, txtGhiChu2.LostFocus, txtNhomHang.LostFocus, txtGhiChu1.LostFocus, txtDonViTinh2.LostFocus, txtDonViTinh.LostFocus
        If Not sender.ReadOnly Then sender.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Backing fields for the properties. GetObject and LoadAllCacVatTuCauThanh fill them by column
    ''' position, and both Save overloads send them as named parameters.
    ''' </summary>
    Private mvarID As Integer, _
            mvarParent As Integer, _
            mvarNhomHang As BLMaTenParent, _
            mvarMa As String, _
            mvarTen As String, _
            mvarTenNN As String, _
            mvarQuyCach As String, _
            mvarQuyCachNN As String, _
            mvarDonViTinh As String, _
            mvarDonViTinh2 As String, _
            mvarGhiChu1 As String, _
            mvarGhiChu2 As String, _
            mvarCacVatTuCauThanh As BLColVatTu1, _
            mvarPhanLoai As Integer, _
            mvarDonGia As Double, _
            mvarOutlet As Integer, _
            mvarGUID As Guid, _
            mvarFullName As String, _
            mvarAccountCode As String, _
            mvarImage As Image
    ''' <summary>
    ''' Starts every string field at "" and each numeric field at 0, so a fresh object is treated as
    ''' new by Save and has no Nothing strings. NhomHang uses the table "DMUC_CHNhomHang". TableName
    ''' is not set here, so the caller must set it before any database call.
    ''' </summary>
    Public Sub New()
        mvarNhomHang = New BLMaTenParent("DMUC_CHNhomHang")
        mvarCacVatTuCauThanh = New BLColVatTu1
        mintCount += 1
        mvarDonViTinh = ""
        mvarDonViTinh2 = ""
        mvarGhiChu1 = ""
        mvarGhiChu2 = ""
        mvarMa = ""
        mvarQuyCach = ""
        mvarQuyCachNN = ""
        mvarTen = ""
        mvarTenNN = ""
        mvarFullName = ""
        mvarAccountCode = ""
        mvarGUID = System.Guid.Empty
    End Sub
    ''' <summary>
    ''' Same defaults, with TableVatTu used as this object's TableName and passed to the components
    ''' collection.
    ''' </summary>
    Public Sub New(ByVal TableVatTu As String)
        mvarNhomHang = New BLMaTenParent("DMUC_CHNhomHang")
        mvarCacVatTuCauThanh = New BLColVatTu1(TableVatTu)
        mintCount += 1
        mvarDonViTinh = ""
        mvarDonViTinh2 = ""
        mvarGhiChu1 = ""
        mvarGhiChu2 = ""
        mvarMa = ""
        mvarQuyCach = ""
        mvarQuyCachNN = ""
        mvarTen = ""
        mvarTenNN = ""
        mvarFullName = ""
        mvarAccountCode = ""
        mvarGUID = System.Guid.Empty
        TableName = TableVatTu
    End Sub
    ''' <summary>
    ''' Same as above, but NhomHang uses the table TableNhom instead of the default.
    ''' </summary>
    Public Sub New(ByVal TableVatTu As String, ByVal TableNhom As String)
        mvarNhomHang = New BLMaTenParent(TableNhom)
        mvarCacVatTuCauThanh = New BLColVatTu1(TableVatTu)
        mintCount += 1
        mvarDonViTinh = ""
        mvarDonViTinh2 = ""
        mvarGhiChu1 = ""
        mvarGhiChu2 = ""
        mvarMa = ""
        mvarQuyCach = ""
        mvarQuyCachNN = ""
        mvarTen = ""
        mvarTenNN = ""
        mvarFullName = ""
        mvarAccountCode = ""
        mvarGUID = System.Guid.Empty
        TableName = TableVatTu
    End Sub
    ''' <summary>
    ''' Given a ListView, it appends a new row and adds Columns.Count subitems, so SubItems indexes
    ''' up to that count exist; given a ListViewItem, it fills that item. Cells are chosen by column
    ''' count: with 3 columns the row reads Ma, Ten, DonViTinh, and with 5 columns it reads Ma, Ten,
    ''' QuyCach, DonViTinh, DonGia. Any other count leaves the text as it is but still sets Tag.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object) As Boolean
        Try
            Dim vItem As ListViewItem, i As Integer
            If TypeOf Lv Is System.Windows.Forms.ListView Then
                With CType(Lv, System.Windows.Forms.ListView)
                    vItem = .Items.Add("")
                    For i = 1 To .Columns.Count
                        vItem.SubItems.Add("")
                    Next
                End With
            Else
                vItem = CType(Lv, System.Windows.Forms.ListViewItem)
            End If

            With vItem
                Select Case .ListView.Columns.Count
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
                    Case 5
                        .Text = mvarMa
                        .SubItems(1).Text = mvarTen
                        .SubItems(2).Text = mvarQuyCach
                        .SubItems(3).Text = mvarDonViTinh
                        ' DonGia is a Double converted to text in the current culture's format, so
                        ' 1500.5 may show as "1500.5" or "1500,5".
                        .SubItems(4).Text = mvarDonGia

                End Select
                ' Tag holds this object, so code working with the row can get back to the item
                ' itself.
                .Tag = Me
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Rewrites the existing row at index nPos instead of adding one; an out-of-range nPos throws,
    ''' shows the message and returns False.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Try

            Dim vItem As ListViewItem
            If TypeOf Lv Is System.Windows.Forms.ListView Then
                With CType(Lv, ListView)
                    vItem = .Items.Item(nPos)
                End With
            Else
                vItem = CType(Lv, System.Windows.Forms.ListViewItem)
            End If

            With vItem
                Select Case .ListView.Columns.Count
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
                    Case 5
                        .Text = mvarMa
                        .SubItems(1).Text = mvarTen
                        .SubItems(2).Text = mvarQuyCach
                        .SubItems(3).Text = mvarDonViTinh
                        .SubItems(4).Text = mvarDonGia
                End Select
                .Tag = Me
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Runs TableName_Delete for mvarID; an item never saved (ID 0) counts as deleted. The
    ''' components in CacVatTuCauThanh are not deleted here.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim mySQL As New SqlCommand
        If mvarID = 0 Then Return True
        mySQL = New SqlCommand
        mySQL.CommandText = TableName & "_Delete"
        mySQL.Connection = DBWork
        mySQL.CommandType = CommandType.StoredProcedure
        mySQL.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            mySQL.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        mySQL = Nothing
    End Function
    ''' <summary>
    ''' Runs TableName_Delete_ByParent with mvarParent, removing the rows that procedure matches to
    ''' that parent; it returns True without any call when mvarID is 0.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim mySQL As New SqlCommand
        If mvarID = 0 Then Return True
        mySQL = New SqlCommand
        mySQL.CommandText = TableName & "_Delete_ByParent"
        mySQL.Connection = DBWork
        mySQL.CommandType = CommandType.StoredProcedure
        mySQL.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            mySQL.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        mySQL = Nothing
    End Function
    ''' <summary>
    ''' Returns Ten, so a ComboBox or ListBox holding these objects shows the name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return mvarTen
    End Function
    ''' <summary>
    ''' OLE DB counterpart of Delete, using ACCWork; IsAccess is not read.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim myAccCommand As New OleDbCommand
        myAccCommand = New OleDbCommand
        If mvarID = 0 Then Return True
        myAccCommand.CommandText = TableName & "_Delete"
        myAccCommand.Connection = ACCWork
        myAccCommand.CommandType = CommandType.StoredProcedure
        myAccCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            myAccCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Delete Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        myAccCommand = Nothing
    End Function
    ''' <summary>
    ''' Adds the child rows of mvarID from TableName_Load_AllChildrent to CacVatTuCauThanh. All rows
    ''' are buffered in an ArrayList and the reader is closed first, because each child's
    ''' NhomHang.Load then uses the same connection.
    ''' </summary>
    Public Function LoadAllCacVatTuCauThanh() As Boolean
        Dim myReader As SqlDataReader
        Try

            Dim mySQL As String
            mySQL = TableName & "_Load_AllChildrent"
            Dim myCMD As New SqlCommand
            myCMD.CommandText = mySQL
            myCMD.Connection = DBWork
            myCMD.Parameters.AddWithValue("@mvarID", mvarID)
            myCMD.CommandType = CommandType.StoredProcedure

            myReader = myCMD.ExecuteReader

            Dim ArObj As ArrayList, myVal() As Object
            ArObj = New ArrayList
            While myReader.Read
                ' A new array is needed for each row: ArrayList keeps the reference, so reusing
                ' one array would leave every entry holding the last row.
                ReDim myVal(myReader.FieldCount - 1)
                myReader.GetValues(myVal)
                ArObj.Add(myVal)
                myVal = Nothing
            End While
            myReader.Close()

            Dim myVatTu As BLVatTu1, myObj As Object
            For Each myObj In ArObj
                myVatTu = New BLVatTu1
                myVatTu.TableName = TableName
                myVatTu.DBWork = Me.DBWork
                myVatTu.ACCWork = Me.ACCWork
                myVatTu.DataIOMethod = Me.DataIOMethod
                myVatTu.Title = Me.Title

                ' Columns are read at the same positions as in GetObject, but with no DBNull
                ' checks. A null in column 0, 1 or 11 to 14 makes CInt or CDbl throw, while a null
                ' text column becomes "" through ToString. Columns 15 to 17 are not read, so
                ' children keep the default GUID, FullName and AccountCode.
                myVatTu.ID = CInt(myObj(0))
                myVatTu.Parent = CInt(myObj(1))
                myVatTu.Ma = CStr(myObj(2).ToString.Trim)
                myVatTu.Ten = CStr(myObj(3).ToString.Trim)
                myVatTu.TenNN = CStr(myObj(4).ToString.Trim)
                myVatTu.QuyCach = CStr(myObj(5).ToString.Trim)
                myVatTu.QuyCachNN = CStr(myObj(6).ToString.Trim)
                myVatTu.DonViTinh = CStr(myObj(7).ToString.Trim)
                myVatTu.DonViTinh2 = CStr(myObj(8).ToString.Trim)
                myVatTu.GhiChu1 = CStr(myObj(9).ToString.Trim)
                myVatTu.GhiChu2 = CStr(myObj(10).ToString.Trim)
                myVatTu.NhomHang.ID = CInt(myObj(11))

                myVatTu.PhanLoai = CInt(myObj(12))
                myVatTu.DonGia = CDbl(myObj(13))
                myVatTu.Outlet = CInt(myObj(14))

                myVatTu.DBWork = Me.DBWork
                myVatTu.TableName = Me.TableName
                myVatTu.DataIOMethod = Me.DataIOMethod
                myVatTu.NhomHang.DBWork = Me.DBWork
                myVatTu.NhomHang.DataIOMethod = Me.DataIOMethod
                ' Children use this item's NhomHang table when it has one; otherwise they keep the
                ' table given to their constructor.
                If mvarNhomHang.TableName IsNot Nothing Then
                    myVatTu.NhomHang.TableName = mvarNhomHang.TableName
                End If

                myVatTu.NhomHang.Load()

                ' Once added, a later Save of this item writes each child back with this item's ID
                ' as its Parent.
                mvarCacVatTuCauThanh.Add(myVatTu)
                myVatTu = Nothing

            Next

            Return True
        Catch ex As System.Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, _
                Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function



End Class

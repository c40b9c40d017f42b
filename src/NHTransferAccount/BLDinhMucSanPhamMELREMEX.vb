' Holds one line record: a linked material item, a quantity, a unit price, an amount, a status,
' two user/time stamps, a level, a note and a code. It reads and writes the record through stored
' procedures whose names are TableName plus a suffix. Each data operation has two overloads. The
' parameterless one uses SqlClient on DBWork, and the one taking IsAccess uses OleDb on ACCWork.
' Load runs the procedure, GetObject maps the columns by position, and the nested item and both
' users are then loaded over the same connection. Save inserts or updates depending on whether ID
' is 0, and the ShowToListView methods write fields into a ListView row whose Tag points back at
' this object.
Imports FentaNor
Imports BNH_SECURYTY05
Imports BSHotelSercurity
Imports System.Data.SqlClient
Public Class BLDinhMucSanPhamMELREMEX
    Inherits ZENLETECBaseDataClass
    ''' <summary>
    ''' Stored as an integer in the status column. GetObject turns a NULL status into 0, so such
    ''' rows come back as Active.
    ''' </summary>
    Public Enum TypeStatus
        Active = 0
        Deactive = 1
    End Enum
    ''' <summary>
    ''' Shared by every instance of this class. Each constructor increments it, and nothing in this
    ''' class ever decrements it.
    ''' </summary>
    Private Shared mvarCount As Integer
    ''' <summary>
    ''' Snapshot of the shared counter taken at construction, so the third object created gets 3.
    ''' Copy uses MemberwiseClone, which keeps the source's value, so an original and its copy
    ''' report the same Count.
    ''' </summary>
    Private mvarCountMe As Integer

    ''' <summary>
    ''' Returns this object's creation sequence number, not the size of any collection.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property
    '------------------------------------------------------------------------------------------------------------
    Private mvarIsSpyAction As Boolean = True
    ''' <summary>
    ''' Defaults to True. While it is True, the SqlClient Save also writes a BSTheoDoiHanhDong
    ''' action record after a successful insert or update. The OleDb Save never reads this flag.
    ''' </summary>
    Public Property IsSpyAction() As Boolean
        Get
            IsSpyAction = mvarIsSpyAction
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSpyAction = Value
        End Set
    End Property
    '--------------------------------------------------------------------------------------------------------
    Private mvarReportFileName As String
    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property
    '------------------------------------------------------------------------------------------------------------

    Private mvarID As Integer 'local copy
    ''' <summary>
    ''' Integer key that groups lines under a header. DeleteByParent deletes by this value and does
    ''' nothing while it is 0.
    ''' </summary>
    Private mvarParent As Integer 'local copy
    ''' <summary>
    ''' Created by every constructor. Only its ID is saved. GetObject sets that ID from column 2 and
    ''' then calls the item's own Load to fill the rest, which ShowToListView later reads as ma_vt,
    ''' ten_vt and dvt.
    ''' </summary>
    Private mvarHangHoa As MELREMEX_VIEW_DM_NVL
    Private mvarSoLuong As Double 'local copy
    Private mvarDonGia As Double 'local copy
    ''' <summary>
    ''' No method here derives ThanhTien from SoLuong and DonGia, so whatever the caller sets is
    ''' what gets saved and displayed.
    ''' </summary>
    Private mvarThanhTien As Double 'local copy
    Private mvarStatus As TypeStatus 'local copy
    ''' <summary>
    ''' Saved and loaded as a plain integer; this class gives it no meaning.
    ''' </summary>
    Private mvarFlagType As Integer 'local copy
    Private mvarNguoiDung As BSNguoiDung
    ''' <summary>
    ''' 1/1/1900 marks an unset time, both after construction and when the column is NULL. Save
    ''' refreshes this stamp on every call.
    ''' </summary>
    Private mvarTGTN As Date
    Private mvarNguoiDung2 As BSNguoiDung
    ''' <summary>
    ''' Save refreshes TGTN2 only when ID is 0. After that it keeps the first insert time across
    ''' updates, unless a caller sets it.
    ''' </summary>
    Private mvarTGTN2 As Date
    Private mvarCapDo As Integer 'local copy
    Private mvarGhiChu As String = ""
    ''' <summary>
    ''' Separate from HangHoa.ma_vt. The MELREMEX list methods display this field, while the plain
    ''' ShowToListView overloads display the item's ma_vt instead.
    ''' </summary>
    Private mvarMaVT As String = ""
    ''' <summary>
    ''' Only the SqlClient path reads this value (column 15) and writes it; the OleDb Load and Save
    ''' never touch any of the GUID fields.
    ''' </summary>
    Private mvarHangHoaGUID As Guid = Guid.Empty 'local copy



    Public Property HangHoaGUID() As Guid
        Get
            HangHoaGUID = mvarHangHoaGUID
        End Get
        Set(ByVal Value As Guid)
            mvarHangHoaGUID = Value
        End Set
    End Property
    ''' <summary>
    ''' Save assigns a fresh Guid when this is Guid.Empty. After the first SqlClient save the value
    ''' is therefore non-empty and is sent unchanged on every later update.
    ''' </summary>
    Private mvarGUID As Guid = Guid.Empty 'local copy


    Public Property GUID() As Guid
        Get
            GUID = mvarGUID
        End Get
        Set(ByVal Value As Guid)
            mvarGUID = Value
        End Set
    End Property
    ''' <summary>
    ''' Loaded from column 17 and saved by the SqlClient path. The list views show HangHoa.dvt
    ''' rather than this field.
    ''' </summary>
    Private mvarDonViTinh As String = "" 'local copy


    Public Property DonViTinh() As String
        Get
            DonViTinh = mvarDonViTinh
        End Get
        Set(ByVal Value As String)
            mvarDonViTinh = Value
        End Set
    End Property
    ''' <summary>
    ''' Saved alongside the integer Parent but independent of it. DeleteByParent filters on the
    ''' integer only.
    ''' </summary>
    Private mvarParentGUID As Guid = Guid.Empty

    Public Property ParentGUID() As Guid
        Get
            ParentGUID = mvarParentGUID
        End Get
        Set(ByVal Value As Guid)
            mvarParentGUID = Value
        End Set
    End Property


    ''' <summary>
    ''' 0 means the record has not been stored yet. Save then inserts, Delete returns True without
    ''' touching the database, and Copy resets the copy's ID to 0.
    ''' </summary>
    Public Property ID() As Integer
        Get
            ID = mvarID
        End Get
        Set(ByVal vData As Integer)
            mvarID = vData
        End Set
    End Property

    Public Property Parent() As Integer
        Get
            Parent = mvarParent
        End Get
        Set(ByVal vData As Integer)
            mvarParent = vData
        End Set
    End Property

    Public Property HangHoa() As MELREMEX_VIEW_DM_NVL
        Get
            HangHoa = mvarHangHoa
        End Get
        Set(ByVal vData As MELREMEX_VIEW_DM_NVL)
            mvarHangHoa = vData
        End Set
    End Property

    Public Property SoLuong() As Double
        Get
            SoLuong = mvarSoLuong
        End Get
        Set(ByVal vData As Double)
            mvarSoLuong = vData
        End Set
    End Property

    Public Property DonGia() As Double
        Get
            DonGia = mvarDonGia
        End Get
        Set(ByVal vData As Double)
            mvarDonGia = vData
        End Set
    End Property

    Public Property ThanhTien() As Double
        Get
            ThanhTien = mvarThanhTien
        End Get
        Set(ByVal vData As Double)
            mvarThanhTien = vData
        End Set
    End Property

    Public Property Status() As TypeStatus
        Get
            Status = mvarStatus
        End Get
        Set(ByVal vData As TypeStatus)
            mvarStatus = vData
        End Set
    End Property

    Public Property FlagType() As Integer
        Get
            FlagType = mvarFlagType
        End Get
        Set(ByVal vData As Integer)
            mvarFlagType = vData
        End Set
    End Property


    Public Property NguoiDung() As BSNguoiDung
        Get
            NguoiDung = mvarNguoiDung
        End Get
        Set(ByVal vData As BSNguoiDung)
            mvarNguoiDung = vData
        End Set
    End Property


    Public Property TGTN() As Date
        Get
            TGTN = mvarTGTN
        End Get
        Set(ByVal vData As Date)
            mvarTGTN = vData
        End Set
    End Property


    Public Property NguoiDung2() As BSNguoiDung
        Get
            NguoiDung2 = mvarNguoiDung2
        End Get
        Set(ByVal vData As BSNguoiDung)
            mvarNguoiDung2 = vData
        End Set
    End Property


    Public Property TGTN2() As Date
        Get
            TGTN2 = mvarTGTN2
        End Get
        Set(ByVal vData As Date)
            mvarTGTN2 = vData
        End Set
    End Property

    Public Property CapDo() As Integer
        Get
            CapDo = mvarCapDo
        End Get
        Set(ByVal vData As Integer)
            mvarCapDo = vData
        End Set
    End Property

    Public Property GhiChu() As String
        Get
            GhiChu = mvarGhiChu
        End Get
        Set(ByVal vData As String)
            mvarGhiChu = vData
        End Set
    End Property

    Public Property MaVT() As String
        Get
            MaVT = mvarMaVT
        End Get
        Set(ByVal Value As String)
            mvarMaVT = Value
        End Set
    End Property


    ''' <summary>
    ''' Opens the detail dialog modally on this object, its item and the supplied item collection.
    ''' The form is filled through a fixed sequence: headers, controls, object values, control
    ''' states, then focus on the quantity box. The function returns True only when the dialog
    ''' closes with OK; otherwise it keeps its default of False.
    ''' </summary>
    Public Overridable Function Show(ByRef mColHangHoa As MELREMEX_VIEW_DM_NVL_COLL, Optional ByRef frmCaption As String = "", Optional ByRef mObjLogin As BSNguoiDung = Nothing) As Boolean
        Dim frm As New frmChiTietDinhMucMELREMEX
        Try
            With frm
                ' The caption is replaced only when it is non-blank after trimming, so passing "
                ' " keeps the form's own text.
                If Trim(frmCaption) <> "" Then .Text = frmCaption
                .mObject = Me
                .ObjVatTuMELREMEX = mvarHangHoa
                .ColVatTuMELREMEX = mColHangHoa
                ' When no login is passed, UserLogin stays at whatever the form initialises it to.
                If Not mObjLogin Is Nothing Then
                    .UserLogin = mObjLogin
                End If
                .CreateHeaderListview()
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                .txtSoLuong.Focus()
                .ShowDialog()
                If .DialogResult = Windows.Forms.DialogResult.OK Then
                    Show = True
                End If
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' explicitly after its result has been read.
                .Dispose()
            End With
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Columns are read by position, 0 to 14, so the _Load procedure's select list must keep this
    ''' order. NULL columns become 0, "" or 1/1/1900. If no row comes back, the fields keep their previous
    ''' values and the method still returns True.
    ''' </summary>
    Private Function GetObject(ByRef myReader As System.Data.OleDb.OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            If myReader.Read Then
                ' IIf evaluates both branches, so GetValue runs even for NULL columns. The result
                ' is then implicitly converted to each field's type, and a column whose type
                ' cannot convert throws into the Catch below.
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarHangHoa.ID = IIf(myReader.IsDBNull(2), 0, myReader.GetValue(2))
                mvarSoLuong = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarDonGia = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarThanhTien = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarStatus = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                mvarFlagType = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8))
                ' NULL times map to the same 1/1/1900 value the constructors use, so an unset
                ' stamp and a NULL column are indistinguishable.
                mvarTGTN = IIf(myReader.IsDBNull(9), #1/1/1900#, myReader.GetValue(9))
                mvarNguoiDung2.ID = IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10))
                mvarTGTN2 = IIf(myReader.IsDBNull(11), #1/1/1900#, myReader.GetValue(11))
                mvarCapDo = IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12))
                mvarGhiChu = IIf(myReader.IsDBNull(13), "", myReader.GetValue(13))
                mvarMaVT = IIf(myReader.IsDBNull(14), "", myReader.GetValue(14))
            End If
            ' The reader is closed before the nested Load calls because those calls run their own
            ' commands on the same connection.
            myReader.Close()

            ' The nested objects receive this object's Access connection and then Load(True). They
            ' load by the ID assigned above; if no row came back, that ID is still whatever it was
            ' before, for example 0 right after construction.
            mvarHangHoa.ACCWork = Me.ACCWork
            mvarHangHoa.DataIOMethod = DataIOMethod
            mvarHangHoa.Load(True)
            mvarNguoiDung.ACCWork = Me.ACCWork
            mvarNguoiDung.DataIOMethod = Me.DataIOMethod
            mvarNguoiDung.Load(True)

            mvarNguoiDung2.ACCWork = Me.ACCWork
            mvarNguoiDung2.DataIOMethod = Me.DataIOMethod
            mvarNguoiDung2.Load(True)
            Return True
        Catch ex As Exception
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Reads 19 columns, 0 to 18, in a fixed order. The first 15 match the Access version, and the
    ''' last four add HangHoaGUID, GUID, DonViTinh and ParentGUID, so the SQL _Load select list must
    ''' end with those columns in that order.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        Try
            If myReader.Read Then
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarHangHoa.ID = IIf(myReader.IsDBNull(2), 0, myReader.GetValue(2))
                mvarSoLuong = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarDonGia = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarThanhTien = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarStatus = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                mvarFlagType = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8))
                mvarTGTN = IIf(myReader.IsDBNull(9), #1/1/1900#, myReader.GetValue(9))
                mvarNguoiDung2.ID = IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10))
                mvarTGTN2 = IIf(myReader.IsDBNull(11), #1/1/1900#, myReader.GetValue(11))
                mvarCapDo = IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12))
                mvarGhiChu = IIf(myReader.IsDBNull(13), "", myReader.GetValue(13))
                mvarMaVT = IIf(myReader.IsDBNull(14), "", myReader.GetValue(14))
                ' NULL GUID columns become Guid.Empty, the same value Save checks when deciding
                ' whether to generate a new GUID.
                mvarHangHoaGUID = IIf(myReader.IsDBNull(15), Guid.Empty, myReader.GetValue(15))
                mvarGUID = IIf(myReader.IsDBNull(16), Guid.Empty, myReader.GetValue(16))
                mvarDonViTinh = IIf(myReader.IsDBNull(17), "", myReader.GetValue(17))
                mvarParentGUID = IIf(myReader.IsDBNull(18), Guid.Empty, myReader.GetValue(18))


            End If
            ' SqlConnection allows only one open data reader at a time unless multiple active
            ' result sets are enabled, so closing here lets the three nested Load calls below run
            ' on DBWork.
            myReader.Close()

            mvarHangHoa.DBWork = Me.DBWork
            mvarHangHoa.DataIOMethod = Me.DataIOMethod
            ' The nested objects get the SQL connection and call the parameterless Load, so they
            ' follow the SqlClient path as well.
            mvarHangHoa.Load()
            mvarNguoiDung.DBWork = Me.DBWork
            mvarNguoiDung.DataIOMethod = Me.DataIOMethod
            mvarNguoiDung.Load()

            mvarNguoiDung2.DBWork = Me.DBWork
            mvarNguoiDung2.DataIOMethod = Me.DataIOMethod
            mvarNguoiDung2.Load()
            Return True
        Catch ex As Exception
            myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' The procedure name is built as TableName &amp; "_Load", so the constructor's table name
    ''' decides which procedures run. Load returns False when GetObject fails, otherwise True
    ''' once the reader has opened.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        Dim cmd As New SqlClient.SqlCommand
        Dim strSQL As String
        Try
            strSQL = Me.TableName & "_Load"
            cmd.CommandText = strSQL
            cmd.Connection = Me.DBWork
            ' With CommandType.StoredProcedure, SqlClient binds parameters by name, so the
            ' procedure must declare a parameter named @mvarID.
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandType = CommandType.StoredProcedure

            Dim myReader As SqlClient.SqlDataReader
            myReader = cmd.ExecuteReader()
            ' On failure, GetObject has already closed the reader and shown its own message before
            ' this returns False.
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            cmd = Nothing

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDb.OleDbCommand
        Dim strSQL As String
        Try
            strSQL = Me.TableName & "_Load"
            cmd.CommandText = strSQL
            cmd.Connection = Me.ACCWork
            ' The OleDb provider binds parameters by position, not by name, so the order in which
            ' parameters are added must match the Access query's parameter order.
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandType = CommandType.StoredProcedure

            Dim myReader As OleDb.OleDbDataReader
            myReader = cmd.ExecuteReader()
            If Not GetObject(myReader, True) Then Return False
            myReader = Nothing
            cmd = Nothing

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    Public Overrides Function Save() As Boolean
        Dim cmd As New SqlClient.SqlCommand
        Dim Update As Boolean
        ' Choosing the path: a new object with ID 0 calls _Insert and reads the new key back from
        ' the output parameter, say 57. A later Save then sees ID 57, calls _Update, and sets
        ' Update to True for the action record.
        If mvarID = 0 Then
            cmd.CommandText = Me.TableName & "_Insert"
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            ' AddWithValue infers the parameter type from the value 0, an Integer, so the
            ' procedure's output key has to fit that type.
            cmd.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            Update = True
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandText = Me.TableName & "_Update"
        End If
        cmd.Connection = Me.DBWork
        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        cmd.Parameters.AddWithValue("@mvarHangHoa", mvarHangHoa.ID)
        cmd.Parameters.AddWithValue("@mvarSoLuong", mvarSoLuong)
        cmd.Parameters.AddWithValue("@mvarDonGia", mvarDonGia)
        cmd.Parameters.AddWithValue("@mvarThanhTien", mvarThanhTien)
        cmd.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        cmd.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        cmd.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        ' The current value of mvarTGTN is passed to GetServeDate with the SQL connection before
        ' binding. This happens on every save, whereas the matching call for TGTN2 runs only on
        ' insert.
        BSHSubFunctions.GetServeDate(mvarTGTN, Me.DBWork)
        cmd.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        cmd.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung2.ID)
        If mvarID = 0 Then BSHSubFunctions.GetServeDate(mvarTGTN2, Me.DBWork)
        cmd.Parameters.AddWithValue("@mvarTGTN2", mvarTGTN2)
        cmd.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        cmd.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        cmd.Parameters.AddWithValue("@mvarMaVT", mvarMaVT)

        cmd.Parameters.AddWithValue("@mvarHangHoaGUID", mvarHangHoaGUID)


        ' The GUID is generated before the command runs and stays in the field even if the call
        ' fails, so a retry sends the same GUID.
        If mvarGUID = Guid.Empty Then
            mvarGUID = Guid.NewGuid
        End If
        cmd.Parameters.AddWithValue("@mvarGUID", mvarGUID)
        cmd.Parameters.AddWithValue("@mvarDonViTinh", mvarDonViTinh)
        cmd.Parameters.AddWithValue("@mvarParentGUID", mvarParentGUID)
        Try
            cmd.ExecuteNonQuery()
            ' The output value arrives as an Object and is implicitly converted to Integer.
            If mvarID = 0 Then mvarID = cmd.Parameters("@mvarID").Value
            '-----------------------------------------------------------------------------------
            If mvarIsSpyAction Then
                Dim SpyAction As New BSHotelSercurity.BSTheoDoiHanhDong
                SpyAction.DBWork = Me.DBWork
                SpyAction.DataIOMethod = Me.DataIOMethod
                SpyAction.Parent = mvarNguoiDung
                SpyAction.ObjectID = mvarID
                If Update = True Then
                    SpyAction.ActionID = 4
                Else
                    SpyAction.ActionID = 1
                End If
                SpyAction.TableID = 95
                BSHSubFunctions.GetServeDate(SpyAction.NgayThang, Me.DBWork)
                SpyAction.Save()
            End If
            '-------------------------------------------------------------------------------
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        cmd = Nothing
    End Function

    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDb.OleDbCommand
        If mvarID = 0 Then
            cmd.CommandText = Me.TableName & "_Insert"
        Else
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandText = Me.TableName & "_Update"
        End If
        cmd.Connection = Me.ACCWork
        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        cmd.Parameters.AddWithValue("@mvarHangHoa", mvarHangHoa.ID)
        cmd.Parameters.AddWithValue("@mvarSoLuong", mvarSoLuong)
        cmd.Parameters.AddWithValue("@mvarDonGia", mvarDonGia)
        cmd.Parameters.AddWithValue("@mvarThanhTien", mvarThanhTien)
        cmd.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        cmd.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        cmd.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        BSHSubFunctions.GetServeDate(mvarTGTN, Me.DBWork)
        cmd.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        cmd.Parameters.AddWithValue("@mvarNguoiDung2", mvarNguoiDung2.ID)
        If mvarID = 0 Then BSHSubFunctions.GetServeDate(mvarTGTN2, Me.DBWork)
        cmd.Parameters.AddWithValue("@mvarTGTN2", mvarTGTN2)
        cmd.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        cmd.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        cmd.Parameters.AddWithValue("@mvarMaVT", mvarMaVT)
        Try
            cmd.ExecuteNonQuery()
            ' @@IDENTITY returns the last identity value generated on this connection. It
            ' therefore has to run right after the insert, before any other insert on ACCWork.
            If mvarID = 0 Then
                Dim cmdIdentity As New OleDb.OleDbCommand
                cmdIdentity.Connection = Me.ACCWork
                cmdIdentity.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = cmdIdentity.ExecuteScalar
                    cmdIdentity = Nothing
                Catch ex As Exception
                    cmdIdentity = Nothing
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        cmd = Nothing
    End Function

    ''' <summary>
    ''' Every constructor creates the nested item and both users, so GetObject and Save can set and
    ''' read their IDs without null checks. The default table name is DMUC_CHDinhMucSanPham.
    ''' </summary>
    Public Sub New()
        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount
        mvarHangHoa = New MELREMEX_VIEW_DM_NVL
        mvarNguoiDung = New BSNguoiDung
        mvarTGTN = #1/1/1900#
        mvarNguoiDung2 = New BSNguoiDung
        mvarTGTN2 = #1/1/1900#
        MyBase.TableName = "DMUC_CHDinhMucSanPham"
    End Sub
    ''' <summary>
    ''' The default table name is assigned and then immediately replaced by Table, which then
    ''' decides every procedure name this object calls.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount
        mvarHangHoa = New MELREMEX_VIEW_DM_NVL
        mvarNguoiDung = New BSNguoiDung
        mvarTGTN = #1/1/1900#
        mvarNguoiDung2 = New BSNguoiDung
        mvarTGTN2 = #1/1/1900#
        MyBase.TableName = "DMUC_CHDinhMucSanPham"
        MyBase.TableName = Table
    End Sub
    ''' <summary>
    ''' Sets TableName from Table in exactly the same way as the one-argument constructor.
    ''' </summary>
    Public Sub New(ByVal Table As String, ByVal sTableHangHoa As String)
        mvarCount = mvarCount + 1
        mvarCountMe = mvarCount
        mvarHangHoa = New MELREMEX_VIEW_DM_NVL
        mvarNguoiDung = New BSNguoiDung
        mvarTGTN = #1/1/1900#
        mvarNguoiDung2 = New BSNguoiDung
        mvarTGTN2 = #1/1/1900#
        MyBase.TableName = "DMUC_CHDinhMucSanPham"
        MyBase.TableName = Table
    End Sub


    ''' <summary>
    ''' Given a ListView, this appends a row and adds Columns.Count blank subitems after the item's
    ''' own text cell; four columns therefore give five cells. Given a ListViewItem, it overwrites
    ''' that row instead. The layout depends on the column count: 1 shows the code, 2 the name and
    ''' quantity, 3 the code, name and quantity, and 4 the code, name, unit and quantity. Any other
    ''' count sets only Tag.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object) As Boolean
        Try
            Dim Item As ListViewItem
            Dim i As Integer
            Dim LvCtrl As ListView
            If TypeOf (Lv) Is ListView Then
                LvCtrl = CType(Lv, ListView)
                Item = LvCtrl.Items.Add("")
                For i = 1 To LvCtrl.Columns.Count
                    Item.SubItems.Add("")
                Next
            Else
                Item = CType(Lv, ListViewItem)
                LvCtrl = CType(Lv, ListViewItem).ListView
            End If

            With Item
                .Tag = Me
                Select Case LvCtrl.Columns.Count
                    Case 1
                        .Text = mvarHangHoa.ma_vt
                    Case 2
                        .Text = mvarHangHoa.ten_vt
                        ' The Double is implicitly converted to text in the current culture's
                        ' number format.
                        .SubItems(1).Text = mvarSoLuong
                    Case 3
                        .Text = mvarHangHoa.ma_vt
                        .SubItems(1).Text = mvarHangHoa.ten_vt
                        .SubItems(2).Text = mvarSoLuong
                    Case 4
                        .Text = mvarHangHoa.ma_vt
                        .SubItems(1).Text = mvarHangHoa.ten_vt
                        .SubItems(2).Text = mvarHangHoa.dvt
                        .SubItems(3).Text = mvarSoLuong
                End Select
            End With
            Item = Nothing
            LvCtrl = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Overwrites the existing row at index nPos. An index out of range throws, and the Catch turns
    ''' that into a message box and a False result. nPos is ignored when Lv is already a
    ''' ListViewItem.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Try
            Dim Item As ListViewItem
            Dim LvCtrl As ListView
            If TypeOf (Lv) Is ListView Then
                LvCtrl = CType(Lv, ListView)
                Item = LvCtrl.Items(nPos)
            Else
                Item = CType(Lv, ListViewItem)
                LvCtrl = CType(Lv, ListViewItem).ListView
            End If

            With Item
                .Tag = Me
                Select Case LvCtrl.Columns.Count
                    Case 1
                        .Text = mvarHangHoa.ma_vt
                    Case 2
                        .Text = mvarHangHoa.ten_vt
                        .SubItems(1).Text = mvarSoLuong
                    Case 3
                        .Text = mvarHangHoa.ma_vt
                        .SubItems(1).Text = mvarHangHoa.ten_vt
                        .SubItems(2).Text = mvarSoLuong
                    Case 4
                        .Text = mvarHangHoa.ma_vt
                        .SubItems(1).Text = mvarHangHoa.ten_vt
                        .SubItems(2).Text = mvarHangHoa.dvt
                        .SubItems(3).Text = mvarSoLuong
                End Select
            End With
            Item = Nothing
            LvCtrl = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Fills a row only when the list has exactly 5 columns: note, MaVT, quantity, unit price and
    ''' amount. Any other count sets only Tag. This overload trims the note and code, while the
    ''' appending overload below shows them untrimmed.
    ''' </summary>
    Public Function ShowToListViewMELREMEX(ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Try
            Dim Item As ListViewItem
            Dim LvCtrl As ListView
            If TypeOf (Lv) Is ListView Then
                LvCtrl = CType(Lv, ListView)
                Item = LvCtrl.Items(nPos)
            Else
                Item = CType(Lv, ListViewItem)
                LvCtrl = CType(Lv, ListViewItem).ListView
            End If

            With Item
                .Tag = Me
                Select Case LvCtrl.Columns.Count
                    Case 5
                        .Text = mvarGhiChu.Trim
                        .SubItems(1).Text = mvarMaVT.Trim
                        .SubItems(2).Text = mvarSoLuong
                        .SubItems(3).Text = mvarDonGia
                        .SubItems(4).Text = mvarThanhTien
                End Select
            End With
            Item = Nothing
            LvCtrl = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Appends a new row exactly as ShowToListView does, then applies the same 5-column layout as
    ''' the overload above, without trimming.
    ''' </summary>
    Public Function ShowToListViewMELREMEX(ByRef Lv As Object) As Boolean
        Try
            Dim Item As ListViewItem
            Dim i As Integer
            Dim LvCtrl As ListView
            If TypeOf (Lv) Is ListView Then
                LvCtrl = CType(Lv, ListView)
                Item = LvCtrl.Items.Add("")
                For i = 1 To LvCtrl.Columns.Count
                    Item.SubItems.Add("")
                Next
            Else
                Item = CType(Lv, ListViewItem)
                LvCtrl = CType(Lv, ListViewItem).ListView
            End If

            With Item
                .Tag = Me
                Select Case LvCtrl.Columns.Count
                    Case 5
                        .Text = mvarGhiChu
                        .SubItems(1).Text = mvarMaVT
                        .SubItems(2).Text = mvarSoLuong
                        .SubItems(3).Text = mvarDonGia
                        .SubItems(4).Text = mvarThanhTien
                End Select
            End With
            Item = Nothing
            LvCtrl = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' MemberwiseClone makes a shallow copy, so the copy shares the same HangHoa, NguoiDung and
    ''' NguoiDung2 objects as the original, and changing one's nested item affects both. ID is reset
    ''' to 0 so a save inserts a new row, but GUID is copied as is. When IsSave is set, IsAccess
    ''' picks the SqlClient or OleDb Save. Any exception is shown and the function returns Nothing.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As BLDinhMucSanPhamMELREMEX
        Try
            Copy = New BLDinhMucSanPhamMELREMEX
            Copy = CType(Me.MemberwiseClone(), BLDinhMucSanPhamMELREMEX)
            Copy.ID = 0
            If IsSave Then
                If Not IsAccess Then
                    Copy.Save()
                Else
                    Copy.Save(True)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Overrides Function Delete() As Boolean
        Dim cmd As New SqlClient.SqlCommand
        Dim strSQL As String
        ' An unsaved record (ID 0) counts as deleted. After a real delete the ID is left
        ' unchanged, so a later Save would take the _Update path.
        If mvarID = 0 Then Return True
        cmd = New SqlClient.SqlCommand
        strSQL = Me.TableName & "_Delete"
        cmd.CommandText = strSQL
        cmd.Connection = Me.DBWork
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            cmd.ExecuteNonQuery()
            ' On an exception the function ends without a Return, so it yields the default of
            ' False.
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        cmd = Nothing

    End Function

    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDb.OleDbCommand
        Dim strSQL As String
        If mvarID = 0 Then Return True
        cmd = New OleDb.OleDbCommand
        strSQL = Me.TableName & "_Delete"
        cmd.CommandText = strSQL
        cmd.Connection = Me.ACCWork
        cmd.CommandType = CommandType.StoredProcedure
        ' The single parameter is positional under OleDb, so the Access delete query has to take
        ' the ID as its only parameter.
        cmd.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
        End Try
        cmd = Nothing
    End Function
    ''' <summary>
    ''' Deletes every row that _Delete_ByParent matches on mvarParent, not just this line. It does
    ''' nothing while Parent is 0.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim cmd As New SqlClient.SqlCommand
        Dim strSQL As String
        If mvarParent = 0 Then Return True
        cmd = New SqlClient.SqlCommand
        strSQL = Me.TableName & "_Delete_ByParent"
        cmd.CommandText = strSQL
        cmd.Connection = Me.DBWork
        cmd.CommandType = CommandType.StoredProcedure
        ' SqlClient binds by name here, so the _Delete_ByParent procedure must declare
        ' @mvarParent.
        cmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        cmd = Nothing

    End Function

    ''' <summary>
    ''' Access variant of DeleteByParent. It also does nothing while Parent is 0.
    ''' </summary>
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDb.OleDbCommand
        Dim strSQL As String
        If mvarParent = 0 Then Return True
        cmd = New OleDb.OleDbCommand
        strSQL = Me.TableName & "_Delete_ByParent"
        cmd.CommandText = strSQL
        cmd.Connection = Me.ACCWork
        cmd.CommandType = CommandType.StoredProcedure
        ' Under OleDb this value binds by position, so it must be the Access query's first and
        ' only parameter.
        cmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteByParent = False
        End Try
        cmd = Nothing
    End Function
End Class

' Holds one detail line of a restaurant transaction: the linked item, quantity, unit price,
' discount, times, serial number and the parent transaction it belongs to. Stored procedures whose
' names are built from TableName load, save and delete these lines, with one path for SQL Server
' over DBWork and another for Access over ACCWork. The Access path reads and writes only the first
' thirteen columns. After the line's own row is read and its reader closed, the linked item object
' is loaded separately. Other methods draw the line into a ListView row and wire optional form
' controls for editing.
Imports FentaNor
Imports DorriVan
Imports BLFOPhong
Imports Folio05
''' <summary>
''' Every database method builds its procedure name or SQL text from TableName, so the table-name
''' constructor redirects all of them at once.
''' </summary>
Public Class BFOChiTietGiaoDichNhaHang
    Inherits ZENLETECBaseDataClass
#Region "API"

    ''' <summary>
    ''' Lines marked Incorrect are drawn in blue by ShowToListView unless a discount or staff code
    ''' later recolours them magenta. The value is stored as its integer, 0 or 1.
    ''' </summary>
    Public Enum TypeStatusChiTietGGNH
        Correct = 0
        Incorrect = 1
    End Enum
    ''' <summary>
    ''' Only stored and loaded as an integer here. Nothing in this class branches on it.
    ''' </summary>
    Public Enum TypeFlagTypeChiTietGGNH
        TinhTrucTiep = 0
        TinhCuoiKy = 1
        TinhTatCa = 2
    End Enum
    ''' <summary>
    ''' Read from and written to column 17 on the SQL Server path only.
    ''' </summary>
    Public Enum TypeStatus2_DaNhanDo
        ChuaNhan = 0
        DaNhan = 1
    End Enum
    ''' <summary>
    ''' Shared by every instance and incremented once per constructor call, so it counts how many
    ''' objects of this class have been created in the process.
    ''' </summary>
    Private Shared mintCount As Integer
    ''' <summary>
    ''' Sequence number of this instance, taken from the shared counter at construction. The first
    ''' object gets 1, the second 2, and so on.
    ''' </summary>
    Dim mvarCountMe As Integer
    Public ReadOnly Property Count() As Integer
        Get
            Return mvarCountMe
        End Get
    End Property
    Private mvarReportFileName As String
    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property
#End Region
#Region "Controls"
    Private WithEvents cmdOK As Button
    Private WithEvents cmdCancel As Button
    Private WithEvents cmdNone As Button
    Private WithEvents cmdPrint As Button
    Private WithEvents cboHangHoa As ComboBox
    Private WithEvents txtSoLuong As TextBox
    Private WithEvents txtDonGia As TextBox
    Private WithEvents txtThanhTien As TextBox
    Private WithEvents txtPos As TextBox
    Private WithEvents txtGhiChu As TextBox
#End Region
#Region "Members"
#Region "Chiết Khấu"

    Private mvarID As Int32
    Private mvarParent As Int32
    Private mvarHangHoa As New BLVatTu1("DMUC_CHHangHoaDichVu")
    Private mvarSoLuong As Double
    Private mvarDonGia As Double
    ''' <summary>
    ''' Stored line amount. The ThanhTien getter and TinhGiaTriSauDiscount overwrite it with DonGia
    ''' × SoLuong. Otherwise it keeps the value it was loaded with or last set to, and Save sends
    ''' exactly that value.
    ''' </summary>
    Private mvarThanhTien As Double
    Private mvarStatus As TypeStatusChiTietGGNH
    Private mvarIsLoadParent As Boolean
    Private mvarParentObject As BFOGiaoDichNhaHang
    Private mvarFlagType As TypeFlagTypeChiTietGGNH
    Private mvarPos As String = ""
    Private mvarGhiChu As String = ""
    ''' <summary>
    ''' 1 January 1900 is the same value GetObject substitutes for a null time column, so it marks
    ''' "no time recorded". ShowToListView would print it as 0:0.
    ''' </summary>
    Private mvarTimeIn As Date = #1/1/1900#
    Private mvarTimeOut As Date = #1/1/1900#
    Private mvarSeri As String = ""
    Private mvarDaDinhLuong As Boolean
    ''' <summary>
    ''' Empty means no GUID has been assigned yet. The SQL Server Save generates one just before
    ''' sending, and Copy resets it to Empty so a saved copy gets its own.
    ''' </summary>
    Private mvarGUID As System.Guid = System.Guid.Empty
    Private mvarOutletCode As String = ""
    Private mvarGroupOrder As Integer
    Private mvarStatus2 As TypeStatus2_DaNhanDo
    Private mvarComplain As String = ""
    ''' <summary>
    ''' When this is not Empty, the SQL Server GetObject loads the linked item by GUID instead of by
    ''' ID.
    ''' </summary>
    Private mvarHangHoaGUID As Guid = System.Guid.Empty
    Private mvarSoLanIn As Integer
    Private mvarParentGUID As System.Guid = System.Guid.Empty
    ''' <summary>
    ''' Exposed through KieuTinhTien but neither read by GetObject nor sent by Save, so it exists
    ''' only in memory.
    ''' </summary>
    Private mvarKieuTinhTien As Integer
    Private mvarDiscount As Double
    Private mvarDiscountValue As Double
    ''' <summary>
    ''' Exposed as SoLuongConLaiSauTach. Like KieuTinhTien, it is never loaded or saved.
    ''' </summary>
    Private mvarSoLuongDaTachDi As Double
    Private mvarOutletCodeGuid As System.Guid = System.Guid.Empty
    Private mvarCreatedBy As Integer
    Private mvarEditedBy As Integer
    Private mvarStaftCode As String = ""
    Private mvarProCode As String = ""
    Private mvarProCode2 As String = ""
    Private mvarOrderNo As String = ""
    Private mvarDiscountCode As String = ""
    Private mvarDiscountCode2 As String = ""
    ''' <summary>
    ''' Refreshes both the gross amount and the discount amount from the current price, quantity and
    ''' percentage. For example, DonGia 50000, SoLuong 3 and Discount 10 give ThanhTien 150000 and
    ''' DiscountValue 15000. It never assigns its own result, so it always returns False.
    ''' </summary>
    Public Function TinhGiaTriSauDiscount() As Boolean
        mvarThanhTien = mvarDonGia * mvarSoLuong
        mvarDiscountValue = mvarThanhTien * mvarDiscount / 100
    End Function
    Public Property DiscountValue() As Double
        Get
            ' Every read recomputes the discount from the ThanhTien getter and the percentage,
            ' replacing any value set through the setter or loaded from column 23. With Discount 0
            ' it is always 0, which is what ShowToListView tests to decide whether a line is
            ' discounted.
            mvarDiscountValue = ThanhTien * mvarDiscount / 100
            Return mvarDiscountValue
        End Get
        Set(ByVal Value As Double)
            mvarDiscountValue = Value
        End Set
    End Property
    Public Property Discount() As Double
        Get
            Return mvarDiscount
        End Get
        Set(ByVal Value As Double)
            mvarDiscount = Value
        End Set
    End Property
    Public Property KieuTinhTien() As Integer
        Get
            Return (mvarKieuTinhTien)
        End Get
        Set(ByVal Value As Integer)
            mvarKieuTinhTien = Value
        End Set
    End Property
    Public Property ParentGUID() As Guid
        Get
            ParentGUID = mvarParentGUID
        End Get
        Set(ByVal Value As Guid)
            mvarParentGUID = Value
        End Set
    End Property
    Public Property SoLanIn() As Integer
        Get
            Return mvarSoLanIn
        End Get
        Set(ByVal Value As Integer)
            mvarSoLanIn = Value
        End Set
    End Property
    Public Property HangHoaGUID() As Guid
        Get
            Return mvarHangHoaGUID
        End Get
        Set(ByVal Value As Guid)
            mvarHangHoaGUID = Value
        End Set
    End Property
    Public Property Complain() As String
        Get
            Return mvarComplain
        End Get
        Set(ByVal Value As String)
            mvarComplain = Value
        End Set
    End Property
    Public Property Status2() As TypeStatus2_DaNhanDo
        Get
            Return (mvarStatus2)
        End Get
        Set(ByVal Value As TypeStatus2_DaNhanDo)
            mvarStatus2 = Value
        End Set
    End Property
    Public Property GroupOrder() As Integer
        Get
            Return (mvarGroupOrder)
        End Get
        Set(ByVal Value As Integer)
            mvarGroupOrder = Value
        End Set
    End Property
    Public Property OutletCode() As String
        Get
            Return (mvarOutletCode)
        End Get
        Set(ByVal Value As String)
            mvarOutletCode = Value
        End Set
    End Property
    Public Property GUID() As System.Guid
        Get
            Return (mvarGUID)
        End Get
        Set(ByVal Value As System.Guid)
            mvarGUID = Value

        End Set
    End Property
    Public Property DaDinhLuong() As Boolean
        Get
            Return (mvarDaDinhLuong)
        End Get
        Set(ByVal Value As Boolean)
            mvarDaDinhLuong = Value
        End Set
    End Property

    Public Property TimeIn() As Date
        Get
            Return (mvarTimeIn)
        End Get
        Set(ByVal Value As Date)
            mvarTimeIn = Value
        End Set
    End Property
    Public Property TimeOut() As Date
        Get
            Return (mvarTimeOut)
        End Get
        Set(ByVal Value As Date)
            mvarTimeOut = Value
        End Set
    End Property
    Public Property Seri() As String
        Get
            Return (mvarSeri)
        End Get
        Set(ByVal Value As String)
            mvarSeri = Value
        End Set
    End Property
    Public Property GhiChu() As String
        Get
            Return (mvarGhiChu)
        End Get
        Set(ByVal Value As String)
            mvarGhiChu = Value
        End Set
    End Property
    Public Property Pos() As String
        Get
            Return (mvarPos)
        End Get
        Set(ByVal Value As String)
            mvarPos = Value
        End Set
    End Property
    Public Property FlagType() As TypeFlagTypeChiTietGGNH
        Get
            Return (mvarFlagType)
        End Get
        Set(ByVal Value As TypeFlagTypeChiTietGGNH)
            mvarFlagType = Value
        End Set
    End Property
    ''' <summary>
    ''' Lazily loads the parent transaction on the first read, using the current Parent ID, and
    ''' caches it. Later reads return the cached object even if Parent has changed since.
    ''' </summary>
    Public ReadOnly Property ParentObejct() As BFOGiaoDichNhaHang
        Get
            If Not mvarIsLoadParent Then
                mvarParentObject = New BFOGiaoDichNhaHang
                mvarParentObject.ID = mvarParent
                mvarParentObject.Load()
                mvarIsLoadParent = True
            End If
            Return mvarParentObject
        End Get
    End Property
    Public Property Status() As TypeStatusChiTietGGNH
        Get
            Return (mvarStatus)
        End Get
        Set(ByVal Value As TypeStatusChiTietGGNH)
            mvarStatus = Value
        End Set
    End Property
    Public Property ID() As Int32
        Get
            Return (mvarID)
        End Get
        Set(ByVal Value As Int32)
            mvarID = Value
        End Set
    End Property
    Public Property Parent() As Int32
        Get
            Return (mvarParent)
        End Get
        Set(ByVal Value As Int32)
            mvarParent = Value
        End Set
    End Property
    Public Property HangHoa() As BLVatTu1
        Get
            Return (mvarHangHoa)
        End Get
        Set(ByVal Value As BLVatTu1)
            mvarHangHoa = Value
        End Set
    End Property
    Public Property SoLuong() As Double
        Get
            SoLuong = mvarSoLuong
        End Get
        Set(ByVal Value As Double)
            mvarSoLuong = Value
        End Set
    End Property
    Public Property SoLuongConLaiSauTach() As Double
        Get
            ' The getter and setter both use mvarSoLuongDaTachDi.
            SoLuongConLaiSauTach = mvarSoLuongDaTachDi
        End Get
        Set(ByVal Value As Double)
            mvarSoLuongDaTachDi = Value
        End Set
    End Property
    Public Property DonGia() As Double
        Get
            DonGia = mvarDonGia
        End Get
        Set(ByVal Value As Double)
            mvarDonGia = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter always recomputes from DonGia and SoLuong and stores the result back in the
    ''' field. A value assigned through the setter therefore lasts only until the next read. Reading
    ''' DiscountValue or ThanhTienDaChietKhau also triggers this refresh.
    ''' </summary>
    Public Property ThanhTien() As Double
        Get
            mvarThanhTien = mvarDonGia * mvarSoLuong
            ThanhTien = mvarThanhTien
        End Get
        Set(ByVal Value As Double)
            mvarThanhTien = Value
        End Set
    End Property
    ''' <summary>
    ''' Gross amount minus discount amount, both freshly recomputed. With the numbers from
    ''' TinhGiaTriSauDiscount this is 150000 − 15000 = 135000.
    ''' </summary>
    Public ReadOnly Property ThanhTienDaChietKhau() As Double
        Get
            Return ThanhTien - DiscountValue
        End Get
    End Property
    ''' <summary>
    ''' Binds the WithEvents fields to the same-named controls on the form passed in, using
    ''' late-bound member access. Assigning a WithEvents field attaches the Handles routines in the
    ''' Events and Interface regions to that control. If the form lacks one of these members, the
    ''' access throws: the error is shown and False is returned, and controls assigned before the
    ''' failure stay bound.
    ''' </summary>
    Protected Friend Function SetControlToObject(ByRef mForm As Object) As Boolean
        Try

            cboHangHoa = mForm.cboHangHoa
            txtSoLuong = mForm.txtSoLuong
            txtDonGia = mForm.txtDonGia
            txtThanhTien = mForm.txtThanhTien
            cmdOK = mForm.cmdOK
            cmdCancel = mForm.cmdCancel
            cmdNone = mForm.cmdNone
            cmdPrint = mForm.cmdPrint
            SetControlToObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try
    End Function
#End Region
#End Region
#Region " Methods"
    ''' <summary>
    ''' Access counterpart of the SQL Server GetObject. It fills only columns 0–12 from the _Load
    ''' result, then loads the linked item by ID through the Access path. The IsAccess argument only
    ''' selects this overload. On an exception the function ends without assigning a result, so it
    ''' returns False.
    ''' </summary>
    Private Function GetObject(ByRef myReader As System.Data.OleDb.OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            ' When the procedure returns no row, the fields keep their previous values. The item
            ' is still loaded with whatever ID it already had, and True is returned.
            If myReader.Read Then
                ' IIf evaluates both branches, so GetValue runs even for a null column. The DBNull
                ' it returns is simply discarded, and the default on the left is used instead.
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarHangHoa.ID = IIf(myReader.IsDBNull(2), 0, myReader.GetValue(2))
                mvarSoLuong = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarDonGia = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarThanhTien = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarStatus = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                mvarFlagType = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarPos = IIf(myReader.IsDBNull(8), "", myReader.GetValue(8))
                mvarGhiChu = IIf(myReader.IsDBNull(9), "", myReader.GetValue(9))
                mvarTimeIn = IIf(myReader.IsDBNull(10), #1/1/1900#, myReader.GetValue(10))
                mvarTimeOut = IIf(myReader.IsDBNull(11), #1/1/1900#, myReader.GetValue(11))
                mvarSeri = IIf(myReader.IsDBNull(12), "", myReader.GetValue(12))

            End If
            ' The reader is closed before the linked item loads, because that load issues its own
            ' command on the connection.
            myReader.Close()

            mvarHangHoa.ACCWork = ACCWork
            mvarHangHoa.DataIOMethod = DataIOMethod
            mvarHangHoa.Load(True)
            Return True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Copies one row of the _Load result into the fields by column position (0–33). The
    ''' procedure's column order must therefore match these indexes exactly. Null columns become 0,
    ''' "", False, Empty or 1 January 1900. The linked item is then loaded on DBWork.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlClient.SqlDataReader) As Boolean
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
                mvarPos = IIf(myReader.IsDBNull(8), "", myReader.GetValue(8))
                mvarGhiChu = IIf(myReader.IsDBNull(9), "", myReader.GetValue(9))
                mvarTimeIn = IIf(myReader.IsDBNull(10), #1/1/1900#, myReader.GetValue(10))
                mvarTimeOut = IIf(myReader.IsDBNull(11), #1/1/1900#, myReader.GetValue(11))
                mvarSeri = IIf(myReader.IsDBNull(12), "", myReader.GetValue(12))
                mvarDaDinhLuong = IIf(myReader.IsDBNull(13), False, myReader.GetValue(13))
                mvarGUID = IIf(myReader.IsDBNull(14), System.Guid.Empty, myReader.GetValue(14))
                mvarOutletCode = IIf(myReader.IsDBNull(15), "", myReader.GetValue(15))
                mvarGroupOrder = IIf(myReader.IsDBNull(16), 0, myReader.GetValue(16))
                mvarStatus2 = IIf(myReader.IsDBNull(17), 0, myReader.GetValue(17))
                mvarComplain = IIf(myReader.IsDBNull(18), "", myReader.GetValue(18))
                mvarHangHoaGUID = IIf(myReader.IsDBNull(19), System.Guid.Empty, myReader.GetValue(19))
                mvarSoLanIn = IIf(myReader.IsDBNull(20), 0, myReader.GetValue(20))
                mvarParentGUID = IIf(myReader.IsDBNull(21), System.Guid.Empty, myReader.GetValue(21))
                mvarDiscount = IIf(myReader.IsDBNull(22), 0, myReader.GetValue(22))
                mvarDiscountValue = IIf(myReader.IsDBNull(23), 0, myReader.GetValue(23))
                mvarOutletCodeGuid = IIf(myReader.IsDBNull(24), System.Guid.Empty, myReader.GetValue(24))
                ' Column 25 fills mvarBanSo, which is declared lower down in the Interface region.
                mvarBanSo = IIf(myReader.IsDBNull(25), "", myReader.GetValue(25))
                mvarCreatedBy = IIf(myReader.IsDBNull(26), 0, myReader.GetValue(26))
                mvarEditedBy = IIf(myReader.IsDBNull(27), 0, myReader.GetValue(27))
                mvarProCode = IIf(myReader.IsDBNull(28), "", myReader.GetValue(28))
                mvarProCode2 = IIf(myReader.IsDBNull(29), "", myReader.GetValue(29))
                mvarStaftCode = IIf(myReader.IsDBNull(30), "", myReader.GetValue(30))
                mvarOrderNo = IIf(myReader.IsDBNull(31), "", myReader.GetValue(31))
                mvarDiscountCode = IIf(myReader.IsDBNull(32), "", myReader.GetValue(32))
                mvarDiscountCode2 = IIf(myReader.IsDBNull(33), "", myReader.GetValue(33))
            End If
            ' SqlConnection allows only one open data reader by default, so this reader must be
            ' closed before the item's load runs on the same DBWork connection.
            myReader.Close()

            mvarHangHoa.DBWork = DBWork
            mvarHangHoa.DataIOMethod = DataIOMethod
            ' The item's own GUID field is overwritten with the loaded value, even when that value
            ' is Empty.
            mvarHangHoa.GUID = mvarHangHoaGUID
            ' A non-empty GUID selects loading by GUID. Otherwise the ID read from column 2 is
            ' used.
            If mvarHangHoaGUID <> System.Guid.Empty Then
                mvarHangHoa.LoadGUID()
            Else
                mvarHangHoa.Load()
            End If
            Return True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#Region "SQL Server"
    Public Overrides Function Load() As Boolean
        Dim myCommand As New SqlClient.SqlCommand
        Try
            myCommand.CommandText = TableName & "_Load"
            myCommand.Connection = DBWork
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlClient.SqlDataReader = myCommand.ExecuteReader
            Dim bLoaded As Boolean = GetObject(myReader)
            myReader = Nothing
            myCommand = Nothing
            Return bLoaded
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Inserts when ID is 0 and updates otherwise, via &lt;TableName&gt;_Insert or
    ''' &lt;TableName&gt;_Update, passing all 34 fields by name. Failures are shown in a message box
    ''' and give False, leaving ID unchanged.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Dim myCommand As New SqlClient.SqlCommand
        ' On insert, @mvarID is an output parameter that the procedure is expected to fill with
        ' the new key. On update it is an ordinary input identifying the row.
        If mvarID = 0 Then
            myCommand.CommandText = TableName & "_Insert"
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandText = TableName & "_Update"
        End If
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        myCommand.Parameters.AddWithValue("@mvarHangHoa", mvarHangHoa.ID)
        myCommand.Parameters.AddWithValue("@mvarSoLuong", mvarSoLuong)
        myCommand.Parameters.AddWithValue("@mvarDonGia", mvarDonGia)
        ' Sends the stored field as it stands. It matches DonGia × SoLuong only if ThanhTien or
        ' TinhGiaTriSauDiscount was read or called after the last change to price or quantity.
        myCommand.Parameters.AddWithValue("@mvarThanhTien", mvarThanhTien)
        myCommand.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        myCommand.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        myCommand.Parameters.AddWithValue("@mvarPos", mvarPos)
        myCommand.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        myCommand.Parameters.AddWithValue("@mvarTimeIn", mvarTimeIn)
        myCommand.Parameters.AddWithValue("@mvarTimeOut", mvarTimeOut)
        myCommand.Parameters.AddWithValue("@mvarSeri", mvarSeri)
        myCommand.Parameters.AddWithValue("@mvarDaDinhLuong", mvarDaDinhLuong)
        ' The GUID is created before the command runs, so this object keeps it even if the insert
        ' then fails. A retry sends the same GUID.
        If mvarGUID = System.Guid.Empty Then
            mvarGUID = System.Guid.NewGuid
        End If
        myCommand.Parameters.AddWithValue("@mvarGUID", mvarGUID)
        myCommand.Parameters.AddWithValue("@mvarOutletCode", mvarOutletCode)
        myCommand.Parameters.AddWithValue("@mvarGroupOrder", mvarGroupOrder)
        myCommand.Parameters.AddWithValue("@mvarStatus2", mvarStatus2)
        myCommand.Parameters.AddWithValue("@mvarComplain", mvarComplain)
        ' The item GUID is taken from the HangHoa object rather than the HangHoaGUID property, so
        ' the two can differ if only one was changed.
        myCommand.Parameters.AddWithValue("@mvarHangHoaGUID", mvarHangHoa.GUID)
        myCommand.Parameters.AddWithValue("@mvarSoLanIn", mvarSoLanIn)
        myCommand.Parameters.AddWithValue("@mvarParentGUID", mvarParentGUID)
        myCommand.Parameters.AddWithValue("@mvarDiscount", mvarDiscount)
        ' Sends the stored discount field, not the DiscountValue getter. A read of DiscountValue
        ' beforehand would overwrite this field with the recomputed amount.
        myCommand.Parameters.AddWithValue("@mvarDiscountValue", mvarDiscountValue)
        myCommand.Parameters.AddWithValue("@mvarOutletCodeGuid", mvarOutletCodeGuid)
        myCommand.Parameters.AddWithValue("@mvarBanSo", mvarBanSo)
        myCommand.Parameters.AddWithValue("@mvarCreatedBy", mvarCreatedBy)
        myCommand.Parameters.AddWithValue("@mvarEditedBy", mvarEditedBy)
        myCommand.Parameters.AddWithValue("@mvarProCode", mvarProCode)
        myCommand.Parameters.AddWithValue("@mvarProCode2", mvarProCode2)
        myCommand.Parameters.AddWithValue("@mvarStaftCode", mvarStaftCode)
        myCommand.Parameters.AddWithValue("@mvarOrderNo", mvarOrderNo)
        myCommand.Parameters.AddWithValue("@mvarDiscountCode", mvarDiscountCode)
        myCommand.Parameters.AddWithValue("@mvarDiscountCode2", mvarDiscountCode2)
        Try
            myCommand.ExecuteNonQuery()
            If mvarID = 0 Then
                ' Picks up the key the insert procedure wrote into the output parameter. From then
                ' on, further Save calls update this row instead of inserting another.
                mvarID = myCommand.Parameters("@mvarID").Value
            End If
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' ID stays 0 after a failed insert, so calling Save again attempts a fresh insert.
            Save = False
        End Try
        myCommand = Nothing
    End Function
#End Region
#Region "Access Database"
    ''' <summary>
    ''' Access version of Load, running &lt;TableName&gt;_Load on ACCWork. The result is True only
    ''' when GetObject succeeded. Exceptions from building or running the command show a message and
    ''' return False.
    ''' </summary>
    Public Overloads Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New Data.OleDb.OleDbCommand
        Try
            myCommand.CommandText = TableName & "_Load"
            myCommand.Connection = ACCWork
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandType = CommandType.StoredProcedure
            Dim myReader As Data.OleDb.OleDbDataReader = myCommand.ExecuteReader
            If Not GetObject(myReader, True) Then Return False
            myReader = Nothing
            myCommand = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Access version of Save. It sends only the fields up to Seri, so the discount, GUID and later
    ''' fields are not stored on this path.
    ''' </summary>
    Public Overloads Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New Data.OleDb.OleDbCommand
        ' No @mvarID parameter is added for inserts, so the insert procedure receives only the
        ' data fields. The new key is fetched afterwards with SELECT @@IDENTITY.
        If mvarID = 0 Then
            myCommand.CommandText = TableName & "_Insert"
        Else
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandText = TableName & "_Update"
        End If
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        myCommand.Parameters.AddWithValue("@mvarHangHoa", mvarHangHoa.ID)
        myCommand.Parameters.AddWithValue("@mvarSoLuong", mvarSoLuong)
        myCommand.Parameters.AddWithValue("@mvarDonGia", mvarDonGia)
        myCommand.Parameters.AddWithValue("@mvarThanhTien", mvarThanhTien)
        myCommand.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        myCommand.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        myCommand.Parameters.AddWithValue("@mvarPos", mvarPos)
        myCommand.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        myCommand.Parameters.AddWithValue("@mvarTimeIn", mvarTimeIn)
        myCommand.Parameters.AddWithValue("@mvarTimeOut", mvarTimeOut)
        myCommand.Parameters.AddWithValue("@mvarSeri", mvarSeri)
        Try
            myCommand.ExecuteNonQuery()
            If mvarID = 0 Then
                Dim myIdentityCommand As New Data.OleDb.OleDbCommand
                myIdentityCommand.Connection = ACCWork
                ' @@IDENTITY returns the last identity value generated on this connection, so it
                ' must run on ACCWork straight after the insert.
                myIdentityCommand.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = myIdentityCommand.ExecuteScalar
                    myIdentityCommand = Nothing
                Catch ex As Exception
                    myIdentityCommand = Nothing
                    ' If the identity query fails, ID stays 0 and the message is shown. Save still
                    ' returns True below.
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        myCommand = Nothing
    End Function
#End Region

#End Region
#Region " Events"
    ''' <summary>
    ''' Enables OK as soon as any of the three numeric boxes has non-blank text. Nothing here
    ''' disables it again when the box is cleared.
    ''' </summary>
    Private Sub txt_KeyChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDonGia.TextChanged, txtSoLuong.TextChanged, txtThanhTien.TextChanged
        If sender.text.trim <> "" Then
            cmdOK.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Turns Enter into Tab so focus moves to the next control instead of leaving the cursor in the
    ''' same box.
    ''' </summary>
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDonGia.KeyDown, txtSoLuong.KeyDown, txtThanhTien.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                SendKeys.Send("{TAB}")
        End Select
    End Sub
    ''' <summary>
    ''' The yellow focus highlight and the reset to white on losing focus apply only to editable
    ''' boxes. Read-only ones keep their colour.
    ''' </summary>
    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDonGia.GotFocus, txtSoLuong.GotFocus, txtThanhTien.GotFocus
        If Not sender.ReadOnly Then sender.BackColor = Color.Yellow
    End Sub
    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDonGia.LostFocus, txtSoLuong.LostFocus, txtThanhTien.LostFocus
        If Not sender.ReadOnly Then sender.BackColor = Color.White
    End Sub
#End Region
#Region "Core Code"
    ''' <summary>
    ''' Each constructor bumps the shared counter and records the new value before the table name is
    ''' set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mintCount += 1
        mvarCountMe = mintCount
        MyBase.TableName = "DATA_FOChiTietGiaoDichNhaHang"
    End Sub
    Public Sub New(ByVal Table As String)
        MyBase.New()
        mintCount += 1
        mvarCountMe = mintCount
        MyBase.TableName = "DATA_FOChiTietGiaoDichNhaHang"
        ' The default table name is overwritten at once by the caller's Table, so every procedure
        ' name on this object is built from the supplied table.
        MyBase.TableName = Table
    End Sub
#End Region
#Region "Interface"
    ''' <summary>
    ''' Swallows a key press by marking it handled whenever mLib.IsNumber rejects it, so only the
    ''' keys it accepts reach the three numeric boxes.
    ''' </summary>
    Private Sub Check_NumberData(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSoLuong.KeyPress, txtDonGia.KeyPress, txtThanhTien.KeyPress
        If Not mLib.IsNumber(e) Then e.Handled = True
    End Sub
    Private mvarBanSo As String = ""
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Writes this line into a ListView. Given a ListView, it appends a new row. Given a
    ''' ListViewItem, it rewrites that row in place. The row's Tag points back to this object. The
    ''' layout depends on the list's column count (1 to 5), and any other count leaves the text
    ''' untouched. Errors show a message and return False.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object) As Boolean
        Try
            Dim i As Integer, nCount As Integer
            Dim Item1 As ListViewItem
            Dim m_Lv As ListView
            If TypeOf (Lv) Is ListView Then
                m_Lv = CType(Lv, ListView)
                Item1 = m_Lv.Items.Add("")
                nCount = m_Lv.Columns.Count
                ' Adds one sub-item per column after the item's own text, giving Columns.Count + 1
                ' cells. Every index used in the layouts below therefore exists.
                For i = 1 To nCount
                    Item1.SubItems.Add("")
                Next i
            Else
                Item1 = CType(Lv, ListViewItem)
                m_Lv = Item1.ListView
            End If
            With Item1
                .Tag = Me
                ' Colours are applied in order and the last match wins. Blue for Incorrect is
                ' overridden by magenta when there is a discount or a staff code. A reused item
                ' keeps its earlier colour if none of these apply.
                If Status = TypeStatusChiTietGGNH.Incorrect Then
                    Item1.ForeColor = Color.Blue
                End If
                Dim bIsChietKhau As Boolean = False
                If Me.DiscountValue <> 0 Then
                    bIsChietKhau = True
                    Item1.ForeColor = Color.Magenta
                End If
                If mvarStaftCode.Trim <> "" Then
                    Item1.ForeColor = Color.Magenta
                End If
                ' With five columns, the first column shows the staff code when one is set and the
                ' item code otherwise. The name column also carries the discount percentage and,
                ' for some units, extra detail.
                Select Case m_Lv.Columns.Count
                    Case 1
                        .Text = mvarHangHoa.Ten
                    Case 2
                        .Text = mvarHangHoa.Ma
                        .SubItems(1).Text = mvarHangHoa.Ten
                    Case 3
                        .Text = mvarHangHoa.Ma
                        .SubItems(1).Text = mvarHangHoa.Ten
                        .SubItems(2).Text = mvarSoLuong
                    Case 4
                        .Text = mvarHangHoa.Ma
                        .SubItems(1).Text = mvarHangHoa.Ten
                        .SubItems(2).Text = mvarDonGia
                        .SubItems(3).Text = mvarSoLuong
                    Case 5
                        If mvarStaftCode.Trim <> "" Then
                            .Text = mvarStaftCode
                        Else
                            .Text = mvarHangHoa.Ma
                        End If
                        ' The item's DonViTinh2 is compared after trimming and upper-casing.
                        ' "HOUR" appends the in and out times, "SERI" appends the serial number,
                        ' and anything else shows the name alone.
                        Select Case mvarHangHoa.DonViTinh2.Trim.ToUpper
                            Case "HOUR"
                                If bIsChietKhau Then
                                    ' Hours and minutes are joined unpadded. For example, Discount
                                    ' 10, item Karaoke, TimeIn 20:05 and TimeOut 21:30 give
                                    ' "(D:10%) Karaoke (20:5 - 21:30)".
                                    .SubItems(1).Text = "(D:" & mvarDiscount & "%) " & mvarHangHoa.Ten & " (" & mvarTimeIn.Hour & ":" & mvarTimeIn.Minute & " - " & mvarTimeOut.Hour & ":" & mvarTimeOut.Minute & ")"
                                Else
                                    .SubItems(1).Text = mvarHangHoa.Ten & " (" & mvarTimeIn.Hour & ":" & mvarTimeIn.Minute & " - " & mvarTimeOut.Hour & ":" & mvarTimeOut.Minute & ")"
                                End If
                            Case "SERI"
                                If bIsChietKhau Then
                                    .SubItems(1).Text = "(D:" & mvarDiscount & "%) " & mvarHangHoa.Ten & " (#" & mvarSeri.Trim & ")"
                                Else
                                    .SubItems(1).Text = mvarHangHoa.Ten & " (#" & mvarSeri.Trim & ")"
                                End If
                            Case Else
                                If bIsChietKhau Then
                                    .SubItems(1).Text = "(D:" & mvarDiscount & "%) " & mvarHangHoa.Ten
                                Else
                                    .SubItems(1).Text = mvarHangHoa.Ten
                                End If

                        End Select
                        .SubItems(2).Text = mvarDonGia
                        .SubItems(3).Text = mvarSoLuong
                        ' Shows the gross amount before discount. The DiscountValue read above has
                        ' already refreshed this field through the ThanhTien getter, so it equals
                        ' DonGia × SoLuong.
                        .SubItems(4).Text = mvarThanhTien
                End Select
            End With
            Item1 = Nothing
            m_Lv = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Redraws an existing row, either the item at index nPos of a ListView or the ListViewItem
    ''' passed in. The row must already have its five sub-items. An index out of range throws, which
    ''' is shown in a message box and returns False.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Try
            Dim Item1 As ListViewItem
            Dim m_Lv As ListView
            If TypeOf (Lv) Is ListView Then
                m_Lv = CType(Lv, ListView)
                ' Uses the existing row at nPos instead of adding one, so no sub-items are created
                ' here.
                Item1 = m_Lv.Items.Item(nPos)
            Else
                Item1 = CType(Lv, ListViewItem)
                m_Lv = Item1.ListView
            End If
            With Item1
                .Tag = Me
                If Status = TypeStatusChiTietGGNH.Incorrect Then
                    Item1.ForeColor = Color.Blue
                End If
                Dim bIsChietKhau As Boolean = False
                If Me.DiscountValue <> 0 Then
                    bIsChietKhau = True
                    Item1.ForeColor = Color.Magenta
                End If
                ' Unlike the first overload, this one resets the colour to black when there is
                ' neither a staff code nor a discount. A redrawn row therefore does not keep a
                ' colour from an earlier state. Blue for Incorrect is replaced in that case too.
                If mvarStaftCode.Trim <> "" Then
                    Item1.ForeColor = Color.Magenta
                ElseIf bIsChietKhau = False Then
                    Item1.ForeColor = Color.Black
                End If
                Select Case m_Lv.Columns.Count
                    Case 1
                        .Text = mvarHangHoa.Ten
                    Case 2
                        .Text = mvarHangHoa.Ma
                        .SubItems(1).Text = mvarHangHoa.Ten
                    Case 3
                        .Text = mvarHangHoa.Ma
                        .SubItems(1).Text = mvarHangHoa.Ten
                        .SubItems(2).Text = mvarSoLuong
                    Case 4
                        .Text = mvarHangHoa.Ma
                        .SubItems(1).Text = mvarHangHoa.Ten
                        .SubItems(2).Text = mvarDonGia
                        .SubItems(3).Text = mvarSoLuong
                    Case 5
                        If mvarStaftCode.Trim <> "" Then
                            .Text = mvarStaftCode
                        Else
                            .Text = mvarHangHoa.Ma
                        End If
                        Select Case mvarHangHoa.DonViTinh2.Trim.ToUpper
                            Case "HOUR"
                                If bIsChietKhau Then
                                    .SubItems(1).Text = "(D:" & mvarDiscount & "%) " & mvarHangHoa.Ten & " (" & mvarTimeIn.Hour & ":" & mvarTimeIn.Minute & " - " & mvarTimeOut.Hour & ":" & mvarTimeOut.Minute & ")"
                                Else
                                    .SubItems(1).Text = mvarHangHoa.Ten & " (" & mvarTimeIn.Hour & ":" & mvarTimeIn.Minute & " - " & mvarTimeOut.Hour & ":" & mvarTimeOut.Minute & ")"
                                End If
                            Case "SERI"
                                If bIsChietKhau Then
                                    .SubItems(1).Text = "(D:" & mvarDiscount & "%) " & mvarHangHoa.Ten & " (#" & mvarSeri.Trim & ")"
                                Else
                                    .SubItems(1).Text = mvarHangHoa.Ten & " (#" & mvarSeri.Trim & ")"
                                End If
                            Case Else
                                If bIsChietKhau Then
                                    .SubItems(1).Text = "(D:" & mvarDiscount & "%) " & mvarHangHoa.Ten
                                Else
                                    .SubItems(1).Text = mvarHangHoa.Ten
                                End If
                        End Select
                        .SubItems(2).Text = mvarDonGia
                        .SubItems(3).Text = mvarSoLuong
                        ' The amount column here shows the net amount after discount. With DonGia
                        ' 50000, SoLuong 3 and Discount 10 it shows 135000, where the first
                        ' overload shows 150000.
                        .SubItems(4).Text = ThanhTienDaChietKhau
                End Select
            End With
            Item1 = Nothing
            m_Lv = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Builds a new line with the same data on the same DBWork connection. ID is left at 0 and GUID
    ''' is cleared, so saving the copy inserts a new row with a new GUID. When IsSave is True, the
    ''' SQL Server Save runs straight away.
    ''' </summary>
    Public Function Copy(Optional ByVal IsSave As Boolean = False) As BFOChiTietGiaoDichNhaHang
        Try
            Copy = New BFOChiTietGiaoDichNhaHang
            With Copy
                .DaDinhLuong = mvarDaDinhLuong
                .Discount = mvarDiscount
                .DiscountValue = mvarDiscountValue
                .DataIOMethod = Me.DataIOMethod
                .DBWork = Me.DBWork
                .DonGia = mvarDonGia
                .FlagType = mvarFlagType
                ' Clearing the GUID makes Save generate a fresh one, so the copy does not share
                ' this line's GUID.
                .GUID = System.Guid.Empty
                .GhiChu = mvarGhiChu
                .HangHoaGUID = mvarHangHoaGUID
                ' The copy is given this line's HangHoa object through the property setter.
                .HangHoa = mvarHangHoa
                .Parent = mvarParent
                .ParentGUID = mvarParentGUID
                .Pos = mvarPos
                .SoLanIn = mvarSoLanIn
                .Status = mvarStatus
                .Status2 = mvarStatus2
                .Seri = mvarSeri
                .ReportFileName = ReportFileName
                .SoLuong = mvarSoLuong
                .TableName = Me.TableName
                .ThanhTien = mvarThanhTien
                .OutletCode = mvarOutletCode
                .GroupOrder = mvarGroupOrder

                .TimeIn = mvarTimeIn
                .TimeOut = mvarTimeOut
                .DaDinhLuong = mvarDaDinhLuong

                .OutletCode = mvarOutletCode
                .GroupOrder = mvarGroupOrder
                .Status2 = mvarStatus2
                .Complain = mvarComplain
                .HangHoaGUID = mvarHangHoaGUID

                ' Overrides the SoLanIn copied earlier in the block, so the copy always starts
                ' with a print count of 0.
                .SoLanIn = 0
                .Discount = mvarDiscount
                .DiscountValue = mvarDiscountValue
                .StaftCode = mvarStaftCode
                .ProCode = mvarProCode
                .ProCode2 = mvarProCode2
                .OrderNo = mvarOrderNo
                .BanSo = mvarBanSo
                .DiscountCode = mvarDiscountCode
                .DiscountCode2 = mvarDiscountCode2
                .Title = Me.Title
                ' The copy is returned whether or not Save succeeds. After a failed insert, its ID
                ' is still 0.
                If IsSave Then
                    .Save()
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
#Region "SQL Server"
    ''' <summary>
    ''' Deletes this line through &lt;TableName&gt;_Delete by ID. A line with ID 0 has never been
    ''' stored, so True is returned without touching the database. Errors show a message and return
    ''' False.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim myCommand As New SqlClient.SqlCommand
        If mvarID = 0 Then Return True
        myCommand = New SqlClient.SqlCommand
        myCommand.CommandText = TableName & "_Delete"
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCommand = Nothing
    End Function
#End Region
#Region "Access Database"
    ''' <summary>
    ''' Access version of Delete, with the same ID 0 shortcut, running on ACCWork.
    ''' </summary>
    Public Overloads Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New Data.OleDb.OleDbCommand
        If mvarID = 0 Then Return True
        myCommand = New Data.OleDb.OleDbCommand
        myCommand.CommandText = TableName & "_Delete"
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCommand = Nothing
    End Function
#End Region
#Region "SQL Server"
    ''' <summary>
    ''' Deletes every line belonging to the parent in mvarParent through
    ''' &lt;TableName&gt;_Delete_ByParent on DBWork. The procedure runs whatever the value of
    ''' mvarParent.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim myCommand As New SqlClient.SqlCommand
        myCommand = New SqlClient.SqlCommand
        myCommand.CommandText = TableName & "_Delete_ByParent"
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCommand = Nothing
    End Function
#End Region
#Region "Access Database"
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New Data.OleDb.OleDbCommand
        ' A Parent of 0 means no parent transaction, so True is returned without running the
        ' procedure.
        If mvarParent = 0 Then Return True
        myCommand = New Data.OleDb.OleDbCommand
        myCommand.CommandText = TableName & "_Delete_ByParent"
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCommand = Nothing
    End Function
#End Region

#Region "SQL Server"
    ''' <summary>
    ''' Writes only the SoLanIn column of this line's row with a parameterised UPDATE, leaving every
    ''' other column as stored. The row is matched on ID, so ID must already be set.
    ''' </summary>
    Public Function Update_SoLanIn() As Boolean
        Dim myCommand As New SqlClient.SqlCommand
        myCommand.CommandText = "Update " & TableName & " Set SoLanIn=@SoLanIn Where [ID]=@ID"
        myCommand.Parameters.AddWithValue("@SoLanIn", SoLanIn)
        myCommand.Parameters.AddWithValue("@ID", mvarID)
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.Text
        Try
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Cập nhật đã định lượng", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCommand = Nothing
    End Function
#End Region
#Region "SQL Server"
    ''' <summary>
    ''' Writes only the DaDinhLuong column, sending the flag as the integer 1 or 0. It returns True
    ''' only when the UPDATE runs without error.
    ''' </summary>
    Public Function Update_DaDinhLuong() As Boolean
        Dim myCommand As New SqlClient.SqlCommand
        Dim nDaDinhLuong As Integer
        If mvarDaDinhLuong Then
            nDaDinhLuong = 1
        Else
            nDaDinhLuong = 0
        End If

        myCommand.CommandText = "Update " & TableName & " Set DaDinhLuong=@DaDinhLuong Where [ID]=@ID"
        myCommand.Parameters.AddWithValue("@DaDinhLuong", nDaDinhLuong)
        myCommand.Parameters.AddWithValue("@ID", mvarID)
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.Text
        Try
            myCommand.ExecuteNonQuery()
            Update_DaDinhLuong = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Cập nhật đã định lượng", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        myCommand = Nothing
    End Function
#End Region
#Region "SQL Server"
    ''' <summary>
    ''' Records one print of this line as a row in the DATA_PRINT_CAPTAINORDER_LOG table, linked to
    ''' this line's ID. It returns the log object's Save result, or False when an exception is
    ''' shown.
    ''' </summary>
    Public Function Update_PrintCaptainOrder(ByVal sUserName As String, ByVal sServerDate As System.DateTime) As Boolean
        Try
            Dim myCaptainLog As New BLMaTenParent("DATA_PRINT_CAPTAINORDER_LOG")
            myCaptainLog.DBWork = DBWork
            myCaptainLog.Parent = mvarID
            ' Packs the item name, quantity and unit price with backslash separators. For example,
            ' item Coffee, quantity 2 and price 30000 give "Coffee\S.L: 2\Đ.Giá: 30000". Ten below
            ' packs the user name, server date and current print count the same way.
            myCaptainLog.Ma = mvarHangHoa.Ten & "\S.L: " & mvarSoLuong & "\Đ.Giá: " & mvarDonGia
            myCaptainLog.Ten = sUserName & "\" & sServerDate.ToString & "\Lần in: " & mvarSoLanIn
            myCaptainLog.GhiChu = mvarGhiChu
            Update_PrintCaptainOrder = myCaptainLog.Save()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Update Print Captain Order", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
    ''' <summary>
    ''' OrderNo, DiscountCode, DiscountCode2, EditedBy, CreatedBy, OutletCodeGuid, ProCode, ProCode2
    ''' and StaftCode are loaded from columns 24–33 and saved only on the SQL Server path.
    ''' </summary>
    Public Property OrderNo() As String
        Get
            Return mvarOrderNo
        End Get
        Set(ByVal Value As String)
            mvarOrderNo = Value
        End Set
    End Property
    Public Property DiscountCode() As String
        Get
            Return mvarDiscountCode
        End Get
        Set(ByVal Value As String)
            mvarDiscountCode = Value
        End Set
    End Property
    Public Property DiscountCode2() As String
        Get
            Return mvarDiscountCode2
        End Get
        Set(ByVal Value As String)
            mvarDiscountCode2 = Value
        End Set
    End Property
    Public Property EditedBy() As Integer
        Get
            Return mvarEditedBy
        End Get
        Set(ByVal Value As Integer)
            mvarEditedBy = Value
        End Set
    End Property
    Public Property CreatedBy() As Integer
        Get
            Return mvarCreatedBy
        End Get
        Set(ByVal Value As Integer)
            mvarCreatedBy = Value
        End Set
    End Property
    Public Property BanSo() As String
        Get
            Return mvarBanSo
        End Get
        Set(ByVal Value As String)
            mvarBanSo = Value
        End Set
    End Property
    Public Property OutletCodeGuid() As System.Guid
        Get
            Return mvarOutletCodeGuid
        End Get
        Set(ByVal Value As System.Guid)
            mvarOutletCodeGuid = Value
        End Set
    End Property
    Public Property ProCode2() As String
        Get
            Return mvarProCode2
        End Get
        Set(ByVal Value As String)
            mvarProCode2 = Value
        End Set
    End Property
    Public Property ProCode() As String
        Get
            Return mvarProCode
        End Get
        Set(ByVal Value As String)
            mvarProCode = Value
        End Set
    End Property
    ''' <summary>
    ''' A non-blank staff code turns the row magenta in ShowToListView and, in the five-column
    ''' layout, replaces the item code in the first column.
    ''' </summary>
    Public Property StaftCode() As String
        Get
            Return mvarStaftCode
        End Get
        Set(ByVal Value As String)
            mvarStaftCode = Value
        End Set
    End Property
End Class

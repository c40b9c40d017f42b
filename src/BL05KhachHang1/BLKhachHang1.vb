Imports System.Data.SqlClient
''' <summary>
''' A customer or company (table DMUC_CHKhachHang): FentaNor's BLCoQuan record with the customer's
''' flag type, user, level, time, account code, rate codes and sales person. The procedures
''' return the 20 BLCoQuan columns, then FlagType, NguoiDung, CapDo, TGTN, AccCode, RateCode,
''' RateCode2, IsPrintRate, IsRateNet and SalesID.
''' </summary>
Public Class BLKhachHang1
    Inherits BLCoQuan
    ''' <summary>
    ''' Only the ID comes from a row. LoadSubObjects fills the rest once the reader is closed.
    ''' </summary>
    Private mvarFlagType As New BLIndex("DMUC_CHFlagType")
    ''' <summary>
    ''' Same as FlagType: GetObject sets only ID, and LoadSubObjects loads the rest.
    ''' </summary>
    Private mvarNguoiDung As New BSNguoiDung
    Private mvarCapDo As Integer
    ''' <summary>
    ''' The default Date value means no time; Save sends it as NULL.
    ''' </summary>
    Private mvarTGTN As Date
    Private mvarAccCode As String = ""
    Private mvarRateCode As Integer
    Private mvarRateCode2 As Integer
    Private mvarIsPrintRate As Boolean
    Private mvarIsRateNet As Boolean
    Private mvarSalesID As String = ""
    ''' <summary>
    ''' Set by BLColKhachHang1.LoadAll from the collection's own value.
    ''' </summary>
    Private mvarReportFileName As String

    Public Property FlagType() As BLIndex
        Get
            Return mvarFlagType
        End Get
        Set(ByVal Value As BLIndex)
            mvarFlagType = Value
        End Set
    End Property
    Public Property NguoiDung() As BSNguoiDung
        Get
            Return mvarNguoiDung
        End Get
        Set(ByVal Value As BSNguoiDung)
            mvarNguoiDung = Value
        End Set
    End Property
    Public Property CapDo() As Integer
        Get
            Return mvarCapDo
        End Get
        Set(ByVal Value As Integer)
            mvarCapDo = Value
        End Set
    End Property
    Public Property TGTN() As Date
        Get
            Return mvarTGTN
        End Get
        Set(ByVal Value As Date)
            mvarTGTN = Value
        End Set
    End Property
    Public Property AccCode() As String
        Get
            Return mvarAccCode
        End Get
        Set(ByVal Value As String)
            mvarAccCode = Value
        End Set
    End Property
    Public Property RateCode() As Integer
        Get
            Return mvarRateCode
        End Get
        Set(ByVal Value As Integer)
            mvarRateCode = Value
        End Set
    End Property
    Public Property RateCode2() As Integer
        Get
            Return mvarRateCode2
        End Get
        Set(ByVal Value As Integer)
            mvarRateCode2 = Value
        End Set
    End Property
    Public Property IsPrintRate() As Boolean
        Get
            Return mvarIsPrintRate
        End Get
        Set(ByVal Value As Boolean)
            mvarIsPrintRate = Value
        End Set
    End Property
    Public Property IsRateNet() As Boolean
        Get
            Return mvarIsRateNet
        End Get
        Set(ByVal Value As Boolean)
            mvarIsRateNet = Value
        End Set
    End Property
    Public Property SalesID() As String
        Get
            Return mvarSalesID
        End Get
        Set(ByVal Value As String)
            mvarSalesID = Value
        End Set
    End Property
    Public Property ReportFileName() As String
        Get
            Return mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property

    ''' <summary>
    ''' Edits this customer in frmKhachHang1. Nothing is saved; True on OK.
    ''' </summary>
    Public Overloads Function Show(ByRef ColFlagType As BLColIndex, ByRef ColRateCode As Object, Optional ByVal frmCaption As String = "") As Boolean
        Dim frm As New frmKhachHang1
        Try
            If Trim(frmCaption) <> "" Then frm.Text = frmCaption
            ' The form works on this object itself, so values it writes land here directly.
            frm.mObject = Me
            frm.ColFlagType = ColFlagType
            frm.ColRateCode = ColRateCode
            frm.PrepareControls()
            frm.ShowObject()
            ' Assigning to the function name sets the return value; True only for an OK close.
            Show = (frm.ShowDialog() = DialogResult.OK)
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills the fields from one row in the column order above (NULL gives 0, "" or False).
    ''' </summary>
    Friend Sub GetObject(ByVal Row() As Object)
        ' v returns the fallback d when column i is DBNull, else the raw value, which VB converts
        ' on assignment. A NULL CapDo column therefore gives 0.
        Dim v = Function(i As Integer, d As Object) If(IsDBNull(Row(i)), d, Row(i))
        ID = v(0, 0) : GeoCode = v(1, 0) : Ma = v(2, "") : Ten = v(3, "")
        ' Only the address's ID is taken from the row; the address text has its own column.
        DiaChi.ID = v(4, 0) : DiaChiText = v(5, "") : GiamDoc = v(6, "") : DienThoai = v(7, "")
        Fax = v(8, "") : TaiKhoan = v(9, "") : MaSoThue = v(10, "") : KeToanTruong = v(11, "")
        NguoiGiaoDich = v(12, "") : WebSite = v(13, "") : Email = v(14, "") : GhiChu = v(15, "")
        Store1 = v(16, "") : Store2 = v(17, "") : Store3 = v(18, 0) : Store4 = v(19, 0)
        ' Columns 20 to 29 follow the 20 base columns. A procedure that reorders or inserts
        ' columns shifts every mapping from here on.
        mvarFlagType.ID = v(20, 0) : mvarNguoiDung.ID = v(21, 0) : mvarCapDo = v(22, 0)
        ' A NULL TGTN becomes the default Date, which Save turns back into NULL.
        mvarTGTN = v(23, Nothing) : mvarAccCode = v(24, "") : mvarRateCode = v(25, 0)
        mvarRateCode2 = v(26, 0) : mvarIsPrintRate = v(27, False) : mvarIsRateNet = v(28, False)
        mvarSalesID = v(29, "")
    End Sub

    ''' <summary>
    ''' Loads the flag type and the user named by the row; run after the reader is closed.
    ''' </summary>
    Friend Sub LoadSubObjects()
        mvarFlagType.DBWork = DBWork
        ' Sub-objects with ID 0 are not queried and stay empty.
        If mvarFlagType.ID > 0 Then mvarFlagType.Load()
        mvarNguoiDung.DBWork = DBWork
        If mvarNguoiDung.ID > 0 Then mvarNguoiDung.Load()
    End Sub

    ''' <summary>
    ''' Only the first row is read. With no row Load stays False, but LoadSubObjects still runs with
    ''' the IDs already held.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        Dim cmd As New SqlCommand(TableName & "_Load", DBWork)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.AddWithValue("@mvarID", ID)
        Dim dr As SqlDataReader = cmd.ExecuteReader()
        If dr.Read() Then
            Dim Row(dr.FieldCount - 1) As Object
            dr.GetValues(Row)
            GetObject(Row)
            Load = True
        End If
        ' The reader must be closed before LoadSubObjects queries the same connection.
        dr.Close()
        LoadSubObjects()
    End Function

    Public Overrides Function Save() As Boolean
        Dim cmd As New SqlCommand
        ' ID 0 means a new record: _Insert returns the new key through the output @mvarID, and any
        ' other ID updates that row.
        If ID = 0 Then
            cmd.CommandText = TableName & "_Insert"
            cmd.Parameters.AddWithValue("@mvarID", 0)
            cmd.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            cmd.CommandText = TableName & "_Update"
            cmd.Parameters.AddWithValue("@mvarID", ID)
        End If
        cmd.Connection = DBWork
        cmd.CommandType = CommandType.StoredProcedure
        With cmd.Parameters
            .AddWithValue("@mvarGeoCode", GeoCode)
            .AddWithValue("@mvarMa", Ma)
            .AddWithValue("@mvarTen", Ten)
            ' A missing address is stored as 0.
            .AddWithValue("@mvarDiaChi", If(DiaChi Is Nothing, 0, DiaChi.ID))
            .AddWithValue("@mvarDiaChiText", DiaChiText)
            .AddWithValue("@mvarGiamDoc", GiamDoc)
            .AddWithValue("@mvarDienThoai", DienThoai)
            .AddWithValue("@mvarFax", Fax)
            .AddWithValue("@mvarTaiKhoan", TaiKhoan)
            .AddWithValue("@mvarMaSoThue", MaSoThue)
            .AddWithValue("@mvarKeToanTruong", KeToanTruong)
            .AddWithValue("@mvarNguoiGiaoDich", NguoiGiaoDich)
            .AddWithValue("@mvarWebSite", WebSite)
            .AddWithValue("@mvarEmail", Email)
            .AddWithValue("@mvarGhiChu", GhiChu)
            .AddWithValue("@mvarStore1", Store1)
            .AddWithValue("@mvarStore2", Store2)
            .AddWithValue("@mvarStore3", Store3)
            .AddWithValue("@mvarStore4", Store4)
            .AddWithValue("@mvarFlagType", If(mvarFlagType Is Nothing, 0, mvarFlagType.ID))
            .AddWithValue("@mvarNguoiDung", If(mvarNguoiDung Is Nothing, 0, mvarNguoiDung.ID))
            .AddWithValue("@mvarCapDo", mvarCapDo)
            ' SQL Server's datetime cannot hold the default Date (year 1), so an unset TGTN goes
            ' as DBNull.
            .AddWithValue("@mvarTGTN", If(mvarTGTN = Nothing, DBNull.Value, CObj(mvarTGTN)))
            .AddWithValue("@mvarAccCode", mvarAccCode)
            .AddWithValue("@mvarRateCode", mvarRateCode)
            .AddWithValue("@mvarRateCode2", mvarRateCode2)
            .AddWithValue("@mvarIsPrintRate", mvarIsPrintRate)
            .AddWithValue("@mvarIsRateNet", mvarIsRateNet)
            .AddWithValue("@mvarSalesID", mvarSalesID)
        End With
        Try
            cmd.ExecuteNonQuery()
            ' Only an insert reads the key back. If the insert fails, ID stays 0 and the next Save
            ' inserts again.
            If ID = 0 Then ID = CInt(cmd.Parameters("@mvarID").Value)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Sub New()
        MyBase.New("DMUC_CHKhachHang")
    End Sub
    Public Sub New(ByVal Table As String)
        MyBase.New(Table)
    End Sub
End Class

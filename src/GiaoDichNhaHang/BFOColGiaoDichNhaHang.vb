' Holds a set of restaurant bill objects (BFOGiaoDichNhaHang) in a SortedList and offers several
' ways to fill the set from SQL Server stored procedures, search it, save or delete every bill,
' and turn it into cashier report DataSets. Each Load method reads all matching rows into memory
' and closes the reader. It then passes each row to GetObject, which builds a bill, gives it this
' collection's connection settings, loads its lookups and detail collections, and adds it keyed by
' its Count. The report methods total the bills through AnalasysSales and AnalasysRevenue, which
' pass the work on to each bill's own summing routines. The caller must set DBWork to an open
' connection, and set TableName plus any table-name or report-file properties, before calling a
' Load method, because GetObject copies these values onto every bill it builds.
Imports FentaNor.ZENLETECEnumData
Public Class BFOColGiaoDichNhaHang
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements System.Collections.IEnumerable
    ''' <summary>
    ''' Stores the bills. The key comes from whichever Add overload was used: the bill's Count, a
    ''' key the caller gives, or its ID. SortedList orders its entries by comparing keys, so every
    ''' key in one collection must be comparable with the others, for example all Integers. A String
    ''' key added next to Integer keys makes Add throw, and Add turns that into a message box. For
    ''' Each over Me, the positional Item and every Find method visit bills in this key order.
    ''' </summary>
    Private mCol As System.Collections.SortedList
    Private mvarIsSaveInput As Boolean
    Private mvarNguoiDung As BNH_SECURYTY05.BSNguoiDung
    Private mvarReportFileName As String
    Private mvarReportFileNameFull As String
    ''' <summary>
    ''' Starts as True. No code in this class reads it apart from the IsCreateFolio property.
    ''' </summary>
    Private mvarIsCreateFolio As Boolean = True
#Region "Variable for report"
    ''' <summary>
    ''' When one of these table names is set, GetObject gives it to the matching sub-object of each
    ''' bill before that sub-object loads, so the lookup reads from that table. When it is Nothing,
    ''' the sub-object keeps its own TableName. GetObject also passes TableNameNguoiDung to
    ''' GetMaxUserID for the second user.
    ''' </summary>
    Private mvarTableNameNhaHang As String
    Private mvarTableNameNguoiDung As String
    Private mvarTableNameLyDoGiam As String
    Private mvarTableNamePaymentMethod As String
    Private mvarTableNameDonViTienTe As String
    Private mvarTableNameKieuThanhToan As String
#End Region
#Region "Variable for report"
    ''' <summary>
    ''' Reads and writes mvarIsCreateFolio, which is True unless a caller sets it otherwise.
    ''' </summary>
    Property IsCreateFolio() As Boolean
        Get
            Return mvarIsCreateFolio
        End Get
        Set(ByVal value As Boolean)
            mvarIsCreateFolio = value
        End Set
    End Property
    ''' <summary>
    ''' Holds a user for the collection as a whole. It is a separate object from each bill's own
    ''' NguoiDung, which GetObject fills from column 9 of that bill's row.
    ''' </summary>
    Property NguoiDung() As BNH_SECURYTY05.BSNguoiDung
        Get
            Return mvarNguoiDung
        End Get
        Set(ByVal value As BNH_SECURYTY05.BSNguoiDung)
            mvarNguoiDung = value
        End Set
    End Property
    ''' <summary>
    ''' A flag kept for callers. Nothing in this class reads it.
    ''' </summary>
    Property IsSaveInput() As Boolean
        Get
            Return mvarIsSaveInput
        End Get
        Set(ByVal value As Boolean)
            mvarIsSaveInput = value
        End Set
    End Property
    ''' <summary>
    ''' GetObject copies this value, and ReportFileName, to each bill only when it is not Nothing.
    ''' Set both before calling a Load method if the loaded bills need them; bills that are already
    ''' in the collection keep their earlier values.
    ''' </summary>
    Property ReportFileNameFull() As String
        Get
            Return mvarReportFileNameFull
        End Get
        Set(ByVal value As String)
            mvarReportFileNameFull = value
        End Set
    End Property
    Property ReportFileName() As String
        Get
            Return mvarReportFileName
        End Get
        Set(ByVal value As String)
            mvarReportFileName = value
        End Set
    End Property
    ''' <summary>
    ''' Given to each bill's NhaHang sub-object as its TableName just before that sub-object's
    ''' unconditional Load in GetObject.
    ''' </summary>
    Property TableNameNhaHang() As String
        Get
            Return mvarTableNameNhaHang
        End Get
        Set(ByVal value As String)
            mvarTableNameNhaHang = value
        End Set
    End Property
    ''' <summary>
    ''' Given to each bill's NguoiDung sub-object as its TableName. The same value is also passed to
    ''' GetMaxUserID when a bill has a second user.
    ''' </summary>
    Property TableNameNguoiDung() As String
        Get
            Return mvarTableNameNguoiDung
        End Get
        Set(ByVal value As String)
            mvarTableNameNguoiDung = value
        End Set
    End Property
    ''' <summary>
    ''' Given to LyDoGiam as its TableName. That setting only matters when the bill's
    ''' discount-reason ID is above zero, because only then is LyDoGiam loaded.
    ''' </summary>
    Property TableNameLyDoGiam() As String
        Get
            Return mvarTableNameLyDoGiam
        End Get
        Set(ByVal value As String)
            mvarTableNameLyDoGiam = value
        End Set
    End Property
    Property TableNamePaymentMethod() As String
        Get
            Return mvarTableNamePaymentMethod
        End Get
        Set(ByVal value As String)
            mvarTableNamePaymentMethod = value
        End Set
    End Property
    ''' <summary>
    ''' Given to DonViTienTe as its TableName. It takes effect only for bills whose currency ID is
    ''' above zero, since DonViTienTe loads only then.
    ''' </summary>
    Property TableNameDonViTienTe() As String
        Get
            Return mvarTableNameDonViTienTe
        End Get
        Set(ByVal value As String)
            mvarTableNameDonViTienTe = value
        End Set
    End Property
    Property TableNameKieuThanhToan() As String
        Get
            Return mvarTableNameKieuThanhToan
        End Get
        Set(ByVal value As String)
            mvarTableNameKieuThanhToan = value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Adds the bill under the key mObj.Count, the same key that Remove(mObj) uses. If the key is
    ''' already present, SortedList.Add throws. The exception is caught and shown in a message box
    ''' with Title, and the bill is not stored. The caller gets no error back, and a Load loop that
    ''' calls this keeps going and still reports success.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOGiaoDichNhaHang)
        Try
            mCol.Add((mObj.Count), mObj)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Stores the bill under a key the caller gives, unchanged. The key must be comparable with the
    ''' keys already stored, and a duplicate or Nothing key ends in the error message box with the
    ''' bill not added. Remove(Key) with the same key takes the bill out again.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOGiaoDichNhaHang, ByRef Key As Object)
        Try
            mCol.Add(Key, mObj)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Keys the bill by its ID. The Boolean argument only makes the compiler choose this overload;
    ''' its value is never read. If two bills share an ID, the second one is rejected with a message
    ''' box. A bill added this way is only found by Remove(mObj) if its Count happens to equal its
    ''' ID.
    ''' </summary>
    Public Sub Add(ByRef mObj As BFOGiaoDichNhaHang, ByRef KeyID As Boolean)
        Try
            mCol.Add((mObj.ID), mObj)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Builds a new bill from one buffered row, which is the Object array filled by GetValues in a
    ''' Load method. mObj is passed ByRef, so the caller receives the new object, and that happens
    ''' even if a later step fails. The function returns True only after every step up to ColOrder
    ''' has finished. Any exception shows a message and leaves the result at False, and every Load
    ''' method then stops and returns False. The bills added before the failure stay in the
    ''' collection.
    ''' </summary>
    Private Function GetObject(ByRef mObj As BFOGiaoDichNhaHang, ByRef mRow As Object) As Boolean
        Try
            mObj = New BFOGiaoDichNhaHang
            ' Each bill gets this collection's connection, table name, IO method and title. Its
            ' own Save, Delete and sub-object loads therefore run against the same database the
            ' rows came from.
            mObj.DBWork = Me.DBWork
            mObj.TableName = Me.TableName
            mObj.DataIOMethod = Me.DataIOMethod
            mObj.Title = Me.Title
            ' Skipped when Nothing, so a bill created with its own report file name keeps it
            ' unless the collection has one set.
            If Not Me.ReportFileName Is Nothing Then
                mObj.ReportFileName = Me.ReportFileName
            End If
            If Not Me.ReportFileNameFull Is Nothing Then
                mObj.ReportFileNameFull = Me.ReportFileNameFull
            End If
            ' Columns are read by position, so the stored procedure's column order must match
            ' these indexes. Indexes 64 and 66 to 72 are not read. A NULL becomes 0, an empty
            ' string or Guid.Empty, and TGTN2 becomes 1/1/1900.
            mObj.ID = IIf(Not IsDBNull(mRow(0)), mRow(0), 0)
            ' Parent is the integer link that FindAllChildrent compares against. A NULL becomes 0,
            ' so bills with no parent all match FindAllChildrent(0).
            mObj.Parent = IIf(Not IsDBNull(mRow(1)), mRow(1), 0)
            ' IIf always evaluates both branches, so mRow(n) is read whether or not it is NULL.
            ' That is harmless here, but it means every index up to 63 must exist in the row. A
            ' result set with fewer columns throws IndexOutOfRangeException and the whole bill
            ' fails. NgayThang and TGTN also fall back to #1/1/1900# when NULL, so date filtering
            ' in the caller sees 1900 instead of an empty value.
            mObj.NgayThang = IIf(Not IsDBNull(mRow(2)), mRow(2), #1/1/1900#)
            ' Only the sub-object's ID is set here. The rest of its fields are filled by its own
            ' Load call further down, after it has been given the connection. The sub-object must
            ' already exist on a new bill, or this assignment throws NullReferenceException.
            mObj.NhaHang.ID = IIf(Not IsDBNull(mRow(3)), mRow(3), 0)
            mObj.ThanhTien = IIf(Not IsDBNull(mRow(4)), mRow(4), 0)
            mObj.TyLeGiamTru = IIf(Not IsDBNull(mRow(5)), mRow(5), 0)
            mObj.SoTienGiamTru = IIf(Not IsDBNull(mRow(6)), mRow(6), 0)
            mObj.TongSoTien = IIf(Not IsDBNull(mRow(7)), mRow(7), 0)
            mObj.GhiChu = IIf(Not IsDBNull(mRow(8)), mRow(8), "")
            mObj.NguoiDung.ID = IIf(Not IsDBNull(mRow(9)), mRow(9), 0)
            ' CapDo is the value that AnalasysSales and AnalasysRevenue compare with the
            ' IsDraftOnly argument to decide which bills go into the charge and payment totals.
            mObj.CapDo = IIf(Not IsDBNull(mRow(10)), mRow(10), 0)
            mObj.TGTN = IIf(Not IsDBNull(mRow(11)), mRow(11), #1/1/1900#)
            mObj.BanSo = IIf(Not IsDBNull(mRow(12)), mRow(12), "")
            mObj.KhachHang = IIf(Not IsDBNull(mRow(13)), mRow(13), "")
            mObj.LyDoGiam.ID = IIf(Not IsDBNull(mRow(14)), mRow(14), 0)
            mObj.ServicesCharge = IIf(Not IsDBNull(mRow(15)), mRow(15), 0)
            mObj.VATCharge = IIf(Not IsDBNull(mRow(16)), mRow(16), 0)
            mObj.Tips = IIf(Not IsDBNull(mRow(17)), mRow(17), 0)
            mObj.PaymentMethod.ID = IIf(Not IsDBNull(mRow(18)), mRow(18), 0)
            mObj.So = IIf(Not IsDBNull(mRow(19)), mRow(19), "")
            mObj.DonViTienTe.ID = IIf(Not IsDBNull(mRow(20)), mRow(20), 0)
            mObj.CCMadeBy.ID = IIf(Not IsDBNull(mRow(21)), mRow(21), 0)
            mObj.NguoiPhucVu = IIf(Not IsDBNull(mRow(22)), mRow(22), "")
            mObj.SoNguoi = IIf(Not IsDBNull(mRow(23)), mRow(23), 0)
            mObj.SoDauNgay = IIf(Not IsDBNull(mRow(24)), mRow(24), 0)
            mObj.MaSoThueKhach = IIf(Not IsDBNull(mRow(25)), mRow(25), "")
            mObj.DienGiai = IIf(Not IsDBNull(mRow(26)), mRow(26), "")
            mObj.KieuThanhToan.ID = IIf(Not IsDBNull(mRow(27)), mRow(27), 0)
            mObj.SoLanIn = IIf(Not IsDBNull(mRow(28)), mRow(28), 0)
            mObj.TongSoThucThu = IIf(Not IsDBNull(mRow(29)), mRow(29), 0)
            mObj.LoaiTienThanhToan.ID = IIf(Not IsDBNull(mRow(30)), mRow(30), 0)
            mObj.TyGia = IIf(Not IsDBNull(mRow(31)), mRow(31), 0)
            ' StatusRecord, NightAuditorRun and Status are copied as they are read. A NULL becomes
            ' 0.
            mObj.StatusRecord = IIf(Not IsDBNull(mRow(32)), mRow(32), 0)
            mObj.NightAuditorRun = IIf(Not IsDBNull(mRow(33)), mRow(33), 0)
            mObj.SoBan.ID = IIf(Not IsDBNull(mRow(34)), mRow(34), 0)
            mObj.SpecialsTaxRate = IIf(Not IsDBNull(mRow(35)), mRow(35), 0)
            mObj.SpecialsTaxValue = IIf(Not IsDBNull(mRow(36)), mRow(36), 0)
            mObj.OtherRate = IIf(Not IsDBNull(mRow(37)), mRow(37), 0)
            mObj.OtherRateValue = IIf(Not IsDBNull(mRow(38)), mRow(38), 0)
            mObj.NguoiDung2.ID = IIf(Not IsDBNull(mRow(39)), mRow(39), 0)
            mObj.TGTN2 = IIf(Not IsDBNull(mRow(40)), mRow(40), #1/1/1900#)
            mObj.TongSoThucThu_VND = IIf(Not IsDBNull(mRow(41)), mRow(41), 0)
            mObj.MaTK = IIf(Not IsDBNull(mRow(42)), mRow(42), "")
            mObj.Company.ID = IIf(Not IsDBNull(mRow(43)), mRow(43), 0)
            mObj.RecID_PH11 = IIf(Not IsDBNull(mRow(44)), mRow(44), 0)
            mObj.RecID_PH15 = IIf(Not IsDBNull(mRow(45)), mRow(45), 0)
            ' GUID is later the first key used to load the bill's detail lines into ColChiTiet. A
            ' NULL becomes Guid.Empty, and the load is still attempted with that value.
            mObj.GUID = IIf(Not IsDBNull(mRow(46)), mRow(46), System.Guid.Empty)
            mObj.TableGUID = IIf(Not IsDBNull(mRow(47)), mRow(47), System.Guid.Empty)
            mObj.PaymentBy = IIf(Not IsDBNull(mRow(48)), mRow(48), "")
            mObj.PaymentValue = IIf(Not IsDBNull(mRow(49)), mRow(49), 0)
            mObj.PaymentBy2 = IIf(Not IsDBNull(mRow(50)), mRow(50), "")
            mObj.PaymentValue2 = IIf(Not IsDBNull(mRow(51)), mRow(51), 0)
            mObj.PaymentBy3 = IIf(Not IsDBNull(mRow(52)), mRow(52), "")
            mObj.PaymentValue3 = IIf(Not IsDBNull(mRow(53)), mRow(53), 0)
            mObj.MemberGUID = IIf(Not IsDBNull(mRow(54)), mRow(54), System.Guid.Empty)
            mObj.SoLanIn2 = IIf(Not IsDBNull(mRow(55)), mRow(55), 0)
            mObj.ServicesChargeRate = IIf(Not IsDBNull(mRow(56)), mRow(56), 0)
            mObj.VATChargeRate = IIf(Not IsDBNull(mRow(57)), mRow(57), 0)
            mObj.Device = IIf(Not IsDBNull(mRow(58)), mRow(58), System.Guid.Empty)
            mObj.AuthenCode = IIf(Not IsDBNull(mRow(59)), mRow(59), System.Guid.Empty)
            mObj.ParentGuid = IIf(Not IsDBNull(mRow(60)), mRow(60), System.Guid.Empty)
            mObj.Status = IIf(Not IsDBNull(mRow(61)), mRow(61), 0)
            mObj.ProCode = IIf(Not IsDBNull(mRow(62)), mRow(62), "")
            mObj.ProCode2 = IIf(Not IsDBNull(mRow(63)), mRow(63), "")

            ' Columns 65 and 73 are read inside their own guard. A result set that ends at column
            ' 64 therefore leaves DepValue and AutoID at their defaults instead of failing the
            ' whole bill. If column 65 exists but 73 does not, DepValue is set and AutoID is not.
            ' The empty Catch also swallows conversion errors for these two columns.
            Try
                'for nha hang
                mObj.DepValue = IIf(Not IsDBNull(mRow(65)), mRow(65), 0)
                mObj.AutoID = IIf(Not IsDBNull(mRow(73)), mRow(73), 0)
            Catch
            End Try
            Dim tgtn2UerID As Integer = 0

            ' Each sub-object must get DBWork, and usually DataIOMethod, before its Load, because
            ' Load runs its query through them. Company gets only DBWork here. It is loaded only
            ' when its ID is above 0, so a NULL company column (read as 0) costs no query and
            ' leaves just the ID.
            mObj.Company.DBWork = Me.DBWork
            If mObj.Company.ID > 0 Then
                mObj.Company.Load()
            End If
            mObj.SoBan.DBWork = Me.DBWork
            mObj.SoBan.DataIOMethod = Me.DataIOMethod
            ' A table ID of 0, which includes a NULL column, skips the query. SoBan then holds
            ' only its ID.
            If mObj.SoBan.ID > 0 Then

                mObj.SoBan.Load()
            End If
            ' NhaHang is loaded on every call, including when its ID came in as 0 from a NULL
            ' column. The same is true of NguoiDung and LoaiTienThanhToan below.
            mObj.NhaHang.DBWork = Me.DBWork
            mObj.NhaHang.DataIOMethod = Me.DataIOMethod
            If Not Me.TableNameNhaHang Is Nothing Then
                mObj.NhaHang.TableName = Me.TableNameNhaHang
            End If
            mObj.NhaHang.Load()
            mObj.NguoiDung.DBWork = Me.DBWork
            mObj.NguoiDung.DataIOMethod = Me.DataIOMethod
            ' The override is applied only when TableNameNguoiDung is set. Otherwise the user
            ' lookup uses NguoiDung's own table.
            If Not Me.TableNameNguoiDung Is Nothing Then
                mObj.NguoiDung.TableName = Me.TableNameNguoiDung
            End If
            mObj.NguoiDung.Load()
            mObj.NguoiDung2.DBWork = Me.DBWork
            mObj.NguoiDung2.DataIOMethod = Me.DataIOMethod
            ' Only bills with a second user ID above 0 pay for two extra queries here: loading
            ' NguoiDung2, and GetMaxUserID with TableNameNguoiDung and the TGTN2 read from column
            ' 40.
            If mObj.NguoiDung2.ID > 0 Then
                mObj.NguoiDung2.Load()
                tgtn2UerID = mObj.NguoiDung2.GetMaxUserID(TableNameNguoiDung, mObj.TGTN2)
            End If
            mObj.LyDoGiam.DBWork = Me.DBWork
            mObj.LyDoGiam.DataIOMethod = Me.DataIOMethod
            If Not Me.TableNameLyDoGiam Is Nothing Then
                mObj.LyDoGiam.TableName = Me.TableNameLyDoGiam
            End If
            ' A discount reason is loaded only when its ID is above 0, after the optional
            ' table-name override has been applied.
            If mObj.LyDoGiam.ID > 0 Then
                mObj.LyDoGiam.Load()
            End If
            mObj.PaymentMethod.DBWork = Me.DBWork
            mObj.PaymentMethod.DataIOMethod = Me.DataIOMethod
            ' PaymentMethod has no table-name override in this method. It always loads from its
            ' own table when its ID is above 0.
            If mObj.PaymentMethod.ID > 0 Then mObj.PaymentMethod.Load()
            mObj.CCMadeBy.DBWork = Me.DBWork
            mObj.CCMadeBy.DataIOMethod = Me.DataIOMethod
            ' The card-issuer sub-object follows the same pattern: it gets the connection settings
            ' and loads only for a positive ID.
            If mObj.CCMadeBy.ID > 0 Then
                mObj.CCMadeBy.Load()
            End If

            mObj.DonViTienTe.DBWork = Me.DBWork
            mObj.DonViTienTe.DataIOMethod = Me.DataIOMethod
            If Not Me.TableNameDonViTienTe Is Nothing Then
                mObj.DonViTienTe.TableName = Me.TableNameDonViTienTe
            End If
            ' The currency is loaded only for a positive ID, after the optional
            ' TableNameDonViTienTe override.
            If mObj.DonViTienTe.ID > 0 Then
                mObj.DonViTienTe.Load()
            End If
            mObj.LoaiTienThanhToan.DBWork = Me.DBWork
            mObj.LoaiTienThanhToan.DataIOMethod = Me.DataIOMethod
            ' This load has no ID check and no table-name override, so it runs for every bill.
            mObj.LoaiTienThanhToan.Load()
            'Load column chi tiet
            mObj.ColChiTiet.DBWork = Me.DBWork
            mObj.ColChiTiet.DataIOMethod = Me.DataIOMethod
            ' Detail lines are looked up first by the bill's GUID. Only if that finds nothing
            ' (Count <= 0) is the lookup retried with the integer ID, so bills linked to their
            ' details either way get them. For example, a bill with ID 57 whose lines were stored
            ' against 57 instead of its GUID gets 0 lines from the first call and its lines from
            ' the second. Because the retry runs only when the first call left the collection
            ' empty, lines are never loaded twice.
            mObj.ColChiTiet.LoadByParent(mObj.GUID)
            If mObj.ColChiTiet.Count <= 0 Then
                mObj.ColChiTiet.LoadByParent(mObj.ID)
            End If
            mObj.ColOrder.DBWork = Me.DBWork
            mObj.ColOrder.DataIOMethod = Me.DataIOMethod
            ' Order lines are looked up only by the integer ID. There is no GUID attempt here.
            mObj.ColOrder.LoadByParent(mObj.ID)
            ' Reached only after every load above has finished without an exception. It is the
            ' sole path that makes the Load methods keep going.
            GetObject = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
   
    ''' <summary>
    ''' Runs the procedure whose name is TableName plus "_Load_All". With the default constructor
    ''' that is DATA_FOGiaoDichNhaHang_Load_All; after New("X") it is X_Load_All. New bills are
    ''' added to whatever the collection already holds, because nothing is cleared first. Returns
    ''' True when every row became a bill, and False when a row fails or the query throws.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim sSQL As String
            Dim myCommand As New SqlClient.SqlCommand
            sSQL = Me.TableName & "_Load_All"
            myCommand.CommandText = sSQL
            myCommand.Connection = Me.DBWork
            myCommand.CommandType = CommandType.StoredProcedure
            ' DBWork must already be open. This method never opens or closes the connection
            ' itself.
            myReader = myCommand.ExecuteReader
            ' All rows are buffered before any bill is built. GetObject runs more commands on the
            ' same DBWork connection through sub-object Loads and LoadByParent, and a
            ' SqlConnection cannot run another command while a reader is still open on it unless
            ' MARS is enabled.
            Dim mArr As ArrayList = New ArrayList()

            While myReader.Read()
                ' A new array is allocated for every row. If one array were reused, each GetValues
                ' call would overwrite it, and every entry in mArr would end up pointing at the
                ' last row's values.
                Dim row(myReader.FieldCount - 1) As Object
                myReader.GetValues(row)
                mArr.Add(row)
                row = Nothing
            End While
            ' The reader must be closed before the GetObject loop so that the sub-object queries
            ' can use the connection.
            myReader.Close()
            Dim mRow As Object
            Dim mObj As BFOGiaoDichNhaHang
            For Each mRow In mArr
                ' Stops at the first bill that fails and returns False. The bills converted before
                ' it stay in the collection.
                If Not GetObject(mObj, mRow) Then Return False
                ' Keys by the bill's Count. A bill whose key is already present is rejected with a
                ' message box, but the loop goes on and the method can still return True.
                Call Add(mObj)
                mObj = Nothing
            Next
            LoadAll = True
        Catch ex As Exception
            ' Closes the reader if the failure happened while it was open, so that the connection
            ' can take further commands.
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns a new collection holding the bills whose Parent equals ParentID. It is built with
    ''' the default constructor, so it has the default TableName and none of this collection's
    ''' DBWork or settings. The bills in it are the same objects as the ones in this collection, and
    ''' they are keyed by Count again. No match gives an empty collection; an exception gives
    ''' Nothing after a message box that shows the full exception text.
    ''' </summary>
    Public Function FindAllChildrent(ByRef ParentID As Integer) As BFOColGiaoDichNhaHang
        Try
            FindAllChildrent = New BFOColGiaoDichNhaHang
            Dim obj As BFOGiaoDichNhaHang
            Dim myOB As Object
            For Each myOB In mCol.Values
                obj = CType(myOB, BFOGiaoDichNhaHang)
                If obj.Parent = ParentID Then
                    FindAllChildrent.Add(obj)
                End If
            Next
            Return FindAllChildrent
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Scans the values in key order and returns the first bill with a matching ID, or Nothing.
    ''' Each lookup walks the list, so it costs time proportional to Count.
    ''' </summary>
    Public Function FindByID(ByRef nID As Integer) As BFOGiaoDichNhaHang
        Try
            Dim obj As BFOGiaoDichNhaHang
            Dim myOB As Object
            For Each myOB In mCol.Values
                obj = CType(myOB, BFOGiaoDichNhaHang)
                If obj.ID = nID Then
                    Return obj
                End If
            Next
            Return Nothing
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Compares the bill number after ToUpper and Trim on both sides, so " ab12 " matches "AB12". A
    ''' Nothing argument throws inside the loop, which shows a message box and returns Nothing.
    ''' Loaded bills never hold Nothing here, because GetObject turns NULL into "".
    ''' </summary>
    Public Function FindBySo(ByRef So As String) As BFOGiaoDichNhaHang
        Try
            Dim obj As BFOGiaoDichNhaHang
            Dim myOB As Object
            For Each myOB In mCol.Values
                obj = CType(myOB, BFOGiaoDichNhaHang)
                If obj.So.ToUpper.Trim = So.ToUpper.Trim Then
                    Return obj
                End If
            Next
            Return Nothing
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Uses the same case- and space-insensitive match as FindBySo, but on the table number. When
    ''' nothing matches, the loop ends and the function returns its default, Nothing.
    ''' </summary>
    Public Function FindByBanSo(ByRef So As String) As BFOGiaoDichNhaHang
        Try
            Dim obj As BFOGiaoDichNhaHang
            Dim myOB As Object
            For Each myOB In mCol.Values
                obj = CType(myOB, BFOGiaoDichNhaHang)
                If obj.BanSo.ToUpper.Trim = So.ToUpper.Trim Then
                    Return obj
                End If
            Next
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Matches the table number as FindByBanSo does, and returns only a bill not yet paid (IsPaid
    ''' is False).
    ''' </summary>
    Public Function FindByBanSoChuaTT(ByRef So As String) As BFOGiaoDichNhaHang
        Try
            Dim obj As BFOGiaoDichNhaHang
            Dim myOB As Object
            For Each myOB In mCol.Values
                obj = CType(myOB, BFOGiaoDichNhaHang)
                ' Returns the first unpaid bill for the table in key order. Paid bills for the
                ' same table that come earlier are passed over. Because the test uses And, not
                ' AndAlso, IsPaid is read on every bill even when the table number already
                ' differs.
                If obj.BanSo.ToUpper.Trim = So.ToUpper.Trim And Not obj.IsPaid Then
                    Return obj
                End If
            Next
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function LoadByParent(ByRef Parent As Integer) As Boolean
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim sSQL As String
            Dim myCommand As New SqlClient.SqlCommand
            sSQL = Me.TableName & "_Load_ByParent"
            myCommand.CommandText = sSQL
            myCommand.Connection = Me.DBWork
            myCommand.Parameters.AddWithValue("@mvarParent", Parent)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            Dim mArr As ArrayList = New ArrayList()

            While myReader.Read()
                Dim row(myReader.FieldCount - 1) As Object
                myReader.GetValues(row)
                mArr.Add(row)
                row = Nothing
            End While
            myReader.Close()
            Dim mRow As Object
            Dim mObj As BFOGiaoDichNhaHang
            For Each mRow In mArr
                If Not GetObject(mObj, mRow) Then Return False
                Call Add(mObj)
                mObj = Nothing
            Next
            LoadByParent = True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Sends So unchanged, without the trimming or case folding that FindBySo applies in memory.
    ''' The procedure name is built from TableName.
    ''' </summary>
    Public Function LoadBySo(ByRef So As String) As Boolean
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim sSQL As String
            Dim myCommand As New SqlClient.SqlCommand
            sSQL = Me.TableName & "_Load_BySo"
            myCommand.CommandText = sSQL
            myCommand.Connection = Me.DBWork
            myCommand.Parameters.AddWithValue("@mvarSo", So)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            Dim mArr As ArrayList = New ArrayList()

            While myReader.Read()
                Dim row(myReader.FieldCount - 1) As Object
                myReader.GetValues(row)
                mArr.Add(row)
                row = Nothing
            End While
            myReader.Close()
            Dim mRow As Object
            Dim mObj As BFOGiaoDichNhaHang
            For Each mRow In mArr
                If Not GetObject(mObj, mRow) Then Return False
                Call Add(mObj)
                mObj = Nothing
            Next
            LoadBySo = True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Unlike the TableName-based loaders, this procedure name is fixed. A collection created with
    ''' New(Table) still queries DATA_FOGiaoDichNhaHang_Load_BySoNgayThang.
    ''' </summary>
    Public Function LoadBySoNgayThang(ByRef So As String, ByRef NgayDau As Date, ByRef NgayCuoi As Date) As Boolean
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim sSQL As String
            Dim myCommand As New SqlClient.SqlCommand
            sSQL = "DATA_FOGiaoDichNhaHang_Load_BySoNgayThang"
            myCommand.CommandText = sSQL
            myCommand.Connection = Me.DBWork
            ' The bill number and both date bounds are sent as they are. Any use of the time part
            ' of NgayDau and NgayCuoi is up to the procedure.
            myCommand.Parameters.AddWithValue("@mvarSo", So)
            myCommand.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            myCommand.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            Dim mArr As ArrayList = New ArrayList()

            While myReader.Read()
                Dim row(myReader.FieldCount - 1) As Object
                myReader.GetValues(row)
                mArr.Add(row)
                row = Nothing
            End While
            myReader.Close()
            Dim mRow As Object
            Dim mObj As BFOGiaoDichNhaHang
            For Each mRow In mArr
                If Not GetObject(mObj, mRow) Then Return False
                Call Add(mObj)
                mObj = Nothing
            Next
            LoadBySoNgayThang = True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Uses a fixed procedure name that ignores TableName, and filters by table number within the
    ''' two dates.
    ''' </summary>
    Public Function LoadByBanSoNgayThang(ByRef BanSo As String, ByRef NgayDau As Date, ByRef NgayCuoi As Date) As Boolean
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim sSQL As String
            Dim myCommand As New SqlClient.SqlCommand
            sSQL = "DATA_FOGiaoDichNhaHang_Load_ByBanSoNgayThang"
            myCommand.CommandText = sSQL
            myCommand.Connection = Me.DBWork
            myCommand.Parameters.AddWithValue("@mvarBanSo", BanSo)
            myCommand.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            myCommand.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            Dim mArr As ArrayList = New ArrayList()

            While myReader.Read()
                Dim row(myReader.FieldCount - 1) As Object
                myReader.GetValues(row)
                mArr.Add(row)
                row = Nothing
            End While
            myReader.Close()
            Dim mRow As Object
            Dim mObj As BFOGiaoDichNhaHang
            For Each mRow In mArr
                If Not GetObject(mObj, mRow) Then Return False
                Call Add(mObj)
                mObj = Nothing
            Next
            LoadByBanSoNgayThang = True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function LoadByAmount(ByRef SoTien As Double, ByRef NgayDau As Date, ByRef NgayCuoi As Date) As Boolean
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim sSQL As String
            Dim myCommand As New SqlClient.SqlCommand
            sSQL = "DATA_FOGiaoDichNhaHang_Load_ByAmount"
            myCommand.CommandText = sSQL
            myCommand.Connection = Me.DBWork
            myCommand.Parameters.AddWithValue("@mvarAmount", SoTien)
            myCommand.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            myCommand.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            Dim mArr As ArrayList = New ArrayList()

            While myReader.Read()
                Dim row(myReader.FieldCount - 1) As Object
                myReader.GetValues(row)
                mArr.Add(row)
                row = Nothing
            End While
            myReader.Close()
            Dim mRow As Object
            Dim mObj As BFOGiaoDichNhaHang
            For Each mRow In mArr
                If Not GetObject(mObj, mRow) Then Return False
                Call Add(mObj)
                mObj = Nothing
            Next
            LoadByAmount = True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Uses a fixed procedure name. Both optional IDs default to 0 and are sent as they are. The
    ''' parameters are named, so their order in the Parameters collection does not matter to the
    ''' procedure.
    ''' </summary>
    Public Function LoadByNgayThangNhaHangPayment(ByRef NgayDau As Date, ByRef NgayCuoi As Date, Optional ByVal nIDNhaHang As Integer = 0, Optional ByVal nIDPayment As Integer = 0) As Boolean
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim sSQL As String
            Dim myCommand As New SqlClient.SqlCommand
            sSQL = "DATA_FOGiaoDichNhaHang_Load_ByNgayThangNhaHangPaymentMethod"
            myCommand.CommandText = sSQL
            myCommand.Connection = Me.DBWork
            myCommand.Parameters.AddWithValue("@mvarPaymentMethod", nIDPayment)
            myCommand.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            myCommand.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            myCommand.Parameters.AddWithValue("@mvarNhaHang", nIDNhaHang)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            Dim mArr As ArrayList = New ArrayList()

            While myReader.Read()
                Dim row(myReader.FieldCount - 1) As Object
                myReader.GetValues(row)
                mArr.Add(row)
                row = Nothing
            End While
            myReader.Close()
            Dim mRow As Object
            Dim mObj As BFOGiaoDichNhaHang
            For Each mRow In mArr
                If Not GetObject(mObj, mRow) Then Return False
                Call Add(mObj)
                mObj = Nothing
            Next
            LoadByNgayThangNhaHangPayment = True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function LoadByPaymentNgayThang(ByVal Payment As Double, ByRef NgayDau As Date, ByRef NgayCuoi As Date) As Boolean
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim sSQL As String
            Dim myCommand As New SqlClient.SqlCommand
            sSQL = "DATA_FOGiaoDichNhaHang_Load_ByPaymentMethodNgayThang"
            myCommand.CommandText = sSQL
            myCommand.Connection = Me.DBWork
            myCommand.Parameters.AddWithValue("@mvarPaymentMethod", Payment)
            myCommand.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            myCommand.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            Dim mArr As ArrayList = New ArrayList()

            While myReader.Read()
                Dim row(myReader.FieldCount - 1) As Object
                myReader.GetValues(row)
                mArr.Add(row)
                row = Nothing
            End While
            myReader.Close()
            Dim mRow As Object
            Dim mObj As BFOGiaoDichNhaHang
            For Each mRow In mArr
                If Not GetObject(mObj, mRow) Then Return False
                Call Add(mObj)
                mObj = Nothing
            Next
            LoadByPaymentNgayThang = True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function LoadByPaymentNgayThang(ByVal Payment As Double, ByRef NgayDau As Date, ByRef NgayCuoi As Date, ByVal nIDUser As Integer, ByVal nIDNhaHang As Integer) As Boolean
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim sSQL As String
            Dim myCommand As New SqlClient.SqlCommand
            sSQL = "DATA_FOGiaoDichNhaHang_Load_ByPaymentMethodNgayThangNhaHang"
            myCommand.CommandText = sSQL
            myCommand.Connection = Me.DBWork
            myCommand.Parameters.AddWithValue("@mvarPaymentMethod", Payment)
            myCommand.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            myCommand.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            myCommand.Parameters.AddWithValue("@mvarNguoiDung", nIDUser)
            myCommand.Parameters.AddWithValue("@mvarNhaHang", nIDNhaHang)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            Dim mArr As ArrayList = New ArrayList()

            While myReader.Read()
                Dim row(myReader.FieldCount - 1) As Object
                myReader.GetValues(row)
                mArr.Add(row)
                row = Nothing
            End While
            myReader.Close()
            Dim mRow As Object
            Dim mObj As BFOGiaoDichNhaHang
            For Each mRow In mArr
                If Not GetObject(mObj, mRow) Then Return False
                Call Add(mObj)
                mObj = Nothing
            Next
            LoadByPaymentNgayThang = True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' The procedure name is TableName plus "_Load_LikeSo". So is sent without any wildcard added
    ''' here.
    ''' </summary>
    Public Function LoadLikeSo(ByRef So As String) As Boolean
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim sSQL As String
            Dim myCommand As New SqlClient.SqlCommand
            sSQL = Me.TableName & "_Load_LikeSo"
            myCommand.CommandText = sSQL
            myCommand.Connection = Me.DBWork
            myCommand.Parameters.AddWithValue("@mvarSo", So)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            Dim mArr As ArrayList = New ArrayList()

            While myReader.Read()
                Dim row(myReader.FieldCount - 1) As Object
                myReader.GetValues(row)
                mArr.Add(row)
                row = Nothing
            End While
            myReader.Close()
            Dim mRow As Object
            Dim mObj As BFOGiaoDichNhaHang
            For Each mRow In mArr
                If Not GetObject(mObj, mRow) Then Return False
                Call Add(mObj)
                mObj = Nothing
            Next
            LoadLikeSo = True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' The procedure name is TableName plus "_Load_ByNgayThangGuestLedger", with the two date
    ''' bounds.
    ''' </summary>
    Public Function LoadByNgayThangGuestLedger(ByRef NgayDau As Date, ByRef NgayCuoi As Date) As Boolean
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim sSQL As String
            Dim myCommand As New SqlClient.SqlCommand
            sSQL = Me.TableName & "_Load_ByNgayThangGuestLedger"
            myCommand.CommandText = sSQL
            myCommand.Connection = Me.DBWork
            myCommand.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            myCommand.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            Dim mArr As ArrayList = New ArrayList()

            While myReader.Read()
                Dim row(myReader.FieldCount - 1) As Object
                myReader.GetValues(row)
                mArr.Add(row)
                row = Nothing
            End While
            myReader.Close()
            Dim mRow As Object
            Dim mObj As BFOGiaoDichNhaHang
            For Each mRow In mArr
                If Not GetObject(mObj, mRow) Then Return False
                Call Add(mObj)
                mObj = Nothing
            Next
            LoadByNgayThangGuestLedger = True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Combines the parent filter of LoadByParent with the two date bounds. The procedure name is
    ''' built from TableName.
    ''' </summary>
    Public Function LoadByParentAndDate(ByRef Parent As Integer, ByRef NgayDau As Date, ByRef NgayCuoi As Date) As Boolean
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim sSQL As String
            Dim myCommand As New SqlClient.SqlCommand
            sSQL = Me.TableName & "_Load_ByParentAndDate"
            myCommand.CommandText = sSQL
            myCommand.Connection = Me.DBWork
            myCommand.Parameters.AddWithValue("@mvarParent", Parent)
            myCommand.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            myCommand.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            Dim mArr As ArrayList = New ArrayList()

            While myReader.Read()
                Dim row(myReader.FieldCount - 1) As Object
                myReader.GetValues(row)
                mArr.Add(row)
                row = Nothing
            End While
            myReader.Close()
            Dim mRow As Object
            Dim mObj As BFOGiaoDichNhaHang
            For Each mRow In mArr
                If Not GetObject(mObj, mRow) Then Return False
                Call Add(mObj)
                mObj = Nothing
            Next
            LoadByParentAndDate = True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' The procedure name is built from TableName. The three-argument overload below uses a fixed
    ''' name instead.
    ''' </summary>
    Public Function LoadByNgayThang(ByRef NgayDau As Date, ByRef NgayCuoi As Date) As Boolean
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim sSQL As String
            Dim myCommand As New SqlClient.SqlCommand
            sSQL = Me.TableName & "_Load_ByNgayThang"
            myCommand.CommandText = sSQL
            myCommand.Connection = Me.DBWork
            myCommand.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            myCommand.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            Dim mArr As ArrayList = New ArrayList()

            While myReader.Read()
                Dim row(myReader.FieldCount - 1) As Object
                myReader.GetValues(row)
                mArr.Add(row)
                row = Nothing
            End While
            myReader.Close()
            Dim mRow As Object
            Dim mObj As BFOGiaoDichNhaHang
            For Each mRow In mArr
                If Not GetObject(mObj, mRow) Then Return False
                Call Add(mObj)
                mObj = Nothing
            Next
            LoadByNgayThang = True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function LoadByNgayThang(ByRef NgayDau As Date, ByRef NgayCuoi As Date, ByVal nIDNhaHang As Integer) As Boolean
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim sSQL As String
            Dim myCommand As New SqlClient.SqlCommand
            sSQL = "DATA_FOGiaoDichNhaHang_LoadByNgayThang_NhaHang"
            myCommand.CommandText = sSQL
            myCommand.Connection = Me.DBWork
            myCommand.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            myCommand.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            myCommand.Parameters.AddWithValue("@mvarIDNhaHang", nIDNhaHang)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            Dim mArr As ArrayList = New ArrayList()

            While myReader.Read()
                Dim row(myReader.FieldCount - 1) As Object
                myReader.GetValues(row)
                mArr.Add(row)
                row = Nothing
            End While
            myReader.Close()
            Dim mRow As Object
            Dim mObj As BFOGiaoDichNhaHang
            For Each mRow In mArr
                If Not GetObject(mObj, mRow) Then Return False
                Call Add(mObj)
                mObj = Nothing
            Next
            LoadByNgayThang = True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function LoadByNgayThangCapDo(ByRef NgayDau As Date, ByRef NgayCuoi As Date, ByRef CapDo As BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH) As Boolean
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim sSQL As String
            Dim myCommand As New SqlClient.SqlCommand
            sSQL = Me.TableName & "_Load_ByNgayThangCapDo"
            myCommand.CommandText = sSQL
            myCommand.Connection = Me.DBWork
            myCommand.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            myCommand.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            myCommand.Parameters.AddWithValue("@mvarCapDo", CapDo)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            Dim mArr As ArrayList = New ArrayList()

            While myReader.Read()
                Dim row(myReader.FieldCount - 1) As Object
                myReader.GetValues(row)
                mArr.Add(row)
                row = Nothing
            End While
            myReader.Close()
            Dim mRow As Object
            Dim mObj As BFOGiaoDichNhaHang
            For Each mRow In mArr
                If Not GetObject(mObj, mRow) Then Return False
                Call Add(mObj)
                mObj = Nothing
            Next
            LoadByNgayThangCapDo = True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Adds a restaurant filter to LoadByNgayThangCapDo. The procedure name is built from
    ''' TableName.
    ''' </summary>
    Public Function LoadByNgayThangCapDoNhaHang(ByVal IDNhaHang As Integer, ByRef NgayDau As Date, ByRef NgayCuoi As Date, ByRef CapDo As BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH) As Boolean
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim sSQL As String
            Dim myCommand As New SqlClient.SqlCommand
            sSQL = Me.TableName & "_Load_ByNgayThangCapDoNhaHang"
            myCommand.CommandText = sSQL
            myCommand.Connection = Me.DBWork
            myCommand.Parameters.AddWithValue("@mvarNhaHang", IDNhaHang)
            myCommand.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            myCommand.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            myCommand.Parameters.AddWithValue("@mvarCapDo", CapDo)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            Dim mArr As ArrayList = New ArrayList()

            While myReader.Read()
                Dim row(myReader.FieldCount - 1) As Object
                myReader.GetValues(row)
                mArr.Add(row)
                row = Nothing
            End While
            myReader.Close()
            Dim mRow As Object
            Dim mObj As BFOGiaoDichNhaHang
            For Each mRow In mArr
                If Not GetObject(mObj, mRow) Then Return False
                Call Add(mObj)
                mObj = Nothing
            Next
            LoadByNgayThangCapDoNhaHang = True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Adds a user filter to LoadByNgayThangCapDoNhaHang. The procedure name is built from
    ''' TableName.
    ''' </summary>
    Public Function LoadByNgayThangCapDoNhaHangNguoiDung(ByVal IDNhaHang As Integer, ByRef NgayDau As Date, ByRef NgayCuoi As Date, ByRef CapDo As BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH, ByVal IDNguoiDung As Integer) As Boolean
        Dim myReader As SqlClient.SqlDataReader = Nothing
        Try
            Dim sSQL As String
            Dim myCommand As New SqlClient.SqlCommand
            sSQL = Me.TableName & "_Load_ByNgayThangCapDoNhaHangNguoiDung"
            myCommand.CommandText = sSQL
            myCommand.Connection = Me.DBWork
            myCommand.Parameters.AddWithValue("@mvarNhaHang", IDNhaHang)
            myCommand.Parameters.AddWithValue("@mvarNgayDau", NgayDau)
            myCommand.Parameters.AddWithValue("@mvarNgayCuoi", NgayCuoi)
            myCommand.Parameters.AddWithValue("@mvarCapDo", CapDo)
            myCommand.Parameters.AddWithValue("@mvarNguoiDung", IDNguoiDung)
            myCommand.CommandType = CommandType.StoredProcedure
            myReader = myCommand.ExecuteReader
            Dim mArr As ArrayList = New ArrayList()

            While myReader.Read()
                Dim row(myReader.FieldCount - 1) As Object
                myReader.GetValues(row)
                mArr.Add(row)
                row = Nothing
            End While
            myReader.Close()
            Dim mRow As Object
            Dim mObj As BFOGiaoDichNhaHang
            For Each mRow In mArr
                If Not GetObject(mObj, mRow) Then Return False
                Call Add(mObj)
                mObj = Nothing
            Next
            LoadByNgayThangCapDoNhaHangNguoiDung = True
        Catch ex As Exception
            If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Deletes each bill from its store, then empties the collection. Returns True on success. If
    ''' any bill throws, a message box is shown, the function returns False, and the collection is
    ''' not cleared, but the bills deleted before the failure stay deleted.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Try
            Dim mObj As BFOGiaoDichNhaHang
            'Neu ma day ve se la cau lenh xoa dữ liệu
            Dim myEnum As System.Collections.IDictionaryEnumerator = mCol.GetEnumerator
            While myEnum.MoveNext
                mObj = CType(myEnum.Value, BFOGiaoDichNhaHang)
                ' The call is chosen by each bill's own DataIOMethod. A bill with any other value
                ' is neither deleted nor reported.
                If mObj.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    'Using Delete(true) for reference retrieve only
                    mObj.Delete(True)
                ElseIf mObj.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Delete()
                End If
            End While
            ' Clears the collection after the loop, including bills that were skipped because
            ' their IO method matched neither case.
            Call RemoveAll()

            Return True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Saves each bill, choosing Save(True) or Save() by its DataIOMethod in the same way Delete
    ''' does. The collection is then emptied, so a caller that needs the bills afterwards has to
    ''' reload them. On an exception the collection is kept, a message box is shown, and the
    ''' function returns False.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Try
            Dim mObj As BFOGiaoDichNhaHang
            Dim myEnum As System.Collections.IDictionaryEnumerator = mCol.GetEnumerator
            While myEnum.MoveNext
                mObj = CType(myEnum.Value, BFOGiaoDichNhaHang)
                If mObj.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOAccessQuery Then
                    'Using Save(true) for reference retrieve only
                    mObj.Save(True)
                ElseIf mObj.DataIOMethod = ZENLETECDatabeseIOMethod.dbIOSQLServer Then
                    mObj.Save()
                End If
            End While
            Call RemoveAll()
            Return True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Looks up a bill by key. A missing key gives Nothing, because the non-generic SortedList
    ''' indexer returns Nothing for it. A key that cannot be compared with the stored keys throws,
    ''' which shows a bare message box and returns Nothing. An Integer literal such as Item(5) binds
    ''' to the positional overload below; to look up Integer key 5, pass it as an Object.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BFOGiaoDichNhaHang
        Get
            Try
                Item = CType(mCol.Item(vntIndexKey), BFOGiaoDichNhaHang)
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try

        End Get
    End Property
    ''' <summary>
    ''' Walks the bills in key order and returns the one at zero-based position nPos. For example,
    ''' with keys 3, 7 and 9, Item(1) returns the bill keyed 7. A negative or too-large position
    ''' returns Nothing. Each call walks from the start, so its cost grows with Count.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nPos As Integer) As BFOGiaoDichNhaHang
        Get
            Try
                Dim cpos As Integer
                Dim myEnom As System.Collections.IEnumerator = Me.GetEnumerator
                While myEnom.MoveNext
                    Dim mObj As BFOGiaoDichNhaHang = myEnom.Current
                    If cpos = nPos Then
                        Return mObj
                    End If
                    cpos = cpos + 1
                End While

            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try

        End Get
    End Property

    ''' <summary>
    ''' The number of bills currently stored. Save() and Delete() reset it to 0.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count
        End Get
    End Property
    ''' <summary>
    ''' Enumerates the bill values in key order. Every For Each over Me in this class goes through
    ''' here.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.Values.GetEnumerator
    End Function
    ''' <summary>
    ''' Removes by the key mObj.Count, which matches bills added with Add(mObj). SortedList.Remove
    ''' does nothing for a key that is not present, so a bill stored under another key stays without
    ''' any error.
    ''' </summary>
    Public Sub Remove(ByRef mObj As BFOGiaoDichNhaHang)
        mCol.Remove(mObj.Count)
    End Sub
    ''' <summary>
    ''' Removes the entry with this key. A missing key is ignored; a key that cannot be compared
    ''' throws and shows a message box.
    ''' </summary>
    Public Sub Remove(ByRef Key As Object)
        Try
            mCol.Remove(Key)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Starts with an empty SortedList. The default TableName is the prefix that the
    ''' TableName-based Load procedures use.
    ''' </summary>
    Public Sub New()
        mCol = New System.Collections.SortedList
        Me.TableName = "DATA_FOGiaoDichNhaHang"
    End Sub
    ''' <summary>
    ''' The Table argument replaces the default TableName. Every TableName-based procedure name, and
    ''' the TableName given to each loaded bill, then uses that prefix. The loaders with fixed
    ''' procedure names are not affected.
    ''' </summary>
    Sub New(ByVal Table As String)
        mCol = New System.Collections.SortedList
        Me.TableName = "DATA_FOGiaoDichNhaHang"
        Me.TableName = Table
    End Sub
    ''' <summary>
    ''' Fills the combo box with the bill objects themselves, in key order, so SelectedItem gives
    ''' back a bill. Existing items are cleared first. On an exception it returns Nothing, which
    ''' converts to False.
    ''' </summary>
    Public Function ShowToComboBox(ByRef cbShow As System.Windows.Forms.ComboBox) As Boolean
        Try
            cbShow.Items.Clear()
            Dim obj As BFOGiaoDichNhaHang
            For Each obj In mCol.Values
                cbShow.Items.Add(obj)
                obj = Nothing
            Next
            Return True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Only empties the in-memory list. Nothing is changed in the database.
    ''' </summary>
    Public Sub RemoveAll()
        mCol.Clear()
    End Sub
    ''' <summary>
    ''' Passes the caller's flag on to every bill. Unlike Save(), this overload leaves the
    ''' collection filled afterwards.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Try
            Dim myObj As BFOGiaoDichNhaHang
            For Each myObj In Me
                myObj.Save(IsAccess)
            Next
            Return True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Deletes each bill with the caller's flag, then removes it from the collection.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Try
            Dim myObj As BFOGiaoDichNhaHang
            ' Iterates over a copy of the values, because Remove changes mCol during the loop, and
            ' changing a SortedList while enumerating its own Values throws
            ' InvalidOperationException.
            For Each myObj In New ArrayList(mCol.Values)
                myObj.Delete(IsAccess)
                ' Removes by the bill's Count key, so only bills that were added through Add(mObj)
                ' actually leave the collection here.
                Me.Remove(myObj)
            Next
            Return True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Adds up TongSoTien over all bills. Two bills of 120.5 and 79.5 give 200, and an empty
    ''' collection gives 0. If a bill throws partway through, the function returns the sum reached
    ''' so far, because the total accumulates in the function's own return variable.
    ''' </summary>
    Function TinhTongSoTien() As Double
        'Ham tinh tong tien
        Try
            Dim myObj As BFOGiaoDichNhaHang
            For Each myObj In Me
                TinhTongSoTien = TinhTongSoTien + myObj.TongSoTien
            Next
           
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Builds a room collection from each bill's GetParent result, in key order, and copies DBWork,
    ''' ACCWork and DataIOMethod onto it. On an exception partway through, the rooms added so far
    ''' are returned.
    ''' </summary>
    Public Function GetParent() As BLFOPhong05.BFOColPhong
        Dim myCol As BLFOPhong05.BFOColPhong = Nothing
        Try
            myCol = New BLFOPhong05.BFOColPhong
            myCol.DBWork = Me.DBWork
            myCol.ACCWork = Me.ACCWork
            myCol.DataIOMethod = Me.DataIOMethod
            Dim myOBj As BFOGiaoDichNhaHang
            Dim myR As BLFOPhong05.BFOPhong
            For Each myOBj In Me
                myR = myOBj.GetParent
                myCol.Add(myR)
                myR = Nothing
            Next
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return myCol
    End Function
    ''' <summary>
    ''' Matches the table number in the same way as FindByBanSo, except that Trim runs before
    ''' ToUpper, and returns the first match in key order. When nothing matches, Exit Function
    ''' returns Nothing.
    ''' </summary>
    Public Function TimTheoSoBan(ByRef So As String) As BFOGiaoDichNhaHang
        Try
            Dim myOBJ As BFOGiaoDichNhaHang
            For Each myOBJ In Me
                If myOBJ.BanSo.Trim.ToUpper = So.Trim.ToUpper Then
                    Return myOBJ
                End If
            Next
            Exit Function
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Builds a one-table DataSet with one row per bill for the cashier control report. Each bill
    ''' fills its own row through ConvertToRowValueToPrintCashierControl, which receives the draft
    ''' flag and the currency ID unchanged. If any row fails, a message box is shown and the DataSet
    ''' is returned without its table.
    ''' </summary>
    Public Function ConvertToDataSetToPrintCashierControl(ByVal IsDarftOnly As BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH, ByRef nIDTienNgamDinh As Integer) As DataSet
        Dim myds As DataSet = Nothing
        Try
            myds = New DataSet
            Dim myDT As New DataTable
            myDT.Columns.Add("No", GetType(System.String))
            myDT.Columns.Add("Invoice", GetType(System.String))
            myDT.Columns.Add("Food", GetType(System.Double))
            myDT.Columns.Add("Beve", GetType(System.Double))
            myDT.Columns.Add("Misc", GetType(System.Double))
            myDT.Columns.Add("SC", GetType(System.Double))
            myDT.Columns.Add("TAX", GetType(System.Double))
            myDT.Columns.Add("Disc", GetType(System.Double))
            myDT.Columns.Add("Tips", GetType(System.Double))
            myDT.Columns.Add("Total", GetType(System.Double))
            myDT.Columns.Add("USD", GetType(System.Double))
            myDT.Columns.Add("VND", GetType(System.Double))
            myDT.Columns.Add("AMEX", GetType(System.Double))
            myDT.Columns.Add("DINR", GetType(System.Double))
            myDT.Columns.Add("VISA", GetType(System.Double))
            myDT.Columns.Add("MAST", GetType(System.Double))
            myDT.Columns.Add("JCB", GetType(System.Double))
            myDT.Columns.Add("CL", GetType(System.Double))
            myDT.Columns.Add("GL", GetType(System.Double))
            myDT.Columns.Add("HA", GetType(System.Double))
            myDT.Columns.Add("ENT", GetType(System.Double))
            myDT.Columns.Add("China", GetType(System.Double))
            myDT.Columns.Add("BANK", GetType(System.Double))
            myDT.Columns.Add("ID", GetType(System.Int32))
            myDT.Columns.Add("AutoID", GetType(System.Int32))

            Dim mBt As BFOGiaoDichNhaHang
            For Each mBt In Me
                ' The array has 25 slots, one for each column above, in column order. The
                ' DataTable converts each value to its column's type when the row is added, and a
                ' value that cannot be converted throws.
                Dim mRow(24) As Object
                mBt.ConvertToRowValueToPrintCashierControl(mRow, IsDarftOnly, nIDTienNgamDinh)
                'gán thể kiện vào
                mRow(0) = mBt.ID
                ' The "No" column is typed String, so the bill ID set just before is stored as
                ' text. It replaces whatever the bill wrote to slot 0.
                myDT.Rows.Add(mRow)
                ' Marks each row as Unchanged straight away, so the returned table carries no
                ' pending changes.
                myDT.AcceptChanges()
            Next
            myds.Tables.Add(myDT)
            myds.AcceptChanges()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return myds
    End Function
    ''' <summary>
    ''' Builds a fixed list of sales rows, each a description, a chit count and an amount: Food,
    ''' Beverage, Misc, Service Charge, Taxation Charge, Discount, Tips On Bill, TSF In and TSF Out.
    ''' The totals come from a single AnalasysSales pass over all bills.
    ''' </summary>
    Public Function ConvertToDataSetToPrintCashier_Sales(ByVal IsDraftOnly As BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH) As DataSet
        Dim myds As DataSet = Nothing
        Try
            myds = New DataSet
            Dim myDT As New DataTable
            myDT.Columns.Add("Description", GetType(System.String))
            myDT.Columns.Add("NoChits", GetType(System.Double))
            myDT.Columns.Add("Amount", GetType(System.Double))

            Dim mSumF, mSumB, mSumM, mSC, mTax, mDisc, mTips As Double
            Dim mCont, mCountBev, mCountMisc As Integer
            ' AnalasysSales adds to the values it is given rather than setting them. These locals
            ' start at zero, so the totals cover only this collection.
            Call AnalasysSales(mSumF, mSumB, mSumM, mSC, mTax, mDisc, mTips, mCont, mCountBev, mCountMisc, IsDraftOnly)

            Dim mrow(2) As Object
            mrow(0) = "Food"    'Ten hang hoa
            mrow(1) = mCont     'So bill
            mrow(2) = mSumF     'Thanhj tien
            ' Rows.Add copies the array's values into a new row, so the same array can be cleared
            ' and refilled for the next row. Clearing slot 1 matters because the charge rows never
            ' set a count.
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing     'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien
            mrow(0) = "Beverage"    'Ten hang hoa
            mrow(1) = mCountBev     'So bill
            mrow(2) = mSumB     'Thanhj tien
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing     'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien

            mrow(0) = "Misc"    'Ten hang hoa
            mrow(1) = mCountMisc     'So bill
            mrow(2) = mSumM     'Thanhj tien
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing     'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien

            ' The charge, discount and tip rows leave NoChits as Nothing, which the DataTable
            ' stores as DBNull.
            mrow(0) = "Service Charge"    'Ten hang hoa
            mrow(2) = mSC     'Thanhj tien
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing     'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien

            mrow(0) = "Taxation Charge"    'Ten hang hoa
            mrow(2) = mTax     'Thanhj tien
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing     'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien

            mrow(0) = "Discount"    'Ten hang hoa
            mrow(2) = mDisc     'Thanhj tien
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing     'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien

            mrow(0) = "Tips On Bill"    'Ten hang hoa
            mrow(2) = mTips     'Thanhj tien
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing     'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien

            ' TSF In carries only its description. TSF Out takes the tips total as its amount, the
            ' same value as the Tips On Bill row.
            mrow(0) = "TSF In"    'Ten hang hoa
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing     'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien

            mrow(0) = "TSF Out"    'Ten hang hoa
            mrow(2) = mTips     'Thanhj tien
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing     'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien
            myds.Tables.Add(myDT)
            Call myds.AcceptChanges()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return myds
    End Function
    ''' <summary>
    ''' Fills the caller's tblValue with one summary row taken from a single AnalasysSales pass,
    ''' plus the server date.
    ''' </summary>
    Public Function ConvertToDataSetToPrintCashier_Sales_2(ByVal IsDraftOnly As BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH, ByRef tblValue As DataTable) As Boolean
        Try
            tblValue = New DataTable
            tblValue.Columns.Add("Food", GetType(System.Double))
            tblValue.Columns.Add("Bev", GetType(System.Double))
            tblValue.Columns.Add("Misc", GetType(System.Double))
            tblValue.Columns.Add("CategorySales", GetType(System.Double))
            tblValue.Columns.Add("ServicesCharge", GetType(System.Double))
            tblValue.Columns.Add("TAX", GetType(System.Double))
            tblValue.Columns.Add("Tips", GetType(System.Double))
            tblValue.Columns.Add("GrossSales", GetType(System.Double))
            tblValue.Columns.Add("Discount", GetType(System.Double))
            tblValue.Columns.Add("NETSales", GetType(System.Double))
            tblValue.Columns.Add("Balance", GetType(System.Double))
            tblValue.Columns.Add("ServerDate", GetType(System.DateTime))

            Dim mSumF, mSumB, mSumM, mSC, mTax, mDisc, mTips As Double
            Dim mCont, mCountBev, mCountMisc As Integer
            Call AnalasysSales(mSumF, mSumB, mSumM, mSC, mTax, mDisc, mTips, mCont, mCountBev, mCountMisc, IsDraftOnly)

            Dim mrow(11) As Object
            mrow(0) = mSumF   'Thanhj tien
            mrow(1) = mSumB   'Thanhj tien
            mrow(2) = mSumM   'Thanhj tien
            ' CategorySales is Food plus Beverage plus Misc. For example, 100 + 50 + 0 gives 150.
            mrow(3) = mSumF + mSumB + mSumM
            mrow(4) = mSC   'Thanhj tien
            mrow(5) = mTax   'Thanhj tien
            mrow(6) = mTips   'Thanhj tien
            ' GrossSales adds the service charge, tax and tips to the category total. Continuing
            ' the example, with SC 15, tax 16.5 and tips 0 it is 181.5.
            mrow(7) = mSumF + mSumB + mSumM + mSC + mTax + mTips     'Grand Sales
            mrow(8) = mDisc   'Thanhj tien
            ' NETSales adds the summed SoTienGiamTru, as stored on the bills, to the gross figure.
            ' A discount total of -20 gives 161.5, and 20 gives 201.5.
            mrow(9) = mSumF + mSumB + mSumM + mSC + mTax + mTips + mDisc
            mrow(10) = 0
            Dim mServerDate As Date
            ' The date comes from the database server through DBWork, not from the local clock.
            BSHotelSercurity.BSHSubFunctions.GetServeDate(mServerDate, Me.DBWork)
            mrow(11) = mServerDate
            tblValue.Rows.Add(mrow)
            Call tblValue.AcceptChanges()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    
    ''' <summary>
    ''' Builds one row per payment type: a count of bills and an amount, with the currency ID
    ''' repeated on every row. The ID is passed to AnalasysRevenue as its last argument.
    ''' </summary>
    Public Function ConvertToDataSetToPrintCashier_Revenue(ByVal IsDraftOnly As BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH, ByVal DVTienTe As Integer, Optional ByRef nTotalRevenue As Double = 0) As DataSet
        Dim myds As DataSet = Nothing
        Try
            myds = New DataSet
            Dim myDT As New DataTable
            myDT.Columns.Add("Description", GetType(System.String))
            myDT.Columns.Add("NoChits", GetType(System.Double))
            myDT.Columns.Add("Amount", GetType(System.Double))
            myDT.Columns.Add("DVTienTe", GetType(System.Int32))

            Dim mUSD, mVND, mAMEX, mDINR, mVISA, mMast, mJCB, mChina, mCL, mGL, mHA, mENT As Double
            Dim mSoUSD, mSoVND, mSoVISA, mSoMAST, mSoAMEX, mSoDINR, mSoJCB, mSoChina, mSOCL, mSOGL, mSoHA, mSoENT As Integer

            ' Fills every amount and count in a single pass over the bills whose CapDo matches
            ' IsDraftOnly.
            Call AnalasysRevenue(mUSD, mVND, mAMEX, mDINR, mVISA, mMast, mJCB, mChina, mCL, mGL, mHA, mENT, mSoUSD, mSoVND, mSoVISA, mSoMAST, mSoAMEX, mSoDINR, mSoJCB, mSoChina, mSOCL, mSOGL, mSoHA, mSoENT, IsDraftOnly, DVTienTe)

            Dim mrow(3) As Object
            mrow(0) = "Cash - USD"   'Ten hang hoa
            mrow(1) = mSoUSD      'So bill
            mrow(2) = mUSD        'Thanhj tien
            ' Slot 3 is never cleared between rows, but it is set again here every time, so each
            ' row carries DVTienTe.
            mrow(3) = DVTienTe
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien

            mrow(0) = "Cash - VND"   'Ten hang hoa
            mrow(1) = mSoVND      'So bill
            mrow(2) = mVND        'Thanhj tien
            mrow(3) = DVTienTe
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien


            mrow(0) = "American Express"   'Ten hang hoa
            mrow(1) = mSoAMEX      'So bill
            mrow(2) = mAMEX        'Thanhj tien
            mrow(3) = DVTienTe
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien

            mrow(0) = "Dinner Club"   'Ten hang hoa
            mrow(1) = mSoDINR      'So bill
            mrow(2) = mDINR        'Thanhj tien
            mrow(3) = DVTienTe
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien

            mrow(0) = "Visa"   'Ten hang hoa
            mrow(1) = mSoVISA      'So bill
            mrow(2) = mVISA        'Thanhj tien
            mrow(3) = DVTienTe
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien


            mrow(0) = "Master"   'Ten hang hoa
            mrow(1) = mSoMAST      'So bill
            mrow(2) = mMast        'Thanhj tien
            mrow(3) = DVTienTe
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien

            mrow(0) = "J.C.B"   'Ten hang hoa
            mrow(1) = mSoJCB      'So bill
            mrow(2) = mJCB        'Thanhj tien
            mrow(3) = DVTienTe
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien

            mrow(0) = "City Ledger"   'Ten hang hoa
            mrow(1) = mSOCL     'So bill
            mrow(2) = mCL        'Thanhj tien
            mrow(3) = DVTienTe
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien

            mrow(0) = "Guest Ledger"   'Ten hang hoa
            mrow(1) = mSOGL     'So bill
            mrow(2) = mGL        'Thanhj tien
            mrow(3) = DVTienTe
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien

            mrow(0) = "House Account"   'Ten hang hoa
            mrow(1) = mSoHA     'So bill
            mrow(2) = mHA        'Thanhj tien
            mrow(3) = DVTienTe
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien

            mrow(0) = "Entertaiment"   'Ten hang hoa
            mrow(1) = mSoENT     'So bill
            mrow(2) = mENT        'Thanhj tien
            mrow(3) = DVTienTe
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien

            myds.Tables.Add(myDT)
            myds.AcceptChanges()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return myds
    End Function
    ''' <summary>
    ''' Similar to ConvertToDataSetToPrintCashier_Revenue, with an added ExchangeRate column. Only
    ''' the Cash - VND row gets a rate.
    ''' </summary>
    Public Function ConvertToDataSetToPrintCashier_Revenue_2(ByVal IsDraftOnly As BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH, ByVal DVTienTe As Integer) As DataSet
        Dim myds As DataSet = Nothing
        Try
            myds = New DataSet
            Dim myDT As New DataTable
            myDT.Columns.Add("Description", GetType(System.String))
            myDT.Columns.Add("NoChits", GetType(System.Double))
            myDT.Columns.Add("Amount", GetType(System.Double))
            myDT.Columns.Add("ExchangeRate", GetType(System.Double))
            myDT.Columns.Add("DVTienTe", GetType(System.Int32))

            Dim mUSD, mVND, mAMEX, mDINR, mVISA, mMast, mJCB, mChina, mCL, mGL, mHA, mENT As Double
            Dim mSoUSD, mSoVND, mSoVISA, mSoMAST, mSoAMEX, mSoDINR, mSoJCB, mSoChina, mSOCL, mSOGL, mSoHA, mSoENT As Integer

            Call AnalasysRevenue(mUSD, mVND, mAMEX, mDINR, mVISA, mMast, mJCB, mChina, mCL, mGL, mHA, mENT, mSoUSD, mSoVND, mSoVISA, mSoMAST, mSoAMEX, mSoDINR, mSoJCB, mSoChina, mSOCL, mSOGL, mSoHA, mSoENT, IsDraftOnly, DVTienTe)

            Dim mrow(4) As Object
            mrow(0) = "Cash - USD"   'Ten hang hoa
            mrow(1) = mSoUSD      'So bill
            mrow(2) = mUSD        'Thanhj tien
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien
            mrow(3) = Nothing
            mrow(0) = "Cash - VND"   'Ten hang hoa
            mrow(1) = mSoVND      'So bill
            mrow(2) = mVND        'Thanhj tien
            ' Slot 4 is set here and never cleared afterwards. The Cash - USD row above leaves
            ' DVTienTe empty, and this row and every row after it carry the value.
            mrow(4) = DVTienTe
            If Me.Count > 0 Then
                ' The literal 0 binds to the positional Item overload, so this takes the rate of
                ' the first bill in key order. Slot 3 is cleared after this row, so no other row
                ' gets a rate.
                mrow(3) = Me.Item(0).TyGia     '13-03-2008 ghi ty gia vao
            End If
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien
            mrow(3) = Nothing

            mrow(0) = "American Express"   'Ten hang hoa
            mrow(1) = mSoAMEX      'So bill
            mrow(2) = mAMEX        'Thanhj tien
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien
            mrow(3) = Nothing

            mrow(0) = "Dinner Club"   'Ten hang hoa
            mrow(1) = mSoDINR      'So bill
            mrow(2) = mDINR        'Thanhj tien
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien
            mrow(3) = Nothing

            mrow(0) = "Visa"   'Ten hang hoa
            mrow(1) = mSoVISA      'So bill
            mrow(2) = mVISA        'Thanhj tien
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien
            mrow(3) = Nothing

            mrow(0) = "Master"   'Ten hang hoa
            mrow(1) = mSoMAST      'So bill
            mrow(2) = mMast        'Thanhj tien
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien
            mrow(3) = Nothing

            mrow(0) = "J.C.B"   'Ten hang hoa
            mrow(1) = mSoJCB      'So bill
            mrow(2) = mJCB        'Thanhj tien
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien
            mrow(3) = Nothing

            mrow(0) = "City Ledger"   'Ten hang hoa
            mrow(1) = mSOCL     'So bill
            mrow(2) = mCL        'Thanhj tien
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien
            mrow(3) = Nothing

            mrow(0) = "Guest Ledger"   'Ten hang hoa
            mrow(1) = mSOGL     'So bill
            mrow(2) = mGL        'Thanhj tien
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien
            mrow(3) = Nothing

            mrow(0) = "House Account"   'Ten hang hoa
            mrow(1) = mSoHA     'So bill
            mrow(2) = mHA        'Thanhj tien
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien
            mrow(3) = Nothing

            mrow(0) = "Entertaiment"   'Ten hang hoa
            mrow(1) = mSoENT     'So bill
            mrow(2) = mENT        'Thanhj tien
            myDT.Rows.Add(mrow)
            mrow(0) = Nothing   'Ten hang hoa
            mrow(1) = Nothing     'So bill
            mrow(2) = Nothing     'Thanhj tien
            mrow(3) = Nothing

            myds.Tables.Add(myDT)
            myds.AcceptChanges()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return myds
    End Function

    ''' <summary>
    ''' Adds per-category sales and counts, plus the charge, tax, discount and tip totals, onto the
    ''' ByRef arguments. Callers must pass zeroed variables to get totals for this collection alone.
    ''' </summary>
    Public Function AnalasysSales(ByRef nFood As Double, ByRef nBev As Double, ByRef nMisc As Double, ByRef nSC As Double, ByRef nTax As Double, ByRef nDisc As Double, ByRef nTips As Double, ByRef nCountFood As Integer, ByRef nContBev As Integer, ByRef nCountMisc As Integer, ByVal IsDraftOnly As BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH) As Boolean
        Try
            Dim myOBJ As BFOGiaoDichNhaHang
            For Each myOBJ In Me
                '' Xet trang thai real thi  trang thai draft
                myOBJ.TimSoTienTheoLoai(nFood, nBev, nMisc, nCountFood, nContBev, nCountMisc, IsDraftOnly)
                ' Only bills whose CapDo equals IsDraftOnly add to these totals. For example,
                ' matching bills with service charges of 10 and 5 and a non-matching bill with 20
                ' add 15 to nSC.
                If myOBJ.CapDo = IsDraftOnly Then
                    nSC = nSC + myOBJ.ServicesCharge
                    nTax = nTax + myOBJ.VATCharge
                    nDisc = nDisc + myOBJ.SoTienGiamTru
                    nTips = nTips + myOBJ.Tips
                End If
            Next
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Adds per-payment-type amounts and counts onto the ByRef arguments, but only for bills whose
    ''' CapDo equals IsDarftOnly. Each matching bill splits its own payments through
    ''' TimSoTienTheoPhuongThucThanhToan, using nIDTienNgamDinh as the currency ID.
    ''' </summary>
    Public Function AnalasysRevenue(ByRef nUSD As Double, ByRef nVND As Double, ByRef nAMEX As Double, ByRef nDINR As Double, ByRef nVISA As Double, ByRef nMast As Double, ByRef nJCB As Double, ByRef nChina As Double, ByRef nCL As Double, ByRef nGL As Double, ByRef nHA As Double, ByRef nEnt As Double, ByRef nCountUSD As Integer, ByRef nCountVND As Integer, ByRef nCountVISA As Integer, ByRef nCountMAST As Integer, ByRef nCountAMEX As Integer, ByRef nCountDINR As Integer, ByRef nCountJCB As Integer, ByRef nCountChina As Integer, ByRef nCountCL As Integer, ByRef nCountGL As Integer, ByRef nCountHA As Integer, ByRef nCountENT As Integer, ByVal IsDarftOnly As BFOChiTietGiaoDichNhaHang.TypeFlagTypeChiTietGGNH, ByRef nIDTienNgamDinh As Integer) As Boolean
        Try
            Dim myOBJ As BFOGiaoDichNhaHang
            For Each myOBJ In Me
                '' Xet trang thai real thoi
                If myOBJ.CapDo = IsDarftOnly Then
                    myOBJ.TimSoTienTheoPhuongThucThanhToan(nUSD, nVND, nAMEX, nDINR, nVISA, nMast, nJCB, nChina, nCL, nGL, nHA, nEnt, nCountUSD, nCountVND, nCountVISA, nCountMAST, nCountAMEX, nCountDINR, nCountJCB, nCountChina, nCountCL, nCountGL, nCountHA, nCountENT, IsDarftOnly, nIDTienNgamDinh)
                End If
            Next
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Shared, so it needs no instance. It runs the revenue procedure on the caller's connection,
    ''' which must already be open, and returns the first column of the first row. IDNhaHang
    ''' defaults to 0 and is sent unchanged. No rows gives Nothing, which converts to 0. A DBNull
    ''' result or any other exception is swallowed, and the function returns 0.
    ''' </summary>
    Shared Function GetTotalRevenue(ByRef DBW As SqlClient.SqlConnection, ByRef mvarNgayDau As Date, ByRef mvarNgayCuoi As Date, Optional ByVal IDNhaHang As Integer = 0) As Double
        Try
            Dim myCMD As New SqlClient.SqlCommand
            Dim sSQL As String
            sSQL = "DATA_FOGiaoDichNhaHang_ThongKeDoanhThu"
            myCMD.CommandText = sSQL
            myCMD.Connection = DBW
            myCMD.Parameters.AddWithValue("@mvarNgayDau", mvarNgayDau)
            myCMD.Parameters.AddWithValue("@mvarNgayCuoi", mvarNgayCuoi)
            myCMD.Parameters.AddWithValue("@mvarNhaHang", IDNhaHang)
            myCMD.CommandType = CommandType.StoredProcedure
            GetTotalRevenue = myCMD.ExecuteScalar


        Catch ex As Exception

        End Try

    End Function
End Class

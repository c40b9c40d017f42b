' Holds one payment row (method, amount, currency, card issuer, exchange rate, room, user,
' location) and moves it between SQL Server or an OleDb database and the UI. The Load methods fill
' the fields through a GetObject overload, which reads columns by position and then loads the
' lookup objects. Save and Delete pick an insert, update or delete stored procedure from the base
' name in TableName. The Cast overloads and UpadateFolioFB turn the payment into a BFOFolio line,
' so the payment also appears on the folio. Show and ShowToListView present the object in a dialog
' or a ListView row.
Imports myConts = BHMDefine05.mConts
Imports BH = BHMDefine05.BHMDefineTypeObject
Imports MSG = BHMDefine05.BHMMsg
Imports BHFunc = BHMDefine05.BHMDefineSubFunctions
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports FentaNor
Imports BHFolio = BHMDefine05.BHMFolio
Imports BSHSecurity = BNH_SECURYTY05.BNHSecurityFunctions
Imports BSHC = BHMDefine05.BHMConfig
Namespace BHMFolio
''' <summary>
''' Each instance knows its own row through mvarID. Zero means not yet stored, and Save, Delete and
''' Copy all branch on that value.
''' </summary>
Public Class BFOPayment
    Inherits ZENLETECBaseDataClass
    ''' <summary>
    ''' Shared by every instance and raised by each constructor, so it counts the objects created
    ''' since the process started. It is never lowered.
    ''' </summary>
    Private Shared mintCount As Integer
    ''' <summary>
    ''' This object's creation number, taken from mintCount when the object was built and exposed
    ''' through Count.
    ''' </summary>
    Private mvarCountMe As Integer
    ''' <summary>
    ''' Values passed to the shared UpdateStatus procedure call. Active is 0 and Cancel is 1.
    ''' </summary>
    Public Enum TypeStatus As Integer
        [Active] = 0
        [Cancel] = 1
    End Enum
    Private mvarID As Integer
    Private mvarParent As Integer
    ''' <summary>
    ''' Lookup for the payment method, bound to its table name. Only its ID is stored with the
    ''' payment. Its Ten drives PaymentFullName, the list view text and the folio account code.
    ''' </summary>
    Private mvarPaymentBy As New BLIndex("DMUC_CHPaymentMethod")
    Private mvarSoTien As Double
    Private mvarFlagType As Integer
    Private mvarStatus As Integer
    ''' <summary>
    ''' Card-issuer lookup. Its ID picks the account code when the method ID is 2, and it feeds
    ''' GetChildCode when no currency is set.
    ''' </summary>
    Private mvarCCMadeBy As New BLIndex("DMUC_CHCreditCardMadeBy")
    ''' <summary>
    ''' Currency lookup. Its ID wins over the card issuer in GetChildCode and picks the account code
    ''' when the method ID is 1.
    ''' </summary>
    Private mvarDonViTienTe As New BLIndex("DMUC_CHDonViTienTe")
    Private mvarExchangeRate As Double
    ''' <summary>
    ''' Starts at 1900-01-01 rather than the Date default, so an unloaded payment saves with that
    ''' date.
    ''' </summary>
    Private mvarNgayThang As Date = #1900-01-01#
    Private mvarSoPhong As String = ""
    ''' <summary>
    ''' Time stamp. Each Save overload overwrites it just before it is written, so a value set by
    ''' the caller is not kept.
    ''' </summary>
    Private mvarTGTN As Date
    Private mvarCapDo As Integer
    ''' <summary>
    ''' Only the ID of this user object is stored. GetObject loads the full user only on the SQL
    ''' path.
    ''' </summary>
    Private mvarNguoiDung As New BNH_SECURYTY05.BSNguoiDung
    Private mvarLocation As Integer
    Private mvarParentRoot As Integer
    Private mvarTienTeNgamDinh As Integer
    Public Property TienTeNgamDinh() As Integer
        Get
            TienTeNgamDinh = mvarTienTeNgamDinh
        End Get
        Set(ByVal Value As Integer)
            mvarTienTeNgamDinh = Value
        End Set
    End Property
    Public Property ParentRoot() As Integer
        Get
            ParentRoot = mvarParentRoot
        End Get
        Set(ByVal Value As Integer)
            mvarParentRoot = Value
        End Set
    End Property
    Public Property Location() As Integer
        Get
            Location = mvarLocation
        End Get
        Set(ByVal Value As Integer)
            mvarLocation = Value
        End Set
    End Property
    Public Property NguoiDung() As BNH_SECURYTY05.BSNguoiDung
        Get
            NguoiDung = mvarNguoiDung
        End Get
        Set(ByVal Value As BNH_SECURYTY05.BSNguoiDung)
            mvarNguoiDung = Value
        End Set
    End Property
    Public Property CapDo() As Integer
        Get
            CapDo = mvarCapDo
        End Get
        Set(ByVal Value As Integer)
            mvarCapDo = Value
        End Set
    End Property
    ''' <summary>
    ''' Read-only creation number. Copy replaces it on the clone.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property
    Public Property TGTN() As Date
        Get
            TGTN = mvarTGTN
        End Get
        Set(ByVal Value As Date)
            mvarTGTN = Value
        End Set
    End Property
    Public Property SoPhong() As String
        Get
            SoPhong = mvarSoPhong
        End Get
        Set(ByVal Value As String)
            mvarSoPhong = Value
        End Set
    End Property
    Public Property NgayThang() As Date
        Get
            NgayThang = mvarNgayThang
        End Get
        Set(ByVal Value As Date)
            mvarNgayThang = Value
        End Set
    End Property
    Public Property DonViTienTe() As BLIndex
        Get
            DonViTienTe = mvarDonViTienTe
        End Get
        Set(ByVal Value As BLIndex)
            mvarDonViTienTe = Value
        End Set
    End Property
    Public Property ExchangeRate() As Double
        Get
            ExchangeRate = mvarExchangeRate
        End Get
        Set(ByVal Value As Double)
            mvarExchangeRate = Value
        End Set
    End Property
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
    Public Property PaymentBy() As BLIndex
        Get
            PaymentBy = mvarPaymentBy
        End Get
        Set(ByVal Value As BLIndex)
            mvarPaymentBy = Value
        End Set
    End Property
    Public Property SoTien() As Double
        Get
            SoTien = mvarSoTien
        End Get
        Set(ByVal Value As Double)
            mvarSoTien = Value
        End Set
    End Property
    Public Property FlagType() As Integer
        Get
            FlagType = mvarFlagType
        End Get
        Set(ByVal Value As Integer)
            mvarFlagType = Value
        End Set
    End Property
    Public Property Status() As Integer
        Get
            Status = mvarStatus
        End Get
        Set(ByVal Value As Integer)
            mvarStatus = Value
        End Set
    End Property
    Public Property CCMadeBy() As BLIndex
        Get
            CCMadeBy = mvarCCMadeBy
        End Get
        Set(ByVal Value As BLIndex)
            mvarCCMadeBy = Value
        End Set
    End Property
    ''' <summary>
    ''' Shows the payment dialog bound to this object and returns True only when the user closes it
    ''' with OK. The card number and local amount are written back to the ByRef arguments whatever
    ''' the dialog result was.
    ''' </summary>
    Public Overridable Function Show(ByRef mColPaymentMethod As BLColIndex _
, ByRef mColCCMadeBy As BLColIndex _
, ByRef mColDonViTienTe As BLColIndex _
, Optional ByRef frmCaption As String = "" _
, Optional ByRef mObjLogin As BNH_SECURYTY05.BSNguoiDung = Nothing _
, Optional ByRef TienTeNgamDinh As BLIndex = Nothing _
, Optional ByRef dGiaTriLocal As Double = 0 _
, Optional ByRef sCCNumber As String = "" _
) As Boolean
        ' The form gets this object through mObject, so edits made in the dialog act directly on
        ' this instance's fields.
        Dim frm As New frmPayment
        Try
            With frm
                ' A blank or whitespace-only caption keeps the form's own title.
                If Trim(frmCaption) <> "" Then .Text = frmCaption
                .mObject = Me
                If mObjLogin IsNot Nothing Then .UserLogin = mObjLogin
                .ColCCMadeBy = mColCCMadeBy
                .ColPaymentMethod = mColPaymentMethod
                .ColDonViTienTe = mColDonViTienTe
                ' Inside Show this name refers to the BLIndex parameter, which hides the Integer
                ' property of the same name. The property is never set here.
                If TienTeNgamDinh IsNot Nothing Then
                    .TienTeNgamDinh = TienTeNgamDinh
                End If
                If mObjLogin IsNot Nothing Then .UserLogin = mObjLogin
                ' The object, the lookup collections and the optional settings are all assigned
                ' before these three setup calls. The dialog is shown only after them.
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                .ShowDialog()
                ' Show stays False when the dialog is cancelled. The function's default return
                ' value covers that case.
                If .DialogResult = System.Windows.Forms.DialogResult.OK Then
                    Show = True
                End If
                Try
                    ' The text is converted with the current culture and rounded, so "1234.567"
                    ' becomes 1234.57. The card number is read first; if conversion fails, the error
                    ' is swallowed and the earlier local amount stays.
                    sCCNumber = .txtCCNumber.Text.Trim
                    dGiaTriLocal = Math.Round(CDbl(.txtLocalCurrency.Text), 2)
                Catch ex As Exception
                End Try
                ' The form is disposed only after its text boxes have been read, because the reads
                ' above need the live controls.
                .Dispose()
            End With
            frm = Nothing
        Catch ex As Exception
            ' Any failure while building or showing the form ends here. The caller gets False, and
            ' the ByRef outputs may be left partly written.
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fills the fields from the first row of an OleDb reader, reading columns 0 to 15 in a fixed
    ''' order. A NULL column becomes 0 or "". The reader is always closed. Returns False after
    ''' showing the error when something throws.
    ''' </summary>
    Private Function GetObject(ByRef myReader As OleDb.OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try
            ' When the reader has no row, the fields keep their earlier values, yet the lookups
            ' still reload and True is returned. A missing row is not reported as a failure.
            If myReader.Read Then
                ' IIf evaluates both branches, so GetValue runs even on NULL columns. Its DBNull
                ' result is simply discarded in favour of the default.
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarPaymentBy.ID = IIf(myReader.IsDBNull(2), 0, myReader.GetValue(2))
                mvarSoTien = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarFlagType = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarStatus = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarCCMadeBy.ID = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                mvarExchangeRate = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarNgayThang = IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8))
                mvarDonViTienTe.ID = IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9))
                mvarSoPhong = IIf(myReader.IsDBNull(10), "", myReader.GetValue(10))
                mvarTGTN = IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11))
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12))
                mvarCapDo = IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13))
                mvarLocation = IIf(myReader.IsDBNull(14), 0, myReader.GetValue(14))
                mvarParentRoot = IIf(myReader.IsDBNull(15), 0, myReader.GetValue(15))
            End If
            ' Closed before the lookups load, so they can run their own commands on the same
            ' connection.
            myReader.Close()
            ' Only the payment-method and card-issuer lookups are reloaded here, from the Access
            ' connection. Currency and user keep just the IDs read above.
            mvarPaymentBy.ACCWork = ACCWork
            mvarPaymentBy.DataIOMethod = Me.DataIOMethod
            mvarPaymentBy.Load(True)
            mvarCCMadeBy.ACCWork = ACCWork
            mvarCCMadeBy.DataIOMethod = Me.DataIOMethod
            mvarCCMadeBy.Load(True)
            Return True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Creates or refreshes the folio line for a saved payment. It looks the line up by this
    ''' payment's ID under the payment parent flag. If none exists, it builds one through Cast and
    ''' saves it. Otherwise it updates the existing line's amount and description through a shared
    ''' BFOFolio call.
    ''' </summary>
    Public Function UpadateFolioFB(ByRef mObjFolioReturn As BFOFolio _
, ByRef nLocation As Integer _
) As Boolean
        Try
            Dim mObjFolio As BFOFolio
            ' An unsaved payment (ID 0) touches nothing. It still returns True and leaves
            ' mObjFolioReturn unchanged.
            If mvarID > 0 Then
                mObjFolio = New BFOFolio
                mObjFolio.DBWork = DBWork
                mObjFolio.ParentRoot = mvarID
                mObjFolio.FlagParent = BH.TypeFlagParent._9_Payment
                ' The lookup result is judged by the folio's ID, so ID 0 after this call means no
                ' line exists yet.
                mObjFolio.LoadByParentRootAndFlagParent()
                If mObjFolio.ID = 0 Then
                    mObjFolio = New BFOFolio
                    mObjFolio.DBWork = DBWork
                    ' This Cast overload writes the rounded amount to ThanhTien1. The literal 0
                    ' becomes the folio's Parent, which is set to 0 again below anyway.
                    Cast(mObjFolio, 0)
                    BSHotelSercurity.BSHSubFunctions.GetServeDate(mObjFolio.DateCreate, DBWork)
                    mObjFolio.NguoiDung = NguoiDung
                    ' The folio's date comes from the server, replacing the payment date that Cast
                    ' copied in. DateCreate is then set to the same value, so both dates end up
                    ' equal.
                    BSHotelSercurity.BSHSubFunctions.GetServeDate(mObjFolio.NgayThang, DBWork)
                    mObjFolio.DateCreate = mObjFolio.NgayThang
                    mObjFolio.Location = nLocation
                    mObjFolio.Parent = 0
                    ' Saves the new line. Its ID is known after this call, because the folio
                    ' object itself is returned to the caller.
                    mObjFolio.Save()
                Else
                    ' Updates the existing line in place with the current amount, PaymentFullName
                    ' and user ID. The returned object is the one loaded before this update, so
                    ' its fields do not show the new values.
                    BFOFolio.UpdateMaThanhTien1DienGiaiByParentRootAndFlagParentAndLocation(DBWork, "", mvarSoTien, PaymentFullName, mvarID, BH.TypeFlagParent._9_Payment, nLocation, mvarNguoiDung.ID)
                End If
                mObjFolioReturn = mObjFolio
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same flow as the overload above, but it goes through the Cast overload that writes ThanhTien
    ''' and sets the pay status. The update also goes through the ThanhTien procedure rather than
    ''' the ThanhTien1 one.
    ''' </summary>
    Public Function UpadateFolioFB(ByRef mObjFolioReturn As BFOFolio _
, ByVal bIsHouseCheck As Boolean _
, ByVal nLocation As Integer _
) As Boolean
        Try
            Dim mObjFolio As BFOFolio
            If mvarID > 0 Then
                mObjFolio = New BFOFolio
                mObjFolio.DBWork = DBWork
                mObjFolio.ParentRoot = mvarID
                mObjFolio.FlagParent = BH.TypeFlagParent._9_Payment
                mObjFolio.LoadByParentRootAndFlagParent()
                If mObjFolio.ID = 0 Then
                    mObjFolio = New BFOFolio
                    mObjFolio.DBWork = DBWork
                    ' The third argument selects the correction-style Cast, which fills ThanhTien
                    ' instead of ThanhTien1.
                    Cast(mObjFolio, 0, True)
                    BSHotelSercurity.BSHSubFunctions.GetServeDate(mObjFolio.DateCreate, DBWork)
                    mObjFolio.NguoiDung = NguoiDung
                    BSHotelSercurity.BSHSubFunctions.GetServeDate(mObjFolio.NgayThang, DBWork)
                    mObjFolio.DateCreate = mObjFolio.NgayThang
                    mObjFolio.Location = nLocation
                    mObjFolio.Parent = 0
                    mObjFolio.Save()
                Else
                    BFOFolio.UpdateMaThanhTienDienGiaiByParentRootAndFlagParentAndLocation(DBWork, "", mvarSoTien, PaymentFullName, mvarID, BH.TypeFlagParent._9_Payment, nLocation, mvarNguoiDung.ID)
                End If
                mObjFolioReturn = mObjFolio
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' The SQL Server counterpart of the OleDb GetObject, with the same column order 0 to 15 and
    ''' the same defaults for NULL columns. It also returns True with the old values when there is
    ''' no row.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlDataReader) As Boolean
        Try
            If myReader.Read Then
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarPaymentBy.ID = IIf(myReader.IsDBNull(2), 0, myReader.GetValue(2))
                mvarSoTien = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarFlagType = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarStatus = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarCCMadeBy.ID = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
                mvarExchangeRate = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarNgayThang = IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8))
                mvarDonViTienTe.ID = IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9))
                mvarSoPhong = IIf(myReader.IsDBNull(10), "", myReader.GetValue(10))
                mvarTGTN = IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11))
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12))
                mvarCapDo = IIf(myReader.IsDBNull(13), 0, myReader.GetValue(13))
                mvarLocation = IIf(myReader.IsDBNull(14), 0, myReader.GetValue(14))
                mvarParentRoot = IIf(myReader.IsDBNull(15), 0, myReader.GetValue(15))
            End If
            myReader.Close()
            mvarPaymentBy.DBWork = DBWork
            mvarPaymentBy.DataIOMethod = Me.DataIOMethod
            mvarPaymentBy.Load()
            mvarCCMadeBy.DBWork = DBWork
            mvarCCMadeBy.DataIOMethod = Me.DataIOMethod
            mvarCCMadeBy.Load()
            ' Unlike the OleDb path, this path also reloads the currency and user objects. After
            ' it, PaymentFullName and the list view user name are filled in.
            mvarDonViTienTe.DBWork = DBWork
            mvarDonViTienTe.DataIOMethod = Me.DataIOMethod
            mvarDonViTienTe.Load()
            ' The user object is given the same connection and IO method, so the user is read from
            ' the same database as the payment.
            mvarNguoiDung.DBWork = DBWork
            mvarNguoiDung.DataIOMethod = Me.DataIOMethod
            mvarNguoiDung.Load()
            Return True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Loads one row by mvarID through the procedure TableName &amp; "_Load". DBWork must already
    ''' be open. Returns False when GetObject fails or when an exception is caught and shown.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        Dim myCommand As New SqlCommand
        Try
            Dim vstrSQL As String = TableName & "_Load"
            myCommand.CommandText = vstrSQL
            myCommand.Connection = DBWork
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader = myCommand.ExecuteReader
            ' If GetObject hits an error, it has already closed the reader and shown the message.
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            myCommand = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Loads by mvarParent and mvarLocation, so both must be set first. The procedure name is
    ''' fixed, so a custom TableName from New(Table) does not change it.
    ''' </summary>
    Public Function LoadByParentAndLocation() As Boolean
        Dim myCommand As New SqlCommand
        Try
            Dim vstrSQL As String = "DATA_FOGroupFolioPayment_Load_ByParentAndLocation"
            myCommand.CommandText = vstrSQL
            myCommand.Connection = DBWork
            myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
            myCommand.Parameters.AddWithValue("@mvarLocation", mvarLocation)
            myCommand.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader = myCommand.ExecuteReader
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            myCommand = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same as LoadByParentAndLocation, but the key is mvarParentRoot and mvarLocation. Only the
    ''' first row returned is read.
    ''' </summary>
    Public Function LoadByParentRootAndLocation() As Boolean
        Dim myCommand As New SqlCommand
        Try
            Dim vstrSQL As String = "DATA_FOGroupFolioPayment_Load_ByParentRootAndLocation"
            myCommand.CommandText = vstrSQL
            myCommand.Connection = DBWork
            myCommand.Parameters.AddWithValue("@mvarParentRoot", mvarParentRoot)
            myCommand.Parameters.AddWithValue("@mvarLocation", mvarLocation)
            myCommand.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlDataReader = myCommand.ExecuteReader
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            myCommand = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' The Access version of Load. It uses ACCWork and the OleDb GetObject, which loads fewer
    ''' lookups.
    ''' </summary>
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDb.OleDbCommand
        Try
            Dim vstrSQL As String = TableName & "_Load"
            myCommand.CommandText = vstrSQL
            myCommand.Connection = ACCWork
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandType = CommandType.StoredProcedure
            Dim myReader As OleDb.OleDbDataReader = myCommand.ExecuteReader
            If Not GetObject(myReader, True) Then Return False
            myReader = Nothing
            myCommand = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Inserts when mvarID is 0 and updates otherwise. Both paths use procedures named from
    ''' TableName. Returns True on success. On failure it shows the error and returns False.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Dim myCommand As New SqlCommand
        If mvarID = 0 Then
            myCommand.CommandText = TableName & "_Insert"
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            ' On insert, @mvarID is an output parameter, and the procedure returns the new ID
            ' through it.
            myCommand.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandText = TableName & "_Update"
        End If
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        ' Chú ý phải bổ xung insert vào tất cả các tham số insert

        myCommand.Parameters.AddWithValue("@mvarPaymentBy", mvarPaymentBy.ID)
        myCommand.Parameters.AddWithValue("@mvarSoTien", mvarSoTien)
        myCommand.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        myCommand.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        myCommand.Parameters.AddWithValue("@mvarCCMadeBy", mvarCCMadeBy.ID)
        myCommand.Parameters.AddWithValue("@mvarExchangeRate", mvarExchangeRate)
        myCommand.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)
        myCommand.Parameters.AddWithValue("@mvarDonViTienTe", mvarDonViTienTe.ID)
        myCommand.Parameters.AddWithValue("@mvarSoPhong", mvarSoPhong)
        ' mvarTGTN is passed to the server-date helper immediately before it is added as a
        ' parameter, so the saved time stamp is whatever that call leaves in the field.
        BSHotelSercurity.BSHSubFunctions.GetServeDate(mvarTGTN, DBWork)
        myCommand.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        myCommand.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        myCommand.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        myCommand.Parameters.AddWithValue("@mvarLocation", mvarLocation)
        myCommand.Parameters.AddWithValue("@mvarParentRoot", mvarParentRoot)
        Try
            myCommand.ExecuteNonQuery()
            ' The new ID is copied back only after an insert. A later Save on this object then
            ' takes the update path.
            If mvarID = 0 Then Me.mvarID = myCommand.Parameters("@mvarID").Value
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        myCommand = Nothing
    End Function
    ''' <summary>
    ''' The Access version of Save. OleDb binds stored-procedure parameters by position, not by
    ''' name, so the order of these AddWithValue calls must match the procedure's parameter order.
    ''' On update, the ID comes first.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDb.OleDbCommand
        If mvarID = 0 Then
            ' No ID parameter is sent on insert. The new ID is read afterwards with SELECT
            ' @@IDENTITY.
            myCommand.CommandText = TableName & "_Insert"
        Else
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.CommandText = TableName & "_Update"
        End If
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        ' Chú ý phải bổ xung insert vào tất cả các tham số insert

        myCommand.Parameters.AddWithValue("@mvarPaymentBy", mvarPaymentBy.ID)
        myCommand.Parameters.AddWithValue("@mvarSoTien", mvarSoTien)
        myCommand.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        myCommand.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        myCommand.Parameters.AddWithValue("@mvarCCMadeBy", mvarCCMadeBy.ID)
        myCommand.Parameters.AddWithValue("@mvarExchangeRate", mvarExchangeRate)
        myCommand.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)
        myCommand.Parameters.AddWithValue("@mvarDonViTienTe", mvarDonViTienTe.ID)
        myCommand.Parameters.AddWithValue("@mvarSoPhong", mvarSoPhong)
        ' The time stamp uses the client clock here, unlike the SQL path, which goes through the
        ' server-date helper.
        mvarTGTN = Now
        myCommand.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        myCommand.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        myCommand.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        myCommand.Parameters.AddWithValue("@mvarLocation", mvarLocation)
        myCommand.Parameters.AddWithValue("@mvarParentRoot", mvarParentRoot)
        Try
            myCommand.ExecuteNonQuery()
            If mvarID = 0 Then
                'Update the object's ID after saved into database
                Dim newCmd As New OleDb.OleDbCommand

                newCmd.Connection = ACCWork
                ' The ID is read on the same connection right after the insert, so it reflects
                ' that insert.
                newCmd.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = newCmd.ExecuteScalar()
                    newCmd = Nothing
                Catch ex As Exception
                    newCmd = Nothing
                    ' If the ID cannot be read, the error is shown, but Save still returns True
                    ' and mvarID stays 0.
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
    ''' <summary>
    ''' Takes the next creation number and sets the default table base name. Every stored-procedure
    ''' name built from TableName starts from this base name.
    ''' </summary>
    Public Sub New()
        mintCount = mintCount + 1
        mvarCountMe = mintCount
        TableName = "DATA_FOGroupFolioPayment"
    End Sub
#Region " Special Functions and procedures "
    ''' <summary>
    ''' Builds the object against another table. The default name is set first and then replaced by
    ''' Table, which renames every procedure built from TableName.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        mintCount = mintCount + 1
        mvarCountMe = mintCount
        TableName = "DATA_FOGroupFolioPayment"
        TableName = Table
    End Sub
    ''' <summary>
    ''' Writes this payment into a ListView row. If given a ListView, it appends a new row. If given
    ''' a ListViewItem, it overwrites that row. The columns filled depend on the number of columns
    ''' in the view, and Tag always points back to this object.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object) As Boolean
        Try
            Dim lvi As ListViewItem
            Dim lsv As ListView
            If TypeOf Lv Is ListView Then
                lsv = CType(Lv, ListView)
                lvi = lsv.Items.Add("")
                Dim nCount, j As Integer
                nCount = lsv.Columns.Count
                ' A new item already has one subitem for its Text. This loop adds one more per
                ' column, so index 1 up to the column count is always valid.
                For j = 1 To nCount
                    lvi.SubItems.Add("")
                Next
            Else
                lvi = CType(Lv, ListViewItem)
                lsv = lvi.ListView
            End If
            With lvi
                .Tag = Me
                ' Only column counts 1 to 5 fill any text. With any other count the row keeps its
                ' blank cells but still has Tag set.
                Select Case lsv.Columns.Count
                    Case 1
                        .Text = mvarPaymentBy.Ten
                    Case 2
                        .Text = mvarPaymentBy.Ten
                        .SubItems(1).Text = mvarSoTien
                    Case 3
                        .Text = mvarPaymentBy.Ten
                        .SubItems(1).Text = mvarSoTien
                        .SubItems(2).Text = mvarCCMadeBy.Ten
                    Case 4
                        .Text = mvarPaymentBy.Ten
                        .SubItems(1).Text = mvarSoTien
                        .SubItems(2).Text = mvarExchangeRate
                        .SubItems(3).Text = mvarCCMadeBy.Ten
                    Case 5
                        ' The five-column layout shows date, room, full payment name, formatted
                        ' amount and user name. The user name is filled only if the user object
                        ' was loaded.
                        .Text = mvarNgayThang
                        .SubItems(1).Text = mvarSoPhong
                        .SubItems(2).Text = PaymentFullName
                        ' The "#" digits suppress a leading zero, so 1234.5 becomes "1,234.50",
                        ' while 0.5 becomes ".50".
                        .SubItems(3).Text = mvarSoTien.ToString("###,###,###,###.00")
                        .SubItems(4).Text = mvarNguoiDung.UserName
                End Select
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Refreshes the existing row at position nPos instead of adding one. No subitems are created,
    ''' so the row must already have enough cells. A bad index throws, shows the error and returns
    ''' False.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Try
            Dim lvi As ListViewItem
            Dim lsv As ListView
            If TypeOf Lv Is ListView Then
                lsv = CType(Lv, ListView)
                lvi = lsv.Items(nPos)
            Else
                lvi = CType(Lv, ListViewItem)
                lsv = lvi.ListView
            End If
            With lvi
                .Tag = Me
                Select Case lsv.Columns.Count
                    Case 1
                        .Text = mvarPaymentBy.Ten
                    Case 2
                        .Text = mvarPaymentBy.Ten
                        .SubItems(1).Text = mvarSoTien
                    Case 3
                        .Text = mvarPaymentBy.Ten
                        .SubItems(1).Text = mvarSoTien
                        .SubItems(2).Text = mvarCCMadeBy.Ten
                    Case 4
                        .Text = mvarPaymentBy.Ten
                        .SubItems(1).Text = mvarSoTien
                        .SubItems(2).Text = mvarExchangeRate
                        .SubItems(3).Text = mvarCCMadeBy.Ten
                    Case 5
                        .Text = mvarNgayThang
                        .SubItems(1).Text = mvarSoPhong
                        .SubItems(2).Text = PaymentFullName
                        .SubItems(3).Text = mvarSoTien.ToString("###,###,###,###.00")
                        .SubItems(4).Text = mvarNguoiDung.UserName
                End Select
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns a copy of this payment with ID 0, so its next Save inserts a new row. When IsSave is
    ''' True, it saves at once to the SQL database, or to Access when IsAccess is True.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As BFOPayment
        Try
            Copy = New BFOPayment
            ' The new object built above is discarded in favour of a shallow clone. The lookup
            ' objects and the user object are shared with the original, so changing Copy.PaymentBy
            ' also changes this object.
            Copy = CType(Me.MemberwiseClone(), BFOPayment)
            ' The clone takes the current mintCount, which is the number the discarded constructor
            ' just consumed. With mintCount at 4, the line above raises it to 5, and the copy's
            ' Count becomes 5.
            Copy.mvarCountMe = mintCount
            Copy.ID = 0
            If IsSave Then
                If Not IsAccess Then
                    Copy.Save()
                Else
                    Copy.Save(True)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
#Region " Methods Delete & DeleteByParent "
    ''' <summary>
    ''' Deletes this row by ID through TableName &amp; "_Delete". An unsaved object (ID 0) returns
    ''' True without touching the database.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim myCommand As New SqlCommand
        If mvarID = 0 Then Return True
        myCommand = New SqlCommand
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
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDb.OleDbCommand
        If mvarID = 0 Then Return True
        myCommand = New OleDb.OleDbCommand
        myCommand.CommandText = TableName & "_Delete"
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
        End Try
        myCommand = Nothing
    End Function
    ''' <summary>
    ''' Sends only mvarParent to the _Delete_ByParent procedure. The zero check is on mvarID, so an
    ''' unsaved object returns True without calling it.
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        Dim myCommand As New SqlCommand
        If mvarID = 0 Then Return True
        myCommand = New SqlCommand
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
    ''' <summary>
    ''' The Access version of DeleteByParent, run on ACCWork with the same mvarID check.
    ''' </summary>
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDb.OleDbCommand
        If mvarID = 0 Then Return True
        myCommand = New OleDb.OleDbCommand
        myCommand.CommandText = TableName & "_Delete_ByParent"
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteByParent = False
        End Try
        myCommand = Nothing
    End Function
    ''' <summary>
    ''' Builds the display name from the method. For cash, the currency name is appended. For credit
    ''' card, the card-issuer name is appended. For any other method, only the trimmed method name
    ''' is used. With names "Cash" and "VND" it gives "Cash - VND".
    ''' </summary>
    Public ReadOnly Property PaymentFullName() As String
        Get
            Select Case mvarPaymentBy.ID
                Case mConts.mIDCash
                    PaymentFullName = mvarPaymentBy.Ten.Trim & " - " & mvarDonViTienTe.Ten.Trim
                Case mConts.mIDCreditCard
                    PaymentFullName = mvarPaymentBy.Ten.Trim & " - " & mvarCCMadeBy.Ten.Trim
                Case Else
                    PaymentFullName = mvarPaymentBy.Ten.Trim
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Returns the currency ID as text when it is positive. Otherwise it returns the card-issuer ID
    ''' when that is positive, and otherwise "". The first true case wins: currency 2 and card 3
    ''' give "2".
    ''' </summary>
    Public ReadOnly Property GetChildCode() As String
        Get
            Select Case True
                Case mvarDonViTienTe.ID > 0
                    GetChildCode = mvarDonViTienTe.ID.ToString
                Case mvarCCMadeBy.ID > 0
                    GetChildCode = mvarCCMadeBy.ID.ToString
                Case Else
                    GetChildCode = ""
            End Select
            Return GetChildCode.Trim
        End Get
    End Property
    ''' <summary>
    ''' Copies this payment onto a folio line with the payment flag, ParentRoot set to this ID and
    ''' the given Parent. The amount goes to ThanhTien1, rounded to 2 decimals. If mObj is Nothing,
    ''' a new folio is created with this object's connection and IO method and handed back through
    ''' the ByRef argument.
    ''' </summary>
    Public Overridable Function Cast(ByRef mObj As BFOFolio _
, ByRef mObjParentID As Integer _
, Optional ByVal dLocal As Double = 0 _
, Optional ByVal sCCNumber As String = "" _
) As Boolean
        Try
            If mObj Is Nothing Then
                mObj = New BFOFolio
                mObj.DBWork = DBWork
                mObj.DataIOMethod = DataIOMethod
            End If
            mObj.FlagParent = BH.TypeFlagParent._9_Payment
            mObj.ParentRoot = mvarID
            mObj.Parent = mObjParentID
            ' The description adds the local amount when it is non-zero. Otherwise it adds the
            ' card number when one is given. Otherwise it is the name alone. Local 1500000 gives
            ' "name(1,500,000.00)", and card "1234" gives "name(No: 1234)".
            If dLocal <> 0 Then
                mObj.DienGiai = PaymentFullName & "(" & dLocal.ToString("###,###,###,###.00") & ")"
            ElseIf sCCNumber.Trim <> "" Then
                mObj.DienGiai = PaymentFullName & "(No: " & sCCNumber.Trim & ")"
            Else
                mObj.DienGiai = PaymentFullName
            End If
            mObj.NgayThang = mvarNgayThang
            mObj.SoLuong = mvarPaymentBy.ID
            ' The folio's existing status is kept as it is. This differs from the correction
            ' overload, which forces the pay status.
            mObj.Status = mObj.Status
            mObj.Tag = BH.TypeTagDetailsObject._9_Thanh_Toan
            mObj.FlagType = BH.TypeFlagTypePost._1_Cong_
            mObj.ThanhTien1 = Math.Round(mvarSoTien, 2)
            ' The account code must be set after the other fields. Combinations it does not map
            ' leave MaTK as it was.
            GhiMaTK(mObj)
            ' IDChild is set only when a currency or card issuer is present. Otherwise a reused
            ' folio keeps its old value.
            If GetChildCode.Trim <> "" Then
                mObj.IDChild = GetChildCode
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObj.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Chooses the folio account code from the method ID, and for method 1 from the currency ID,
    ''' and for method 2 from the card-issuer ID. Any ID not listed leaves MaTK unchanged, and the
    ''' function still returns True.
    ''' </summary>
    Private Function GhiMaTK(ByRef mObj As BFOFolio) As Boolean
        Try
            Select Case mvarPaymentBy.ID
                Case 1
                    Select Case mvarDonViTienTe.ID
                        Case 2
                            mObj.MaTK = "90002"
                        Case 1
                            mObj.MaTK = "90001"
                    End Select
                Case 3
                    mObj.MaTK = "90008"
                Case 2
                    Select Case mvarCCMadeBy.ID
                        Case 3
                            mObj.MaTK = "90005"
                        Case 4
                            mObj.MaTK = "90006"
                        Case 5
                            mObj.MaTK = "90007"
                        Case 2
                            mObj.MaTK = "90004"
                        Case 1
                            mObj.MaTK = "90003"
                        Case 9
                            mObj.MaTK = "90012"
                    End Select
                Case 6
                    mObj.MaTK = "90010"
                Case 4
                    mObj.MaTK = "90009"
                Case 5
                    mObj.MaTK = "90011"
            End Select
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObj.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Fills a folio line the same way as the other Cast, but the description is always just
    ''' PaymentFullName. The unrounded amount goes to ThanhTien, and the status is forced to the pay
    ''' value.
    ''' </summary>
    Public Overridable Function Cast(ByRef mObj As BFOFolio _
, ByRef mObjParentID As Integer _
, ByVal bIsCorrection As Boolean _
) As Boolean
        Try
            If mObj Is Nothing Then
                mObj = New BFOFolio
                mObj.DBWork = DBWork
                mObj.DataIOMethod = DataIOMethod
            End If
            mObj.FlagParent = BH.TypeFlagParent._9_Payment
            mObj.ParentRoot = mvarID
            mObj.Parent = mObjParentID
            mObj.DienGiai = PaymentFullName
            mObj.NgayThang = mvarNgayThang
            mObj.ThanhTien = mvarSoTien
            mObj.SoLuong = mvarPaymentBy.ID
            mObj.Status = BH.TypeStatus._9_Pay
            mObj.Tag = BH.TypeTagDetailsObject._9_Thanh_Toan
            mObj.FlagType = BH.TypeFlagTypePost._1_Cong_
            GhiMaTK(mObj)
            If GetChildCode.Trim <> "" Then
                mObj.IDChild = GetChildCode
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObj.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Writes only ID and Parent through a fixed-name procedure. Every other field is left as
    ''' stored.
    ''' </summary>
    Public Function UpdateParent() As Boolean
        Try
            Dim myCommand As New SQLCommand
            myCommand.Connection = DBWork
            myCommand.CommandText = "DATA_FOGroupFolioPayment_UpdateParent"
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
            myCommand.CommandType = CommandType.StoredProcedure
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Changes a payment's status by ID without loading it. It works on any open connection passed
    ''' in. The enum goes in as its integer value, and the user ID defaults to 0.
    ''' </summary>
    Public Shared Function UpdateStatus(ByRef DBW As SqlConnection, ByVal nID As Integer, ByVal nStatus As TypeStatus, Optional ByVal nIDNguoiDung As Integer = 0) As Boolean
        Try
            Dim myCommand As New SQLCommand
            myCommand.Connection = DBW
            myCommand.CommandText = "DATA_FOGroupFolioPayment_UpdateStatus"
            myCommand.Parameters.AddWithValue("@mvarID", nID)
            myCommand.Parameters.AddWithValue("@mvarStatus", nStatus)
            myCommand.Parameters.AddWithValue("@mvarNguoiDung", nIDNguoiDung)
            myCommand.CommandType = CommandType.StoredProcedure
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Update Status Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Deletes by parent root and location through a fixed-name procedure. Errors are shown under
    ''' the same "Update Status Payment" title that UpdateStatus uses.
    ''' </summary>
    Public Shared Function DeleteByParentRootAndLocation(ByRef DBW As SqlConnection _
, ByVal nParentRoot As Integer _
, ByVal nLocation As Integer _
 ) As Boolean
        Try
            Dim myCommand As New SQLCommand
            myCommand.Connection = DBW
            myCommand.CommandText = "DATA_FOGroupFolioPayment_Delete_ByParentRootAndLocation"
            myCommand.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
            myCommand.Parameters.AddWithValue("@mvarLocation", nLocation)
            myCommand.CommandType = CommandType.StoredProcedure
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Update Status Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Deletes a single row by ID through its own procedure, so it needs no loaded object.
    ''' </summary>
    Public Shared Function DeleteByID(ByRef DBW As SqlConnection, ByVal nID As Integer) As Boolean
        Try
            Dim myCommand As New SQLCommand
            myCommand.Connection = DBW
            myCommand.CommandText = "DATA_FOGroupFolioPayment_Delete_ByID"
            myCommand.Parameters.AddWithValue("@mvarID", nID)
            myCommand.CommandType = CommandType.StoredProcedure
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Update Status Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns the ID the procedure finds for this parent root and location, or 0.
    ''' </summary>
    Public Shared Function GetIDByParentRootAndLocation(ByRef DBW As SqlConnection _
, ByVal nParentRoot As Integer _
, ByVal nLocation As Integer _
 ) As Integer
        Try
            Dim myCommand As New SQLCommand
            myCommand.Connection = DBW
            myCommand.CommandText = "DATA_FOGroupFolioPayment_GetID_ByParentRootAndLocation"
            myCommand.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
            myCommand.Parameters.AddWithValue("@mvarLocation", nLocation)
            myCommand.CommandType = CommandType.StoredProcedure
            ' A DBNull result returns 0. An empty result gives Nothing, which also converts to 0,
            ' and so does an exception, through the default return value.
            Dim obj As Object = myCommand.ExecuteScalar
            If Not IsDBNull(obj) Then
                Return CType(obj, Integer)
            Else
                Return 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Update Status Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
End Namespace

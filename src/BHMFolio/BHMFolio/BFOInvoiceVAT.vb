' Maps one VAT invoice record between SQL Server or an OleDb connection, held in private fields,
' and shows it in a dialog or a ListView row. Each Load variant runs a stored procedure and hands
' its reader to GetObject. GetObject fills the fields by column position, closes the reader and
' then loads the linked user object over the same connection. Save and Delete send the fields
' back, and Save picks insert or update by whether ID is still zero; the SQL Save can also write
' an audit entry. Shared helpers run status updates, deletes and lookups on a connection the
' caller passes in, with no instance needed.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports FentaNor.ZENLETECBaseDataClass
Imports BHMDefine05
Namespace BHMFolio
''' <summary>
''' Each instance holds one invoice row. TableName, DBWork, ACCWork, DataIOMethod and Title are not
''' declared here and come from the base class; most procedure names are built from TableName.
''' </summary>
Public Class BFOInvoiceVAT
    Inherits FentaNor.ZENLETECBaseDataClass
    ''' <summary>
    ''' Shared by all instances and raised by one in each constructor, so it counts the instances
    ''' created so far.
    ''' </summary>
    Private Shared mvarCount As Integer
    ''' <summary>
    ''' This instance's sequence number, copied from mvarCount at construction and returned by
    ''' Count. Copy overwrites it with the current mvarCount instead of taking a new number.
    ''' </summary>
    Private mvarCountMe As Integer
    ''' <summary>
    ''' When True (the default), the SQL Save writes an audit entry after storing the row. The OleDb
    ''' Save never reads this flag.
    ''' </summary>
    Private mvarIsSpyAction As Boolean = True
    ''' <summary>
    ''' Only stored and returned by ReportFileName; no code in this class reads it.
    ''' </summary>
    Private mvarReportFileName As String
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property
    Public Property IsSpyAction() As Boolean
        Get
            IsSpyAction = mvarIsSpyAction
        End Get
        Set(ByVal vdata As Boolean)
            mvarIsSpyAction = vdata
        End Set
    End Property

    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal vdata As String)
            mvarReportFileName = vdata
        End Set
    End Property
    ''' <summary>
    ''' Text for mvarStatus, used in the ListView's last column. A value outside the three enum
    ''' members matches no Case, and the property returns Nothing.
    ''' </summary>
    Public ReadOnly Property ShowStatus() As String
        Get
            Select Case mvarStatus
                Case TypeStatusInvoice.Active
                    Return "Active"
                Case TypeStatusInvoice.Cancellation
                    Return "Cancelled"
                Case TypeStatusInvoice.Continue
                    Return "Continue"
            End Select
        End Get
    End Property
    Private mvarSoTienThue As Double
    Public Property SoTienThue() As Double
        Get
            SoTienThue = mvarSoTienThue
        End Get
        Set(ByVal value As Double)
            mvarSoTienThue = value
        End Set
    End Property
    ''' <summary>
    ''' Used together with So by LoadBySerVaSo; it stays empty unless it is set or loaded.
    ''' </summary>
    Private mvarSeri As String = ""
    Public Property Seri() As String
        Get
            Seri = mvarSeri
        End Get
        Set(ByVal value As String)
            mvarSeri = value
        End Set
    End Property
    Private mvarID As Integer
    Private mvarParent As Integer
    Private mvarParentRoot As Integer
    ''' <summary>
    ''' 1/1/1900 marks a date as not set. ShowObject shows the current time instead of this value.
    ''' </summary>
    Private mvarNgayThang As Date = #1/1/1900#
    Private mvarSo As String = ""
    Private mvarSoTien As Double
    Private mvarPTThanhToan As String = ""
    Private mvarDVTienTe As Integer
    ''' <summary>
    ''' Created with every instance. GetObject sets only its ID from the row and then calls its Load
    ''' to fill the rest. Copy shares this same object with the original, because MemberwiseClone
    ''' copies references, not objects.
    ''' </summary>
    Private mvarNguoiDung As New BNH_SECURYTY05.BSNguoiDung
    Private mvarCapDo As Integer
    Private mvarTGTN As Date = #1/1/1900#
    ''' <summary>
    ''' A new instance and a NULL column both leave this at 0, which is Active.
    ''' </summary>
    Private mvarStatus As TypeStatusInvoice
    ''' <summary>
    ''' Exposed through FlagType as an Integer, so reads and writes convert implicitly between this
    ''' enum and its number.
    ''' </summary>
    Private mvarFlagType As BNHDefineApps.TypeOutetCode
    Private mvarIsContinue As Boolean
    Private mvarGroupMe As Integer
    Private mvarFolio As Integer
    Private mvarGuestName As String = ""
    Private mvarCompany As String = ""
    Private mvarAddress As String = ""
    Private mvarVATCode As String = ""
    Private mvarInHouse As Integer
#Region "Public Property"
    ''' <summary>
    ''' 0 means the row is not yet stored. Save then inserts, Delete and DeleteByParent do nothing,
    ''' and ShowObject disables printing.
    ''' </summary>
    Public Property [ID]() As Integer
        Get
            ID = mvarID
        End Get
        Set(ByVal value As Integer)
            mvarID = value
        End Set


    End Property
    ''' <summary>
    ''' Key sent by DeleteByParent to remove every row that shares it.
    ''' </summary>
    Public Property [Parent]() As Integer
        Get
            [Parent] = mvarParent
        End Get
        Set(ByVal value As Integer)
            mvarParent = value
        End Set


    End Property

    Public Property [ParentRoot]() As Integer
        Get
            [ParentRoot] = mvarParentRoot
        End Get
        Set(ByVal value As Integer)
            mvarParentRoot = value
        End Set


    End Property

    Public Property [NgayThang]() As Date
        Get
            [NgayThang] = mvarNgayThang
        End Get
        Set(ByVal value As Date)
            mvarNgayThang = value
        End Set


    End Property

    Public Property [So]() As String
        Get
            [So] = mvarSo
        End Get
        Set(ByVal value As String)
            mvarSo = value
        End Set


    End Property

    Public Property [SoTien]() As Double
        Get
            [SoTien] = mvarSoTien
        End Get
        Set(ByVal value As Double)
            mvarSoTien = value
        End Set


    End Property

    Public Property [PTThanhToan]() As String
        Get
            [PTThanhToan] = mvarPTThanhToan
        End Get
        Set(ByVal value As String)
            mvarPTThanhToan = value
        End Set


    End Property

    Public Property [DVTienTe]() As Integer
        Get
            [DVTienTe] = mvarDVTienTe
        End Get
        Set(ByVal value As Integer)
            mvarDVTienTe = value
        End Set


    End Property

    Public Property [NguoiDung]() As BNH_SECURYTY05.BSNguoiDung
        Get
            [NguoiDung] = mvarNguoiDung
        End Get
        Set(ByVal value As BNH_SECURYTY05.BSNguoiDung)
            mvarNguoiDung = value
        End Set


    End Property

    Public Property [CapDo]() As Integer
        Get
            [CapDo] = mvarCapDo
        End Get
        Set(ByVal value As Integer)
            mvarCapDo = value
        End Set


    End Property

    Public Property [TGTN]() As Date
        Get
            [TGTN] = mvarTGTN
        End Get
        Set(ByVal value As Date)
            mvarTGTN = value
        End Set


    End Property

    Public Property Status() As TypeStatusInvoice
        Get
            Status = mvarStatus
        End Get
        Set(ByVal value As TypeStatusInvoice)
            mvarStatus = value
        End Set


    End Property

    Public Property [FlagType]() As Integer
        Get
            [FlagType] = mvarFlagType
        End Get
        Set(ByVal value As Integer)
            mvarFlagType = value
        End Set


    End Property

    Public Property [IsContinue]() As Boolean
        Get
            [IsContinue] = mvarIsContinue
        End Get
        Set(ByVal value As Boolean)
            mvarIsContinue = value
        End Set


    End Property

    Public Property [GroupMe]() As Integer
        Get
            [GroupMe] = mvarGroupMe
        End Get
        Set(ByVal value As Integer)
            mvarGroupMe = value
        End Set


    End Property

    Public Property [Folio]() As Integer
        Get
            [Folio] = mvarFolio
        End Get
        Set(ByVal value As Integer)
            mvarFolio = value
        End Set


    End Property

    Public Property [GuestName]() As String
        Get
            [GuestName] = mvarGuestName
        End Get
        Set(ByVal value As String)
            mvarGuestName = value
        End Set


    End Property

    Public Property [Company]() As String
        Get
            [Company] = mvarCompany
        End Get
        Set(ByVal value As String)
            mvarCompany = value
        End Set


    End Property

    Public Property [Address]() As String
        Get
            [Address] = mvarAddress
        End Get
        Set(ByVal value As String)
            mvarAddress = value
        End Set


    End Property

    Public Property [VATCode]() As String
        Get
            [VATCode] = mvarVATCode
        End Get
        Set(ByVal value As String)
            mvarVATCode = value
        End Set


    End Property

    Public Property [InHouse]() As Integer
        Get
            [InHouse] = mvarInHouse
        End Get
        Set(ByVal value As Integer)
            mvarInHouse = value
        End Set


    End Property


#End Region

    ''' <summary>
    ''' Opens frmInvoiceVAT modally on this object. It returns True only when the dialog closes with
    ''' OK; Cancel or an exception leave the result False. The form gets this object and the
    ''' optional login before PrepareControls and ShowObject run, and SetStatusControls runs after
    ''' the fields are in the controls. The form is disposed here, so the caller must not reuse it.
    ''' </summary>
    Public Overridable Function Show(Optional ByRef frmCaption As String = "", Optional ByRef mObjLogin As BNH_SECURYTY05.BSNguoiDung = Nothing) As Boolean
        Dim frmObject As New frmInvoiceVAT
        Try
            With frmObject
                ' A blank or whitespace caption keeps the form's own title.
                If Trim(frmCaption) <> "" Then
                    .Text = frmCaption
                End If
                .mObject = Me
                ' With no login argument, the form keeps whatever UserLogin it already has.
                If Not mObjLogin Is Nothing Then
                    .UserLogin = mObjLogin
                End If

                .PrepareControls()
                ShowObject(frmObject)
                .SetStatusControls()
                .ShowDialog()
                If .DialogResult = Windows.Forms.DialogResult.OK Then Show = True
                .Dispose()
            End With
            frmObject = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies every field into frmRef's controls. A numeric field that is 0 shows as "0". Other
    ''' numbers use "###,###,###,###.00" with the current culture's separators, so 1234567 shows as
    ''' "1,234,567.00" and 5 shows as "5.00". Returns False after a message if any assignment
    ''' throws.
    ''' </summary>
    Friend Function ShowObject(ByRef frmRef As frmInvoiceVAT) As Boolean
        Try
            With frmRef
                .txtParentRoot.Text = IIf(mvarParentRoot <> 0, mvarParentRoot.ToString("###,###,###,###.00"), 0)
                ' A date still at the 1/1/1900 marker shows the current time, so a new invoice
                ' opens with today's date filled in.
                .txtNgayThang.Text = IIf(mvarNgayThang <> #1/1/1900#, mvarNgayThang, Now)
                .txtSo.Text = mvarSo
                .txtSoTien.Text = IIf(mvarSoTien <> 0, mvarSoTien.ToString("###,###,###,###.00"), 0)
                .txtPTThanhToan.Text = mvarPTThanhToan
                .txtDVTienTe.Text = IIf(mvarDVTienTe <> 0, mvarDVTienTe.ToString("###,###,###,###.00"), 0)
                ' FindStringExact returns -1 when the trimmed user name is not among the combo's
                ' items, and -1 clears the selection. The items must already be loaded for a
                ' match.
                .cboNguoiDung.SelectedIndex = .cboNguoiDung.FindStringExact(mvarNguoiDung.UserName.Trim)
                .txtCapDo.Text = IIf(mvarCapDo <> 0, mvarCapDo.ToString("###,###,###,###.00"), 0)
                .txtTGTN.Text = IIf(mvarTGTN <> #1/1/1900#, mvarTGTN, Now)
                ' Status is shown as its number: Active (0) gives "0", Cancellation gives "1.00"
                ' and Continue gives "2.00".
                .txtStatus.Text = IIf(mvarStatus <> 0, CInt(mvarStatus).ToString("###,###,###,###.00"), 0)
                .txtFlagType.Text = IIf(mvarFlagType <> 0, CInt(mvarFlagType).ToString("###,###,###,###.00"), 0)
                .chkIsContinue.Checked = mvarIsContinue
                .txtGroupMe.Text = IIf(mvarGroupMe <> 0, mvarGroupMe.ToString("###,###,###,###.00"), 0)
                .txtFolio.Text = IIf(mvarFolio <> 0, mvarFolio.ToString("###,###,###,###.00"), 0)
                .txtGuestName.Text = mvarGuestName
                .txtCompany.Text = mvarCompany
                .txtAddress.Text = mvarAddress
                .txtVATCode.Text = mvarVATCode
                .txtInHouse.Text = IIf(mvarInHouse <> 0, mvarInHouse.ToString("###,###,###,###.00"), 0)
                ' This method only ever disables the print button. An unsaved invoice cannot be
                ' printed from the form, and nothing here enables the button again.
                If [ID] = 0 Then
                    .cmdPrint.Enabled = False
                End If
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads at most one row from an OleDb reader into the fields, using the same positions as the
    ''' SqlDataReader overload. It then closes the reader and reloads mvarNguoiDung through ACCWork
    ''' with Load(True). IsAccess is never read; it only keeps this overload distinct. If no row
    ''' comes back, the fields keep their earlier values and the method still returns True.
    ''' </summary>
    Private Function GetObject(ByRef myReader As OleDbDataReader, ByRef IsAccess As Boolean) As Boolean
        Try

            ' Only the first row is used; any further rows are ignored.
            If myReader.Read Then
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarParentRoot = IIf(myReader.IsDBNull(2), 0, myReader.GetValue(2))
                mvarNgayThang = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarSo = IIf(myReader.IsDBNull(4), "", myReader.GetValue(4))
                mvarSoTien = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarPTThanhToan = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))
                mvarDVTienTe = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8))
                mvarCapDo = IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9))
                mvarTGTN = IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10))
                mvarStatus = IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11))
                mvarFlagType = IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12))
                mvarIsContinue = IIf(myReader.IsDBNull(13), False, myReader.GetValue(13))
                mvarGroupMe = IIf(myReader.IsDBNull(14), 0, myReader.GetValue(14))
                mvarFolio = IIf(myReader.IsDBNull(15), 0, myReader.GetValue(15))
                mvarGuestName = IIf(myReader.IsDBNull(16), "", myReader.GetValue(16))
                mvarCompany = IIf(myReader.IsDBNull(17), "", myReader.GetValue(17))
                mvarAddress = IIf(myReader.IsDBNull(18), "", myReader.GetValue(18))
                mvarVATCode = IIf(myReader.IsDBNull(19), "", myReader.GetValue(19))
                mvarInHouse = IIf(myReader.IsDBNull(20), 0, myReader.GetValue(20))
                mvarSeri = IIf(myReader.IsDBNull(21), "", myReader.GetValue(21))
                mvarSoTienThue = IIf(myReader.IsDBNull(22), 0, myReader.GetValue(22))
            End If
            ' Closed before the user lookup reuses ACCWork. The user object is given this
            ' instance's connection and IO method first, so its Load runs on the same database.
            myReader.Close()
            mvarNguoiDung.ACCWork = Me.ACCWork
            mvarNguoiDung.DataIOMethod = Me.DataIOMethod
            mvarNguoiDung.Load(True)
            Return True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Fills the fields from the first row of a SqlDataReader, turning NULL columns into 0, "" or
    ''' False, and then loads the linked user over DBWork. A reader with no rows leaves every field
    ''' unchanged and still returns True, so the result does not tell a caller whether a row was
    ''' found.
    ''' </summary>
    Private Function GetObject(ByRef myReader As SqlClient.SqlDataReader) As Boolean
        Try
            If myReader.Read Then
                ' Columns 0 to 22 are read by position and must line up with the Load procedures'
                ' result sets.
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarParentRoot = IIf(myReader.IsDBNull(2), 0, myReader.GetValue(2))
                mvarNgayThang = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarSo = IIf(myReader.IsDBNull(4), "", myReader.GetValue(4))
                mvarSoTien = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarPTThanhToan = IIf(myReader.IsDBNull(6), "", myReader.GetValue(6))
                mvarDVTienTe = IIf(myReader.IsDBNull(7), 0, myReader.GetValue(7))
                ' Only the user's ID comes from this row; the rest of the user is loaded after the
                ' reader is closed.
                mvarNguoiDung.ID = IIf(myReader.IsDBNull(8), 0, myReader.GetValue(8))
                mvarCapDo = IIf(myReader.IsDBNull(9), 0, myReader.GetValue(9))
                mvarTGTN = IIf(myReader.IsDBNull(10), 0, myReader.GetValue(10))
                mvarStatus = IIf(myReader.IsDBNull(11), 0, myReader.GetValue(11))
                mvarFlagType = IIf(myReader.IsDBNull(12), 0, myReader.GetValue(12))
                mvarIsContinue = IIf(myReader.IsDBNull(13), False, myReader.GetValue(13))
                mvarGroupMe = IIf(myReader.IsDBNull(14), 0, myReader.GetValue(14))
                mvarFolio = IIf(myReader.IsDBNull(15), 0, myReader.GetValue(15))
                mvarGuestName = IIf(myReader.IsDBNull(16), "", myReader.GetValue(16))
                mvarCompany = IIf(myReader.IsDBNull(17), "", myReader.GetValue(17))
                mvarAddress = IIf(myReader.IsDBNull(18), "", myReader.GetValue(18))
                mvarVATCode = IIf(myReader.IsDBNull(19), "", myReader.GetValue(19))
                mvarInHouse = IIf(myReader.IsDBNull(20), 0, myReader.GetValue(20))
                mvarSeri = IIf(myReader.IsDBNull(21), "", myReader.GetValue(21))
                mvarSoTienThue = IIf(myReader.IsDBNull(22), 0, myReader.GetValue(22))

            End If
            ' A SqlConnection allows only one open reader unless MARS is enabled, so this reader
            ' must be closed before mvarNguoiDung.Load runs on DBWork.
            myReader.Close()
            mvarNguoiDung.DBWork = Me.DBWork
            mvarNguoiDung.DataIOMethod = Me.DataIOMethod
            mvarNguoiDung.Load()
            Return True
        Catch ex As Exception
            If Not myReader.IsClosed Then myReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Loads the row whose ID equals the current mvarID, so ID must be set first. The procedure is
    ''' TableName_Load: with the default table that is DATA_FOInvoiceVAT_Load, and New(Table)
    ''' changes the prefix. Returns False when the command or GetObject fails.
    ''' </summary>
    Public Overrides Function Load() As Boolean

        Dim mySelectCommand As New SqlCommand
        Dim mySQL As String
        Try
            mySQL = Me.TableName & "_Load"
            mySelectCommand.CommandText = mySQL
            mySelectCommand.Connection = Me.DBWork
            mySelectCommand.Parameters.AddWithValue("@mvarID", mvarID)
            mySelectCommand.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlClient.SqlDataReader = mySelectCommand.ExecuteReader
            If Not GetObject(myReader) Then Return False
            myReader = Nothing
            mySelectCommand = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim mySelectCommand As New OleDbCommand
        Dim mySQL As String
        Try
            mySQL = Me.TableName & "_Load"
            mySelectCommand.CommandText = mySQL
            mySelectCommand.Connection = Me.ACCWork
            mySelectCommand.Parameters.AddWithValue("@mvarID", mvarID)
            mySelectCommand.CommandType = CommandType.StoredProcedure
            Dim myReader As OleDbDataReader = mySelectCommand.ExecuteReader
            If Not GetObject(myReader, True) Then Return False
            myReader = Nothing
            mySelectCommand = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Function
    ''' <summary>
    ''' Looks up the invoice by the current mvarSo through TableName_Load_BySo, so So must be set
    ''' first. A match overwrites every field, including ID.
    ''' </summary>
    Public Function LoadBySo() As Boolean

        Dim mySelectCommand As New SqlCommand
        Dim mySQL As String
        Try
            mySQL = Me.TableName & "_Load_BySo"
            mySelectCommand.CommandText = mySQL
            mySelectCommand.Connection = Me.DBWork
            mySelectCommand.Parameters.AddWithValue("@mvarSo", mvarSo)
            mySelectCommand.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlClient.SqlDataReader = mySelectCommand.ExecuteReader
            If Not GetObject(myReader) Then Return False
            mySelectCommand = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Runs DATA_FOInvoiceVAT_Load_LastSeri on the caller's connection and returns the first column
    ''' of the first row as a string. No rows gives Nothing. On error it shows a message captioned
    ''' "Seri" and returns Nothing.
    ''' </summary>
    Public Shared Function Get_LastSeri_FO(ByRef DBW As SqlClient.SqlConnection) As String
        Dim mySelectCommand As New SqlCommand
        Dim mySQL As String
        Try
            mySQL = "DATA_FOInvoiceVAT_Load_LastSeri"
            mySelectCommand.CommandText = mySQL
            mySelectCommand.Connection = DBW
            mySelectCommand.CommandType = CommandType.StoredProcedure
            Get_LastSeri_FO = mySelectCommand.ExecuteScalar
            mySelectCommand = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Seri", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Same pattern as Get_LastSeri_FO, but runs the _POS procedure.
    ''' </summary>
    Public Shared Function Get_LastSeri_POS(ByRef DBW As SqlClient.SqlConnection) As String
        Dim mySelectCommand As New SqlCommand
        Dim mySQL As String
        Try
            mySQL = "DATA_FOInvoiceVAT_Load_LastSeri_POS"
            mySelectCommand.CommandText = mySQL
            mySelectCommand.Connection = DBW
            mySelectCommand.CommandType = CommandType.StoredProcedure
            Get_LastSeri_POS = mySelectCommand.ExecuteScalar
            mySelectCommand = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Seri", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads the invoice that matches both a parent root and a flag type. The procedure name is
    ''' fixed and ignores TableName, and the keys come from the arguments, not the fields. A match
    ''' replaces every field.
    ''' </summary>
    Public Function LoadByParentRoot_FlagType(ByVal nIDParentRoot As Integer, ByVal nFlagType As BNHDefineApps.TypeOutetCode) As Boolean

        Dim mySelectCommand As New SqlCommand
        Dim mySQL As String
        Try
            mySQL = "DATA_FOInvoiceVAT_Load_ByParentRoot_FlagType"
            mySelectCommand.CommandText = mySQL
            mySelectCommand.Connection = Me.DBWork
            mySelectCommand.Parameters.AddWithValue("@mvarParentRoot", nIDParentRoot)
            mySelectCommand.Parameters.AddWithValue("@mvarFlagType", nFlagType)
            mySelectCommand.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlClient.SqlDataReader = mySelectCommand.ExecuteReader
            If Not GetObject(myReader) Then Return False
            mySelectCommand = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Function LoadByGroupFolio(ByVal nGroupFolioID As Integer) As Boolean

        Dim mySelectCommand As New SqlCommand
        Dim mySQL As String
        Try
            mySQL = "DATA_FOInvoiceVAT_Load_ByFolio"
            mySelectCommand.CommandText = mySQL
            mySelectCommand.Connection = Me.DBWork
            mySelectCommand.Parameters.AddWithValue("@mvarFolio", nGroupFolioID)
            mySelectCommand.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlClient.SqlDataReader = mySelectCommand.ExecuteReader
            If Not GetObject(myReader) Then Return False
            mySelectCommand = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Both mvarSo and mvarSeri must be set beforehand, because both are sent as the lookup keys.
    ''' </summary>
    Public Function LoadBySerVaSo() As Boolean

        Dim mySelectCommand As New SqlCommand
        Dim mySQL As String
        Try
            mySQL = "DATA_FOInvoiceVAT_Load_BySeriAndSo"
            mySelectCommand.CommandText = mySQL
            mySelectCommand.Connection = Me.DBWork
            mySelectCommand.Parameters.AddWithValue("@mvarSo", mvarSo)
            mySelectCommand.Parameters.AddWithValue("@mvarSeri", mvarSeri)
            mySelectCommand.CommandType = CommandType.StoredProcedure
            Dim myReader As SqlClient.SqlDataReader = mySelectCommand.ExecuteReader
            If Not GetObject(myReader) Then Return False
            mySelectCommand = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' OleDb lookup by mvarSo over ACCWork, using the same TableName_Load_BySo procedure as
    ''' LoadBySo.
    ''' </summary>
    Public Function LoadByMa(ByRef IsAccess As Boolean) As Boolean

        Dim mySelectCommand As New OleDbCommand
        Dim mySQL As String
        Try
            mySQL = Me.TableName & "_Load_BySo"
            mySelectCommand.CommandText = mySQL
            mySelectCommand.Connection = Me.ACCWork
            mySelectCommand.Parameters.AddWithValue("@mvarSo", mvarSo)
            mySelectCommand.CommandType = CommandType.StoredProcedure
            Dim myReader As OleDbDataReader = mySelectCommand.ExecuteReader
            If Not GetObject(myReader, True) Then Return False
            mySelectCommand = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

''' <summary>
''' Writes the fields to SQL Server. ID 0 runs TableName_Insert and reads the new key back from the
''' output parameter; any other ID runs TableName_Update. After the write succeeds, an audit entry
''' is saved if IsSpyAction is True. Any failure shows a message and returns False.
''' </summary>
Public Overrides Function Save() As Boolean

        Dim mySaveCommand As New SqlCommand
        Dim isEdit As Boolean
        If mvarID = 0 Then
            mySaveCommand.CommandText = Me.TableName & "_Insert"
            ' Added as an output parameter; after ExecuteNonQuery its Value holds whatever the
            ' insert procedure returns in it.
            mySaveCommand.Parameters.AddWithValue("@mvarID", mvarID)
            mySaveCommand.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            isEdit = True
            mySaveCommand.Parameters.AddWithValue("@mvarID", mvarID)
            mySaveCommand.CommandText = Me.TableName & "_Update"
        End If

        mySaveCommand.Connection = Me.DBWork
        mySaveCommand.CommandType = CommandType.StoredProcedure
        mySaveCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        mySaveCommand.Parameters.AddWithValue("@mvarParentRoot", mvarParentRoot)
        mySaveCommand.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)
        mySaveCommand.Parameters.AddWithValue("@mvarSo", mvarSo)
        mySaveCommand.Parameters.AddWithValue("@mvarSoTien", mvarSoTien)
        mySaveCommand.Parameters.AddWithValue("@mvarPTThanhToan", mvarPTThanhToan)
        mySaveCommand.Parameters.AddWithValue("@mvarDVTienTe", mvarDVTienTe)
        mySaveCommand.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        mySaveCommand.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        ' AddWithValue stores the Date value at the moment it is added. GetServeDate therefore has
        ' to run before the @mvarTGTN parameter is created, or any date it writes into mvarTGTN
        ' would not be sent.
        BSHotelSercurity.BSHSubFunctions.GetServeDate(mvarTGTN, DBWork)
        mySaveCommand.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        mySaveCommand.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        mySaveCommand.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        mySaveCommand.Parameters.AddWithValue("@mvarIsContinue", mvarIsContinue)
        mySaveCommand.Parameters.AddWithValue("@mvarGroupMe", mvarGroupMe)
        mySaveCommand.Parameters.AddWithValue("@mvarFolio", mvarFolio)
        mySaveCommand.Parameters.AddWithValue("@mvarGuestName", mvarGuestName)
        mySaveCommand.Parameters.AddWithValue("@mvarCompany", mvarCompany)
        mySaveCommand.Parameters.AddWithValue("@mvarAddress", mvarAddress)
        mySaveCommand.Parameters.AddWithValue("@mvarVATCode", mvarVATCode)
        mySaveCommand.Parameters.AddWithValue("@mvarInHouse", mvarInHouse)
        mySaveCommand.Parameters.AddWithValue("@mvarSeri", mvarSeri)
        mySaveCommand.Parameters.AddWithValue("@mvarSoTienThue", mvarSoTienThue)

        Try
            mySaveCommand.ExecuteNonQuery()
            ' Runs only on the insert path. Once ID is set, the next Save on this object takes the
            ' update branch.
            If mvarID = 0 Then mvarID = mySaveCommand.Parameters("@mvarID").Value
            ' The audit entry is linked to mvarNguoiDung and the saved ID. It uses action 1 for a
            ' new row and 4 for an edit, table id 92, and a date filled by GetServeDate.
            If mvarIsSpyAction Then
                Dim ActionSpy As New BSHotelSercurity.BSTheoDoiHanhDong
                ActionSpy.DBWork = Me.DBWork
                ActionSpy.DataIOMethod = Me.DataIOMethod

                ActionSpy.Parent = mvarNguoiDung
                ActionSpy.ObjectID = mvarID

                If isEdit Then
                    ActionSpy.ActionID = 4
                Else
                    ActionSpy.ActionID = 1
                End If
                ActionSpy.TableID = 92
                BSHotelSercurity.BSHSubFunctions.GetServeDate(ActionSpy.NgayThang, DBWork)
                ' An exception here reaches the same handler, so Save can return False even though
                ' the invoice row was already stored.
                ActionSpy.Save()
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        mySaveCommand = Nothing
    End Function


    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean

        Dim mySaveCommand As New OleDbCommand
        If mvarID = 0 Then
            mySaveCommand.CommandText = Me.TableName & "_Insert"
        Else
            mySaveCommand.Parameters.AddWithValue("@mvarID", mvarID)
            mySaveCommand.CommandText = Me.TableName & "_Update"
        End If

        mySaveCommand.Connection = Me.ACCWork
        mySaveCommand.CommandType = CommandType.StoredProcedure
        mySaveCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        mySaveCommand.Parameters.AddWithValue("@mvarParentRoot", mvarParentRoot)
        mySaveCommand.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)
        mySaveCommand.Parameters.AddWithValue("@mvarSo", mvarSo)
        mySaveCommand.Parameters.AddWithValue("@mvarSoTien", mvarSoTien)
        mySaveCommand.Parameters.AddWithValue("@mvarPTThanhToan", mvarPTThanhToan)
        mySaveCommand.Parameters.AddWithValue("@mvarDVTienTe", mvarDVTienTe)
        mySaveCommand.Parameters.AddWithValue("@mvarNguoiDung", mvarNguoiDung.ID)
        mySaveCommand.Parameters.AddWithValue("@mvarCapDo", mvarCapDo)
        mySaveCommand.Parameters.AddWithValue("@mvarTGTN", mvarTGTN)
        mySaveCommand.Parameters.AddWithValue("@mvarStatus", mvarStatus)
        mySaveCommand.Parameters.AddWithValue("@mvarFlagType", mvarFlagType)
        mySaveCommand.Parameters.AddWithValue("@mvarIsContinue", mvarIsContinue)
        mySaveCommand.Parameters.AddWithValue("@mvarGroupMe", mvarGroupMe)
        mySaveCommand.Parameters.AddWithValue("@mvarFolio", mvarFolio)
        mySaveCommand.Parameters.AddWithValue("@mvarGuestName", mvarGuestName)
        mySaveCommand.Parameters.AddWithValue("@mvarCompany", mvarCompany)
        mySaveCommand.Parameters.AddWithValue("@mvarAddress", mvarAddress)
        mySaveCommand.Parameters.AddWithValue("@mvarVATCode", mvarVATCode)
        mySaveCommand.Parameters.AddWithValue("@mvarInHouse", mvarInHouse)
        mySaveCommand.Parameters.AddWithValue("@mvarSeri", mvarSeri)
        mySaveCommand.Parameters.AddWithValue("@mvarSoTienThue", mvarSoTienThue)
        Try
            mySaveCommand.ExecuteNonQuery()
            ' After an insert, the new key is fetched with SELECT @@IDENTITY on the same
            ' connection. If that query fails, a message is shown but Save still returns True and
            ' ID stays 0.
            If mvarID = 0 Then

                Dim myCMD As New OleDbCommand
                myCMD.Connection = Me.ACCWork
                myCMD.CommandText = "SELECT @@IDENTITY "
                Try
                    mvarID = myCMD.ExecuteScalar
                    myCMD = Nothing
                Catch ex As Exception
                    myCMD = Nothing
                    MessageBox.Show(ex.Message.ToString & "Can't get object's ID after inserted to database", Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try

            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        mySaveCommand = Nothing

    End Function
    ''' <summary>
    ''' Each construction raises the shared counter, records it as this instance's number and sets
    ''' TableName to DATA_FOInvoiceVAT.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mvarCount += 1
        mvarCountMe = mvarCount
        Me.TableName = "DATA_FOInvoiceVAT"
    End Sub
    ''' <summary>
    ''' Does the same as the default constructor, then Table replaces TableName. That changes every
    ''' procedure name built from TableName (Load, Save, Delete, DeleteByParent and the _BySo
    ''' lookups) but not the fixed-name procedures.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        MyBase.New()
        mvarCount += 1
        mvarCountMe = mvarCount
        Me.TableName = "DATA_FOInvoiceVAT"
        Me.TableName = Table
    End Sub
    ''' <summary>
    ''' Lv can be a ListView, in which case a new row is appended, or an existing ListViewItem,
    ''' which is refilled. The item's Tag is set to this object, so a selected row leads back to it.
    ''' Text is written only when the list has 7 columns; with any other count the row stays blank
    ''' apart from its Tag.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object) As Boolean
        Dim mySubItem As ListViewItem
        Dim LV1 As ListView
        Try
            If TypeOf Lv Is ListView Then
                LV1 = Lv
                mySubItem = LV1.Items.Add("")
                ' Adds Columns.Count subitems after the item's own text. With 7 columns the item
                ' has SubItems 0 to 7, which covers indexes 1 to 6 written below.
                For i As Integer = 1 To LV1.Columns.Count
                    mySubItem.SubItems.Add("")
                Next
            Else
                mySubItem = Lv
                LV1 = mySubItem.ListView
            End If
            With mySubItem
                .Tag = Me
                Select Case LV1.Columns.Count
                    Case 7
                        .Text = mvarSo
                        ' The date is turned into text with the current culture's default date
                        ' format.
                        .SubItems(1).Text = mvarNgayThang
                        .SubItems(2).Text = mvarGuestName
                        .SubItems(3).Text = mvarSoTien.ToString("###,###,###,###.00")
                        .SubItems(4).Text = mvarSoTienThue.ToString("###,###,###,###.00")
                        .SubItems(5).Text = mvarPTThanhToan
                        .SubItems(6).Text = ShowStatus
                End Select
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Refreshes an existing row instead of adding one. With a ListView, nPos picks the item, which
    ''' must already have at least 7 subitems for the 7-column case. When Lv is an item, nPos is not
    ''' used.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Dim mySubItem As ListViewItem
        Dim LV1 As ListView
        Try
            If TypeOf Lv Is ListView Then
                LV1 = Lv
                mySubItem = LV1.Items.Item(nPos)
            Else
                mySubItem = Lv
                LV1 = mySubItem.ListView
            End If
            With mySubItem
                .Tag = Me
                Select Case LV1.Columns.Count
                    Case 7
                        .Text = mvarSo
                        .SubItems(1).Text = mvarNgayThang
                        .SubItems(2).Text = mvarGuestName
                        .SubItems(3).Text = mvarSoTien.ToString("###,###,###,###.00")
                        .SubItems(4).Text = mvarSoTienThue.ToString("###,###,###,###.00")
                        .SubItems(5).Text = mvarPTThanhToan
                        .SubItems(6).Text = ShowStatus
                End Select
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns a clone with ID 0, so saving it inserts a new row. Reference fields such as
    ''' mvarNguoiDung are shared with the original. When IsSave is True the copy is saved at once,
    ''' over SQL unless IsAccess is True, and the Save result is not checked.
    ''' </summary>
    Public Function Copy(Optional ByVal IsAccess As Boolean = False, Optional ByVal IsSave As Boolean = False) As BFOInvoiceVAT
        Try
            Copy = New BFOInvoiceVAT

            Copy = CType(Me.MemberwiseClone(), BFOInvoiceVAT)
            ' Takes the current shared count without raising it, so the copy gets the same number
            ' as the most recently created instance.
            Copy.mvarCountMe = mvarCount
            Copy.ID = 0
            If IsSave Then
                If Not IsAccess Then Copy.Save() Else Copy.Save(True)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Deletes the row with this ID through TableName_Delete. An unsaved object (ID 0) returns True
    ''' without any database call. The object's fields, including ID, are left as they were. On
    ''' error a message is shown and the result is False.
    ''' </summary>
    Public Overrides Function Delete() As Boolean

        Dim mySaveCommand As New SqlCommand
        If mvarID = 0 Then Return True
        mySaveCommand = New SqlCommand
        mySaveCommand.CommandText = Me.TableName & "_Delete"
        mySaveCommand.Connection = Me.DBWork
        mySaveCommand.CommandType = CommandType.StoredProcedure
        mySaveCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            mySaveCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        mySaveCommand = Nothing
    End Function


    ''' <summary>
    ''' OleDb form of Delete over ACCWork, with the same shortcut for ID 0.
    ''' </summary>
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean

        Dim mySaveCommand As New OleDbCommand
        If mvarID = 0 Then Return True
        mySaveCommand = New OleDbCommand
        mySaveCommand.CommandText = Me.TableName & "_Delete"
        mySaveCommand.Connection = Me.ACCWork
        mySaveCommand.CommandType = CommandType.StoredProcedure
        mySaveCommand.Parameters.AddWithValue("@mvarID", mvarID)
        Try
            mySaveCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        mySaveCommand = Nothing
    End Function
    ''' <summary>
    ''' Deletes every row that shares mvarParent through TableName_Delete_ByParent. The early exit
    ''' tests mvarID, not mvarParent, so the delete runs only on an instance that has an ID.
    ''' </summary>
    Public Function DeleteByParent() As Boolean

        Dim mySaveCommand As New SqlCommand
        If mvarID = 0 Then Return True
        mySaveCommand = New SqlCommand
        mySaveCommand.CommandText = Me.TableName & "_Delete_ByParent"
        mySaveCommand.Connection = Me.DBWork
        mySaveCommand.CommandType = CommandType.StoredProcedure
        mySaveCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            mySaveCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        mySaveCommand = Nothing
    End Function

    ''' <summary>
    ''' OleDb form of DeleteByParent over ACCWork, with the same test on mvarID.
    ''' </summary>
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean

        Dim mySaveCommand As New OleDbCommand
        If mvarID = 0 Then Return True
        mySaveCommand = New OleDbCommand
        mySaveCommand.CommandText = Me.TableName & "_Delete_ByParent"
        mySaveCommand.Connection = Me.ACCWork
        mySaveCommand.CommandType = CommandType.StoredProcedure
        mySaveCommand.Parameters.AddWithValue("@mvarParent", mvarParent)
        Try
            mySaveCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        mySaveCommand = Nothing
    End Function
    ''' <summary>
    ''' Sent to and read from the database as the numbers 0, 1 and 2.
    ''' </summary>
    Enum TypeStatusInvoice
        Active = 0
        Cancellation = 1
        [Continue] = 2
    End Enum
    ''' <summary>
    ''' Changes only the stored status and user of the row with this ID. The in-memory mvarStatus
    ''' stays as it was, so the object must be reloaded to see the change. On error it shows a
    ''' message and returns False.
    ''' </summary>
    Public Function UpdateStatus(ByRef nStaus As TypeStatusInvoice, ByRef nNguoiDung As Integer) As Boolean
        Dim mySaveCommand As New SqlCommand
        mySaveCommand.Parameters.AddWithValue("@mvarID", mvarID)
        mySaveCommand.CommandText = "DATA_FOInvoiceVAT_UpdateStatusByID"
        mySaveCommand.Connection = Me.DBWork
        mySaveCommand.CommandType = CommandType.StoredProcedure
        mySaveCommand.Parameters.AddWithValue("@mvarStatus", nStaus)
        mySaveCommand.Parameters.AddWithValue("@mvarNguoiDung", nNguoiDung)
        Try
            mySaveCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        mySaveCommand = Nothing
    End Function
    ''' <summary>
    ''' Shared version that works on any invoice ID over the caller's connection, with no instance
    ''' needed.
    ''' </summary>
    Public Shared Function UpdateStatus(ByRef DBW As SqlClient.SqlConnection, ByRef nIDInvoice As Integer, ByRef nStaus As TypeStatusInvoice, ByRef nNguoiDung As Integer) As Boolean
        Dim mySaveCommand As New SqlCommand
        mySaveCommand.Parameters.AddWithValue("@mvarID", nIDInvoice)
        mySaveCommand.CommandText = "DATA_FOInvoiceVAT_UpdateStatusByID"
        mySaveCommand.Connection = DBW
        mySaveCommand.CommandType = CommandType.StoredProcedure
        mySaveCommand.Parameters.AddWithValue("@mvarStatus", nStaus)
        mySaveCommand.Parameters.AddWithValue("@mvarNguoiDung", nNguoiDung)
        Try
            mySaveCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error Update Status Invoice", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        mySaveCommand = Nothing
    End Function
    Public Shared Function UpdateStatus(ByRef DBW As SqlClient.SqlConnection, ByRef nParentRoot As Integer, ByRef nLocation As Integer, ByRef nStaus As TypeStatusInvoice, ByRef nNguoiDung As Integer) As Boolean
        Dim mySaveCommand As New SqlCommand
        mySaveCommand.CommandText = "DATA_FOInvoiceVAT_UpdateStatusByParentRootAndFlagType"
        mySaveCommand.Connection = DBW
        mySaveCommand.CommandType = CommandType.StoredProcedure
        mySaveCommand.Parameters.AddWithValue("@mvarStatus", nStaus)
        mySaveCommand.Parameters.AddWithValue("@mvarNguoiDung", nNguoiDung)
        mySaveCommand.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
        mySaveCommand.Parameters.AddWithValue("@mvarFlagType", nLocation)
        Try
            mySaveCommand.ExecuteNonQuery()

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error Update Status Invoice", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        mySaveCommand = Nothing
    End Function
    Public Shared Function UpdateStatus(ByRef DBW As SqlClient.SqlConnection, ByRef nParentRoot As Integer, ByRef nLocation As Integer, ByRef nStaus As TypeStatusInvoice, ByRef nNguoiDung As Integer, ByRef sTen As String) As Boolean
        Dim mySaveCommand As New SqlCommand
        mySaveCommand.CommandText = "DATA_FOInvoiceVAT_UpdateStatusCancel"
        mySaveCommand.Connection = DBW
        mySaveCommand.CommandType = CommandType.StoredProcedure
        mySaveCommand.Parameters.AddWithValue("@mvarStatus", nStaus)
        mySaveCommand.Parameters.AddWithValue("@mvarNguoiDung", nNguoiDung)
        mySaveCommand.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
        mySaveCommand.Parameters.AddWithValue("@mvarFlagType", nLocation)
        mySaveCommand.Parameters.AddWithValue("@mvarTenKhach", sTen)
        Try
            mySaveCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error Update Status Invoice", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        mySaveCommand = Nothing
    End Function
    Public Shared Function DeleteByParentRootAndLocation(ByRef DBW As SqlClient.SqlConnection, ByRef nParentRoot As Integer, ByRef nLocation As Integer) As Boolean
        Dim mySaveCommand As New SqlCommand
        mySaveCommand.CommandText = "DATA_FOInvoiceVAT_DeleteByParentRootAndFlagType"
        mySaveCommand.Connection = DBW
        mySaveCommand.CommandType = CommandType.StoredProcedure
        mySaveCommand.Parameters.AddWithValue("@mvarParentRoot", nParentRoot)
        mySaveCommand.Parameters.AddWithValue("@mvarFlagType", nLocation)
        Try
            mySaveCommand.ExecuteNonQuery()

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error Update Status Invoice", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return False
        End Try
        mySaveCommand = Nothing
    End Function

    ''' <summary>
    ''' Runs the same procedure as Get_LastSeri_FO. On error it shows a message and returns Nothing.
    ''' </summary>
    Public Shared Function GetLastVoucherSeri(ByRef DBW As SqlClient.SqlConnection) As String
        Dim mySaveCommand As New SqlCommand
        mySaveCommand.CommandText = "DATA_FOInvoiceVAT_Load_LastSeri"
        mySaveCommand.Connection = DBW
        mySaveCommand.CommandType = CommandType.StoredProcedure
        Try
            Return mySaveCommand.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        mySaveCommand = Nothing

    End Function

    ''' <summary>
    ''' Returns the scalar from DATA_FOInvoiceVAT_Check_ByParentRoot for the given parent root and
    ''' status, which is Active unless stated. Errors are swallowed with no message. An error, no
    ''' row or a NULL result all give 0.
    ''' </summary>
    Public Shared Function GetIDByParentRoot(ByRef DBW As SqlClient.SqlConnection, ByRef nIDParentRoot As Integer, Optional ByVal nStatus As TypeStatusInvoice = TypeStatusInvoice.Active) As Integer
        Dim mySaveCommand As New SqlCommand
        mySaveCommand.CommandText = "DATA_FOInvoiceVAT_Check_ByParentRoot"
        mySaveCommand.Connection = DBW
        mySaveCommand.Parameters.AddWithValue("@mvarParentRoot", nIDParentRoot)
        mySaveCommand.Parameters.AddWithValue("@mvarStatus", nStatus)
        mySaveCommand.CommandType = CommandType.StoredProcedure
        Try
            Return mySaveCommand.ExecuteScalar
        Catch ex As Exception
        End Try
        mySaveCommand = Nothing

    End Function


    ''' <summary>
    ''' Works like GetIDByParentRoot, but matches on InHouse through
    ''' DATA_FOInvoiceVAT_Check_ByInHouse.
    ''' </summary>
    Public Shared Function GetIDByInHouse(ByRef DBW As SqlClient.SqlConnection, ByRef nIDInHouse As Integer, Optional ByVal nStatus As TypeStatusInvoice = TypeStatusInvoice.Active) As Integer
        Dim mySaveCommand As New SqlCommand
        mySaveCommand.CommandText = "DATA_FOInvoiceVAT_Check_ByInHouse"
        mySaveCommand.Connection = DBW
        mySaveCommand.Parameters.AddWithValue("@mvarInHouse", nIDInHouse)
        mySaveCommand.Parameters.AddWithValue("@mvarStatus", nStatus)
        mySaveCommand.CommandType = CommandType.StoredProcedure
        Try
            Return mySaveCommand.ExecuteScalar
        Catch ex As Exception
        End Try
        mySaveCommand = Nothing

    End Function
    ''' <summary>
    ''' Returns the scalar from DATA_FOInvoiceVAT_Check_ByParentRootAndLocation as an Integer. A
    ''' DBNull result skips the Return, and the function ends with its default 0. No row returns
    ''' Nothing, which also converts to 0. An error is shown in a message box before the function
    ''' returns 0.
    ''' </summary>
    Public Shared Function CheckExistByParentRootAndLocation(ByRef DBW As SqlClient.SqlConnection, nIDParentRoot As Integer, nIDLocation As Integer) As Integer

        Try
            Dim mySelectCommand As New SqlCommand
            Dim mySQL As String
            mySQL = "DATA_FOInvoiceVAT_Check_ByParentRootAndLocation"
            mySelectCommand.CommandText = mySQL
            mySelectCommand.Connection = DBW
            mySelectCommand.Parameters.AddWithValue("@mvarParentRoot", nIDParentRoot)
            mySelectCommand.Parameters.AddWithValue("@mvarFlagType", nIDLocation)
            mySelectCommand.CommandType = CommandType.StoredProcedure
            Dim myValue As Object = mySelectCommand.ExecuteScalar
            If Not IsDBNull(myValue) Then
                Return myValue
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
End Class
End Namespace

' Holds one record's fields in private members and moves them between three places: a form's text
' boxes, a SQL Server database through SqlClient, and an Access-style database through OleDb. In
' the usual sequence, Show builds a frmCoQuan, SetControlToObject binds its boxes to the
' WithEvents fields, ShowObject writes the members into the boxes, and TakeObject reads them back
' after the dialog closes with OK. Load, LoadByMa, Save, Delete and DeleteByGeoCode each come as a
' pair: the overload without a flag uses DBWork and SqlCommand, and the one with a Boolean flag
' uses ACCWork and OleDb. Every command calls a stored procedure named from TableName plus a
' suffix. The address is a separate BLDiaChi object: only its ID is stored in this record, and it
' is loaded by a second call after the main reader closes.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient


Partial Public Class BLCoQuan
    Inherits ZENLETECBaseDataClass


#Region "Members"

    ''' <summary>
    ''' Shared by all instances and raised by one in each New() call, so it counts every instance
    ''' ever created in the process, including those made by Copy; no shown code lowers it.
    ''' </summary>
    Shared mintCount As Integer

#End Region

#Region "Properties"

    ''' <summary>
    ''' These fields start empty and are filled only by SetControlToObject. Because they are
    ''' declared WithEvents, reassigning them moves the Handles clauses below (KeyDown, GotFocus,
    ''' LostFocus, KeyPress) from the previous form's boxes to the new form's boxes.
    ''' </summary>
    Private WithEvents txtGeoCode As TextBox
    Private WithEvents txtMa As TextBox
    Private WithEvents txtTen As TextBox
    Private WithEvents txtDiaChi As TextBox
    Private WithEvents txtDiaChiText As TextBox
    Private WithEvents txtGiamDoc As TextBox
    Private WithEvents txtDienThoai As TextBox
    Private WithEvents txtFax As TextBox
    Private WithEvents txtTaiKhoan As TextBox
    Private WithEvents txtMaSoThue As TextBox
    Private WithEvents txtKeToanTruong As TextBox
    Private WithEvents txtNguoiGiaoDich As TextBox
    Private WithEvents txtWebSite As TextBox
    Private WithEvents txtEmail As TextBox
    Private WithEvents txtGhiChu As TextBox
    Private WithEvents txtStore1 As TextBox
    Private WithEvents txtStore2 As TextBox
    Private WithEvents txtStore3 As TextBox
    Private WithEvents txtStore4 As TextBox


    ''' <summary>
    ''' A value of 0 marks a record that is not yet in the database. Save inserts when it is 0 and
    ''' updates otherwise, and both Delete methods return True without running a command when it is
    ''' 0.
    ''' </summary>
    Private mvarID As Integer
    Public Property ID() As Integer
        Get
            ID = mvarID
        End Get
        Set(aValue As Integer)
            mvarID = aValue
        End Set
    End Property


    Private mvarGeoCode As Integer
    Public Property GeoCode() As Integer
        Get
            GeoCode = mvarGeoCode
        End Get
        Set(ByVal Value As Integer)
            mvarGeoCode = Value
        End Set
    End Property
    ''' <summary>
    ''' String members start as "" rather than Nothing, so ShowObject, ToString and the Save
    ''' parameters see an empty string on a fresh instance.
    ''' </summary>
    Private mvarMa As String = ""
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
    Private mvarDiaChi As New BLDiaChi
    Public Property DiaChi() As BLDiaChi
        Get
            DiaChi = mvarDiaChi
        End Get
        Set(ByVal Value As BLDiaChi)
            mvarDiaChi = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored as a separate column, independent of the linked DiaChi object. It is the text that
    ''' ShowToListView puts in the third column.
    ''' </summary>
    Private mvarDiaChiText As String = ""
    Public Property DiaChiText() As String
        Get
            DiaChiText = mvarDiaChiText
        End Get
        Set(ByVal Value As String)
            mvarDiaChiText = Value
        End Set
    End Property
    Private mvarGiamDoc As String = ""
    Public Property GiamDoc() As String
        Get
            GiamDoc = mvarGiamDoc
        End Get
        Set(ByVal Value As String)
            mvarGiamDoc = Value
        End Set
    End Property
    Private mvarDienThoai As String = ""
    Public Property DienThoai() As String
        Get
            DienThoai = mvarDienThoai
        End Get
        Set(ByVal Value As String)
            mvarDienThoai = Value
        End Set
    End Property
    Private mvarFax As String = ""
    Public Property Fax() As String
        Get
            Fax = mvarFax
        End Get
        Set(ByVal Value As String)
            mvarFax = Value
        End Set
    End Property
    Private mvarTaiKhoan As String = ""
    Public Property TaiKhoan() As String
        Get
            TaiKhoan = mvarTaiKhoan
        End Get
        Set(ByVal Value As String)
            mvarTaiKhoan = Value
        End Set
    End Property
    Private mvarMaSoThue As String = ""
    Public Property MaSoThue() As String
        Get
            MaSoThue = mvarMaSoThue
        End Get
        Set(ByVal Value As String)
            mvarMaSoThue = Value
        End Set
    End Property
    Private mvarKeToanTruong As String = ""
    Public Property KeToanTruong() As String
        Get
            KeToanTruong = mvarKeToanTruong
        End Get
        Set(ByVal Value As String)
            mvarKeToanTruong = Value
        End Set
    End Property
    Private mvarNguoiGiaoDich As String = ""
    Public Property NguoiGiaoDich() As String
        Get
            NguoiGiaoDich = mvarNguoiGiaoDich
        End Get
        Set(ByVal Value As String)
            mvarNguoiGiaoDich = Value
        End Set
    End Property
    Private mvarWebSite As String = ""
    Public Property WebSite() As String
        Get
            WebSite = mvarWebSite
        End Get
        Set(ByVal Value As String)
            mvarWebSite = Value
        End Set
    End Property
    Private mvarEmail As String = ""
    Public Property Email() As String
        Get
            Email = mvarEmail
        End Get
        Set(ByVal Value As String)
            mvarEmail = Value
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
    Private mvarStore1 As String = ""
    Public Property Store1() As String
        Get
            Store1 = mvarStore1
        End Get
        Set(ByVal Value As String)
            mvarStore1 = Value
        End Set
    End Property
    Private mvarStore2 As String = ""
    Public Property Store2() As String
        Get
            Store2 = mvarStore2
        End Get
        Set(ByVal Value As String)
            mvarStore2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Store3 is an Integer and Store4 a Double, unlike the string Store1 and Store2. That is why
    ''' ShowObject converts them with CStr and why their boxes accept only numeric key presses.
    ''' </summary>
    Private mvarStore3 As Integer
    Public Property Store3() As Integer
        Get
            Store3 = mvarStore3
        End Get
        Set(ByVal Value As Integer)
            mvarStore3 = Value
        End Set
    End Property
    Private mvarStore4 As Double
    Public Property Store4() As Double
        Get
            Store4 = mvarStore4
        End Get
        Set(ByVal Value As Double)
            mvarStore4 = Value
        End Set
    End Property
#End Region

#Region "Form Layout"

    ''' <summary>
    ''' Returns True only when the user closes the dialog with OK, in which case the edited box
    ''' values have already been copied into the members. Cancel or any other result leaves the
    ''' members as they were. Any exception is shown in a message box and gives False.
    ''' </summary>
    Public Overloads Function Show(Optional ByRef frmCaption As String = "") As Boolean
        Dim Fr As New frmCoQuan
        Try
            ' A caption that is blank or only spaces keeps the form's own title.
            If Trim(frmCaption) <> "" Then
                Fr.Text = frmCaption
            End If
            ' This order is required. The boxes must be bound before ShowObject writes to them, or
            ' every txt field is Nothing and ShowObject fails with a null reference that it
            ' reports itself.
            SetControlToObject(Fr)
            ShowObject()
            Fr.ShowDialog()
            ' ShowDialog blocks until the form closes, so DialogResult is final by the time it is
            ' read here.
            If Fr.DialogResult = Windows.Forms.DialogResult.OK Then
                TakeObject()
                Show = True
            Else : Show = False
            End If

            Fr.Dispose()
            Fr = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Show = False
        End Try
    End Function

#End Region

#Region "Database operation"

#Region "Take & Show from Database"

    'Form items <--> Object
    Public Overloads Function SetControlToObject(ByRef mForm As Object) As Boolean
        ' Option Strict Off makes mForm late-bound. Any object with members of these names works,
        ' and a missing member throws at run time, which is caught here and turns into a message
        ' and False. A box that the form lacks also stops the binding of every box after it.
        Try
            txtGeoCode = mForm.txtGeoCode
            txtMa = mForm.txtMa
            txtTen = mForm.txtTen
            txtDiaChi = mForm.txtDiaChi
            txtDiaChiText = mForm.txtDiaChiText
            txtGiamDoc = mForm.txtGiamDoc
            txtDienThoai = mForm.txtDienThoai
            txtFax = mForm.txtFax
            txtTaiKhoan = mForm.txtTaiKhoan
            txtMaSoThue = mForm.txtMaSoThue
            txtKeToanTruong = mForm.txtKeToanTruong
            txtNguoiGiaoDich = mForm.txtNguoiGiaoDich
            txtWebSite = mForm.txtWebSite
            txtEmail = mForm.txtEmail
            txtGhiChu = mForm.txtGhiChu
            txtStore1 = mForm.txtStore1
            txtStore2 = mForm.txtStore2
            txtStore3 = mForm.txtStore3
            txtStore4 = mForm.txtStore4

            SetControlToObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            SetControlToObject = False
        End Try
    End Function
    ''' <summary>
    ''' Clears the boxes that SetControlToObject bound last; the members are left unchanged. If
    ''' nothing has been bound yet, the first assignment fails, and the result is a message and
    ''' False.
    ''' </summary>
    Public Function ResetControls(ByRef mForm As Object) As Boolean
        Try
            txtGeoCode.Text = ""
            txtMa.Text = ""
            txtTen.Text = ""
            txtDiaChi.Text = ""
            txtDiaChiText.Text = ""
            txtGiamDoc.Text = ""
            txtDienThoai.Text = ""
            txtFax.Text = ""
            txtTaiKhoan.Text = ""
            txtMaSoThue.Text = ""
            txtKeToanTruong.Text = ""
            txtNguoiGiaoDich.Text = ""
            txtWebSite.Text = ""
            txtEmail.Text = ""
            txtGhiChu.Text = ""
            txtStore1.Text = ""
            txtStore2.Text = ""
            txtStore3.Text = ""
            txtStore4.Text = ""

            ResetControls = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ResetControls = False
        End Try
    End Function
    ''' <summary>
    ''' Copies members to the bound boxes, one way only. Editing a box does not change a member
    ''' until TakeObject runs.
    ''' </summary>
    Protected Friend Function ShowObject() As Boolean
        Try
            txtGeoCode.Text = CStr(mvarGeoCode)
            txtMa.Text = mvarMa
            txtTen.Text = mvarTen
            ' The address box shows the address object's DienGiai, not its ID. The ID is never
            ' read back from this box.
            txtDiaChi.Text = mvarDiaChi.DienGiai
            txtDiaChiText.Text = mvarDiaChiText
            txtGiamDoc.Text = mvarGiamDoc
            txtDienThoai.Text = mvarDienThoai
            txtFax.Text = mvarFax
            txtTaiKhoan.Text = mvarTaiKhoan
            txtMaSoThue.Text = mvarMaSoThue
            txtKeToanTruong.Text = mvarKeToanTruong
            txtNguoiGiaoDich.Text = mvarNguoiGiaoDich
            txtWebSite.Text = mvarWebSite
            txtEmail.Text = mvarEmail
            txtGhiChu.Text = mvarGhiChu
            txtStore1.Text = mvarStore1
            txtStore2.Text = mvarStore2
            ' CStr formats with the current culture, so a Store4 of 1.5 may show as "1,5" under a
            ' culture that uses a comma as the decimal separator.
            txtStore3.Text = CStr(mvarStore3)
            txtStore4.Text = CStr(mvarStore4)
            ShowObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ShowObject = False
        End Try
    End Function
    ''' <summary>
    ''' Reads back the string members only, each trimmed. GeoCode, the DiaChi link, Store3 and
    ''' Store4 keep whatever values they already had. If a read fails, the members assigned before
    ''' it keep their new values, a message is shown, and the result stays at the default False.
    ''' </summary>
    Protected Friend Function TakeObject() As Boolean
        Try
            ' Trimming means a box holding only spaces is stored as "".
            mvarMa = txtMa.Text.Trim()
            mvarTen = txtTen.Text.Trim()
            mvarDiaChiText = txtDiaChiText.Text.Trim()
            mvarGiamDoc = txtGiamDoc.Text.Trim()
            mvarDienThoai = txtDienThoai.Text.Trim()
            mvarFax = txtFax.Text.Trim()
            mvarTaiKhoan = txtTaiKhoan.Text.Trim()
            mvarMaSoThue = txtMaSoThue.Text.Trim()
            mvarKeToanTruong = txtKeToanTruong.Text.Trim()
            mvarNguoiGiaoDich = txtNguoiGiaoDich.Text.Trim()
            mvarWebSite = txtWebSite.Text.Trim()
            mvarEmail = txtEmail.Text.Trim()
            mvarGhiChu = txtGhiChu.Text.Trim()
            mvarStore1 = txtStore1.Text.Trim()
            mvarStore2 = txtStore2.Text.Trim()
            TakeObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Loads the record whose key is mvarID. If no row comes back, the members are unchanged and
    ''' the result stays at the default False. This overload has no Try, so a database exception
    ''' goes straight to the caller with no message box.
    ''' </summary>
    Public Overrides Function Load() As Boolean
        Dim strSQL As String

        ' With a TableName of "Tbl", the procedure called is "Tbl_Load"; the other methods follow
        ' the same pattern with "_Load_ByMa", "_Insert", "_Update", "_Delete" and
        ' "_Delete_ByParent".
        strSQL = Me.TableName + "_Load"
        Dim cmd As New SqlCommand() With { _
          .CommandText = strSQL, _
          .Connection = Me.DBWork _
        }
        cmd.Parameters.AddWithValue("@mvarID", mvarID)
        cmd.CommandType = CommandType.StoredProcedure


        ' DBWork must already be open, because ExecuteReader does not open the connection itself.
        Dim DataReader As SqlDataReader = cmd.ExecuteReader()

        'Lay du lieu
        If DataReader.Read Then

            ' Columns are read by position 0 to 19, so the procedure's select list must keep this
            ' exact order in every Load variant. IIf evaluates both of its arguments, but GetValue
            ' returns DBNull for a null column instead of throwing, and the IsDBNull test then
            ' picks the default. Option Strict Off lets the Object convert implicitly to each
            ' member's type.
            mvarID = IIf(DataReader.IsDBNull(0), 0, DataReader.GetValue(0))
            mvarGeoCode = IIf(DataReader.IsDBNull(1), 0, DataReader.GetValue(1))
            mvarMa = IIf(DataReader.IsDBNull(2), "", DataReader.GetValue(2))
            mvarTen = IIf(DataReader.IsDBNull(3), "", DataReader.GetValue(3))
            ' Only the address ID is set from this column. The rest of the address is filled by
            ' mvarDiaChi.Load after the reader closes.
            mvarDiaChi.ID = IIf(DataReader.IsDBNull(4), 0, DataReader.GetValue(4))
            mvarDiaChiText = IIf(DataReader.IsDBNull(5), "", DataReader.GetValue(5))
            mvarGiamDoc = IIf(DataReader.IsDBNull(6), "", DataReader.GetValue(6))
            mvarDienThoai = IIf(DataReader.IsDBNull(7), "", DataReader.GetValue(7))
            mvarFax = IIf(DataReader.IsDBNull(8), "", DataReader.GetValue(8))
            mvarTaiKhoan = IIf(DataReader.IsDBNull(9), "", DataReader.GetValue(9))
            mvarMaSoThue = IIf(DataReader.IsDBNull(10), "", DataReader.GetValue(10))
            mvarKeToanTruong = IIf(DataReader.IsDBNull(11), "", DataReader.GetValue(11))
            mvarNguoiGiaoDich = IIf(DataReader.IsDBNull(12), "", DataReader.GetValue(12))
            mvarWebSite = IIf(DataReader.IsDBNull(13), "", DataReader.GetValue(13))
            mvarEmail = IIf(DataReader.IsDBNull(14), "", DataReader.GetValue(14))
            mvarGhiChu = IIf(DataReader.IsDBNull(15), "", DataReader.GetValue(15))
            mvarStore1 = IIf(DataReader.IsDBNull(16), "", DataReader.GetValue(16))
            mvarStore2 = IIf(DataReader.IsDBNull(17), "", DataReader.GetValue(17))
            mvarStore3 = IIf(DataReader.IsDBNull(18), 0, DataReader.GetValue(18))
            mvarStore4 = IIf(DataReader.IsDBNull(19), 0, DataReader.GetValue(19))

            ' True means a row was found; only the first row is used, even if the procedure
            ' returns more.
            Load = True
        End If
        DataReader.Close()
        ' Runs even when no row was found, in which case the address reloads using its current ID.
        ' Closing the reader first frees the connection: if the address object uses the same
        ' SqlConnection without MARS, a second reader would fail while this one is open.
        mvarDiaChi.Load()
    End Function
    ''' <summary>
    ''' The flag only selects this OleDb path through ACCWork; its value is never read. Unlike the
    ''' SQL overload, failures are caught, the reader is closed, a titled error box is shown, and
    ''' the method returns False.
    ''' </summary>
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim strSQL As String

        strSQL = Me.TableName + "_Load"
        Dim cmd As New OleDb.OleDbCommand
        cmd.CommandText = strSQL
        cmd.Connection = ACCWork
        'Add Parameters
        cmd.Parameters.AddWithValue("@mvarID", mvarID)
        ' OleDb sends the parameter by position, not by name, so the "@mvarID" label does not need
        ' to match the procedure's parameter name.
        cmd.CommandType = CommandType.StoredProcedure
        Dim DataReader As OleDb.OleDbDataReader
        Try
            DataReader = cmd.ExecuteReader()
            'Lay du lieu
            If DataReader.Read Then

                mvarID = IIf(DataReader.IsDBNull(0), 0, DataReader.GetValue(0))
                mvarGeoCode = IIf(DataReader.IsDBNull(1), 0, DataReader.GetValue(1))
                mvarMa = IIf(DataReader.IsDBNull(2), "", DataReader.GetValue(2))
                mvarTen = IIf(DataReader.IsDBNull(3), "", DataReader.GetValue(3))
                mvarDiaChi.ID = IIf(DataReader.IsDBNull(4), 0, DataReader.GetValue(4))
                mvarDiaChiText = IIf(DataReader.IsDBNull(5), "", DataReader.GetValue(5))
                mvarGiamDoc = IIf(DataReader.IsDBNull(6), "", DataReader.GetValue(6))
                mvarDienThoai = IIf(DataReader.IsDBNull(7), "", DataReader.GetValue(7))
                mvarFax = IIf(DataReader.IsDBNull(8), "", DataReader.GetValue(8))
                mvarTaiKhoan = IIf(DataReader.IsDBNull(9), "", DataReader.GetValue(9))
                mvarMaSoThue = IIf(DataReader.IsDBNull(10), "", DataReader.GetValue(10))
                mvarKeToanTruong = IIf(DataReader.IsDBNull(11), "", DataReader.GetValue(11))
                mvarNguoiGiaoDich = IIf(DataReader.IsDBNull(12), "", DataReader.GetValue(12))
                mvarWebSite = IIf(DataReader.IsDBNull(13), "", DataReader.GetValue(13))
                mvarEmail = IIf(DataReader.IsDBNull(14), "", DataReader.GetValue(14))
                mvarGhiChu = IIf(DataReader.IsDBNull(15), "", DataReader.GetValue(15))
                mvarStore1 = IIf(DataReader.IsDBNull(16), "", DataReader.GetValue(16))
                mvarStore2 = IIf(DataReader.IsDBNull(17), "", DataReader.GetValue(17))
                mvarStore3 = IIf(DataReader.IsDBNull(18), 0, DataReader.GetValue(18))
                mvarStore4 = IIf(DataReader.IsDBNull(19), 0, DataReader.GetValue(19))

                Load = True
            End If
            DataReader.Close()

            ' Passing True makes the address use its own OleDb overload, which keeps it on the
            ' same kind of store as this record.
            mvarDiaChi.Load(True)

        Catch ex As Exception
            ' DataReader stays Nothing when ExecuteReader itself threw, so the Nothing test must
            ' come before IsClosed; AndAlso short-circuits to guarantee that.
            If DataReader IsNot Nothing AndAlso Not DataReader.IsClosed Then DataReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Load = False
        End Try
        cmd = Nothing
    End Function

    ''' <summary>
    ''' Looks the record up by the current Ma instead of by ID, then replaces every member, ID
    ''' included, from the first matching row. True means the query ran without an exception, not
    ''' that a row matched. With no match, the members keep their previous values and the address is
    ''' reloaded with its current ID.
    ''' </summary>
    Public Function LoadByMa() As Boolean
        Dim strSQL As String
        Dim cmd As SqlCommand

        Dim DataReader As SqlDataReader
        Try
            strSQL = Me.TableName + "_Load_ByMa"
            cmd = New SqlCommand() With { _
                 .CommandText = strSQL, _
                 .Connection = Me.DBWork _
               }
            'Add Parameters
            cmd.Parameters.AddWithValue("@mvarMa", mvarMa)
            cmd.CommandType = CommandType.StoredProcedure
            ' End add Parameters

            DataReader = cmd.ExecuteReader()
            'Lay du lieu
            If DataReader.Read Then

                mvarID = IIf(DataReader.IsDBNull(0), 0, DataReader.GetValue(0))
                mvarGeoCode = IIf(DataReader.IsDBNull(1), 0, DataReader.GetValue(1))
                mvarMa = IIf(DataReader.IsDBNull(2), "", DataReader.GetValue(2))
                mvarTen = IIf(DataReader.IsDBNull(3), "", DataReader.GetValue(3))
                mvarDiaChi.ID = IIf(DataReader.IsDBNull(4), 0, DataReader.GetValue(4))
                mvarDiaChiText = IIf(DataReader.IsDBNull(5), "", DataReader.GetValue(5))
                mvarGiamDoc = IIf(DataReader.IsDBNull(6), "", DataReader.GetValue(6))
                mvarDienThoai = IIf(DataReader.IsDBNull(7), "", DataReader.GetValue(7))
                mvarFax = IIf(DataReader.IsDBNull(8), "", DataReader.GetValue(8))
                mvarTaiKhoan = IIf(DataReader.IsDBNull(9), "", DataReader.GetValue(9))
                mvarMaSoThue = IIf(DataReader.IsDBNull(10), "", DataReader.GetValue(10))
                mvarKeToanTruong = IIf(DataReader.IsDBNull(11), "", DataReader.GetValue(11))
                mvarNguoiGiaoDich = IIf(DataReader.IsDBNull(12), "", DataReader.GetValue(12))
                mvarWebSite = IIf(DataReader.IsDBNull(13), "", DataReader.GetValue(13))
                mvarEmail = IIf(DataReader.IsDBNull(14), "", DataReader.GetValue(14))
                mvarGhiChu = IIf(DataReader.IsDBNull(15), "", DataReader.GetValue(15))
                mvarStore1 = IIf(DataReader.IsDBNull(16), "", DataReader.GetValue(16))
                mvarStore2 = IIf(DataReader.IsDBNull(17), "", DataReader.GetValue(17))
                mvarStore3 = IIf(DataReader.IsDBNull(18), 0, DataReader.GetValue(18))
                mvarStore4 = IIf(DataReader.IsDBNull(19), 0, DataReader.GetValue(19))

            End If
            DataReader.Close()

            mvarDiaChi.Load()
            ' Set after the address load, so an exception from the address also gives the default
            ' False.
            LoadByMa = True
        Catch ex As Exception
            If DataReader IsNot Nothing AndAlso Not DataReader.IsClosed Then DataReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' The OleDb counterpart of LoadByMa. It has the same row handling and result rules and uses
    ''' ACCWork, and the address is loaded through its OleDb overload.
    ''' </summary>
    Public Function LoadByMa(ByVal IsAccess As Boolean) As Boolean
        Dim strSQL As String
        Dim cmd As OleDb.OleDbCommand

        Dim DataReader As OleDb.OleDbDataReader
        Try
            strSQL = Me.TableName + "_Load_ByMa"
            cmd = New OleDb.OleDbCommand()
            cmd.CommandText = strSQL
            cmd.Connection = ACCWork
            'Add Parameters
            cmd.Parameters.AddWithValue("@mvarMa", mvarMa)
            cmd.CommandType = CommandType.StoredProcedure
            ' End add Parameters
            DataReader = cmd.ExecuteReader()
            'Lay du lieu
            If DataReader.Read Then

                mvarID = IIf(DataReader.IsDBNull(0), 0, DataReader.GetValue(0))
                mvarGeoCode = IIf(DataReader.IsDBNull(1), 0, DataReader.GetValue(1))
                mvarMa = IIf(DataReader.IsDBNull(2), "", DataReader.GetValue(2))
                mvarTen = IIf(DataReader.IsDBNull(3), "", DataReader.GetValue(3))
                mvarDiaChi.ID = IIf(DataReader.IsDBNull(4), 0, DataReader.GetValue(4))
                mvarDiaChiText = IIf(DataReader.IsDBNull(5), "", DataReader.GetValue(5))
                mvarGiamDoc = IIf(DataReader.IsDBNull(6), "", DataReader.GetValue(6))
                mvarDienThoai = IIf(DataReader.IsDBNull(7), "", DataReader.GetValue(7))
                mvarFax = IIf(DataReader.IsDBNull(8), "", DataReader.GetValue(8))
                mvarTaiKhoan = IIf(DataReader.IsDBNull(9), "", DataReader.GetValue(9))
                mvarMaSoThue = IIf(DataReader.IsDBNull(10), "", DataReader.GetValue(10))
                mvarKeToanTruong = IIf(DataReader.IsDBNull(11), "", DataReader.GetValue(11))
                mvarNguoiGiaoDich = IIf(DataReader.IsDBNull(12), "", DataReader.GetValue(12))
                mvarWebSite = IIf(DataReader.IsDBNull(13), "", DataReader.GetValue(13))
                mvarEmail = IIf(DataReader.IsDBNull(14), "", DataReader.GetValue(14))
                mvarGhiChu = IIf(DataReader.IsDBNull(15), "", DataReader.GetValue(15))
                mvarStore1 = IIf(DataReader.IsDBNull(16), "", DataReader.GetValue(16))
                mvarStore2 = IIf(DataReader.IsDBNull(17), "", DataReader.GetValue(17))
                mvarStore3 = IIf(DataReader.IsDBNull(18), 0, DataReader.GetValue(18))
                mvarStore4 = IIf(DataReader.IsDBNull(19), 0, DataReader.GetValue(19))

            End If
            DataReader.Close()

            mvarDiaChi.Load(True)
            LoadByMa = True
        Catch ex As Exception
            If DataReader IsNot Nothing AndAlso Not DataReader.IsClosed Then DataReader.Close()
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Inserts when mvarID is 0 and updates otherwise, sending every member plus the address ID.
    ''' The command is built outside the Try, so only execution errors are caught; those give a
    ''' message and False, and the members remain unchanged.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Dim cmd As New SqlCommand
        'Prepare Command
        If mvarID = 0 Then
            ' On insert, @mvarID is an output parameter. The procedure is expected to set it to
            ' the new key, which is read back after execution.
            cmd.CommandText = Me.TableName + "_Insert"
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            ' On update, @mvarID is a plain input naming the row to change.
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandText = Me.TableName + "_Update"
        End If
        cmd.Connection = Me.DBWork
        cmd.CommandType = CommandType.StoredProcedure
        ' End add Parameters
        cmd.Parameters.AddWithValue("@mvarGeoCode", mvarGeoCode)
        ' Parameter names must match the procedure's names, because SqlClient binds stored
        ' procedure parameters by name.
        cmd.Parameters.AddWithValue("@mvarMa", mvarMa)
        cmd.Parameters.AddWithValue("@mvarTen", mvarTen)
        cmd.Parameters.AddWithValue("@mvarDiaChi", mvarDiaChi.ID)
        cmd.Parameters.AddWithValue("@mvarDiaChiText", mvarDiaChiText)
        cmd.Parameters.AddWithValue("@mvarGiamDoc", mvarGiamDoc)
        cmd.Parameters.AddWithValue("@mvarDienThoai", mvarDienThoai)
        cmd.Parameters.AddWithValue("@mvarFax", mvarFax)
        cmd.Parameters.AddWithValue("@mvarTaiKhoan", mvarTaiKhoan)
        cmd.Parameters.AddWithValue("@mvarMaSoThue", mvarMaSoThue)
        cmd.Parameters.AddWithValue("@mvarKeToanTruong", mvarKeToanTruong)
        cmd.Parameters.AddWithValue("@mvarNguoiGiaoDich", mvarNguoiGiaoDich)
        cmd.Parameters.AddWithValue("@mvarWebSite", mvarWebSite)
        cmd.Parameters.AddWithValue("@mvarEmail", mvarEmail)
        cmd.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        cmd.Parameters.AddWithValue("@mvarStore1", mvarStore1)
        cmd.Parameters.AddWithValue("@mvarStore2", mvarStore2)
        cmd.Parameters.AddWithValue("@mvarStore3", mvarStore3)
        cmd.Parameters.AddWithValue("@mvarStore4", mvarStore4)

        Try
            cmd.ExecuteNonQuery()
            ' Reached only after ExecuteNonQuery succeeds, so the output value is final. For
            ' example, an insert whose procedure returns 42 leaves mvarID at 42, and a later Save
            ' then updates instead of inserting.
            If mvarID = 0 Then
                mvarID = cmd.Parameters("@mvarID").Value
            End If
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        cmd = Nothing
    End Function
    ''' <summary>
    ''' The OleDb counterpart of Save. Since OleDb binds parameters by position, the order of the
    ''' AddWithValue calls here must match the parameter order of the _Insert and _Update
    ''' procedures.
    ''' </summary>
    Public Overloads Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDb.OleDbCommand
        'Prepare Command
        If mvarID = 0 Then
            ' The insert sends no ID at all. The new key is fetched afterwards with a separate
            ' query.
            cmd.CommandText = Me.TableName + "_Insert"
        Else
            ' On update the ID goes first, so the _Update procedure must declare it ahead of the
            ' other eighteen values.
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
            cmd.CommandText = Me.TableName + "_Update"
        End If
        cmd.Connection = ACCWork
        cmd.CommandType = CommandType.StoredProcedure

        ' End add Parameters

        cmd.Parameters.AddWithValue("@mvarGeoCode", mvarGeoCode)
        cmd.Parameters.AddWithValue("@mvarMa", mvarMa)
        cmd.Parameters.AddWithValue("@mvarTen", mvarTen)
        cmd.Parameters.AddWithValue("@mvarDiaChi", mvarDiaChi.ID)
        cmd.Parameters.AddWithValue("@mvarDiaChiText", mvarDiaChiText)
        cmd.Parameters.AddWithValue("@mvarGiamDoc", mvarGiamDoc)
        cmd.Parameters.AddWithValue("@mvarDienThoai", mvarDienThoai)
        cmd.Parameters.AddWithValue("@mvarFax", mvarFax)
        cmd.Parameters.AddWithValue("@mvarTaiKhoan", mvarTaiKhoan)
        cmd.Parameters.AddWithValue("@mvarMaSoThue", mvarMaSoThue)
        cmd.Parameters.AddWithValue("@mvarKeToanTruong", mvarKeToanTruong)
        cmd.Parameters.AddWithValue("@mvarNguoiGiaoDich", mvarNguoiGiaoDich)
        cmd.Parameters.AddWithValue("@mvarWebSite", mvarWebSite)
        cmd.Parameters.AddWithValue("@mvarEmail", mvarEmail)
        cmd.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        cmd.Parameters.AddWithValue("@mvarStore1", mvarStore1)
        cmd.Parameters.AddWithValue("@mvarStore2", mvarStore2)
        cmd.Parameters.AddWithValue("@mvarStore3", mvarStore3)
        cmd.Parameters.AddWithValue("@mvarStore4", mvarStore4)

        Try
            cmd.ExecuteNonQuery()
            ' Still 0 here means the command just run was an insert.
            If mvarID = 0 Then
                Dim IDCmd As New OleDb.OleDbCommand
                IDCmd.Connection = ACCWork
                ' @@IDENTITY returns the last identity value generated on this connection, so it
                ' must run on ACCWork right after the insert and before anything else inserts
                ' through that connection.
                IDCmd.CommandText = "SELECT @@IDENTITY"
                Try
                    mvarID = IDCmd.ExecuteScalar()
                    IDCmd = Nothing

                Catch ex As Exception
                    IDCmd = Nothing

                    ' If fetching the ID fails, the row has still been inserted; mvarID stays 0
                    ' and the outer result is still True.
                    MessageBox.Show(ex.Message.ToString + "Can't get object's ID after inserted to database", Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try

            End If
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Save = False
        End Try
        cmd = Nothing
    End Function
#End Region

#Region "Design Controls"

    ''' <summary>
    ''' Enter acts like Tab: SendKeys moves focus to the next control in tab order. The key is not
    ''' marked handled, so the box still receives it.
    ''' </summary>
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGeoCode.KeyDown, txtMa.KeyDown, txtTen.KeyDown, txtDiaChi.KeyDown, txtDiaChiText.KeyDown, txtGiamDoc.KeyDown, txtDienThoai.KeyDown, txtFax.KeyDown, txtTaiKhoan.KeyDown, txtMaSoThue.KeyDown, txtKeToanTruong.KeyDown, txtNguoiGiaoDich.KeyDown, txtWebSite.KeyDown, txtEmail.KeyDown, txtGhiChu.KeyDown, txtStore1.KeyDown, txtStore2.KeyDown, txtStore3.KeyDown, txtStore4.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}")

    End Sub

    ''' <summary>
    ''' Late-bound through sender. A read-only box keeps its colour, and an editable one turns
    ''' yellow while it has focus.
    ''' </summary>
    Private Sub txt_Hilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGeoCode.GotFocus, txtMa.GotFocus, txtTen.GotFocus, txtDiaChi.GotFocus, txtDiaChiText.GotFocus, txtGiamDoc.GotFocus, txtDienThoai.GotFocus, txtFax.GotFocus, txtTaiKhoan.GotFocus, txtMaSoThue.GotFocus, txtKeToanTruong.GotFocus, txtNguoiGiaoDich.GotFocus, txtWebSite.GotFocus, txtEmail.GotFocus, txtGhiChu.GotFocus, txtStore1.GotFocus, txtStore2.GotFocus, txtStore3.GotFocus, txtStore4.GotFocus
        If Not sender.ReadOnly Then sender.BackColor = Color.Yellow

    End Sub

    ''' <summary>
    ''' Restores an editable box to white on leaving, whatever its colour was before it gained
    ''' focus.
    ''' </summary>
    Private Sub txt_UnHilight(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGeoCode.LostFocus, txtMa.LostFocus, txtTen.LostFocus, txtDiaChi.LostFocus, txtDiaChiText.LostFocus, txtGiamDoc.LostFocus, txtDienThoai.LostFocus, txtFax.LostFocus, txtTaiKhoan.LostFocus, txtMaSoThue.LostFocus, txtKeToanTruong.LostFocus, txtNguoiGiaoDich.LostFocus, txtWebSite.LostFocus, txtEmail.LostFocus, txtGhiChu.LostFocus, txtStore1.LostFocus, txtStore2.LostFocus, txtStore3.LostFocus, txtStore4.LostFocus
        If Not sender.ReadOnly Then sender.BackColor = Color.White

    End Sub

#End Region


#End Region

#Region "Class operations"
    ''' <summary>
    ''' Chains to New() so the count goes up exactly once, then sets the table name from which every
    ''' procedure name is built.
    ''' </summary>
    Public Sub New(ByVal Table As String)
        Me.New()
        Me.TableName = Table
    End Sub
    ''' <summary>
    ''' The shared count is incremented without any locking.
    ''' </summary>
    Public Sub New()
        mintCount = mintCount + 1
    End Sub

#End Region
    'IsNumber
    Private Sub Check_NumberData(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGeoCode.KeyPress, txtDiaChi.KeyPress, txtStore3.KeyPress, txtStore4.KeyPress
        ' Attached only to the GeoCode, address, Store3 and Store4 boxes, which feed numeric
        ' members; the other boxes accept any key.
        If Not ZENLETECDataLibrary.IsNumber(e) Then
            e.Handled = True                'If recieve character is not allowed then that character will be invalid
        End If
    End Sub

    ''' <summary>
    ''' Given a ListView, it appends a new row with Columns.Count empty subitems plus the item's own
    ''' text cell. Given a ListViewItem, it fills that item in its own list. Either way the item's
    ''' Tag points back to this object, so selection code can get the instance back.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object) As Boolean

        Dim Item As ListViewItem
        Dim ListV As ListView

        If TypeOf Lv Is ListView Then
            ListV = CType(Lv, ListView)
            ' Adding Columns.Count subitems makes the item one longer than the column count: for 3
            ' columns the item has 4 cells, indexes 0 to 3, so SubItems(1) and SubItems(2) exist
            ' below.
            Item = ListV.Items.Add("")
            For J As Integer = 1 To ListV.Columns.Count
                Item.SubItems.Add("")
            Next
        Else
            Item = CType(Lv, ListViewItem)
            ListV = Item.ListView
        End If
        With Item
            .Tag = Me

            ' Only lists with 1, 2 or 3 columns get text. With 1 column the single cell shows Ten;
            ' with 2, Ma then Ten; with 3, Ma, Ten and DiaChiText. Any other count leaves the
            ' cells empty, but Tag is still set.
            Select Case ListV.Columns.Count
                Case 1
                    .Text = mvarTen
                Case 2
                    .Text = mvarMa
                    .SubItems(1).Text = mvarTen
                Case 3
                    .Text = mvarMa
                    .SubItems(1).Text = mvarTen
                    .SubItems(2).Text = mvarDiaChiText
            End Select
        End With
        Item = Nothing
        ListV = Nothing
    End Function
    ''' <summary>
    ''' Overwrites an existing row instead of adding one. With a ListView, nPos is a zero-based
    ''' index, and an index outside the list throws, with no Try here to catch it.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Dim Item As ListViewItem
        Dim ListV As ListView

        If TypeOf Lv Is ListView Then
            ListV = CType(Lv, ListView)
            ' The existing item must already have enough subitems for the column case below, or
            ' the SubItems index throws.
            Item = ListV.Items(nPos)
        Else
            Item = CType(Lv, ListViewItem)
            ListV = Item.ListView
        End If

        With Item
            .Tag = Me

            Select Case ListV.Columns.Count
                Case 1
                    .Text = mvarTen
                Case 2
                    .Text = mvarMa
                    .SubItems(1).Text = mvarTen
                Case 3
                    .Text = mvarMa
                    .SubItems(1).Text = mvarTen
                    .SubItems(2).Text = mvarDiaChiText
            End Select
        End With
        Item = Nothing
        ListV = Nothing
    End Function

    ''' <summary>
    ''' Deletes the row keyed by mvarID and returns True on success. It does not reset mvarID, so
    ''' the object still holds its old key afterwards.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim cmd As New SqlCommand

        ' Nothing has been stored yet, so there is nothing to remove, and this counts as success.
        If mvarID = 0 Then
            Delete = True
            Exit Function
        Else
            cmd = New SqlCommand With { _
              .CommandText = TableName + "_Delete", _
              .Connection = DBWork _
            }

            cmd.CommandType = CommandType.StoredProcedure
            ' End add Parameters
            cmd.Parameters.AddWithValue("@mvarID", mvarID)
        End If

        Try

            cmd.ExecuteNonQuery()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
        End Try
        cmd = Nothing
    End Function
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        Dim cmd As New OleDb.OleDbCommand

        If mvarID = 0 Then
            Delete = True
            Exit Function
        Else
            cmd = New OleDb.OleDbCommand()
            cmd.CommandText = TableName + "_Delete"
            cmd.Connection = ACCWork
            cmd.CommandType = CommandType.StoredProcedure
            'Add Parameters

            cmd.Parameters.AddWithValue("@mvarID", mvarID)
        End If

        Try

            cmd.ExecuteNonQuery()
            Delete = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Delete = False
        End Try
        cmd = Nothing
    End Function
    ''' <summary>
    ''' Removes rows by the record's GeoCode through the _Delete_ByParent procedure. The early exit
    ''' tests mvarID, not GeoCode, so an object that was never saved returns True and runs nothing,
    ''' even when a GeoCode is set.
    ''' </summary>
    Public Function DeleteByGeoCode() As Boolean
        Dim cmd As New SqlCommand

        If mvarID = 0 Then
            DeleteByGeoCode = True
            Exit Function
        Else
            cmd = New SqlCommand() With { _
              .CommandText = TableName + "_Delete_ByParent", _
              .Connection = DBWork _
            }
            cmd.CommandType = CommandType.StoredProcedure
            ' End add Parameters
            cmd.Parameters.AddWithValue("@mvarGeoCode", mvarGeoCode)
        End If

        Try

            cmd.ExecuteNonQuery()
            DeleteByGeoCode = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteByGeoCode = False
        End Try
        cmd = Nothing
    End Function
    ''' <summary>
    ''' The OleDb counterpart of DeleteByGeoCode, running on ACCWork with the same ID-based guard
    ''' and the same single GeoCode parameter.
    ''' </summary>
    Public Function DeleteByGeoCode(ByVal IsAccess As Boolean) As Boolean
        Dim cmd As New OleDb.OleDbCommand

        If mvarID = 0 Then
            DeleteByGeoCode = True
            Exit Function
        Else
            cmd = New OleDb.OleDbCommand
            cmd.CommandText = TableName + "_Delete_ByParent"
            cmd.Connection = ACCWork
            cmd.CommandType = CommandType.StoredProcedure
            'Add Parameters

            cmd.Parameters.AddWithValue("@mvarGeoCode", mvarGeoCode)
        End If

        Try

            cmd.ExecuteNonQuery()
            DeleteByGeoCode = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteByGeoCode = False
        End Try
        cmd = Nothing
    End Function
    ''' <summary>
    ''' Gives the trimmed Ten, so controls that display an object through ToString show its name
    ''' without padding.
    ''' </summary>
    Public Overrides Function ToString() As String
        ToString = mvarTen.Trim
    End Function

    'Copy an Object
    Public Overridable Function Copy(Optional ByVal CopyMa As Boolean = False) As BLCoQuan
        ' Builds a new instance that shares this one's title, table name, data method and both
        ' connections, and copies the data members. ID and GeoCode are not copied, so the copy's
        ' ID is 0 and its first Save inserts a new row. On an exception, the partly filled copy is
        ' returned after the message.
        Try
            Copy = New BLCoQuan
            Copy.Title = Me.Title
            Copy.TableName = Me.TableName
            Copy.DataIOMethod = Me.DataIOMethod
            Copy.ACCWork = Me.ACCWork
            Copy.DBWork = Me.DBWork

            Copy.Ten = mvarTen
            ' The property assignment gives the copy the same address object this instance holds,
            ' not a newly loaded one.
            Copy.DiaChi = mvarDiaChi
            Copy.DiaChiText = mvarDiaChiText
            Copy.GiamDoc = mvarGiamDoc
            Copy.DienThoai = mvarDienThoai
            Copy.Fax = mvarFax
            Copy.TaiKhoan = mvarTaiKhoan
            Copy.MaSoThue = mvarMaSoThue
            Copy.KeToanTruong = mvarKeToanTruong
            Copy.NguoiGiaoDich = mvarNguoiGiaoDich
            Copy.WebSite = mvarWebSite
            Copy.Email = mvarEmail
            Copy.GhiChu = mvarGhiChu
            Copy.Store1 = mvarStore1
            Copy.Store2 = mvarStore2
            Copy.Store3 = mvarStore3
            Copy.Store4 = mvarStore4

            ' Without CopyMa the copy's Ma stays "", which a caller can then set to a new code.
            If CopyMa Then Copy.Ma = mvarMa
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

End Class

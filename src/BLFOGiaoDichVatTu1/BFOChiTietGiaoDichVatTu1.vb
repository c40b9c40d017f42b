Imports System.Data.SqlClient
Imports DorriVan

''' <summary>
''' One line of a goods-charge slip: an item of the goods and services catalogue with its quantity,
''' price and amount. Parent is the slip's ID. Every data operation has a SqlClient form on DBWork
''' and an OleDb form on ACCWork, picked by the IsAccess overloads, as the slip itself has.
''' </summary>
Public Class BFOChiTietGiaoDichVatTu1
    Inherits FentaNor.ZENLETECBaseDataClass

    ''' <summary>
    ''' 0 means not yet stored: Save inserts, and Delete returns True without touching the database.
    ''' </summary>
    Private mvarID As Integer
    ''' <summary>
    ''' The ID of the slip this line belongs to; DeleteByParent uses it.
    ''' </summary>
    Private mvarParent As Integer
    ''' <summary>
    ''' GetObject sets only its ID, and Load then loads the item itself. TakeObject replaces it with
    ''' the object picked in the combo.
    ''' </summary>
    Private mvarHangHoa As New BLVatTu1(TABLE_HangHoaDichVu)
    Private mvarSoLuong As Double
    Private mvarDonGia As Double
    Private mvarThanhTien As Double
    Private mvarStatus As Integer
    Private mvarReportFileName As String
    ''' <summary>
    ''' Handed to the form by Show.
    ''' </summary>
    Private mvarIsChangePrice As Boolean

    ' The controls of frmChiTietGiaoDichVatTu1, bound by SetControlToObject.
    Private cboHangHoa As ComboBox
    Private txtMa As TextBox
    ''' <summary>
    ''' WithEvents lets txt_KeyChange handle these boxes. Assigning them in SetControlToObject hooks
    ''' the handlers to the form's controls.
    ''' </summary>
    Private WithEvents txtSoLuong As TextBox
    Private WithEvents txtDonGia As TextBox
    Private WithEvents txtThanhTien As TextBox
    Private txtStatus As TextBox
    Private cmdOk As Button
    Private cmdPrint As Button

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
    Public Property HangHoa() As BLVatTu1
        Get
            HangHoa = mvarHangHoa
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
    Public Property DonGia() As Double
        Get
            DonGia = mvarDonGia
        End Get
        Set(ByVal Value As Double)
            mvarDonGia = Value
        End Set
    End Property
    Public Property ThanhTien() As Double
        Get
            ThanhTien = mvarThanhTien
        End Get
        Set(ByVal Value As Double)
            mvarThanhTien = Value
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
    Public Property ReportFileName() As String
        Get
            ReportFileName = mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property
    Public Property IsChangePrice() As Boolean
        Get
            IsChangePrice = mvarIsChangePrice
        End Get
        Set(ByVal Value As Boolean)
            mvarIsChangePrice = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        ' Table used when the caller gives none.
        TableName = "DATA_FOChiTietGiaoDichLaundry"
    End Sub
    Public Sub New(ByVal Table As String)
        MyBase.New()
        TableName = Table
    End Sub

#Region "Form binding"
    ''' <summary>
    ''' The form is bound late: it must have controls with these names.
    ''' </summary>
    Protected Friend Function SetControlToObject(ByRef frm As Object) As Boolean
        ' frm is Object, so each member is resolved by name at run time. A form lacking one of
        ' these controls throws; the message is shown and the function returns False.
        Try
            cboHangHoa = frm.cboHangHoa
            txtMa = frm.txtMa
            txtSoLuong = frm.txtSoLuong
            txtDonGia = frm.txtDonGia
            txtThanhTien = frm.txtThanhTien
            txtStatus = frm.txtStatus
            cmdOk = frm.cmdOk
            cmdPrint = frm.cmdPrint
            SetControlToObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' The item code goes first, because the form picks an item from the code box. The line's
    ''' item is then selected in the combo, and its stored quantity, price and amount are shown.
    ''' </summary>
    Protected Friend Function ShowObject() As Boolean
        Try
            ' With no item (ID 0), the code box and the combo are left as they were.
            If mvarHangHoa IsNot Nothing AndAlso mvarHangHoa.ID <> 0 Then
                txtMa.Text = mvarHangHoa.Ma
                For Each it As Object In cboHangHoa.Items
                    ' Matching is by ID, not by reference, because a loaded HangHoa is a separate
                    ' object from the ones held in the combo.
                    If CType(it, BLVatTu1).ID = mvarHangHoa.ID Then
                        cboHangHoa.SelectedItem = it
                        Exit For
                    End If
                Next
            End If
            ' The numbers are converted implicitly to text in the current culture, without
            ' formatting.
            txtSoLuong.Text = mvarSoLuong
            txtDonGia.Text = mvarDonGia
            txtThanhTien.Text = mvarThanhTien
            txtStatus.Text = mvarStatus
            ' An unsaved line cannot be printed; nothing here enables the button again.
            If mvarID = 0 Then cmdPrint.Enabled = False
            ShowObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Protected Friend Function TakeObject() As Boolean
        Try
            ' With no selection the current item is kept.
            If cboHangHoa.SelectedItem IsNot Nothing Then mvarHangHoa = CType(cboHangHoa.SelectedItem, BLVatTu1)
            ' A blank box gives 0. Other text goes through CDbl, which throws on non-numbers, so
            ' TakeObject shows the error and returns False.
            mvarSoLuong = If(txtSoLuong.Text.Trim <> "", CDbl(txtSoLuong.Text.Trim), 0)
            mvarDonGia = If(txtDonGia.Text.Trim <> "", CDbl(txtDonGia.Text.Trim), 0)
            mvarThanhTien = If(txtThanhTien.Text.Trim <> "", CDbl(txtThanhTien.Text.Trim), 0)
            ' Val reads the leading number and ignores the rest without throwing: "3x" gives 3,
            ' and "" gives 0.
            mvarStatus = Val(txtStatus.Text)
            TakeObject = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Any nonblank entry in quantity, price or amount enables OK.
    ''' </summary>
    Private Sub txt_KeyChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSoLuong.TextChanged, txtDonGia.TextChanged, txtThanhTien.TextChanged
        ' sender is late-bound to the changed TextBox. Only a nonblank entry acts here, so
        ' clearing a box never disables OK again.
        If sender.Text.Trim <> "" Then cmdOk.Enabled = True
    End Sub
    ''' <summary>
    ''' Edits this line in frmChiTietGiaoDichVatTu1. True when the dialog closes with OK; the line
    ''' is not saved here.
    ''' </summary>
    Public Function Show(ByRef colHangHoa As BLColVatTu1, Optional ByRef frmCaption As String = "") As Boolean
        ' The order matters: the controls must be bound before ShowObject writes to them.
        ' ShowObject runs after PrepareControls, so it searches the combo as PrepareControls left
        ' it.
        Dim frm As New frmChiTietGiaoDichVatTu1
        Try
            With frm
                .InputData = False
                .mObject = Me
                .ColHangHoa = colHangHoa
                .IsChangePrice = mvarIsChangePrice
                SetControlToObject(frm)
                If Trim(frmCaption) <> "" Then .Text = frmCaption
                .PrepareControls()
                ShowObject()
                .SetStatusControls()
                .ShowDialog()
                ' The second = compares; Show is True only for an OK close.
                Show = .DialogResult = DialogResult.OK
            End With
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region "List view"
    ''' <summary>
    ''' Lv is a ListView, which gets a new row, or a ListViewItem, which is refreshed. Five columns:
    ''' code, name, price, quantity and amount.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object) As Boolean
        Try
            Dim lIt As ListViewItem
            If TypeOf Lv Is ListView Then
                ' The new item already has its text as subitem 0, plus one subitem per column.
                ' Five columns give six subitems, and ShowToItem writes indices 1 to 4.
                lIt = CType(Lv, ListView).Items.Add("")
                For i As Integer = 1 To CType(Lv, ListView).Columns.Count
                    lIt.SubItems.Add("")
                Next
            Else
                ' Anything else must convert to a ListViewItem; other types throw into the
                ' handler.
                lIt = Lv
            End If
            ShowToListView = ShowToItem(lIt)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Refreshes the row at index nPos.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Try
            If TypeOf Lv Is ListView Then
                ' An nPos outside the list throws into the handler, and False is returned.
                ShowToListView = ShowToItem(CType(Lv, ListView).Items(nPos))
            Else
                ShowToListView = ShowToItem(Lv)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Function ShowToItem(ByVal lIt As ListViewItem) As Boolean
        With lIt
            ' Tag keeps this line, so the selected row leads back to its object.
            .Tag = Me
            .Text = mvarHangHoa.Ma
            .SubItems(1).Text = mvarHangHoa.Ten
            ' Amounts are grouped with two decimals: 1234.5 shows as 1,234.50 and 0 as 0.00, with
            ' separators from the current culture.
            .SubItems(2).Text = mvarDonGia.ToString("###,###,###,##0.00")
            .SubItems(3).Text = mvarSoLuong
            .SubItems(4).Text = mvarThanhTien.ToString("###,###,###,##0.00")
        End With
        Return True
    End Function
#End Region

#Region "SQL Server"
    ''' <summary>
    ''' Columns: 0 ID, 1 Parent, 2 HangHoa, 3 SoLuong, 4 DonGia, 5 ThanhTien, 6 Status. The reader
    ''' is closed before the item loads on the same connection.
    ''' </summary>
    Private Function GetObject(ByVal myReader As IDataReader) As Boolean
        Try
            ' Only the first row is read. With no row the fields keep their values and True is
            ' still returned.
            If myReader.Read Then
                mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
                mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
                mvarHangHoa.ID = IIf(myReader.IsDBNull(2), 0, myReader.GetValue(2))
                mvarSoLuong = IIf(myReader.IsDBNull(3), 0, myReader.GetValue(3))
                mvarDonGia = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
                mvarThanhTien = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
                mvarStatus = IIf(myReader.IsDBNull(6), 0, myReader.GetValue(6))
            End If
        Finally
            ' Closing in Finally frees the connection even after an error, so the item can load on
            ' it next.
            myReader.Close()
        End Try
        Return True
    End Function
    Public Overrides Function Load() As Boolean
        Dim myCommand As New SqlCommand(TableName & "_Load", DBWork)
        Try
            myCommand.CommandType = CommandType.StoredProcedure
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            ' GetObject takes an IDataReader, so this SqlClient reader and the OleDb one in
            ' Load(IsAccess) share it.
            GetObject(myCommand.ExecuteReader())
            mvarHangHoa.DBWork = DBWork
            mvarHangHoa.DataIOMethod = DataIOMethod
            mvarHangHoa.Load()
            Load = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Inserts when ID is 0 (the new key comes back in @mvarID), else updates.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Dim myCommand As New SqlCommand
        If mvarID = 0 Then
            myCommand.CommandText = TableName & "_Insert"
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            myCommand.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            myCommand.CommandText = TableName & "_Update"
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        End If
        myCommand.Connection = DBWork
        myCommand.CommandType = CommandType.StoredProcedure
        AddParameters(myCommand.Parameters)
        Try
            myCommand.ExecuteNonQuery()
            ' The output value is converted implicitly to Integer; only inserts read it.
            If mvarID = 0 Then mvarID = myCommand.Parameters("@mvarID").Value
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' p is late-bound, so the same routine fills SqlClient and OleDb parameter lists. OleDb binds
    ''' by position, so this order must match the Access procedures.
    ''' </summary>
    Private Sub AddParameters(ByVal p As Object)
        p.AddWithValue("@mvarParent", mvarParent)
        p.AddWithValue("@mvarHangHoa", mvarHangHoa.ID)
        p.AddWithValue("@mvarSoLuong", mvarSoLuong)
        p.AddWithValue("@mvarDonGia", mvarDonGia)
        p.AddWithValue("@mvarThanhTien", mvarThanhTien)
        p.AddWithValue("@mvarStatus", mvarStatus)
    End Sub
    Public Overrides Function Delete() As Boolean
        If mvarID = 0 Then Return True
        Return Execute(New SqlCommand(TableName & "_Delete"), "@mvarID", mvarID)
    End Function
    ''' <summary>
    ''' Removes every line of this line's slip (Parent).
    ''' </summary>
    Public Function DeleteByParent() As Boolean
        ' Every line sharing this Parent is deleted, not only this one.
        Return Execute(New SqlCommand(TableName & "_Delete_ByParent"), "@mvarParent", mvarParent)
    End Function
    Private Function Execute(ByVal myCommand As Object, ByVal sName As String, ByVal nValue As Integer) As Boolean
        Try
            ' The connection is chosen by command type: SqlCommand uses DBWork, and any other
            ' command uses ACCWork.
            If TypeOf myCommand Is SqlCommand Then myCommand.Connection = DBWork Else myCommand.Connection = ACCWork
            myCommand.CommandType = CommandType.StoredProcedure
            myCommand.Parameters.AddWithValue(sName, nValue)
            ' On an error the handler shows the message and the function returns the default
            ' False.
            myCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region "Access Database"
    ''' <summary>
    ''' Same column mapping as the SqlClient Load, but on ACCWork, and the item is loaded through
    ''' its own Access overload.
    ''' </summary>
    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDb.OleDbCommand(TableName & "_Load", ACCWork)
        Try
            myCommand.CommandType = CommandType.StoredProcedure
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
            GetObject(myCommand.ExecuteReader())
            mvarHangHoa.ACCWork = ACCWork
            mvarHangHoa.DataIOMethod = DataIOMethod
            mvarHangHoa.Load(True)
            Load = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' OleDb binds by position: @mvarID comes first on update only, and a new key is read with
    ''' SELECT @@IDENTITY straight after the insert.
    ''' </summary>
    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim myCommand As New OleDb.OleDbCommand
        If mvarID = 0 Then
            myCommand.CommandText = TableName & "_Insert"
        Else
            myCommand.CommandText = TableName & "_Update"
            myCommand.Parameters.AddWithValue("@mvarID", mvarID)
        End If
        myCommand.Connection = ACCWork
        myCommand.CommandType = CommandType.StoredProcedure
        AddParameters(myCommand.Parameters)
        Try
            myCommand.ExecuteNonQuery()
            ' @@IDENTITY gives the last identity created on this connection, so it must run before
            ' any other insert on ACCWork.
            If mvarID = 0 Then mvarID = New OleDb.OleDbCommand("SELECT @@IDENTITY ", ACCWork).ExecuteScalar
            Save = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Overrides Function Delete(ByRef IsAccess As Boolean) As Boolean
        ' An unsaved line has nothing to delete.
        If mvarID = 0 Then Return True
        Return Execute(New OleDb.OleDbCommand(TableName & "_Delete"), "@mvarID", mvarID)
    End Function
    Public Function DeleteByParent(ByRef IsAccess As Boolean) As Boolean
        ' Access form of DeleteByParent, run on ACCWork.
        Return Execute(New OleDb.OleDbCommand(TableName & "_Delete_ByParent"), "@mvarParent", mvarParent)
    End Function
#End Region
End Class

Imports System.Data.SqlClient
''' <summary>
''' One line of goods held by a parent record (a room's in-room items, a mini bar's stock): the
''' date, the goods (an ID in the goods table, with its name) and the quantity. Procedures are
''' named TableName &amp; "_Insert" / "_Update".
''' </summary>
Public Class BLChiTietSoLuongVatTu1
    Inherits FentaNor.ZENLETECBaseDataClass

    Private mvarID As Integer
    Private mvarParent As Integer
    Private mvarVatTu As Integer
    ''' <summary>
    ''' The name is filled only from the reader's sixth column or by the dialog. Save never sends
    ''' it, so it is used only for display in ShowToListView and ToString.
    ''' </summary>
    Private mvarTenVatTu As String = ""
    ''' <summary>
    ''' A new line starts with today's date. GetObject overwrites it, and a null date column becomes
    ''' 1/1/1900.
    ''' </summary>
    Private mvarNgayThang As Date = Date.Today
    Private mvarSoLuong As Double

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
    Public Property VatTu() As Integer
        Get
            Return mvarVatTu
        End Get
        Set(ByVal Value As Integer)
            mvarVatTu = Value
        End Set
    End Property
    Public Property TenVatTu() As String
        Get
            Return mvarTenVatTu
        End Get
        Set(ByVal Value As String)
            mvarTenVatTu = Value
        End Set
    End Property
    Public Property NgayThang() As Date
        Get
            Return mvarNgayThang
        End Get
        Set(ByVal Value As Date)
            mvarNgayThang = Value
        End Set
    End Property
    Public Property SoLuong() As Double
        Get
            Return mvarSoLuong
        End Get
        Set(ByVal Value As Double)
            mvarSoLuong = Value
        End Set
    End Property

    Public Sub New()
    End Sub
    ''' <summary>
    ''' TableName is the prefix of every procedure name. For example, Table "T" gives "T_Insert" and
    ''' "T_Update".
    ''' </summary>
    Public Sub New(ByVal Table As String)
        TableName = Table
    End Sub

    ''' <summary>Reads one row: 0 ID, 1 Parent, 2 VatTu, 3 NgayThang, 4 SoLuong, 5 TenVatTu.</summary>
    Friend Sub GetObject(ByVal myReader As IDataRecord)
        ' IIf evaluates both branches, so GetValue runs even on a null column. The reader must
        ' therefore supply at least six columns, or an index error is thrown here. Each Object
        ' result is converted implicitly to the field's type.
        mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
        mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
        mvarVatTu = IIf(myReader.IsDBNull(2), 0, myReader.GetValue(2))
        mvarNgayThang = IIf(myReader.IsDBNull(3), #1/1/1900#, myReader.GetValue(3))
        mvarSoLuong = IIf(myReader.IsDBNull(4), 0, myReader.GetValue(4))
        mvarTenVatTu = IIf(myReader.IsDBNull(5), "", myReader.GetValue(5))
    End Sub

    Public Overrides Function Save() As Boolean
        Dim myCmd As New SqlCommand
        ' An ID of 0 means the line has never been saved. The ID is then sent as an output
        ' parameter so the procedure can return the new key.
        If mvarID = 0 Then
            myCmd.CommandText = TableName & "_Insert"
            myCmd.Parameters.AddWithValue("@mvarID", mvarID)
            myCmd.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            myCmd.CommandText = TableName & "_Update"
            myCmd.Parameters.AddWithValue("@mvarID", mvarID)
        End If
        myCmd.Connection = DBWork
        myCmd.CommandType = CommandType.StoredProcedure
        ' The name is not sent. Only parent, goods ID, date and quantity are stored.
        myCmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        myCmd.Parameters.AddWithValue("@mvarVatTu", mvarVatTu)
        myCmd.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)
        myCmd.Parameters.AddWithValue("@mvarSoLuong", mvarSoLuong)
        Try
            myCmd.ExecuteNonQuery()
            ' The key exists only after execution. If the command throws, mvarID stays 0, and the
            ' next Save tries an insert again.
            If mvarID = 0 Then mvarID = myCmd.Parameters("@mvarID").Value
            Return True
        Catch ex As Exception
            ' Errors are shown to the user and reported as False rather than rethrown.
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Overrides Function Save(ByRef IsAccess As Boolean) As Boolean
        Dim myCmd As New OleDb.OleDbCommand
        ' On the insert path no ID parameter is added. OLE DB binds by position, so the four
        ' parameters added below must match the Access query's parameter order, with the ID first
        ' only on update.
        If mvarID = 0 Then
            myCmd.CommandText = TableName & "_Insert"
        Else
            myCmd.CommandText = TableName & "_Update"
            myCmd.Parameters.AddWithValue("@mvarID", mvarID)
        End If
        myCmd.Connection = ACCWork
        myCmd.CommandType = CommandType.StoredProcedure
        myCmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        myCmd.Parameters.AddWithValue("@mvarVatTu", mvarVatTu)
        myCmd.Parameters.AddWithValue("@mvarNgayThang", mvarNgayThang)
        myCmd.Parameters.AddWithValue("@mvarSoLuong", mvarSoLuong)
        Try
            myCmd.ExecuteNonQuery()
            If mvarID = 0 Then
                ' This runs inside the same Try. If reading @@IDENTITY fails, Save returns False
                ' even though the insert command already ran.
                mvarID = New OleDb.OleDbCommand("SELECT @@IDENTITY", ACCWork).ExecuteScalar()
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>Opens the line in the edit dialog; True when it closes with OK.</summary>
    Public Function Show(ByRef mColVatTu As DorriVan.BLColVatTu1, Optional ByVal frmCaption As String = "") As Boolean
        ' The dialog edits this object directly, because mObject is set to Me. Nothing is saved
        ' here, so the caller must call Save afterwards.
        Dim frm As New frmChiTietSoLuongVatTu1
        Try
            If Trim(frmCaption) <> "" Then frm.Text = frmCaption
            frm.mObject = Me
            ' The combo box must be filled before ShowObject, which selects the entry whose ID
            ' matches VatTu.
            frm.PrepareControls(mColVatTu)
            frm.ShowObject()
            Show = (frm.ShowDialog() = DialogResult.OK)
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>Adds a row to a ListView, or fills a given ListViewItem: date, name, quantity.</summary>
    Public Function ShowToListView(ByRef Lv As Object) As Boolean
        ' There is no Try, so a bad argument throws to the caller. A non-ListView argument must be
        ' a ListViewItem with at least three subitems.
        Dim lvi As ListViewItem
        If TypeOf Lv Is ListView Then
            lvi = CType(Lv, ListView).Items.Add("")
            lvi.SubItems.Add("")
            lvi.SubItems.Add("")
        Else
            lvi = Lv
        End If
        ' The Tag lets a caller recover the line from a selected row. The collection's add-new row
        ' carries a String tag instead.
        lvi.Tag = Me
        lvi.Text = mvarNgayThang.ToShortDateString
        lvi.SubItems(1).Text = mvarTenVatTu
        ' The quantity is formatted with the current culture. For example, 2.5 may show as "2.5"
        ' or "2,5".
        lvi.SubItems(2).Text = mvarSoLuong.ToString
        Return True
    End Function

    ''' <summary>
    ''' An out-of-range nPos throws from the Items indexer, and that error is not caught. When Lv is
    ''' not a ListView, nPos is ignored.
    ''' </summary>
    Public Function ShowToListView(ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        If TypeOf Lv Is ListView Then
            ' A local, not Items(nPos) itself: ByRef on the indexer would write the item back into the list.
            Dim lvi As Object = CType(Lv, ListView).Items(nPos)
            Return ShowToListView(lvi)
        End If
        Return ShowToListView(Lv)
    End Function

    Public Overrides Function ToString() As String
        Return mvarTenVatTu
    End Function
End Class

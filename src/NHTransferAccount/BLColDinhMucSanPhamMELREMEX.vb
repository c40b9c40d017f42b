Imports BNH_SECURYTY05
''' <summary>The norm lines (materials and quantities) of one product, table DMUC_CHDinhMucSanPham.</summary>
Public Class BLColDinhMucSanPhamMELREMEX
    Inherits BLColBase(Of BLDinhMucSanPhamMELREMEX)
    Public Sub New()
        TableName = "DMUC_CHDinhMucSanPham"
    End Sub
    ''' <summary>Appends the lines of the product Parent; each line loads itself with its material and users.</summary>
    Public Function LoadByParent(ByRef Parent As Integer, Optional ByRef prg As Object = Nothing) As Boolean
        Dim mRows = ReadRows(TableName & "_Load_ByParent", "@mvarParent", Parent)
        If mRows Is Nothing Then Return False
        For Each mRow In mRows
            Dim mObj = Prepare(New BLDinhMucSanPhamMELREMEX(TableName))
            mObj.ID = mRow(0)
            If Not mObj.Load() Then Return False
            Add(mObj)
        Next
        Return True
    End Function
    ''' <summary>The cost of the product: the sum of the lines' amounts.</summary>
    Public ReadOnly Property Total() As Double
        Get
            Return mCol.Sum(Function(x) x.ThanhTien)
        End Get
    End Property
    ''' <summary>Lines in the 4-column layout; with AddItem an "Add New..." row (Tag "BNH_ADDNEW") goes first.</summary>
    Public Function ShowToListView(ByRef Lv As ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        Lv.ListViewItemSorter = Nothing
        If AddItem Then
            Dim x As ListViewItem = Lv.Items.Add("Add New...")
            x.Tag = "BNH_ADDNEW"
            For S As Integer = 1 To Lv.Columns.Count
                x.SubItems.Add("")
            Next
            x.Font = New Font(x.Font, x.Font.Style Or FontStyle.Bold)
        End If
        For Each mObj In mCol
            mObj.ShowToListView(Lv)
        Next
        Return True
    End Function
    ''' <summary>
    ''' Opens the line dialog in input mode for the product: each confirmed line goes into this list
    ''' (and is saved when bIsSaveInput). True when the dialog closes with OK.
    ''' </summary>
    Public Function InputData(ByRef mObjParent As DorriVan.BLVatTu1, ByRef mColHangHoa As MELREMEX_VIEW_DM_NVL_COLL, ByRef mObjLogin As BSNguoiDung, _
                              Optional ByRef frmCaption As String = "", Optional ByRef bIsSaveInput As Boolean = True) As Boolean
        Try
            Using frm As New frmChiTietDinhMucMELREMEX
                With frm
                    .InputData = True
                    .IsSaveInput = bIsSaveInput
                    .Col = Me
                    .ObjectParent = mObjParent
                    .ColVatTuMELREMEX = mColHangHoa
                    If mObjLogin IsNot Nothing Then .UserLogin = mObjLogin
                    .mObject = Prepare(New BLDinhMucSanPhamMELREMEX(TableName))
                    .mObject.TableName = TableName
                    If frmCaption <> "" Then .Text = frmCaption
                    .CreateHeaderListview()
                    .PrepareControls()
                    .ShowObject()
                    .SetStatusControls()
                    Return .ShowDialog() = DialogResult.OK
                End With
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class

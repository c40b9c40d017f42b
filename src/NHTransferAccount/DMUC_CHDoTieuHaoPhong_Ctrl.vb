' Shared helpers that write DMUC_CHDoTieuHaoPhong_Cls objects into ListView rows and open
' frmChiTietDinhMucAmenitiesMELREMEX, either to show one object or to enter data for a room. The
' three ShowToListView overloads differ in where the row comes from: a new row, an existing row at
' an index, or one new row per collection member. Show and InputData both set the form's
' properties first, then call CreateHeaderListview, PrepareControls, ShowObject and
' SetStatusControls in that order, and only then call ShowDialog.
Option Explicit On 
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports BNH_SECURYTY05
Imports FentaNor
Imports BLFOPhong05

Public Class DMUC_CHDoTieuHaoPhong_Ctrl
    Inherits ZENLETECBaseDataClass
    ' Tinh tong so luong thanh vien trong Class
    Private Shared mvarCount As Integer
    Private mvarCountMe As Integer
    ''' <summary>
    ''' Reports the per-instance mvarCountMe, not the shared mvarCount.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property
    ''' <summary>
    ''' Appends a row when Lv is a ListView. Any other Lv must be a ListViewItem, which is filled in
    ''' place using its owning ListView. Returns True on success; on an exception it shows a message
    ''' box and returns the default False.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As DMUC_CHDoTieuHaoPhong_Cls, _
                                          ByRef Lv As Object) As Boolean
        Dim Litem As ListViewItem
        Dim i As Integer
        Dim LV0 As ListView
        Dim IC As Integer
        ' =================================================
        Try
            If TypeOf Lv Is ListView Then
                LV0 = Lv
                Litem = LV0.Items.Add("")
                ' Adds Columns.Count blank subitems beside the item's own text subitem, so 3
                ' columns give 4 subitems and SubItems(1) and (2) exist.
                For i = 1 To LV0.Columns.Count
                    Litem.SubItems.Add("")
                Next i
            Else
                Litem = Lv
            End If
            If LV0 Is Nothing Then LV0 = Litem.ListView
            With Litem
                .Tag = mObj
                ' The column count decides which fields are written: 1 column gives the code, 2
                ' add the name, 3 add SoLuong. Any other count sets only Tag.
                Select Case LV0.Columns.Count
                    Case 1
                        .Text = mObj.Ma_VT_MELREMEX
                    Case 2
                        .Text = mObj.Ma_VT_MELREMEX
                        .SubItems(1).Text = mObj.Ten_VT_MELREMEX
                    Case 3
                        .Text = mObj.Ma_VT_MELREMEX
                        .SubItems(1).Text = mObj.Ten_VT_MELREMEX
                        .SubItems(2).Text = mObj.SoLuong
                End Select
            End With
            Litem = Nothing
            LV0 = Nothing
            ShowToListView = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Show To Listview", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Overwrites the row at index nPos instead of adding one. No subitems are added here, so the
    ''' row must already have enough of them. An out-of-range nPos throws, is reported, and returns
    ''' False.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As DMUC_CHDoTieuHaoPhong_Cls, _
                                          ByRef Lv As Object, _
                                          ByVal nPos As Integer) As Boolean
        Dim Litem As ListViewItem
        Dim i As Integer
        Dim LV0 As ListView
        Dim IC As Integer
        ' =================================================
        Try
            If TypeOf Lv Is ListView Then
                LV0 = Lv
                Litem = LV0.Items(nPos)
            Else
                Litem = Lv
            End If
            If LV0 Is Nothing Then LV0 = Litem.ListView
            With Litem
                .Tag = mObj
                Select Case LV0.Columns.Count
                    Case 1
                        .Text = mObj.Ma_VT_MELREMEX
                    Case 2
                        .Text = mObj.Ma_VT_MELREMEX
                        .SubItems(1).Text = mObj.Ten_VT_MELREMEX
                    Case 3
                        .Text = mObj.Ma_VT_MELREMEX
                        .SubItems(1).Text = mObj.Ten_VT_MELREMEX
                        .SubItems(2).Text = mObj.SoLuong
                End Select
            End With
            Litem = Nothing
            LV0 = Nothing
            ShowToListView = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Show To Listview", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Rows are added after any already in the list; nothing is cleared first.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mCol As DMUC_CHDoTieuHaoPhong_Col, _
                                          ByRef Lv As ListView, _
                                          Optional ByVal AddItem As Boolean = False) As Boolean
        If Not Lv Is Nothing Then
            ' Removing the sorter keeps rows in the order they are added rather than re-sorting on
            ' each insert.
            Lv.ListViewItemSorter = Nothing
        End If
        Dim mObj As DMUC_CHDoTieuHaoPhong_Cls, x As ListViewItem, S As Integer
        If AddItem Then
            x = New ListViewItem
            x.Text = "Add New..."
            ' A string Tag marks this bold placeholder row, so callers can tell it apart from rows
            ' whose Tag holds an object.
            x.Tag = "BNH_ADDNEW"
            Lv.Items.Add(x)
            For S = 1 To Lv.Columns.Count
                x.SubItems.Add("")
            Next S
            x.Font = New System.Drawing.Font(x.Font, x.Font.Style Or Drawing.FontStyle.Bold)
        End If
        ' Stays True only if every member renders. A failure does not stop the loop, so the
        ' remaining members are still added.
        ShowToListView = True
        For Each mObj In mCol
            If Not ShowToListView(mObj, Lv) Then ShowToListView = False
            mObj = Nothing
        Next mObj
    End Function
    ''' <summary>
    ''' Returns True only when the dialog closes with OK. The passed object gets DBW assigned to its
    ''' DBWork, so the change is visible to the caller.
    ''' </summary>
    Public Shared Function Show(ByRef DBW As SqlConnection, _
                                ByRef mObj As DMUC_CHDoTieuHaoPhong_Cls, _
                                Optional ByRef frmCaption As String = "", _
                                Optional ByRef mObjLogin As BSNguoiDung = Nothing) As Boolean

        Dim frm As New frmChiTietDinhMucAmenitiesMELREMEX
        ' =================================================
        Try
            With frm
                If Not Trim(frmCaption) = "" Then .Text = frmCaption
                If Not (mObjLogin Is Nothing) Then .UserLogin = mObjLogin
                .mObject = mObj
                .mObject.DBWork = DBW
                ' An empty caption is replaced by a room-number title. A blank caption such as "
                ' " is skipped by the Trim test above but still assigned here as it stands.
                If frmCaption = "" Then
                    .Text = "Định mức trong phòng " & mObj.RoomNo
                Else
                    .Text = frmCaption
                End If
                ' The item list comes from mConts here, whereas InputData receives it as a
                ' parameter.
                .ColVatTuMELREMEX = mConts.mColAllNguyenLieu
                .CreateHeaderListview()
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                .ShowDialog()
                If .DialogResult = DialogResult.OK Then
                    Show = True
                End If
                ' DialogResult is read before the form is disposed.
                .Dispose()
            End With
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Show = False
        End Try
    End Function
    ''' <summary>
    ''' Opens the form in entry mode for a new object attached to mObjParent, with mCol as the
    ''' target collection. Unlike Show, a caller must pass mObjParent, because the default title
    ''' reads its So and Loai.Ma.
    ''' </summary>
    Public Shared Function InputData(ByRef DBW As SqlConnection, _
                                     ByRef mColHangHoa As MELREMEX_VIEW_DM_NVL_COLL, _
                                     ByRef mObjParent As BFOPhong, _
                                     ByRef mCol As DMUC_CHDoTieuHaoPhong_Col, _
                                     ByRef mObjLogin As BSNguoiDung, _
                                     Optional ByRef frmCaption As String = "", _
                                     Optional ByRef bIsSaveInput As Boolean = True) As Boolean

        Dim frm As New frmChiTietDinhMucAmenitiesMELREMEX
        ' =================================================
        Try
            With frm
                ' The flag is set True before the dialog opens. Whatever value the form leaves in
                ' it after closing becomes the result, and an OK close forces it back to True.
                .InputData = True
                .IsSaveInput = bIsSaveInput
                .Col = mCol
                .ColVatTuMELREMEX = mColHangHoa
                .ObjectParent = mObjParent
                If Not (mObjLogin Is Nothing) Then .UserLogin = mObjLogin
                .mObject = New DMUC_CHDoTieuHaoPhong_Cls
                .mObject.DBWork = DBW
                If frmCaption = "" Then
                    .Text = "Định mức trong phòng " & mObjParent.So & " - " & mObjParent.Loai.Ma
                Else
                    .Text = frmCaption
                End If
                .CreateHeaderListview()
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                .ShowDialog()
                If .DialogResult = System.Windows.Forms.DialogResult.OK Then
                    .InputData = True
                End If
            End With
            ' Read before Dispose; on an exception the Catch returns False instead.
            InputData = frm.InputData
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            InputData = False
        End Try
    End Function
End Class

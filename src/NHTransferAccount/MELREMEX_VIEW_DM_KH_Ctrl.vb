Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports FentaNor.ZENLETECBaseDataClass
Imports BNH_SECURYTY05
''' <summary>
''' Shared helpers that fill list views with MELREMEX_VIEW_DM_KH_Cls records. Each row's Tag holds its
''' record, so a selected row can be mapped back to its object.
''' </summary>
Public Class MELREMEX_VIEW_DM_KH_Ctrl
    Inherits FentaNor.ZENLETECBaseDataClass

    Private Shared mvarCount As Integer

    Private mvarCountMe As Integer
    Public ReadOnly Property Count() As Integer
        Get
            Return mvarCountMe
        End Get
    End Property
    '-------------------------------------------------------------------
    ' Name: ShowToListView
    ' Parameters:
    '   mObj: Doi tuong du lieu de hien thi len listview
    '   Lv:   Control listview chua doi tuong du lieu can hien thi
    ' Return:
    '   True: Neu thanh cong
    '   False: Neu that bai
    ' Date: 02/10/2005
    ' Purpose: Hien thi du lieu len listview, neu muon dieu kien sap xep
    '          thi set dieu kien tuong ung truoc khi thuc hien.
    'Modified:
    '       20/10/2006: Sua doan xu ly lvick de tranh dien ra trong qua trinh
    '       giai phong cac bien object trung gian su dung trong sub nay
    'End: 02/10/2005
    '-------------------------------------------------------------------
    Public Shared Function ShowToListView(ByRef mObj As MELREMEX_VIEW_DM_KH_Cls, ByRef Lv As Object) As Boolean
        Dim litem As ListViewItem
        Dim nCol As Integer
        Dim lView As System.Windows.Forms.ListView
        Try
            ' A ListView argument gets a new row appended at the end. Any other argument is cast
            ' to a ListViewItem and refilled in place.
            If TypeOf Lv Is System.Windows.Forms.ListView Then
                lView = Lv : litem = lView.Items.Add("")
                ' This adds one blank subitem per column on top of the item's own text, so a
                ' 3-column view gives a row with 4 subitems. The SubItems(n) writes below rely on
                ' these blanks already existing.
                For nCol = 1 To lView.Columns.Count
                    litem.SubItems.Add("")
                Next
            Else
                litem = Lv
                lView = litem.ListView
            End If
            With litem
                .Tag = mObj
                ' The column count decides which fields are written: 1 gives code, 2 adds name, 3
                ' adds address, 4 adds phone. Any other count writes no text, but the row keeps
                ' its Tag.
                Select Case lView.Columns.Count
                    Case Is = 1
                        .Text = mObj.ma_kh
                    Case Is = 2
                        .Text = mObj.ma_kh
                        .SubItems(1).Text = mObj.ten_kh
                    Case Is = 3
                        .Text = mObj.ma_kh
                        .SubItems(1).Text = mObj.ten_kh
                        .SubItems(2).Text = mObj.dia_chi
                    Case Is = 4
                        .Text = mObj.ma_kh
                        .SubItems(1).Text = mObj.ten_kh
                        .SubItems(2).Text = mObj.dia_chi
                        .SubItems(3).Text = mObj.dien_thoai
                End Select
            End With
            litem = Nothing
            lView = Nothing
            ' True only when every step succeeded. On an exception the message is shown and the
            ' result stays False.
            ShowToListView = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "MELREMEX_Danh mục khách hàng", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '-------------------------------------------------------------------
    ' Name: ShowToListView
    ' Parameters:
    '   mObj: Doi tuong du lieu de hien thi len listview
    '   Lv:   Control listview chua doi tuong du lieu can hien thi
    ' Return:
    '   True: Neu thanh cong
    '   False: Neu that bai
    ' Date: 02/10/2005
    ' Purpose: Hien thi du lieu len listview, neu muon dieu kien sap xep
    '          thi set dieu kien tuong ung truoc khi thuc hien.
    'Modified:
    '       20/10/2006: Sua doan xu ly lvick de tranh dien ra trong qua trinh
    '       giai phong cac bien object trung gian su dung trong sub nay
    'End: 02/10/2005
    '-------------------------------------------------------------------
    Public Shared Function ShowToListView(ByRef mObj As MELREMEX_VIEW_DM_KH_Cls, ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Dim litem As ListViewItem
        Dim lView As System.Windows.Forms.ListView
        Try
            If TypeOf Lv Is System.Windows.Forms.ListView Then
                lView = Lv
                ' nPos must be an existing row index, and that row must already hold enough
                ' subitems for the column count. Otherwise the error is shown here and False is
                ' returned.
                litem = lView.Items(nPos)
            Else
                litem = Lv
                lView = litem.ListView
            End If
            With litem
                .Tag = mObj
                Select Case lView.Columns.Count
                    Case Is = 1
                        .Text = mObj.ma_kh
                    Case Is = 2
                        .Text = mObj.ma_kh
                        .SubItems(1).Text = mObj.ten_kh
                    Case Is = 3
                        .Text = mObj.ma_kh
                        .SubItems(1).Text = mObj.ten_kh
                        .SubItems(2).Text = mObj.dia_chi
                    Case Is = 4
                        .Text = mObj.ma_kh
                        .SubItems(1).Text = mObj.ten_kh
                        .SubItems(2).Text = mObj.dia_chi
                        .SubItems(3).Text = mObj.dien_thoai
                End Select
            End With
            litem = Nothing
            lView = Nothing
            ShowToListView = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "MELREMEX_Danh mục khách hàng", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    '-------------------------------------------------------------------
    ' Name: ShowToListView
    ' Parameters:
    '   mCol: Collection du lieu can hien thi
    '   Lv:   Listview chua collection du lieu can hien thi
    ' Return:
    '   True: Neu thanh cong
    '   False: Neu that bai
    ' Date: 02/10/2005
    ' Purpose: Hien thi mot collection len listview, neu muon dieu kien sap xep
    '          thi set dieu kien tuong ung truoc khi thuc hien.
    'End: 02/10/2005
    '-------------------------------------------------------------------
    Public Shared Function ShowToListView(ByRef mCol As MELREMEX_VIEW_DM_KH_COL, ByRef Lv As System.Windows.Forms.ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        ' Clearing the sorter keeps rows in the order they are added instead of re-sorting on
        ' every insert.
        If Not Lv Is Nothing Then
            Lv.ListViewItemSorter = Nothing
        End If
        ' The optional "Add New..." row is added before any record, in bold. Its Tag is the string
        ' "BNH_ADDNEW" rather than a record, so handlers reading Tag must check for it first.
        If AddItem Then
            Dim lv1 As ListViewItem
            Dim nCol As Integer
            lv1 = New ListViewItem
            lv1.Text = "Add New..."
            lv1.Tag = "BNH_ADDNEW"
            Lv.Items.Add(lv1)
            For nCol = 1 To Lv.Columns.Count
                lv1.SubItems.Add("")
            Next
            lv1.Font = New Font(lv1.Font, lv1.Font.Style Or FontStyle.Bold)
        End If
        Dim mObj As MELREMEX_VIEW_DM_KH_Cls
        ' Each record is appended through the single-record overload. A failure on one record
        ' shows its own message, and the loop goes on with the rest.
        For Each mObj In mCol
            ShowToListView(mObj, Lv)
            mObj = Nothing
        Next
        ShowToListView = True
    End Function

    Public Shared Function Show(ByRef mObj As MELREMEX_VIEW_DM_KH_Cls, Optional ByRef frmCaption As String = "", Optional ByRef mObjLogin As BSNguoiDung = Nothing) As Boolean
    End Function

    Public Shared Function InputData(ByRef mCol As MELREMEX_VIEW_DM_KH_COL, ByRef mObjLogin As BSNguoiDung, Optional ByRef frmCaption As String = "", Optional ByRef bIsSaveInput As Boolean = True) As Boolean
    End Function
End Class

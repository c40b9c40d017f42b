' Writes payment transfer objects into a ListView, one row per object. It fills the first one, two
' or three columns with room number, full name and total. Two single-item overloads either add a
' new row or refill an existing one, and keep the object in the row's Tag. The collection overload
' can place a bold "Add New..." row first, then calls the adding overload for each item in key
' order.
Imports System.Data.SqlClient
Public Class PRIRELOR_MELREMEX_TransferPayments_Ctrl
    Inherits FentaNor.ZENLETECBaseDataClass
    Private Shared mvarCount As Integer
    Private mvarCountMe As Integer
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property
    ''' <summary>
    ''' Lv may be a ListView, in which case a new row is added, or a ListViewItem, in which case
    ''' that row is refilled. Column counts other than 1 to 3 leave only the Tag set.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As PRIRELOR_MELREMEX_TransferPayments_Cls, ByRef Lv As Object) As Boolean
        'Ham nay de insert 1 hang vao listview
        Try
            Dim itm As ListViewItem
            Dim i As Integer
            Dim mLV As ListView
            If TypeOf (Lv) Is ListView Then
                mLV = CType(Lv, ListView)
                itm = mLV.Items.Add("")
                ' Adds one subitem per column on top of the one the row already has, so
                ' SubItems(1) and SubItems(2) exist for the Select below.
                For i = 1 To mLV.Columns.Count
                    itm.SubItems.Add("")
                Next
            Else
                itm = CType(Lv, ListViewItem)
                mLV = itm.ListView
            End If
            With itm
                .Tag = mObj
                Select Case mLV.Columns.Count
                Case 1
                    .Text = mObj.SoPhong
                Case 2
                    .Text = mObj.SoPhong
                    .SubItems(1).Text = mObj.FullName
                Case 3
                    .Text = mObj.SoPhong
                    .SubItems(1).Text = mObj.FullName
                    ' TongSo is assigned to the text by implicit conversion.
                    .SubItems(2).Text = mObj.TongSo
                End Select
            End With
            itm = Nothing
            mLV = Nothing
            ShowToListView = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "PRIRELOR_MELREMEX: Transfer Payments", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Refills the existing row at nPos. An index out of range is caught, shown and returns False.
    ''' The row must already have enough subitems for the column count.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As PRIRELOR_MELREMEX_TransferPayments_Cls, ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Try
            Dim itm As ListViewItem
            Dim mLV As ListView
            If TypeOf (Lv) Is ListView Then
                mLV = CType(Lv, ListView)
                itm = mLV.Items(nPos)
            Else
                itm = CType(Lv, ListViewItem)
                mLV = itm.ListView
            End If
            With itm
                .Tag = mObj
                Select Case mLV.Columns.Count
                Case 1
                    .Text = mObj.SoPhong
                Case 2
                    .Text = mObj.SoPhong
                    .SubItems(1).Text = mObj.FullName
                Case 3
                    .Text = mObj.SoPhong
                    .SubItems(1).Text = mObj.FullName
                    .SubItems(2).Text = mObj.TongSo
                End Select
            End With
            ShowToListView = True
            itm = Nothing
            mLV = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "PRIRELOR_MELREMEX: Transfer Payments", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Rows are appended after any already in the list. This overload has no Try, so exceptions
    ''' outside the per-item calls go to the caller.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mCol As PRIRELOR_MELREMEX_TransferPayments_Coll, ByRef Lv As ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        If Lv IsNot Nothing Then
            ' Setting ListViewItemSorter to Nothing removes a custom sorter before the rows are
            ' added.
            Lv.ListViewItemSorter = Nothing
        End If
        If AddItem = True Then
            Dim itm As New ListViewItem
            itm.Text = "Add New..."
            ' The marker Tag lets click handlers tell the "Add New..." row apart from payment
            ' rows, whose Tag is the object itself.
            itm.Tag = "BNH_ADDNEW"
            Lv.Items.Add(itm)
            Dim i As Integer
            For i = 1 To Lv.Columns.Count
                itm.SubItems.Add("")
            Next
            itm.Font = New System.Drawing.Font(itm.Font, itm.Font.Style Or FontStyle.Bold)
        End If
        Dim mObj As PRIRELOR_MELREMEX_TransferPayments_Cls
        For Each mObj In mCol
            ShowToListView(mObj, Lv)
            mObj = Nothing
        Next
        ShowToListView = True
    End Function
    Public Shared Function Show(ByRef mObj As PRIRELOR_MELREMEX_TransferPayments_Cls, Optional ByRef frmCaption As String = "") As Boolean

    End Function
    Public Shared Function InputData(ByRef mCol As PRIRELOR_MELREMEX_TransferPayments_Coll, Optional ByRef frmCaption As String = "", Optional ByRef bIsSaveInput As Boolean = True) As Boolean
    End Function
End Class

' Shows key-card log records (DATA_FOLogKeyCard_CLS) as rows of a WinForms ListView. The fields
' used depend on the list's column count: four columns get in-house id, card number and the two
' dates, while six columns get room, guest name, dates, user name and TGTN. The collection
' overload clears the sorter, can insert a bold "Add New..." row, and then passes each record to
' the single-record overload, which appends a row. Every filled row keeps its record in Tag, so
' selection handlers can get the object back.
Imports FentaNor
Imports BLFOPhong
Imports System.Drawing
Imports System.Windows.Forms

Public Class DATA_FOLogKeyCard_Ctrl : Inherits ZENLETECBaseDataClass
#Region "Member variables and properties"
    Private Shared mvarCount As Integer
    Private mvarCountMe As Integer
    ''' <summary>
    ''' Tag value of the placeholder row, so callers can tell it apart from rows whose Tag is a
    ''' DATA_FOLogKeyCard_CLS.
    ''' </summary>
    Public Const ADD_NEW_ITEM As String = "BNH_ADDNEW"

    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property

#End Region
    ''' <summary>
    ''' Lv may be a ListView, which gets a new row, or an existing ListViewItem, which is
    ''' overwritten in place. Returns True on success; on any exception it shows a message box and
    ''' returns the default False.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As DATA_FOLogKeyCard_CLS, ByRef Lv As Object) As Boolean
        Try
            Dim Item As ListViewItem
            Dim Lv_i As ListView
            Dim i, nCol As Integer

            If TypeOf Lv Is ListView Then
                Lv_i = Lv
                Item = Lv_i.Items.Add("")
                ' Adds one subitem per column on top of the item's own first subitem, so four
                ' columns give five subitems, which is enough for index 3.
                For nCol = 1 To Lv_i.Columns.Count
                    Item.SubItems.Add("")
                Next
            Else
                Item = Lv
                Lv_i = Item.ListView
            End If

            With Item
                .Tag = mObj
                ' Any column count other than 4 or 6 leaves the row's text blank, with only Tag
                ' set.
                Select Case Lv_i.Columns.Count
                    Case 4
                        .Text = mObj.InHouse
                        .SubItems(1).Text = mObj.CardNo
                        .SubItems(2).Text = mObj.DateIn
                        .SubItems(3).Text = mObj.DateOut
                    Case 6
                        .Text = mObj.SoPhong
                        .SubItems(1).Text = mObj.GuestName
                        .SubItems(2).Text = mObj.DateIn
                        .SubItems(3).Text = mObj.DateOut
                        .SubItems(4).Text = mObj.UserName
                        .SubItems(5).Text = mObj.TGTN

                End Select
            End With
            Return True
        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString, "Show Listview", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Rewrites the row at index nPos instead of adding one, so that row must already have enough
    ''' subitems. A bad index throws and ends in the message box. nPos is ignored when Lv is a
    ''' ListViewItem.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As DATA_FOLogKeyCard_CLS, ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Try
            Dim Item As ListViewItem
            Dim Lv_i As ListView
            Dim i, nCol As Integer

            If TypeOf Lv Is ListView Then
                Lv_i = Lv
                Item = Lv_i.Items(nPos)
            Else
                Item = Lv
                Lv_i = Item.ListView
            End If

            With Item
                .Tag = mObj
                Select Case Lv_i.Columns.Count
                    Case 4
                        .Text = mObj.InHouse
                        .SubItems(1).Text = mObj.CardNo
                        .SubItems(2).Text = mObj.DateIn
                        .SubItems(3).Text = mObj.DateOut
                    Case 6
                        .Text = mObj.SoPhong
                        .SubItems(1).Text = mObj.GuestName
                        .SubItems(2).Text = mObj.DateIn
                        .SubItems(3).Text = mObj.DateOut
                        .SubItems(4).Text = mObj.UserName
                        .SubItems(5).Text = mObj.TGTN
                End Select
            End With
            Return True
        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString, "Show Listview", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Shared Function ShowToListView(ByRef mCol As DATA_FOLogKeyCard_COLL, ByRef Lv As ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        ' Hàm đổ dữ liệu vào Listview
        Dim mObj As DATA_FOLogKeyCard_CLS
        Dim Item As ListViewItem
        Dim i As Integer

        If Not Lv Is Nothing Then
            ' Removing the sorter keeps rows in the order they were added; a ListView with a
            ' sorter re-sorts as items arrive.
            Lv.ListViewItemSorter = Nothing
        End If

        If AddItem Then
            Item = New ListViewItem
            With Item
                .Text = "Add New..."
                .Tag = ADD_NEW_ITEM
                Lv.Items.Add(Item)
                For i = 1 To Lv.Columns.Count
                    .SubItems.Add("")
                Next
                .Font = New Font(.Font, .Font.Style Or System.Drawing.FontStyle.Bold)
            End With
        End If
        For Each mObj In mCol
            ' Row errors appear as message boxes inside the single-record overload; this loop
            ' keeps going and the method still returns True.
            ShowToListView(mObj, Lv)
            mObj = Nothing
        Next
        Return True
    End Function
    Public Shared Function Show(ByRef mObj As DATA_FOLogKeyCard_CLS, Optional ByRef frmCaption As String = "", Optional ByRef mObjLogin As BNH_SECURYTY05.BSNguoiDung = Nothing) As Boolean
    End Function
    Public Shared Function InputData(ByRef mCol As DATA_FOLogKeyCard_COLL, ByRef mObjLogin As BNH_SECURYTY05.BSNguoiDung, Optional ByRef frmCaption As String = "", Optional ByRef bIsSaveInput As Boolean = True) As Boolean
    End Function

End Class

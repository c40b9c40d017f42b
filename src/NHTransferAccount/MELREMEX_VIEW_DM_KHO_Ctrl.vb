' Fills a WinForms ListView with warehouse records of type MELREMEX_VIEW_DM_KHO_Cls, one row per
' record. The collection overload can first add a bold "Add New..." marker row, then passes each
' record to the single-record overload, which either appends a new row or rewrites an existing
' one. The target list's column count decides how many of code, name and address are written. Each
' row's Tag holds its record, so a selected row leads back to its object.
Imports System
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms

Imports BNH_SECURYTY05
Public Class MELREMEX_VIEW_DM_KHO_Ctrl
    Inherits FentaNor.ZENLETECBaseDataClass
    Private Shared mvarCount As Integer
    Private mvarCountMe As Integer
#Region "Properties"    
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Lv may be a ListView, in which case a blank row is appended, or a ListViewItem, whose own
    ''' ListView supplies the column count and whose text is overwritten in place.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As MELREMEX_VIEW_DM_KHO_Cls, ByRef Lv As Object) As Boolean
        Dim nCols As Integer, i As Integer
        Dim Li As ListViewItem

        Dim myLv As ListView
        Try
            If TypeOf Lv Is ListView Then
                myLv = Lv
                Li = myLv.Items.Add("")
                For nCols = 1 To myLv.Columns.Count
                    Li.SubItems.Add("")
                Next
            Else
                Li = Lv
                myLv = Li.ListView
            End If
            With Li
                .Tag = mObj
                ' "Mã kho", "Tên kho", "Địa chỉ"

                Select Case myLv.Columns.Count
                    Case 1
                        .Text = mObj.ma_kho
                    Case 2
                        .Text = mObj.ma_kho
                        .SubItems(1).Text = mObj.ten_kho
                    Case 3
                        .Text = mObj.ma_kho
                        .SubItems(1).Text = mObj.ten_kho
                        .SubItems(2).Text = mObj.dia_chi

                End Select
            End With
            Li = Nothing
            myLv = Nothing
            ShowToListView = True
        Catch ex As Exception
            ' On any error the message is shown and the function returns its default False.
            MessageBox.Show(ex.Message.ToString, "MELREMEX: Danh mục kho", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Works like the two-argument form, but when Lv is a ListView the row at index nPos is
    ''' rewritten instead of a new one being appended; an index outside Items throws and ends in the
    ''' error message.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As MELREMEX_VIEW_DM_KHO_Cls, ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Dim Li As ListViewItem
        Dim myLv As ListView
        Try
            If TypeOf Lv Is ListView Then
                myLv = Lv
                Li = myLv.Items(nPos)
            Else
                Li = Lv
                myLv = Li.ListView
            End If
            With Li
                .Tag = mObj
                ' "Mã kho", "Tên kho", "Địa chỉ"

                Select Case myLv.Columns.Count
                    Case 1
                        .Text = mObj.ma_kho
                    Case 2
                        .Text = mObj.ma_kho
                        .SubItems(1).Text = mObj.ten_kho
                    Case 3
                        .Text = mObj.ma_kho
                        .SubItems(1).Text = mObj.ten_kho
                        .SubItems(2).Text = mObj.dia_chi

                End Select
            End With
            Li = Nothing
            myLv = Nothing
            ShowToListView = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "MELREMEX: Danh mục kho", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Rows already in Lv are kept, and new rows go after them.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mCol As MELREMEX_VIEW_DM_KHO_COLL, ByRef Lv As ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        Dim mObj As MELREMEX_VIEW_DM_KHO_Cls
        Dim Li As ListViewItem
        Dim nCols As Integer, i As Integer
        If Lv IsNot Nothing Then
            ' Clearing the sorter keeps rows in the order they are added instead of re-sorting on
            ' each insert.
            Lv.ListViewItemSorter = Nothing
        End If
        If AddItem Then
            Li = New ListViewItem
            Li.Text = "Add New..."
            ' A string Tag, where record rows hold an object, sets this row apart from the record
            ' rows.
            Li.Tag = "BNH_ADDNEW"
            Lv.Items.Add(Li)
            For nCols = 1 To Lv.Columns.Count
                Li.SubItems.Add("")
            Next
            Li.Font = New Font(Li.Font, Li.Font.Style Or FontStyle.Bold)
        End If

        For Each mObj In mCol
            ' Each record goes through the ListView branch of the first overload, so it lands
            ' after the marker row.
            Call ShowToListView(mObj, Lv)
            mObj = Nothing
        Next
        ShowToListView = True
    End Function

    Public Shared Function Show(ByRef mObj As MELREMEX_VIEW_DM_KHO_Cls, Optional ByRef frmCaption As String = "", Optional ByRef mObjLogin As BSNguoiDung = Nothing) As Boolean
    End Function

    Public Shared Function InputData(ByRef mCol As MELREMEX_VIEW_DM_KHO_COLL, ByRef mObjLogin As BSNguoiDung, Optional ByRef frmCaption As String = "", Optional ByRef bIsSaveInput As Boolean = True) As Boolean
    End Function

End Class

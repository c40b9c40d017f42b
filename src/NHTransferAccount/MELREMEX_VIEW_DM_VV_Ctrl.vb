' Puts records of MELREMEX_VIEW_DM_VV_Cls into a WinForms ListView, either as new rows or by
' overwriting existing ones. The collection overload can first add a bold "Add New..." row, then
' passes each record to the single-record overload that appends a row. The number of columns
' decides how many fields are written: the code only, the code and name, or the code, name and
' description.
Imports FentaNor

Public Class MELREMEX_VIEW_DM_VV_Ctrl
    Inherits ZENLETECBaseDataClass

    Private Shared mvarCount As Integer
    Private mvarCountMe As Integer

    Public ReadOnly Property Count() As Integer
        Get
            Return mvarCountMe
        End Get
    End Property

    ''' <summary>
    ''' Lv may be a ListView, where a new blank row is appended, or a ListViewItem, whose row is
    ''' rewritten. It returns True on success. On an exception it shows a message box and returns
    ''' the default False.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As MELREMEX_VIEW_DM_VV_Cls, ByRef Lv As Object) As Boolean
        Try
            Dim li As System.Windows.Forms.ListViewItem
            Dim Lstv As System.Windows.Forms.ListView
            Dim nI As Integer
            Dim Cln As Integer
            If TypeOf Lv Is System.Windows.Forms.ListView Then
                Lstv = CType(Lv, System.Windows.Forms.ListView)
                li = Lstv.Items.Add("")
                ' One blank subitem is added per column, so three columns give Text plus three
                ' subitems. That makes sure indices 1 and 2 exist for the Select below.
                For Cln = 1 To Lstv.Columns.Count
                    li.SubItems.Add("")
                Next
            Else
                li = CType(Lv, System.Windows.Forms.ListViewItem)
                Lstv = li.ListView
            End If

            With li
                .Tag = mObj
                ' With zero columns or more than three, no text is written, but the Tag is still
                ' set to the record.
                Select Case Lstv.Columns.Count
                    Case 1
                        .Text = mObj.ma_vv

                    Case 2
                        .Text = mObj.ma_vv
                        .SubItems.Item(1).Text = mObj.ten_vv

                    Case 3
                        .Text = mObj.ma_vv
                        .SubItems.Item(1).Text = mObj.ten_vv
                        .SubItems.Item(2).Text = mObj.Dien_giai


                End Select

            End With
            li = Nothing
            Lstv = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "MELREMEX: Danh mục vụ việc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' nPos picks an existing row by index and is ignored when Lv is an item. An out-of-range nPos
    ''' throws, and the Catch turns that into a message box and a False result. The row must already
    ''' have enough subitems for the columns, as rows made by the first overload do.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As MELREMEX_VIEW_DM_VV_Cls, ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Try
            Dim li As System.Windows.Forms.ListViewItem
            Dim Lstv As System.Windows.Forms.ListView

            If TypeOf Lv Is System.Windows.Forms.ListView Then
                Lstv = CType(Lv, System.Windows.Forms.ListView)
                li = Lstv.Items.Item(nPos)
            Else
                li = CType(Lv, System.Windows.Forms.ListViewItem)
                Lstv = li.ListView
            End If

            With li
                .Tag = mObj
                Select Case Lstv.Columns.Count
                    Case 1
                        .Text = mObj.ma_vv

                    Case 2
                        .Text = mObj.ma_vv
                        .SubItems.Item(1).Text = mObj.ten_vv

                    Case 3
                        .Text = mObj.ma_vv
                        .SubItems.Item(1).Text = mObj.ten_vv
                        .SubItems.Item(2).Text = mObj.Dien_giai

                End Select

            End With
            li = Nothing
            Lstv = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "MELREMEX: Danh mục vụ việc", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    Public Shared Function ShowToListView(ByRef mCol As MELREMEX_VIEW_DM_VV_COLL, ByRef Lv As System.Windows.Forms.ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        'Check Listview:
        If Not Lv Is Nothing Then
            ' This removes any custom comparer, so that comparer does not reorder the rows as they
            ' are appended.
            Lv.ListViewItemSorter = Nothing
        End If

        If AddItem Then
            Dim li As New System.Windows.Forms.ListViewItem
            Dim Cln As Integer
            li.Text = "Add New..."
            ' This string Tag marks the add row apart from data rows, whose Tag is an
            ' MELREMEX_VIEW_DM_VV_Cls.
            li.Tag = "BNH_ADDNEW"
            Lv.Items.Add(li)
            For Cln = 1 To Lv.Columns.Count
                li.SubItems.Add("")
            Next
            ' The bold font is built from the row's current font, so only the style changes.
            li.Font = New Font(li.Font, li.Font.Style Or FontStyle.Bold)
        End If
        Dim mObj As MELREMEX_VIEW_DM_VV_Cls
        For Each mObj In mCol
            ' The result of each row is ignored, so this overload returns True even if a single
            ' row fails and shows its error message.
            ShowToListView(mObj, Lv)
            mObj = Nothing
        Next
        ShowToListView = True
    End Function

    Public Shared Function Show(ByRef mObj As MELREMEX_VIEW_DM_VV_Cls, Optional ByRef frmCaption As String = "", Optional ByRef mObjLogin As BNH_SECURYTY05.BSNguoiDung = Nothing) As Boolean

    End Function

    Public Shared Function InputData(ByRef mCol As MELREMEX_VIEW_DM_VV_COLL, ByRef mObjLogin As BNH_SECURYTY05.BSNguoiDung, Optional ByRef frmCaption As String = "", Optional ByRef bIsSaveInput As Boolean = True) As Boolean
    End Function


End Class

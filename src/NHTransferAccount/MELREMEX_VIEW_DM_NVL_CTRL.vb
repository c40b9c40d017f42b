' Shared helpers that put MELREMEX_VIEW_DM_NVL objects on screen. The ShowToListView overloads
' write an object's fields into a ListView row and keep the object itself in the row's Tag. The
' collection overload sends each object of a collection through the single-object overload. Show
' opens MELREMEX_VIEW_DM_NVL_FRM as a dialog for one object. Which fields appear depends on how
' many columns the ListView has, from one to four.
Imports FentaNor.ZENLETECBaseDataClass
Public Class MELREMEX_VIEW_DM_NVL_CTRL
    Inherits FentaNor.ZENLETECBaseDataClass
    Private Shared mvarCount As Integer
    Private mvarCountMe As Integer

    ReadOnly Property Count() As Integer
        Get
            Return mvarCountMe
        End Get
    End Property
    '' Hiển thị thông tin đối tượng lên ListView
    Public Shared Function ShowToListView(ByRef mObj As MELREMEX_VIEW_DM_NVL, ByRef Lv As Object) As Boolean
        ' When Lv is a ListView, a new row is appended with one empty subitem per column, giving
        ' Columns.Count + 1 subitems in all. Otherwise Lv must be an existing ListViewItem, which
        ' is rewritten in place. If Lv is neither, the cast throws and the function returns False
        ' after showing the message.
        Try
            Dim Item As ListViewItem
            Dim mListView As ListView
            If TypeOf Lv Is ListView Then
                mListView = CType(Lv, ListView)
                Item = mListView.Items.Add("")
                Dim i As Integer
                For i = 1 To mListView.Columns.Count
                    Item.SubItems.Add("")
                Next i
            Else
                Item = CType(Lv, ListViewItem)
                mListView = Item.ListView
            End If

            With Item
                .Tag = mObj

                ' Fields fill the columns from left to right. Example: with 3 columns the row
                ' shows ma_vt, ten_vt and dvt. With 0 or more than 4 columns no text is set, but
                ' the Tag is still assigned.
                Select Case mListView.Columns.Count
                    Case 1
                        .Text = mObj.ma_vt

                    Case 2
                        .Text = mObj.ma_vt
                        .SubItems.Item(1).Text = mObj.ten_vt
                    Case 3
                        .Text = mObj.ma_vt
                        .SubItems.Item(1).Text = mObj.ten_vt
                        .SubItems.Item(2).Text = mObj.dvt
                    Case 4
                        .Text = mObj.ma_vt
                        .SubItems.Item(1).Text = mObj.ten_vt
                        .SubItems.Item(2).Text = mObj.dvt
                        .SubItems.Item(3).Text = mObj.madvcs

                End Select
            End With
            Item = Nothing
            mListView = Nothing
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "Account Transfer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


    '' Hiển thị thông tin đối tượng lên ListView
    Public Shared Function ShowToListView(ByRef mObj As MELREMEX_VIEW_DM_NVL, ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        ' Updates the row at index nPos instead of adding one; an index outside the list throws
        ' and the function returns False. No subitems are added here, so the row must already have
        ' enough of them for the column count.
        Try
            Dim Item As ListViewItem
            Dim mListView As ListView
            If TypeOf Lv Is ListView Then
                mListView = CType(Lv, ListView)
                Item = mListView.Items(nPos)

            Else
                Item = CType(Lv, ListViewItem)
                mListView = Item.ListView
            End If

            With Item
                .Tag = mObj

                Select Case mListView.Columns.Count
                    Case 1
                        .Text = mObj.ma_vt

                    Case 2
                        .Text = mObj.ma_vt
                        .SubItems.Item(1).Text = mObj.ten_vt
                    Case 3
                        .Text = mObj.ma_vt
                        .SubItems.Item(1).Text = mObj.ten_vt
                        .SubItems.Item(2).Text = mObj.dvt
                    Case 4
                        .Text = mObj.ma_vt
                        .SubItems.Item(1).Text = mObj.ten_vt
                        .SubItems.Item(2).Text = mObj.dvt
                        .SubItems.Item(3).Text = mObj.madvcs

                End Select
            End With
            Item = Nothing
            mListView = Nothing
            Return True
        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "Account Transfer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Appends every object of mCol to Lv, optionally after a bold Add New... row.
    ''' ListViewItemSorter is cleared first so a custom comparer does not reorder rows as they are
    ''' added.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mCol As MELREMEX_VIEW_DM_NVL_COLL, ByRef Lv As ListView, _
        Optional ByVal AddItem As Boolean = False) As Boolean
        If Not Lv Is Nothing Then
            Lv.ListViewItemSorter = Nothing
        End If

        If AddItem Then
            Dim objItem As New ListViewItem
            objItem.Text = "Add New..."
            ' Tag holds a string here, so code reading Tag can tell this row apart from a data
            ' row, whose Tag holds an MELREMEX_VIEW_DM_NVL.
            objItem.Tag = "BNH_ADDNEW"
            Lv.Items.Add(objItem)
            Dim i As Integer
            ' Gives the Add New row one empty subitem per column, matching the rows added by the
            ' single-object overload.
            For i = 1 To Lv.Columns.Count
                objItem.SubItems.Add("")
            Next i

            objItem.Font = New Font(objItem.Font, objItem.Font.Style Or FontStyle.Bold)
        End If
        ' Each object goes through the first overload with the ListView itself, so each one
        ' becomes a new row. This method always returns True.
        For Each mObj As MELREMEX_VIEW_DM_NVL In mCol
            ShowToListView(mObj, Lv)
            mObj = Nothing
        Next
        Return True
    End Function

    ''' <summary>
    ''' Opens the edit form as a modal dialog. Before ShowDialog the form is prepared, filled from
    ''' mObj and has its control states set. The result is True only when the form closes with OK,
    ''' and the form is disposed afterwards. A blank or whitespace caption keeps the form's own
    ''' title.
    ''' </summary>
    Public Shared Function Show(ByRef mObj As MELREMEX_VIEW_DM_NVL, Optional ByRef frmCaption As String = "") As Boolean
        Dim mfrm As New MELREMEX_VIEW_DM_NVL_FRM
        Try
            With mfrm
                If Trim(frmCaption) <> "" Then
                    .Text = frmCaption
                End If

                .mObject = mObj
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                .ShowDialog()

                If .DialogResult = DialogResult.OK Then
                    Show = True
                End If
                .Dispose()

            End With
            mfrm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Account Transfer", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Show = False
        End Try
    End Function

    Public Shared Function InputData(ByRef mCol As MELREMEX_VIEW_DM_NVL_COLL, Optional ByRef frmCaption As String = "", Optional ByRef bIsSaveInput As Boolean = True) As Boolean
    End Function

End Class

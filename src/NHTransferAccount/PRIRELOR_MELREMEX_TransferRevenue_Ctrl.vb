''' <summary>
''' Shared helpers that write PRIRELOR_MELREMEX_TransferRevenue_Cls records into a ListView as room, name
''' and total columns.
''' </summary>
Public Class PRIRELOR_MELREMEX_TransferRevenue_Ctrl
    Inherits FentaNor.ZENLETECBaseDataClass
    '----------------------------------------------------------------
    ' Purpose: Managment of OBJECT
    '----------------------------------------------------------------
#Region "[ Private Members ]"
    '----------------------------------------------------------------
    ' Declare all member variables (Mapped to your stored procedure)
    '----------------------------------------------------------------
    Private Shared mvarCount As Integer
    Private mvarCountMe As Integer
#End Region

#Region "[ Public Members ]"
    '----------------------------------------------------------------
    ' Expose properties for others
    '----------------------------------------------------------------
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property

#End Region
#Region "[ Public Members ]"
    '----------------------------------------------------------------
    ' Include your public functions here
    '----------------------------------------------------------------
    Public Shared Function ShowToListView(ByRef mObj As PRIRELOR_MELREMEX_TransferRevenue_Cls, ByRef Lv As Object) As Boolean
        ' Lv may be either a ListView or one of its ListViewItems. A ListView gets a new blank row
        ' appended. The row already holds one subitem for its own text, and the loop adds one more
        ' per column, so 3 columns give 4 slots. A ListViewItem is reused as it is, and its owning
        ' ListView supplies the column count.
        Try
            Dim tmpItem As ListViewItem
            Dim tmpLv As ListView
            If TypeOf (Lv) Is ListView Then
                tmpLv = Lv
                tmpItem = tmpLv.Items.Add("")
                For I As Integer = 1 To tmpLv.Columns.Count
                    tmpItem.SubItems.Add("")
                Next
            Else
                ' If Lv is neither type, this conversion throws. An item not yet placed in a list
                ' has no ListView, so reading Columns.Count throws. Either error ends in the
                ' message box with a False result.
                tmpItem = Lv
                tmpLv = tmpItem.ListView
            End If

            With tmpItem
                ' Tag keeps the record object, so a handler can recover it from a selected row.
                .Tag = mObj
                ' The column count decides how many fields are written. 1 writes only SoPhong, 2
                ' adds Ten in subitem 1, and 3 adds TongSo in subitem 2. Any other count,
                ' including 0 or 4 or more, writes only the Tag and still returns True.
                Select Case tmpLv.Columns.Count
                    Case 1
                        .Text = mObj.SoPhong
                    Case 2
                        .Text = mObj.SoPhong
                        .SubItems(1).Text = mObj.Ten
                    Case 3
                        .Text = mObj.SoPhong
                        .SubItems(1).Text = mObj.Ten
                        .SubItems(2).Text = mObj.TongSo
                End Select
            End With
            tmpLv = Nothing
            tmpItem = Nothing
            ' This line is reached only when nothing threw. On an error the result keeps its
            ' default of False.
            ShowToListView = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "PRIRELOR_MELREMEX: Transfer Revenues", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Overwrites the row at index nPos instead of appending, and adds no subitems. The row must
    ''' already hold enough subitems for the column count. An index outside Items, or a missing
    ''' subitem, throws and is shown in the message box.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As PRIRELOR_MELREMEX_TransferRevenue_Cls, ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Try
            Dim tmpItem As ListViewItem
            Dim tmpLv As ListView
            If TypeOf (Lv) Is ListView Then
                tmpLv = Lv
                tmpItem = tmpLv.Items(nPos)
            Else
                tmpItem = Lv
                tmpLv = tmpItem.ListView
            End If

            With tmpItem
                .Tag = mObj
                Select Case tmpLv.Columns.Count
                    Case 1
                        .Text = mObj.SoPhong
                    Case 2
                        .Text = mObj.SoPhong
                        .SubItems(1).Text = mObj.Ten
                    Case 3
                        .Text = mObj.SoPhong
                        .SubItems(1).Text = mObj.Ten
                        .SubItems(2).Text = mObj.TongSo
                End Select
            End With
            tmpLv = Nothing
            tmpItem = Nothing
            ShowToListView = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "PRIRELOR_MELREMEX: Transfer Revenues", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Shared Function ShowToListView(ByRef mCol As PRIRELOR_MELREMEX_TransferRevenue_Coll, ByRef Lv As ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        ' Clearing the custom comparer keeps it from reordering rows as they are added.
        If Lv Is Nothing = False Then Lv.ListViewItemSorter = Nothing

        Dim mObj As PRIRELOR_MELREMEX_TransferRevenue_Cls
        ' The optional first row is tagged with a marker string instead of a record, so handlers
        ' can tell it apart from data rows, and it is shown in bold.
        If AddItem = True Then
            Dim tmpItem As New ListViewItem
            tmpItem.Text = "Add New..."
            tmpItem.Tag = "BNH_ADDNEW"
            Lv.Items.Add(tmpItem)
            For I As Integer = 1 To Lv.Columns.Count
                tmpItem.SubItems.Add("")
            Next
            tmpItem.Font = New Font(tmpItem.Font, tmpItem.Font.Style Or FontStyle.Bold)
        End If
        ' Each record goes through the append overload. Per-record failures only show message
        ' boxes, and this method returns True regardless.
        For Each mObj In mCol
            ShowToListView(mObj, Lv)
            mObj = Nothing
        Next
        ShowToListView = True
    End Function

    Public Shared Function Show(ByRef mObj As PRIRELOR_MELREMEX_TransferRevenue_Cls, Optional ByRef frmCaption As String = "") As Boolean

    End Function
    Public Shared Function InputData(ByRef mCol As PRIRELOR_MELREMEX_TransferRevenue_Coll, Optional ByRef frmCaption As String = "", Optional ByRef bIsSaveInput As Boolean = True) As Boolean
    End Function
#End Region

End Class

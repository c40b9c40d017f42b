' Connects records of DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Cls to the Windows Forms user
' interface: it binds single records or whole collections to ListView rows and opens the matching
' form as a modal dialog. The collection overload of ShowToListView feeds each record to the
' single-record overload, which creates or reuses a row and stores the record in its Tag. Show and
' InputData set up the same form in a fixed order: assign data, then PrepareControls, ShowObject,
' SetStatusControls and finally ShowDialog.
Imports System.Data.SqlClient
Imports FentaNor
Public Class DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Ctrl  		
    Inherits ZENLETECBaseDataClass

    ''' <summary>
    ''' Shared by every instance of the class, unlike mvarCountMe, which belongs to one instance and
    ''' backs Count.
    ''' </summary>
    Private Shared mvarCount As Int32
    Private mvarCountMe As Int32

    ReadOnly Property Count() As Int32
        Get
            Count = mvarCountMe
        End Get
    End Property

    Public Shared Function ShowToListView(ByRef mObj As DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Cls, ByRef Lv As Object) As Boolean
        Dim LvItem As System.Windows.Forms.ListViewItem
        Dim LvColumn As System.Windows.Forms.ColumnHeader
        Dim LvSubItem As System.Windows.Forms.ListViewItem.ListViewSubItem
        Dim mListView As System.Windows.Forms.ListView
        Dim I As Integer
        Try
            ' Lv can be either a whole ListView, which gets a new row, or an existing
            ' ListViewItem. Any other type fails the cast below and is reported through the Catch,
            ' so the function returns False.
            If TypeOf Lv Is System.Windows.Forms.ListView Then
                mListView = Lv
                LvItem = mListView.Items.Add("")
                ' Adds one empty subitem per column on top of the item's own first cell. With 3
                ' columns the row ends up with 4 cells.
                For I = 1 To mListView.Columns.Count
                    LvItem.SubItems.Add("")
                Next I
            Else
                LvItem = Lv
            End If
            ' The record is stored in Tag so the caller can get it back from the selected row.
            LvItem.Tag = mObj
            If Not mListView Is Nothing Then
                Select Case mListView.Columns.Count
                End Select
            End If
            LvItem = Nothing
            LvSubItem = Nothing
            mListView = Nothing
            ShowToListView = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Shared Function ShowToListView(ByRef mObj As DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Cls, ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Dim LvItem As System.Windows.Forms.ListViewItem
        Dim LvColumn As System.Windows.Forms.ColumnHeader
        Dim LvSubItem As System.Windows.Forms.ListViewItem.ListViewSubItem
        Dim mListView As System.Windows.Forms.ListView
        Dim I As Integer
        Try
            If TypeOf Lv Is System.Windows.Forms.ListView Then
                mListView = Lv
                ' Reuses the row at index nPos instead of adding one. An index out of range is
                ' caught and returns False.
                LvItem = mListView.Items(nPos)
            Else
                LvItem = Lv
            End If
            LvItem.Tag = mObj
            If Not mListView Is Nothing Then
                Select Case mListView.Columns.Count
                End Select
            End If
            LvItem = Nothing
            LvSubItem = Nothing
            mListView = Nothing
            ShowToListView = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Shared Function ShowToListView(ByRef mCol As DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Col, ByRef Lv As System.Windows.Forms.ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        Dim mObj As DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Cls
        Dim LvItem As System.Windows.Forms.ListViewItem
        ' Removing the sorter stops the ListView from reordering rows as they are added, so rows
        ' keep the collection's order.
        If Not Lv Is Nothing Then Lv.ListViewItemSorter = Nothing
        If AddItem Then
            LvItem = New System.Windows.Forms.ListViewItem
            LvItem.Text = "Add New..."
            ' The Tag is a string rather than a record, so code that reads Tag can tell the "Add
            ' New..." row from data rows.
            LvItem.Tag = "BNH_ADDNEW"
            Lv.Items.Add(LvItem)
            Dim I As Integer
            For I = 1 To Lv.Columns.Count
                LvItem.SubItems.Add("")
            Next I
            ' The new font is built from the item's current font with Bold added to its style, so
            ' other style flags are kept.
            LvItem.Font = New System.Drawing.Font(LvItem.Font, LvItem.Font.Style Or Drawing.FontStyle.Bold)
        End If
        For Each mObj In mCol
            ShowToListView(mObj, Lv)
            mObj = Nothing
        Next mObj
        ShowToListView = True
    End Function

    Public Shared Function Show(ByRef mObj As DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Cls, Optional ByRef frmCaption As String = "", Optional ByRef mObjLogin As BNH_SECURYTY05.BSNguoiDung = Nothing) As Boolean
        Dim frmOBJ As New DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_frm
        Try
            With frmOBJ
                ' Blank or whitespace-only captions leave the form's default title.
                If Not Trim(frmCaption) = "" Then .Text = frmCaption
                .mObject = mObj
                If Not mObjLogin Is Nothing Then .UserLogin = mObjLogin
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                .ShowDialog()
                ' Show returns True only when the dialog closes with OK. Any other close leaves
                ' the default False.
                If .DialogResult = Windows.Forms.DialogResult.OK Then
                    Show = True
                End If
                .Dispose()
            End With
            frmOBJ = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Show = False
        End Try
    End Function

    Public Shared Function InputData(ByRef DBW As SqlClient.SqlConnection, ByRef mCol As DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Col, ByRef mObjLogin As BNH_SECURYTY05.BSNguoiDung, Optional ByRef frmCaption As String = "", Optional ByRef bIsSaveInput As Boolean = True) As Boolean
        Dim frmOBJ As New DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_frm
        Try
            With frmOBJ
                .InputData = True
                .IsSaveInput = bIsSaveInput
                .Col = mCol
                If Not mObjLogin Is Nothing Then .UserLogin = mObjLogin
                ' Input mode always starts from a new record that uses the caller's connection and
                ' the collection's report file name. The passed collection is handed to the form
                ' through Col.
                .mObject = New DATA_PRIRELOR_MELREMEX_PhieuChuyenCongNo_Cls
                .mObject.DBWork = DBW
                .mObject.ReportFileName = mCol.ReportFileName
                If Not Trim(frmCaption) = "" Then .Text = frmCaption
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                .ShowDialog()
                If .DialogResult = Windows.Forms.DialogResult.OK Then
                    .InputData = True
                End If
            End With
            ' The result is read from the form after the dialog closes. OK forces it to True, and
            ' any other close returns whatever value the form left in InputData.
            InputData = frmOBJ.InputData
            frmOBJ.Dispose()
            frmOBJ = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Input Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            InputData = False
        End Try
    End Function

End Class

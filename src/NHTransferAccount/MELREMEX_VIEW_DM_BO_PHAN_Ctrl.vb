' Static helpers link department records to the Windows Forms UI. The ShowToListView overloads
' write one record or a whole collection into a ListView, choosing which fields go in which column
' from the column count. Show and InputData open the department form modally, to view an existing
' record or to enter a new one. The collection overload hands each record to the single-record
' append overload. Both form helpers call PrepareControls, ShowObject, SetStatusControls and
' ShowDialog in that order, after setting the form's properties.
Imports System.Data.SqlClient
Imports System.Drawing
Public Class MELREMEX_VIEW_DM_BO_PHAN_Ctrl
    Inherits FentaNor.ZENLETECBaseDataClass
#Region " Khai bao bien "
    Private Shared mvarCount As Int32
    ''' <summary>
    ''' Backs the read-only Count property.
    ''' </summary>
    Private mvarCountMe As Int32
#End Region

#Region " Khai bao thuoc tinh "


    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get

    End Property

#End Region

#Region " Declare Functions and Subs "
    ''' <summary>
    ''' When Lv is a ListView, a new row is appended and padded with one empty subitem per column on
    ''' top of its own first cell; three columns give four cells, so SubItems(1) and SubItems(2)
    ''' exist. Otherwise Lv must be an existing ListViewItem, which is overwritten. An exception
    ''' shows a message box and returns False by default.
    ''' </summary>
    Shared Function ShowToListView(ByRef mObj As MELREMEX_VIEW_DM_BO_PHAN_Cls, ByRef Lv As Object) As Boolean
        Try
            Dim LvItem As ListViewItem
            Dim Lv1 As ListView
            If TypeOf Lv Is ListView Then
                Lv1 = DirectCast(Lv, ListView)
                LvItem = Lv1.Items.Add("")
                Dim nCol As Integer
                nCol = Lv1.Columns.Count
                For t As Integer = 1 To nCol
                    LvItem.SubItems.Add("")
                Next
            Else
                LvItem = DirectCast(Lv, ListViewItem)
                Lv1 = LvItem.ListView
            End If
            With LvItem
                .Tag = mObj
                ' One column shows only the code, two add the name, and three put madvcs first.
                ' Any other count leaves the text unchanged, but the Tag is still set to the
                ' record.
                Select Case Lv1.Columns.Count
                    Case 1
                        .Text = mObj.ma_bo_phan
                    Case 2
                        .Text = mObj.ma_bo_phan
                        .SubItems(1).Text = mObj.ten_bo_phan
                    Case 3
                        .Text = mObj.madvcs
                        .SubItems(1).Text = mObj.ma_bo_phan
                        .SubItems(2).Text = mObj.ten_bo_phan
                End Select
            End With
            LvItem = Nothing
            Lv1 = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "MELREMEX: Danh mục bộ phận", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function
    ''' <summary>
    ''' Rewrites the row at nPos in place, using the same column mapping. That row must already have
    ''' enough subitems, and an nPos out of range raises an exception that is caught and yields
    ''' False.
    ''' </summary>
    Shared Function ShowToListView(ByRef mObj As MELREMEX_VIEW_DM_BO_PHAN_Cls, ByRef Lv As Object, ByVal nPos As Int32) As Boolean
        Try
            Dim LvItem As ListViewItem
            Dim Lv1 As ListView
            If TypeOf Lv Is ListView Then
                Lv1 = DirectCast(Lv, ListView)
                LvItem = Lv1.Items(nPos)
            Else
                LvItem = DirectCast(Lv, ListViewItem)
                Lv1 = LvItem.ListView
            End If
            With LvItem
                .Tag = mObj
                Select Case Lv1.Columns.Count
                    Case 1
                        .Text = mObj.ma_bo_phan
                    Case 2
                        .Text = mObj.ma_bo_phan
                        .SubItems(1).Text = mObj.ten_bo_phan
                    Case 3
                        .Text = mObj.madvcs
                        .SubItems(1).Text = mObj.ma_bo_phan
                        .SubItems(2).Text = mObj.ten_bo_phan
                End Select
            End With
            LvItem = Nothing
            Lv1 = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "MELREMEX: Danh mục bộ phận", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function
    Shared Function ShowToListView(ByRef mCol As MELREMEX_VIEW_DM_BO_PHAN_COLL, ByRef Lv As ListView, Optional AddItem As Boolean = False) As Boolean
        If Lv IsNot Nothing Then
            ' Removing the sorter keeps rows in the collection's order instead of re-sorting on
            ' each add.
            Lv.ListViewItemSorter = Nothing
        End If
        Dim mObj As MELREMEX_VIEW_DM_BO_PHAN_Cls
        If AddItem Then
            Dim LvItem As New ListViewItem()
            LvItem.Text = "Add New..."
            ' This string Tag marks the bold placeholder row so callers can tell it apart from
            ' record rows, whose Tag holds the record object.
            LvItem.Tag = "BNH_ADDNEW"
            Lv.Items.Add(LvItem)
            Dim nCol As Integer
            nCol = Lv.Columns.Count
            For t As Integer = 1 To nCol
                LvItem.SubItems.Add("")
            Next
            LvItem.Font = New Font(LvItem.Font, LvItem.Font.Style Or FontStyle.Bold)
        End If
        For Each mObj In mCol
            ' Each record is appended after the optional placeholder, using the single-record
            ' overload.
            ShowToListView(mObj, Lv)
            mObj = Nothing
        Next
        Return True

    End Function
    ''' <summary>
    ''' Returns True only when the dialog closes with OK. A cancelled dialog falls through to the
    ''' default False.
    ''' </summary>
    Public Shared Function Show(ByRef mObj As MELREMEX_VIEW_DM_BO_PHAN_Cls, Optional ByRef frmCaption As String = "", Optional ByRef mObjLogin As BNH_SECURYTY05.BSNguoiDung = Nothing) As Boolean
        Dim frm As New MELREMEX_VIEW_DM_BO_PHAN_frm
        Try
            With frm
                ' A blank or whitespace caption keeps the form's own title.
                If Trim(frmCaption) <> "" Then
                    .Text = frmCaption
                End If

                .mObject = mObj
                If mObjLogin IsNot Nothing Then
                    .UserLogin = mObjLogin
                End If
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                .ShowDialog()

                If .DialogResult = Windows.Forms.DialogResult.OK Then
                    Show = True
                End If
                .Dispose()
            End With
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "MELREMEX: Danh mục bộ phận", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the form in entry mode for a new record bound to the given connection and collection.
    ''' bIsSaveInput is passed on to the form unchanged.
    ''' </summary>
    Public Shared Function InputData(ByRef DBW As SqlConnection, ByRef mCol As MELREMEX_VIEW_DM_BO_PHAN_COLL, ByRef mObjLogin As BNH_SECURYTY05.BSNguoiDung, Optional ByRef frmCaption As String = "", Optional ByRef bIsSaveInput As Boolean = True) As Boolean
        Dim frm As New MELREMEX_VIEW_DM_BO_PHAN_frm
        Try
            With frm
                .InputData = True
                .IsSaveInput = bIsSaveInput
                .Col = mCol

                If mObjLogin IsNot Nothing Then
                    .UserLogin = mObjLogin
                End If
                .mObject = New MELREMEX_VIEW_DM_BO_PHAN_Cls
                .mObject.DBWork = DBW
                ' The new record inherits the collection's report file name.
                .mObject.ReportFileName = mCol.ReportFileName
                If Trim(frmCaption) <> "" Then
                    .Text = frmCaption
                End If

                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                .ShowDialog()

                If .DialogResult = Windows.Forms.DialogResult.OK Then
                    .InputData = True
                End If
            End With
            ' The result is read back from the form's InputData property, which was set True
            ' before showing. A non-OK close therefore returns False only if the form itself
            ' cleared that flag.
            InputData = frm.InputData
            frm.Dispose()
            frm = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "MELREMEX: Danh mục bộ phận", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return False
        End Try
    End Function

#End Region
End Class

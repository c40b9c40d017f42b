' Displays DMUC_CHTaiKhoanThongKe_Cls objects in the user interface and opens their forms as modal
' dialogs. It writes an object's fields into a WinForms ListView row or an Xceed grid row. The
' collection overloads loop over a DMUC_CHTaiKhoanThongKe_COLL and pass each object to the
' single-object overload, optionally after adding a bold first row tagged "BNH_ADDNEW". Every
' filled row keeps its source object in Tag, so a selected row leads back to its object, while the
' sentinel row holds a string instead. The dialog helpers configure the form and call its setup
' methods in a fixed order before ShowDialog.
Imports FentaNor
Imports System.Data.SqlClient
Public Class DMUC_CHTaiKhoanThongKe_CTRL
    Inherits ZENLETECBaseDataClass
    Private Shared mvarCount As Integer
    Private mvarCountMe As Integer
    ''' <summary>
    ''' Chooses how ShowCollection opens the collection form; only COLL_FORM_SHOW_To_Update turns on
    ''' the form's InputData and IsSaveInput, while the other values open it read-only.
    ''' </summary>
    Public Enum COLL_FORM_SHOW_Type
        COLL_FORM_SHOW_To_Update = 0
        COLL_FORM_SHOW_To_Select = 1
        COLL_FORM_SHOW_To_MDI = 2
    End Enum
    Public Enum FORM_SHOW_Type
        FORM_SHOW_To_Update = 0
        FORM_SHOW_To_View = 1
    End Enum
    Public ReadOnly Property Count() As Integer
        Get
            Return mvarCountMe
        End Get
    End Property
    ''' <summary>
    ''' Lv may be a ListView, in which case a new item is appended, or an existing ListViewItem,
    ''' which is overwritten in place and whose owning ListView decides the column layout.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As DMUC_CHTaiKhoanThongKe_Cls, ByRef Lv As Object) As Boolean
        Try
            Dim mItem As ListViewItem
            Dim mListView As ListView
            Dim i, Count As Integer
            If TypeOf (Lv) Is ListView Then
                mListView = CType(Lv, ListView)
                ' A new item already has one subitem for its Text, so adding Columns.Count more
                ' leaves indexes up to Columns.Count free; with 30 columns that makes 31 subitems,
                ' enough for SubItems(29) below.
                mItem = mListView.Items.Add("")
                For i = 1 To mListView.Columns.Count
                    mItem.SubItems.Add("")
                Next
            Else
                ' When Lv is neither a ListView nor a ListViewItem, this cast throws and the Catch
                ' below handles it.
                mItem = CType(Lv, ListViewItem)
                mListView = mItem.ListView
            End If
            With mItem
                ' Tag is set before the column check, so the object is attached even when no text
                ' is written.
                .Tag = mObj
                ' Text is filled only when the view has exactly 30 columns; for 1, 2, 3 or any
                ' other count the item keeps only its Tag. Column order is fixed by position: ID,
                ' Parent, Ma, Ten, GhiChu, then the MaTK and SoTK fields in the order below.
                Select Case mListView.Columns.Count
                    Case 1

                    Case 2

                    Case 3

                    Case 30
                    .Text = mObj.ID
                    .SubItems(1).Text = mObj.Parent
                    .SubItems(2).Text = mObj.Ma
                    .SubItems(3).Text = mObj.Ten
                    .SubItems(4).Text = mObj.GhiChu
                    .SubItems(5).Text = mObj.MaTK1
                    .SubItems(6).Text = mObj.MaTK2
                    .SubItems(7).Text = mObj.MaTK3
                    .SubItems(8).Text = mObj.MaTk4
                    .SubItems(9).Text = mObj.SoTK1
                    .SubItems(10).Text = mObj.SoTK2
                    .SubItems(11).Text = mObj.FlagType
                    .SubItems(12).Text = mObj.Status
                    .SubItems(13).Text = mObj.TinhChat
                    .SubItems(14).Text = mObj.MaTK5
                    .SubItems(15).Text = mObj.MaTK6
                    .SubItems(16).Text = mObj.MaTK7
                    .SubItems(17).Text = mObj.MaTK8
                    .SubItems(18).Text = mObj.MaTK9
                    .SubItems(19).Text = mObj.MaTK10
                    .SubItems(20).Text = mObj.MaTK11
                    .SubItems(21).Text = mObj.MaTK12
                    .SubItems(22).Text = mObj.SoTK3
                    .SubItems(23).Text = mObj.SoTK4
                    .SubItems(24).Text = mObj.SoTK5
                    .SubItems(25).Text = mObj.SoTK6
                    .SubItems(26).Text = mObj.SoTK7
                    .SubItems(27).Text = mObj.SoTK8
                    .SubItems(28).Text = mObj.SoTK9
                    .SubItems(29).Text = mObj.SoTK10
                End Select
            End With
            mItem = Nothing
            mListView = Nothing
            Return True
        Catch ex As Exception
            ' The function has no Return after this message, so it yields False, the Boolean
            ' default, to signal the failure.
            MessageBox.Show(ex.Message.ToString, "DMUC_CHTaiKhoanThongKe_Cls", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Overwrites an existing row instead of adding one: with a ListView, the item at index nPos is
    ''' reused. That item must already have subitems 1 to 29, for example from the overload above,
    ''' or the indexing throws and the Catch reports it.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As DMUC_CHTaiKhoanThongKe_Cls, ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Try
            Dim mItem As ListViewItem
            Dim mListView As ListView
            If TypeOf (Lv) Is ListView Then
                mListView = CType(Lv, ListView)
                mItem = mListView.Items(nPos)
            Else
                mItem = CType(Lv, ListViewItem)
                mListView = mItem.ListView
            End If
            With mItem
                .Tag = mObj
                Select Case mListView.Columns.Count
                    Case 1

                    Case 2

                    Case 3

                    Case 30
                    .Text = mObj.ID
                    .SubItems(1).Text = mObj.Parent
                    .SubItems(2).Text = mObj.Ma
                    .SubItems(3).Text = mObj.Ten
                    .SubItems(4).Text = mObj.GhiChu
                    .SubItems(5).Text = mObj.MaTK1
                    .SubItems(6).Text = mObj.MaTK2
                    .SubItems(7).Text = mObj.MaTK3
                    .SubItems(8).Text = mObj.MaTk4
                    .SubItems(9).Text = mObj.SoTK1
                    .SubItems(10).Text = mObj.SoTK2
                    .SubItems(11).Text = mObj.FlagType
                    .SubItems(12).Text = mObj.Status
                    .SubItems(13).Text = mObj.TinhChat
                    .SubItems(14).Text = mObj.MaTK5
                    .SubItems(15).Text = mObj.MaTK6
                    .SubItems(16).Text = mObj.MaTK7
                    .SubItems(17).Text = mObj.MaTK8
                    .SubItems(18).Text = mObj.MaTK9
                    .SubItems(19).Text = mObj.MaTK10
                    .SubItems(20).Text = mObj.MaTK11
                    .SubItems(21).Text = mObj.MaTK12
                    .SubItems(22).Text = mObj.SoTK3
                    .SubItems(23).Text = mObj.SoTK4
                    .SubItems(24).Text = mObj.SoTK5
                    .SubItems(25).Text = mObj.SoTK6
                    .SubItems(26).Text = mObj.SoTK7
                    .SubItems(27).Text = mObj.SoTK8
                    .SubItems(28).Text = mObj.SoTK9
                    .SubItems(29).Text = mObj.SoTK10
                End Select
            End With
            mItem = Nothing
            mListView = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "DMUC_CHTaiKhoanThongKe_Cls", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Fills a whole ListView from a collection. Each object goes through the single-object
    ''' overload, which reports its own errors, and this method still returns True.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mCol As DMUC_CHTaiKhoanThongKe_COLL, ByRef Lv As System.Windows.Forms.ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        ' Clearing the sorter makes Items.Add append rows in collection order instead of placing
        ' each one by the sorter. Only this line checks Lv for Nothing.
        If Not Lv Is Nothing Then Lv.ListViewItemSorter = Nothing
        ' The optional first row reads "Add New..." and is tagged with the string "BNH_ADDNEW"
        ' rather than an object, so row handlers can detect it by its Tag.
        If AddItem Then
            Dim mItem As New ListViewItem
            mItem.Text = "Add New..."
            mItem.Tag = "BNH_ADDNEW"
            Lv.Items.Add(mItem)
            Dim i, Count As Integer
            For i = 1 To Lv.Columns.Count
                mItem.SubItems.Add("")
            Next
            ' The bold font is built from the item's current font with the Bold style added, so
            ' its family and size stay the same.
            mItem.Font = New System.Drawing.Font(mItem.Font, mItem.Font.Style Or Drawing.FontStyle.Bold)
        End If
        Dim mObj As DMUC_CHTaiKhoanThongKe_Cls
        For Each mObj In mCol
            ShowToListView(mObj, Lv)
            mObj = Nothing
        Next
        Return True
    End Function

    ''' <summary>
    ''' Grid version of the collection loader. The optional first row shows "&lt;Add New...&gt;" in
    ''' cell 0, is bold, and carries the "BNH_ADDNEW" tag; EndEdit commits it before the object rows
    ''' are added after it.
    ''' </summary>
    Public Function ShowToXceedGrid(ByRef mCol As DMUC_CHTaiKhoanThongKe_COLL, ByRef Grid As Xceed.Grid.GridControl, Optional ByRef AddNew As Boolean = False) As Boolean
        Try
            Dim drDetail As Xceed.Grid.DataRow
            If AddNew Then
                drDetail = Grid.DataRows.AddNew()
                drDetail.Font = New System.Drawing.Font(drDetail.Font, drDetail.Font.Style Or Drawing.FontStyle.Bold)
                drDetail.Cells(0).Value = "<Add New...>"

                drDetail.Tag = "BNH_ADDNEW"
                drDetail.EndEdit()
            End If
            Dim mObj As DMUC_CHTaiKhoanThongKe_Cls
            For Each mObj In mCol
                ShowToXceedGrid(mObj, Grid)
            Next
            Return True
        Catch ex As Exception
            ' The message box title comes from the collection's Title; like the other Catch
            ' blocks, the function then yields False.
            MessageBox.Show(ex.Message.ToString, mCol.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Appends one grid row per object. Cells are found by column name, so the grid must have
    ''' columns named exactly ID, Parent, Ma, and so on, including "MaTk4" in that case; a name with
    ''' no matching column throws and is reported here.
    ''' </summary>
    Public Function ShowToXceedGrid(ByRef mObj As DMUC_CHTaiKhoanThongKe_Cls, ByRef Grid As Xceed.Grid.GridControl) As Boolean
        Try
            Dim drDetail As Xceed.Grid.DataRow
            drDetail = Grid.DataRows.AddNew()
            drDetail.Tag = mObj
            drDetail.Cells("ID").Value = mObj.ID
            drDetail.Cells("Parent").Value = mObj.Parent
            drDetail.Cells("Ma").Value = mObj.Ma
            drDetail.Cells("Ten").Value = mObj.Ten
            drDetail.Cells("GhiChu").Value = mObj.GhiChu
            drDetail.Cells("MaTK1").Value = mObj.MaTK1
            drDetail.Cells("MaTK2").Value = mObj.MaTK2
            drDetail.Cells("MaTK3").Value = mObj.MaTK3
            drDetail.Cells("MaTk4").Value = mObj.MaTk4
            drDetail.Cells("SoTK1").Value = mObj.SoTK1
            drDetail.Cells("SoTK2").Value = mObj.SoTK2
            drDetail.Cells("FlagType").Value = mObj.FlagType
            drDetail.Cells("Status").Value = mObj.Status
            drDetail.Cells("TinhChat").Value = mObj.TinhChat
            drDetail.Cells("MaTK5").Value = mObj.MaTK5
            drDetail.Cells("MaTK6").Value = mObj.MaTK6
            drDetail.Cells("MaTK7").Value = mObj.MaTK7
            drDetail.Cells("MaTK8").Value = mObj.MaTK8
            drDetail.Cells("MaTK9").Value = mObj.MaTK9
            drDetail.Cells("MaTK10").Value = mObj.MaTK10
            drDetail.Cells("MaTK11").Value = mObj.MaTK11
            drDetail.Cells("MaTK12").Value = mObj.MaTK12
            drDetail.Cells("SoTK3").Value = mObj.SoTK3
            drDetail.Cells("SoTK4").Value = mObj.SoTK4
            drDetail.Cells("SoTK5").Value = mObj.SoTK5
            drDetail.Cells("SoTK6").Value = mObj.SoTK6
            drDetail.Cells("SoTK7").Value = mObj.SoTK7
            drDetail.Cells("SoTK8").Value = mObj.SoTK8
            drDetail.Cells("SoTK9").Value = mObj.SoTK9
            drDetail.Cells("SoTK10").Value = mObj.SoTK10
            ' The row is committed only after every cell is set, so a failure partway leaves the
            ' new row uncommitted when the message appears.
            drDetail.EndEdit()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObj.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Shared version that rewrites an existing grid row in place, using the same column names and
    ''' order as the appending overload, then commits it with EndEdit.
    ''' </summary>
    Public Shared Function ShowToXceedGrid(ByRef mObj As DMUC_CHTaiKhoanThongKe_Cls, ByRef mRow As Xceed.Grid.DataRow) As Boolean
        Try
            mRow.Tag = mObj
            mRow.Cells("ID").Value = mObj.ID
            mRow.Cells("Parent").Value = mObj.Parent
            mRow.Cells("Ma").Value = mObj.Ma
            mRow.Cells("Ten").Value = mObj.Ten
            mRow.Cells("GhiChu").Value = mObj.GhiChu
            mRow.Cells("MaTK1").Value = mObj.MaTK1
            mRow.Cells("MaTK2").Value = mObj.MaTK2
            mRow.Cells("MaTK3").Value = mObj.MaTK3
            mRow.Cells("MaTk4").Value = mObj.MaTk4
            mRow.Cells("SoTK1").Value = mObj.SoTK1
            mRow.Cells("SoTK2").Value = mObj.SoTK2
            mRow.Cells("FlagType").Value = mObj.FlagType
            mRow.Cells("Status").Value = mObj.Status
            mRow.Cells("TinhChat").Value = mObj.TinhChat
            mRow.Cells("MaTK5").Value = mObj.MaTK5
            mRow.Cells("MaTK6").Value = mObj.MaTK6
            mRow.Cells("MaTK7").Value = mObj.MaTK7
            mRow.Cells("MaTK8").Value = mObj.MaTK8
            mRow.Cells("MaTK9").Value = mObj.MaTK9
            mRow.Cells("MaTK10").Value = mObj.MaTK10
            mRow.Cells("MaTK11").Value = mObj.MaTK11
            mRow.Cells("MaTK12").Value = mObj.MaTK12
            mRow.Cells("SoTK3").Value = mObj.SoTK3
            mRow.Cells("SoTK4").Value = mObj.SoTK4
            mRow.Cells("SoTK5").Value = mObj.SoTK5
            mRow.Cells("SoTK6").Value = mObj.SoTK6
            mRow.Cells("SoTK7").Value = mObj.SoTK7
            mRow.Cells("SoTK8").Value = mObj.SoTK8
            mRow.Cells("SoTK9").Value = mObj.SoTK9
            mRow.Cells("SoTK10").Value = mObj.SoTK10
            mRow.EndEdit()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObj.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Opens the single-object form modally for mObj. The caption is replaced only when frmCaption
    ''' has characters other than spaces.
    ''' </summary>
    Public Shared Function Show(ByRef mObj As DMUC_CHTaiKhoanThongKe_Cls, Optional ByRef frmCaption As String = "") As Boolean
        Dim mForm As New DMUC_CHTaiKhoanThongKe_FRM
        Try
            With mForm
                If Trim(frmCaption) <> "" Then .Text = frmCaption
                .mObject = mObj
                ' The form's setup calls run in this order: PrepareControls, then ShowObject loads
                ' mObj into the controls, then SetStatusControls, all before the dialog opens.
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                .ShowDialog()
                If .DialogResult = Windows.Forms.DialogResult.OK Then
                    ' The result stays False unless the dialog closes with OK; a thrown error also
                    ' returns False after the message.
                    Show = True
                End If
                .Dispose()
            End With
            mForm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Opens the collection form modally in the mode given by nTypeShow. mObjSelected must not be
    ''' Nothing, because its DBWork is copied to the form's fresh working object; a Nothing value
    ''' throws and ends in the Catch with False.
    ''' </summary>
    Public Shared Function ShowCollection(ByRef mColShow As DMUC_CHTaiKhoanThongKe_COLL, ByRef mObjSelected As DMUC_CHTaiKhoanThongKe_Cls, ByVal nTypeShow As COLL_FORM_SHOW_Type, Optional ByRef frmCaption As String = "") As Boolean
        Dim mForm As New DMUC_CHTaiKhoanThongKe_FRM_COLL
        Try
            With mForm
                If Trim(frmCaption) <> "" Then .Text = frmCaption
                If nTypeShow = COLL_FORM_SHOW_Type.COLL_FORM_SHOW_To_Update Then
                    .InputData = True
                    .IsSaveInput = True
                Else
                    .InputData = False
                    .IsSaveInput = False
                End If
                .Flag_Show = nTypeShow
                .mObject = New DMUC_CHTaiKhoanThongKe_Cls()
                .mObject.DBWork = mObjSelected.DBWork
                .Col = mColShow
                .PrepareControls()
                .PrepareGrid()
                .ShowObject()
                .SetStatusControls()
                ' The grid is filled from mColShow without the "Add New" row, after PrepareGrid
                ' has set up the grid.
                .ShowToXceedGrid(mColShow, False)
                .ShowDialog()
                If .DialogResult = Windows.Forms.DialogResult.OK Then
                    ShowCollection = True
                End If
                ' mObjSelected is replaced by the form's selection whether or not the dialog
                ' closed with OK, so callers should check the return value before using it.
                mObjSelected = .ObjSelected
                .Dispose()
            End With
            mForm = Nothing

            Return ShowCollection
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString _
            , "DMUC_CHTaiKhoanThongKe_Cls", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Opens the single-object form to enter a new object into mCol. bIsSaveInput is passed to the
    ''' form's IsSaveInput, and the caption is replaced only when frmCaption is not blank.
    ''' </summary>
    Public Shared Function InputData(ByRef SQLOpen As SqlConnection _
        , ByRef mCol As DMUC_CHTaiKhoanThongKe_COLL _
    , Optional ByRef frmCaption As String = "" _
    , Optional ByRef bIsSaveInput As Boolean = True) As Boolean
        Dim mForm As New DMUC_CHTaiKhoanThongKe_FRM
        Try
            With mForm
                ' InputData starts as True, and the result is read back from the form after the
                ' dialog. A Cancel path therefore returns False only if the form itself clears
                ' InputData; OK sets it to True again.
                .InputData = True
                .IsSaveInput = bIsSaveInput
                .Col = mCol
                .mObject = New DMUC_CHTaiKhoanThongKe_Cls()
                If Trim(frmCaption) <> "" Then .Text = frmCaption
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                .ShowDialog()
                If .DialogResult = Windows.Forms.DialogResult.OK Then
                    .InputData = True
                End If
            End With
            InputData = mForm.InputData
            ' The form is disposed only after its InputData value has been read, because that
            ' value becomes the return value.
            mForm.Dispose()
            mForm = Nothing
            Return InputData
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString _
            , "DMUC_CHTaiKhoanThongKe_Cls", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class

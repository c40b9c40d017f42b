' Fills WinForms ListView rows and Xceed grid rows from View_TIEN_THU_DUOC_Cls objects and opens
' the View_TIEN_THU_DUOC_FRM_COLL dialog over a View_TIEN_THU_DUOC_COLL. The collection-level fill
' methods walk the collection and hand each object to a single-object overload, so column layout
' is set in one place per control type. Each filled row keeps its source object in Tag, and an
' optional "Add New" row carries the string "BNH_ADDNEW" in Tag instead, which is how a caller can
' tell the two kinds of row apart. ShowCollection configures the form, fills its grid, shows it
' modally and passes the selection back through a ByRef argument.
Imports System.Data.SqlClient
Public Class View_TIEN_THU_DUOC_CTRL
    Inherits FentaNor.ZENLETECBaseDataClass
    Private Shared mvarCount As Integer
    Private mvarCountMe As Integer
    Public Sub New()
    End Sub
    Public ReadOnly Property Count() As Integer
        Get
            ' Returns the per-instance counter, not the shared mvarCount.
            Count = mvarCountMe
        End Get
    End Property

    Public Enum FORM_SHOW_Type
        FORM_SHOW_To_Update
        FORM_SHOW_To_View
    End Enum
    Public Enum COLL_FORM_SHOW_Type
        COLL_FORM_SHOW_To_Update
        COLL_FORM_SHOW_To_Select
        COLL_FORM_SHOW_To_MDI
    End Enum
    ''' <summary>
    ''' Appends a new row when given a ListView, or overwrites the given ListViewItem in place.
    ''' Returns True on success; on an exception it shows the message and returns the Boolean
    ''' default, False.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As View_TIEN_THU_DUOC_Cls, ByRef Lv As Object) As Boolean
        Try
            Dim ncot As Integer
            Dim lvw As System.Windows.Forms.ListViewItem
            Dim Lvs As ListView
            If TypeOf Lv Is System.Windows.Forms.ListView Then
                Lvs = CType(Lv, System.Windows.Forms.ListView)
                lvw = Lvs.Items.Add("")
                ' The loop runs Columns.Count times on top of the item's own first subitem, so a
                ' 6-column list gets 7 subitems and indexes 1 to 5 below are always present.
                For ncot = 1 To Lvs.Columns.Count
                    lvw.SubItems.Add("")
                Next
            Else
                lvw = CType(Lv, System.Windows.Forms.ListViewItem)
            End If
            ' When an item was passed, its owning ListView supplies the column count; an item not
            ' yet in a list leaves Lvs as Nothing and the count read below throws into the catch.
            If Lvs Is Nothing AndAlso lvw IsNot Nothing Then Lvs = lvw.ListView

            With lvw
                .Tag = mObj
                ' Only a 6-column layout is written; for other counts the row only gets its Tag,
                ' and the cells keep whatever text they had.
                Select Case Lvs.Columns.Count()
                    Case 6
                        .Text = mObj.SoPhong
                        .SubItems(1).Text = mObj.FullName
                        .SubItems(2).Text = mObj.MaTK3
                        .SubItems(3).Text = mObj.GhiChu
                        .SubItems(4).Text = mObj.TongSo
                        .SubItems(5).Text = mObj.UserName

                    Case 2
                    Case 3
                    Case 4
                    Case 5
                End Select
            End With
            lvw = Nothing
            Lvs = Nothing
            ShowToListView = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "View_TIEN_THU_DUOC_Cls", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Rewrites the existing row at index nPos rather than appending, so nPos must be a valid index
    ''' into Items or the lookup throws into the catch.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As View_TIEN_THU_DUOC_Cls, ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Try
            Dim lvw As System.Windows.Forms.ListViewItem
            Dim Lvs As ListView
            If TypeOf Lv Is System.Windows.Forms.ListView Then
                Lvs = CType(Lv, System.Windows.Forms.ListView)
                lvw = Lvs.Items.Item(nPos)
            Else
                lvw = CType(Lv, System.Windows.Forms.ListViewItem)
            End If
            If Lvs Is Nothing AndAlso lvw IsNot Nothing Then Lvs = lvw.ListView

            With lvw
                .Tag = mObj
                Select Case Lvs.Columns.Count
                    Case 6
                        .Text = mObj.SoPhong
                        .SubItems(1).Text = mObj.FullName
                        .SubItems(2).Text = mObj.MaTK3
                        .SubItems(3).Text = mObj.GhiChu
                        .SubItems(4).Text = mObj.TongSo
                        .SubItems(5).Text = mObj.UserName
                    Case 1
                    Case 2
                    Case 3
                    Case 4
                    Case 5
                End Select
            End With
            lvw = Nothing
            Lvs = Nothing
            ShowToListView = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "View_TIEN_THU_DUOC_Cls", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Shared Function ShowToListView(ByRef mCol As View_TIEN_THU_DUOC_COLL, ByRef Lv As System.Windows.Forms.ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        ' Removing the sorter stops the list re-sorting on every add, so rows appear in collection
        ' order.
        If Not (Lv Is Nothing) Then Lv.ListViewItemSorter = Nothing
        Dim mObj As View_TIEN_THU_DUOC_Cls
        Dim lvwAddNew As System.Windows.Forms.ListViewItem
        If AddItem Then
            lvwAddNew = New System.Windows.Forms.ListViewItem
            lvwAddNew.Text = "Add New..."
            ' The string Tag marks this row as the add-new entry; every data row instead holds its
            ' object in Tag.
            lvwAddNew.Tag = "BNH_ADDNEW"
            Lv.Items.Add(lvwAddNew)
            For i As Integer = 1 To Lv.Columns.Count
                lvwAddNew.SubItems.Add("")
            Next
            lvwAddNew.Font = New Font(lvwAddNew.Font, lvwAddNew.Font.Style Or System.Drawing.FontStyle.Bold)
        End If
        ' Each object goes through the Object overload with a ListView, so a new row is appended
        ' per item. This overload has no Try, so an exception here propagates to the caller, and
        ' it returns True once the loop ends.
        For Each mObj In mCol
            ShowToListView(mObj, Lv)
            mObj = Nothing
        Next
        ShowToListView = True
    End Function

    ''' <summary>
    ''' Only declares a form variable and returns the Boolean default, False.
    ''' </summary>
    Public Shared Function Show(ByRef mObj As View_TIEN_THU_DUOC_Cls, Optional ByRef frmCaption As String = "") As Boolean
        Dim ofrm As View_TIEN_THU_DUOC_FRM_COLL
    End Function

    ''' <summary>
    ''' The add-new row is placed first, with the marker text in cell 0 and the same "BNH_ADDNEW"
    ''' Tag used by the ListView fill.
    ''' </summary>
    Public Function ShowToXceedGrid(ByRef mCol As View_TIEN_THU_DUOC_COLL, ByRef Grid As Xceed.Grid.GridControl, Optional ByRef AddNew As Boolean = False) As Boolean
        Try
            If AddNew Then
                Dim lvwAddNew As Xceed.Grid.DataRow
                lvwAddNew = Grid.DataRows.AddNew
                lvwAddNew.Font = New Font(lvwAddNew.Font, lvwAddNew.Font.Style Or System.Drawing.FontStyle.Bold)
                lvwAddNew.Cells(0).Value = "<Add New...>"
                lvwAddNew.Tag = "BNH_ADDNEW"
                ' EndEdit commits the row that AddNew left in edit state.
                lvwAddNew.EndEdit()
            End If
            For Each mObj As View_TIEN_THU_DUOC_Cls In mCol
                ShowToXceedGrid(mObj, Grid)
            Next
            ShowToXceedGrid = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mCol.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Cells are looked up by name, so the grid must define columns named SoPhong, FullName, MaTK3,
    ''' GhiChu, TongSo and UserName, or the lookup throws and the error is shown with the object's
    ''' Title.
    ''' </summary>
    Public Function ShowToXceedGrid(ByRef mObj As View_TIEN_THU_DUOC_Cls, ByRef Grid As Xceed.Grid.GridControl) As Boolean
        Try
            Dim lvw As Xceed.Grid.DataRow
            lvw = Grid.DataRows.AddNew
            lvw.Tag = mObj
            lvw.Cells("SoPhong").Value = mObj.SoPhong
            lvw.Cells("FullName").Value = mObj.FullName
            lvw.Cells("MaTK3").Value = mObj.MaTK3
            lvw.Cells("GhiChu").Value = mObj.GhiChu
            lvw.Cells("TongSo").Value = mObj.TongSo
            lvw.Cells("UserName").Value = mObj.UserName
            lvw.EndEdit()
            ShowToXceedGrid = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObj.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same cell mapping as the grid overload, but updates a row that already exists instead of
    ''' adding one.
    ''' </summary>
    Public Shared Function ShowToXceedGrid(ByRef mObj As View_TIEN_THU_DUOC_Cls, ByRef mRow As Xceed.Grid.DataRow) As Boolean
        Try
            With mRow
                .Tag = mObj
                .Cells("SoPhong").Value = mObj.SoPhong
                .Cells("FullName").Value = mObj.FullName
                .Cells("MaTK3").Value = mObj.MaTK3
                .Cells("GhiChu").Value = mObj.GhiChu
                .Cells("TongSo").Value = mObj.TongSo
                .Cells("UserName").Value = mObj.UserName
                .EndEdit()
            End With
            ShowToXceedGrid = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, mObj.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Public Shared Function ShowCollection(ByRef mColShow As View_TIEN_THU_DUOC_COLL, ByRef mObjSelected As View_TIEN_THU_DUOC_Cls, ByVal nTypeShow As COLL_FORM_SHOW_Type, Optional ByRef frmCaption As String = "") As Boolean
        Dim ofrm As New View_TIEN_THU_DUOC_FRM_COLL
        Try
            With ofrm
                If Trim(frmCaption) <> "" Then .Text = frmCaption
                ' Update mode turns on both input and saving; Select and MDI modes both leave them
                ' off.
                If nTypeShow = COLL_FORM_SHOW_Type.COLL_FORM_SHOW_To_Update Then
                    .InputData = True
                    .IsSaveInput = True
                Else
                    .InputData = False
                    .IsSaveInput = False
                End If
                ' The form gets a fresh blank object for its editor and the shown collection as
                ' Col before its controls and grid are prepared.
                .mObject = New View_TIEN_THU_DUOC_Cls
                .Col = mColShow
                .PrepareControls()
                .PrepareGrid()
                .ShowObject()
                .SetStatusControls()
                ' The grid is filled only after PrepareGrid has run.
                .ShowToXceedGrid(mColShow)
                .ShowDialog()
                If .DialogResult = Windows.Forms.DialogResult.OK Then
                    ' True only when the dialog closed with OK; any other result leaves the
                    ' default False.
                    ShowCollection = True
                End If
                ' The selection is copied back whatever the dialog result, so a cancelled dialog
                ' still passes ObjSelected through.
                mObjSelected = .ObjSelected
                .Dispose()
            End With
            ofrm = Nothing
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "View_TIEN_THU_DUOC_Cls", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ShowCollection = False
        End Try
    End Function
    ''' <summary>
    ''' Only declares a form variable; the connection, collection and flags are not used, and it
    ''' returns False.
    ''' </summary>
    Public Shared Function InputData(ByRef SQLOpen As SqlConnection, ByRef mCol As View_TIEN_THU_DUOC_COLL, Optional ByRef frmCaption As String = "", Optional ByRef bIsSaveInput As Boolean = True) As Boolean
        Dim ofrm As View_TIEN_THU_DUOC_FRM_COLL
    End Function
End Class

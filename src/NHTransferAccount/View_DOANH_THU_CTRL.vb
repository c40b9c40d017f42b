' Fills Windows Forms ListViews and Xceed grids with View_DOANH_THU_Cls records, and opens a
' collection form for them. The collection overloads can first add a bold "add new" row tagged
' "BNH_ADDNEW". They then pass each object to a single-item overload, which stores the object in
' the row's Tag and writes MaTK3, GhiChu, SoPhong and TongSo. ShowCollection sets up a
' View_DOANH_THU_FRM_COLL for the chosen mode, runs its preparation calls, shows it modally and
' returns the selected object. Methods with a Try show caught exceptions in a message box and then
' return False.
Imports System.Data.SqlClient
Imports FentaNor

Public Class View_DOANH_THU_CTRL
    Inherits ZENLETECBaseDataClass
#Region "Define Properties"
    Shared mvarCount As Integer
    Private mvarCountMe As Integer
    ''' <summary>
    ''' Returns the per-instance counter mvarCountMe, not the shared mvarCount.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return mvarCountMe
        End Get
    End Property
#End Region
#Region "Define Method"
    ''' <summary>
    ''' Lv can be a ListView, in which case a new row is appended, or an existing ListViewItem,
    ''' which is overwritten in place and whose ListView is found through the item.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As View_DOANH_THU_Cls, ByRef Lv As Object) As Boolean
        Dim LvItem As System.Windows.Forms.ListViewItem
        Dim i As Integer
        Dim Lview As System.Windows.Forms.ListView
        Try
            If TypeOf (Lv) Is System.Windows.Forms.ListView Then
                Lview = CType(Lv, System.Windows.Forms.ListView)
                LvItem = Lview.Items.Add("")
                ' The item already has one subitem for its own text, so this adds Columns.Count
                ' more. A 4-column view ends with 5 subitems, which makes indexes 1 to 3 below
                ' valid.
                For i = 1 To Lview.Columns.Count
                    LvItem.SubItems.Add("")
                Next
            Else
                LvItem = CType(Lv, System.Windows.Forms.ListViewItem)
                Lview = LvItem.ListView
            End If
            With LvItem
                .Tag = mObj
                ' Fields are written only when the view has exactly 4 columns, for example MaTK3
                ' goes to column 0 and TongSo to column 3. With any other column count the item
                ' only gets its Tag.
                Select Case Lview.Columns.Count
                    Case 4
                        .Text = mObj.MaTK3
                        .SubItems(1).Text = mObj.GhiChu
                        .SubItems(2).Text = mObj.SoPhong
                        .SubItems(3).Text = mObj.TongSo
                    Case 2
                    Case 3
                End Select
            End With
            Return True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "View_DOANH_THU_Cls", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Rewrites the existing row at nPos instead of adding one. No subitems are added here, so for
    ''' a 4-column view the row must already hold at least 4 subitems. An out-of-range nPos is
    ''' caught, reported and returns False.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As View_DOANH_THU_Cls, ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Dim LvItem As System.Windows.Forms.ListViewItem
        Dim Lview As System.Windows.Forms.ListView
        Try
            If TypeOf (Lv) Is System.Windows.Forms.ListView Then
                Lview = CType(Lv, System.Windows.Forms.ListView)
                LvItem = Lview.Items(nPos)
            Else
                LvItem = CType(Lv, System.Windows.Forms.ListViewItem)
                Lview = LvItem.ListView
            End If
            With LvItem
                .Tag = mObj
                Select Case Lview.Columns.Count
                    Case 4
                        .Text = mObj.MaTK3
                        .SubItems(1).Text = mObj.GhiChu
                        .SubItems(2).Text = mObj.SoPhong
                        .SubItems(3).Text = mObj.TongSo
                    Case 1
                    Case 2
                    Case 3
                End Select
            End With
            Return True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "View_DOANH_THU_Cls", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)

        End Try
    End Function
    ''' <summary>
    ''' With the sorter cleared, rows appear in the collection's enumeration order. Lv is checked
    ''' for Nothing only at this step.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mCol As View_DOANH_THU_COLL, ByRef Lv As System.Windows.Forms.ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        If Not Lv Is Nothing Then Lv.ListViewItemSorter = Nothing
        Dim mObj As View_DOANH_THU_Cls
        If AddItem Then
            Dim lvItem = New System.Windows.Forms.ListViewItem
            lvItem.Text = "Add New..."
            ' This string Tag sets the placeholder row apart from data rows, whose Tag holds a
            ' View_DOANH_THU_Cls.
            lvItem.Tag = "BNH_ADDNEW"
            Lv.Items.Add(lvItem)
            For i = 1 To Lv.Columns.Count
                lvItem.SubItems.Add("")
            Next
            lvItem.Font = New Font(lvItem.Font, lvItem.Font.Style Or FontStyle.Bold)
        End If
        For Each mObj In mCol
            ' Uses the two-argument overload, which appends one row per object.
            ShowToListView(mObj, Lv)
        Next
        ShowToListView = True
    End Function
    Public Shared Function Show(ByRef mObj As View_DOANH_THU_Cls, Optional ByRef frmCaption As String = "") As Boolean
    End Function
    ''' <summary>
    ''' Instance version for an Xceed grid. Errors are reported under the collection's Title.
    ''' </summary>
    Public Function ShowToXceedGrid(ByRef mCol As View_DOANH_THU_COLL, ByRef Grid As Xceed.Grid.GridControl, Optional ByRef AddNew As Boolean = False) As Boolean
        Dim mObj As View_DOANH_THU_Cls
        Dim mRow As Xceed.Grid.DataRow
        Try
            If AddNew Then
                mRow = Grid.DataRows.AddNew()

                mRow.Font = New Font(mRow.Font, mRow.Font.Style Or FontStyle.Bold)
                ' The placeholder text goes only into the first cell.
                mRow.Cells(0).Value = "<Add New...>"
                mRow.Tag = "BNH_ADDNEW"
                mRow.EndEdit()
            End If
            For Each mObj In mCol
                ShowToXceedGrid(mObj, Grid)
            Next
            Return True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, mCol.Title, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)

        End Try
    End Function
    Public Function ShowToXceedGrid(ByRef mObj As View_DOANH_THU_Cls, ByRef Grid As Xceed.Grid.GridControl) As Boolean
        Try

            ' Cells are addressed by name, so the grid must define columns named MaTK3, GhiChu,
            ' SoPhong and TongSo. EndEdit commits the new row.
            Dim mrow = Grid.DataRows.AddNew()
            mrow.Tag = mObj
            mrow.Cells("MaTK3").Value = mObj.MaTK3
            mrow.Cells("GhiChu").Value = mObj.GhiChu
            mrow.Cells("SoPhong").Value = mObj.SoPhong
            mrow.Cells("TongSo").Value = mObj.TongSo
            mrow.EndEdit()
            Return True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, mObj.Title, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Shared variant that fills a row the caller already has, rather than adding a new one to the
    ''' grid.
    ''' </summary>
    Public Shared Function ShowToXceedGrid(ByRef mObj As View_DOANH_THU_Cls, ByRef mRow As Xceed.Grid.DataRow) As Boolean

        Try

            mRow.Tag = mObj
            mRow.Cells("MaTK3").Value = mObj.MaTK3
            mRow.Cells("GhiChu").Value = mObj.GhiChu
            mRow.Cells("SoPhong").Value = mObj.SoPhong
            mRow.Cells("TongSo").Value = mObj.TongSo
            mRow.EndEdit()
            Return True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, mObj.Title, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' In ShowCollection, only COLL_FORM_SHOW_To_Update turns on input and saving on the form. The
    ''' other values turn both off.
    ''' </summary>
    Public Enum COLL_FORM_SHOW_Type
        COLL_FORM_SHOW_To_Update
        COLL_FORM_SHOW_To_Select
        COLL_FORM_SHOW_To_MDI
    End Enum
    Public Enum FORM_SHOW_Type
        FORM_SHOW_To_Update
        FORM_SHOW_To_View
    End Enum
    Public Shared Function ShowCollection(ByRef mColShow As View_DOANH_THU_COLL, ByRef mObjSelected As View_DOANH_THU_Cls, ByVal nTypeShow As COLL_FORM_SHOW_Type, Optional ByRef frmCaption As String = "") As Boolean
        Dim f As New View_DOANH_THU_FRM_COLL

        Try
            With f
                ' A blank or whitespace-only caption leaves the form's own title unchanged.
                If Trim(frmCaption) <> "" Then
                    .Text = frmCaption
                End If
                If nTypeShow = COLL_FORM_SHOW_Type.COLL_FORM_SHOW_To_Update Then
                    .InputData = True
                    .IsSaveInput = True
                Else
                    .InputData = False
                    .IsSaveInput = False
                End If
                .Flag_Show = nTypeShow


                ' The form gets a fresh empty object as its current record, and the caller's
                ' collection becomes its list.
                .mObject = New View_DOANH_THU_Cls()
                .Col = mColShow

                ' Prepares controls and grid layout before showing the object, setting control
                ' states and filling the grid. The rows are loaded before the modal ShowDialog
                ' call blocks.
                .PrepareControls()
                .PrepareGrid()
                .ShowObject()
                .SetStatusControls()
                .ShowToXceedGrid(mColShow, False)
                .ShowDialog()
                ' ShowCollection starts as False and becomes True only when the dialog closes with
                ' OK.
                If .DialogResult = DialogResult.OK Then
                    ShowCollection = True
                End If
                ' The selection is copied back whatever the dialog result, so a cancelled dialog
                ' still overwrites mObjSelected.
                mObjSelected = .ObjSelected

                ' ShowDialog does not dispose the form, so it is disposed here after its results
                ' have been read.
                .Dispose()
            End With
            Return ShowCollection
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "View_DOANH_THU_Cls", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Public Shared Function InputData(ByRef SQLOpen As System.Data.SqlClient.SqlConnection, ByRef mCol As View_DOANH_THU_COLL, Optional ByRef frmCaption As String = "", Optional ByRef bIsSaveInput As Boolean = True) As Boolean

    End Function
#End Region

End Class

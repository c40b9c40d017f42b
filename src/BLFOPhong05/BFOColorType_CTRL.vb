' Displays colour-type records in Windows Forms list views and opens the edit form for one record
' or for new input. The list overloads copy Code, Color and ColorName into an item according to
' how many columns the list has, and keep the record in the item's Tag. The collection overload
' calls the single-record overload once per record, in collection order. Show and InputData
' configure the form, then call PrepareControls, ShowObject and SetStatusControls, in that order,
' before opening it modally.
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms

#Region "BFOColorType_CTRL"
Public Class BFOColorType_CTRL
    Inherits FentaNor.ZENLETECBaseDataClass

#Region "Collection Class Define"
    Private Shared mvarCount As Integer
    Private mvarCountMe As Integer
    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property
#End Region

#Region "Utilities"

    ''' <summary>
    ''' Adds a new row when Lv is a ListView, or rewrites Lv when it is a ListViewItem. Any other
    ''' type fails the cast, which is caught and shown, and the function returns False. Fields are
    ''' filled only for one to three columns; with other counts the text stays empty but Tag is
    ''' still set.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As BFOColorType, ByRef Lv As Object) As Boolean
        Dim lvItem As ListViewItem
        Dim lvListView As ListView
        Dim lvColumn As ColumnHeader
        Dim i As Integer, nCount As Integer

        Try
            If TypeOf Lv Is ListView Then
                lvListView = CType(Lv, ListView)
                ' One empty subitem is added per column on top of the item text, so a three-column
                ' list gets four entries and SubItems(1) and SubItems(2) exist.
                lvItem = lvListView.Items.Add("")
                nCount = lvListView.Columns.Count
                For i = 1 To nCount
                    lvItem.SubItems.Add("")
                Next
            Else
                lvItem = CType(Lv, ListViewItem)
                lvListView = lvItem.ListView
            End If
            With lvItem
                .Tag = mObj
                Select Case lvListView.Columns.Count
                    Case 1
                        .Text = mObj.Code
                    Case 2

                    .Text = mObj.Code
                    .SubItems(1).Text = mObj.Color
                Case 3

                    .Text = mObj.Code
                    .SubItems(1).Text = mObj.Color
                    .SubItems(2).Text = mObj.ColorName
                End Select
            End With
            lvItem = Nothing
            lvListView = Nothing
            ShowToListView = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Rewrites the existing row at index nPos. An out-of-range nPos throws, is shown as an error,
    ''' and makes the function return False. The row must already hold enough subitems for the
    ''' column count.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As BFOColorType, ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Dim lvItem As ListViewItem
        Dim lvListView As ListView
        Dim lvColumn As ColumnHeader
        Dim nColumns As Integer

        Try
            If TypeOf Lv Is ListView Then
                lvListView = CType(Lv, ListView)
                lvItem = lvListView.Items(nPos)
            Else
                lvItem = CType(Lv, ListViewItem)
                lvListView = lvItem.ListView
            End If
            With lvItem
                .Tag = mObj
                Select Case lvListView.Columns.Count
                    Case 1
                        .Text = mObj.Code
                    Case 2

                    .Text = mObj.Code
                    .SubItems(1).Text = mObj.Color
                Case 3

                    .Text = mObj.Code
                    .SubItems(1).Text = mObj.Color
                    .SubItems(2).Text = mObj.ColorName
                End Select
            End With
            lvItem = Nothing
            lvListView = Nothing
            ShowToListView = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Always returns True, even when individual rows fail, because each failure is handled inside
    ''' the single-record overload. A null Lv with AddItem set throws here without being caught.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mCol As BFOColorType_Coll, ByRef Lv As System.Windows.Forms.ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        Dim mObj As BFOColorType
        Dim lvItem As ListViewItem
        Dim lvColumn As ColumnHeader
        Dim i As Integer, nCount As Integer

        ' Removing the custom comparer keeps it from reordering the rows as they are added.
        If Not Lv Is Nothing Then Lv.ListViewItemSorter = Nothing
        If AddItem Then
            lvItem = New ListViewItem
            lvItem.Text = "Add New..."
            ' Code reading the list can tell this row from record rows by this string Tag, since
            ' record rows hold a BFOColorType.
            lvItem.Tag = "BNH_ADDNEW"
            Lv.Items.Add(lvItem)
            nCount = Lv.Columns.Count
            For i = 1 To nCount
                lvItem.SubItems.Add("")
            Next
            lvItem.Font = New Font(lvItem.Font, lvItem.Font.Style Or FontStyle.Bold)
        End If
        For Each mObj In mCol
            ShowToListView(mObj, Lv)
            mObj = Nothing
        Next
        ShowToListView = True
    End Function
#End Region

#Region "Show  Data by Form"
    ''' <summary>
    ''' Returns True only when the form closes with DialogResult.OK; closing any other way returns
    ''' the default False. The form is disposed only after its result has been read.
    ''' </summary>
    Public Shared Function Show(ByRef mObj As BFOColorType, Optional ByRef frmCaption As String = "", Optional ByRef mObjLogin As BNH_SECURYTY05.BSNguoiDung = Nothing) As Boolean
        Dim frm As New BFOColorType_frm

        Try
            With frm
                If Trim(frmCaption) <> "" Then .Text = frmCaption
                .mObject = mObj
                If Not mObjLogin Is Nothing Then
                    .UserLogin = mObjLogin
                End If
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                .ShowDialog()
                If .DialogResult = Windows.Forms.DialogResult.OK Then Show = True
                .Dispose()
            End With
            frm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' The new record gets the caller's open connection and the collection's report file name
    ''' before the form is shown. A null mCol fails at that point, and the function returns False.
    ''' </summary>
    Public Shared Function InputData(ByRef SQLOpen As SqlConnection, ByRef mCol As BFOColorType_Coll, ByRef mObjLogin As BNH_SECURYTY05.BSNguoiDung, Optional ByRef frmCaption As String = "", Optional ByRef bIsSaveInput As Boolean = True) As Boolean
        Dim mFrm As New BFOColorType_frm

        Try
            With mFrm
                ' InputData is set to True before the dialog opens. The result is therefore the
                ' form's InputData value after it closes, not the DialogResult alone.
                .InputData = True
                .IsSaveInput = bIsSaveInput
                .Col = mCol
                If Not mObjLogin Is Nothing Then
                    .UserLogin = mObjLogin
                End If
                .mObject = New BFOColorType
                .mObject.DBWork = SQLOpen
                .mObject.ReportFileName = mCol.ReportFileName
                If Trim(frmCaption) <> "" Then .Text = frmCaption
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                .ShowDialog()
                If .DialogResult = Windows.Forms.DialogResult.OK Then .InputData = True
            End With
            InputData = mFrm.InputData
            mFrm.Dispose()
            mFrm = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

#End Region

End Class
#End Region

' Shared helpers that connect TRANGetInventoryTranser objects to the Windows Forms UI. They attach
' objects to ListView rows, fill a ListView from a TRANColGetInventoryTranser collection, and open
' frmTRANGetInventoryTranser to edit one object. The ListView helpers store the object itself in
' each row's Tag, so the object behind a row is reached by reading that row's Tag back.
Imports BLFOPhong.Module1
Imports FentaNor.Module1

Public Class TRANGetInventoryTranser_Ctrl
    Inherits FentaNor.ZENLETECBaseDataClass
    Private Shared mvarCount As Integer
    Private mvarCountMe As Integer

    Public Sub New()
        MyBase.New()
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Count = mvarCountMe
        End Get
    End Property

    ''' <summary>
    ''' Accepts either a ListView or an existing ListViewItem. A ListView gets a new row appended,
    ''' with as many blank subitems as there are columns. A ListViewItem is reused as it is. Either
    ''' way the object goes into the row's Tag, and no subitem text is filled in here. Any other
    ''' type for Lv fails the cast and returns False after a message.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As TRANGetInventoryTranser, ByRef Lv As Object) As Boolean
        Try
            Dim itmTmp As ListViewItem
            Dim I, J As Integer
            Dim Lvw As ListView
            If TypeOf (Lv) Is ListView Then
                Lvw = CType(Lv, ListView)
                itmTmp = Lvw.Items.Add("")
                For J = 1 To Lvw.Columns.Count
                    itmTmp.SubItems.Add("")
                Next
            Else
                itmTmp = CType(Lv, ListViewItem)
            End If

            itmTmp.Tag = mObj
            If Not Lvw Is Nothing Then I = Lvw.Columns.Count

            itmTmp = Nothing
            Lvw = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Like the overload above, but it targets the existing row at index nPos instead of adding
    ''' one. An out-of-range nPos throws inside the Try and yields False.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As TRANGetInventoryTranser, ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Try
            Dim itmTmp As ListViewItem
            Dim Lvw As ListView
            If TypeOf (Lv) Is ListView Then
                Lvw = CType(Lv, ListView)
                itmTmp = Lvw.Items(nPos)

            Else
                itmTmp = CType(Lv, ListViewItem)
            End If


            itmTmp.Tag = mObj

            itmTmp = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Shared Function ShowToListView(ByRef mCol As TRANColGetInventoryTranser, _
         ByRef Lv As ListView, _
         Optional ByVal AddItem As Boolean = False) As Boolean
        ' PURPOSE: Show all objects in Mcol to the ListView Lv
        ' PARAMETERS:   mCol - a collection of objects
        '               Lv - listview to display
        '               Optional AddItem - add a blank line to the listview
        ' RETURNS: True if success, false if otherwise

        'initialization
        If Not Lv Is Nothing Then Lv.ListViewItemSorter = Nothing

        Dim objitem As TRANGetInventoryTranser, itmTmp As ListViewItem
        Dim I, J As Integer
        ' The optional Add New... row is added first, in bold, with the same blank subitems, so it
        ' sits above every collection row. Its Tag is left unset. With the sorter cleared just
        ' before, rows keep the order in which they are added.
        If AddItem Then
            itmTmp = New ListViewItem
            itmTmp.Text = "Add New..."
            Lv.Items.Add(itmTmp)
            For J = 1 To Lv.Columns.Count
                itmTmp.SubItems.Add("")
            Next
            itmTmp.Font = New Font(itmTmp.Font, (itmTmp.Font.Style Or FontStyle.Bold))
        End If
        ' add item from collection
        For Each objitem In mCol
            ' Each object goes to the single-object overload, which appends a row and stores the
            ' object in its Tag. Rows follow the collection's own iteration order.
            ShowToListView(objitem, Lv)
            objitem = Nothing
        Next
        Return True
    End Function

    ''' <summary>
    ''' Opens the edit form modally with mObj as its object, calling PrepareControls, ShowObject and
    ''' SetStatusControls in that order before ShowDialog. Returns True only when the dialog closes
    ''' with OK. A blank or whitespace caption keeps the form's own title.
    ''' </summary>
    Public Shared Function Show(ByRef mObj As TRANGetInventoryTranser, Optional ByRef frmCaption As String = "") As Boolean
        Dim frm As New frmTRANGetInventoryTranser
        Try
            With frm
                If Trim(frmCaption) <> "" Then
                    .Text = frmCaption
                End If
                .mObject = mObj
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
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    Public Shared Function InputData(ByRef mCol As TRANColGetInventoryTranser, _
                  Optional ByRef frmCaption As String = "", _
                  Optional ByRef bIsSaveInput As Boolean = True) As Boolean
    End Function

End Class

' Puts TRANGetMoneyTransferACC objects into Windows Forms ListView controls through shared
' methods. Each row's Tag holds the object itself while its subitems stay empty strings, so code
' that reads the list later gets the data back from Tag. The collection overload walks a
' TRANColGetMoneyTransferACC and hands each element to the single-object overload, which appends a
' new row, optionally after a bold add-new row. The nPos overload re-tags an existing row instead.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Public Class TRANGetMoneyTransferACC_Ctrl
    Inherits FentaNor.ZENLETECBaseDataClass
    Private Shared mvarCount As Integer
    Private mvarCountMe As Integer

    Public ReadOnly Property Count() As Integer
        Get
            Return mvarCountMe
        End Get
    End Property

    ''' <summary>
    ''' Appends a new row when Lv is a ListView, giving it one empty subitem per column; otherwise
    ''' it treats Lv as an existing ListViewItem. Either way the object goes only into Tag. An Lv of
    ''' any other type fails the cast, which is caught, shown, and returns False.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As TRANGetMoneyTransferACC, ByRef Lv As Object) As Boolean
        Try
            Dim sItem As ListViewItem
            If TypeOf Lv Is ListView Then
                With CType(Lv, ListView)
                    sItem = .Items.Add("")
                    Dim i As Integer
                    For i = 1 To .Columns.Count()
                        sItem.SubItems.Add("")
                    Next
                End With
            Else
                sItem = CType(Lv, ListViewItem)
            End If
            sItem.Tag = mObj

            sItem = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Re-tags the row at zero-based index nPos. An index outside the list throws, and the error is
    ''' reported as a False result.
    ''' </summary>
    Public Shared Function ShowToListView(ByRef mObj As TRANGetMoneyTransferACC, ByRef Lv As Object, ByVal nPos As Integer) As Boolean
        Try
            Dim sItem As ListViewItem
            If TypeOf Lv Is ListView Then
                sItem = CType(Lv, ListView).Items.Item(nPos)
            Else
                sItem = CType(Lv, ListViewItem)
            End If
            sItem.Tag = mObj

            sItem = Nothing
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Shared Function ShowToListView(ByRef mCol As TRANColGetMoneyTransferACC, ByRef Lv As System.Windows.Forms.ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        ' Sorting is turned off first, so rows stay in collection order after the optional add-new
        ' row.
        If Not Lv Is Nothing Then Lv.ListViewItemSorter = Nothing

        Dim xObj As TRANGetMoneyTransferACC
        Dim sItem As System.Windows.Forms.ListViewItem

        Dim i As Integer
        If AddItem Then
            sItem = New System.Windows.Forms.ListViewItem
            sItem.Text = "Add New..."
            ' The string Tag "BNH_ADDNEW" sets this row apart from data rows, whose Tag is a
            ' TRANGetMoneyTransferACC.
            sItem.Tag = "BNH_ADDNEW"
            Lv.Items.Add(sItem)
            For i = 1 To Lv.Columns.Count
                sItem.SubItems.Add("")
            Next

            sItem.Font = New Font(sItem.Font, sItem.Font.Style Or FontStyle.Bold)
        End If

        ' Each element goes through the appending overload, so the list grows by one row per
        ' object and existing rows are kept.
        For Each xObj In mCol
            ShowToListView(xObj, Lv)
            xObj = Nothing
        Next
        ShowToListView = True

    End Function

    Public Shared Function Show(ByRef mObj As TRANGetMoneyTransferACC, Optional ByRef frmCaption As String = "") As Boolean

    End Function

    Public Shared Function InputData(ByRef mCol As TRANColGetMoneyTransferACC, Optional ByRef frmCaption As String = "", Optional ByRef bIsSaveInput As Boolean = True) As Boolean

    End Function

    Public Sub New()
        MyBase.New()
    End Sub
End Class

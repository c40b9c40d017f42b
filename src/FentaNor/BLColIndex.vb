''' <summary>
''' Keeps BLIndex records, an ID and a name each, in an integer-keyed SortedList and moves them
''' between a stored procedure, a list view dialog, an input form and a combo box. LoadAll builds
''' each record straight from the open reader and appends it with the key-generating Add, so items
''' keep the procedure's row order. SQL Server loading uses DBWork and OLE DB loading uses ACCWork.
''' Most members catch errors and show them in a message box, leaving False or Nothing for the
''' caller.
''' </summary>
Public Class BLColIndex
    Inherits ZENLETECBaseDataClass
    Implements System.Collections.IEnumerable

    ''' <summary>
    ''' Entries are ordered by key; enumeration, display and the next generated key follow that
    ''' order.
    ''' </summary>
    Private mCol As System.Collections.SortedList

    Public Sub Add(ByRef mObj As BLIndex)
        Try
            ' The key is one past the highest key, so items added this way sort in insertion order:
            ' in an empty list the first gets 0, the third gets 2.
            Dim nNext As Integer = 0
            If mCol.Count > 0 Then nNext = CInt(mCol.GetKey(mCol.Count - 1)) + 1
            mCol.Add(nNext, mObj)
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    Public Sub Add(ByRef mObj As BLIndex, ByVal KeyID As Boolean)
        Try
            ' Keys by ID; an ID already present is rejected with a message and the earlier record
            ' is kept.
            mCol.Add(mObj.ID, mObj)
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    Public Sub Add(ByRef mObj As BLIndex, ByVal nKey As Integer)
        Try
            mCol.Add(nKey, mObj)
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub


#Region "Methol SQL server mode"
    ''' <summary>
    ''' Overridable, so a derived collection can load differently; it appends to the current items
    ''' and returns True only after every row has been read.
    ''' </summary>
    Public Overridable Function LoadAll() As Boolean
        Try
            Dim mSql As String
            Dim cmd As New SqlClient.SqlCommand
            Dim rdat As SqlClient.SqlDataReader

            mSql = TableName + "_Load_All"
            cmd.CommandText = mSql
            cmd.Connection = DBWork
            cmd.CommandType = CommandType.StoredProcedure

            rdat = cmd.ExecuteReader
            ' The inner Finally closes the reader even when building a record fails, before the
            ' outer Catch shows the error.
            Try
            Dim mDat As BLIndex
            Do While rdat.Read
                mDat = New BLIndex
                ' Column 0 is the ID and column 1 the name, trimmed, so "  Box " becomes "Box"; a
                ' NULL name leaves Ten as a new BLIndex has it.
                mDat.ID = rdat.GetValue(0)
                If Not rdat.IsDBNull(1) Then
                    mDat.Ten = rdat.GetValue(1).ToString.Trim
                End If
                mDat.DBWork = DBWork
                mDat.TableName = TableName
                mDat.DataIOMethod = DataIOMethod
                Me.Add(mDat)
                mDat = Nothing
            Loop
            LoadAll = True
            Finally
                rdat.Close()
            End Try
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Function
#End Region

#Region "Method Access Mode"
    ''' <summary>
    ''' OLE DB counterpart chosen by passing any Boolean; it runs the same procedure over ACCWork.
    ''' </summary>
    Public Function LoadAll(ByVal IsAccess As Boolean) As Boolean
        Try
            Dim mSql As String
            Dim cmd As New OleDb.OleDbCommand
            Dim rdat As OleDb.OleDbDataReader

            mSql = TableName + "_Load_All"
            cmd.CommandText = mSql
            cmd.Connection = ACCWork
            cmd.CommandType = CommandType.StoredProcedure

            rdat = cmd.ExecuteReader
            Try
            Dim mDat As BLIndex
            Do While rdat.Read
                mDat = New BLIndex
                mDat.ID = rdat.GetValue(0)
                If Not rdat.IsDBNull(1) Then
                    mDat.Ten = rdat.GetValue(1).ToString.Trim
                End If
                ' Records loaded here carry ACCWork instead of DBWork.
                mDat.ACCWork = ACCWork
                mDat.TableName = TableName
                mDat.DataIOMethod = DataIOMethod
                Me.Add(mDat)
                mDat = Nothing
            Loop
            LoadAll = True
            Finally
                rdat.Close()
            End Try
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Function
#End Region


    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As BLIndex
        Get
            Try
                ' Looks up by key, not by position; a missing key yields Nothing.
                Item = mCol(vntIndexKey)
            Catch ex As System.Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count
        End Get
    End Property


    Public Overloads Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.Values.GetEnumerator
    End Function

    Public Sub Remove(ByRef mObj As BLIndex)
        ' Matches the object itself first, then falls back to its ID as a key; if both miss,
        ' nothing is removed.
        Dim idx As Integer = mCol.IndexOfValue(mObj)
        If idx >= 0 Then
            mCol.RemoveAt(idx)
        Else
            mCol.Remove(mObj.ID)
        End If
    End Sub

    Public Sub New()
        MyBase.New()
        mCol = New SortedList
    End Sub

    Public Sub New(ByVal Table As String)
        MyBase.New()
        mCol = New SortedList
        ' TableName names the procedures LoadAll calls.
        Me.TableName = Table
    End Sub

    Public Function ShowToListView(ByVal Lv As System.Windows.Forms.ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        If Lv IsNot Nothing Then
            ' Drops any custom comparer so the rows stay in the order they are added.
            Lv.ListViewItemSorter = Nothing
        End If

        If AddItem Then
            Dim Item As New System.Windows.Forms.ListViewItem
            Dim i As Integer
            Item.Text = "Add New..."
            Item.Tag = "ZENLETEC_ADD_NEW"
            Lv.Items.Add(Item)
            ' Adds Columns.Count blank subitems after the text one, so the row has Columns.Count +
            ' 1 cells.
            For i = 1 To Lv.Columns.Count
                Item.SubItems.Add("")
            Next
            'Make item bold
            Item.Font = New System.Drawing.Font(Item.Font, Item.Font.Style Or FontStyle.Bold)
        End If

        'add other item
        Dim mDat As BLIndex
        For Each mDat In mCol.Values
            ' Rows are appended; Lv is not cleared here.
            mDat.ShowToListView(Lv)
        Next
        Return True
    End Function

    Public Function ChoiseItemInListview(Optional ByVal frmCaption As String = "") As BLIndex
        Dim dlg As New frmListview
        Try
            If frmCaption.Trim <> "" Then
                dlg.Text = frmCaption
            End If
            dlg.TypeShow = frmListview.TypeClassShowInForm.ClassIndex
            ' Besides the rows in lvList, the dialog also gets this collection through mColIndex.
            dlg.mColIndex = Me
            Me.ShowToListView(dlg.lvList)
            dlg.ShowDialog()
            Return dlg.mObjSelected
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Sub RemoveAll()
        mCol.Clear()
    End Sub

#Region "Method nhập liệu vào  controls"
    ' Hàm nhập liệu
    Public Function InputData(Optional ByRef frmCaption As String = "", Optional ByRef lblName As String = "") As Boolean
        ' Opens frmIndex in input mode on this collection; blank arguments keep the form's own
        ' text, and the result is True only when it closes with OK.
        Dim DlgInput As New frmIndex
        Try
            DlgInput.InputData = True
            DlgInput.Col = Me
            If Trim(frmCaption) <> "" Then
                DlgInput.Text = frmCaption
            End If
            If Trim(lblName) <> "" Then
                DlgInput.lblTen.Text = lblName
            End If
            DlgInput.ShowDialog()
            If DlgInput.DialogResult = Windows.Forms.DialogResult.OK Then
                InputData = True
            Else
                InputData = False
            End If
            DlgInput.Dispose()
            DlgInput = Nothing
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function
#End Region


    ''' <summary>
    ''' Replaces the combo box contents with the records themselves, in key order, so SelectedItem
    ''' is a BLIndex; on an error the full exception text is shown and False is returned.
    ''' </summary>
    Public Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        Try
            cbShow.Items.Clear()
            Dim mDat As BLIndex
            For Each mDat In mCol.Values
                cbShow.Items.Add(mDat)
                mDat = Nothing
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


End Class

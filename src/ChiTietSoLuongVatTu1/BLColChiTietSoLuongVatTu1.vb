Imports System.Data.SqlClient
''' <summary>
''' The goods lines of one parent record. TableName names the lines' procedures;
''' TableNameHangHoa names the goods table the lines point at.
''' </summary>
Public Class BLColChiTietSoLuongVatTu1
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements IEnumerable

    Private mCol As New ArrayList
    Private mvarTableNameHangHoa As String
    Private mvarIsSaveInput As Boolean = True

    Public Sub New()
    End Sub
    Public Sub New(ByVal Table As String)
        TableName = Table
    End Sub

    Public Property TableNameHangHoa() As String
        Get
            Return mvarTableNameHangHoa
        End Get
        Set(ByVal Value As String)
            mvarTableNameHangHoa = Value
        End Set
    End Property
    ''' <summary>Whether InputData saves each line as it is entered.</summary>
    Public Property IsSaveInput() As Boolean
        Get
            Return mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property

    Public Sub Add(ByRef mObj As BLChiTietSoLuongVatTu1)
        mCol.Add(mObj)
    End Sub
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return mCol.GetEnumerator
    End Function

    ''' <summary>A new line with this collection's connection and table.</summary>
    Friend Function NewObject() As BLChiTietSoLuongVatTu1
        Dim mObj As New BLChiTietSoLuongVatTu1(TableName)
        mObj.DBWork = DBWork
        mObj.ACCWork = ACCWork
        mObj.DataIOMethod = DataIOMethod
        mObj.Title = Title
        Return mObj
    End Function

    ''' <summary>Replaces the lines with those stored under nParent.</summary>
    Public Function LoadByParent(ByRef nParent As Integer) As Boolean
        Dim myCmd As New SqlCommand(TableName & "_Load_ByParent", DBWork)
        myCmd.CommandType = CommandType.StoredProcedure
        myCmd.Parameters.AddWithValue("@mvarParent", nParent)
        Try
            mCol.Clear()
            Using myReader As SqlDataReader = myCmd.ExecuteReader()
                While myReader.Read
                    Dim mObj As BLChiTietSoLuongVatTu1 = NewObject()
                    mObj.GetObject(myReader)
                    mCol.Add(mObj)
                End While
            End Using
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Function LoadByParent(ByRef nParent As Integer, ByRef IsAccess As Boolean) As Boolean
        Dim myCmd As New OleDb.OleDbCommand(TableName & "_Load_ByParent", ACCWork)
        myCmd.CommandType = CommandType.StoredProcedure
        myCmd.Parameters.AddWithValue("@mvarParent", nParent)
        Try
            mCol.Clear()
            Using myReader As OleDb.OleDbDataReader = myCmd.ExecuteReader()
                While myReader.Read
                    Dim mObj As BLChiTietSoLuongVatTu1 = NewObject()
                    mObj.GetObject(myReader)
                    mCol.Add(mObj)
                End While
            End Using
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lists the lines; with AddItem a first row tagged with a String starts the entry of new lines.
    ''' </summary>
    Public Function ShowToListView(ByVal Lv As ListView, Optional ByVal AddItem As Boolean = False) As Boolean
        If AddItem Then
            Dim lvi As ListViewItem = Lv.Items.Add("Add New...")
            lvi.Tag = "BNH_ADDNEW"
            lvi.SubItems.Add("")
            lvi.SubItems.Add("")
            lvi.Font = New Font(lvi.Font, lvi.Font.Style Or FontStyle.Bold)
        End If
        For Each mObj As BLChiTietSoLuongVatTu1 In mCol
            mObj.ShowToListView(Lv)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Opens the entry dialog: each OK adds a line of goods from mColVatTu to this collection (and
    ''' saves it when bIsSaveInput). True when the dialog is closed with Done.
    ''' </summary>
    Public Function InputData(ByRef mColVatTu As DorriVan.BLColVatTu1, Optional ByVal frmCaption As String = "", Optional ByVal bIsSaveInput As Boolean = True) As Boolean
        Dim frm As New frmChiTietSoLuongVatTu1
        Try
            mvarIsSaveInput = bIsSaveInput
            If Trim(frmCaption) <> "" Then frm.Text = frmCaption
            frm.Col = Me
            frm.InputData = True
            frm.mObject = NewObject()
            frm.PrepareControls(mColVatTu)
            frm.ShowObject()
            InputData = (frm.ShowDialog() = DialogResult.OK)
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class

Imports System.Data.SqlClient
''' <summary>The room types, loaded with TableName &amp; "_Load_All" (default DMUC_FOLoaiPhong).</summary>
Public Class BFOColRoomType
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements IEnumerable

    ''' <summary>
    ''' Holds BFORoomType items in the order they were read or added. LoadAll clears it first, so
    ''' after a load it mirrors the rows returned, plus any later Add calls.
    ''' </summary>
    Private mCol As New ArrayList
    Private mvarReportFileName As String

    Public Sub New()
        TableName = "DMUC_FOLoaiPhong"
    End Sub

    Public Property ReportFileName() As String
        Get
            Return mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property
    Public Sub Add(ByRef mObj As BFORoomType)
        mCol.Add(mObj)
    End Sub
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return mCol.GetEnumerator
    End Function

    Public Function LoadAll() As Boolean
        ' DBWork must already be open. If it is not, ExecuteReader throws, the error is shown in a
        ' message box and LoadAll returns False.
        Dim myCmd As New SqlCommand(TableName & "_Load_All", DBWork)
        myCmd.CommandType = CommandType.StoredProcedure
        Try
            ' The list is cleared before the query runs, so a failed load leaves it empty or
            ' holding only the rows read before the error.
            mCol.Clear()
            Using myReader As SqlDataReader = myCmd.ExecuteReader()
                While myReader.Read
                    ' Each item takes the collection's table name, connection, IO method and
                    ' title, so its own Load and Save call the same procedure family against the
                    ' same database.
                    Dim mObj As New BFORoomType(TableName)
                    mObj.DBWork = DBWork
                    mObj.DataIOMethod = DataIOMethod
                    mObj.Title = Title
                    ' GetObject reads the columns by position, so the _Load_All procedure must
                    ' return them in the same order as the single-row _Load procedure.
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

    Public Function ShowToComboBox(ByRef cbShow As ComboBox) As Boolean
        ' The box is cleared first, so it lists exactly the items held now. A combo box shows each
        ' item through its ToString text.
        cbShow.Items.Clear()
        For Each mObj As BFORoomType In mCol
            cbShow.Items.Add(mObj)
        Next
        Return True
    End Function

    ''' <summary>Batch entry of room types in frmBFORoomType; each OK saves one when bIsSaveInput.</summary>
    Public Function InputData(Optional ByRef mObjLogin As BNH_SECURYTY05.BSNguoiDung = Nothing, Optional ByVal frmCaption As String = "", Optional ByVal bIsSaveInput As Boolean = True) As Boolean
        Dim frm As New frmBFORoomType
        Try
            With frm
                .InputData = True
                .IsSaveInput = bIsSaveInput
                .Col = Me
                .UserLogin = mObjLogin
                ' The form starts on a new BFORoomType bound to the same TableName, not on any
                ' item already in the list.
                .mObject = New BFORoomType(TableName)
                If Trim(frmCaption) <> "" Then .Text = frmCaption
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                ' The result is True only when the dialog closes with OK. Cancel or closing the
                ' window gives False.
                InputData = (.ShowDialog() = DialogResult.OK)
                .Dispose()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class

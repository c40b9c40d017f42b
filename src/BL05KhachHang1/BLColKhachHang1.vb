Imports System.Data.SqlClient
''' <summary>
''' Customers (table DMUC_CHKhachHang): FentaNor's BLColCoQuan holding BLKhachHang1 items.
''' </summary>
Public Class BLColKhachHang1
    Inherits BLColCoQuan
    ''' <summary>
    ''' Handed to every customer that LoadAll builds.
    ''' </summary>
    Private mvarReportFileName As String
    ''' <summary>
    ''' Passed to frmKhachHang1 by InputData.
    ''' </summary>
    Private mvarIsSaveInput As Boolean

    Public Property ReportFileName() As String
        Get
            Return mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property
    Public Property IsSaveInput() As Boolean
        Get
            Return mvarIsSaveInput
        End Get
        Set(ByVal Value As Boolean)
            mvarIsSaveInput = Value
        End Set
    End Property

    ''' <summary>
    ''' Appends every customer of TableName_Load_All.
    ''' </summary>
    Public Shadows Function LoadAll() As Boolean
        ' Declared outside the Try so the handler can close a reader left open by an error.
        Dim dr As SqlDataReader = Nothing
        Try
            Dim cmd As New SqlCommand(TableName & "_Load_All", DBWork)
            cmd.CommandType = CommandType.StoredProcedure
            dr = cmd.ExecuteReader()
            ' Rows are buffered and the reader closed before any customer is built. LoadSubObjects
            ' runs further commands on the same DBWork connection, and SqlClient refuses those
            ' while a reader is open on it, unless the connection allows multiple active result
            ' sets.
            Dim Rows As New ArrayList
            While dr.Read()
                ' Sized to the reader's column count; GetObject reads positions 0 to 29 of it.
                Dim Row(dr.FieldCount - 1) As Object
                dr.GetValues(Row)
                Rows.Add(Row)
            End While
            dr.Close()
            For Each Row() As Object In Rows
                Dim mObj As New BLKhachHang1(TableName)
                mObj.DBWork = DBWork
                mObj.ACCWork = ACCWork
                mObj.DataIOMethod = DataIOMethod
                mObj.Title = Title
                mObj.ReportFileName = mvarReportFileName
                mObj.GetObject(Row)
                mObj.LoadSubObjects()
                ' Add appends without clearing, so a second LoadAll lists each customer twice.
                Add(mObj)
            Next
            Return True
        Catch ex As Exception
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Repeat entry of new customers in frmKhachHang1, saved when IsSaveInput and added here.
    ''' </summary>
    Public Overloads Function InputData(ByRef ColFlagType As BLColIndex, ByRef ColRateCode As Object, Optional ByVal frmCaption As String = "") As Boolean
        Dim frm As New frmKhachHang1
        Try
            If Trim(frmCaption) <> "" Then frm.Text = frmCaption
            frm.InputData = True
            frm.Col = Me
            frm.IsSaveInput = mvarIsSaveInput
            frm.ColFlagType = ColFlagType
            frm.ColRateCode = ColRateCode
            ' Only DBWork is set on the new customer here; the form's Col gives access to the rest
            ' of the collection's settings.
            frm.mObject = New BLKhachHang1(TableName)
            frm.mObject.DBWork = DBWork
            frm.PrepareControls()
            frm.ShowObject()
            ' True only when the dialog closes with OK.
            InputData = (frm.ShowDialog() = DialogResult.OK)
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Sub New()
        MyBase.New("DMUC_CHKhachHang")
    End Sub
    Public Sub New(ByVal Table As String)
        MyBase.New(Table)
    End Sub
End Class

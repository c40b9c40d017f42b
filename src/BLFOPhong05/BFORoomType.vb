Imports System.Data.SqlClient
''' <summary>
''' One room type (DMUC_FOLoaiPhong): FentaNor's BLMaTenParent (code, name, note) with a price.
''' Procedures are named TableName &amp; "_Load" / "_Insert" / "_Update"; rows read 0 ID, 1 Parent,
''' 2 Ma, 3 Ten, 4 GhiChu, 5 DonGia.
''' </summary>
Public Class BFORoomType
    Inherits FentaNor.BLMaTenParent

    Private mvarDonGia As Double
    Private mvarReportFileName As String

    Public Sub New()
    End Sub
    Public Sub New(ByVal Table As String)
        MyBase.New(Table)
    End Sub

    Public Property DonGia() As Double
        Get
            Return mvarDonGia
        End Get
        Set(ByVal Value As Double)
            mvarDonGia = Value
        End Set
    End Property
    Public Property ReportFileName() As String
        Get
            Return mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property

    ''' <summary>
    ''' Accepts any IDataRecord, so both the SQL and the OleDb readers can use it. IIf evaluates
    ''' both arms, and GetValue on a NULL column returns DBNull rather than throwing, so the NULL
    ''' test picks the default.
    ''' </summary>
    Friend Sub GetObject(ByVal myReader As IDataRecord)
        ID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
        Parent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
        Ma = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
        Ten = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3))
        GhiChu = IIf(myReader.IsDBNull(4), "", myReader.GetValue(4))
        mvarDonGia = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
    End Sub

    ''' <summary>
    ''' Load keeps its default of False when no row matches ID, and the fields are then left
    ''' unchanged. It is True only after a row has been copied.
    ''' </summary>
    Public Overloads Function Load() As Boolean
        Dim myCmd As New SqlCommand(TableName & "_Load", DBWork)
        myCmd.CommandType = CommandType.StoredProcedure
        myCmd.Parameters.AddWithValue("@mvarID", ID)
        Try
            Using myReader As SqlDataReader = myCmd.ExecuteReader()
                If myReader.Read Then
                    GetObject(myReader)
                    Load = True
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' IsAccess only selects this overload, and its value is never read. The same _Load procedure
    ''' runs through OleDb on ACCWork.
    ''' </summary>
    Public Overloads Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim myCmd As New OleDb.OleDbCommand(TableName & "_Load", ACCWork)
        myCmd.CommandType = CommandType.StoredProcedure
        myCmd.Parameters.AddWithValue("@mvarID", ID)
        Try
            Using myReader As OleDb.OleDbDataReader = myCmd.ExecuteReader()
                If myReader.Read Then
                    GetObject(myReader)
                    Load = True
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Overloads Function Save() As Boolean
        Dim myCmd As New SqlCommand
        If ID = 0 Then
            myCmd.CommandText = TableName & "_Insert"
            myCmd.Parameters.AddWithValue("@mvarID", ID)
            ' The insert procedure must set @mvarID. The value sent in is the 0 that selected the
            ' insert.
            myCmd.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            myCmd.CommandText = TableName & "_Update"
            myCmd.Parameters.AddWithValue("@mvarID", ID)
        End If
        ' DBWork must be open. Any failure, including an open error, shows a message and returns
        ' False with ID unchanged.
        myCmd.Connection = DBWork
        myCmd.CommandType = CommandType.StoredProcedure
        myCmd.Parameters.AddWithValue("@mvarParent", Parent)
        myCmd.Parameters.AddWithValue("@mvarMa", Ma)
        myCmd.Parameters.AddWithValue("@mvarTen", Ten)
        myCmd.Parameters.AddWithValue("@mvarGhiChu", GhiChu)
        myCmd.Parameters.AddWithValue("@mvarDonGia", mvarDonGia)
        Try
            myCmd.ExecuteNonQuery()
            ' ID is read back only after a successful insert. An update keeps the ID it was sent
            ' with.
            If ID = 0 Then ID = myCmd.Parameters("@mvarID").Value
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class

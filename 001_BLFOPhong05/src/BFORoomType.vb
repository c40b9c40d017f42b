Imports System.Data.SqlClient
''' <summary>
''' One room type (DMUC_FOLoaiPhong): code, name, note and price. Procedures are named TableName
''' &amp; "_Load" / "_Insert" / "_Update"; rows read 0 ID, 1 Parent, 2 Ma, 3 Ten, 4 GhiChu, 5 DonGia.
''' </summary>
Public Class BFORoomType
    Inherits FentaNor.ZENLETECBaseDataClass

    Private mvarID As Integer
    Private mvarParent As Integer
    Private mvarMa As String = ""
    Private mvarTen As String = ""
    Private mvarGhiChu As String = ""
    Private mvarDonGia As Double
    Private mvarReportFileName As String

    Public Sub New()
    End Sub
    Public Sub New(ByVal Table As String)
        TableName = Table
    End Sub

    Public Property ID() As Integer
        Get
            Return mvarID
        End Get
        Set(ByVal Value As Integer)
            mvarID = Value
        End Set
    End Property
    Public Property Parent() As Integer
        Get
            Return mvarParent
        End Get
        Set(ByVal Value As Integer)
            mvarParent = Value
        End Set
    End Property
    Public Property Ma() As String
        Get
            Return mvarMa
        End Get
        Set(ByVal Value As String)
            mvarMa = Value
        End Set
    End Property
    Public Property Ten() As String
        Get
            Return mvarTen
        End Get
        Set(ByVal Value As String)
            mvarTen = Value
        End Set
    End Property
    Public Property GhiChu() As String
        Get
            Return mvarGhiChu
        End Get
        Set(ByVal Value As String)
            mvarGhiChu = Value
        End Set
    End Property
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

    Friend Sub GetObject(ByVal myReader As IDataRecord)
        mvarID = IIf(myReader.IsDBNull(0), 0, myReader.GetValue(0))
        mvarParent = IIf(myReader.IsDBNull(1), 0, myReader.GetValue(1))
        mvarMa = IIf(myReader.IsDBNull(2), "", myReader.GetValue(2))
        mvarTen = IIf(myReader.IsDBNull(3), "", myReader.GetValue(3))
        mvarGhiChu = IIf(myReader.IsDBNull(4), "", myReader.GetValue(4))
        mvarDonGia = IIf(myReader.IsDBNull(5), 0, myReader.GetValue(5))
    End Sub

    Public Overrides Function Load() As Boolean
        Dim myCmd As New SqlCommand(TableName & "_Load", DBWork)
        myCmd.CommandType = CommandType.StoredProcedure
        myCmd.Parameters.AddWithValue("@mvarID", mvarID)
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

    Public Overrides Function Load(ByRef IsAccess As Boolean) As Boolean
        Dim myCmd As New OleDb.OleDbCommand(TableName & "_Load", ACCWork)
        myCmd.CommandType = CommandType.StoredProcedure
        myCmd.Parameters.AddWithValue("@mvarID", mvarID)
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

    Public Overrides Function Save() As Boolean
        Dim myCmd As New SqlCommand
        If mvarID = 0 Then
            myCmd.CommandText = TableName & "_Insert"
            myCmd.Parameters.AddWithValue("@mvarID", mvarID)
            myCmd.Parameters("@mvarID").Direction = ParameterDirection.Output
        Else
            myCmd.CommandText = TableName & "_Update"
            myCmd.Parameters.AddWithValue("@mvarID", mvarID)
        End If
        myCmd.Connection = DBWork
        myCmd.CommandType = CommandType.StoredProcedure
        myCmd.Parameters.AddWithValue("@mvarParent", mvarParent)
        myCmd.Parameters.AddWithValue("@mvarMa", mvarMa)
        myCmd.Parameters.AddWithValue("@mvarTen", mvarTen)
        myCmd.Parameters.AddWithValue("@mvarGhiChu", mvarGhiChu)
        myCmd.Parameters.AddWithValue("@mvarDonGia", mvarDonGia)
        Try
            myCmd.ExecuteNonQuery()
            If mvarID = 0 Then mvarID = myCmd.Parameters("@mvarID").Value
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Public Overrides Function ToString() As String
        Return mvarTen.Trim
    End Function
End Class

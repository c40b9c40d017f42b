Imports FentaNor

''' <summary>
''' Audit entries, read through TableName_Load_All: the columns of BSTheoDoiHanhDong.Load, then
''' the user's name.
''' </summary>
Public Class BSColTheoDoiHanhDong
    Inherits ZENLETECBaseDataClass
    Implements IEnumerable

    ''' <summary>
    ''' Entries kept in the order the procedure returns them, which is the order For Each yields
    ''' through GetEnumerator.
    ''' </summary>
    Private mCol As New ArrayList

    Public Sub New()
        MyBase.New()
        TableName = "BS_DATA_TheoDoiHoatDong"
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return mCol.GetEnumerator()
    End Function

    Public Function LoadAll() As Boolean
        Dim dr As SqlClient.SqlDataReader
        Try
            ' Clearing first makes each call replace the list; if a later row fails, the rows read
            ' before it stay in the list and False is returned.
            mCol.Clear()
            Dim cmd As New SqlClient.SqlCommand(TableName & "_Load_All", DBWork)
            cmd.CommandType = CommandType.StoredProcedure
            dr = cmd.ExecuteReader()
            While dr.Read()
                Dim o As New BSTheoDoiHanhDong(TableName)
                o.DBWork = DBWork
                o.DataIOMethod = DataIOMethod
                o.ID = dr.GetValue(0)
                ' A NULL in columns 1 to 4 becomes 0, while a NULL date in column 5 leaves
                ' NgayThang as the new entry already holds it.
                o.Parent.ID = IIf(dr.IsDBNull(1), 0, dr.GetValue(1))
                o.TableID = IIf(dr.IsDBNull(2), 0, dr.GetValue(2))
                o.ActionID = IIf(dr.IsDBNull(3), 0, dr.GetValue(3))
                o.ObjectID = IIf(dr.IsDBNull(4), 0, dr.GetValue(4))
                If Not dr.IsDBNull(5) Then o.NgayThang = dr.GetDateTime(5)
                o.Parent.UserName = IIf(dr.IsDBNull(6), "", dr.GetValue(6))
                mCol.Add(o)
            End While
            dr.Close()
            LoadAll = True
        Catch ex As Exception
            ' dr is still Nothing when the command itself fails, so the check guards the Close.
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class

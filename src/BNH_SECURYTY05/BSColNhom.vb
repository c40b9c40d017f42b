''' <summary>
''' All groups of users, read through TableName_Load_All (ID, Ten, Description): FentaNor's ID/name
''' list, whose items are BSNhom.
''' </summary>
Public Class BSColNhom
    Inherits FentaNor.BLColIndex

    Public Sub New()
        MyBase.New("BS_DMUC_Nhom")
    End Sub

    Public Overrides Function LoadAll() As Boolean
        Dim dr As SqlDataReader
        Try
            ' The base list is cleared before the query, so a failed load leaves it empty or
            ' partly filled.
            RemoveAll()
            Dim cmd As New SqlCommand(TableName & "_Load_All", DBWork)
            cmd.CommandType = CommandType.StoredProcedure
            dr = cmd.ExecuteReader()
            While dr.Read()
                Dim o As New BSNhom
                o.DBWork = DBWork
                o.DataIOMethod = DataIOMethod
                ' A NULL ID fails its conversion here and ends the load through the Catch. The
                ' name and description fall back to empty strings.
                o.ID = dr.GetValue(0)
                o.Ten = IIf(dr.IsDBNull(1), "", dr.GetValue(1))
                o.Description = IIf(dr.IsDBNull(2), "", dr.GetValue(2))
                Add(o)
            End While
            dr.Close()
            ' True only when every row was read. After an error the result keeps its default of
            ' False once the message is shown.
            LoadAll = True
        Catch ex As Exception
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class

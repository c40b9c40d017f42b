''' <summary>
''' All groups of users, read through TableName_Load_All (ID, Ten, Description).
''' </summary>
Public Class BSColNhom
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements IEnumerable

    Private mCol As New ArrayList

    Public Sub New()
        MyBase.New()
        TableName = "BS_DMUC_Nhom"
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return mCol.GetEnumerator()
    End Function

    Public Function LoadAll() As Boolean
        Try
            mCol.Clear()
            Dim cmd As New SqlCommand(TableName & "_Load_All", DBWork)
            cmd.CommandType = CommandType.StoredProcedure
            Dim dr As SqlDataReader = cmd.ExecuteReader()
            While dr.Read()
                Dim o As New BSNhom
                o.DBWork = DBWork
                o.DataIOMethod = DataIOMethod
                o.ID = dr.GetValue(0)
                o.Ten = IIf(dr.IsDBNull(1), "", dr.GetValue(1))
                o.Description = IIf(dr.IsDBNull(2), "", dr.GetValue(2))
                mCol.Add(o)
            End While
            dr.Close()
            LoadAll = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function ShowToComboBox(ByRef cbo As ComboBox) As Boolean
        cbo.Items.Clear()
        For Each o As BSNhom In mCol
            cbo.Items.Add(o)
        Next
        Return True
    End Function
End Class

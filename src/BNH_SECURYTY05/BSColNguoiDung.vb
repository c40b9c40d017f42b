''' <summary>
''' All users, read through TableName_Load_All (ID, UserName, Description, Nhom).
''' </summary>
Public Class BSColNguoiDung
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements IEnumerable

    ''' <summary>
    ''' Holds BSNguoiDung items. LoadAll clears it and then refills it in the order the procedure
    ''' returns the rows.
    ''' </summary>
    Private mCol As New ArrayList

    Public Sub New()
        MyBase.New()
        TableName = "BS_DMUC_NguoiDung"
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return mCol.GetEnumerator()
    End Function

    Public Function LoadAll() As Boolean
        Dim dr As SqlDataReader
        Try
            mCol.Clear()
            ' The command runs on DBWork, which must be open. Otherwise the exception is caught
            ' and LoadAll returns its default of False.
            Dim cmd As New SqlCommand(TableName & "_Load_All", DBWork)
            cmd.CommandType = CommandType.StoredProcedure
            dr = cmd.ExecuteReader()
            While dr.Read()
                Dim o As New BSNguoiDung
                o.DBWork = DBWork
                o.DataIOMethod = DataIOMethod
                o.TableName = TableName
                ' The ID is read without a NULL test, so a NULL ID fails its conversion and ends
                ' the load through the Catch, keeping the rows read so far.
                o.ID = dr.GetValue(0)
                o.UserName = IIf(dr.IsDBNull(1), "", dr.GetValue(1))
                o.Description = IIf(dr.IsDBNull(2), "", dr.GetValue(2))
                ' Only the group's ID is filled here. Its name and description stay empty until
                ' the caller runs Nhom.Load.
                o.Nhom.ID = IIf(dr.IsDBNull(3), 0, dr.GetValue(3))
                o.Nhom.DBWork = DBWork
                o.Nhom.DataIOMethod = DataIOMethod
                mCol.Add(o)
            End While
            dr.Close()
            LoadAll = True
        Catch ex As Exception
            ' Closes the reader left open by the exception, so the shared connection can run the
            ' next command.
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function ShowToComboBox(ByRef cbo As ComboBox) As Boolean
        cbo.Items.Clear()
        For Each o As BSNguoiDung In mCol
            cbo.Items.Add(o)
        Next
        Return True
    End Function
End Class

Imports System.Data.SqlClient
''' <summary>
''' One MELREMEX department as the hotel database shows it (view MELREMEX_VIEW_DM_BO_PHAN).
''' Procedure names are TableName plus a suffix, as in the warehouse and case views.
''' </summary>
Public Class MELREMEX_VIEW_DM_BO_PHAN_Cls
    Inherits FentaNor.ZENLETECBaseDataClass
    Public Property ReportFileName As String
    Public Property ID As Integer
    Public Property madvcs As String = ""
    Public Property ma_bo_phan As String = ""
    Public Property ten_bo_phan As String = ""
    Public Property In_Lookup As Boolean

    Public Sub New()
        TableName = "MELREMEX_VIEW_DM_BO_PHAN"
    End Sub
    Public Sub New(ByVal Table As String)
        TableName = Table
    End Sub
    Public Overrides Function ToString() As String
        Return ten_bo_phan
    End Function

    ''' <summary>ID 0 inserts and reads the new ID back; any other ID updates that row.</summary>
    Public Overrides Function Save() As Boolean
        Dim cmdSave As New SqlCommand(Me.TableName & If(ID = 0, "_Insert", "_Update"), Me.DBWork)
        cmdSave.CommandType = CommandType.StoredProcedure
        cmdSave.Parameters.AddWithValue("@mvarID", ID)
        If ID = 0 Then cmdSave.Parameters("@mvarID").Direction = ParameterDirection.InputOutput
        cmdSave.Parameters.AddWithValue("@mvarmadvcs", madvcs)
        cmdSave.Parameters.AddWithValue("@mvarma_bo_phan", ma_bo_phan)
        cmdSave.Parameters.AddWithValue("@mvarten_bo_phan", ten_bo_phan)
        cmdSave.Parameters.AddWithValue("@mvarIn_Lookup", In_Lookup)
        Try
            cmdSave.ExecuteNonQuery()
            If ID = 0 Then ID = cmdSave.Parameters("@mvarID").Value
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, Me.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Connections to the databases through the SQL Server stand-in, as the program's settings name them.</summary>
Public Module TestDb
    Public ReadOnly HotelConnectionString As String = If(Environment.GetEnvironmentVariable("HOTEL_DB"), "Server=127.0.0.1,14330;Database=hotel;User ID=sa;Password=x;Encrypt=false")
    Public ReadOnly ErpConnectionString As String = If(Environment.GetEnvironmentVariable("ERP_DB"), "Server=127.0.0.1,14330;Database=melremex;User ID=sa;Password=x;Encrypt=false")

    Public Function Hotel() As SqlConnection
        Dim cn As New SqlConnection(HotelConnectionString)
        cn.Open()
        Return cn
    End Function

    Public Function Erp() As SqlConnection
        Dim cn As New SqlConnection(ErpConnectionString)
        cn.Open()
        Return cn
    End Function

    ''' <summary>Hands a part's object the connection and the SQL Server path, as the menu does.</summary>
    Public Function Obj(Of T As FentaNor.ZENLETECBaseDataClass)(ByVal cn As SqlConnection, ByVal o As T) As T
        o.DBWork = cn
        o.DataIOMethod = FentaNor.ZENLETECEnumData.ZENLETECDatabeseIOMethod.dbIOSQLServer
        Return o
    End Function

    ''' <summary>Runs a statement whose parameters are @a, @b, ... in the order given.</summary>
    Public Sub Exec(ByVal cn As SqlConnection, ByVal sql As String, ByVal ParamArray v() As String)
        Using cmd As New SqlCommand(sql, cn)
            For i As Integer = 0 To v.Length - 1
                cmd.Parameters.AddWithValue("@" & ChrW(AscW("a"c) + i), v(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Module

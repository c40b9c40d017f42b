''' <summary>
''' The object a caller hands to frmPreview.mObjPara: it names the report (ReportFileName, or a loaded
''' ReportObject), loads its data tables in the report's table order and holds its parameter values.
''' LOADDATA runs each query of SQLQueries on Connection into its own table; GetPara lets the user
''' change the parameter values.
''' </summary>
Public Class ClsBasePrintPreview
    Public Class ClsCrystalParameter
        Public Para_NAME As String
        Public Para_VALUE As Object

        Public Sub New(ByVal Name As String, ByVal Value As Object)
            Para_NAME = Name
            Para_VALUE = Value
        End Sub
    End Class

    Public ReportFileName As String
    Public ReportObject As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Public Connection As SqlConnection
    Public SQLQueries As New List(Of String)
    Public COLL_CRYSTALL_PARA As New Dictionary(Of String, ClsCrystalParameter)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(ByVal ReportFileName As String, ByVal Connection As SqlConnection)
        Me.ReportFileName = ReportFileName
        Me.Connection = Connection
    End Sub

    ''' <summary>The Set Parameter menu is offered when the report has parameters.</summary>
    Public Overridable ReadOnly Property AllowGetPara() As Boolean
        Get
            Return COLL_CRYSTALL_PARA.Count > 0
        End Get
    End Property

    ''' <summary>Asks for each parameter's value, the current one offered; False when the user cancels.</summary>
    Public Overridable Function GetPara() As Boolean
        For Each p As ClsCrystalParameter In COLL_CRYSTALL_PARA.Values
            Dim s As String = InputBox(p.Para_NAME, "Set Parameter", Convert.ToString(p.Para_VALUE))
            If s = "" Then Return False
            p.Para_VALUE = s
        Next
        Return True
    End Function

    ''' <summary>A new DataSet with one table per query, in the order of SQLQueries.</summary>
    Public Overridable Function LOADDATA() As DataSet
        Dim ds As New DataSet
        For Each sql As String In SQLQueries
            Using da As New SqlDataAdapter(sql, Connection)
                da.Fill(ds, "Table" & ds.Tables.Count)
            End Using
        Next
        Return ds
    End Function
End Class

''' <summary>The colour types held for batch entry and lists (BFOColorType_CTRL).</summary>
Public Class BFOColorType_Coll
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements IEnumerable

    ''' <summary>
    ''' Filled only through Add, because this class has no load method. It stays empty until a
    ''' caller adds BFOColorType items.
    ''' </summary>
    Private mCol As New ArrayList
    Private mvarReportFileName As String

    Public Sub New()
        ' TableName is set here for the base class. Nothing in this class queries the table
        ' itself.
        TableName = "DMUC_CHColorType"
    End Sub

    Public Property ReportFileName() As String
        Get
            Return mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property
    Public Sub Add(ByRef mObj As BFOColorType)
        mCol.Add(mObj)
    End Sub
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return mCol.GetEnumerator
    End Function
End Class

''' <summary>The room-plan records entered in BFORoomPlanFRM.</summary>
Public Class BFORoomPlanCOLL
    Inherits FentaNor.ZENLETECBaseDataClass
    Implements IEnumerable

    ''' <summary>
    ''' Holds BFORoomPlan items in the order they were added. The entry form reaches this list
    ''' through the Col reference set in InputData.
    ''' </summary>
    Private mCol As New ArrayList
    Private mvarReportFileName As String

    Public Sub New()
        ' Items that InputData creates take this table name, so it decides which procedures a new
        ' record uses.
        TableName = "DMUC_FORoomPlan"
    End Sub

    Public Property ReportFileName() As String
        Get
            Return mvarReportFileName
        End Get
        Set(ByVal Value As String)
            mvarReportFileName = Value
        End Set
    End Property
    Public Sub Add(ByRef mObj As BFORoomPlan)
        mCol.Add(mObj)
    End Sub
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return mCol.GetEnumerator
    End Function

    ''' <summary>Batch entry of room-plan records; each OK saves one when bIsSaveInput.</summary>
    Public Function InputData(Optional ByRef mObjLogin As BNH_SECURYTY05.BSNguoiDung = Nothing, Optional ByVal frmCaption As String = "", Optional ByVal bIsSaveInput As Boolean = True) As Boolean
        Dim frm As New BFORoomPlanFRM
        Try
            With frm
                .InputData = True
                .IsSaveInput = bIsSaveInput
                ' Passing Me lets the form work on this collection while it is open.
                .Col = Me
                .UserLogin = mObjLogin
                ' A new BFORoomPlan is built on the collection's TableName, so a changed table
                ' name carries over to the entered records.
                .mObject = New BFORoomPlan(TableName)
                If Trim(frmCaption) <> "" Then .Text = frmCaption
                ' The setup calls run in a fixed order: prepare the controls, fill them from
                ' mObject, then set their enabled state.
                .PrepareControls()
                .ShowObject()
                .SetStatusControls()
                ' Only an OK close gives True. An exception in any earlier setup step is shown in
                ' a message box and returns False.
                InputData = (.ShowDialog() = DialogResult.OK)
                .Dispose()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class

Imports MELREMEX.Coms

Namespace Controls
    ''' <summary>
    ''' Base of the report forms. The opening host hands values in through Get_Set_Param; the
    ''' caption comes from tblSys_CtlText (idf = form name) when the form has none.
    ''' </summary>
    Public Class BaseForm
        Inherits Form

        Private ReadOnly mParams As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Property Get_Set_ReportForm As Boolean
        Public Property WindowStateShowDefault As Boolean
        Public Property SingleShow As Boolean

        Public Property Get_Set_Param(ByVal name As String, Optional ByVal [default] As String = "") As String
            Get
                Dim v As String = Nothing
                If mParams.TryGetValue(name, v) Then Return v
                Return [default]
            End Get
            Set(ByVal value As String)
                mParams(name) = value
            End Set
        End Property

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            BaseForm_Load(Me, e)
            MyBase.OnLoad(e)
        End Sub

        Public Overridable Sub BaseForm_Load(ByVal sender As Object, ByVal e As EventArgs)
            If Text <> "" OrElse ConnectionState() <> System.Data.ConnectionState.Open Then Exit Sub
            Try
                Text = Get_Parameter(Name, Name)
            Catch ex As Exception
                LogDefect(ex, Name)
            End Try
        End Sub
    End Class
End Namespace

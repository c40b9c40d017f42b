''' <summary>
''' Closes the message boxes that the jobs show (the parts report errors and successes in them) and
''' keeps their texts, so a test goes on and can check them.
''' </summary>
Public Class MessageCloser
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Private WithEvents Tmr As New Timer With {.Interval = 50}

    Public Sub New()
        Tmr.Start()
    End Sub

    Private Sub Tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "MessageBoxForm").ToList()
            Texts.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
            f.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Tmr.Stop()
    End Sub
End Class

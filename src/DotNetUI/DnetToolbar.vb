' Extends the toolbar so that whenever it gains focus, its Tag text is shown in the first panel of
' the assigned StatusBar.
Option Strict Off
Option Explicit On 
Imports System.ComponentModel
Public Class DnetToolbar
    Inherits System.Windows.Forms.ToolBar

    Private stbName As StatusBar
    <Description("Ban hay go ten cua thanh statusbar, noi se hien len huong dan object.tag khi con tro gotfocus."), Category("Appearance")> Public Property StatusbarName() As StatusBar

        Get
            Return stbName
        End Get
        Set(ByVal Value As StatusBar)
            stbName = Value
        End Set

    End Property

    Private Sub DnetToolbar_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        Try
            ' When no status bar is assigned or it has no panels, the exception is swallowed and
            ' the hint is simply skipped.
            stbName.Panels(0).Text = Me.Tag
        Catch
        End Try
    End Sub


End Class

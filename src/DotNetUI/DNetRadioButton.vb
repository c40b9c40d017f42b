' Extends the radio button so that whenever it gains focus, its Tag text is shown in the first
' panel of the assigned StatusBar.
Option Strict Off
Option Explicit On 
Imports System.ComponentModel
Public Class DNetRadioButton
    Inherits System.Windows.Forms.RadioButton

    Private stbName As StatusBar
    <Description("Ban hay go ten cua thanh statusbar, noi se hien len huong dan object.tag khi con tro gotfocus."), Category("Appearance")> Public Property StatusbarName() As StatusBar

        Get
            Return stbName
        End Get
        Set(ByVal Value As StatusBar)
            stbName = Value
        End Set

    End Property

    Private Sub DNetRadioButton_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        Try
            ' A missing status bar or one with no panels raises an exception that is swallowed, so
            ' focus handling never fails here.
            stbName.Panels(0).Text = Me.Tag
        Catch
        End Try

    End Sub

End Class

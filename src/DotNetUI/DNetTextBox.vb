' Extends the text box with a status bar hint and select-all on focus: gaining focus writes the
' Tag text to the first panel of the assigned StatusBar, then highlights the current text. Flag is
' only stored.
Option Strict Off
Option Explicit On 
Imports System.ComponentModel
Public Class DNetTextBox
    Inherits System.Windows.Forms.TextBox

    Private stbName As StatusBar
    Private bFlag As Boolean = False
    <Description("Ban hay go ten cua thanh statusbar, noi se hien len huong dan object.tag khi con tro gotfocus."), Category("Appearance")> Public Property StatusbarName() As StatusBar

        Get
            Return stbName
        End Get
        Set(ByVal Value As StatusBar)
            stbName = Value
        End Set

    End Property

    Private Sub DNetTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        Try
            ' Only a status bar with a non-blank Name gets the hint; a missing one throws and is
            ' ignored.
            If stbName.Name.Trim <> "" Then
                stbName.Panels(0).Text = Me.Tag
            End If
        Catch
        End Try
        ' Selecting all text on focus lets the first keystroke replace the existing value.
        Me.SelectionStart = 0
        Me.SelectionLength = Me.Text.Length
    End Sub

    Public Property Flag() As Boolean
        Get
            Return bFlag
        End Get
        Set(ByVal Value As Boolean)
            bFlag = Value
        End Set
    End Property

End Class

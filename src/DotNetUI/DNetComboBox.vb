' Extends the combo box with a parallel string array of per-item data, type-ahead completion, a
' status bar hint and Enter-to-advance. On focus, the Tag text goes to the first status bar panel
' and all text is selected. PreProcessMessage sets InEditMode on each key before OnTextChanged
' reads it, so completion runs only for typing.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Windows.Forms

Public Class DNetComboBox
    Inherits System.Windows.Forms.ComboBox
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

    Public Property Flag() As Boolean
        Get
            Return bFlag
        End Get
        Set(ByVal Value As Boolean)
            bFlag = Value
        End Set
    End Property

    Public Property ItemData() As String()
        Get
            ItemData = m_ItemData
        End Get
        Set(ByVal Value As String())
            m_ItemData = Value
        End Set
    End Property
    ''' <summary>
    ''' Starts as an empty array with upper bound -1, so the indexed getter returns an empty string
    ''' and IsExistItemData finds nothing until a value is set.
    ''' </summary>
    Private m_ItemData(-1) As String
    Public Property ItemData(ByVal idx As Short) As String
        Get
            If idx > Items.Count Then idx = Items.Count
            If idx > m_ItemData.GetUpperBound(0) Then Return ""
            If m_ItemData(idx) Is Nothing Then Return "" Else Return m_ItemData(idx)
        End Get
        Set(ByVal Value As String)
            ' An index above Items.Count is clamped to Items.Count, then the array is resized to
            ' upper bound Items.Count + 1 while keeping its values; for example, 3 items give 5
            ' slots.
            If idx > Items.Count Then idx = Items.Count
            ReDim Preserve m_ItemData(Items.Count + 1)
            m_ItemData.SetValue(Value, idx)
        End Set
    End Property
    Public Function IsExistItemData(ByVal sItemData As String) As Boolean
        Dim idx As Short
        ' Scans every slot, including those past the last item; under VB string comparison an
        ' unset slot equals an empty string.
        For idx = 0 To m_ItemData.GetUpperBound(0)
            If m_ItemData(idx) = sItemData Then Return True
        Next
        Return False
    End Function
    Public Function GetIndex(ByVal sItemData As Object) As Short
        Dim i As Short
        Dim inerr As New Exception

        ' Returns the first index whose item data equals the argument, compared late-bound, or -1
        ' if none does; exceptions reach the caller.
        Try
            For i = 0 To Items.Count - 1
                If ItemData(i) = sItemData Then Return i
            Next
        Catch inerr
            Throw inerr
        End Try
        Return -1
    End Function

    Private Sub DNetComboBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        Try
            stbName.Panels(0).Text = Me.Tag
        Catch
        End Try
        Me.SelectionStart = 0
        Me.SelectionLength = Me.Text.Length
    End Sub


    Private InEditMode As Boolean = True


#Region "APi"

    Public Overrides Function PreProcessMessage(ByRef msg As System.Windows.Forms.Message) As Boolean
        Dim keypressed As Integer = msg.WParam.ToInt32
        ' Delete, Backspace and the arrow keys turn completion off, so that removing text or
        ' moving the caret is not undone by re-completing; any other key turns it on.
        If keypressed = Keys.Delete Or keypressed = Keys.Back Then
        ElseIf keypressed = Keys.Left Then
        ElseIf keypressed = Keys.Right Then
        Else
            Me.InEditMode = True
            Return MyBase.PreProcessMessage(msg)
        End If

        Me.InEditMode = False
        Return MyBase.PreProcessMessage(msg)
    End Function

    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        MyBase.OnTextChanged(e)

        If Me.InEditMode Then
            Dim Tempstr As String = Me.Text
            ' Tempstr keeps the typed text because selecting the found item replaces Text; for
            ' example, typing "ab" with item "abcd" selects that item, then highlights "cd" from
            ' position 2 so the next keystroke overwrites it.
            Dim iFound As Integer = Me.FindString(Me.Text)
            If iFound >= 0 Then
                Me.SelectedIndex = iFound
                Me.Select(Tempstr.Length, Me.Text.Length - Tempstr.Length)
            End If
        End If

    End Sub

    Private Sub DNetComboBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        On Error Resume Next
        ' An Enter key press is marked handled. In styles other than DropDownList, a Tab is sent so
        ' focus moves on. Errors are ignored.
        If e.KeyChar = ChrW(13) Then
            If Me.DropDownStyle <> ComboBoxStyle.DropDownList Then SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

#End Region


End Class

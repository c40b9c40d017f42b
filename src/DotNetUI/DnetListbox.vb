' Extends the list box with a parallel string array of per-item data and a status bar hint.
' Gaining focus writes the Tag text to the first panel of the assigned StatusBar. The indexed
' ItemData accessors and IsExistItemData share the array.
Option Strict Off
Option Explicit On 
Imports System.ComponentModel
Public Class DNetListBox
    Inherits System.Windows.Forms.ListBox

    Private stbName As StatusBar
    ''' <summary>
    ''' Starts as Nothing, so every reader checks for Nothing and the length before indexing.
    ''' </summary>
    Private m_ItemData() As String

    ''' <summary>
    ''' Both overrides have empty bodies and never call the base, so the list box's own single-item
    ''' refresh and bulk item replacement do not run.
    ''' </summary>
    Protected Overrides Sub RefreshItem(ByVal index As Integer)
    End Sub

    Protected Overrides Sub SetItemsCore(ByVal items As System.Collections.IList)
    End Sub

    <Description("Ban hay go ten cua thanh statusbar, noi se hien len huong dan object.tag khi con tro gotfocus."), Category("Appearance")> Public Property StatusbarName() As StatusBar

        Get
            Return stbName
        End Get
        Set(ByVal Value As StatusBar)
            stbName = Value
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
    Public Property ItemData(ByVal idx As Short) As String
        Get
            If idx > Items.Count Then idx = Items.Count
            If m_ItemData Is Nothing OrElse idx >= m_ItemData.Length Then Return ""
            If m_ItemData(idx) Is Nothing Then Return "" Else Return m_ItemData(idx)
        End Get
        Set(ByVal Value As String)
            ' An index above Items.Count is clamped to it, and the array is resized to Items.Count
            ' + 2 slots while keeping earlier values.
            If idx > Items.Count Then idx = Items.Count
            ReDim Preserve m_ItemData(Items.Count + 1)
            m_ItemData.SetValue(Value, idx)
        End Set
    End Property
    Public Function IsExistItemData(ByVal sItemData As String) As Boolean
        Dim idx As Short
        ' Only the first Items.Count slots are searched, so data stored past the last item is
        ' never matched.
        For idx = 0 To Items.Count - 1
            If m_ItemData IsNot Nothing AndAlso idx < m_ItemData.Length AndAlso m_ItemData(idx) = sItemData Then Return True
        Next
        Return False
    End Function


    Private Sub DNetListBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus

        Try
            stbName.Panels(0).Text = Me.Tag
        Catch ex As Exception

        End Try
    End Sub

End Class

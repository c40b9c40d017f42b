' A date-entry text box and a small row record. MaskEdit keeps two parallel character arrays:
' aMskMask holds the raw mask, and aMask mirrors the displayed text with '_' in each empty digit
' slot. Setting Mask builds both arrays through SetMask. After that, the key handlers rewrite Text
' and call TextToMask to bring aMask back in step, except Backspace, which edits aMask and then
' rebuilds Text through MaskToText. LostFocus widens a short year, and GetValue, SetValue, IsEmpty
' and Is_Date compare the text or convert it to and from DateTime.
Imports System.ComponentModel

''' <summary>
''' Holds a display text, an optional description, an ID and a position. Every constructor first
''' sets Index to -1, so a row built without an index reports -1.
''' </summary>
Public Class RowOfArray
    Private _Display, _DisplayDescription As String
    Private _ID, _Index As Integer

    Public Property Display() As String
        Get
            Return _Display
        End Get
        Set(ByVal Value As String)
            _Display = Value
        End Set
    End Property

    Public Property DisplayDescription() As String
        Get
            Return Me._DisplayDescription
        End Get
        Set(ByVal Value As String)
            Me._DisplayDescription = Value
        End Set
    End Property

    Public Property ID() As Integer
        Get
            Return Me._ID
        End Get
        Set(ByVal Value As Integer)
            Me._ID = Value
        End Set
    End Property

    Public Property Index() As Integer
        Get
            Return Me._Index
        End Get
        Set(ByVal Value As Integer)
            Me._Index = Value
        End Set
    End Property

    Public Sub New()
        Me._Index = -1
    End Sub

    Public Sub New(ByVal display As String, ByVal id As Integer)
        Me._Index = -1
        Me.Display = display
        Me.ID = id
    End Sub

    Public Sub New(ByVal display As String, ByVal DisplDescrip As String, ByVal id As Integer)
        Me._Index = -1
        Me.Display = display
        Me.DisplayDescription = DisplDescrip
        Me.ID = id
    End Sub

    Public Sub New(ByVal display As String, ByVal id As Integer, ByVal index As Integer)
        Me._Index = -1
        Me.Display = display
        Me.ID = id
        Me.Index = index
    End Sub

    Public Sub New(ByVal display As String, ByVal DisplDescrip As String, ByVal id As Integer, ByVal index As Integer)
        Me._Index = -1
        Me.Display = display
        Me.DisplayDescription = DisplDescrip
        Me.ID = id
        Me.Index = index
    End Sub
End Class

Public Class MaskEdit
    Inherits TextBox
    ''' <summary>
    ''' Mask characters exactly as given, with '9' marking each digit slot. InitText builds from
    ''' this array, and full-selection edits reset the text from it.
    ''' </summary>
    Dim aMskMask() As Char
    ''' <summary>
    ''' One entry per character of Text, with '_' for an unfilled digit. Backspace edits this array
    ''' directly.
    ''' </summary>
    Dim aMask() As Char
    Dim tmpMask As String
    Dim charIndex As Integer
    Dim stbName As StatusBar
    Dim _IsCheck As Boolean
    ''' <summary>
    ''' Taken from mask position 2. Key handling and SetValue reinsert it at positions 2 and 5
    ''' whenever they rebuild the text.
    ''' </summary>
    Dim _Seperator As String
    Dim bFlag As Boolean = False
    Public Sub New()
    End Sub
    <Category("Appearance"), Description("Ban hay go ten cua thanh statusbar, noi se hien len huong dan object.tag khi con tro gotfocus.")> _
    Public Property StatusbarName() As StatusBar
        Get
            Return stbName
        End Get
        Set(ByVal Value As StatusBar)
            stbName = Value
        End Set
    End Property
    <Description("Khuôn dạng ngày được hiển thị, chỉ có 2 giá trị là 99/99/9999 hoặc 99-99-9999")> _
    Public Property Mask() As String
        Get
            Return tmpMask
        End Get
        Set(ByVal Value As String)
            ' An empty mask falls back to the two-digit day, two-digit month, four-digit year
            ' layout.
            If Value = "" Then
                Value = "99/99/9999"
            End If
            tmpMask = Value
            SetMask()
        End Set
    End Property
    ''' <summary>
    ''' Shows the mask with '_' in place of each '9' and fills both arrays from tmpMask. If the
    ''' character at index 2 or 5 is neither '/' nor '-', every occurrence of it is replaced by '/'
    ''' and Mask is reassigned, which runs this method again with the corrected mask. For example,
    ''' "99.99.9999" becomes "99/99/9999". Errors, such as a mask too short to have index 5, are
    ''' skipped.
    ''' </summary>
    Private Sub SetMask()
        Dim s As String
        On Error Resume Next
        Me.Text = tmpMask
        Me.Text = Me.Text.Replace("9", "_")
        ReDim aMask(Me.Text.Length - 1)
        ReDim aMskMask(Me.Text.Length - 1)
        For charIndex = 0 To tmpMask.Length - 1
            s = tmpMask.Substring(charIndex, 1)
            If s = "9" Then
                aMask.SetValue("_"c, charIndex)
            Else
                aMask.SetValue(CChar(tmpMask.Substring(charIndex, 1)), charIndex)
            End If
        Next
        For charIndex = 0 To tmpMask.Length - 1
            aMskMask.SetValue(CChar(tmpMask.Substring(charIndex, 1)), charIndex)
        Next
        s = aMskMask.GetValue(2).ToString
        _Seperator = s
        If s <> "/" And s <> "-" Then
            _Seperator = "/"
            Me.Mask = tmpMask.Replace(s, _Seperator)
        End If
        s = aMskMask.GetValue(5).ToString
        If s <> "/" And s <> "-" Then
            _Seperator = "/"
            Me.Mask = tmpMask.Replace(s, _Seperator)
        End If

    End Sub

    ''' <summary>
    ''' Handles only Delete. If the whole text is selected, it resets to the blank template.
    ''' Otherwise it cuts the selection, or one character when nothing is selected. It then strips
    ''' the separators, pads with '_' to the mask length, reinserts the separators at 2 and 5 and
    ''' keeps 10 characters, so later digits shift left. Example: "12/34/5678" with the caret at 0
    ''' becomes "2345678", then "2345678___", then "23/45/678_".
    ''' </summary>
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        Dim idx, k As Integer
        Dim s As String
        MyBase.OnKeyDown(e)
        idx = Me.SelectionStart
        On Error Resume Next
        Select Case e.KeyCode
            Case Keys.Delete
                k = Me.SelectionLength
                If k = Me.Text.Length Then
                    Me.Text = New String(Me.aMskMask)
                    Me.Text = Me.Text.Replace("9", "_")
                    TextToMask()
                Else
                    If k = 0 Then k = 1
                    s = Mid(Me.Text, 1, idx)
                    s &= Mid(Me.Text, idx + k + 1)
                    s = s.Replace(Me._Seperator, "")
                    s = s.PadRight(Me.aMskMask.Length, "_"c)
                    s = s.Insert(2, _Seperator)
                    s = s.Insert(5, _Seperator)
                    s = Mid(s, 1, 10)
                    Me.Text = s
                    ' Moves the caret past a separator so it never rests in front of one.
                    If Mid(s, idx + 1, 1).ToString = _Seperator Then
                        Me.SelectionStart = idx + 1
                    Else
                        Me.SelectionStart = idx
                    End If
                    TextToMask()
                End If
                ' Marked handled so the base TextBox does not delete a second time.
                e.Handled = True
        End Select
    End Sub

    Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
        MyBase.OnKeyUp(e)
        e.Handled = True
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        Dim idx, k As Integer
        Dim s As String
        MyBase.OnKeyPress(e)

        idx = Me.SelectionStart
        k = Me.SelectionLength

        On Error Resume Next
        ' Backspace, code 8. If the mask character before the caret is the separator, the digit
        ' before that separator is cleared instead. Example: with the caret at 3, index 2 is '/',
        ' so slot 1 becomes '_' and the caret ends at 1.
        If Asc(e.KeyChar) = 8 Then
            Select Case CStr(aMskMask.GetValue(idx - 1))
                Case Me._Seperator
                    idx = idx - 2
                    Me.aMask.SetValue("_"c, idx)
                    idx = idx - 1
                Case Else
                    idx = idx - 1
                    Me.aMask.SetValue("_"c, idx)
                    idx = idx - 1
            End Select
            e.Handled = True
            MaskToText()
            Me.SelectionStart = idx + 1
        Else
            ' Other control keys are left to the base control.
            If Char.IsControl(e.KeyChar) Then
            Else
                ' Typing over a full selection starts again from the blank template at position 0.
                If k = Me.Text.Length Then
                    Me.Text = New String(Me.aMskMask)
                    Me.Text = Me.Text.Replace("9", "_")
                    TextToMask()
                    Me.SelectionStart = 0
                    idx = 0
                End If
                s = Me.Text
                ' A '_' at the caret is overwritten in place. Otherwise the character is inserted,
                ' the separators are re-laid at 2 and 5, and cutting to 10 characters drops the
                ' last digit.
                If Mid(s, idx + 1, 1) = "_" Then
                    s = s.Remove(idx, 1)
                    s = s.Insert(idx, e.KeyChar)

                Else
                    s = s.Insert(idx, e.KeyChar)
                    s = s.Replace(_Seperator, "")
                    s = s.Insert(2, _Seperator)
                    s = s.Insert(5, _Seperator)
                End If
                e.Handled = True
                Me.Text = Mid(s, 1, 10) 'Cat chuoi lay 10 ky tu dau

                TextToMask()

                ' Advances the caret past the separator that follows a filled slot.
                If Mid(s, idx + 1, 1).ToString = _Seperator Then
                    Me.SelectionStart = idx + 2
                Else
                    Me.SelectionStart = idx + 1
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the year part, which is the last four characters of a ten-character mask, with '_'
    ''' removed. Four digits or none leave the text unchanged. One or two digits become 2000+n when
    ''' n is at most 30 and 1900+n otherwise, so "5" gives 2005 and "45" gives 1945. Three digits
    ''' are kept as their numeric value. The first six characters, day and month with separators,
    ''' are then joined to the year.
    ''' </summary>
    Private Sub MaskEdit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyClass.LostFocus
        Dim s As String
        Dim t, n As Integer

        On Error Resume Next
        s = Mid(Me.Text, Me.aMskMask.Length - 3).Replace("_", "")
        t = Len(s)
        n = CInt(Val(s))
        If t = 4 Or t = 0 Then
            Exit Sub
        ElseIf t < 3 Then
            If n <= 30 Then
                n = 2000 + n
            Else
                n = 1900 + n
            End If
        End If
        s = Mid(Me.Text, 1, 6)
        s &= n.ToString
        Me.Text = s
        TextToMask()
    End Sub

    ''' <summary>
    ''' Rebuilds Text character by character from aMask.
    ''' </summary>
    Private Sub MaskToText()
        Me.Text = ""
        Dim i As Integer
        For i = 0 To Me.aMask.Length - 1
            Me.Text &= CStr(aMask.GetValue(i))
        Next
    End Sub

    ''' <summary>
    ''' Copies each character of Text into the matching aMask slot, so aMask is only as current as
    ''' the last call here.
    ''' </summary>
    Private Sub TextToMask()
        Dim i As Integer
        For i = 0 To Me.aMask.Length - 1
            Me.aMask.SetValue(CChar(Mid(Me.Text, i + 1, 1)), i)
        Next
    End Sub

    Public Property Flag() As Boolean
        Get
            Return bFlag
        End Get
        Set(ByVal Value As Boolean)
            bFlag = Value
        End Set
    End Property
#Region " Methods for control"
    ''' <summary>
    ''' True when the text still equals the blank template, meaning no digit has been entered.
    ''' </summary>
    Public Function IsEmpty() As Boolean
        If Me.Text = Me.InitText Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Parses the text with the current culture's date rules. Text that does not parse returns the
    ''' year-1, January 1 value instead of raising an error.
    ''' </summary>
    Public Function GetValue() As DateTime
        On Error Resume Next
        If IsDate(Me.Text) Then
            Return CDate(Me.Text)
        Else
            Return CDate("01/01/0001")
        End If
    End Function

    ''' <summary>
    ''' Writes the date as eight digits in day, month, year order, then inserts the current
    ''' separator after the day and after the month to match the mask layout.
    ''' </summary>
    Public Sub SetValue(ByVal dValue As DateTime)
        Dim s As String
        On Error Resume Next
        s = Format(dValue, "ddMMyyyy")
        s = s.Replace("/", "")
        s = s.Insert(2, _Seperator)
        s = s.Insert(5, _Seperator)
        Me.Text = s
        TextToMask()
    End Sub
    ''' <summary>
    ''' True only when something has been typed and the text parses as a date.
    ''' </summary>
    Public Function Is_Date() As Boolean
        If Me.Text <> Me.InitText And IsDate(Me.Text) = True Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Blank template, which is the stored mask with each '9' turned into '_'.
    ''' </summary>
    Public Function InitText() As String
        Dim s As String
        s = New String(Me.aMskMask)
        s = s.Replace("9", "_")
        Return s
    End Function
#End Region
End Class

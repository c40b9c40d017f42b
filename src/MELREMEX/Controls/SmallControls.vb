Imports MELREMEX.Coms

Namespace Controls
    ''' <summary>The OK and Cancel buttons of a report form; Cancel closes the form.</summary>
    Public Class btnOK_Cancel
        Inherits UserControl

        Private WithEvents btnOK As New Button()
        Private WithEvents btnCancel As New Button()

        Public Event btnOKClick()

        Public Sub New()
            btnOK.Name = "btnOK"
            btnOK.Text = "Đồng ý"
            btnOK.Dock = DockStyle.Left
            btnCancel.Name = "btnCancel"
            btnCancel.Text = "Thoát"
            btnCancel.Dock = DockStyle.Left
            ' Docked controls added later are laid out first, so with both buttons docked Left,
            ' btnOK (added last) ends up at the far left and btnCancel sits to its right.
            Controls.Add(btnCancel)
            Controls.Add(btnOK)
            ' Two buttons at the default Button width of 75 take 150 of the 160 pixels.
            Size = New Size(160, 25)
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            ' OK does nothing itself; the host form handles btnOKClick, typically to run the
            ' report.
            RaiseEvent btnOKClick()
        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
            ' FindForm returns Nothing when the control is not on a form, and then the click does
            ' nothing.
            If FindForm() IsNot Nothing Then FindForm().Close()
        End Sub
    End Class

    ''' <summary>
    ''' Posting-status choice. Value is the SQL condition (" and (Release=...)") to append to a
    ''' WHERE clause; ValueInt and ValueText name the choice for the report.
    ''' </summary>
    Public Class ctlRelease
        Inherits UserControl

        Private ReadOnly cbo As New ComboBox()
        ''' <summary>
        ''' Indexed in step with the three items added in New; index 0 is "" so that "all vouchers"
        ''' appends nothing to the WHERE clause.
        ''' </summary>
        Private Shared ReadOnly Filters As String() = {"", " and (Release=1)", " and (Release=0)"}

        Public Sub New()
            cbo.DropDownStyle = ComboBoxStyle.DropDownList
            cbo.Items.AddRange(New Object() {"Tất cả chứng từ", "Chứng từ đã ghi sổ", "Chứng từ chưa ghi sổ"})
            cbo.SelectedIndex = 0
            cbo.Dock = DockStyle.Fill
            Controls.Add(cbo)
            Height = 21
        End Sub

        Public ReadOnly Property Value As String
            Get
                ' SelectedIndex is -1 when nothing is selected (for example after ValueInt = -1);
                ' Math.Max maps that to 0, so no filter is appended.
                Return Filters(Math.Max(0, cbo.SelectedIndex))
            End Get
        End Property

        Public Property ValueInt As Integer
            Get
                Return cbo.SelectedIndex
            End Get
            Set(ByVal value As Integer)
                ' The ComboBox throws ArgumentOutOfRangeException for values below -1 or above 2.
                cbo.SelectedIndex = value
            End Set
        End Property

        Public ReadOnly Property ValueText As String
            Get
                Return cbo.Text
            End Get
        End Property
    End Class

    Public Class tbc
        Inherits TabControl
    End Class

    Public Class chkCheckBox
        Inherits CheckBox
        Public Property UseLocalSettingMode As Boolean
    End Class

    Public Class txtTextBox
        Inherits TextBox
        Public ReadOnly Property Ntext As String
            Get
                ' Only the returned copy is trimmed; Text keeps its spaces.
                Return Text.Trim()
            End Get
        End Property
    End Class

    ''' <summary>A number box; Value(True) gives the number as SQL text.</summary>
    Public Class txtNumeric
        Inherits TextBox
        Public Property formatNumeric As String = ""

        Public Function Value(Optional ByVal sqlLiteral As Boolean = False) As Object
            ' The current culture's group separator is removed before conversion; under en-US,
            ' "1,234.5" becomes "1234.5".
            Dim d As Double = CDouble(Text.Replace(Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator, ""), 0)
            ' Invariant culture keeps "." as the decimal point whatever the UI culture, so 1234.5
            ' becomes "1234.5" in SQL, never "1234,5"; otherwise the boxed Double is returned.
            If sqlLiteral Then Return d.ToString(Globalization.CultureInfo.InvariantCulture)
            Return d
        End Function
    End Class

    Public Class SpliterPanel
        Inherits SplitContainer
    End Class
End Namespace

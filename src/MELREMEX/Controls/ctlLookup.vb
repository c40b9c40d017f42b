Imports MELREMEX.Coms

Namespace Controls
    ''' <summary>
    ''' A code box with its caption and the name of the code, looked up in the catalogue that
    ''' Set_Type names. F5 or a double click opens the catalogue to pick from.
    ''' </summary>
    Public Class ctlLookup
        Inherits UserControl

        ''' <summary>
        ''' Caption on the left; txt holds the code and lblTen shows the name looked up for it.
        ''' </summary>
        Private ReadOnly lbl As New Label()
        Private ReadOnly txt As New TextBox()
        Private ReadOnly lblTen As New Label()

        ' Set_Type: catalogue table, code column, name column, field the code filters, group type.
        Private Shared ReadOnly Catalogues As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase) From {
            {"madvcs", {"tblDM_DVCS", "madvcs", "tendvcs", "madvcs", ""}},
            {"ma_tk", {"tblDM_TK", "ma_tk", "ten_tk", "ma_tk", ""}},
            {"ma_kh", {"tblDM_KH", "ma_kh", "ten_kh", "ma_kh", ""}},
            {"ma_vv", {"tblDM_VV", "ma_vv", "ten_vv", "ma_vv", ""}},
            {"ma_km", {"tblDM_KM", "ma_km", "ten_km", "ma_km", ""}},
            {"ma_nt", {"tblDM_NT", "ma_nt", "ten_nt", "ma_nt", ""}},
            {"ma_kho", {"tblDM_KHO", "ma_kho", "ten_kho", "ma_kho", ""}},
            {"ma_vt", {"tblDM_VT", "ma_vt", "ten_vt", "ma_vt", ""}},
            {"ma_bo_phan", {"tblDM_BO_PHAN", "ma_bo_phan", "ten_bo_phan", "ma_bo_phan", ""}},
            {"pt_thue", {"tblDM_THUE", "ma_thue", "dien_giai", "pt_thue", ""}},
            {"LoHang_ID", {"tblDM_LO_HANG", "LoHang_ID", "ten_lo_hang", "LoHang_ID", ""}},
            {"nhom_khach_hang", {"tblDM_NHOM", "ma_nhom", "ten_nhom", "ma_kh", "nhom_khach_hang"}},
            {"nhom_vat_tu", {"tblDM_NHOM", "ma_nhom", "ten_nhom", "ma_vt", "nhom_vat_tu"}},
            {"nhom_kho", {"tblDM_NHOM", "ma_nhom", "ten_nhom", "ma_kho", "nhom_kho"}},
            {"nhom_vv", {"tblDM_NHOM", "ma_nhom", "ten_nhom", "ma_vv", "nhom_vv"}},
            {"nhom_tk", {"tblDM_NHOM", "ma_nhom", "ten_nhom", "ma_tk", "nhom_tk"}},
            {"nhom_km", {"tblDM_NHOM", "ma_nhom", "ten_nhom", "ma_km", "nhom_km"}}}

        ''' <summary>
        ''' The key into Catalogues, matched without regard to case; a key that is not listed falls
        ''' back to the generic entry built in Catalogue.
        ''' </summary>
        Public Property Set_Type As String = ""
        ''' <summary>
        ''' Appended as it stands after "where (1=1)", so it must be empty or begin with " and ...";
        ''' when Nothing it adds nothing to the string.
        ''' </summary>
        Public Property Set_DefaultFilter As String
        ''' <summary>
        ''' When False and Set_Type is ma_tk, both the picker and the checks accept only accounts
        ''' with hach_toan = 1.
        ''' </summary>
        Public Property Set_Select_tk_tonghop As Boolean = True
        Public Property Set_AllowEmpty As Boolean = True
        Public Property Set_AcceptPublicValue As Boolean = True
        ''' <summary>
        ''' When True, the code box may hold several codes separated by "," or ";".
        ''' </summary>
        Public Property Set_AllowReturnMultiValues As Boolean
        Public Property ty_gia As Double

        Public Sub New()
            lbl.AutoSize = False
            lbl.TextAlign = ContentAlignment.MiddleLeft
            lbl.Dock = DockStyle.Left
            txt.Dock = DockStyle.Left
            lblTen.Dock = DockStyle.Fill
            lblTen.TextAlign = ContentAlignment.MiddleLeft
            Controls.Add(lblTen)
            Controls.Add(txt)
            ' lbl is added last so it docks first at the left edge; txt sits next to it and lblTen
            ' fills what is left.
            Controls.Add(lbl)
            Setlbl_Width = 120
            TextBoxWidth = 120
            Height = 20
            AddHandler txt.KeyDown, Sub(s, e) If e.KeyCode = Keys.F5 Then Pick()
            AddHandler txt.DoubleClick, Sub(s, e) Pick()
            ' Each Leave runs the lookup in Ten again, so the name follows whatever code was
            ' typed.
            AddHandler txt.Leave, Sub(s, e) lblTen.Text = Ten
        End Sub

        Public Property Setlbl_Text As String
            Get
                Return lbl.Text
            End Get
            Set(ByVal value As String)
                lbl.Text = value
            End Set
        End Property

        Public Property Setlbl_Width As Integer
            Get
                Return lbl.Width
            End Get
            Set(ByVal value As Integer)
                lbl.Width = value
            End Set
        End Property

        Public Property TextBoxWidth As Integer
            Get
                Return txt.Width
            End Get
            Set(ByVal value As Integer)
                txt.Width = value
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return txt.Text
            End Get
            Set(ByVal value As String)
                txt.Text = value
                ' The old name may no longer match the new code; it is shown again on Leave or
                ' after Pick.
                lblTen.Text = ""
            End Set
        End Property

        ''' <summary>The code as it goes into SQL.</summary>
        Public ReadOnly Property NText As String
            Get
                Return txt.Text.Trim()
            End Get
        End Property

        Private ReadOnly Property Catalogue As String()
            Get
                Dim c As String() = Nothing
                If Catalogues.TryGetValue(Set_Type, c) Then Return c
                ' The generic entry has "" as its table, which makes Ten and ValidText skip the
                ' database; sQueryFilterMa_So then uses Set_Type itself as the field.
                Return {"", Set_Type, Set_Type, Set_Type, ""}
            End Get
        End Property

        Private Function Codes() As String()
            ' With an empty separator array, String.Split splits on white space, so even in
            ' single-value mode "131 331" yields two codes, and Ten then returns "".
            Dim sep As Char() = If(Set_AllowReturnMultiValues, New Char() {","c, ";"c}, New Char() {})
            Dim list As New List(Of String)
            For Each s As String In NText.Split(sep, StringSplitOptions.RemoveEmptyEntries)
                ' Drops blank pieces, so "131, ,331" gives {"131","331"}.
                If s.Trim() <> "" Then list.Add(s.Trim())
            Next
            Return list.ToArray()
        End Function

        ''' <summary>The catalogue rows (code, name) that meet the control's filters.</summary>
        Private Function CatalogueQuery(ByVal code As String) As SqlCommand
            Dim c As String() = Catalogue
            ' The ma and ten aliases let ReadTen and Pick read fixed column names; "(1=1)" lets
            ' every later condition start with " and".
            Dim sql As String = "select " & c(1) & " as ma, " & c(2) & " as ten from " & c(0) & " where (1=1) " & Set_DefaultFilter
            ' All group catalogues share tblDM_NHOM, and loai_nhom selects which kind of group is
            ' listed.
            If c(4) <> "" Then sql &= " and (loai_nhom = N'" & c(4) & "')"
            If Set_Type.Equals("ma_tk", StringComparison.OrdinalIgnoreCase) AndAlso Not Set_Select_tk_tonghop Then sql &= " and (hach_toan = 1)"
            Dim cmd As SqlCommand = NewCommand(sql)
            If code IsNot Nothing Then
                cmd.CommandText &= " and (" & c(1) & " = @code)"
                cmd.Parameters.AddWithValue("@code", code)
            End If
            ' ORDER BY must stay last, after every condition added above.
            cmd.CommandText &= " order by " & c(1)
            Return cmd
        End Function

        ''' <summary>The catalogue name of the code; "" when none or not found.</summary>
        Public ReadOnly Property Ten As String
            Get
                Dim codes As String() = Me.Codes()
                ' No query runs for zero or several codes, an unknown type, or when
                ' ConnectionState() does not report Open.
                If codes.Length <> 1 OrElse Catalogue(0) = "" OrElse ConnectionState() <> System.Data.ConnectionState.Open Then Return ""
                Try
                    Return ReadTen(codes(0))
                Catch ex As Exception
                    ' The error is logged and "" is returned, so a failed lookup does not break
                    ' the Leave handler.
                    LogDefect(ex, Set_Type)
                    Return ""
                End Try
            End Get
        End Property

        Private Function ReadTen(ByVal code As String) As String
            ' Only the first row is read; the query matches the code column for equality.
            Using r As SqlDataReader = CatalogueQuery(code).ExecuteReader()
                If r.Read() Then Return CString(r("ten"))
            End Using
            Return ""
        End Function

        ''' <summary>True when the code is empty (and may be) or is in the catalogue; else False, or an error when raise.</summary>
        Public Function ValidText(ByVal raise As Boolean) As Boolean
            Dim ok As Boolean = True
            Dim codes As String() = Me.Codes()
            If codes.Length = 0 Then
                ' Empty input is valid only if Set_AllowEmpty; a type with no catalogue table is
                ' accepted without any check.
                ok = Set_AllowEmpty
            ElseIf Catalogue(0) <> "" Then
                For Each code As String In codes
                    ' ExecuteScalar returns Nothing when no row matches; every code must exist, so
                    ' for "131;999" with 999 missing the result is False. The loop does not stop
                    ' at the first miss.
                    If CatalogueQuery(code).ExecuteScalar() Is Nothing Then ok = False
                Next
            End If
            If Not ok AndAlso raise Then
                ' Focus goes back to the box before throwing so the user sees which field failed;
                ' the message is the caption plus the text entered.
                txt.Focus()
                Throw New ArgumentException(Setlbl_Text & ": """ & NText & """")
            End If
            Return ok
        End Function

        ''' <summary>connector &amp; "(field = code)" for the chosen code(s); "" when empty.</summary>
        Public Function sQueryFilterMa_So(ByVal [alias] As String, ByVal field As String, ByVal connector As String) As String
            Dim codes As String() = Me.Codes()
            If codes.Length = 0 Then Return ""
            Dim c As String() = Catalogue
            Dim prefix As String = If([alias] <> "", [alias] & ".", "")
            ' The default field is the fourth catalogue entry; for nhom_khach_hang that is ma_kh,
            ' and for an unknown type it is Set_Type.
            If field = "" Then field = c(3)
            Dim list As New List(Of String)
            For Each code As String In codes
                ' Quotes are doubled and N marks a Unicode literal, e.g. O'Hara becomes
                ' N'O''Hara'.
                list.Add("N'" & code.Replace("'", "''") & "'")
            Next
            Dim inList As String = String.Join(",", list)
            If c(4) <> "" Then
                ' Group codes filter on the group's members; for alias "a", connector " and " and
                ' code G1 this gives " and (a.ma_kh in (select ma_so from tblDM_NHOM_CHI_TIET
                ' where ma_nhom in (N'G1')))".
                Return connector & "(" & prefix & field & " in (select ma_so from tblDM_NHOM_CHI_TIET where ma_nhom in (" & inList & ")))"
            ElseIf Set_Type.Equals("ma_tk", StringComparison.OrdinalIgnoreCase) AndAlso field.Equals("ma_tk", StringComparison.OrdinalIgnoreCase) Then
                Dim likes As New List(Of String)
                For Each code As String In codes
                    Dim v As String = code.Replace("'", "''")
                    ' An account matches as a prefix on either side, so "131" also matches
                    ' postings on sub-account 1311.
                    likes.Add(prefix & "tk_no like N'" & v & "%' or " & prefix & "tk_co like N'" & v & "%'")
                Next
                Return connector & "(" & String.Join(" or ", likes) & ")"
            End If
            Return connector & "(" & prefix & field & " in (" & inList & "))"
        End Function

        Public Function sQueryFilterMadvcs(ByVal b As Boolean, ByVal connector As String, ByVal [alias] As String) As String
            If NText = "" Then Return ""
            ' Uses the whole trimmed text without splitting, so "A;B" is compared as one value.
            Return connector & "(" & If([alias] <> "", [alias] & ".", "") & "madvcs = N'" & NText.Replace("'", "''") & "')"
        End Function

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            ' Runs once the control is created, and only when the box is still empty, so a code
            ' set earlier is kept.
            If Set_AcceptPublicValue AndAlso txt.Text = "" AndAlso Set_Type.Equals("madvcs", StringComparison.OrdinalIgnoreCase) Then txt.Text = GlobalParams.get_madvcs(True)
        End Sub

        Private Sub Pick()
            Try
                Dim dt As New DataTable
                ' A Nothing code gives the whole filtered catalogue.
                Using da As New SqlDataAdapter(CatalogueQuery(Nothing))
                    da.Fill(dt)
                End Using
                Using f As New Form(), lb As New ListBox()
                    f.Text = Setlbl_Text
                    f.StartPosition = FormStartPosition.CenterParent
                    lb.Dock = DockStyle.Fill
                    For Each r As DataRow In dt.Rows
                        lb.Items.Add(CString(r("ma")) & " - " & CString(r("ten")))
                    Next
                    ' Setting DialogResult on a modal form closes it.
                    AddHandler lb.DoubleClick, Sub(s, e) f.DialogResult = DialogResult.OK
                    f.Controls.Add(lb)
                    ' List items were added in row order, so SelectedIndex indexes dt.Rows
                    ' directly.
                    If f.ShowDialog(Me) = DialogResult.OK AndAlso lb.SelectedIndex >= 0 Then
                        Text = CString(dt.Rows(lb.SelectedIndex)("ma"))
                        ' Setting Text cleared the name, so it is looked up again here.
                        lblTen.Text = Ten
                    End If
                End Using
            Catch ex As Exception
                ' Errors are logged and the picker simply does not open.
                LogDefect(ex, Set_Type)
            End Try
        End Sub
    End Class
End Namespace

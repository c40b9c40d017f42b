Imports System.Runtime.CompilerServices

Namespace Coms
    ''' <summary>Conversions, dates, parameters and messages shared by the reports.</summary>
    Public Module funcs
        ''' <summary>The "no date" value; every voucher date lies within 100 years after it.</summary>
        Public ReadOnly DefaultDate As Date = New Date(1970, 1, 1)

        ''' <summary>
        ''' A single generator is seeded once and shared by all callers. Random is not thread-safe,
        ''' so RndID locks it.
        ''' </summary>
        Private ReadOnly mRandom As New Random()

        ''' <summary>Null and DBNull give "". SqlQuote doubles quotes for use inside N'...'.</summary>
        Public Function CString(ByVal o As Object, Optional ByVal SqlQuote As Boolean = False) As String
            If o Is Nothing OrElse IsDBNull(o) Then Return ""
            ' Numbers and dates are converted with the current culture.
            Dim s As String = CStr(o)
            If SqlQuote Then s = s.Replace("'", "''")
            Return s
        End Function

        Public Function CDouble(ByVal o As Object, ByVal [default] As Double) As Double
            If o Is Nothing OrElse IsDBNull(o) Then Return [default]
            Dim d As Double
            ' Booleans are handled first because CStr(True) gives "True", which TryParse rejects.
            ' Text such as "abc" gives the default.
            If TypeOf o Is Boolean Then Return If(CBool(o), 1, 0)
            If Double.TryParse(CStr(o), d) Then Return d
            Return [default]
        End Function

        Public Function CInt64(ByVal o As Object) As Long
            ' Math.Round rounds half to even, so 2.5 gives 2 and 3.5 gives 4. Unparseable input
            ' gives 0.
            Return CLng(Math.Round(CDouble(o, 0)))
        End Function

        Public Function Cbit(ByVal o As Object) As Integer
            ' Any nonzero value gives 1, so "-0.4" gives 1. Nothing, DBNull and text that does not
            ' parse give 0.
            Return If(CDouble(o, 0) <> 0, 1, 0)
        End Function

        Public Function C_Date(ByVal o As Object, Optional ByVal DateOnly As Boolean = False) As Date
            ' Input that is not a date returns DefaultDate instead of throwing.
            If o Is Nothing OrElse IsDBNull(o) OrElse Not IsDate(o) Then Return DefaultDate
            Dim d As Date = CDate(o)
            Return If(DateOnly, d.Date, d)
        End Function

        Public Function To_Top_OfYear(ByVal d As Date) As Date
            Return New Date(d.Year, 1, 1)
        End Function

        Public Function To_End_OfYear(ByVal d As Date) As Date
            Return New Date(d.Year, 12, 31)
        End Function

        Public Function To_Top_OfDay(ByVal d As Date) As Date
            Return d.Date
        End Function

        Public Function To_ShortDate(ByVal d As Date) As Date
            Return d.Date
        End Function

        ''' <summary>
        ''' Sqlstring uses the same pattern as FormatStringClass.sFormatDate. In the other patterns,
        ''' "/" is replaced by the current culture's date separator.
        ''' </summary>
        Public Function GetFormatedDate(ByVal d As Date, ByVal t As Date_Type) As String
            Select Case t
                Case Date_Type.Sqlstring : Return d.ToString("yyyy-MM-ddTHH:mm:ss")
                Case Date_Type.DateTime : Return d.ToString("dd/MM/yyyy HH:mm:ss")
                Case Date_Type.ngay_thang_nam : Return String.Format("ngày {0} tháng {1} năm {2}", d.Day, d.Month, d.Year)
                Case Else : Return d.ToString("dd/MM/yyyy")
            End Select
        End Function

        ''' <summary>A new voucher RecID.</summary>
        Public Function RndID() As Long
            SyncLock mRandom
                ' NextDouble lies in [0, 1), so scaling by 9×10^14 and adding 10^14 gives IDs from
                ' 100000000000000 up to 1000000000000000.
                Return CLng(mRandom.NextDouble() * 900000000000000L) + 100000000000000L
            End SyncLock
        End Function

        ''' <summary>
        ''' The next voucher number of one kind: field is the column of the kind (Ma_CT), which filter
        ''' picks; the last voucher of table (by orderBy) numbered prefix and digits (so_ct) gives the
        ''' number, raised by n, after prefix: CT1, CT2, ...
        ''' </summary>
        Public Function AutoGenVoucherID(ByVal table As String, ByVal field As String, ByVal filter As String, ByVal prefix As String, ByVal orderBy As String, ByVal n As Integer) As String
            ' filter is appended as given, so it must begin with its own "and". orderBy decides
            ' which voucher counts as the last one. The appended % makes LIKE match any so_ct that
            ' starts with prefix.
            Dim cmd As SqlCommand = NewCommand("select top 1 so_ct from " & table & " where so_ct like @prefix " & filter & " order by " & orderBy)
            cmd.Parameters.AddWithValue("@prefix", prefix & "%")
            Dim last As String = CString(cmd.ExecuteScalar())
            Dim digits As String = System.Text.RegularExpressions.Regex.Match(last, "\d+$").Value
            ' Example: last CT0099 with n = 1 gives digits 0099 and number 100, padded to four
            ' digits: CT0100. With no match, digits is empty, so the result is prefix plus n, as
            ' in CT1. CT9999 plus 1 outgrows the padding and gives CT10000.
            Dim number As Long = If(digits = "", 0, CLng(digits)) + n
            Return prefix & number.ToString().PadLeft(Math.Max(digits.Length, 1), "0"c)
        End Function

        ''' <summary>Sets every null column of row to its type's empty value (dates to defDate).</summary>
        Public Sub SetDefaultValueToDatarow(ByVal row As DataRow, ByVal defDate As Date)
            For Each c As DataColumn In row.Table.Columns
                ' Only DBNull cells change. Column types not listed below keep their null.
                If Not IsDBNull(row(c)) Then Continue For
                If c.DataType Is GetType(String) Then
                    row(c) = ""
                ElseIf c.DataType Is GetType(Date) Then
                    row(c) = defDate
                ElseIf c.DataType Is GetType(Boolean) Then
                    row(c) = False
                ElseIf c.DataType.IsPrimitive OrElse c.DataType Is GetType(Decimal) Then
                    row(c) = 0
                End If
            Next
        End Sub

        Public Function GetSum(ByVal t As DataTable, ByVal col As String, ByVal filter As String) As Double
            If t Is Nothing Then Return 0
            ' No rows, or a NULL sum, gives DBNull from Compute, which becomes 0.
            Return CDouble(t.Compute("sum(" & col & ")", filter), 0)
        End Function

        ''' <summary>A parameter from tblSys_CtlText (idf = key); the default when it is not set.</summary>
        Public Function Get_Parameter(ByVal key As String, Optional ByVal [default] As String = "", Optional ByVal x As Object = Nothing, Optional ByVal b1 As Boolean = False, Optional ByVal b2 As Boolean = False, Optional ByVal description As String = "") As String
            Dim cmd As SqlCommand = NewCommand("select caption from tblSys_CtlText where idf = @idf")
            cmd.Parameters.AddWithValue("@idf", key)
            Dim o As Object = cmd.ExecuteScalar()
            ' Only a missing row or a NULL caption gives the default; an empty caption is returned
            ' as "". The last four arguments are not used.
            If o Is Nothing OrElse IsDBNull(o) Then Return [default]
            Return CStr(o)
        End Function

        Public Function get_Get_Parameter(ByVal key As String, Optional ByVal [default] As String = "", Optional ByVal x As Object = Nothing, Optional ByVal b1 As Boolean = False, Optional ByVal b2 As Boolean = False, Optional ByVal description As String = "") As String
            Return Get_Parameter(key, [default], x, b1, b2, description)
        End Function

        ''' <summary>Stores a parameter in tblSys_CtlText.</summary>
        Public Property Set_Parameter(ByVal key As String, ByVal b1 As Boolean, ByVal b2 As Boolean, ByVal description As String) As String
            Get
                Return Get_Parameter(key)
            End Get
            Set(ByVal value As String)
                Dim cmd As SqlCommand = NewCommand("update tblSys_CtlText set caption = @caption where idf = @idf")
                cmd.Parameters.AddWithValue("@idf", key)
                cmd.Parameters.AddWithValue("@caption", If(value, ""))
                ' Zero rows updated means the key does not exist yet, so the same command and
                ' parameters are reused to insert it.
                If cmd.ExecuteNonQuery() = 0 Then
                    cmd.CommandText = "insert into tblSys_CtlText (idf, caption) values (@idf, @caption)"
                    cmd.ExecuteNonQuery()
                End If
            End Set
        End Property

        ''' <summary>A message whose text comes from tblSys_CtlText (key), else defaultText; {n} take args.</summary>
        Public Function Msg(ByVal key As String, ByVal defaultText As String, ByVal style As MsgBoxStyle, ByVal caption As String, ByVal x As Object, ByVal args As String()) As MsgBoxResult
            Dim text As String = Get_Parameter(key, defaultText)
            ' The stored text goes through String.Format, so literal braces in it must be doubled.
            If args IsNot Nothing Then text = String.Format(text, args)
            Return MsgBox(text, style, caption)
        End Function

        Public Function Msg(ByVal text As String, ByVal style As MsgBoxStyle, ByVal caption As String) As MsgBoxResult
            Return MsgBox(text, style, caption)
        End Function

        ''' <summary>An amount in Vietnamese words (FentaNor's speller), e.g. 1500000 = "Một triệu năm trăm nghìn đồng".</summary>
        Public Function Num2String(ByVal amount As Double, ByVal withUnit As Boolean) As String
            ' Math.Abs drops the sign, so -1500000 reads the same as 1500000.
            Return New FentaNor.BLSpeller().ReadNum(Math.Abs(amount)) & If(withUnit, " đồng", "")
        End Function

        Public Function jSonToString(ByVal o As Object) As String
            Return New System.Web.Script.Serialization.JavaScriptSerializer().Serialize(o)
        End Function

        ''' <summary>The part of s after the first sep, or before it when leftPart.</summary>
        Public Function getPartString(ByVal s As String, ByVal sep As String, Optional ByVal leftPart As Boolean = False) As String
            ' Example: "a:b:c" with ":" gives "b:c", or "a" when leftPart is set. Without sep, s
            ' is returned whole.
            Dim i As Integer = s.IndexOf(sep)
            If i < 0 Then Return s
            Return If(leftPart, s.Substring(0, i), s.Substring(i + sep.Length))
        End Function

        Public Function CorrectingFileName(ByVal name As String, ByVal repl As String) As String
            For Each c As Char In IO.Path.GetInvalidFileNameChars()
                ' Every character not allowed in a file name becomes repl. With repl "", "A/B"
                ' becomes "AB".
                name = name.Replace(c, repl)
            Next
            Return name
        End Function

        Public Function ExGuid(ByVal row As DataRow, ByVal col As String) As Guid
            Dim o As Object = row(col)
            If o Is Nothing OrElse IsDBNull(o) Then Return Guid.Empty
            If TypeOf o Is Guid Then Return CType(o, Guid)
            ' Text goes through the Guid constructor, which throws on malformed text.
            Return New Guid(CStr(o))
        End Function

        <Extension()>
        Public Function ExString(ByVal row As DataRow, ByVal col As String) As String
            Return CString(row(col))
        End Function

        <Extension()>
        Public Function ExDouble(ByVal row As DataRow, ByVal col As String, ByVal [default] As Double) As Double
            Return CDouble(row(col), [default])
        End Function

        <Extension()>
        Public Function ExLong(ByVal row As DataRow, ByVal col As String, ByVal [default] As Long) As Long
            ' Only DBNull gives the default. Text that does not parse gives 0, because CInt64
            ' falls back to 0.
            If IsDBNull(row(col)) Then Return [default]
            Return CInt64(row(col))
        End Function

        ''' <summary>The tblDM_DVCS row of the current unit (GlobalParams.get_madvcs).</summary>
        Public ReadOnly Property dtr_DVCS As DataRow
            Get
                ' The row is queried fresh on each read. No matching unit gives Nothing, and
                ' several matches give the first.
                Dim cmd As SqlCommand = NewCommand("select * from tblDM_DVCS where madvcs = @madvcs")
                cmd.Parameters.AddWithValue("@madvcs", GlobalParams.get_madvcs(True))
                Dim dt As New DataTable
                Using da As New SqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
                Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0))
            End Get
        End Property
    End Module
End Namespace

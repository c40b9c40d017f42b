Namespace Coms
    ''' <summary>
    ''' GetFormatedDate in funcs gives its own format only to Sqlstring, DateTime and
    ''' ngay_thang_nam, and every other member, including NOTFORMAT and None, falls to dd/MM/yyyy.
    ''' </summary>
    Public Enum Date_Type
        NOTFORMAT = 0
        [Date]
        DateOnly
        DateTime
        Date_DDMMYY
        Date_dd_MM_YYYY
        DeclareAllType
        None
        NormalDate
        Sqlstring
        Standard
        UK
        ddMMyyyy
        dd_MM_yyyy
        dd__MM__yyyy
        dd_slash_MM_slash_yyyy
        ngay_thang_nam
    End Enum

    ''' <summary>Values of the running program: the user and the unit it works for.</summary>
    Public Class GlobalParams
        ''' <summary>
        ''' The report form passes this to frmReport.AddTable along with its table. It is shared and
        ''' writable, so any change applies to every report opened afterwards.
        ''' </summary>
        Public Shared DefaultFixedRowsOnEmptyReport As Integer = 9
        Private Shared mUN As String = ""
        ''' <summary>The unit (madvcs) the program works for; set by the host.</summary>
        Public Shared madvcs As String = ""

        Public Shared Function get_madvcs(Optional ByVal b As Boolean = False) As String
            Return madvcs
        End Function

        ''' <summary>The user name; set by the host.</summary>
        Public Shared Property UN(Optional ByVal b As Boolean = False) As String
            Get
                Return mUN
            End Get
            Set(ByVal value As String)
                ' Nothing is stored as "", so the getter never returns Nothing. The index b is
                ' ignored by both accessors, so UN(True) and UN(False) read and write one value.
                mUN = If(value, "")
            End Set
        End Property
    End Class

    Public Class Glob
        ''' <summary>Extra layout filter for the VAT list.</summary>
        Public Shared dtgVATFilter As String = ""
    End Class

    Public Class FormatStringClass
        ''' <summary>Format of date literals in SQL text.</summary>
        Public Shared sFormatDate As String = "yyyy-MM-ddTHH:mm:ss"
    End Class

    ''' <summary>Requests a report raises for the host, such as opening a voucher.</summary>
    Public Class Events_Throw
        ''' <summary>
        ''' The event is Shared, so a handler the host attaches stays attached for every report
        ''' until it is removed. RaiseEvent with no handler does nothing.
        ''' </summary>
        Public Shared Event EditPH(ByVal RecID As Long, ByVal ma_ct As String, ByVal s1 As String, ByVal s2 As String)

        Public Shared Sub EventEditPH(ByVal RecID As Long, ByVal ma_ct As String, ByVal s1 As String, ByVal s2 As String)
            RaiseEvent EditPH(RecID, ma_ct, s1, s2)
        End Sub
    End Class

    ''' <summary>Builds INSERT and UPDATE text for one table from column values.</summary>
    Public Class createQuery
        ''' <summary>
        ''' With none, the value goes into the SQL verbatim through CStr, with no quoting and no
        ''' NULL handling.
        ''' </summary>
        Public Enum DataType
            none = 0
            value = 1
            [date] = 2
        End Enum

        Private ReadOnly mTable As String
        ''' <summary>
        ''' mColumns and mValues are parallel lists: index i pairs a column with its literal. Each
        ''' addParam appends to both, so their lengths stay equal.
        ''' </summary>
        Private ReadOnly mColumns As New List(Of String)
        Private ReadOnly mValues As New List(Of String)

        Public Sub New(ByVal table As String)
            mTable = table
        End Sub

        ''' <summary>
        ''' Passing False still formats Date values as dates, because SqlLiteral also checks the
        ''' runtime type.
        ''' </summary>
        Public Sub addParam(ByVal col As String, ByVal value As Object, Optional ByVal isDate As Boolean = False)
            addParam(col, value, If(isDate, DataType.date, DataType.value))
        End Sub

        Public Sub addParam(ByVal col As String, ByVal value As Object, ByVal type As DataType)
            ' There is no duplicate check, so a column added twice appears twice in both the
            ' INSERT and the UPDATE text.
            mColumns.Add(col)
            mValues.Add(SqlLiteral(value, type))
        End Sub

        Private Shared Function SqlLiteral(ByVal value As Object, ByVal type As DataType) As String
            ' The none case is checked before the null case, so none never turns Nothing into
            ' NULL.
            If type = DataType.none Then Return CStr(value)
            If value Is Nothing OrElse IsDBNull(value) Then Return "NULL"
            If type = DataType.date OrElse TypeOf value Is Date Then Return "'" & CDate(value).ToString("yyyy-MM-ddTHH:mm:ss") & "'"
            If TypeOf value Is Boolean Then Return If(CBool(value), "1", "0")
            ' Example: O'Brien becomes N'O''Brien', and True becomes 1.
            If TypeOf value Is String OrElse TypeOf value Is Char OrElse TypeOf value Is Guid Then Return "N'" & value.ToString().Replace("'", "''") & "'"
            ' The invariant culture keeps a dot as the decimal mark under any regional setting, so
            ' 1234.5 becomes 1234.5, never 1234,5.
            Return Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Function CreateInsertQuery(Optional ByVal b As Boolean = True) As String
            Return "INSERT INTO " & mTable & " (" & String.Join(", ", mColumns) & ") VALUES (" & String.Join(", ", mValues) & ")"
        End Function

        ''' <summary>
        ''' where is appended as given. Each SET pair joins the column and the literal at the same
        ''' index.
        ''' </summary>
        Public Function CreateUpdateQuery(ByVal where As String) As String
            Dim sets As New List(Of String)
            For i As Integer = 0 To mColumns.Count - 1
                sets.Add(mColumns(i) & " = " & mValues(i))
            Next
            Return "UPDATE " & mTable & " SET " & String.Join(", ", sets) & " WHERE " & where
        End Function
    End Class
End Namespace

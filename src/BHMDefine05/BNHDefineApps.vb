''' <summary>
''' Application-wide settings of the hotel program.
''' </summary>
Public Class BNHDefineApps

    ''' <summary>Outlet that issued a VAT invoice (DATA_FOInvoiceVAT.FlagType); outlets pass their location code.</summary>
    Public Enum TypeOutetCode As Integer
        FrontOffice = 0
    End Enum

    ''' <summary>
    ''' The UI culture name the user chose (e.g. "vi-VN"), or "" for the invariant culture.
    ''' </summary>
    Public Shared Function ReadRegistryKeyLangauge() As String
        Try
            Return GetSetting("BHMDefine05", "Settings", "Language", "")
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Class

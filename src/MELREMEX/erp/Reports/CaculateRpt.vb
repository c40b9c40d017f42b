Namespace erp.Reports
    Public Module CaculateRpt
        ''' <summary>How a report is shown.</summary>
        Public Enum Report_ProcessStyle
            ''' <summary>
            ''' None is 0 and each later member counts up by one, so Normal is 1 and PLEASE_WAIT is
            ''' 9.
            ''' </summary>
            None = 0
            Normal
            Button
            both
            UserDesign
            Preview
            ps_Query
            CrtAutoByPage
            Dialog
            PLEASE_WAIT
        End Enum
    End Module
End Namespace

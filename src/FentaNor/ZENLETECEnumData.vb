''' <summary>
''' Holds shared format strings, a controls constant, and the supported database IO methods, which
''' ZENLETECBaseDataClass stores in DataIOMethod.
''' </summary>
Public Class ZENLETECEnumData

    Public Const FORMAT_DATE = "MM/dd/yyyy"
    Public Const FORMAT_DATE_EN = "MM/dd/yyyy"
    Public Const FORMAT_NUMBER = "###,###"
    Public Const ZENLETEC_MIN_DATE = "#1/1/1900#"

    Public Enum ZENLETECEnumControlsConstant
        ADD_NEW_ITEM = -1
    End Enum

    'Use supported Database IO Method
    Public Enum ZENLETECDatabeseIOMethod
        dbIOAccess = 1
        dbIOAccessQuery = 2
        dbIOSQLServer = 3
    End Enum

End Class

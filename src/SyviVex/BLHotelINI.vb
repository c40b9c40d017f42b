Imports Xceed.Editors
Imports Microsoft.Win32
Imports System.IO

''' <summary>
''' Holds the settings from BHM05.INI in the startup folder. Load fills mCol, the properties read
''' from it, and Save writes mCol back as "KEY=value" lines.
''' </summary>
Public Class BLHotelINI
#Region "Khai bao bien cuc bo"
    ''' <summary>
    ''' Only Load and the PathApp setter write this field. GetKeyValue never stores it, so no line
    ''' in BHM05.INI can change the folder that Save writes into.
    ''' </summary>
    Private mvarPathApp As String = ""
    ''' <summary>
    ''' Each mvar field in this region, except mvarPathApp and mvarPA18_CHECK_VALID, is written only
    ''' by its own getter, which overwrites it from mCol on every read. The field therefore never
    ''' differs from the last value returned, and setting a property never touches it.
    ''' </summary>
    Private mvarServerName As String = ""
    Private mvarDatabaseName As String = ""
    ''' <summary>
    ''' The file lines for these two must be spelled DEF_USERNAME and DEF_PASSWORD in upper case.
    ''' The mixed-case property names are not the keys.
    ''' </summary>
    Private mvarDEF_UserName As String = ""
    Private mvarDEF_PassWord As String = ""
    Private mvarPathBMP As String = ""
    ''' <summary>
    ''' Key/value pairs read from the file. This is the only store Save writes. Keys are compared
    ''' case-sensitively, so the properties find only keys written in upper case.
    ''' </summary>
    Private mCol As New SortedList
    ''' <summary>
    ''' Only PathReports changes the text it returns. This field gets the trimmed, "\"-terminated
    ''' form, while mCol keeps the raw value that Save writes out.
    ''' </summary>
    Private mVarPathReports As String = ""
    ''' <summary>
    ''' Restaurant and Restaurant1 to Restaurant7 each read their own key, so RESTAURANT never
    ''' stands in for a missing RESTAURANT1. A line "RESTAURANT 1=x" keeps its inner space after
    ''' trimming and matches none of them.
    ''' </summary>
    Private mvarRestaurant As String = ""

    Private mvarRestaurant1 As String = ""
    Private mvarRestaurant2 As String = ""
    Private mvarRestaurant3 As String = ""
    Private mvarRestaurant4 As String = ""
    Private mvarRestaurant5 As String = ""
    Private mvarRestaurant6 As String = ""
    Private mvarRestaurant7 As String = ""

    ''' <summary>
    ''' MiniBar and PrintPreview read MINIBAR and PRINTPREVIEW as plain strings. Nothing in this
    ''' class turns them into flags or numbers, so callers decide how "1", "Y" or "" are read.
    ''' </summary>
    Private mvarMiniBar As String = ""
    Private mvarPrintPreview As String = ""

    ''' <summary>
    ''' MELREMEX_DATABASE_NAME and DATABASE_NAME are separate keys with separate lookups, so setting
    ''' one leaves the other as it was.
    ''' </summary>
    Private mvarMELREMEX_DATABASE_NAME As String = ""

    Private mvarMELREMEX_MA_KHO As String = ""
    Private mvarMELREMEX_MA_DVCS As String = ""

    Private mvarMELREMEX_MA_TKVT_NO As String = ""
    Private mvarMELREMEX_MA_TKVT_CO As String = ""
    Private mvarMELREMEX_MA_LOCATION As String = ""
    Private mvarMELREMEX_MA_OUTLET As String = ""
    Private mvarMELREMEX_MA_TIEN_TE As String = ""
    Private mvarMELREMEX_MA_VU_VIEC As String = ""
    Private mvarMELREMEX_MA_KHOAN_MUC As String = ""
    Private mvarMELREMEX_MA_MELREMEX1 As String = ""
    Private mvarMELREMEX_MA_MELREMEX2 As String = ""
    Private mvarMELREMEX_MA_MELREMEX3 As String = ""
    Private mvarMELREMEX_MA_MELREMEX4 As String = ""
    Private mvarMELREMEX_MA_MELREMEX5 As String = ""

    Private mvarMELREMEX_MA_BO_PHAN As String = ""

    ''' <summary>
    ''' Each PA18 field here except the check-valid one backs an mCol key spelled exactly like its
    ''' property, in upper case.
    ''' </summary>
    Private mvarPA18_MA_KS As String = ""
    Private mvarPA18_TEN_KHACHSAN As String = ""
    Private mvarPA18_DIACHI_KHACHSAN As String = ""
    Private mvarPA18_PATH_DATABASE As String = ""
    Private mvarPA18_TABLE_DATABASE As String = ""
    Private mvarPA18_TABLE_DATABASE_2 As String = ""
    Private mvarPA18_TABLE_DATABASE_3 As String = ""
    Private mvarPA18_TABLE_DATABASE_4 As String = ""
    Private mvarPA18_UID As String = ""
    Private mvarPA18_CODE As String = ""
    Private mvarPA18_CHECK_VALID As String = ""
    ''' <summary>
    ''' OUTLET_CODE and MELREMEX_MA_OUTLET are read from different lines of the file. The same holds
    ''' for ACCOUNT_CODE and its _FOOD, _BEV, _OTHER, _SC, _TTDB and _VAT variants, because each
    ''' lookup compares the whole key.
    ''' </summary>
    Private mvarOUTLET_CODE As String = ""
    Private mvarACCOUNT_CODE As String = ""
    Private mvarCURRENCY_CODE As String = ""
    Private mvarACCOUNT_CODE_FOOD As String = ""
    Private mvarACCOUNT_CODE_BEV As String = ""
    Private mvarACCOUNT_CODE_OTHER As String = ""
    Private mvarKHONG_TINH_VAT As String = ""
    Private mvarKHONG_TINH_SC As String = ""
    Private mvarACCOUNT_CODE_SC As String = ""
    Private mvarACCOUNT_CODE_TTDB As String = ""
    Private mvarACCOUNT_CODE_VAT As String = ""
    Private mvarPRINTER_INVOICE As String = ""
    Private mvarPRINTER_CAPTAINORDER_KITCHEN As String = ""
    Private mvarPRINTER_CAPTAINORDER_BAR As String = ""
    Private mvarPRINTER_CAPTAINORDER_WHAT As String = ""
    Private mvarPRINTER_REPORTS As String = ""
    Private mvarKHONG_NHAP_VOUCHER_NO As String = ""
    Private mvarTINH_DISCOUNT_SAU_THUE As String = ""
    Private mvarPRINTER_CAPTAINORDER_MINS As String = ""
    ''' <summary>
    ''' POS_INTERFACE, MAY_IN_NHIET, AUTO_SETTLED and PRIRELOR_PORT come back as the text from the
    ''' file. A numeric entry such as "3" is still a String and must be converted by the caller.
    ''' </summary>
    Private mvarPOS_INTERFACE As String = ""
    Private mvarMAY_IN_NHIET As String = ""
    Private mvarAUTO_SETTLED As String = ""
    Private mvarPRIRELOR_PORT As String = ""
    ''' <summary>
    ''' SERVER_LINK and SERVER_LINK_DB are distinct keys. The lookup compares whole keys, so
    ''' SERVER_LINK never returns the _DB value even though one name starts with the other.
    ''' </summary>
    Private mvarSERVER_LINK As String = ""
    Private mvarSERVER_LINK_DB As String = ""

#End Region

#Region "Property"

    ''' <summary>
    ''' Each getter below looks up the upper-case key in mCol. A missing key gives Nothing, and so
    ''' does a key written in another case in the file, because SortedList compares keys
    ''' case-sensitively. The setter writes the same key into mCol, where the next Get and Save
    ''' find it. The same holds for every property below that reads mCol.
    ''' </summary>
    Public Property SERVER_LINK_DB() As String
        Get
            ' A value from Load is already trimmed. One assigned through the setter is returned
            ' exactly as given, blanks included, until Save trims it on write and the next Load
            ' reads it back.
            mvarSERVER_LINK_DB = mCol(UCase("SERVER_LINK_DB"))
            SERVER_LINK_DB = mvarSERVER_LINK_DB
        End Get
        Set(ByVal Value As String)
            ' The indexer adds the key when it is absent and replaces its value when it is
            ' present. Unlike the Add in GetKeyValue, it never fails on a key that Load has
            ' already read.
            mCol(UCase("SERVER_LINK_DB")) = Value
        End Set
    End Property

    Public Property SERVER_LINK() As String
        Get
            ' A key present with an empty value, as from the line "SERVER_LINK=", returns "". An
            ' absent key returns Nothing. Both compare equal to "" with the VB = operator, but
            ' only "" is usable for a member call such as .Length.
            mvarSERVER_LINK = mCol(UCase("SERVER_LINK"))
            SERVER_LINK = mvarSERVER_LINK
        End Get
        Set(ByVal Value As String)
            mCol(UCase("SERVER_LINK")) = Value
        End Set
    End Property

    Public Property PRIRELOR_PORT() As String
        Get
            mvarPRIRELOR_PORT = mCol(UCase("PRIRELOR_PORT"))
            PRIRELOR_PORT = mvarPRIRELOR_PORT
        End Get
        Set(ByVal Value As String)
            ' Setting any of these properties changes only mCol. BHM05.INI stays as it was until
            ' Save is called.
            mCol(UCase("PRIRELOR_PORT")) = Value
        End Set
    End Property

    Public Property AUTO_SETTLED() As String
        Get
            mvarAUTO_SETTLED = mCol(UCase("AUTO_SETTLED"))
            AUTO_SETTLED = mvarAUTO_SETTLED
        End Get
        Set(ByVal Value As String)
            ' Setting a property before Load puts the key in mCol first. Load's Add for that key
            ' then throws, and the file's line is skipped. For example, setting AUTO_SETTLED to
            ' "1" and then loading a file line "AUTO_SETTLED=0" leaves "1".
            mCol(UCase("AUTO_SETTLED")) = Value
        End Set
    End Property

    Public Property MAY_IN_NHIET() As String
        Get
            mvarMAY_IN_NHIET = mCol(UCase("MAY_IN_NHIET"))
            MAY_IN_NHIET = mvarMAY_IN_NHIET
        End Get
        Set(ByVal Value As String)
            ' Setting Nothing stores a Nothing value, and the getter then returns Nothing. Save
            ' calls ToString on every value, so it fails at that entry and returns False.
            mCol(UCase("MAY_IN_NHIET")) = Value
        End Set
    End Property

    Public Property POS_INTERFACE() As String
        Get
            mvarPOS_INTERFACE = mCol(UCase("POS_INTERFACE"))
            POS_INTERFACE = mvarPOS_INTERFACE
        End Get
        Set(ByVal Value As String)
            ' A value holding a line break is written by Save across two lines. For example, "a" &
            ' vbCrLf & "b" comes back after Load as POS_INTERFACE "a" plus a separate key "b" with
            ' an empty value.
            mCol(UCase("POS_INTERFACE")) = Value
        End Set
    End Property


    Public Property PRINTER_CAPTAINORDER_MINS() As String
        Get
            mvarPRINTER_CAPTAINORDER_MINS = mCol(UCase("PRINTER_CAPTAINORDER_MINS"))
            PRINTER_CAPTAINORDER_MINS = mvarPRINTER_CAPTAINORDER_MINS
        End Get
        Set(ByVal Value As String)
            ' Setting "" keeps the key, and Save writes "PRINTER_CAPTAINORDER_MINS=". Load reads
            ' it back as "" because the split still yields two parts, the second one empty.
            mCol(UCase("PRINTER_CAPTAINORDER_MINS")) = Value
        End Set
    End Property

    Public Property TINH_DISCOUNT_SAU_THUE() As String
        Get
            mvarTINH_DISCOUNT_SAU_THUE = mCol(UCase("TINH_DISCOUNT_SAU_THUE"))
            TINH_DISCOUNT_SAU_THUE = mvarTINH_DISCOUNT_SAU_THUE
        End Get
        Set(ByVal Value As String)
            ' A value that contains "=" survives a round trip. "a=b" is saved as
            ' "TINH_DISCOUNT_SAU_THUE=a=b", and Load splits only at the first "=", which gives
            ' "a=b" again.
            mCol(UCase("TINH_DISCOUNT_SAU_THUE")) = Value
        End Set
    End Property

    Public Property KHONG_NHAP_VOUCHER_NO() As String
        Get
            mvarKHONG_NHAP_VOUCHER_NO = mCol(UCase("KHONG_NHAP_VOUCHER_NO"))
            KHONG_NHAP_VOUCHER_NO = mvarKHONG_NHAP_VOUCHER_NO
        End Get
        Set(ByVal Value As String)
            ' If the file holds "Khong_Nhap_Voucher_No=1", setting this property adds
            ' "KHONG_NHAP_VOUCHER_NO" beside it. Save then writes both lines, and the next Load
            ' keeps both, each under its own key.
            mCol(UCase("KHONG_NHAP_VOUCHER_NO")) = Value
        End Set
    End Property

    Public Property PRINTER_REPORTS() As String
        Get
            mvarPRINTER_REPORTS = mCol(UCase("PRINTER_REPORTS"))
            PRINTER_REPORTS = mvarPRINTER_REPORTS
        End Get
        Set(ByVal Value As String)
            ' Spaces inside a value are kept and only the ends are trimmed, so the line
            ' "PRINTER_REPORTS =  Front Desk  " yields "Front Desk".
            mCol(UCase("PRINTER_REPORTS")) = Value
        End Set
    End Property

    Public Property PRINTER_CAPTAINORDER_WHAT() As String
        Get
            mvarPRINTER_CAPTAINORDER_WHAT = mCol(UCase("PRINTER_CAPTAINORDER_WHAT"))
            PRINTER_CAPTAINORDER_WHAT = mvarPRINTER_CAPTAINORDER_WHAT
        End Get
        Set(ByVal Value As String)
            mCol(UCase("PRINTER_CAPTAINORDER_WHAT")) = Value
        End Set
    End Property

    Public Property PRINTER_CAPTAINORDER_BAR() As String
        Get
            mvarPRINTER_CAPTAINORDER_BAR = mCol(UCase("PRINTER_CAPTAINORDER_BAR"))
            PRINTER_CAPTAINORDER_BAR = mvarPRINTER_CAPTAINORDER_BAR
        End Get
        Set(ByVal Value As String)
            mCol(UCase("PRINTER_CAPTAINORDER_BAR")) = Value
        End Set
    End Property

    Public Property PRINTER_CAPTAINORDER_KITCHEN() As String
        Get
            ' The getter does not check the stored text against anything; it returns the name
            ' exactly as stored, or Nothing when the key is absent.
            mvarPRINTER_CAPTAINORDER_KITCHEN = mCol(UCase("PRINTER_CAPTAINORDER_KITCHEN"))
            PRINTER_CAPTAINORDER_KITCHEN = mvarPRINTER_CAPTAINORDER_KITCHEN
        End Get
        Set(ByVal Value As String)
            mCol(UCase("PRINTER_CAPTAINORDER_KITCHEN")) = Value
        End Set
    End Property


    Public Property PRINTER_INVOICE() As String
        Get
            mvarPRINTER_INVOICE = mCol(UCase("PRINTER_INVOICE"))
            PRINTER_INVOICE = mvarPRINTER_INVOICE
        End Get
        Set(ByVal Value As String)
            mCol(UCase("PRINTER_INVOICE")) = Value
        End Set
    End Property



    Public Property ACCOUNT_CODE_VAT() As String
        Get
            ' The mCol entry is converted to String on assignment. Load and the setters only store
            ' strings or Nothing, so the conversion returns the stored text unchanged.
            mvarACCOUNT_CODE_VAT = mCol(UCase("ACCOUNT_CODE_VAT"))
            ACCOUNT_CODE_VAT = mvarACCOUNT_CODE_VAT
        End Get
        Set(ByVal Value As String)
            mCol(UCase("ACCOUNT_CODE_VAT")) = Value
        End Set
    End Property

    Public Property ACCOUNT_CODE_TTDB() As String
        Get
            mvarACCOUNT_CODE_TTDB = mCol(UCase("ACCOUNT_CODE_TTDB"))
            ACCOUNT_CODE_TTDB = mvarACCOUNT_CODE_TTDB
        End Get
        Set(ByVal Value As String)
            mCol(UCase("ACCOUNT_CODE_TTDB")) = Value
        End Set
    End Property

    Public Property ACCOUNT_CODE_SC() As String
        Get
            ' The key is matched after GetKeyValue trims it, so the file line "  ACCOUNT_CODE_SC =
            ' abc " is found here with the value "abc".
            mvarACCOUNT_CODE_SC = mCol(UCase("ACCOUNT_CODE_SC"))
            ACCOUNT_CODE_SC = mvarACCOUNT_CODE_SC
        End Get
        Set(ByVal Value As String)
            mCol(UCase("ACCOUNT_CODE_SC")) = Value
        End Set
    End Property

    Public Property KHONG_TINH_VAT() As String
        Get
            mvarKHONG_TINH_VAT = mCol(UCase("KHONG_TINH_VAT"))
            KHONG_TINH_VAT = mvarKHONG_TINH_VAT
        End Get
        Set(ByVal Value As String)
            mCol(UCase("KHONG_TINH_VAT")) = Value
        End Set
    End Property

    Public Property KHONG_TINH_SC() As String
        Get
            mvarKHONG_TINH_SC = mCol(UCase("KHONG_TINH_SC"))
            KHONG_TINH_SC = mvarKHONG_TINH_SC
        End Get
        Set(ByVal Value As String)
            mCol(UCase("KHONG_TINH_SC")) = Value
        End Set
    End Property

    Public Property CURRENCY_CODE() As String
        Get
            mvarCURRENCY_CODE = mCol(UCase("CURRENCY_CODE"))
            CURRENCY_CODE = mvarCURRENCY_CODE
        End Get
        Set(ByVal Value As String)
            mCol(UCase("CURRENCY_CODE")) = Value
        End Set
    End Property
    Public Property ACCOUNT_CODE_FOOD() As String
        Get
            mvarACCOUNT_CODE_FOOD = mCol(UCase("ACCOUNT_CODE_FOOD"))
            ACCOUNT_CODE_FOOD = mvarACCOUNT_CODE_FOOD
        End Get
        Set(ByVal Value As String)
            mCol(UCase("ACCOUNT_CODE_FOOD")) = Value
        End Set
    End Property

    Public Property ACCOUNT_CODE_BEV() As String
        Get
            mvarACCOUNT_CODE_BEV = mCol(UCase("ACCOUNT_CODE_BEV"))
            ACCOUNT_CODE_BEV = mvarACCOUNT_CODE_BEV
        End Get
        Set(ByVal Value As String)
            mCol(UCase("ACCOUNT_CODE_BEV")) = Value
        End Set
    End Property

    Public Property ACCOUNT_CODE_OTHER() As String
        Get
            mvarACCOUNT_CODE_OTHER = mCol(UCase("ACCOUNT_CODE_OTHER"))
            ACCOUNT_CODE_OTHER = mvarACCOUNT_CODE_OTHER
        End Get
        Set(ByVal Value As String)
            mCol(UCase("ACCOUNT_CODE_OTHER")) = Value
        End Set
    End Property


    Public Property ACCOUNT_CODE() As String
        Get
            mvarACCOUNT_CODE = mCol(UCase("ACCOUNT_CODE"))
            ACCOUNT_CODE = mvarACCOUNT_CODE
        End Get
        Set(ByVal Value As String)
            mCol(UCase("ACCOUNT_CODE")) = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the properties around it, this one never reads mCol. It returns whatever was last
    ''' set, "" until then, and it is never written to the file.
    ''' </summary>
    Public Property PA18_CHECK_VALID() As String
        Get
            PA18_CHECK_VALID = mvarPA18_CHECK_VALID
        End Get
        Set(ByVal Value As String)
            Me.mvarPA18_CHECK_VALID = Value
        End Set
    End Property


    Public Property OUTLET_CODE() As String
        Get
            mvarOUTLET_CODE = mCol(UCase("OUTLET_CODE"))
            OUTLET_CODE = mvarOUTLET_CODE
        End Get
        Set(ByVal Value As String)
            mCol(UCase("OUTLET_CODE")) = Value
        End Set
    End Property

    Public Property PA18_CODE() As String
        Get
            ' PA18_CODE is read from mCol like the other PA18 settings, so unlike PA18_CHECK_VALID
            ' it goes to the file on Save and comes back on Load.
            mvarPA18_CODE = mCol(UCase("PA18_CODE"))
            PA18_CODE = mvarPA18_CODE
        End Get
        Set(ByVal Value As String)
            mCol(UCase("PA18_CODE")) = Value
        End Set
    End Property

    Public Property PA18_UID() As String
        Get
            mvarPA18_UID = mCol(UCase("PA18_UID"))
            PA18_UID = mvarPA18_UID
        End Get
        Set(ByVal Value As String)
            mCol(UCase("PA18_UID")) = Value
        End Set
    End Property

    Public Property PA18_TABLE_DATABASE_4() As String
        Get
            mvarPA18_TABLE_DATABASE_4 = mCol(UCase("PA18_TABLE_DATABASE_4"))
            PA18_TABLE_DATABASE_4 = mvarPA18_TABLE_DATABASE_4
        End Get
        Set(ByVal Value As String)
            mCol(UCase("PA18_TABLE_DATABASE_4")) = Value
        End Set
    End Property

    Public Property PA18_TABLE_DATABASE_3() As String
        Get
            mvarPA18_TABLE_DATABASE_3 = mCol(UCase("PA18_TABLE_DATABASE_3"))
            PA18_TABLE_DATABASE_3 = mvarPA18_TABLE_DATABASE_3
        End Get
        Set(ByVal Value As String)
            mCol(UCase("PA18_TABLE_DATABASE_3")) = Value
        End Set
    End Property


    Public Property PA18_TABLE_DATABASE_2() As String
        Get
            mvarPA18_TABLE_DATABASE_2 = mCol(UCase("PA18_TABLE_DATABASE_2"))
            PA18_TABLE_DATABASE_2 = mvarPA18_TABLE_DATABASE_2
        End Get
        Set(ByVal Value As String)
            mCol(UCase("PA18_TABLE_DATABASE_2")) = Value
        End Set
    End Property

    Public Property PA18_TABLE_DATABASE() As String
        Get
            mvarPA18_TABLE_DATABASE = mCol(UCase("PA18_TABLE_DATABASE"))
            PA18_TABLE_DATABASE = mvarPA18_TABLE_DATABASE
        End Get
        Set(ByVal Value As String)
            mCol(UCase("PA18_TABLE_DATABASE")) = Value
        End Set
    End Property
    Public Property PA18_PATH_DATABASE() As String
        Get
            ' The stored path is returned without the "\" normalisation that PathReports applies,
            ' so callers must join file names to it themselves.
            mvarPA18_PATH_DATABASE = mCol(UCase("PA18_PATH_DATABASE"))
            PA18_PATH_DATABASE = mvarPA18_PATH_DATABASE
        End Get
        Set(ByVal Value As String)
            mCol(UCase("PA18_PATH_DATABASE")) = Value
        End Set
    End Property
    Public Property PA18_TEN_KHACHSAN() As String
        Get
            mvarPA18_TEN_KHACHSAN = mCol(UCase("PA18_TEN_KHACHSAN"))
            PA18_TEN_KHACHSAN = mvarPA18_TEN_KHACHSAN
        End Get
        Set(ByVal Value As String)
            mCol(UCase("PA18_TEN_KHACHSAN")) = Value
        End Set
    End Property
    Public Property PA18_DIACHI_KHACHSAN() As String
        Get
            mvarPA18_DIACHI_KHACHSAN = mCol(UCase("PA18_DIACHI_KHACHSAN"))
            PA18_DIACHI_KHACHSAN = mvarPA18_DIACHI_KHACHSAN
        End Get
        Set(ByVal Value As String)
            mCol(UCase("PA18_DIACHI_KHACHSAN")) = Value
        End Set
    End Property
    Public Property PA18_MA_KS() As String
        Get
            mvarPA18_MA_KS = mCol(UCase("PA18_MA_KS"))
            PA18_MA_KS = mvarPA18_MA_KS
        End Get
        Set(ByVal Value As String)
            mCol(UCase("PA18_MA_KS")) = Value
        End Set
    End Property

    Public Property MELREMEX_MA_BO_PHAN() As String
        Get
            mvarMELREMEX_MA_BO_PHAN = mCol(UCase("MELREMEX_MA_BO_PHAN"))
            MELREMEX_MA_BO_PHAN = mvarMELREMEX_MA_BO_PHAN
        End Get
        Set(ByVal Value As String)
            mCol(UCase("MELREMEX_MA_BO_PHAN")) = Value
        End Set
    End Property

    Public Property MELREMEX_DATABASE_NAME() As String
        Get
            mvarMELREMEX_DATABASE_NAME = mCol(UCase("MELREMEX_DATABASE_NAME"))
            MELREMEX_DATABASE_NAME = mvarMELREMEX_DATABASE_NAME
        End Get
        Set(ByVal Value As String)
            mCol(UCase("MELREMEX_DATABASE_NAME")) = Value
        End Set
    End Property
    Public Property MELREMEX_MA_MELREMEX5() As String
        Get
            mvarMELREMEX_MA_MELREMEX5 = mCol(UCase("MELREMEX_MA_MELREMEX5"))
            MELREMEX_MA_MELREMEX5 = mvarMELREMEX_MA_MELREMEX5
        End Get
        Set(ByVal Value As String)
            mCol(UCase("MELREMEX_MA_MELREMEX5")) = Value
        End Set
    End Property


    Public Property MELREMEX_MA_MELREMEX4() As String
        Get
            mvarMELREMEX_MA_MELREMEX4 = mCol(UCase("MELREMEX_MA_MELREMEX4"))
            MELREMEX_MA_MELREMEX4 = mvarMELREMEX_MA_MELREMEX4
        End Get
        Set(ByVal Value As String)
            mCol(UCase("MELREMEX_MA_MELREMEX4")) = Value
        End Set
    End Property

    Public Property MELREMEX_MA_MELREMEX3() As String
        Get
            mvarMELREMEX_MA_MELREMEX3 = mCol(UCase("MELREMEX_MA_MELREMEX3"))
            MELREMEX_MA_MELREMEX3 = mvarMELREMEX_MA_MELREMEX3
        End Get
        Set(ByVal Value As String)
            mCol(UCase("MELREMEX_MA_MELREMEX3")) = Value
        End Set
    End Property

    Public Property MELREMEX_MA_MELREMEX2() As String
        Get
            mvarMELREMEX_MA_MELREMEX2 = mCol(UCase("MELREMEX_MA_MELREMEX2"))
            MELREMEX_MA_MELREMEX2 = mvarMELREMEX_MA_MELREMEX2
        End Get
        Set(ByVal Value As String)
            mCol(UCase("MELREMEX_MA_MELREMEX2")) = Value
        End Set
    End Property

    ''' <summary>
    ''' MELREMEX_MA_MELREMEX1 to MELREMEX_MA_MELREMEX5 are five separate keys. A file that lists
    ''' only some of them leaves the others returning Nothing.
    ''' </summary>
    Public Property MELREMEX_MA_MELREMEX1() As String
        Get
            mvarMELREMEX_MA_MELREMEX1 = mCol(UCase("MELREMEX_MA_MELREMEX1"))
            MELREMEX_MA_MELREMEX1 = mvarMELREMEX_MA_MELREMEX1
        End Get
        Set(ByVal Value As String)
            mCol(UCase("MELREMEX_MA_MELREMEX1")) = Value
        End Set
    End Property

    Public Property MELREMEX_MA_KHOAN_MUC() As String
        Get
            mvarMELREMEX_MA_KHOAN_MUC = mCol(UCase("MELREMEX_MA_KHOAN_MUC"))
            MELREMEX_MA_KHOAN_MUC = mvarMELREMEX_MA_KHOAN_MUC
        End Get
        Set(ByVal Value As String)
            mCol(UCase("MELREMEX_MA_KHOAN_MUC")) = Value
        End Set
    End Property

    Public Property MELREMEX_MA_VU_VIEC() As String
        Get
            mvarMELREMEX_MA_VU_VIEC = mCol(UCase("MELREMEX_MA_VU_VIEC"))
            MELREMEX_MA_VU_VIEC = mvarMELREMEX_MA_VU_VIEC
        End Get
        Set(ByVal Value As String)
            mCol(UCase("MELREMEX_MA_VU_VIEC")) = Value
        End Set
    End Property

    Public Property MELREMEX_MA_TIEN_TE() As String
        Get
            mvarMELREMEX_MA_TIEN_TE = mCol(UCase("MELREMEX_MA_TIEN_TE"))
            MELREMEX_MA_TIEN_TE = mvarMELREMEX_MA_TIEN_TE
        End Get
        Set(ByVal Value As String)
            mCol(UCase("MELREMEX_MA_TIEN_TE")) = Value
        End Set
    End Property

    Public Property MELREMEX_MA_OUTLET() As String
        Get
            mvarMELREMEX_MA_OUTLET = mCol(UCase("MELREMEX_MA_OUTLET"))
            MELREMEX_MA_OUTLET = mvarMELREMEX_MA_OUTLET
        End Get
        Set(ByVal Value As String)
            mCol(UCase("MELREMEX_MA_OUTLET")) = Value
        End Set
    End Property

    Public Property MELREMEX_MA_LOCATION() As String
        Get
            mvarMELREMEX_MA_LOCATION = mCol(UCase("MELREMEX_MA_LOCATION"))
            MELREMEX_MA_LOCATION = mvarMELREMEX_MA_LOCATION
        End Get
        Set(ByVal Value As String)
            mCol(UCase("MELREMEX_MA_LOCATION")) = Value
        End Set
    End Property


    Public Property MELREMEX_MA_TKVT_CO() As String
        Get
            mvarMELREMEX_MA_TKVT_CO = mCol(UCase("MELREMEX_MA_TKVT_CO"))
            MELREMEX_MA_TKVT_CO = mvarMELREMEX_MA_TKVT_CO
        End Get
        Set(ByVal Value As String)
            mCol(UCase("MELREMEX_MA_TKVT_CO")) = Value
        End Set
    End Property


    Public Property MELREMEX_MA_TKVT_NO() As String
        Get
            mvarMELREMEX_MA_TKVT_NO = mCol(UCase("MELREMEX_MA_TKVT_NO"))
            MELREMEX_MA_TKVT_NO = mvarMELREMEX_MA_TKVT_NO
        End Get
        Set(ByVal Value As String)
            mCol(UCase("MELREMEX_MA_TKVT_NO")) = Value
        End Set
    End Property

    Public Property MELREMEX_MA_DVCS() As String
        Get
            mvarMELREMEX_MA_DVCS = mCol(UCase("MELREMEX_MA_DVCS"))
            MELREMEX_MA_DVCS = mvarMELREMEX_MA_DVCS
        End Get
        Set(ByVal Value As String)
            mCol(UCase("MELREMEX_MA_DVCS")) = Value
        End Set
    End Property

    Public Property MELREMEX_MA_KHO() As String
        Get
            mvarMELREMEX_MA_KHO = mCol(UCase("MELREMEX_MA_KHO"))
            MELREMEX_MA_KHO = mvarMELREMEX_MA_KHO
        End Get
        Set(ByVal Value As String)
            mCol(UCase("MELREMEX_MA_KHO")) = Value
        End Set
    End Property

    Public Property PrintPreview() As String
        Get
            ' The property is named PrintPreview but the key is PRINTPREVIEW. From here down the
            ' property names use mixed case, while the properties that read mCol keep upper-case
            ' keys.
            mvarPrintPreview = mCol(UCase("PRINTPREVIEW"))
            PrintPreview = mvarPrintPreview
        End Get
        Set(ByVal Value As String)
            mCol(UCase("PRINTPREVIEW")) = Value
        End Set
    End Property

    Public Property MiniBar() As String
        Get
            mvarMiniBar = mCol(UCase("MINIBAR"))
            MiniBar = mvarMiniBar
        End Get
        Set(ByVal Value As String)
            mCol(UCase("MINIBAR")) = Value
        End Set
    End Property

    Public Property Restaurant() As String
        Get
            mvarRestaurant = mCol(UCase("RESTAURANT"))
            Restaurant = mvarRestaurant
        End Get
        Set(ByVal Value As String)
            mCol(UCase("RESTAURANT")) = Value
        End Set
    End Property


    Public Property Restaurant1() As String
        Get
            mvarRestaurant1 = mCol(UCase("RESTAURANT1"))
            Restaurant1 = mvarRestaurant1
        End Get
        Set(ByVal Value As String)
            mCol(UCase("RESTAURANT1")) = Value
        End Set
    End Property

    Public Property Restaurant2() As String
        Get
            mvarRestaurant2 = mCol(UCase("RESTAURANT2"))
            Restaurant2 = mvarRestaurant2
        End Get
        Set(ByVal Value As String)
            mCol(UCase("RESTAURANT2")) = Value
        End Set
    End Property

    Public Property Restaurant3() As String
        Get
            mvarRestaurant3 = mCol(UCase("RESTAURANT3"))
            Restaurant3 = mvarRestaurant3
        End Get
        Set(ByVal Value As String)
            mCol(UCase("RESTAURANT3")) = Value
        End Set
    End Property

    Public Property Restaurant4() As String
        Get
            mvarRestaurant4 = mCol(UCase("RESTAURANT4"))
            Restaurant4 = mvarRestaurant4
        End Get
        Set(ByVal Value As String)
            mCol(UCase("RESTAURANT4")) = Value
        End Set
    End Property

    Public Property Restaurant5() As String
        Get
            mvarRestaurant5 = mCol(UCase("RESTAURANT5"))
            Restaurant5 = mvarRestaurant5
        End Get
        Set(ByVal Value As String)
            mCol(UCase("RESTAURANT5")) = Value
        End Set
    End Property

    Public Property Restaurant6() As String
        Get
            mvarRestaurant6 = mCol(UCase("RESTAURANT6"))
            Restaurant6 = mvarRestaurant6
        End Get
        Set(ByVal Value As String)
            mCol(UCase("RESTAURANT6")) = Value
        End Set
    End Property

    Public Property Restaurant7() As String
        Get
            mvarRestaurant7 = mCol(UCase("RESTAURANT7"))
            Restaurant7 = mvarRestaurant7
        End Get
        Set(ByVal Value As String)
            mCol(UCase("RESTAURANT7")) = Value
        End Set
    End Property

    Public Property DEF_UserName() As String
        Get
            Try
                ' A SortedList indexer returns Nothing for a missing string key rather than
                ' throwing. A missing DEF_USERNAME therefore yields Nothing here, not "". The
                ' getters below behave the same way.
                mvarDEF_UserName = mCol(UCase("DEF_USERNAME"))
            Catch e As Exception
                mvarDEF_UserName = ""
            End Try
            DEF_UserName = mvarDEF_UserName
        End Get
        Set(ByVal Value As String)
            ' Setting DEF_UserName to "" keeps the key with an empty value, which the getter
            ' returns as "" rather than Nothing.
            mCol(UCase("DEF_USERNAME")) = Value
        End Set
    End Property

    Public Property DEF_PassWord() As String
        Get
            Try
                mvarDEF_PassWord = mCol(UCase("DEF_PASSWORD"))
            Catch e As Exception
                mvarDEF_PassWord = ""
            End Try
            DEF_PassWord = mvarDEF_PassWord
        End Get
        Set(ByVal Value As String)
            mCol(UCase("DEF_PASSWORD")) = Value
        End Set
    End Property

    ''' <summary>
    ''' Load sets this to the startup folder with a trailing "\", and Save builds its file path from
    ''' it. It is not read from or written to the file.
    ''' </summary>
    Public Property PathApp() As String
        Get
            PathApp = mvarPathApp
        End Get
        Set(ByVal Value As String)
            ' Save appends "BHM05.INI" directly, so a value without a trailing "\" changes the
            ' file name: "C:\Conf" makes Save write "C:\ConfBHM05.INI". The next Load resets this
            ' value to the startup folder.
            Me.mvarPathApp = Value
        End Set
    End Property

    Public Property PathBMP() As String
        Get
            Try
                ' The key is PATHBMP, without the underscore used by PATH_REPORTS. A file line
                ' "PATH_BMP=..." is loaded under that key, and this getter does not find it.
                mvarPathBMP = mCol(UCase("PATHBMP"))
            Catch e As Exception
                mvarPathBMP = ""
            End Try
            PathBMP = mvarPathBMP
        End Get
        Set(ByVal Value As String)
            mCol(UCase("PATHBMP")) = Value
        End Set
    End Property

    Public Property ServerName() As String
        Get
            Try
                ' The property is ServerName but the key is SERVER_NAME, with an underscore. A
                ' line "SERVERNAME=..." is loaded under that key, and this getter does not find
                ' it.
                mvarServerName = mCol(UCase("SERVER_NAME"))
            Catch e As Exception
                mvarServerName = ""
            End Try
            ServerName = mvarServerName
        End Get
        Set(ByVal Value As String)
            mCol(UCase("SERVER_NAME")) = Value
        End Set
    End Property

    Public Property PathReports() As String
        Get
            Try
                mVarPathReports = mCol(UCase("PATH_REPORTS"))
            Catch e As Exception
                mVarPathReports = ""
            End Try
            ' Normalises the path to end in "\" so callers can append a file name. "D:\Reports "
            ' becomes "D:\Reports\". A missing key becomes "" after Trim and then "\".
            mVarPathReports = Trim(mVarPathReports)
            If Right(mVarPathReports, 1) <> "\" Then
                mVarPathReports = mVarPathReports & "\"
            End If
            PathReports = mVarPathReports
        End Get
        Set(ByVal Value As String)
            ' The setter stores the value as given. Setting "D:\Reports" makes Save write
            ' "PATH_REPORTS=D:\Reports", and the getter returns "D:\Reports\" both before and
            ' after the round trip.
            mCol(UCase("PATH_REPORTS")) = Value
        End Set
    End Property

    Public Property DatabaseName() As String
        Get
            Try
                mvarDatabaseName = mCol(UCase("DATABASE_NAME"))
            Catch e As Exception
                mvarDatabaseName = ""
            End Try
            DatabaseName = mvarDatabaseName
        End Get
        Set(ByVal Value As String)
            mCol(UCase("DATABASE_NAME")) = Value
        End Set
    End Property
#End Region

#Region "Function"
    ''' <summary>
    ''' Reads BHM05.INI from the startup folder into mCol. Returns False if the file cannot be
    ''' opened or read. Add rejects existing keys, so a second Load keeps the values already held
    ''' and only adds new keys. Keys removed from the file stay in mCol.
    ''' </summary>
    Public Function Load() As Boolean
        ' StartupPath has no trailing separator, so one is added here. Save builds its path from
        ' this value. Before any Load it is "", and Save then writes "BHM05.INI" relative to the
        ' current working directory.
        mvarPathApp = Application.StartupPath & "\"
        ' The reader is declared outside the Try so that the line after End Try can clear it
        ' whether or not opening the file succeeded.
        Dim objStream As StreamReader
        ' A missing file, a locked file or a read error all end in the Catch, so Load returns
        ' False instead of throwing to the caller.
        Try
            'Mo file khai bao bien de Reading
            objStream = New StreamReader(mvarPathApp & "BHM05.INI")

            Dim Str As String
            Do
                ' ReadLine accepts "\r\n", "\n" and "\r" line ends and strips them, so files using
                ' any of these break into lines the same way.
                Str = objStream.ReadLine()
                ' ReadLine returns Nothing at end of file. Passing it on would fail at Str.Trim,
                ' which sits outside the Try in GetKeyValue, and would make Load return False.
                If Str IsNot Nothing Then GetKeyValue(Str)
            Loop Until Str Is Nothing

            objStream.Close()
            ' True means the whole file was read, not that any expected key was present. An empty
            ' file also returns True and leaves mCol as it was.
            Load = True
        Catch e As Exception
            ' Keys added before the failing line stay in mCol, so properties read from them still
            ' return values even when Load returns False.
            Load = False
        End Try
        objStream = Nothing
    End Function


    ''' <summary>
    ''' Splits one line into key and value, trims both, and adds them to mCol. Keys are not
    ''' upper-cased here.
    ''' </summary>
    Private Function GetKeyValue(ByVal Str As String) As Boolean
        Const DLIMITER As String = "="
        ' Every line becomes an entry, including a section header such as "[General]" or a note
        ' such as "; printers". Each is stored as a key with an empty value, and Save writes it
        ' back with "=" appended, as "[General]=".
        Dim Element() As String = Nothing
        'Cat chuoi Str thanh cac chuoi con dua tren ky tu raime
        Element = Split(Str.Trim, DLIMITER, 2)
        ' SortedList.Add throws on a key that is already present. The first occurrence of a key in
        ' the file therefore wins, and later ones are skipped here. Keys keep the case they have
        ' in the file.
        Try
            ' The line is split at its first "=" only, so "PA18_CODE=a=b" stores "a=b" under
            ' PA18_CODE. A line without "=" is stored with an empty value.
            If Element.GetUpperBound(0) = 0 Then
                ' A blank line trims to "", so it is stored once under the empty key. Save writes
                ' it back as a line holding only "=".
                mCol.Add(Element(0).Trim, "")
            ElseIf Element.GetUpperBound(0) = 1 Then
                ' Both parts are trimmed again after the split, so blanks around "=" are dropped.
                ' The line "  SERVER_NAME = HOST01 " is stored as key "SERVER_NAME" with value
                ' "HOST01".
                mCol.Add(Element(0).Trim, Element(1).Trim)
            End If
        Catch e As Exception
            ' Load does not look at this result, so a line rejected here, such as a repeated key,
            ' does not stop the read of the lines after it.
            GetKeyValue = False
        End Try
        Element = Nothing
    End Function

    ''' <summary>
    ''' Returns True only when every entry was written and the file was closed.
    ''' </summary>
    Public Function Save() As Boolean

        ' The writer is declared before the Try so that the line after End Try can reach it on
        ' both the success and the failure path.
        Dim StreamWriter As StreamWriter
        Dim Skey, SValue As String

        ' Opening the writer replaces any existing BHM05.INI, so its old content is gone before
        ' the first entry is written. The text is written as UTF-8, which Load's reader also reads
        ' by default.
        Try
            'Open BHM05.INI to write
            StreamWriter = New StreamWriter(mvarPathApp & "BHM05.INI")
            ' SortedList enumerates by key, so the file is rewritten in key order, not the order
            ' it was read in. Lines that GetKeyValue dropped are lost, and values come back
            ' trimmed.
            For i As Integer = 0 To mCol.Count - 1
                Skey = mCol.GetKey(i).ToString.Trim
                ' Each value must be non-Nothing. ToString on a Nothing entry throws, so Save
                ' returns False, shows the message, and writes no entries after that one.
                SValue = mCol.GetByIndex(i).ToString.Trim
                ' WriteLine ends each entry with the platform line break, which ReadLine in Load
                ' splits on. One entry therefore becomes one line again on the next Load, unless
                ' the value itself holds a break.
                StreamWriter.WriteLine(Skey & "=" & SValue)
            Next
            ' Close flushes the buffered text to disk. Until it runs, the file may hold only part
            ' of the entries.
            StreamWriter.Close()
            Save = True
        Catch ex As Exception
            Save = False
            ' Save reports a failure to the user as well as returning False. Load only returns
            ' False.
            System.Windows.Forms.MessageBox.Show(ex.Message, "Save Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
        StreamWriter = Nothing

    End Function

#End Region

End Class

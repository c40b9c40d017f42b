' Holds a BLColHotelOptions collection behind ColOptions and defines TypePABX, which numbers five
' vendor values from 1 to 5. OpenLine and CloseLine do nothing but return True.
Imports SyviVex
Imports System.Windows.Forms

Public Class PKMPABXInterface
    Public Enum TypePABX
        ALCATEL = 1
        PANASONIC = 2
        SIMENS = 3
        NEC = 4
        SAMSUNG = 5
    End Enum
    Private mvarColOptions As New BLColHotelOptions
    Public Property ColOptions() As BLColHotelOptions
        Get
            ColOptions = mvarColOptions
        End Get
        Set(ByVal Value As BLColHotelOptions)
            mvarColOptions = Value
        End Set
    End Property
    Public Function CloseLine()
        Return True
    End Function
    Public Function OpenLine()
        Return True
    End Function

End Class

''' <summary>
''' The hotel's options as the lock (AlviLio) and PABX interfaces and the restaurant bill (GiaoDichNhaHang) hold
''' them: they create and pass it on, and read none of its members.
''' </summary>
Public Class BLColHotelOptions
End Class

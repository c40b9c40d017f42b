''' <summary>
''' The hotel's options as the lock (019) and PABX interfaces and the restaurant bill (008) hold
''' them: they create and pass it on, and read none of its members.
''' </summary>
Public Class BLColHotelOptions
End Class

' a device found by the USB dongle
Public Class mireZa
    Public Name As String
    Public Manuf As Integer
End Class

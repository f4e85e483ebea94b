''' <summary>
''' Help on the device status that Form1's Check (Button14) writes into Label1.
''' </summary>
Public Class Form16
End Class

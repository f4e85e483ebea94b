''' <summary>
''' Help on the model line (Label3) that Form1's model Check (Button12) writes.
''' </summary>
Public Class Form21
End Class

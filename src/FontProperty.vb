''' <summary>
''' One character's font as DP and KS hand it on: the font name, its size, and the bold, italic
''' and underline flags as "1" or "0".
''' </summary>
Public Class FontProperty
    Public BM As String
    Public RF As Short
    Public XC As String
    Public FV As String
    Public UP As String
End Class

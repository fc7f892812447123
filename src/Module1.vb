''' <summary>
''' Shared state that Window2's timer reads on every tick: the number text, which label shows, and a
''' close request.
''' </summary>
Module Module1
    Public number As String = ""
    Public anzeige As Integer = 0
    Public beenden As Boolean = False
End Module

' Mirrors a value within Min to Max: Max 1250, Min 250 and value 300 give 1200.
Namespace BuisnessLogicLayer
Public Class Globals
    Public Shared Function Inverse(ByVal Max As Integer, ByVal Min As Integer, ByVal Value As Integer) As Integer
        Dim C As Integer = (Max - Value)
        Return (Min + C)
    End Function

End Class
End Namespace

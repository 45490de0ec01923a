' Mirrors a value across a range: Max 2000, Min 500, Value 600 gives 1900.
Namespace BuisnessLogicLayer

Public Class Globals

    Public Shared Function Inverse(ByVal Max As Integer, ByVal Min As Integer, ByVal Value As Integer) As Integer
        Return Min + (Max - Value)
    End Function

End Class
End Namespace

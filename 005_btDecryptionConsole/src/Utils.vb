''' <summary>
''' Returns the larger (Max) or smaller (Min) of two values by their CompareTo result; when the two
''' compare equal, both functions return the second argument.
''' </summary>
Public Class Utils
    ' GENERIC:
    Public Shared Function Max(Of T As IComparable(Of T))(ByVal first As T, ByVal second As T) As T
        If first.CompareTo(second) > 0 Then
            Return first
        Else
            Return second
        End If
    End Function

    ' GENERIC:
    Public Shared Function Min(Of T As IComparable(Of T))(ByVal first As T, ByVal second As T) As T
        If first.CompareTo(second) < 0 Then
            Return first
        Else
            Return second
        End If
    End Function
End Class

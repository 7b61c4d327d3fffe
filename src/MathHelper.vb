' Shared helper for tolerance comparisons; the private constructor prevents instances.
Option Explicit On

Public Class MathHelper
    Private Sub New()
    End Sub


    Public Shared Function IsInTolerance(ByVal q1 As Single, ByVal q2 As Single, ByVal tolerance As Single) As Boolean
        ' Inclusive: values exactly tolerance apart still match.
        Return Math.Abs(q1 - q2) <= tolerance
    End Function
End Class

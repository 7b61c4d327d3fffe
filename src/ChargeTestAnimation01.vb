Option Explicit On

''' <summary>
''' An animation test: the scope's charges move along their own net forces, frame by frame.
''' </summary>
Public Class ChargeTestAnimation01
    Private Const FrameCount As Integer = 100

    ''' <summary>
    ''' Each frame computes every force before any charge moves, then steps each charge by its
    ''' Force as DrawParticleLine steps a field line: the magnitude divided by 100000 into pixels,
    ''' capped at MaxFieldSize / 100000 as CalcField caps the field. The scope repaints each frame.
    ''' </summary>
    Public Sub Animate(ByVal scope As ChargeScope)
        For frame As Integer = 1 To FrameCount
            Dim charges As List(Of Charge) = scope.GetCharges()
            For Each c As Charge In charges
                scope.CalcForce(c)
            Next

            For Each c As Charge In charges
                Dim f As Force = DirectCast(c.Children(0), Force)
                f.Magnitude = Math.Min(scope.MaxFieldSize, f.Magnitude) / 100000
                Dim pf As PointF = f.Components
                c.X += CType(pf.X, Integer)
                c.Y += CType(pf.Y, Integer)
            Next

            scope.Refresh()
        Next
    End Sub
End Class

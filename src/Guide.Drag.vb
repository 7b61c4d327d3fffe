Option Explicit On

Partial Public Class Guide
    ''' <summary>
    ''' Moves what the drag began on by (dx, dy): a handle moves its own end, the line moves both
    ''' ends. The line is then updated so that it is hit where it is drawn.
    ''' </summary>
    Public Overrides Sub DragBy(ByVal dx As Integer, ByVal dy As Integer)
        MyBase.DragBy(dx, dy)
        For Each type As HandleTypes In New HandleTypes() {HandleTypes.StartHandle, HandleTypes.EndHandle}
            If curDragHandle = type Or curDragHandle = HandleTypes.EntireLine Then
                HandlePoint(type) = New Point(HandlePoint(type).X + dx, HandlePoint(type).Y + dy)
            End If
        Next
        lineInfo.Update(Location, EndPoint)
    End Sub

    Partial Private Structure ParametricLine
        ''' <summary>
        ''' Sets the line through both points, so that GetPoint(0) is p0 and GetPoint(1) is p1.
        ''' </summary>
        Public Sub Update(ByVal p0 As Point, ByVal p1 As Point)
            r0 = p0
            u = New Point(p1.X - p0.X, p1.Y - p0.Y)
        End Sub
    End Structure
End Class

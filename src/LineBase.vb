' Base for entities that run from Location to EndPoint.
Option Explicit On

Public MustInherit Class LineBase
    Inherits Entity

    Public Property EndPoint() As Point
        Get
            Return _endPoint
        End Get
        Set(ByVal value As Point)
            _endPoint = value
        End Set
    End Property
    Private _endPoint As Point

    Public Overrides Function GetBoundingBox() As System.Drawing.Rectangle
        ' Width and height are end minus start, so either can be negative.
        Return New Rectangle(X, Y, EndPoint.X - X, EndPoint.Y - Y)
    End Function
End Class

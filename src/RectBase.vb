' Base for rectangle entities defined by Location and a Size that may be negative, for example
' while dragging toward the upper left.
Option Explicit On

Public MustInherit Class RectBase
    Inherits Entity

    Public Property Size() As Size
        Get
            Return _size
        End Get
        Set(ByVal value As Size)
            _size = value
        End Set
    End Property
    Private _size As Size

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal location As Point, ByVal size As Size)
        MyBase.New()
        Me.Location = location
        Me.Size = size
    End Sub

    Public Overrides Function GetBoundingBox() As System.Drawing.Rectangle
        ' Flips negative extents: Location (50,50) with Size (-20,10) becomes (30,50,20,10).
        Dim r As New Rectangle(Location, Size)
        If r.Width < 0 Then
            r.X += r.Width
            r.Width = -r.Width
        End If

        If r.Height < 0 Then
            r.Y += r.Height
            r.Height = -r.Height
        End If
        Return r
    End Function
End Class

' Draws a selection rectangle: a red outline, four small red corner squares and a faint
' translucent red fill.
Option Explicit On

Public Class RubberBand
    Inherits RectBase

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal location As Point, ByVal size As Size)
        MyBase.New(location, size)
    End Sub

    Public Overrides Sub Draw(ByVal g As Graphics)
        ' The normalized bounding box keeps drawing correct when the band is dragged up or left.
        Dim rect As Rectangle = Me.GetBoundingBox
        g.DrawRectangle(Pens.Red, rect)

        rect.Location = New Point(rect.X + 1, rect.Y + 1)
        rect.Size = New Size(rect.Size.Width - 2, rect.Size.Height - 2)
        g.FillRectangle(Brushes.Red, rect.X - 3, rect.Y - 2, 4, 4)
        g.FillRectangle(Brushes.Red, rect.X - 3, rect.Y + rect.Height - 1, 4, 4)
        g.FillRectangle(Brushes.Red, rect.X + rect.Width - 1, rect.Y - 2, 4, 4)
        g.FillRectangle(Brushes.Red, rect.X + rect.Width - 1, rect.Y + rect.Height - 1, 4, 4)

        rect.Location = New Point(rect.X + 2, rect.Y + 1)
        rect.Size = New Size(rect.Size.Width - 4, rect.Size.Height - 2)
        ' An alpha of 20 out of 255 lets the content beneath show through the fill.
        Using b As New SolidBrush(Color.FromArgb(20, 255, 0, 0))
            g.FillRectangle(b, rect)
        End Using

    End Sub

End Class

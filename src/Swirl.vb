' Renders Bmp at Location, unscaled.
Option Explicit On


Public Class Swirl
    Inherits RectBase


    Public Property Bmp() As Bitmap
        Get
            Return _bmp
        End Get
        Set(ByVal value As Bitmap)
            _bmp = value
        End Set
    End Property
    Private _bmp As Bitmap
    Public forces As List(Of Force)

    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics)

        ' Bmp and forces must both be set before Draw, or creating the Graphics and the loop fail.
        Using bmpBaseGrfx As Graphics = Graphics.FromImage(Bmp)
            For Each forceEntity As Force In forces

            Next
        End Using
        g.DrawImage(Bmp, Location)
    End Sub
End Class

' Represents a force vector of Magnitude and Direction, drawn as a blue line; Direction is in
' radians because it goes straight to Math.Cos and Math.Sin. The line starts at Parent's Location
' when Parent is set, and at the Force's own Location otherwise. Components and Draw both negate
' the sine, so positive angles point up on screen, where Y grows downward.
Option Explicit On

<Serializable()> _
Public Class Force
    Inherits Entity

    Private Shared headArrow As Bitmap

    ''' <summary>
    ''' Builds one 4 by 4 blue triangle bitmap shared by every Force, the first time the class is
    ''' used.
    ''' </summary>
    Shared Sub New()
        Dim scale As Integer = 4
        headArrow = New Bitmap(scale, scale)

        Using g As Graphics = Graphics.FromImage(headArrow)
            g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

            g.FillPolygon(Brushes.Blue, New Point() {New Point(0, scale), New Point(scale, scale), New Point(scale / 2, 0)})
        End Using
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Excluded from XML serialization, so a reloaded Force has no Parent and draws from its own
    ''' Location.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property Parent() As Entity
        Get
            Return _parent
        End Get
        Set(ByVal value As Entity)
            _parent = value
        End Set
    End Property
    Private _parent As Entity


    ''' <summary>
    ''' Represents the magnitude of the Force.
    ''' </summary>
    Public Property Magnitude() As Double
        Get
            Return _magnitude
        End Get
        Set(ByVal value As Double)
            _magnitude = value
        End Set
    End Property
    Private _magnitude As Double

    ''' <summary>
    ''' Represents the direction of the Force.
    ''' </summary>
    Public Property Direction() As Double
        Get
            Return _direction
        End Get
        Set(ByVal value As Double)
            _direction = value
        End Set
    End Property
    Private _direction As Double

    Public ReadOnly Property Components() As PointF
        Get
            Dim theta As Single = Direction
            ' Example: Magnitude 10 with Direction pi/2 gives (0, -10), which points straight up
            ' on screen.
            Return New PointF(Magnitude * Math.Cos(theta), Magnitude * -Math.Sin(theta))
        End Get
    End Property

    Public Function Clone() As Force
        Dim result As New Force()
        result.Location = Me.Location
        result.Magnitude = Me.Magnitude
        result.Direction = Me.Direction
        result.Index = Me.Index
        ' Parent is the same object, not a copy.
        result.Parent = Me.Parent
        Return result
    End Function

    ''' <summary>
    ''' Draws the Force.
    ''' </summary>
    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics)

        Dim loc1 As PointF
        Dim loc2 As PointF
        If Me.Parent Is Nothing Then
            loc1 = Me.Location
        Else
            loc1 = Me.Parent.Location
        End If
        If Double.IsNaN(Direction) Or Double.IsNaN(Magnitude) Then Return

        ' Dividing by 100000 turns magnitude into pixels: Magnitude 500000 at Direction 0 draws a
        ' 5-pixel line to the right.
        loc2 = New PointF(loc1.X + CSng(Magnitude * Math.Cos(Direction)) / 100000, _
                          loc1.Y + CSng(Magnitude * -Math.Sin(Direction)) / 100000)


        g.DrawLine(Pens.Blue, loc1.X, loc1.Y, loc2.X, loc2.Y)
    End Sub

    ''' <summary>
    ''' Gets the bounding box for the Force.
    ''' </summary>
    Public Overrides Function GetBoundingBox() As System.Drawing.Rectangle
        ' Nothing yields an empty Rectangle at (0,0).
        Return Nothing
    End Function

    ''' <summary>
    ''' Makes the Magnitude a unit vector.
    ''' </summary>
    Public Sub Normalize()
        ' Keeps only the sign: zero and NaN stay as they are, and Direction is unchanged.
        If Magnitude < 0 Then
            Magnitude = -1
        ElseIf Magnitude > 0 Then
            Magnitude = 1
        End If
    End Sub
End Class

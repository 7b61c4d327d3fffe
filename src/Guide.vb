' Draws a green guide line from Location to EndPoint with square handles at both ends, and lets
' the user drag either handle or the whole line. TryBeginDrag hit-tests the handles first, then
' the line through lineInfo, and records the chosen part in curDragHandle for later drag calls.
' Hit tests use a 6-pixel handle square and a 6-pixel tolerance on each axis.
Option Explicit On

Partial Public Class Guide
    Inherits LineBase
    Public Sub New()
        ' Entity's constructor has already set Location to (10,10), so the guide starts as a
        ' horizontal line to (110,10).
        EndPoint = New Point(X + 100, Y)
        Me._draggable = True
        lineInfo.Update(Location, EndPoint)
    End Sub


    Private Enum HandleTypes
        StartHandle
        EndHandle
        EntireLine
    End Enum

    Private Const HandleSize As Integer = 6
    Private Const LineTolerance As Integer = HandleSize

    Private Property HandlePoint(ByVal type As HandleTypes) As Point
        Get
            ' EntireLine has no single point, so the getter then returns an empty Point and the
            ' setter does nothing.
            If type = HandleTypes.StartHandle Then
                Return Location
            ElseIf type = HandleTypes.EndHandle Then
                Return EndPoint
            End If
        End Get

        Set(ByVal value As Point)
            If type = HandleTypes.StartHandle Then Location = value
            If type = HandleTypes.EndHandle Then EndPoint = value
        End Set
    End Property

    Private Function GetDragHandle(ByVal type As HandleTypes) As Rectangle
        Dim p As Point = HandlePoint(type)
        ' Centers the square on the point: (10,10) gives (7,7,6,6).
        Return New Rectangle(p.X - (HandleSize \ 2), p.Y - (HandleSize \ 2), HandleSize, HandleSize)
    End Function

    Public Overrides Sub Draw(ByVal g As Graphics)
        g.DrawLine(Pens.Green, X, Y, EndPoint.X, EndPoint.Y)
        g.FillRectangle(Brushes.Green, GetDragHandle(HandleTypes.StartHandle))
        g.FillRectangle(Brushes.Green, GetDragHandle(HandleTypes.EndHandle))
    End Sub

    Private curDragHandle As HandleTypes


    Public Overrides Function TryBeginDrag(ByVal x As Integer, ByVal y As Integer) As Boolean
        ' The start handle is tested first, so where the two handles overlap, a click grabs the
        ' start.
        If GetDragHandle(HandleTypes.StartHandle).Contains(x, y) Then
            curDragHandle = HandleTypes.StartHandle
            Me.Dragging = True
            Return True
        End If

        If GetDragHandle(HandleTypes.EndHandle).Contains(x, y) Then
            curDragHandle = HandleTypes.EndHandle
            Me.Dragging = True
            Return True
        End If

        If lineInfo.IsOnLine(New Point(x, y)) Then
            curDragHandle = HandleTypes.EntireLine
            Me.Dragging = True
            Return True
        End If
        Return False
    End Function

    Private lineInfo As ParametricLine


    Partial Private Structure ParametricLine
        Public r0 As Point
        Public u As Point

        ''' <summary>
        ''' t comes from the longer axis of u, X on a tie, so a click beside a steep line stays near
        ''' it. A zero direction vector never matches. t is not limited to 0..1, so the whole
        ''' infinite line counts.
        ''' </summary>
        Public Function IsOnLine(ByVal pt As Point) As Boolean
            Dim t As Single

            ' Example: with r0 (10,10) and u (100,0), a click at (60,14) gives t 0.5 and sample
            ' (60,10). Both offsets are within 6, so it matches.
            If u.X <> 0 And Math.Abs(u.X) >= Math.Abs(u.Y) Then
                t = CSng((pt.X - r0.X) / u.X)
            ElseIf u.Y <> 0 Then
                t = CSng((pt.Y - r0.Y) / u.Y)
            Else
                Return False
            End If

            Dim SamplePoint As PointF = GetPoint(t)
            Return MathHelper.IsInTolerance(SamplePoint.X, pt.X, LineTolerance) And _
                MathHelper.IsInTolerance(SamplePoint.Y, pt.Y, LineTolerance)
        End Function

        Public Function GetPoint(ByVal t As Single) As PointF
            Return New PointF(r0.X + t * u.X, r0.Y + t * u.Y)
        End Function
    End Structure

    Private Structure SlopeIntercept
        ''' <summary>
        ''' m and b are aliases for the Slope and Intercept fields.
        ''' </summary>
        Public Property m() As Single
            Get
                Return Slope
            End Get
            Set(ByVal value As Single)
                Slope = value
            End Set
        End Property
        Public Slope As Single

        Public Property b() As Single
            Get
                Return Intercept
            End Get
            Set(ByVal value As Single)
                Intercept = value
            End Set
        End Property
        Public Intercept As Single

        Public Sub Update(ByVal p0 As Point, ByVal p1 As Point)
            Dim dx As Single = p1.X - p0.X
            If dx = 0 Then
                ' Vertical segments take m = Integer.MaxValue rather than dividing by zero.
                m = Integer.MaxValue
            Else
                m = CSng(p1.Y - p0.Y) / dx
            End If

            b = p0.Y - m * p0.X
        End Sub

        Public Function IsOnLine(ByVal p As Point) As Boolean
            ' Measures only vertical distance to y = m x + b, within LineTolerance.
            Return MathHelper.IsInTolerance(p.Y, p.X * m + b, LineTolerance)
        End Function
    End Structure
End Class

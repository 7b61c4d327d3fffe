' Models a draggable point charge whose sign and strength both live in one signed ChargeValue,
' with IsPositive and Size acting as views onto it. Draw paints any children first, then a filled
' disc (orange when positive, light blue when negative) with a plus or minus sign, all sized from
' GetBoundingBox. Zero counts as positive throughout.
Option Explicit On

<Serializable()> _
Public Class Charge
    Inherits Entity

    Public Sub New()
        _size = 2
        ' New charges start at +2, which gives a sign radius of 3 pixels.
        _chargeValue = 2
        _draggable = True
    End Sub

    Public Sub New(ByVal x As Integer, ByVal y As Integer)
        Me.New()
        Me.Location = New Point(x, y)
    End Sub

    Public Sub New(ByVal x As Integer, ByVal y As Integer, ByVal positive As Boolean)
        ' The default constructor runs first, so the charge keeps magnitude 2 and only its sign
        ' can change.
        Me.New()
        Me.Location = New Point(x, y)
        Me.IsPositive = positive
    End Sub

    Public Function Clone() As Charge
        Return Cloner.CreateClone(Me)
    End Function

    Public Function CloneWithoutChildren() As Charge
        ' The new Charge gets an empty Children list from Entity and Draggable True from its
        ' constructor.
        Dim result As New Charge()
        result.Location = Me.Location
        result.Size = Me.Size
        ' ChargeValue is copied after Size because Size rounds to Integer; this restores any
        ' fraction, and the later IsPositive set then finds the sign already matching.
        result.ChargeValue = Me.ChargeValue
        result.Dragging = Me.Dragging
        result.DrawChildren = Me.DrawChildren
        result.Index = Me.Index
        result.IsPositive = Me.IsPositive

        Return result

    End Function

    Private _size As Integer
    Private _isPositive As Boolean
    Private _chargeValue As Double

    Public Property ChargeValue() As Double
        Get
            Return _chargeValue
        End Get
        Set(ByVal value As Double)
            _chargeValue = value
        End Set
    End Property

    Public Property IsPositive() As Boolean
        Get
            Return ChargeValue >= 0
        End Get
        Set(ByVal value As Boolean)
            ' Flips the sign only when it disagrees. A zero charge negates to zero, so it still
            ' reads as positive after setting False.
            If ChargeValue < 0 And value = True Then
                ChargeValue = -ChargeValue
            ElseIf ChargeValue >= 0 And value = False Then
                ChargeValue = -ChargeValue
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps onto ChargeValue. Reading rounds it to Integer. Setting it replaces the whole charge,
    ''' sign included. Saved files hold ChargeValue alone, so a fraction is not rounded away.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property Size() As Integer
        Get
            Return ChargeValue
        End Get
        Set(ByVal value As Integer)
            ChargeValue = value
        End Set
    End Property

    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics)
        Draw(g, Color.Black)
    End Sub

    Public Overloads Sub Draw(ByVal g As System.Drawing.Graphics, ByVal ringColor As Color)
        If Me.DrawChildren Then
            ' Children are drawn before the disc, so the charge paints over them.
            For Each child As Entity In Me.Children
                child.Draw(g)
            Next
        End If


        Dim r As Rectangle = GetBoundingBox()

        If IsPositive Then
            g.FillEllipse(Brushes.Orange, r)
        Else
            g.FillEllipse(Brushes.LightBlue, r)
        End If

        ' This is the same radius as GetBoundingBox but without its 4-pixel margin, so the sign
        ' fits inside the ring.
        Dim origRadius As Integer = Math.Abs(Size) + 1


        Using p As New Pen(ringColor)
            g.DrawLine(p, (Me.Location.X - origRadius), Me.Location.Y, (Me.Location.X + origRadius), Me.Location.Y)
            ' The horizontal stroke is always drawn; the vertical stroke is added only when
            ' positive, so the strokes form a plus or a minus.
            If IsPositive Then
                g.DrawLine(p, Me.Location.X, (Me.Location.Y - origRadius), Me.Location.X, (Me.Location.Y + origRadius))
            End If

            g.DrawEllipse(p, r)
        End Using
    End Sub

    Public Overrides Function GetBoundingBox() As System.Drawing.Rectangle
        Dim tol As Integer = 4
        Dim radius As Integer = Math.Abs(Size) + 1
        ' Example: Size 2 gives radius 3, so a charge at (50,50) has the box (43,43,14,14).
        Dim r As New Rectangle(X - (radius + tol), Y - (radius + tol), radius * 2 + (tol * 2), radius * 2 + (tol * 2))
        Return r
    End Function
End Class

Option Explicit On

''' <summary>
''' A saved view: its charges, the scope size they were placed in, and the line settings.
''' </summary>
Public Class ChargeConfig
    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property
    Private _name As String

    Public Property Charges() As List(Of Charge)
        Get
            Return _charges
        End Get
        Set(ByVal value As List(Of Charge))
            _charges = value
        End Set
    End Property
    Private _charges As New List(Of Charge)

    ''' <summary>
    ''' The scope's client size when saved, so that loading can rescale the positions.
    ''' </summary>
    Public Property ViewSize() As Size
        Get
            Return _viewSize
        End Get
        Set(ByVal value As Size)
            _viewSize = value
        End Set
    End Property
    Private _viewSize As Size

    Public Property DrawChargeForces() As Boolean
        Get
            Return _drawChargeForces
        End Get
        Set(ByVal value As Boolean)
            _drawChargeForces = value
        End Set
    End Property
    Private _drawChargeForces As Boolean

    Public Property DrawFieldLines() As Boolean
        Get
            Return _drawFieldLines
        End Get
        Set(ByVal value As Boolean)
            _drawFieldLines = value
        End Set
    End Property
    Private _drawFieldLines As Boolean

    Public Property DrawFieldVectors() As Boolean
        Get
            Return _drawFieldVectors
        End Get
        Set(ByVal value As Boolean)
            _drawFieldVectors = value
        End Set
    End Property
    Private _drawFieldVectors As Boolean
End Class

Option Explicit On

''' <summary>
''' Base class for canvas objects. Because it is Serializable, every field, Children included, must
''' be serializable too.
''' </summary>
<Serializable()> _
Public MustInherit Class Entity
    ''' <summary>
    ''' Draws the object using the specified Graphics object.
    ''' </summary>
    Public MustOverride Sub Draw(ByVal g As Graphics)

    ''' <summary>
    ''' Gets the bounding box for the object.
    ''' </summary>
    Public MustOverride Function GetBoundingBox() As Rectangle

    ''' <summary>
    ''' This runs before subclass constructors, so they already see Location (10,10).
    ''' </summary>
    Public Sub New()
        Location = New Point(10, 10)
    End Sub

    ''' <summary>
    ''' Gets whether the Entity can be dragged.
    ''' </summary>
    Public ReadOnly Property Draggable() As Boolean
        Get
            Return _draggable
        End Get
    End Property
    ''' <summary>
    ''' Protected so that subclasses can turn dragging on in their constructors. It defaults to
    ''' False.
    ''' </summary>
    Protected _draggable As Boolean = False

    ''' <summary>
    ''' Gets or sets the Entity's dragging state.
    ''' </summary>
    Public Property Dragging() As Boolean
        Get
            Return _dragging
        End Get
        Set(ByVal value As Boolean)
            _dragging = value
        End Set
    End Property
    Private _dragging As Boolean = False

    ''' <summary>
    ''' Gets or sets the Entity's children
    ''' </summary>
    ''' <remarks>Not to be confused with Parent.</remarks>
    Public Property Children() As List(Of Entity)
        Get
            Return _children
        End Get
        Set(ByVal value As List(Of Entity))
            _children = value
        End Set
    End Property
    Private _children As New List(Of Entity)

    ''' <summary>
    ''' Gets or sets the Draw Order
    ''' </summary>
    Public Property Index() As Integer
        Get
            Return _index
        End Get
        Set(ByVal value As Integer)
            _index = value
        End Set
    End Property
    ''' <summary>
    ''' This value is only stored here. Nothing in this class sorts entities by it.
    ''' </summary>
    Private _index As Integer

    ''' <summary>
    ''' Represents the x-coordinate of Entity's Location.
    ''' </summary>
    Public Property X() As Integer
        Get
            Return _location.X
        End Get
        Set(ByVal value As Integer)
            _location.X = value
        End Set
    End Property

    ''' <summary>
    ''' Represents the y-coordinate of the entity's Location.
    ''' </summary>
    Public Property Y() As Integer
        Get
            Return _location.Y
        End Get
        Set(ByVal value As Integer)
            _location.Y = value
        End Set
    End Property

    ''' <summary>
    ''' Gets/sets the Location of the entity.
    ''' </summary>
    Public Property Location() As Point
        Get
            Return _location
        End Get
        Set(ByVal value As Point)
            _location = value
        End Set
    End Property
    Private _location As Point

    Public Property DrawChildren() As Boolean
        Get
            Return _drawChildren
        End Get
        Set(ByVal value As Boolean)
            _drawChildren = value
        End Set
    End Property
    Private _drawChildren As Boolean

    ''' <summary>
    ''' Determines whether or not dragging can begin based on parameters.
    ''' </summary>
    ''' <param name="x">An x-coordinate.</param>
    ''' <param name="y">A y-coordinate.</param>
    ''' <returns>Whether or not dragging can begin.</returns>
    Public Overridable Function TryBeginDrag(ByVal x As Integer, ByVal y As Integer) As Boolean
        ' Entities that don't override this can never start a drag.
        Return False
    End Function

    ''' <summary>
    ''' Allows dragging of an Entity.
    ''' </summary>
    ''' <param name="dx">Delta x-coordinate.</param>
    ''' <param name="dy">Delta y-coordinate.</param>
    Public Overridable Sub DragBy(ByVal dx As Integer, ByVal dy As Integer)
        ' The base version only checks Draggable and moves nothing, so overrides must do the
        ' moving. Callers should check Draggable first, because this throws when it is False.
        If Me.Draggable = False Then Throw New ApplicationException("Not allowed because Draggable is set to False")
    End Sub

    ''' <summary>
    ''' Ends the dragging state.
    ''' </summary>
    Public Overridable Sub EndDrag()
        ' The exception comes before Dragging is cleared, so a non-draggable entity keeps its
        ' flag.
        If Me.Draggable = False Then Throw New ApplicationException("Not allowed because Draggable is set to False")
        Me.Dragging = False
    End Sub
End Class

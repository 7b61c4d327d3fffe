''' <summary>
''' The rules that the jobs rest on: the field and the forces, the guide's dragging, the
''' animation's steps and the saved configurations.
''' </summary>
Public Class RuleTests
    ''' <summary>
    ''' Each field points away from a positive charge and toward a negative one. For the positive
    ''' charge at (100, 100), a point to the right gets X &gt; 0 and a point above gets Y &lt; 0.
    ''' </summary>
    <Fact()> _
    Public Sub FieldPointsAwayFromPositiveAndTowardNegativeCharges()
        Dim positive = ScopeWith(New Charge(100, 100, True))
        Assert.True(positive.CalcField(New Point(150, 100)).Components.X > 0)
        Assert.True(positive.CalcField(New Point(100, 50)).Components.Y < 0)
        Dim negative = ScopeWith(New Charge(100, 100, False))
        Assert.True(negative.CalcField(New Point(150, 100)).Components.X < 0)
    End Sub

    ''' <summary>
    ''' At 3 px from the charge the field hits the cap and equals MaxFieldSize. With the cap lifted,
    ''' the expected value at 20 px is 8.9875E9 × 2 / 400 = 44937500. Doubling the distance to 40 px
    ''' must quarter it.
    ''' </summary>
    <Fact()> _
    Public Sub FieldFallsWithTheSquareOfTheDistanceAndStopsAtMaxFieldSize()
        Dim scope = ScopeWith(New Charge(0, 0, True))
        Assert.Equal(scope.MaxFieldSize, scope.CalcField(New Point(3, 0)).Magnitude)
        scope.MaxFieldSize = Integer.MaxValue
        Dim near = scope.CalcField(New Point(20, 0)).Magnitude
        Assert.Equal(8.9875E9 * 2 / 20 ^ 2, near, 3)
        Assert.Equal(4, near / scope.CalcField(New Point(40, 0)).Magnitude, 6)
    End Sub

    ''' <summary>
    ''' The two opposite charges are 100 px apart, so the expected force is 8.9875E9 × 2 × 2 / 10000
    ''' = 3595000. It pulls plus toward minus, so X &gt; 0, and a like charge below pushes plus
    ''' upward, so Y &lt; 0.
    ''' </summary>
    <Fact()> _
    Public Sub ForceAttractsUnlikeAndRepelsLikeCharges()
        Dim plus As New Charge(100, 100, True), minus As New Charge(200, 100, False), other As New Charge(100, 200, True)
        Dim scope = ScopeWith(plus, minus)
        scope.CalcForce(plus)
        Dim f = DirectCast(plus.Children.Single(), Force)
        Assert.Equal(8.9875E9 * 2 * 2 / 100 ^ 2, f.Magnitude, 3)
        Assert.True(f.Components.X > 0)

        scope = ScopeWith(plus, other)
        scope.CalcForce(plus)
        ' Single after a second CalcForce shows that the call replaces the charge's Force rather
        ' than adding another.
        Assert.True(DirectCast(plus.Children.Single(), Force).Components.Y < 0)
    End Sub

    ''' <summary>
    ''' A charge of value 0 must carry the field at its own place as its force, equal in size and
    ''' direction. The cap is lifted so that neither value is clamped.
    ''' </summary>
    <Fact()> _
    Public Sub ZeroTestChargeFeelsTheField()
        Dim test As New Charge(130, 140) With {.ChargeValue = 0}
        Dim scope = ScopeWith(New Charge(100, 100, True), New Charge(200, 120, False), test)
        scope.MaxFieldSize = Integer.MaxValue
        scope.CalcForce(test)
        Dim force = DirectCast(test.Children.Single(), Force), field = scope.CalcField(test.Location)
        Assert.Equal(field.Magnitude, force.Magnitude, 3)
        Assert.Equal(field.Direction, force.Direction, 6)
    End Sub

    ''' <summary>
    ''' The scope holds no charges and the guide is its only entity, so every mouse press lands on
    ''' the guide or on empty space.
    ''' </summary>
    Private Shared Function ScopeHolding(ByVal g As Guide) As ChargeScope
        Dim scope = ScopeWith()
        scope.Entities.Add(g)
        Return scope
    End Function

    ''' <summary>
    ''' The guide starts from (10, 10) to (110, 10), and the first press hits its end handle. After
    ''' the end is moved to (13, 210), the line's halfway point is (11.5, 110). The press at (15,
    ''' 110), about 3.5 px from that point, must still grab the guide, which needs the line to have
    ''' been updated on the drag.
    ''' </summary>
    <Fact()> _
    Public Sub DraggingAGuideHandleMovesOnlyThatEnd()
        Dim g As New Guide()
        Dim scope = ScopeHolding(g)
        Drag(scope, New Point(110, 10), New Point(115, 30), New Point(120, 40))
        Assert.Equal({New Point(10, 10), New Point(120, 40)}, {g.Location, g.EndPoint})
        Drag(scope, New Point(120, 40), New Point(13, 210))
        Raise(scope, "OnMouseDown", Mouse(New Point(15, 110)))
        Assert.True(g.Dragging)
    End Sub

    ''' <summary>
    ''' The drag begins mid-line, so the whole line moves by (10, 40), taking both ends along. The
    ''' press at (80, 52), 2 px below the moved line, must grab it.
    ''' </summary>
    <Fact()> _
    Public Sub DraggingAGuideLineMovesItWholeAndItIsHitWhereItNowIs()
        Dim g As New Guide()
        Dim scope = ScopeHolding(g)
        Drag(scope, New Point(60, 10), New Point(70, 50))
        Assert.Equal({New Point(20, 50), New Point(120, 50)}, {g.Location, g.EndPoint})
        Raise(scope, "OnMouseDown", Mouse(New Point(80, 52)))
        Assert.True(g.Dragging)
    End Sub

    ''' <summary>
    ''' The press lies 50 px below the guide, so it must leave the guide alone and start a rubber
    ''' band.
    ''' </summary>
    <Fact()> _
    Public Sub PressAwayFromAGuideStartsARubberBandInstead()
        Dim g As New Guide()
        Dim scope = ScopeHolding(g)
        Raise(scope, "OnMouseDown", Mouse(New Point(60, 60)))
        Assert.False(g.Dragging)
        Assert.Single(scope.Entities.OfType(Of RubberBand)())
    End Sub

    ''' <summary>
    ''' Opposite charges 100 px apart must end closer but not cross over, with a gap between 0 and
    ''' 99. Their Y stays at 100 because the forces are horizontal.
    ''' </summary>
    <Fact()> _
    Public Sub AnimationBringsUnlikeChargesCloser()
        Dim plus As New Charge(100, 100) With {.ChargeValue = 1}, minus As New Charge(200, 100) With {.ChargeValue = -1}
        Call New ChargeTestAnimation01().Animate(ScopeWith(plus, minus))
        Assert.InRange(minus.X - plus.X, 0, 99)
        Assert.Equal({100, 100}, {plus.Y, minus.Y})
    End Sub

    ''' <summary>
    ''' A charge with no neighbours must not move in any of the frames.
    ''' </summary>
    <Fact()> _
    Public Sub AnimationLeavesALoneChargeWhereItIs()
        Dim c As New Charge(100, 100) With {.ChargeValue = 1}
        Call New ChargeTestAnimation01().Animate(ScopeWith(c))
        Assert.Equal(New Point(100, 100), c.Location)
    End Sub

    ''' <summary>
    ''' A zero test charge 20 px right of a positive charge must be pushed further right. The
    ''' positive charge, whose only neighbour carries no charge, must stay at (100, 100).
    ''' </summary>
    <Fact()> _
    Public Sub AnimationDrivesATestChargeAwayFromAPositiveCharge()
        Dim plus As New Charge(100, 100) With {.ChargeValue = 1}, test As New Charge(120, 100) With {.ChargeValue = 0}
        Call New ChargeTestAnimation01().Animate(ScopeWith(plus, test))
        Assert.True(test.X > 120)
        Assert.Equal(New Point(100, 100), plus.Location)
    End Sub

    ''' <summary>
    ''' The round trip goes through a real file and separate instances, so nothing carries over in
    ''' memory. The view was saved at 200 × 100 and is loaded into 400 × 300. X is scaled by 2, so
    ''' 50 becomes 100, and Y by 3, so 20 becomes 60; the value and all three draw settings come
    ''' back.
    ''' </summary>
    <Fact()> _
    Public Sub SavedConfigLoadsBackRescaledWithItsSettings()
        Dim config As New ChargeConfig() With {.Name = "two", .ViewSize = New Size(200, 100), .DrawChargeForces = True, .DrawFieldLines = False, .DrawFieldVectors = True}
        config.Charges.Add(New Charge(50, 20) With {.ChargeValue = -1.5})
        Dim path = IO.Path.GetTempFileName()
        Dim saved As New ApplicationState()
        saved.ChargeConfigs.Add(config)
        saved.SaveChargeConfigs(path)
        Dim loaded As New ApplicationState()
        loaded.LoadChargeConfigs(path)

        Dim scope = ScopeWith()
        scope.LoadChargeConfig(loaded.ChargeConfigs.Single(), New Size(400, 300))
        Dim c = scope.GetCharges().Single()
        Assert.Equal(New Point(100, 60), c.Location)
        Assert.Equal(-1.5, c.ChargeValue)
        Assert.Equal({True, False, True}, {scope.DrawChargeForces, scope.DrawFieldLines, scope.DrawFieldVectors})
    End Sub

    ''' <summary>
    ''' A random name in the temp directory is taken as absent, so loading must return early and
    ''' leave the new instance's list empty.
    ''' </summary>
    <Fact()> _
    Public Sub MissingConfigFileLeavesTheListEmpty()
        Dim state As New ApplicationState()
        state.LoadChargeConfigs(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName()))
        Assert.Empty(state.ChargeConfigs)
    End Sub
End Class

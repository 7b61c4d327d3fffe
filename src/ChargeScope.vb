' Hosts a set of point charges, draws the electric field they make, and lets the user select,
' move, resize and flip charges with the mouse and keyboard. Each paint clears the field cache,
' traces field lines outward from seeds around every charge into one bitmap, samples field vectors
' on a grid of Stepping pixels into Forces, recomputes each charge's net force into its Children,
' and then draws the bitmaps, forces, entities and charges in that order. CalcField remembers
' clipped results per pixel in forceCache, and that cache lasts only one frame because Paint
' empties it first. The mouse handlers share lastPos and three drag flags: MouseDown chooses
' between moving charges, moving entities or starting a rubber band, MouseMove applies the motion,
' and MouseUp commits the band selection and resets every flag. Selection changes raise
' ChargeSelected, and edits raise ChargeModified; both carry the primary charge and the selection
' list.
Option Strict On

Public Class ChargeScope

    ''' <summary>
    ''' Clipped field results keyed by pixel. Paint clears it every frame, so no entry outlives a
    ''' move of the charges. CalcField reads and writes it only while holding a lock on it.
    ''' </summary>
    Private forceCache As Dictionary(Of Point, Force)

#Region "Fields"
    ''' <summary>
    ''' _selectedCharge is the primary charge: the one the mouse went down on, which a drag moves to
    ''' the cursor. _selectedTarget is only stored and returned here.
    ''' </summary>
    Private _selectedTarget As Charge, _selectedCharge As Charge
    ''' <summary>
    ''' The multi-selection that the arrow keys, the wheel and SetSelectedChargeValues act on. Paint
    ''' draws its members and the primary charge in red.
    ''' </summary>
    Private _selectedCharges As List(Of Charge)
    Private _charges As List(Of Charge)
    Private _forces As List(Of Force)

    Private _entities As List(Of Entity)

    ''' <summary>
    ''' _stepping is the spacing in pixels of the field-vector grid. _maxFieldSize caps the
    ''' magnitude of clipped field values.
    ''' </summary>
    Private _stepping As Integer, _maxFieldSize As Integer

    Private _drawFieldLines As Boolean, _drawFieldVectors As Boolean, _drawChargeForces As Boolean

    Private _smoothingMode As Drawing2D.SmoothingMode
#End Region

    Private bandSelection As New RubberBand

    ''' <summary>
    ''' Position of the last mouse-down, updated during entity and band drags. AddCharge also uses
    ''' it as the spot for a new charge.
    ''' </summary>
    Private lastPos As Point
    ''' <summary>
    ''' Set in MouseDown, read in MouseMove, and all cleared in MouseUp.
    ''' </summary>
    Private dragging As Boolean, entDragging As Boolean, bandDragging As Boolean
    ''' <summary>
    ''' Wall-clock milliseconds the last Paint took, measured with Now.
    ''' </summary>
    Public FrameTime As Double
    ''' <summary>
    ''' Radius of the square of seed offsets around each charge in DrawParticleLines. A value of n
    ''' gives (2n+1)^2-1 seeds per charge, so the default of 1 gives 8.
    ''' </summary>
    Public FieldLineCount As Integer = 1

    Sub New()
        forceCache = New Dictionary(Of Point, Force)

        _selectedCharges = New List(Of Charge)
        _charges = New List(Of Charge)
        _forces = New List(Of Force)
        _entities = New List(Of Entity)

        _stepping = 8
        _maxFieldSize = 500000

        _drawFieldLines = True
        _drawFieldVectors = True
        _drawChargeForces = False
        _smoothingMode = Drawing2D.SmoothingMode.HighQuality

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        
    End Sub

    Public Event ChargeSelected(ByVal sender As Object, ByVal e As ChargeSelectedEventArgs)
    Public Event ChargeModified(ByVal sender As Object, ByVal e As ChargeSelectedEventArgs)

    Private Sub ChargeScope_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown
        ' One pixel per key press, or 10 with Shift held.
        Dim change As Integer = 1
        If My.Computer.Keyboard.ShiftKeyDown Then
            change += 9
        End If
        Dim p As Point

        Select Case e.KeyCode
            Case Keys.Up
                p = New Point(0, -1 * change)
            Case Keys.Down
                p = New Point(0, 1 * change)
            Case Keys.Left
                p = New Point(-1 * change, 0)
            Case Keys.Right
                p = New Point(1 * change, 0)
            Case Else
                ' Any other key returns before any event or repaint.
                Return
        End Select

        ' Only members of the list move. The primary charge moves only if it is also in the list.
        For Each c As Charge In SelectedCharges
            With c
                .Y += p.Y
                .X += p.X
            End With
        Next

        OnChargeModified()
        Me.Invalidate()
    End Sub

    Private Sub ChargeScope_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.DoubleBuffered = True

        ' Replaces the lists made in the constructor with new empty ones, so charges or forces
        ' added before Load are no longer in them.
        _charges = New List(Of Charge)
        _forces = New List(Of Force)
    End Sub

    Public Property SmoothingMode() As Drawing2D.SmoothingMode
        Get
            Return _smoothingMode
        End Get
        Set(ByVal value As Drawing2D.SmoothingMode)
            _smoothingMode = value
            ' Only this setter repaints. After changing the Draw* flags, callers must Invalidate
            ' themselves.
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Protected, so outside code reaches the charges only through GetCharges, AddCharge,
    ''' RemoveCharge and ClearCharges.
    ''' </summary>
    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Protected Property Charges() As List(Of Charge)
        Get
            Return _charges
        End Get
        Set(ByVal value As List(Of Charge))
            _charges = value
        End Set
    End Property

    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property Forces() As List(Of Force)
        Get
            Return _forces
        End Get
        Set(ByVal value As List(Of Force))
            _forces = value
        End Set
    End Property

    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property Entities() As List(Of Entity)
        Get
            Return _entities
        End Get
        Set(ByVal value As List(Of Entity))
            _entities = value
        End Set
    End Property

    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property SelectedCharge() As Charge
        Get
            Return _selectedCharge
        End Get
        Set(ByVal value As Charge)
            _selectedCharge = value
        End Set
    End Property

    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property SelectedCharges() As List(Of Charge)
        Get
            Return _selectedCharges
        End Get
        Set(ByVal value As List(Of Charge))
            _selectedCharges = value
        End Set
    End Property

    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property SelectedTarget() As Charge
        Get
            Return _selectedTarget
        End Get
        Set(ByVal value As Charge)
            _selectedTarget = value
        End Set
    End Property

    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property DrawFieldLines() As Boolean
        Get
            Return _drawFieldLines
        End Get
        Set(ByVal value As Boolean)
            _drawFieldLines = value
        End Set
    End Property

    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property DrawChargeForces() As Boolean
        Get
            Return _drawChargeForces
        End Get
        Set(ByVal value As Boolean)
            _drawChargeForces = value
        End Set
    End Property

    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property DrawFieldVectors() As Boolean
        Get
            Return _drawFieldVectors
        End Get
        Set(ByVal value As Boolean)
            _drawFieldVectors = value
        End Set
    End Property

    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property Stepping() As Integer
        Get
            Return _stepping
        End Get
        Set(ByVal value As Integer)
            _stepping = value
        End Set
    End Property

    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property MaxFieldSize() As Integer
        Get
            Return _maxFieldSize
        End Get
        Set(ByVal value As Integer)
            _maxFieldSize = value
        End Set
    End Property

    ''' <summary>
    ''' Sums a Coulomb-style term K|q1||q2|/r^2 from every other charge onto c1 and stores the total
    ''' as c1's only child Force. Charges that are c1 itself, zero-valued, or at c1's exact position
    ''' (r would be 0) are skipped.
    ''' </summary>
    Public Sub CalcForce(ByVal c1 As Charge)
        If c1 Is Nothing Then Exit Sub
        Dim distance As Double = 0, c_direction As Double
        Dim dx As Integer, dy As Integer, K As Double = 8.9875 * (10 ^ 9)
        Dim totalx As Double = 0, totaly As Double = 0

        For Each cx In Charges
            If cx Is c1 Then Continue For
            If cx.ChargeValue = 0 Then Continue For
            If c1.X = cx.X And c1.Y = cx.Y Then Continue For

            'Calculations
            dx = c1.X - cx.X
            dy = c1.Y - cx.Y

            ' The angle points from c1 toward cx with y taken upward. For c1 at (0,0) and cx at
            ' (10,0), -dx=10 and dy=0 give angle 0, toward cx.
            c_direction = NiceAtan(-dx, dy)

            distance = Math.Sqrt((cx.X - c1.X) ^ 2 + (cx.Y - c1.Y) ^ 2)

            Dim dn As Integer = 1
            ' Like signs give dn=-1, which turns the term away from cx (repulsion). Unlike signs
            ' keep it pointing toward cx (attraction).
            If c1.IsPositive And cx.IsPositive Or Not c1.IsPositive And Not cx.IsPositive Then
                dn = -1
            End If

            ' A zero-valued c1 leaves its own value out of the product, so the total is the field
            ' strength at its position. The direction still depends on c1.IsPositive.
            If c1.ChargeValue = 0 Then
                totalx += K * Math.Abs(cx.ChargeValue) / distance ^ 2 * Math.Cos(c_direction) * dn
                totaly += K * Math.Abs(cx.ChargeValue) / distance ^ 2 * Math.Sin(c_direction) * dn
            Else
                totalx += K * Math.Abs(c1.ChargeValue) * Math.Abs(cx.ChargeValue) / distance ^ 2 * Math.Cos(c_direction) * dn
                totaly += K * Math.Abs(c1.ChargeValue) * Math.Abs(cx.ChargeValue) / distance ^ 2 * Math.Sin(c_direction) * dn
            End If
        Next

        Dim f As New Force()
        f.Parent = c1
        f.Direction = NiceAtan(totalx, totaly)
        f.Magnitude = Math.Sqrt(totalx ^ 2 + totaly ^ 2)

        ' With no contributing charges both totals are 0, and NiceAtan(0,0) yields NaN from 0/0.
        ' The direction then falls back to 0.
        If Double.IsNaN(f.Direction) Then
            f.Direction = 0
        End If
        If Double.IsNaN(f.Magnitude) Then
            f.Magnitude = 0
        End If

        ' Cleared first so each call replaces the previous force instead of adding to it.
        c1.Children.Clear()
        c1.Children.Add(f)
    End Sub

    Public Function CalcField(ByVal p As Point) As Force
        'Simply return a cached version over the same point
        Return CalcField(p, True)
    End Function
    ''' <summary>
    ''' Field at pixel p from all charges, with the direction measured with y up. For a positive
    ''' charge at (100,100) and p=(110,100), dx=-10 and dy=0 give NiceAtan = π, toward the charge.
    ''' dn=-1 then flips it so totalx is positive, pointing away. The magnitude is K/100 ≈ 8.99e7,
    ''' which clipping cuts to 500000.
    ''' </summary>
    Public Function CalcField(ByVal p As Point, ByVal clipMaxForce As Boolean) As Force
        SyncLock forceCache
            Static snapToGrid As Boolean = False

            If snapToGrid Then
                Dim ox As Integer = p.X Mod Stepping
                If ox <= Stepping \ 2 Then
                    p.X -= ox
                Else
                    p.X += Stepping - ox
                End If

                Dim oy As Integer = p.Y Mod Stepping
                If oy <= Stepping \ 2 Then
                Else
                End If
            End If

            ' The cache is used only for clipped requests. A clone is returned so callers that
            ' change the result, such as DrawParticleLine scaling Magnitude, leave the cached
            ' entry unchanged.
            If clipMaxForce AndAlso forceCache.ContainsKey(p) Then
                Return forceCache(p).Clone()
            End If

            Dim distanceSquared As Double = 0, c_direction As Double
            Dim dx As Integer, dy As Integer, K As Double = 8.9875 * (10 ^ 9)
            Dim totalx As Double = 0, totaly As Double = 0

            For Each cx In Charges
                'Calculations
                dx = -1 * (p.X - cx.X)
                dy = p.Y - cx.Y

                c_direction = NiceAtan(dx, dy)

                distanceSquared = Math.Sqrt((cx.X - p.X) ^ 2 + (cx.Y - p.Y) ^ 2) ^ 2

                ' Zero only when p lies exactly on a charge, whose own term would divide by zero.
                If distanceSquared = 0 Then Continue For

                Dim dn As Integer = 1
                ' Only the source's sign matters here: the field points away from positive charges
                ' and toward negative ones.
                If cx.IsPositive Then
                    dn = -1
                End If
                totalx += K * Math.Abs(cx.ChargeValue) / distanceSquared * Math.Cos(c_direction) * dn
                totaly += K * Math.Abs(cx.ChargeValue) / distanceSquared * Math.Sin(c_direction) * dn
            Next

            Dim f As New Force()
            f.Location = p
            f.Parent = Nothing
            f.Direction = NiceAtan(totalx, totaly)
            f.Magnitude = Math.Sqrt(totalx ^ 2 + totaly ^ 2)
            If clipMaxForce Then f.Magnitude = Math.Min(MaxFieldSize, f.Magnitude)

            If Double.IsNaN(f.Direction) Then
                f.Direction = 0
            End If
            If Double.IsNaN(f.Magnitude) Then
                f.Magnitude = 0
            End If

            ' Only clipped values are cached, so an unclipped call is computed afresh.
            If Not clipMaxForce Then Return f
            ' Add cannot meet an existing key, because a clipped request for a cached point
            ' returned above while the same lock was held.
            forceCache.Add(p, f)

            Return forceCache(p).Clone()
        End SyncLock
    End Function
    ''' <summary>
    ''' Samples the field on the Stepping grid and draws a red segment from each grid point. It
    ''' subtracts fy because Direction is measured with y pointing up.
    ''' </summary>
    Private Sub DrawForceFieldLines(ByVal g As Graphics)
        Dim f As Force
        Dim fx As Single, fy As Single
        For y As Integer = 0 To Me.Height Step Stepping
            For x As Integer = 0 To Me.Width Step Stepping
                f = CalcField(New Point(x, y))
                If Double.IsNaN(f.Direction) OrElse Double.IsNaN(f.Magnitude) Then Continue For
                fx = CType(Math.Cos(f.Direction), Single) * CType(Math.Min(0, f.Magnitude), Single)
                fy = CType(Math.Sin(f.Direction), Single) * CType(Math.Min(0, f.Magnitude), Single)
                g.DrawLine(Pens.Red, x, y, x + fx, y - fy)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Extends Atan(y/x) to a full-turn angle by quadrant. For (-1,-1): Atan(1)=π/4 plus π gives
    ''' 5π/4. For (1,-1): -π/4 becomes 7π/4. For x=0 and y&gt;0, y/0 is +∞, so the angle is π/2. For
    ''' (0,0) the result is NaN, which callers reset.
    ''' </summary>
    Private Function NiceAtan(ByVal x As Double, ByVal y As Double) As Double
        Dim c_direction As Double = Math.Atan((y / x))

        Select Case True
            Case (x >= 0 And y >= 0)
            Case (x < 0 And y >= 0)
                c_direction += Math.PI
            Case (x < 0 And y < 0)
                c_direction += Math.PI
            Case (x >= 0 And y < 0)
                c_direction = (2 * Math.PI) + c_direction
        End Select

        Return c_direction
    End Function

    ''' <summary>
    ''' Draws nothing on g. It refills Forces with one clipped Force per grid point, both edges
    ''' included, and Paint draws that list later.
    ''' </summary>
    Private Sub DrawLocalFieldLines(ByVal g As Graphics)
        Forces.Clear()

        Dim f As Force
        For x As Integer = 0 To Me.Width Step Stepping
            For y As Integer = 0 To Me.Height Step Stepping
                f = CalcField(New Point(x, y))
                Me.Forces.Add(f)
            Next
        Next
    End Sub
    ''' <summary>
    ''' The location lookup is the stop test for traced lines. When several charges share a
    ''' location, the first one is kept. Seeds sit at 2-pixel multiples around each charge, skipping
    ''' the centre.
    ''' </summary>
    Private Sub DrawParticleLines(ByVal g As Graphics)
        Dim lineCount As Integer = FieldLineCount
        Dim chargePoints As New Dictionary(Of Point, Charge)

        For Each c1 In Charges
            If Not chargePoints.ContainsKey(c1.Location) Then
                chargePoints.Add(c1.Location, c1)
            End If
        Next

        For Each c1 In Charges
            For ox As Integer = -lineCount To lineCount
                For oy As Integer = -lineCount To lineCount
                    If ox = 0 And oy = 0 Then Continue For
                    DrawParticleLine(New Point(c1.X + ox * 2, c1.Y + oy * 2), g, c1.IsPositive, chargePoints)
                Next
            Next
        Next
    End Sub
    ''' <summary>
    ''' Walks from p0 through the field scaled by 1/100000, turned around for negative seed charges
    ''' so the trace leaves the charge instead of falling into it. It stops after 75 steps, when
    ''' step1 reaches 150, or when the rounded position lands exactly on a charge. Since clipped
    ''' magnitudes are at most 500000 by default, each scaled force is at most 5.
    ''' </summary>
    Private Sub DrawParticleLine(ByVal p0 As Point, ByVal g As Graphics, ByVal isPositive As Boolean, ByVal chargePoints As Dictionary(Of Point, Charge))
        Dim step1 As Single = 0.0F
        Dim p As Point = p0
        Dim gp As New Drawing2D.GraphicsPath()
        Dim lastpoint As Point

        Do
            Dim f As Force = CalcField(p)
            f.Magnitude = f.Magnitude / 100000
            If Not isPositive Then
                f.Direction += Math.PI
            End If
            step1 += 2
            Dim pf As PointF = f.Components
            lastpoint = p
            p.X += CType(pf.X, Integer)
            p.Y += CType(pf.Y, Integer)

            If chargePoints.ContainsKey(p) Then
                Exit Do
            End If
            ' Added only after the landing test, so the final hop onto a charge is not drawn.
            gp.AddLine(p, lastpoint)
        Loop While step1 < 150.0F

        g.DrawPath(Pens.Black, gp)
        gp.Dispose()
    End Sub

    Private Sub SetupGraphics(ByRef g As Graphics)
        g.SmoothingMode = SmoothingMode
    End Sub

    ''' <summary>
    ''' Seeds eight points one pixel around each charge and traces each with DrawParticleLine01.
    ''' </summary>
    Private Sub DrawParticleLines01(ByVal g As Graphics)
        Dim p As Point

        For Each c1 As Charge In Charges
            For ox As Integer = -1 To 1
                For oy As Integer = -1 To 1
                    If ox = 0 And oy = 0 Then Continue For
                    p = New Point(c1.X + ox, c1.Y + oy)
                    DrawParticleLine01(p, g)
                Next
            Next
        Next
    End Sub
    ''' <summary>
    ''' Each point is placed from p0, not from the previous point, by the field at the current point
    ''' times step1 squared. The loop runs about 100 iterations with no stop at charges.
    ''' </summary>
    Private Sub DrawParticleLine01(ByVal p0 As Point, ByVal g As Graphics)
        Dim step1 As Single = 0.0F
        Dim p As Point = p0
        Do
            step1 += 0.1F
            Dim pf As PointF = CalcField(p).Components
            Dim lastpoint As Point = p
            p.X = CType(p0.X + (pf.X / 100000.0 * (step1 ^ 2)), Integer)
            p.Y = CType(p0.Y + (pf.Y / 100000.0 * (step1 ^ 2)), Integer)
            g.DrawLine(Pens.Black, p, lastpoint)
        Loop While step1 < 10.0F
    End Sub


    ''' <summary>
    ''' Same one-pixel seeding as DrawParticleLines01, traced with DrawParticleLine02.
    ''' </summary>
    Private Sub DrawParticleLines02(ByVal g As Graphics)
        Dim p As Point

        For Each c1 As Charge In Charges
            For ox As Integer = -1 To 1
                For oy As Integer = -1 To 1
                    If ox = 0 And oy = 0 Then Continue For
                    p = New Point(c1.X + ox, c1.Y + oy)
                    DrawParticleLine02(p, g)
                Next
            Next
        Next
    End Sub
    ''' <summary>
    ''' A plain step-by-step walk along the scaled field for about 50 iterations. Unlike
    ''' DrawParticleLine, it neither stops at charges nor turns around for negative ones.
    ''' </summary>
    Private Sub DrawParticleLine02(ByVal p0 As Point, ByVal g As Graphics)
        Dim step1 As Single = 0.0F
        Dim p As Point = p0
        Do
            Dim f As Force = CalcField(p)
            f.Magnitude = f.Magnitude / 100000
            step1 += 0.1F
            Dim pf As PointF = f.Components
            Dim lastpoint As Point = p
            p.X += CType(pf.X, Integer)
            p.Y += CType(pf.Y, Integer)
            g.DrawLine(Pens.Black, p, lastpoint)
        Loop While step1 < 5.0F
    End Sub

    ''' <summary>
    ''' Both events send the primary charge and the whole selection list, as they stand at the
    ''' moment of raising.
    ''' </summary>
    Protected Overridable Sub OnChargeSelected()
        RaiseEvent ChargeSelected(Me, New ChargeSelectedEventArgs(SelectedCharge, SelectedCharges))
    End Sub
    Protected Overridable Sub OnChargeModified()
        RaiseEvent ChargeModified(Me, New ChargeSelectedEventArgs(SelectedCharge, SelectedCharges))
    End Sub


    Private Sub ChargeScope_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If Me.DesignMode Then Exit Sub

        ' Start time for FrameTime.
        Dim starting As Date = Now

        ' Must come before any CalcField call this frame, so no result from the previous frame's
        ' positions is reused.
        forceCache.Clear()

        ' Both bitmaps are made and drawn every frame. When a flag is off, its bitmap stays blank.
        Dim imgFieldVector As New Bitmap(Me.Width, Me.Height, Drawing.Imaging.PixelFormat.Format32bppArgb)
        Dim gFieldVector As Graphics = Nothing
        Dim imgFieldLine As New Bitmap(Me.Width, Me.Height, Drawing.Imaging.PixelFormat.Format32bppArgb)
        Dim gFieldLine As Graphics = Nothing

        ' Applied to the screen Graphics too, so forces, entities and charges use the chosen
        ' smoothing.
        SetupGraphics(e.Graphics)

        If DrawFieldLines Then
            gFieldLine = Graphics.FromImage(imgFieldLine)
            SetupGraphics(gFieldLine)
            DrawParticleLines(gFieldLine)
        End If

        If DrawFieldVectors Then
            gFieldVector = Graphics.FromImage(imgFieldVector)
            SetupGraphics(gFieldVector)
            DrawLocalFieldLines(gFieldVector)
        End If

        ' Runs before the charges are drawn, so each charge's Children hold its force at the
        ' current positions.
        For Each c In Charges
            Me.CalcForce(c)
        Next

        If gFieldVector IsNot Nothing Then gFieldVector.Dispose()
        If gFieldLine IsNot Nothing Then gFieldLine.Dispose()

        e.Graphics.DrawImage(imgFieldLine, New Point(0, 0))
        e.Graphics.DrawImage(imgFieldVector, New Point(0, 0))

        For Each f In Forces
            f.Draw(e.Graphics)
        Next
        For Each ent In Entities
            ent.Draw(e.Graphics)
        Next
        For Each c In Charges
            ' Taken from the flag every frame, so a toggle shows on the next paint.
            c.DrawChildren = DrawChargeForces
            If c Is SelectedCharge OrElse _selectedCharges.Contains(c) Then
                c.Draw(e.Graphics, Color.Red)
            Else
                c.Draw(e.Graphics)
            End If
        Next

        imgFieldVector.Dispose()
        imgFieldLine.Dispose()

        FrameTime = Now.Subtract(starting).TotalMilliseconds
    End Sub

    Private Sub ChargeScope_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDoubleClick
        ' Only the primary charge is flipped, not the rest of the selection.
        If _selectedCharge Is Nothing Then Exit Sub
        ' Setting IsPositive negates ChargeValue, so the charge keeps its size and changes sign.
        _selectedCharge.IsPositive = Not _selectedCharge.IsPositive
        OnChargeModified()
        Invalidate()
    End Sub
    Private Sub ChargeScope_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' A 1x1 rectangle at the cursor, tested against each charge's bounding box.
        Dim mrect As New Rectangle(e.X, e.Y, 1, 1)
        Dim selected As Boolean = False

        lastPos = e.Location

        For Each c In Charges
            If c.GetBoundingBox.IntersectsWith(mrect) Then
                SelectedCharge = c
                ' Clicking a charge that is already selected keeps the group for a drag, and the
                ' loop goes on. With overlapping boxes, the primary charge ends up as the last one
                ' hit.
                If _selectedCharges.Contains(c) Then
                    selected = True
                Else
                    ' With Ctrl held, the clicked charge joins the selection instead of replacing
                    ' it.
                    If Not My.Computer.Keyboard.CtrlKeyDown Then
                        _selectedCharges.Clear()
                    End If
                    _selectedCharges.Add(c)
                    SelectedCharge = c
                    selected = True
                    Me.Invalidate()
                    OnChargeSelected()
                    Exit For
                End If
            End If
        Next

        ' A click on empty space without Ctrl clears the selection and the primary charge.
        If Not (selected OrElse My.Computer.Keyboard.CtrlKeyDown) Then
            _selectedCharges.Clear()
            SelectedCharge = Nothing
            Me.Invalidate()
            OnChargeSelected()
        End If

        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                ' Only the left button drags charges.
                If selected Then
                    dragging = True
                End If
            Case Windows.Forms.MouseButtons.Middle
            Case Windows.Forms.MouseButtons.XButton1 Or Windows.Forms.MouseButtons.XButton2
                If SelectedCharge IsNot Nothing Then
                End If
        End Select

        ' Every entity is offered the drag. Any one that accepts sets entDragging.
        For Each ent In Entities
            If ent.TryBeginDrag(e.X, e.Y) Then
                entDragging = True
            End If
        Next

        ' With nothing else being dragged, a zero-sized band starts at the cursor. It is added to
        ' Entities so Paint draws it, and MouseUp removes it.
        If Not entDragging AndAlso Not dragging Then
            bandDragging = True
            bandSelection.Location = e.Location
            bandSelection.Size = New Size(0, 0)
            Entities.Add(bandSelection)
            lastPos = e.Location
        End If
    End Sub
    Private Sub ChargeScope_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If dragging Then
            ' The primary charge jumps to the cursor, and the others move by the same delta so the
            ' group keeps its shape. With the primary at (50,50), another charge at (70,60), and
            ' the cursor at (55,48), the delta is (5,-2) and the other charge goes to (75,58).
            Dim delta As Point = SelectedCharge.Location
            SelectedCharge.Location = e.Location
            delta = New Point(SelectedCharge.X - delta.X, SelectedCharge.Y - delta.Y)

            For Each c In _selectedCharges
                If c IsNot SelectedCharge Then
                    c.X += delta.X
                    c.Y += delta.Y
                End If
            Next

            Me.Invalidate()
        End If

        If entDragging Then
            ' Entity and band drags use the change since the previous mouse event, then move
            ' lastPos forward.
            Dim delta As New Point(e.X - lastPos.X, e.Y - lastPos.Y)
            lastPos = e.Location

            For Each ent In Entities
                If ent.Dragging Then
                    ent.DragBy(delta.X, delta.Y)
                End If
            Next

            Me.Invalidate()
        End If

        If bandDragging Then
            Dim delta As New Point(e.X - lastPos.X, e.Y - lastPos.Y)
            lastPos = e.Location
            Dim s1 As Size = bandSelection.Size
            ' Dragging up or left drives the width or height negative. GetBoundingBox is what
            ' MouseUp reads from it.
            Dim s2 As New Size(s1.Width + delta.X, s1.Height + delta.Y)

            bandSelection.Size = s2

            Me.Invalidate()
        End If
    End Sub
    Private Sub ChargeScope_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' Raised on every release, including a plain click with no change.
        OnChargeModified()

        If bandDragging Then
            Entities.Remove(bandSelection)

            Dim bounds As Rectangle = bandSelection.GetBoundingBox()
            For Each c In Charges
                ' The test uses each charge's location point, not its bounding box.
                If bounds.Contains(c.Location) AndAlso Not SelectedCharges.Contains(c) Then
                    ' Band hits are added to the current selection, which is not cleared first, and
                    ' a charge already in it is not added twice.
                    SelectedCharges.Add(c)
                End If
            Next
        End If

        ' All drag modes end together, whichever one was active.
        dragging = False
        entDragging = False
        bandDragging = False

        For Each ent In Entities
            If ent.Dragging Then
                ent.EndDrag()
            End If
        Next

        Me.Invalidate()
    End Sub
    Private Sub ChargeScope_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        Dim modified As Boolean = False
        If _selectedCharges.Count = 0 Then Exit Sub

        For Each c In _selectedCharges
            ' Each wheel event changes size by exactly one step. A negative Delta shrinks the
            ' charge and any positive Delta grows it, whatever the Delta's size.
            If e.Delta < 1 Then
                c.Size -= 1
            Else
                c.Size += 1
            End If
            modified = True
        Next

        If Not modified Then Exit Sub

        OnChargeModified()
        Invalidate()
    End Sub

    ''' <summary>
    ''' Clears charges, selection, entities and forces. It then clones each stored charge and scales
    ''' its position from the saved view size to curView. A charge saved at (200,100) in a 400x300
    ''' view loads at (400,200) in an 800x600 view. Refresh repaints at once.
    ''' </summary>
    Public Sub LoadChargeConfig(ByVal config As ChargeConfig, ByVal curView As Size)
        ClearCharges()
        Entities.Clear()
        Forces.Clear()

        Dim rc As Charge
        For Each c In config.Charges
            rc = c.Clone()
            'Adjust size
            rc.X = CType(rc.X / config.ViewSize.Width * curView.Width, Integer)
            rc.Y = CType(rc.Y / config.ViewSize.Height * curView.Height, Integer)
            AddCharge(rc)
        Next

        DrawChargeForces = config.DrawChargeForces
        DrawFieldLines = config.DrawFieldLines
        DrawFieldVectors = config.DrawFieldVectors

        Refresh()
    End Sub

    Public Function GetCharges() As List(Of Charge)
        ' A new list, so callers may add or remove items freely, but the Charge objects are shared
        ' with the control.
        Return New List(Of Charge)(_charges)
    End Function

    Public Function AddCharge(ByVal positive As Boolean) As Charge
        Return AddCharge(positive, 1.0)
    End Function
    Public Function AddCharge(ByVal positive As Boolean, ByVal chargeValue As Double) As Charge
        Dim c As Charge

        ' If no mouse-down has set lastPos, which also includes a click at exactly (0,0), the
        ' charge goes to (10,10).
        If lastPos = Point.Empty Then
            c = New Charge(10, 10, positive)
        Else
            c = New Charge(lastPos.X, lastPos.Y, positive)
        End If

        ' The sign comes from positive, so AddCharge(False, 2.0) gives -2.0.
        c.ChargeValue = chargeValue * CInt(IIf(positive, 1, -1))

        Charges.Add(c)
        Invalidate()

        OnChargeModified()

        Return c
    End Function

    ''' <summary>
    ''' No repaint here. LoadChargeConfig refreshes once after adding all the charges.
    ''' </summary>
    Public Sub AddCharge(ByVal c As Charge)
        Charges.Add(c)
        OnChargeModified()
    End Sub
    Public Sub RemoveCharge(ByVal c As Charge)
        ' Raises no event. The charge leaves the selection too.
        Charges.Remove(c)
        _selectedCharges.Remove(c)
        If c Is SelectedCharge Then SelectedCharge = Nothing
    End Sub
    ''' <summary>
    ''' Raises no event and does not repaint.
    ''' </summary>
    Public Sub ClearCharges()
        Charges.Clear()
        _selectedCharges.Clear()
        SelectedCharge = Nothing
    End Sub
    Public Sub SetSelectedChargeValues(ByVal chargeValue As Double)
        For Each c As Charge In SelectedCharges
            ' The value is assigned as given, sign included, so a negative value makes the charge
            ' negative.
            c.ChargeValue = chargeValue
        Next

        OnChargeModified()
        Invalidate()
    End Sub
End Class

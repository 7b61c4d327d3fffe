''' <summary>
''' Main window of a charge field viewer. It places preset charge layouts on a ChargeScope control,
''' turns menu clicks into changes to the scope's drawing options, and copies selection and cursor
''' data into a property list and a status bar. Named layouts live in
''' ApplicationState.Current.ChargeConfigs: the form reads them from ConfigPath at startup, appends
''' to the list and rewrites the file on save, and rebuilds the dynamic menu entries with
''' LoadConfigs after each change. Each of those entries finds its layout by its menu text. Numeric
''' options come from InputBox strings that Visual Basic converts, and a failed conversion is caught
''' so the old setting stays. Layout changes end with Invalidate or Refresh on the scope so the new
''' state is drawn.
''' </summary>
Public Class ScopeForm

    ''' <summary>
    ''' The path is relative to the process's current working directory, not the executable's
    ''' folder, so which file is read and written depends on where the program was started from.
    ''' </summary>
    Const ConfigPath As String = "./charge_configs.xml"

    Private Sub ScopeForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim version As System.Version = New System.Version(Application.ProductVersion)
        Me.Text &= "v" & version.Major & "." & version.Minor & " Alpha"
        ' The alternating layout is placed before the saved configs are read, so the scope shows
        ' charges even when loading fails.
        GenBowTies()
        Try
            ' If this throws, LoadConfigs is skipped and the Charge Arrays menu keeps only its
            ' designer items; the message box is the only report.
            ApplicationState.Current.LoadChargeConfigs(ConfigPath)
            LoadConfigs()
        Catch ex As Exception
            MsgBox("Unable to load charge configurations: " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Places five charges evenly across the scope's middle row, alternating sign and magnitude.
    ''' With a width of 600 and a height of 400, cnt 1 to 5 gives X = 100, 200, 300, 400, 500 at Y =
    ''' 200. Odd counts are positive with value 1 and even counts are negative with value 3. The
    ''' charges are added to whatever the scope already holds, so callers clear first when they want
    ''' only this layout.
    ''' </summary>
    Sub GenBowTies()
        Dim positive As Boolean = True
        For cnt As Integer = 1 To 5
            Dim c As New Charge()
            c.X = ChargeScope.Width / 6 * cnt
            c.Y = ChargeScope.Height / 2
            If positive Then
                c.ChargeValue = 1
            Else
                c.ChargeValue = 3
            End If
            c.IsPositive = positive
            ' Flipping the flag after each charge is what makes the signs alternate; the first
            ' charge is positive because the flag starts True.
            positive = Not positive
            ChargeScope.AddCharge(c)
        Next
    End Sub

    ''' <summary>
    ''' Builds four charges on the corners of a 150 by 150 square, centred vertically, whose left
    ''' edge sits at a third of the width. Two positive charges of value 1 go on the left and two
    ''' negative charges of value 2 on the right. For a 600 by 400 scope the corners are (200, 275),
    ''' (200, 125), (350, 125) and (350, 275).
    ''' </summary>
    Sub GenElectrostaticLens()
        Dim c1, c2 As Charge
        Dim delta As New Point(150, 150)
        c1 = New Charge()
        c1.X = ChargeScope.Width / 3
        c1.Y = ChargeScope.Height / 2
        c1.Y += (delta.Y / 2)
        c1.ChargeValue = 1
        c1.IsPositive = True
        ChargeScope.AddCharge(c1)
        c2 = New Charge
        ' The second charge starts at the first one's position and then moves up by the full
        ' delta, so the pair sits 75 above and 75 below the centre line.
        c2.Location = c1.Location
        c2.ChargeValue = c1.ChargeValue
        c2.IsPositive = c1.IsPositive
        c2.Y -= delta.Y
        ChargeScope.AddCharge(c2)

        ' c1 is reused for the right column. It starts from the upper left charge, moves right by
        ' delta.X, and takes double the left charges' value.
        c1 = New Charge()
        c1.Location = c2.Location
        c1.X += delta.X
        c1.ChargeValue = c2.ChargeValue * 2
        c1.IsPositive = False
        ChargeScope.AddCharge(c1)
        c2 = New Charge
        c2.Location = c1.Location
        c2.ChargeValue = c1.ChargeValue
        c2.IsPositive = c1.IsPositive
        c2.Y += delta.Y
        ChargeScope.AddCharge(c2)
    End Sub

    ''' <summary>
    ''' Puts one positive and one negative charge of value 1 on the vertical centre line, 100 apart
    ''' and straddling the middle; a 600 by 400 scope gives (300, 250) positive and (300, 150)
    ''' negative.
    ''' </summary>
    Sub GenDipole()
        Dim c1, c2 As Charge
        Dim delta As New Point(100, 100)
        c1 = New Charge()
        c1.X = ChargeScope.Width / 2
        c1.Y = ChargeScope.Height / 2
        c1.Y += (delta.Y / 2)
        c1.ChargeValue = 1
        c1.IsPositive = True
        ChargeScope.AddCharge(c1)
        c2 = New Charge
        c2.Location = c1.Location
        c2.ChargeValue = c1.ChargeValue
        c2.IsPositive = False
        c2.Y -= delta.Y
        ChargeScope.AddCharge(c2)
    End Sub

    ''' <summary>
    ''' Builds a two-column row with the name in the first column and the value as its one subitem;
    ''' callers pass numbers, which Visual Basic converts to text for the value parameter.
    ''' </summary>
    Private Function GetChargeItem(ByVal name As String, ByVal value As String) As ListViewItem
        Dim ret As New ListViewItem()
        ret.Text = name
        ret.SubItems.Add(value)
        Return ret
    End Function

    ''' <summary>
    ''' Rebuilds the whole property list from scratch. Each charge gets rows for Index, Charge, X
    ''' and Y, then a magnitude and direction pair for every force in its Children, then a blank row
    ''' that separates it from the next charge. An empty list leaves the view empty.
    ''' </summary>
    Private Sub UpdatePropertiesWindow(ByVal charges As List(Of Charge))
        ' BeginUpdate suppresses repainting while rows are added, and EndUpdate sits in Finally so
        ' the list resumes drawing even after an error has been reported.
        lvProperties.BeginUpdate()
        Try
            lvProperties.Items.Clear()
            For Each c As Charge In charges
                lvProperties.Items.Add(GetChargeItem("Index", c.Index))
                lvProperties.Items.Add(GetChargeItem("Charge", c.ChargeValue))
                lvProperties.Items.Add(GetChargeItem("X", c.X))
                lvProperties.Items.Add(GetChargeItem("Y", c.Y))
                For Each child As Force In c.Children
                    lvProperties.Items.Add(GetChargeItem("| F |", child.Magnitude))
                    ' The factor is 180 divided by pi, turning a direction in radians into degrees
                    ' with one decimal; a direction of 1.5708 shows as "90.0°".
                    lvProperties.Items.Add(GetChargeItem("Direction", FormatNumber(child.Direction * 57.29577951308232, 1) + "°"))
                Next
                lvProperties.Items.Add(GetChargeItem(String.Empty, String.Empty))
            Next
        Catch ex As Exception
            MsgBox("Error: " + ex.Message)
        Finally
            lvProperties.EndUpdate()
        End Try
    End Sub

    Private Sub AboutElectroscopeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutElectroscopeToolStripMenuItem.Click
        Dim f As New AboutForm()
        f.ShowDialog(Me)
    End Sub

    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem1.Click
        ' Without a selection the click does nothing.
        If Not ChargeScope.SelectedCharge Is Nothing Then
            ChargeScope.RemoveCharge(ChargeScope.SelectedCharge)
            ChargeScope.Invalidate()
        End If
    End Sub

    Private Sub ChargeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChargeToolStripMenuItem.Click
        ChargeScope.AddCharge(False)
    End Sub

    Private Sub InsertChargeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertChargeToolStripMenuItem.Click
        ChargeScope.AddCharge(True)
    End Sub

    Private Sub InsertChargeToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertChargeToolStripMenuItem1.Click
        ChargeScope.AddCharge(False)
    End Sub

    Private Sub ClearAllItemsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearAllItemsToolStripMenuItem.Click
        ChargeScope.ClearCharges()
        ChargeScope.Invalidate()
    End Sub
    Private Sub ElectricFieldVectorsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ElectricFieldVectorsToolStripMenuItem.Click
        ' Toggles vector drawing and keeps the menu check mark in step with the scope's flag; the
        ' scope's Forces collection is emptied before the redraw.
        ChargeScope.DrawFieldVectors = Not ChargeScope.DrawFieldVectors
        ElectricFieldVectorsToolStripMenuItem.Checked = ChargeScope.DrawFieldVectors
        ChargeScope.Forces.Clear()
        ChargeScope.Invalidate()
    End Sub

    Private Sub ElectricFieldSteppingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ElectricFieldSteppingToolStripMenuItem.Click
        Try
            ' InputBox returns text, and assigning it to an Integer converts it. Cancel returns an
            ' empty string, which, like non-numeric text, fails to convert; the exception is
            ' caught and Stepping stays unchanged. A decimal entry is rounded to the nearest even
            ' integer, so "8.5" gives 8.
            Dim input As Integer = InputBox("Enter number of steps (default = 8):", "Stepping", ChargeScope.Stepping)
            ChargeScope.Stepping = input
            ChargeScope.Invalidate()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MaxFieldLengthToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxFieldLengthToolStripMenuItem.Click
        Try
            ' Uses the same conversion rule as the stepping prompt: anything that does not convert
            ' to Integer is dropped silently and MaxFieldSize keeps its value.
            Dim input As Integer = InputBox("Enter max field length (default = 500000):", "Max Field Length", ChargeScope.MaxFieldSize)
            ChargeScope.MaxFieldSize = input
            ChargeScope.Invalidate()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ForceLinesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ForceLinesToolStripMenuItem.Click
        ChargeScope.DrawChargeForces = Not ChargeScope.DrawChargeForces
        ForceLinesToolStripMenuItem.Checked = ChargeScope.DrawChargeForces
        ChargeScope.Invalidate()
    End Sub

    Private Sub WithSizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WithSizeToolStripMenuItem.Click

    End Sub

    ' ************************************************************************************************************************
    '   simple setup of a field
    '   must select a stepping size and an interation count
    ' ************************************************************************************************************************    
    Sub SetupField(ByVal stepping As Integer, ByVal maxSize As Integer)
        ' The density presets below all share this setup, and it always switches vector drawing
        ' on, so choosing a preset shows vectors even if they were toggled off.
        With ChargeScope
            .DrawFieldVectors = True

            '   CPU intense
            .MaxFieldSize = maxSize

            '   sense stepping
            .Stepping = stepping

            .Invalidate()
        End With
    End Sub

    Private Sub VerySparceLongToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerySparceLongToolStripMenuItem.Click
        ' Each preset passes a stepping and a maximum field size; this one uses stepping 12 with
        ' 2,000,000, while the rest range down to stepping 2 with 100,000.
        SetupField(12, 2000000)
    End Sub

    Private Sub VerySparceExicitedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerySparceExicitedToolStripMenuItem.Click
        SetupField(12, 1000000)
    End Sub

    Private Sub SparceCalmToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SparceCalmToolStripMenuItem.Click
        SetupField(8, 500000)
    End Sub

    Private Sub SparceExcitedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SparceExcitedToolStripMenuItem.Click
        SetupField(8, 5000000)
    End Sub


    Private Sub DenseQuickToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DenseQuickToolStripMenuItem.Click
        SetupField(5, 800000)
    End Sub

    Private Sub VeryDeseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VeryDeseToolStripMenuItem.Click
        SetupField(3, 400000)
    End Sub

    Private Sub MaximumDensityCPUIntensiveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaximumDensityCPUIntensiveToolStripMenuItem.Click
        SetupField(2, 100000)
    End Sub

    ''' <summary>
    ''' Moves the selected charge to typed coordinates; both prompts default to 10. The location
    ''' changes only after both values convert, so a bad Y leaves the charge where it was and shows
    ''' "Invalid Coords".
    ''' </summary>
    Private Sub SetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetToolStripMenuItem.Click
        If ChargeScope.SelectedCharge Is Nothing Then Exit Sub
        Try
            Dim x As Integer = InputBox("Enter the X coord:", "Enter X", 10)
            Dim y As Integer = InputBox("Enter the Y coord:", "Enter Y", 10)

            ChargeScope.SelectedCharge.Location = New Point(x, y)
            ChargeScope.Invalidate()
        Catch ex As Exception
            MsgBox("Invalid Coords")
        End Try
    End Sub

    ''' <summary>
    ''' Modification and selection both lead to the same full rebuild of the property list, using
    ''' the charges carried in the event arguments.
    ''' </summary>
    Private Sub ChargeScope_ChargeModified(ByVal sender As Object, ByVal e As ChargeSelectedEventArgs) Handles ChargeScope.ChargeModified
        UpdatePropertiesWindow(e.SelectedCharges)
    End Sub

    Private Sub ChargeScope_ChargeSelected(ByVal sender As Object, ByVal e As ChargeSelectedEventArgs) Handles ChargeScope.ChargeSelected
        UpdatePropertiesWindow(e.SelectedCharges)
    End Sub

    ''' <summary>
    ''' Shows the cursor position and, when a charge is selected, its coordinates; Refresh on the
    ''' status strip repaints it at once instead of waiting for a later paint.
    ''' </summary>
    Private Sub ChargeScope_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChargeScope.MouseMove
        Dim msg As String = "Cursor: ( " & e.X & " , " & e.Y & " )"
        If Not ChargeScope.SelectedCharge Is Nothing Then msg &= "    Selected Charge: ( " & ChargeScope.SelectedCharge.X & " , " & ChargeScope.SelectedCharge.Y & " )"

        tsStatus.Text = msg
        ssMain.Refresh()

    End Sub

    Private Sub SetChargeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetChargeToolStripMenuItem.Click
        Try
            ' The text converts to Double, so entries in scientific notation such as "1.6e-19" are
            ' accepted; the empty default or Cancel fails conversion and nothing changes.
            Dim c As Double = InputBox("Enter the charge in Coulombs (scientific notation is 8.99e9) :", "Enter New Charge", "")
            ChargeScope.SetSelectedChargeValues(c)
        Catch ex As Exception
            'not valid, do nothing
        End Try
    End Sub

    Private Sub TestChargeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestChargeToolStripMenuItem.Click
        '   start with no value, then user can set it
        ChargeScope.AddCharge(False, 0)
    End Sub

    Private Sub GuideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuideToolStripMenuItem.Click
        ' Guides go into the scope's Entities collection rather than its charges, and Refresh
        ' repaints immediately.
        ChargeScope.Entities.Add(New Guide())
        ChargeScope.Refresh()
    End Sub

    ''' <summary>
    ''' The End statement stops the process at once, so the form's closing events do not run.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        End
    End Sub

    Private Sub FieldLinesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FieldLinesToolStripMenuItem.Click
        ChargeScope.DrawFieldLines = Not ChargeScope.DrawFieldLines
        FieldLinesToolStripMenuItem.Checked = ChargeScope.DrawFieldLines
        ChargeScope.Refresh()
    End Sub

    Private Sub ElectroStaticLenseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ElectroStaticLenseToolStripMenuItem.Click
        ' The lens, alternating and dipole presets all clear the scope first, so each one replaces
        ' the current charges instead of adding to them.
        ChargeScope.ClearCharges()
        GenElectrostaticLens()
        ChargeScope.Refresh()
    End Sub

    Private Sub AlternatingChargesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlternatingChargesToolStripMenuItem.Click
        ChargeScope.ClearCharges()
        GenBowTies()
        ChargeScope.Refresh()
    End Sub

    Private Sub DipoleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DipoleToolStripMenuItem.Click
        ChargeScope.ClearCharges()
        GenDipole()
        ChargeScope.Refresh()
    End Sub

    Private Sub SaveCurrentViewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveCurrentViewToolStripMenuItem.Click
        ' Saves a snapshot of the current scene under a typed name: the three drawing flags, a
        ' copy of each charge and the scope's client size. Cancel or an empty name aborts before
        ' anything is stored. The whole config list is then rewritten to ConfigPath and the menu
        ' rebuilt so the new name appears; duplicate names are accepted and each gets its own
        ' entry.
        Dim chargeConfig As New ChargeConfig()
        chargeConfig.Name = InputBox("Enter a name for your configuration:", "Enter a name:")
        If String.IsNullOrEmpty(chargeConfig.Name) Then Exit Sub

        With chargeConfig
            .DrawChargeForces = ChargeScope.DrawChargeForces
            .DrawFieldLines = ChargeScope.DrawFieldLines
            .DrawFieldVectors = ChargeScope.DrawFieldVectors

            For Each ch As Charge In ChargeScope.GetCharges()
                ' A copy, so that moving a charge later leaves the saved view as it was.
                .Charges.Add(ch.Clone())
            Next

            ' The client size at save time is stored with the config, and ChargeConfig_MenuEvent
            ' passes the client size at load time alongside it.
            .ViewSize = New Size(ChargeScope.ClientRectangle.Width, ChargeScope.ClientRectangle.Height)
        End With

        ApplicationState.Current.ChargeConfigs.Add(chargeConfig)
        ApplicationState.Current.SaveChargeConfigs(ConfigPath)
        LoadConfigs()
    End Sub

    ''' <summary>
    ''' Shared Click handler for every saved-config menu entry, where the clicked item's text is the
    ''' only key. Each config whose name matches is passed to LoadChargeConfig in list order, so
    ''' duplicate names mean one click loads several times.
    ''' </summary>
    Private Sub ChargeConfig_MenuEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim menuName As String = DirectCast(sender, ToolStripItem).Text
        Dim viewSize As New Size(ChargeScope.ClientRectangle.Width, ChargeScope.ClientRectangle.Height)

        For Each config As ChargeConfig In ApplicationState.Current.ChargeConfigs
            If config.Name = menuName Then
                ChargeScope.LoadChargeConfig(config, viewSize)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Removes every entry after the Dipole preset and re-adds one per config in
    ''' ApplicationState.Current.ChargeConfigs, so repeated calls never duplicate entries. If Dipole
    ''' were not in the drop-down, IndexOf would return -1, first would become 0 and every item
    ''' would be removed.
    ''' </summary>
    Private Sub LoadConfigs()
        '   remove all saved ones
        Dim first As Integer = ChargeArraysToolStripMenuItem.DropDownItems.IndexOf(DipoleToolStripMenuItem) + 1
        For x As Integer = first To ChargeArraysToolStripMenuItem.DropDownItems.Count - 1
            ' This keeps the designer's items, the save entry, its separator and the presets up to
            ' Dipole, and removes the saved ones after them. The loop bound is read once, so it
            ' always removes at index first.
            ChargeArraysToolStripMenuItem.DropDownItems.RemoveAt(first)
        Next

        '   re-add all
        For Each config As ChargeConfig In ApplicationState.Current.ChargeConfigs
            ' Add(text) returns the new ToolStripItem, and the With block attaches the shared
            ' handler to it; the text set here is what ChargeConfig_MenuEvent later matches on.
            With ChargeArraysToolStripMenuItem.DropDownItems.Add(config.Name)
                AddHandler .Click, AddressOf ChargeConfig_MenuEvent
            End With
        Next
    End Sub

    Private Sub HighToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HighToolStripMenuItem.Click
        ' The four smoothing entries only set the scope's SmoothingMode; unlike the other options
        ' they call neither Invalidate nor Refresh here.
        ChargeScope.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
    End Sub

    Private Sub HighSpeedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HighSpeedToolStripMenuItem.Click
        ChargeScope.SmoothingMode = Drawing2D.SmoothingMode.HighSpeed
    End Sub

    Private Sub DefaultToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefaultToolStripMenuItem.Click
        ChargeScope.SmoothingMode = Drawing2D.SmoothingMode.Default
    End Sub

    Private Sub AntiAliasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AntiAliasToolStripMenuItem.Click
        ChargeScope.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
    End Sub

    Private Sub FieldLineTraceCountToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FieldLineTraceCountToolStripMenuItem.Click
        Try
            ' Follows the same pattern for FieldLineCount: invalid or cancelled input leaves the
            ' count unchanged. The count is squared in the slow-refresh estimate, so raising it
            ' from 1 to 3 multiplies that term by nine.
            Dim input As Integer = InputBox("Enter number of field line traces (default = 1):", "Field Line Trace Count", ChargeScope.FieldLineCount)
            ChargeScope.FieldLineCount = input
            ChargeScope.Invalidate()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        ' The list holds the selection as it is at copy time. The format name is the full type
        ' name of List(Of Charge), the same string Paste asks for, so only data stored under that
        ' name can be pasted back.
        Dim charges As New List(Of Charge)(ChargeScope.SelectedCharges)
        Clipboard.SetData(charges.GetType().ToString(), charges)
    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        Dim charges As List(Of Charge) = Nothing
        Dim c As Object = Clipboard.GetData(GetType(List(Of Charge)).ToString)

        ' The selection is cleared before the clipboard check, so a paste with nothing usable
        ' still leaves no charges selected.
        ChargeScope.SelectedCharges.Clear()

        If TypeOf (c) Is List(Of Charge) Then
            charges = DirectCast(c, List(Of Charge))
        Else
            Exit Sub
        End If

        ' Each entry is cloned, added, then shifted by 10 on each axis so it does not cover the
        ' original; all pasted charges end up selected, and the last one becomes SelectedCharge.
        For Each cpy As Charge In charges
            Dim c2 As Charge = cpy.Clone()
            ChargeScope.AddCharge(c2)
            ChargeScope.SelectedCharge = c2
            ChargeScope.SelectedCharges.Add(c2)
            c2.X += 10
            c2.Y += 10
        Next

        ChargeScope.Refresh()
    End Sub

    ''' <summary>
    ''' Estimates the work per frame from the scope's size, MaxFieldSize, FieldLineCount and the
    ''' counts of charges, forces and entities, then picks a message by band.
    ''' </summary>
    Private Sub WhyIsItSlowToRefreshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WhyIsItSlowToRefreshToolStripMenuItem.Click
        MsgBox("Let me take a look at the current configuration...")

        Dim ops As Integer
        Dim msg As String

        With ChargeScope
            ' Worked example: an 800 by 600 scope with MaxFieldSize 500,000, FieldLineCount 1,
            ' five charges and no forces or entities gives (0.0016 + 0.0012) × 5 + 150 × 5 + 0 + 0
            ' + 5 = 755.014, stored as 755 in the Integer.
            ops = (.Width / .MaxFieldSize + .Height / .MaxFieldSize) * .GetCharges().Count + (.FieldLineCount ^ 2 * 150) * .GetCharges().Count + .Forces.Count + .Entities.Count + .GetCharges().Count
        End With

        msg = "With your current settings, each frame currently takes " + FormatNumber(ops, 0, , , TriState.True) + " operations"

        Dim inBand As Boolean
        ' The bands are checked in order: 0 to 1000, then 1001 to 3000 (1000 itself was taken by
        ' the first band), then 4000 to 6000, then 6001 to 100,000,000. Values in none of them,
        ' such as 3500, leave msg ending with the count and no remark.
        Select Case (ops)
            Case Is < 0, Is > 1000
                inBand = False
            Case Else
                inBand = True
        End Select

        If inBand Then
            msg &= "." + vbNewLine + "That's realy nothing, your system may be causing the slow down"
        Else
            Select Case (ops)
                Case Is < 1000, Is > 3000
                    inBand = False
                Case Else
                    inBand = True
            End Select
            If inBand Then
                msg &= "." + vbNewLine + "I dont think this is actually a very intense setting. I ran pretty well in development under these settings, but that was on a 4GHz dual core, you could try lower settings."
            Else
                Select Case (ops)
                    Case Is < 4000, Is > 6000
                        inBand = False
                    Case Else
                        inBand = True
                End Select
                If inBand Then
                    msg &= "!" + vbNewLine + "That's quite a few operations, you may want to decrease the intensity settings (use HighSpeed, or lowering the number of field lines for example)"
                Else
                    Select Case (ops)
                        Case Is < 6000, Is > 100000000
                            inBand = False
                        Case Else
                            inBand = True
                    End Select
                    If inBand Then
                        ' The estimated seconds round up: 10,000 operations give 0.7, shown as 1.
                        msg &= "!!" + vbNewLine + "Holy smokes! I cant believe I'm running at all!! At this rate each frame will take about " & Math.Ceiling(ops * 0.00007) & " seconds! (Individual results will vary)"
                    End If
                End If
            End If
        End If

        MsgBox(msg)
    End Sub

    Private Sub ChargeScope_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChargeScope.Load
    End Sub

    Private Sub ChargeScope_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ChargeScope.Paint
        ' Every repaint of the scope also repaints the status strip, keeping the cursor and
        ' selection text in view.
        ssMain.Refresh()
    End Sub

    Private Sub Test01ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Test01ToolStripMenuItem.Click
        ' The scope is handed to an animation object that drives it; the form keeps no reference
        ' to the object afterwards.
        Dim test As New ChargeTestAnimation01()
        test.Animate(ChargeScope)
    End Sub
End Class

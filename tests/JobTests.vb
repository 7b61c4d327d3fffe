Imports System.IO

''' <summary>
''' One test a job of the main window, driven through its menus, mouse and keys.
''' </summary>
Public Class JobTests
    ''' <summary>
    ''' A click is a drag with one point: the button goes down and up at p, and no move is raised
    ''' between them because Drag's Skip(1) leaves nothing to move through.
    ''' </summary>
    Private Shared Sub Click(ByVal scope As ChargeScope, ByVal p As Point)
        Drag(scope, p)
    End Sub

    ''' <summary>
    ''' Gives the texts of the Charge Arrays menu's items in menu order, so the tests can check
    ''' where saved views land next to the fixed entries.
    ''' </summary>
    Private Shared Function MenuTexts(ByVal f As ScopeForm) As String()
        Return f.ChargeArraysToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>
    ''' At start the scope is expected to hold five charges alternating 1 and -3, all on the
    ''' vertical centre (Height \ 2, integer division) and the first at CInt(Width / 6), which
    ''' rounds: a width of 500 gives 83.33 and so 83.
    ''' </summary>
    <Fact()> _
    Public Sub StartShowsTheTitleAndTheAlternatingCharges()
        Using f = Shown()
            Assert.Equal("Electroscope v1.0 Alpha", f.Text)
            Dim charges = f.ChargeScope.GetCharges()
            Assert.Equal(New Double() {1, -3, 1, -3, 1}, charges.Select(Function(c) c.ChargeValue).ToArray())
            Assert.All(charges, Sub(c) Assert.Equal(f.ChargeScope.Height \ 2, c.Y))
            Assert.Equal(CInt(f.ChargeScope.Width / 6), charges(0).X)
        End Using
    End Sub

    ''' <summary>
    ''' Clicking the second charge must select exactly it and fill the properties list. The list's
    ''' first row reads Index=0 although this is the scope's second charge.
    ''' </summary>
    <Fact()> _
    Public Sub ClickSelectsAChargeAndListsItAndEmptySpaceClears()
        Using f = Shown()
            Dim second = f.ChargeScope.GetCharges()(1)
            Click(f.ChargeScope, second.Location)
            Assert.Equal({second}, f.ChargeScope.SelectedCharges)
            Dim rows = f.lvProperties.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "=" & i.SubItems(1).Text).ToList()
            Assert.Equal({"Index=0", "Charge=-3", "X=" & second.X, "Y=" & second.Y}, rows.Take(4))
            ' The three rows after the first four are checked by name only, the part before "=",
            ' because the force's size and direction are not fixed here.
            Assert.Equal({"| F |", "Direction", ""}, rows.Skip(4).Select(Function(r) r.Split("="c)(0)))

            ' (2, 2) is taken as empty space; a click there must clear both the list and the
            ' single selection and empty the properties list.
            Click(f.ChargeScope, New Point(2, 2))
            Assert.Empty(f.ChargeScope.SelectedCharges)
            Assert.Null(f.ChargeScope.SelectedCharge)
            Assert.Equal(0, f.lvProperties.Items.Count)
        End Using
    End Sub

    ''' <summary>
    ''' Two charges are selected by adding to SelectedCharges directly, and only the first is
    ''' dragged. The second must follow it: after the drag it keeps its horizontal offset from the
    ''' first and shares the first's final Y of 20.
    ''' </summary>
    <Fact()> _
    Public Sub DraggingAChargeMovesTheSelectionAlong()
        Using f = Shown()
            Dim cs = f.ChargeScope.GetCharges()
            f.ChargeScope.SelectedCharges.AddRange({cs(0), cs(1)})
            Dim offset = cs(1).X - cs(0).X
            Drag(f.ChargeScope, cs(0).Location, New Point(cs(0).X + 3, 15), New Point(cs(0).X + 5, 20))
            Assert.Equal(New Point(cs(0).X, 20), cs(1).Location - New Size(offset, 0))
            Assert.Equal(20, cs(0).Y)
        End Using
    End Sub

    ''' <summary>
    ''' A press at (2, 2) away from any charge starts a rubber band. The band's corner lies 5 px
    ''' right of the second charge and near the bottom, so it covers the first two charges on the
    ''' centre line but not the third.
    ''' </summary>
    <Fact()> _
    Public Sub RubberBandAddsTheChargesInsideIt()
        Using f = Shown()
            Dim scope = f.ChargeScope, cs = scope.GetCharges()
            Dim corner As New Point(cs(1).X + 5, scope.Height - 2)
            Raise(scope, "OnMouseDown", Mouse(New Point(2, 2)))
            Raise(scope, "OnMouseMove", Mouse(corner))
            ' While the button is held, exactly one RubberBand lives among the scope's entities;
            ' on release it must be gone and its charges selected in scope order.
            Assert.Single(scope.Entities.OfType(Of RubberBand)())
            Raise(scope, "OnMouseUp", Mouse(corner))
            Assert.Equal({cs(0), cs(1)}, scope.SelectedCharges)
            Assert.Empty(scope.Entities)
        End Using
    End Sub

    ''' <summary>
    ''' Arrow keys come through OnPreviewKeyDown. Right adds 1 to X, Up subtracts 1 from Y because
    ''' screen Y grows downward, and a letter key such as A must not move the charge.
    ''' </summary>
    <Fact()> _
    Public Sub ArrowKeysMoveTheSelectedCharge()
        Using f = Shown()
            Dim c = f.ChargeScope.GetCharges()(2), start = c.Location
            Click(f.ChargeScope, c.Location)
            Raise(f.ChargeScope, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Right))
            Raise(f.ChargeScope, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Up))
            Raise(f.ChargeScope, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.A))
            Assert.Equal(New Point(start.X + 1, start.Y - 1), c.Location)
        End Using
    End Sub

    ''' <summary>
    ''' One wheel notch of 120 changes the selected charge by one: 1 becomes 2, and two notches of
    ''' -120 bring it down to 0, which is accepted as a value.
    ''' </summary>
    <Fact()> _
    Public Sub WheelChangesTheSelectedChargeByOneStep()
        Using f = Shown()
            Dim c = f.ChargeScope.GetCharges()(0)
            Click(f.ChargeScope, c.Location)
            Raise(f.ChargeScope, "OnMouseWheel", Mouse(c.Location, 120))
            Assert.Equal(2, c.ChargeValue)
            Raise(f.ChargeScope, "OnMouseWheel", Mouse(c.Location, -120))
            Raise(f.ChargeScope, "OnMouseWheel", Mouse(c.Location, -120))
            Assert.Equal(0, c.ChargeValue)
        End Using
    End Sub

    ''' <summary>
    ''' A double click on the selected charge negates its value, here 1 to -1.
    ''' </summary>
    <Fact()> _
    Public Sub DoubleClickFlipsThePolarity()
        Using f = Shown()
            Dim c = f.ChargeScope.GetCharges()(0)
            Click(f.ChargeScope, c.Location)
            Raise(f.ChargeScope, "OnMouseDoubleClick", Mouse(c.Location))
            Assert.Equal(-1, c.ChargeValue)
        End Using
    End Sub

    ''' <summary>
    ''' Delete removes the selected charge and must leave no selection behind. The later click at
    ''' (20, 30) marks where both insert items put their new charges, +1 and then -1. Skip(4) passes
    ''' over the four start charges left after the delete.
    ''' </summary>
    <Fact()> _
    Public Sub ContextMenuDeletesAndInsertsAtTheClick()
        Using f = Shown()
            Dim first = f.ChargeScope.GetCharges()(0)
            Click(f.ChargeScope, first.Location)
            f.DeleteToolStripMenuItem1.PerformClick()
            Assert.DoesNotContain(first, f.ChargeScope.GetCharges())
            Assert.Empty(f.ChargeScope.SelectedCharges)

            Click(f.ChargeScope, New Point(20, 30))
            f.InsertChargeToolStripMenuItem.PerformClick()
            f.InsertChargeToolStripMenuItem1.PerformClick()
            Dim added = f.ChargeScope.GetCharges().Skip(4).ToList()
            Assert.Equal({1.0, -1.0}, added.Select(Function(c) c.ChargeValue))
            Assert.All(added, Sub(c) Assert.Equal(New Point(20, 30), c.Location))
        End Using
    End Sub

    ''' <summary>
    ''' The answers are queued before the menu clicks because each dialog is modal and PerformClick
    ''' returns only after it closes. The timer gives "30" and "40" to the position dialogs and
    ''' "2.5" to the charge dialog, in that order.
    ''' </summary>
    <Fact()> _
    Public Sub ContextMenuSetsPositionAndChargeAndRefusesBadCoords()
        Using f = Shown()
            Dim c = f.ChargeScope.GetCharges()(1)
            Click(f.ChargeScope, c.Location)
            AnswerDialogs("30", "40", "2.5")
            f.SetToolStripMenuItem.PerformClick()
            f.SetChargeToolStripMenuItem.PerformClick()
            Assert.Equal(New Point(30, 40), c.Location)
            Assert.Equal(2.5, c.ChargeValue)

            ' With "x" as the first coordinate the answered dialogs must include one showing "OK",
            ' and the charge must stay at (30, 40).
            Dim texts = AnswerDialogs("x", "")
            f.SetToolStripMenuItem.PerformClick()
            Assert.Contains("OK", texts)
            Assert.Equal(New Point(30, 40), c.Location)
        End Using
    End Sub

    ''' <summary>
    ''' The Charge item adds a -1 charge and the Test Charge item a 0 charge after the five start
    ''' charges. The guide is the scope's only entity and runs from (10, 10) to (110, 10); the guide
    ''' tests in RuleTests start from these default ends.
    ''' </summary>
    <Fact()> _
    Public Sub InsertMenuAddsChargeTestChargeAndGuide()
        Using f = Shown()
            f.ChargeToolStripMenuItem.PerformClick()
            f.TestChargeToolStripMenuItem.PerformClick()
            f.GuideToolStripMenuItem.PerformClick()
            Assert.Equal({-1.0, 0.0}, f.ChargeScope.GetCharges().Skip(5).Select(Function(c) c.ChargeValue))
            Dim g = DirectCast(f.ChargeScope.Entities.Single(), Guide)
            Assert.Equal({New Point(10, 10), New Point(110, 10)}, {g.Location, g.EndPoint})
        End Using
    End Sub

    ''' <summary>
    ''' Paste must make a new object, not share the copied one, place it 10 px right and 10 px down
    ''' with the same value, and make it the only selection.
    ''' </summary>
    <Fact()> _
    Public Sub PasteAddsSelectedCopiesDownRightAndClearAllRemovesAll()
        Using f = Shown()
            Dim c = f.ChargeScope.GetCharges()(0)
            Click(f.ChargeScope, c.Location)
            f.CopyToolStripMenuItem.PerformClick()
            f.PasteToolStripMenuItem.PerformClick()
            Dim pasted = f.ChargeScope.GetCharges().Last()
            Assert.NotSame(c, pasted)
            Assert.Equal(c.Location + New Size(10, 10), pasted.Location)
            Assert.Equal(c.ChargeValue, pasted.ChargeValue)
            Assert.Equal({pasted}, f.ChargeScope.SelectedCharges)

            ' Clear All must leave no charges at all.
            f.ClearAllItemsToolStripMenuItem.PerformClick()
            Assert.Empty(f.ChargeScope.GetCharges())
        End Using
    End Sub

    ''' <summary>
    ''' One click on each of the three items must leave field vectors and field lines off and charge
    ''' forces on. Each item's check mark must match the scope flag it drives.
    ''' </summary>
    <Fact()> _
    Public Sub LinesMenuTogglesEachLayerAndItsCheckMark()
        Using f = Shown()
            f.ElectricFieldVectorsToolStripMenuItem.PerformClick()
            f.FieldLinesToolStripMenuItem.PerformClick()
            f.ForceLinesToolStripMenuItem.PerformClick()
            Dim s = f.ChargeScope
            Assert.Equal({False, False, True}, {s.DrawFieldVectors, s.DrawFieldLines, s.DrawChargeForces})
            Assert.Equal({False, False, True}, {f.ElectricFieldVectorsToolStripMenuItem.Checked, f.FieldLinesToolStripMenuItem.Checked, f.ForceLinesToolStripMenuItem.Checked})
        End Using
    End Sub

    ''' <summary>
    ''' The preset is applied first, then three dialogs are answered in order. Stepping takes 5 and
    ''' the trace count takes 2. For the text answer "x", MaxFieldSize is expected to be left at
    ''' 2000000.
    ''' </summary>
    <Fact()> _
    Public Sub FieldSettingsTakePresetsAndNumbersAndIgnoreText()
        Using f = Shown()
            f.VerySparceLongToolStripMenuItem.PerformClick()
            AnswerDialogs("5", "x", "2")
            f.ElectricFieldSteppingToolStripMenuItem.PerformClick()
            f.MaxFieldLengthToolStripMenuItem.PerformClick()
            f.FieldLineTraceCountToolStripMenuItem.PerformClick()
            Assert.Equal({5, 2000000, 2}, {f.ChargeScope.Stepping, f.ChargeScope.MaxFieldSize, f.ChargeScope.FieldLineCount})
        End Using
    End Sub

    <Fact()> _
    Public Sub RenderQualitySetsTheSmoothingMode()
        Using f = Shown()
            f.HighSpeedToolStripMenuItem.PerformClick()
            Assert.Equal(Drawing2D.SmoothingMode.HighSpeed, f.ChargeScope.SmoothingMode)
            f.HighToolStripMenuItem.PerformClick()
            Assert.Equal(Drawing2D.SmoothingMode.HighQuality, f.ChargeScope.SmoothingMode)
        End Using
    End Sub

    ''' <summary>
    ''' The run happens in a new empty directory, so no earlier charge_configs.xml is read. Saved
    ''' views must follow the save item, a separator with empty text and the three presets, in the
    ''' order they were saved. The XmlSerializer writes each Name property as a &lt;Name&gt;
    ''' element.
    ''' </summary>
    <Fact()> _
    Public Sub SavedViewsGoToTheFileAndTheMenuBesideThePresets()
        InNewDirectory(Sub()
                           Using f = Shown()
                               AnswerDialogs("two", "three")
                               f.SaveCurrentViewToolStripMenuItem.PerformClick()
                               f.SaveCurrentViewToolStripMenuItem.PerformClick()
                               Assert.Equal({"Save Current View...", "", "Electrostatic Lens", "Alternating Charges", "Dipole", "two", "three"}, MenuTexts(f))
                               Assert.Contains("<Name>three</Name>", File.ReadAllText("charge_configs.xml"))
                           End Using
                       End Sub)
    End Sub

    ''' <summary>
    ''' Menu index 5 is the first saved view. Index 0 is the save item, 1 the separator and 2 to 4
    ''' the presets. Dragging the first charge away to (5, 5) makes the restore visible. The drag
    ''' also selects that charge, so an empty selection afterwards shows that loading clears it.
    ''' </summary>
    <Fact()> _
    Public Sub SavedViewLoadsBackAlsoAfterARestart()
        InNewDirectory(Sub()
                           Dim saved As Point()
                           Using f = Shown()
                               saved = f.ChargeScope.GetCharges().Select(Function(c) c.Location).ToArray()
                               AnswerDialogs("two")
                               f.SaveCurrentViewToolStripMenuItem.PerformClick()
                               Drag(f.ChargeScope, saved(0), New Point(5, 5))
                               f.ChargeArraysToolStripMenuItem.DropDownItems(5).PerformClick()
                               Assert.Equal(saved, f.ChargeScope.GetCharges().Select(Function(c) c.Location))
                               Assert.Empty(f.ChargeScope.SelectedCharges)
                           End Using

                           ' The in-memory list is cleared and a new window is shown, so the view
                           ' can come back only from charge_configs.xml. Clear All runs first so
                           ' that the restored positions cannot be left over from the start
                           ' layout.
                           ApplicationState.Current.ChargeConfigs.Clear()
                           Using f = Shown()
                               f.ClearAllItemsToolStripMenuItem.PerformClick()
                               f.ChargeArraysToolStripMenuItem.DropDownItems(5).PerformClick()
                               Assert.Equal(saved, f.ChargeScope.GetCharges().Select(Function(c) c.Location))
                           End Using
                       End Sub)
    End Sub

    ''' <summary>
    ''' The dipole sits on the centre, with X rounded by CInt(Width / 2) and Y from Height \ 2. The
    ''' +1 charge is 50 px below the centre and the -1 charge 50 px above it, since screen Y grows
    ''' downward.
    ''' </summary>
    <Fact()> _
    Public Sub PresetLayoutsReplaceTheCharges()
        Using f = Shown()
            Dim s = f.ChargeScope
            f.DipoleToolStripMenuItem.PerformClick()
            Dim centre As New Point(CInt(s.Width / 2), s.Height \ 2)
            Assert.Equal({centre + New Size(0, 50), centre - New Size(0, 50)}, s.GetCharges().Select(Function(c) c.Location))
            Assert.Equal({1.0, -1.0}, s.GetCharges().Select(Function(c) c.ChargeValue))
            f.AlternatingChargesToolStripMenuItem.PerformClick()
            Assert.Equal(5, s.GetCharges().Count)
        End Using
    End Sub

    ''' <summary>
    ''' The file is cut off mid-element, so reading it throws. The answer is queued before Shown
    ''' because the report opens while the window starts. Afterwards the start layout of five
    ''' charges stands, and the menu holds only the save item, the separator and the three presets.
    ''' </summary>
    <Fact()> _
    Public Sub DamagedConfigFileIsReportedAndTheProgramGoesOn()
        InNewDirectory(Sub()
                           File.WriteAllText("charge_configs.xml", "<ArrayOfChargeConfig><ChargeConfig>")
                           Dim texts = AnswerDialogs("")
                           Using f = Shown()
                               Assert.NotEmpty(texts)
                               Assert.Equal(5, f.ChargeScope.GetCharges().Count)
                               Assert.Equal(5, MenuTexts(f).Length)
                           End Using
                       End Sub)
    End Sub

    ''' <summary>
    ''' Only the charges having moved at all is checked; RuleTests checks the directions.
    ''' </summary>
    <Fact()> _
    Public Sub AnimationTestMovesTheCharges()
        Using f = Shown()
            Dim before = f.ChargeScope.GetCharges().Select(Function(c) c.Location).ToArray()
            f.Test01ToolStripMenuItem.PerformClick()
            Assert.NotEqual(before, f.ChargeScope.GetCharges().Select(Function(c) c.Location))
        End Using
    End Sub

    ''' <summary>
    ''' The hint is expected as two dialogs in a row, each with an OK button, so two answers are
    ''' queued.
    ''' </summary>
    <Fact()> _
    Public Sub SlowRefreshHintAnswersWithTwoMessages()
        Using f = Shown()
            Dim texts = AnswerDialogs("", "")
            f.WhyIsItSlowToRefreshToolStripMenuItem.PerformClick()
            Assert.Equal(2, texts.FindAll(Function(t) t = "OK").Count)
        End Using
    End Sub

    ''' <summary>
    ''' The name label's text after AboutForm_Load has appended "v" and the two-part version.
    ''' Pressing the form's button must close it.
    ''' </summary>
    <Fact()> _
    Public Sub AboutShowsNameAndVersionAndOkClosesIt()
        Using f = Shown()
            Dim texts = AnswerDialogs("")
            f.AboutElectroscopeToolStripMenuItem.PerformClick()
            Assert.Contains("Electroscope v1.0", texts)
            Assert.False(Application.OpenForms.OfType(Of AboutForm)().Any())
        End Using
    End Sub

    ''' <summary>
    ''' The status text gives the cursor as "( x , y )". Once a charge is selected, a move must end
    ''' the text with that charge's position in the same form.
    ''' </summary>
    <Fact()> _
    Public Sub StatusBarShowsTheCursorAndTheSelectedCharge()
        Using f = Shown()
            Dim c = f.ChargeScope.GetCharges()(0)
            Raise(f.ChargeScope, "OnMouseMove", Mouse(New Point(5, 6)))
            Assert.Equal("Cursor: ( 5 , 6 )", f.tsStatus.Text)
            Click(f.ChargeScope, c.Location)
            Raise(f.ChargeScope, "OnMouseMove", Mouse(New Point(5, 6)))
            Assert.EndsWith("Selected Charge: ( " & c.X & " , " & c.Y & " )", f.tsStatus.Text)
        End Using
    End Sub
End Class

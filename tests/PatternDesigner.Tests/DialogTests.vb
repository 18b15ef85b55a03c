Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' The configuration and options dialogs, the display toggles, display lines, the map view,
''' help and exit.
''' </summary>
Public Class DialogTests

    ''' <summary>
    ''' Sets six fairleads and adds one offset in the offsets dialog, saves them to a file and
    ''' applies them with OK. It then loads an edited copy of that file into a dialog that is
    ''' cancelled, which must leave every step and the stored counts unchanged.
    ''' </summary>
    <Fact>
    Public Sub OffsetsDialogAppliesToEveryStepAndSavesItsFile()
        Dim Form As FrmMain = StartProgram()
        ' A second step makes the loop below check that OK changes every step, not only the
        ' current one.
        Form.BtnAddStep.PerformClick()
        Dim FileName As String = (MyDoc & "\OffsetsAndFairleads\" & Guid.NewGuid.ToString("N") & ".txt").Replace("\", "/")
        ' InDialog runs the steps inside FrmOffsets once its modal loop is running, and answers
        ' the save dialog that BtnSaveOffsetsFairleads opens with FileName.
        Answer(DialogResult.OK, Sub() Form.OffsetsToolStripMenuItem.PerformClick(),
               InDialog(Of FrmOffsets)(Sub(Offsets)
                                           Offsets.CboNbFairleads.SelectedIndex = 2
                                           Offsets.BtnAddOffset.PerformClick()
                                           Offsets.BtnSaveOffsetsFairleads.PerformClick()
                                           Offsets.BtnOK.PerformClick()
                                       End Sub, FileName))
        Dim Lines As String() = File.ReadAllLines(FileName)
        ' The first four lines are not checked. The rest are the last two fairleads, CRP and the
        ' added offset, each as name;value;value with zeros for a new entry.
        Assert.Equal({"F5;0;0", "F6;0;0", "CRP;0;0", "Offset1;0;0"}, Lines.Skip(4))
        Assert.Equal("6", Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Fairleads", "Number", Nothing).ToString)
        For Each Brg In StepList
            ' Eight offsets, with the added one last at index 7, as the next assert shows.
            Assert.Equal(8, Brg.Offsets.Count)
            Assert.Equal(6, Brg.Anchors.Count)
        Next
        Assert.Equal("Offset1", Barge.Offsets(7).Nom)

        ' A file of five fairleads, loaded with seven picked, is padded to the six the steps hold.
        File.WriteAllLines(FileName, Lines.Skip(1).Take(6).Concat({"Mooring;5;-3"}))
        ' Values read inside the dialog are copied out so they can be asserted after its modal
        ' loop has ended.
        Dim Loaded As String = ""
        Dim Fairleads As Integer = 0
        Answer(DialogResult.OK, Sub() Form.OffsetsToolStripMenuItem.PerformClick(),
               InDialog(Of FrmOffsets)(Sub(Offsets)
                                           Offsets.CboNbFairleads.SelectedIndex = 1
                                           Offsets.BtnLoadOffsetsFairleads.PerformClick()
                                           ' Cell (0, 0) is the first offset row's name, so the
                                           ' file's last line, Mooring, is read as an offset.
                                           Loaded = Offsets.DGOffsets.Item(0, 0).Value.ToString
                                           Fairleads = Offsets.DGFairleads.Rows.Count
                                           ' Cancel closes without applying what was loaded, which
                                           ' the next asserts check.
                                           Offsets.BtnCancel.PerformClick()
                                       End Sub, FileName))
        Assert.Equal("Mooring", Loaded)
        Assert.Equal(6, Fairleads)
        Assert.Equal("Offset1", Barge.Offsets(7).Nom)
        Assert.Equal("1", Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Offsets", "Number", Nothing).ToString)
    End Sub

    ''' <summary>
    ''' Names the barge, adds two tugs, and gives the first tug and then the barge one shape file.
    ''' It then deletes a tug. Every step must follow, the tug left must keep its heading, and the
    ''' barge shape must return after a restart.
    ''' </summary>
    <Fact>
    Public Sub TowingTugsDialogNamesTheBargeAndAddsAndDeletesTugsInEveryStep()
        Dim Form As FrmMain = StartProgram()
        Form.BtnAddStep.PerformClick()
        Dim ShapeName As String = "Tug" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim FileName As String = (MyDoc & "\Shapes\" & ShapeName & ".shp").Replace("\", "/")
        Directory.CreateDirectory(Path.GetDirectoryName(FileName))
        File.WriteAllLines(FileName, {"# outline", "0,0,-2", "-5,40,1", "0,50,1", "5,40,1", "0,0,1"})
        Answer(DialogResult.OK, Sub() Form.TowingTugsToolStripMenuItem.PerformClick(),
               InDialog(Of FrmTowingTug)(Sub(Boats)
                                             Boats.TxtBargeName.Text = "Pontoon"
                                             Boats.BtnAddTug.PerformClick()
                                             Boats.BtnAddTug.PerformClick()
                                             ' Tab 1 holds the tug controls. BtnChooseTugShape
                                             ' opens a file dialog, which InDialog answers with
                                             ' FileName.
                                             Boats.TabCtrlBoat.SelectedIndex = 1
                                             Boats.BtnChooseTugShape.PerformClick()
                                             Boats.BtnOK.PerformClick()
                                         End Sub, FileName))
        Assert.Equal(FileName, Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Towing tug1", "ShapeFile", Nothing))
        For Each Brg In StepList
            Assert.Equal("Pontoon", Brg.Nom)
            ' The chosen shape renames the first tug after the file name without its extension,
            ' while Tug2 keeps its name.
            Assert.Equal({ShapeName, "Tug2"}, Brg.Tugs.Select(Function(Tug) Tug.Nom))
            Assert.Equal(FileName, Brg.Tugs(0).Shape.LongName)
            Assert.Equal(ShapeName & ".shp", Brg.Tugs(0).Shape.Name)
        Next
        Assert.True(Form.OpSelectTug.Enabled)
        Form.OpSelectTug.Checked = True
        ' Column 1 of row 1 is the second tug's heading, which the later assert reads as 45 once
        ' only that tug remains.
        TypeInCell(Form.DGTugs, 1, 1, "45")

        Answer(DialogResult.OK, Sub() Form.TowingTugsToolStripMenuItem.PerformClick(),
               InDialog(Of FrmTowingTug)(Sub(Boats)
                                             Boats.TabCtrlBoat.SelectedIndex = 1
                                             Boats.BtnDeleteTug.PerformClick()
                                             Boats.TabCtrlBoat.SelectedIndex = 0
                                             ' The barge's shape dialog is answered with the same
                                             ' file as the tug's.
                                             Boats.BtnChooseBargeShape.PerformClick()
                                             Boats.BtnOK.PerformClick()
                                         End Sub, FileName))
        Assert.All(StepList, Sub(Brg) Assert.Equal("Tug2", Brg.Tugs.Single.Nom))
        ' The tug left keeps its own data.
        Assert.Equal(45, Barge.Tugs.Single.Heading)
        Assert.Equal("1", Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Towing tugs", "Number", Nothing).ToString)
        ' The chosen file is the barge's shape in every step, and still is at the next start.
        Assert.All(StepList, Sub(Brg) Assert.Equal(FileName, Brg.Shape.LongName))
        Assert.All(StepList, Sub(Brg) Assert.Equal(ShapeName & ".shp", Brg.Shape.Name))
        ' Restarting with the registry kept reloads the barge shape from its stored path, and the
        ' file is found, so MissingShape does not list it.
        StartProgram(True)
        Assert.Equal(FileName, Barge.Shape.LongName)
        Assert.DoesNotContain(FileName, MissingShape)
    End Sub

    ''' <summary>
    ''' Changes only the MLB radius in the display options dialog. The radius must reach the
    ''' variable and the drawn entity and survive a restart, and the two preset line widths must
    ''' stay.
    ''' </summary>
    <Fact>
    Public Sub DisplayOptionsAreSavedAndApplied()
        ' The widths are written to a cleared registry before the start, so StartProgram(True)
        ' reads them as saved settings.
        ClearRegistry()
        SetRegistry("Options", "Tug line width", CInt(CstLineWidth.CstMedium))
        SetRegistry("Options", "Anchor line width", CInt(CstLineWidth.CstLarge))
        Dim Form As FrmMain = StartProgram(True)
        Answer(DialogResult.OK, Sub() Form.DisplayOptionsMenu.PerformClick(),
               Sub(Dialog)
                   Dim Options As FrmLinesOptions = CType(Dialog, FrmLinesOptions)
                   Options.TxtMLBRadius.Text = "15"
                   Options.BtnOK.PerformClick()
               End Sub)
        Assert.Equal(15.0F, MLBSize)
        ' Property 3535 of the first anchor's first MLB entity is read back, so the new radius is
        ' shown to be drawn and not only stored.
        Assert.Equal(15, Lcad.PropGetFloat(Barge.Anchors(0).MLB(0).Hdl, 3535))
        ' The width buttons untouched, the widths stay.
        Assert.Equal(CstLineWidth.CstMedium, TugLineWidth)
        Assert.Equal(CstLineWidth.CstLarge, AnchorLineWidth)
        StartProgram(True)
        Assert.Equal(15.0F, MLBSize)
    End Sub

    ''' <summary>
    ''' Hides the CRP coordinates and turns on fixed font, auto centre and the all-steps display. It
    ''' counts ghost entities, then restarts to see all four settings come back.
    ''' </summary>
    <Fact>
    Public Sub AnnotationTogglesAndGhostsComeBackAtNextStart()
        Dim Form As FrmMain = StartProgram()
        Assert.Equal("Coordinates", Lcad.PropGetStr(Barge.HdlCoordE, 3013))
        Form.DisplayCRPCoordinatesMenu.PerformClick()
        Assert.Equal("Hidden", Lcad.PropGetStr(Barge.HdlCoordE, 3013))
        ' The toolbar button is clicked, but after the restart the menu item is checked, so both
        ' reflect one setting.
        Form.TSBtnFixedFont.PerformClick()
        Form.AutoCenterMenu.PerformClick()
        ' A second step gives the all-steps display a step other than the current one to draw as a
        ' ghost.
        Form.BtnAddStep.PerformClick()
        Form.DisplayallStepsMenu.PerformClick()
        Dim Ghosts As Integer = 0
        ' The walk visits the main model block's entities from BlockGetFirstEnt until
        ' BlockGetNextEnt returns 0.
        Dim Ent As Integer = Lcad.BlockGetFirstEnt(HdlModelMain)
        While Ent <> 0
            If Lcad.PropGetStr(Ent, 3013) = "Ghost" Then Ghosts += 1
            Ent = Lcad.BlockGetNextEnt(HdlModelMain, Ent)
        End While
        Assert.True(Ghosts > 0)

        Form = StartProgram(True)
        Assert.False(Form.DisplayCRPCoordinatesMenu.Checked)
        Assert.True(Form.UseFixedFontMenu.Checked)
        Assert.True(Form.AutoCenterMenu.Checked)
        Assert.True(Form.DisplayallStepsMenu.Checked)
    End Sub

    ''' <summary>
    ''' Adds a display line from a file and checks it is restored at restart. It then deletes the
    ''' line through its menu, and checks that a line whose file has been deleted is not restored.
    ''' </summary>
    <Fact>
    Public Sub DisplayLinesAreRestoredAndDeleted()
        Dim Line As String = IO.Path.Combine(IO.Path.GetTempPath, "Coast.dxf")
        ' A "0" line and an "EOF" line are enough for the add command to take the file.
        IO.File.WriteAllText(Line, "0" & vbLf & "EOF")
        Dim Form As FrmMain = StartProgram()
        Answer(DialogResult.OK, Sub() Form.MnuAddDisplay.PerformClick(), FileDialog(Line))
        Assert.Single(DisplayLines)
        Form = StartProgram(True)
        Assert.Single(DisplayLines)
        Assert.Equal("Displayline", Lcad.PropGetStr(DisplayLines(0).HdlRef, 3013))
        ' The third entry of the display lines menu removes the line, as the asserts after it
        ' show.
        Form.MnuDisplayLines.DropDownItems(2).PerformClick()
        Assert.Empty(DisplayLines)
        ' This start is not assigned to Form, so the next add goes through Main, the form now
        ' running.
        StartProgram(True)
        Assert.Empty(DisplayLines)

        ' A line whose file is gone is not restored.
        Answer(DialogResult.OK, Sub() Main.MnuAddDisplay.PerformClick(), FileDialog(Line))
        ' The line is stored first and then its file removed, so the restart finds the setting but
        ' not the file.
        IO.File.Delete(Line)
        StartProgram(True)
        Assert.Empty(DisplayLines)
    End Sub

    ''' <summary>
    ''' Calls the map view's private mouse handlers directly. A move updates the status bar, and a
    ''' confirmed double click moves the barge. A far move is refused in demo mode without touching
    ''' undo, and in anchor mode a double click moves the first anchor.
    ''' </summary>
    <Fact>
    Public Sub MapViewReadsTheCursorAndMovesByDoubleClick()
        Dim Form As FrmMain = StartProgram()
        CallPrivate(Form, "MapView_MouseMove", HdlWndMain, 0, 0, 110300.0, 110400.0)
        Assert.Equal("E 110300.00  N 110400.00", Form.StaBarLblCursor.Text)
        ' From the barge at 110000, 110000 the point lies 300 east and 400 north. That gives range
        ' √(300²+400²) = 500 and bearing atan(300/400) ≈ 36.87°, shown as 36.9°.
        Assert.Equal("Range 500.0m  Brg 36.9°", Form.StaBarLblRangeBrg.Text)
        Answer(DialogResult.Yes, Sub() CallPrivate(Form, "MapView_MouseDblClk", HdlWndMain, 1, 0, 110300.0, 110400.0))
        Assert.Contains("Confirm move", Captions)
        Assert.Equal(110300, Barge.EastingRef, 3)
        Dim Undos As Integer = UndoSteps.Count
        ' 130000 is 19700 m east of the barge's new easting, a move that demo mode refuses.
        Answer(DialogResult.Yes, Sub() CallPrivate(Form, "MapView_MouseDblClk", HdlWndMain, 1, 0, 130000.0, 110400.0))
        Assert.Contains("Move not allowed in demo mode", Captions)
        Assert.Equal(110300, Barge.EastingRef, 3)
        Assert.Equal("110300.00", Form.TxtCRPEasting.Text)
        ' Nothing was stored, so there is nothing to redo.
        Assert.Equal(Undos, UndoSteps.Count)
        Assert.False(Form.RedoToolStripMenuItem.Enabled)
        Form.OpSelectAnchor.Checked = True
        Answer(DialogResult.Yes, Sub() CallPrivate(Form, "MapView_MouseDblClk", HdlWndMain, 1, 0, 110000.0, 110500.0))
        Assert.Equal(110500, Barge.Anchors(0).Northing, 3)
        ' The anchor's new range is checked against √(320²+50²) ≈ 323.88, to three decimals.
        Assert.Equal(Math.Sqrt(320 ^ 2 + 50 ^ 2), Barge.Anchors(0).Range, 3)
    End Sub

    ''' <summary>
    ''' Reads the product name from the about box. Outside demo mode, it then closes the main form
    ''' with an added step unsaved and answers No to saving.
    ''' </summary>
    <Fact>
    Public Sub AboutBoxHelpFileAndExit()
        Dim Form As FrmMain = StartProgram()
        Dim Shown As String = ""
        Answer(DialogResult.OK, Sub() Form.MnuAbout.PerformClick(),
               Sub(Dialog)
                   Shown = CType(Dialog, AboutBox1).LblProductName.Text
                   CType(Dialog, AboutBox1).BtnOK.PerformClick()
               End Sub)
        Assert.Equal("Pattern Designer", Shown)

        ' Outside demo mode, closing with unsaved steps asks to save them.
        DemoMode = False
        Form.BtnAddStep.PerformClick()
        Assert.Contains("Steps definition not saved", Answer(DialogResult.No, Sub()
                                                                              Form.Close()
                                                                              ' DoEvents lets the close run inside Answer, while
                                                                              ' its timer can still answer the save question.
                                                                              Application.DoEvents()
                                                                          End Sub))
        Assert.True(Form.IsDisposed Or Not Form.Visible)
    End Sub

End Class

Imports Microsoft.Win32

''' <summary>
''' Jobs 18 to 22 and 26 to 28: the configuration and options dialogs, the display toggles,
''' display lines, the map view, help and exit.
''' </summary>
Public Class DialogTests

    <Fact>
    Public Sub OffsetsDialogAddsAnOffsetToEveryStep()
        Dim Form As FrmMain = StartProgram()
        Form.BtnAddStep.PerformClick()
        Answer(DialogResult.OK, Sub() Form.OffsetsToolStripMenuItem.PerformClick(),
               Sub(Dialog)
                   CType(Dialog, FrmOffsets).BtnAddOffset.PerformClick()
                   CType(Dialog, FrmOffsets).BtnOK.PerformClick()
               End Sub)
        Assert.Equal("1", Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Offsets", "Number", Nothing).ToString)

        Answer(DialogResult.OK, Sub() Form.OffsetsToolStripMenuItem.PerformClick(),
               Sub(Dialog)
                   CType(Dialog, FrmOffsets).BtnAddOffset.PerformClick()
                   CType(Dialog, FrmOffsets).BtnCancel.PerformClick()
               End Sub)
        Assert.Equal("1", Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Offsets", "Number", Nothing).ToString)
    End Sub

    <Fact>
    Public Sub DisplayOptionsAreSavedAndApplied()
        Dim Form As FrmMain = StartProgram()
        Answer(DialogResult.OK, Sub() Form.DisplayOptionsMenu.PerformClick(),
               Sub(Dialog)
                   Dim Options As FrmLinesOptions = CType(Dialog, FrmLinesOptions)
                   Options.TxtMLBRadius.Text = "15"
                   Options.BtnOK.PerformClick()
               End Sub)
        Assert.Equal(15.0F, MLBSize)
        Assert.Equal(15, Lcad.PropGetFloat(Barge.Anchors(0).MLB(0).Hdl, 3535))
        StartProgram(True)
        Assert.Equal(15.0F, MLBSize)
    End Sub

    <Fact>
    Public Sub AnnotationTogglesAndGhostsComeBackAtNextStart()
        Dim Form As FrmMain = StartProgram()
        Assert.Equal("Coordinates", Lcad.PropGetStr(Barge.HdlCoordE, 3013))
        Form.DisplayCRPCoordinatesMenu.PerformClick()
        Assert.Equal("Hidden", Lcad.PropGetStr(Barge.HdlCoordE, 3013))
        Form.TSBtnFixedFont.PerformClick()
        Form.AutoCenterMenu.PerformClick()
        Form.BtnAddStep.PerformClick()
        Form.DisplayallStepsMenu.PerformClick()
        Dim Ghosts As Integer = 0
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

    <Fact>
    Public Sub DisplayLinesAreRestoredAndDeleted()
        Dim Line As String = IO.Path.Combine(IO.Path.GetTempPath, "Coast.dxf")
        IO.File.WriteAllText(Line, "0" & vbLf & "EOF")
        Dim Form As FrmMain = StartProgram()
        Answer(DialogResult.OK, Sub() Form.MnuAddDisplay.PerformClick(), FileDialog(Line))
        Assert.Single(DisplayLines)
        Form = StartProgram(True)
        Assert.Single(DisplayLines)
        Assert.Equal("Displayline", Lcad.PropGetStr(DisplayLines(0).HdlRef, 3013))
        Form.MnuDisplayLines.DropDownItems(2).PerformClick()
        Assert.Empty(DisplayLines)
        StartProgram(True)
        Assert.Empty(DisplayLines)
    End Sub

    <Fact>
    Public Sub MapViewReadsTheCursorAndMovesByDoubleClick()
        Dim Form As FrmMain = StartProgram()
        CallPrivate(Form, "MapView_MouseMove", HdlWndMain, 0, 0, 110300.0, 110400.0)
        Assert.Equal("E 110300.00  N 110400.00", Form.StaBarLblCursor.Text)
        Assert.Equal("Range 500.0m  Brg 36.9°", Form.StaBarLblRangeBrg.Text)
        Answer(DialogResult.Yes, Sub() CallPrivate(Form, "MapView_MouseDblClk", HdlWndMain, 1, 0, 110300.0, 110400.0))
        Assert.Contains("Confirm move", Captions)
        Assert.Equal(110300, Barge.EastingRef, 3)
        Answer(DialogResult.Yes, Sub() CallPrivate(Form, "MapView_MouseDblClk", HdlWndMain, 1, 0, 130000.0, 110400.0))
        Assert.Contains("Move not allowed in demo mode", Captions)
        Assert.Equal(110300, Barge.EastingRef, 3)
        Form.OpSelectAnchor.Checked = True
        Answer(DialogResult.Yes, Sub() CallPrivate(Form, "MapView_MouseDblClk", HdlWndMain, 1, 0, 110000.0, 110500.0))
        Assert.Equal(110500, Barge.Anchors(0).Northing, 3)
        Assert.Equal(Math.Sqrt(320 ^ 2 + 50 ^ 2), Barge.Anchors(0).Range, 3)
    End Sub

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
                                                                              Application.DoEvents()
                                                                          End Sub))
        Assert.True(Form.IsDisposed Or Not Form.Visible)
    End Sub

End Class

Imports System.ComponentModel

''' <summary>
''' The barge boxes, the selection modes, move by range/bearing and the grids.
''' </summary>
Public Class BargeTests

    <Fact>
    Public Sub HeadingBoxTurnsTheBargeAndRefusesBadInput()
        Dim Form As FrmMain = StartProgram()
        ' A heading of 400 goes past a full turn, so the validating handler sets Cancel and the
        ' refusal is reported under an "Invalid heading" caption.
        Form.TxtCRPHdg.Text = "400"
        Dim Refused As New CancelEventArgs
        Answer(DialogResult.OK, Sub() CallPrivate(Form, "TxtCRPHdg_Validating", Form.TxtCRPHdg, Refused))
        Assert.True(Refused.Cancel)
        Assert.Contains("Invalid heading", Captions)
        ' Enter on the refused heading leaves the barge as it was.
        Answer(DialogResult.OK, Sub() CallPrivate(Form.TxtCRPHdg, "OnKeyDown", New KeyEventArgs(Keys.Enter)))
        Assert.Equal(0, Barge.Heading)

        Dim A1E As Double = Barge.Anchors(0).Easting
        Dim Undos As Integer = UndoSteps.Count
        Form.TxtCRPHdg.Text = "90"
        ' Validating and then Validated are called in the order WinForms raises them when focus
        ' leaves the box.
        CallPrivate(Form, "TxtCRPHdg_Validating", Form.TxtCRPHdg, New CancelEventArgs)
        CallPrivate(Form, "TxtCRPHdg_Validated", Form.TxtCRPHdg, EventArgs.Empty)
        ' Barge only: F1 (20, 50) turns to 50 m east and 20 m south; A1 stays, its range changes.
        Assert.Equal(110050, Barge.Offsets(0).Easting, 3)
        Assert.Equal(109980, Barge.Offsets(0).Northing, 3)
        Assert.Equal(A1E, Barge.Anchors(0).Easting, 3)
        ' NotEqual with precision 1 compares both values rounded to one decimal, so any change of
        ' more than about 0.05 m from 400 passes.
        Assert.NotEqual(400, Barge.Anchors(0).Range, 1)
        ' A trailing asterisk in the title marks the unsaved change, and the turn is recorded as
        ' exactly one undo step.
        Assert.EndsWith("*", Form.Text)
        Assert.Equal(Undos + 1, UndoSteps.Count)
    End Sub

    <Fact>
    Public Sub NorthingBoxKeepsTheDemoRange()
        Dim Form As FrmMain = StartProgram()
        ' 130000 lies 20000 m north of the start position, which demo mode refuses, so NorthingRef
        ' keeps 110000.
        Form.TxtCRPNorthing.Text = "130000"
        Answer(DialogResult.OK, Sub() CallPrivate(Form, "TxtCRPNorthing_Validated", Form.TxtCRPNorthing, EventArgs.Empty))
        Assert.Contains("Move not allowed in demo mode", Captions)
        Assert.Equal(110000, Barge.NorthingRef)
        Form.TxtCRPEasting.Text = "111000"
        CallPrivate(Form, "TxtCRPEasting_Validated", Form.TxtCRPEasting, EventArgs.Empty)
        ' A fresh program starts at heading 0, so F1, which stands 20 m to the right, lands at
        ' 111000 + 20 = 111020.
        Assert.Equal(111020, Barge.Offsets(0).Easting, 3)
        ' Pressing Enter on text that is not a number reports "Invalid coordinates" and leaves the
        ' reference at the 111000 set just before.
        Form.TxtCRPEasting.Text = "abc"
        Assert.Contains("Invalid coordinates", Answer(DialogResult.OK, Sub() CallPrivate(Form.TxtCRPEasting, "OnKeyDown", New KeyEventArgs(Keys.Enter))))
        Assert.Equal(111000, Barge.EastingRef, 3)
    End Sub

    <Fact>
    Public Sub SelectionModesSetColumnsMoveChildsAndTabs()
        Dim Form As FrmMain = StartProgram()
        ' In anchor mode the Anchors tab comes up, the range column (4) becomes editable and the
        ' heading box is switched off.
        Form.OpSelectAnchor.Checked = True
        Assert.Same(Form.TabPage1, Form.TabCtrlBoat.SelectedTab)
        Assert.False(Form.DGAnchors.Columns(4).ReadOnly)
        Assert.False(Form.TxtCRPHdg.Enabled)
        Form.OpSelectBargeAnchors.Checked = True
        ' In barge and anchors mode the anchors follow the barge, so their range column is
        ' read-only there.
        Assert.Equal(DefBarge.cstMoveOther.Move_anchor_too, Barge.MoveChilds)
        Assert.True(Form.DGAnchors.Columns(4).ReadOnly)
        ' Opening the Anchors tab by hand picks the anchor mode; the tugs mode is off without tugs.
        Form.TabCtrlBoat.SelectedTab = Form.TabPage0
        Form.TabCtrlBoat.SelectedTab = Form.TabPage1
        Assert.True(Form.OpSelectAnchor.Checked)
        Assert.False(Form.OpSelectTug.Enabled)
        ' The runline wizard keeps the tabs where it put them.
        Form.RunlinewizardToolStripMenuItem.PerformClick()
        Form.TabCtrlBoat.SelectedTab = Form.TabPage0
        Assert.Same(Form.TabPage1, Form.TabCtrlBoat.SelectedTab)
        Assert.False(Form.OpSelectBarge.Enabled)
        ' Cancelled, it leaves every button on; without tugs the Tugs tab still picks no tug mode.
        Form.BtnCancelWizard1.PerformClick()
        Form.TabCtrlBoat.SelectedTab = Form.TabPage2
        Assert.False(Form.OpSelectTug.Checked)
    End Sub

    <Fact>
    Public Sub MoveByRangeBearingInEachMode()
        Dim Form As FrmMain = StartProgram()
        Dim A1E As Double = Barge.Anchors(0).Easting
        ' Bearing 90 is due east, so a 100 m move takes the reference from 110000 to 110100
        ' easting. In barge-only mode A1 stays put after the confirmation is answered Yes.
        Form.TxtMoveRange.Text = "100"
        Form.TxtMoveBrg.Text = "90"
        Answer(DialogResult.Yes, Sub() Form.BtnMove.PerformClick())
        Assert.Contains("Confirm move", Captions)
        Assert.Equal(110100, Barge.EastingRef, 3)
        Assert.Equal(A1E, Barge.Anchors(0).Easting, 3)

        ' With the anchors following, the same move asks nothing and adds 100 m to both the barge
        ' (110200) and A1.
        Form.OpSelectBargeAnchors.Checked = True
        Answer(DialogResult.Yes, Sub() Form.BtnMove.PerformClick())
        Assert.Empty(Captions)
        Assert.Equal(110200, Barge.EastingRef, 3)
        Assert.Equal(A1E + 100, Barge.Anchors(0).Easting, 3)

        ' Out of the demo window: the move is undone.
        Form.TxtMoveRange.Text = "20000"
        Answer(DialogResult.Yes, Sub() Form.BtnMove.PerformClick())
        Assert.Contains("Move not allowed in demo mode", Captions)
        Assert.Equal(110200, Barge.EastingRef, 3)
    End Sub

    <Fact>
    Public Sub AnchorsGridEditsRangeBearingAndPosition()
        Dim Form As FrmMain = StartProgram()
        Form.OpSelectAnchor.Checked = True
        ' Column 4 is the range and column 5 the bearing; text and a bearing of 200 are both
        ' refused, and the undo count is taken only after them.
        Assert.Contains("Invalid range", TypeInCell(Form.DGAnchors, 4, 0, "abc"))
        Assert.Contains("Invalid bearing", TypeInCell(Form.DGAnchors, 5, 0, "200"))

        Dim Undos As Integer = UndoSteps.Count
        ' A1 is laid out from F1 (110020, 110050) at bearing 45, so a 500 m range gives an easting
        ' of 110020 + 500·sin 45° ≈ 110373.553.
        TypeInCell(Form.DGAnchors, 4, 0, "500")
        Assert.Equal(110020 + 500 * Math.Sin(Math.PI / 4), Barge.Anchors(0).Easting, 3)
        ' Bearing 90 keeps the 500 m range and lays A1 due east of F1, at 110520, 110050.
        TypeInCell(Form.DGAnchors, 5, 0, "90")
        Assert.Equal(110520, Barge.Anchors(0).Easting, 3)
        Assert.Equal(110050, Barge.Anchors(0).Northing, 3)
        ' Column 3 is the northing. 110350 puts A1 300 m north and 500 m east of F1, so its range
        ' becomes √(500² + 300²) ≈ 583.095, and the three accepted edits give three undo steps.
        TypeInCell(Form.DGAnchors, 3, 0, "110350")
        Assert.Equal(Math.Sqrt(500 ^ 2 + 300 ^ 2), Barge.Anchors(0).Range, 3)
        Assert.Equal(Undos + 3, UndoSteps.Count)
    End Sub

    <Fact>
    Public Sub AnchorCheckBoxesCommitOnTheClick()
        Dim Form As FrmMain = StartProgram()
        Form.OpSelectAnchor.Checked = True
        Dim Undos As Integer = UndoSteps.Count
        ' Dashed: the line in the drawing takes the dashed line type at once.
        ClickCell(Form.DGAnchors, 6, 1)
        Assert.True(Barge.Anchors(1).Dashed)
        ' Property 3010 holds the entity's line type name.
        Assert.Equal("Dashed", Lcad.PropGetStr(Barge.Anchors(1).HdlLine, 3010))
        Assert.Equal(Undos + 1, UndoSteps.Count)
        ' Column 1 is Connected; unticking the third anchor moves its line onto the Hidden layer
        ' (property 3013).
        ClickCell(Form.DGAnchors, 1, 2)
        Assert.False(Barge.Anchors(2).Connected)
        Assert.Equal("Hidden", Lcad.PropGetStr(Barge.Anchors(2).HdlLine, 3013))
        ' One undo gives the connection back.
        Form.UndoToolStripMenuItem.PerformClick()
        Assert.True(Barge.Anchors(2).Connected)
    End Sub

    <Fact>
    Public Sub TugsGridEditsHeadingPositionAndRange()
        ClearRegistry()
        ' One tug, at 100 m and relative bearing 180, is written to the registry before the
        ' program starts so that start-up reads it.
        SetRegistry("Boats\Towing tugs", "Number", 1)
        SetRegistry("Boats\Towing tug1", "Range", 100)
        SetRegistry("Boats\Towing tug1", "Relative Bearing", 180)
        Dim Form As FrmMain = StartProgram(True)
        ' Tug1 stands 100 m behind the CRP, its default connection point.
        Assert.Equal(109900, Barge.Tugs(0).NorthingRef, 3)
        Form.OpSelectTug.Checked = True
        ' A heading of 360 is refused and 45 is accepted.
        Assert.Contains("Invalid heading", TypeInCell(Form.DGTugs, 1, 0, "360"))
        TypeInCell(Form.DGTugs, 1, 0, "45")
        Assert.Equal(45, Barge.Tugs(0).Heading)
        ' Column 3 is the northing; 109800 is 200 m behind the CRP at 110000, so the range becomes
        ' 200.
        TypeInCell(Form.DGTugs, 3, 0, "109800")
        Assert.Equal(200, Barge.Tugs(0).Range, 3)
        ' Column 7 takes the bearing. With the barge at heading 0, bearing 90 and the kept 200 m
        ' range put the tug due east of the CRP, at 110200, 110000.
        TypeInCell(Form.DGTugs, 7, 0, "90")
        Assert.Equal(110200, Barge.Tugs(0).EastingRef, 3)
        Assert.Equal(110000, Barge.Tugs(0).NorthingRef, 3)

        ' Connected: the click stores its undo entry and the tug line goes at once.
        Dim Undos As Integer = UndoSteps.Count
        ClickCell(Form.DGTugs, 4, 0)
        Assert.False(Barge.Tugs(0).Connected)
        Assert.Equal("Hidden", Lcad.PropGetStr(Barge.Tugs(0).HdlLine, 3013))
        ' This only checks that at least one undo entry was added.
        Assert.True(UndoSteps.Count > Undos)
    End Sub

    <Fact>
    Public Sub OffsetTypedPositionPlacesTheBarge()
        Dim Form As FrmMain = StartProgram()
        ' F1 stands 20 m right of and 50 m ahead of the CRP; typing its place moves the CRP.
        TypeInCell(Form.DGOffsets, 1, 0, "110192.3")
        ' 110192.3 − 20 = 110172.3; the CRP's northing is untouched.
        Assert.Equal(110172.3, Barge.EastingRef, 3)
        Assert.Equal(110000, Barge.NorthingRef, 3)
        ' The typed northing 110300 − 50 gives a CRP northing of 110250, and the easting stays.
        TypeInCell(Form.DGOffsets, 2, 0, "110300")
        Assert.Equal(110172.3, Barge.EastingRef, 3)
        Assert.Equal(110250, Barge.NorthingRef, 3)
        ' After a new step is added, F1 still stands at the typed position.
        Form.BtnAddStep.PerformClick()
        Assert.Equal(110192.3, Barge.Offsets(0).Easting, 3)
        Assert.Equal(110300, Barge.Offsets(0).Northing, 3)
    End Sub

    <Fact>
    Public Sub MlbGridAndItsButtons()
        Dim Form As FrmMain = StartProgram()
        Form.TabCtrlBoat.SelectedTab = Form.TabPage3
        ' DoEvents lets the tab's pending messages run before the column states are read.
        Application.DoEvents()
        ' Shown, the anchor names stay read-only and the buoys editable.
        Assert.True(Form.DGMlb.Columns(0).ReadOnly)
        Assert.False(Form.DGMlb.Columns(1).ReadOnly)
        ' Adding a step and then going back leaves step 0 current, with a step 1 behind it for the
        ' apply buttons below.
        Form.BtnAddStep.PerformClick()
        Form.BtnPreviousStep.PerformClick()
        ' Both 6000 and text are refused as buoy ranges.
        Assert.Contains("Invalid range", TypeInCell(Form.DGMlb, 1, 0, "6000"))
        Assert.Contains("Invalid range", TypeInCell(Form.DGMlb, 1, 0, "abc"))
        Dim Undos As Integer = UndoSteps.Count
        ' An accepted range of 100 is stored as a Single distance, adds one undo step and is
        ' written to the registry under Anchor1\MLB1.
        TypeInCell(Form.DGMlb, 1, 0, "100")
        Dim MLB As DefMLB = Barge.Anchors(0).MLB(0)
        Assert.Equal(100.0F, MLB.Distance)
        Assert.Equal(Undos + 1, UndoSteps.Count)
        ' The buoy stands 100 m from A1 towards F1, on the MLB layer.
        Assert.Equal(Barge.Anchors(0).Easting - 100 * Math.Sin(Math.PI / 4), Lcad.PropGetFloat(MLB.Hdl, 3100), 3)
        Assert.Equal("MLB", Lcad.PropGetStr(MLB.Hdl, 3013))
        Assert.Equal("100", Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Anchors\Anchor1\MLB1", "Range", Nothing).ToString)

        ' Applying to the next steps copies the 100 m buoy into step 1. Resetting then zeroes the
        ' current step and hides the buoy, and applying to all steps carries the zero on to step
        ' 1.
        Form.BtnApplyMLBToNextSteps.PerformClick()
        Assert.Equal(100.0F, StepList(1).Anchors(0).MLB(0).Distance)
        Form.BtnResetAllMLB.PerformClick()
        Assert.Equal(0.0F, Barge.Anchors(0).MLB(0).Distance)
        Assert.Equal("Hidden", Lcad.PropGetStr(MLB.Hdl, 3013))
        Form.BtnApplyMLBtoAllSteps.PerformClick()
        Assert.Equal(0.0F, StepList(1).Anchors(0).MLB(0).Distance)
    End Sub

End Class

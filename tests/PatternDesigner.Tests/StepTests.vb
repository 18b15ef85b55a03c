''' <summary>
''' Steps, undo and redo, invert, copy and paste, new definition.
''' </summary>
Public Class StepTests

    ''' <summary>
    ''' Moving on bearing 90 changes only the easting, so 100 m takes the barge from 110000 to
    ''' 110100; the Yes answers the prompt that BtnMove raises.
    ''' </summary>
    Private Shared Sub MoveEast(ByVal Form As FrmMain, ByVal Metres As Integer)
        Form.TxtMoveRange.Text = Metres.ToString
        Form.TxtMoveBrg.Text = "90"
        Answer(DialogResult.Yes, Sub() Form.BtnMove.PerformClick())
    End Sub

    <Fact>
    Public Sub AddInsertDeleteWalkAndDemoLimit()
        Dim Form As FrmMain = StartProgram()
        Form.BtnAddStep.PerformClick()
        MoveEast(Form, 100)
        Form.BtnInsertStep.PerformClick()
        Assert.Equal(3, StepList.Count)
        ' Add, move and insert have already made three steps, the demo limit, so this fourth add
        ' is refused with an OK-answered "Demo mode restriction" message and the count stays at 3.
        Answer(DialogResult.OK, Sub() Form.BtnAddStep.PerformClick())
        Assert.Contains("Demo mode restriction", Captions)
        Assert.Equal(3, StepList.Count)
        ' The first step keeps the start easting 110000 and the last carries the 100 m move, so
        ' each end shows a different position.
        Form.BtnMoveToFirstStep.PerformClick()
        Assert.Equal(110000, Barge.EastingRef, 3)
        Form.BtnMoveToLastStep.PerformClick()
        Assert.Equal(110100, Barge.EastingRef, 3)
        Assert.Equal("Towing steps definition - Step 3 of 3", Form.GrpTowing.Text)
        Form.BtnPreviousStep.PerformClick()
        ' After stepping back to step 2 and deleting it, two steps remain and the barge still
        ' shows 110100.
        Answer(DialogResult.Yes, Sub() Form.BtnDeleteStep.PerformClick())
        Assert.Equal(2, StepList.Count)
        Assert.Equal(110100, Barge.EastingRef, 3)
    End Sub

    <Fact>
    Public Sub UndoAndRedoMovesAndSteps()
        Dim Form As FrmMain = StartProgram()
        ' Undo and redo are checked first for a move, by easting, and then for an added step, by
        ' step count.
        MoveEast(Form, 100)
        Form.UndoToolStripMenuItem.PerformClick()
        Assert.Equal(110000, Barge.EastingRef, 3)
        Form.RedoToolStripMenuItem.PerformClick()
        Assert.Equal(110100, Barge.EastingRef, 3)
        Form.BtnAddStep.PerformClick()
        Form.UndoToolStripMenuItem.PerformClick()
        Assert.Single(StepList)
        Form.RedoToolStripMenuItem.PerformClick()
        Assert.Equal(2, StepList.Count)

        ' Redo of an insert before the shown step keeps every step in its place.
        MoveEast(Form, 500)
        ' Step 1 stands at 110100 and step 2 at 110600. An insert before step 1 is undone, and the
        ' redo runs while step 3 is shown. The redo must still give 3 of 3 with eastings 110100,
        ' 110100, 110600.
        Form.BtnMoveToFirstStep.PerformClick()
        Form.BtnInsertStep.PerformClick()
        Form.UndoToolStripMenuItem.PerformClick()
        Form.BtnMoveToLastStep.PerformClick()
        Form.RedoToolStripMenuItem.PerformClick()
        Assert.Equal("Towing steps definition - Step 3 of 3", Form.GrpTowing.Text)
        Form.BtnPreviousStep.PerformClick()
        ' Eastings are rounded to 3 decimals so the sequence compare is exact.
        Assert.Equal({110100.0, 110100.0, 110600.0}, StepList.Select(Function(Brg) Math.Round(Brg.EastingRef, 3)))

        ' Redo of deleting the first step, shown again after the undo, shows the new first step.
        Form.BtnMoveToFirstStep.PerformClick()
        ' Deleting step 1 of 3 leaves 2; the undo restores it, and the redo runs with step 1
        ' shown.
        Answer(DialogResult.Yes, Sub() Form.BtnDeleteStep.PerformClick())
        Form.UndoToolStripMenuItem.PerformClick()
        Form.BtnMoveToFirstStep.PerformClick()
        Form.RedoToolStripMenuItem.PerformClick()
        Assert.Equal("Towing steps definition - Step 1 of 2", Form.GrpTowing.Text)
    End Sub

    <Fact>
    Public Sub BoxesAndGridsShowTheBargeAsItNowIs()
        Dim Form As FrmMain = StartProgram()
        MoveEast(Form, 100)
        Assert.Equal("110100.00", Form.TxtCRPEasting.Text)
        ' Going into the box and out again changes nothing.
        Dim Undos As Integer = UndoSteps.Count
        Form.TxtCRPEasting.Focus()
        Form.TxtCRPHdg.Focus()
        Assert.Equal(110100, Barge.EastingRef, 3)
        Assert.Equal(Undos, UndoSteps.Count)
        ' After undo and redo, the box is refilled with the two-decimal text 110100.00.
        Form.UndoToolStripMenuItem.PerformClick()
        Form.RedoToolStripMenuItem.PerformClick()
        Assert.Equal("110100.00", Form.TxtCRPEasting.Text)

        ' The copy holds 110100. F1's grid easting is 110020 plus the barge's moves: 110220 after
        ' 200 m, then 110120 once the paste restores the copied position.
        Form.MnuCopyStep.PerformClick()
        MoveEast(Form, 100)
        Assert.Equal(110220.0, CDbl(Form.DGOffsets.Rows(0).Cells(1).Value), 3)
        Answer(DialogResult.Yes, Sub() Form.MnuPasteStep.PerformClick())
        Assert.Equal("110100.00", Form.TxtCRPEasting.Text)
        Assert.Equal(110120.0, CDbl(Form.DGOffsets.Rows(0).Cells(1).Value), 3)
    End Sub

    <Fact>
    Public Sub InvertCopyPasteAndNewDefinition()
        Dim Form As FrmMain = StartProgram()
        Form.BtnAddStep.PerformClick()
        MoveEast(Form, 100)
        Form.BtnMoveToFirstStep.PerformClick()
        ' An edit of the shown step goes with it when the steps are inverted.
        Form.TxtCRPEasting.Focus()
        Form.TxtCRPEasting.Text = "110050"
        Form.TxtCRPHdg.Focus()
        Answer(DialogResult.Yes, Sub() Form.MnuInvertSteps.PerformClick())
        Assert.Equal(110100, Barge.EastingRef, 3)
        Assert.Equal(110050, StepList(1).EastingRef, 3)

        ' Pasting step 1's copy onto step 2 leaves the barge at 110100, and the title gains a
        ' trailing asterisk.
        Form.MnuCopyStep.PerformClick()
        Form.BtnNextStep.PerformClick()
        Answer(DialogResult.Yes, Sub() Form.MnuPasteStep.PerformClick())
        Assert.Equal(110100, Barge.EastingRef, 3)
        Assert.EndsWith("*", Form.Text)

        ' A new definition, confirmed with Yes, leaves one step and an empty undo list, and the
        ' title loses the asterisk.
        Answer(DialogResult.Yes, Sub() Form.NewStepWizardToolStripMenu.PerformClick())
        Assert.Single(StepList)
        Assert.Empty(UndoSteps)
        Assert.Equal("Pattern Designer - Demo version", Form.Text)
    End Sub

End Class

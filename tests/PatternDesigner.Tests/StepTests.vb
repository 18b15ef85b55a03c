''' <summary>
''' Jobs 9 to 12: steps, undo and redo, invert, copy and paste, new definition.
''' </summary>
Public Class StepTests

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
        Answer(DialogResult.OK, Sub() Form.BtnAddStep.PerformClick())
        Assert.Contains("Demo mode restriction", Captions)
        Assert.Equal(3, StepList.Count)
        Form.BtnMoveToFirstStep.PerformClick()
        Assert.Equal(110000, Barge.EastingRef, 3)
        Form.BtnMoveToLastStep.PerformClick()
        Assert.Equal(110100, Barge.EastingRef, 3)
        Assert.Equal("Towing steps definition - Step 3 of 3", Form.GrpTowing.Text)
        Form.BtnPreviousStep.PerformClick()
        Answer(DialogResult.Yes, Sub() Form.BtnDeleteStep.PerformClick())
        Assert.Equal(2, StepList.Count)
        Assert.Equal(110100, Barge.EastingRef, 3)
    End Sub

    <Fact>
    Public Sub UndoAndRedoMovesAndSteps()
        Dim Form As FrmMain = StartProgram()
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
    End Sub

    <Fact>
    Public Sub InvertCopyPasteAndNewDefinition()
        Dim Form As FrmMain = StartProgram()
        Form.BtnAddStep.PerformClick()
        MoveEast(Form, 100)
        Form.BtnMoveToFirstStep.PerformClick()
        Answer(DialogResult.Yes, Sub() Form.MnuInvertSteps.PerformClick())
        Assert.Equal(110100, Barge.EastingRef, 3)
        Assert.Equal(110000, StepList(1).EastingRef, 3)

        Form.MnuCopyStep.PerformClick()
        Form.BtnNextStep.PerformClick()
        Answer(DialogResult.Yes, Sub() Form.MnuPasteStep.PerformClick())
        Assert.Equal(110100, Barge.EastingRef, 3)
        Assert.EndsWith("*", Form.Text)

        Answer(DialogResult.Yes, Sub() Form.NewStepWizardToolStripMenu.PerformClick())
        Assert.Single(StepList)
        Assert.Empty(UndoSteps)
        Assert.Equal("Pattern Designer - Demo version", Form.Text)
    End Sub

End Class

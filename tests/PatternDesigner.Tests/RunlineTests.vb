Imports System.IO

''' <summary>
''' Runline files, move to a Kp, the runline wizard; and the Kp/DOL rules.
''' </summary>
Public Class RunlineTests

    ''' <summary>
    ''' Two runlines: A straight north from (110000, 110000), Kp 0 to 1; B north 500 m, then a
    ''' right-hand quarter circle of radius 500 to (110500, 111000).
    ''' </summary>
    Private Shared Function RunlineFile() As String
        Dim FileName As String = Path.Combine(Path.GetTempPath, "Test.rlx")
        File.WriteAllLines(FileName, {
            """Line A""; 64; 0.0000; ""Meter""",
            "110000.000; 110000.000; 110000.000; 111000.000; 0.00000000; 1.00000000; 0.00000000; 1; 64",
            """Line B""; 64; 0.0000; ""Meter""",
            "110000.000; 110000.000; 110000.000; 110500.000; 0.00000000; 0.50000000; 0.00000000; 1; 64",
            "110000.000; 110500.000; 110500.000; 111000.000; 0.50000000; " & (0.5 + 0.25 * Math.PI).ToString(Globalization.CultureInfo.InvariantCulture) & "; 500.00000000; 1; 64"})
        Return FileName
    End Function

    Private Shared Function Load(ByVal Form As FrmMain, ByVal FileName As String) As List(Of String)
        Return Answer(DialogResult.OK, Sub() Form.MnuLoadRunline.PerformClick(), FileDialog(FileName))
    End Function

    <Fact>
    Public Sub LoadSelectAndDeleteRunlines()
        Dim Form As FrmMain = StartProgram()
        Assert.Contains("Runline loaded", Load(Form, RunlineFile()))
        Assert.Equal(2, Form.CboRunlines.Items.Count)
        Assert.True(Form.SelectRunlineToolStripMenuItem.Enabled)
        Form.SelectRunlineToolStripMenuItem.DropDownItems(1).PerformClick()
        Assert.Equal(1, Form.CboRunlines.SelectedIndex)
        Form.DeleteRunlineToolStripMenuItem.PerformClick()
        Assert.False(Form.RunlinewizardToolStripMenuItem.Enabled)
        Assert.Equal(0, Form.SelectRunlineToolStripMenuItem.DropDownItems.Count)
        ' Loaded again, the menu lists the two runlines once.
        Load(Form, RunlineFile())
        Assert.Equal(2, Form.SelectRunlineToolStripMenuItem.DropDownItems.Count)
        Form.SelectRunlineToolStripMenuItem.DropDownItems(1).PerformClick()
        Assert.Equal(1, Form.CboRunlines.SelectedIndex)

        Dim Undecoded As String = Path.Combine(Path.GetTempPath, "Zero.rlx")
        File.WriteAllLines(Undecoded, {"""Z""; 64; 0.0000; ""Meter""", "1; 2; 3; 4; 0; 0; 0; 1; 64"})
        Assert.Contains("Runline file error", Load(Form, Undecoded))
    End Sub

    <Fact>
    Public Sub MoveToKpPlacesTheChosenOffset()
        Dim Form As FrmMain = StartProgram()
        Load(Form, RunlineFile())
        Form.CboRunlines.SelectedIndex = 0
        Form.CboOffsets.SelectedIndex = -1
        Form.TxtKp.Text = "0.5"
        Form.TxtDOL.Text = "10"
        Assert.Contains("No offset selected", Answer(DialogResult.Yes, Sub() Form.BtnMoveToKp.PerformClick()))
        Form.CboOffsets.SelectedIndex = 4
        Form.TxtKp.Text = "5000"
        Assert.Contains("Kp error", Answer(DialogResult.Yes, Sub() Form.BtnMoveToKp.PerformClick()))
        Form.TxtKp.Text = "0.5"
        Form.TxtDOL.Text = "x"
        Assert.Contains("DOL error", Answer(DialogResult.Yes, Sub() Form.BtnMoveToKp.PerformClick()))
        Form.TxtDOL.Text = "10"
        Answer(DialogResult.Yes, Sub() Form.BtnMoveToKp.PerformClick())
        ' The CRP stands at Kp 0.5, 10 m right of the line, the barge heading along it.
        Assert.Equal(110010, Barge.EastingRef, 3)
        Assert.Equal(110500, Barge.NorthingRef, 3)
        Assert.Equal(0, Barge.Heading, 3)
    End Sub

    ''' <summary>
    ''' The wizard's last two pages: steps every 200 m from StartKp to EndKp at DOL, on the CRP.
    ''' </summary>
    Private Shared Sub FinishWizard(ByVal Form As FrmMain, ByVal StartKp As String, ByVal EndKp As String, ByVal DOL As String)
        Form.BtnNext2.PerformClick()
        Form.OpStartWizardAtSpecificKp.Checked = True
        Form.OpFinishWizardAtSpecificKp.Checked = True
        Form.TxtWizardStartKp.Text = StartKp
        Form.TxtWizardEndKp.Text = EndKp
        Form.TxtWizardStepSpacing.Text = "200"
        Form.TxtWizardDolValue.Text = DOL
        Form.CboWizardSelectedOffset.SelectedIndex = 4
        Answer(DialogResult.OK, Sub() Form.BtnWizardFinish.PerformClick())
    End Sub

    <Fact>
    Public Sub WizardMakesStepsAlongTheLine()
        Dim Form As FrmMain = StartProgram()
        Form.RunlinewizardToolStripMenuItem.Enabled = True
        Form.RunlinewizardToolStripMenuItem.PerformClick()
        Form.BtnNext1.PerformClick()
        Load(Form, RunlineFile())
        FinishWizard(Form, "0.6", "0.2", "0")
        ' Decreasing Kp: the line is inverted, so the barge heads south; Kp 0.6, 0.4, 0.2.
        Assert.Equal(3, StepList.Count)
        Assert.Equal(110600, StepList(0).NorthingRef, 3)
        Assert.Equal(110200, StepList(2).NorthingRef, 3)
        Assert.Equal(180, StepList(1).Heading, 3)
        Assert.True(Form.OpSelectBarge.Enabled)
        Assert.False(Form.OpSelectTug.Enabled)

        ' The demo limit stops at 3 steps.
        Form.RunlinewizardToolStripMenuItem.PerformClick()
        Form.BtnNext1.PerformClick()
        Form.BtnNext2.PerformClick()
        Form.OpStartWizardAtBeginingOfLine.Checked = True
        Form.OpFinishWizardAtEndOfLine.Checked = True
        Form.TxtWizardStepSpacing.Text = "100"
        Assert.Contains("Demo mode restriction", Answer(DialogResult.OK, Sub() Form.BtnWizardFinish.PerformClick()))
        Assert.Equal(3, StepList.Count)
        ' The line still runs towards decreasing Kp, from Kp 1 at its beginning.
        Assert.Equal(111000, StepList(0).NorthingRef, 3)
        Assert.Equal(180, StepList(0).Heading, 3)

        ' An increasing run heads north again, its DOL on the right, that is east.
        Form.RunlinewizardToolStripMenuItem.PerformClick()
        Form.BtnNext1.PerformClick()
        FinishWizard(Form, "0.2", "0.6", "10")
        Assert.Equal(0, StepList(0).Heading, 3)
        Assert.Equal(110010, StepList(0).EastingRef, 3)
        Assert.Equal(110200, StepList(0).NorthingRef, 3)
    End Sub

    <Fact>
    Public Sub WizardCancelLeavesTheTugModesToTheTugs()
        Dim Form As FrmMain = StartProgram()
        Load(Form, RunlineFile())
        Form.RunlinewizardToolStripMenuItem.PerformClick()
        ' The wizard's page lies over the map view, in front of it.
        Assert.Same(Form.PanelWizard1, Form.GetChildAtPoint(Form.PanelWizard1.Location + New Drawing.Size(5, 5)))
        Form.BtnCancelWizard1.PerformClick()
        Assert.False(Form.PanelWizard1.Visible)
        Assert.True(Form.OpSelectBarge.Checked)
        Assert.True(Form.OpSelectAnchor.Enabled)
        ' With no towing tugs the three tug modes stay off, as at start-up.
        Assert.False(Form.OpSelectTug.Enabled)
        Assert.False(Form.OpSelectBargeTugs.Enabled)
        Assert.False(Form.OpSelectBargeAnchorsTugs.Enabled)
        Assert.False(Form.SelectRunlineToolStripMenuItem.Enabled)
        Assert.Equal(0, Form.SelectRunlineToolStripMenuItem.DropDownItems.Count)
    End Sub

    <Fact>
    Public Sub KpAndDolOnStraightAndArcLegs()
        Dim Line As DefRunline = ReadNavipacRoute(RunlineFile())(1)
        Dim Cursor As New RunlineCursor With {.SelectedRunline = Line, .Kp = 0.5 + 0.125 * Math.PI, .DOL = 20}
        Cursor.FindXYWithKp()
        ' Half way round the arc (centre 110500, 110500), 20 m right, that is towards the centre.
        Dim R As Double = 480
        Assert.Equal(110500 - R * Math.Cos(Math.PI / 4), Cursor.EastingRef, 3)
        Assert.Equal(110500 + R * Math.Sin(Math.PI / 4), Cursor.NorthingRef, 3)
        Assert.Equal(45, Cursor.InterBrg, 3)
        Cursor.Kp = 0
        Cursor.DOL = 0
        Cursor.CalcKP_DOL_DAL(True, 0)
        Assert.Equal(0.5 + 0.125 * Math.PI, Cursor.Kp, 6)
        Assert.Equal(20, Cursor.DOL, 3)

        ' 100 m past the end of the arc: on its tangent there (heading east), 20 m right of it.
        Cursor.Kp = 0.6 + 0.25 * Math.PI
        Cursor.FindXYWithKp()
        Assert.Equal(110600, Cursor.EastingRef, 3)
        Assert.Equal(110980, Cursor.NorthingRef, 3)
        Assert.Equal(90, Cursor.InterBrg, 3)
        Cursor.Kp = 0
        Cursor.DOL = 0
        Cursor.CalcKP_DOL_DAL(True, 0)
        Assert.Equal(0.6 + 0.25 * Math.PI, Cursor.Kp, 6)
        Assert.Equal(20, Cursor.DOL, 3)

        ' Straight leg, point left of the line; then the line inverted keeps the Kp.
        Cursor.EastingRef = 109990
        Cursor.NorthingRef = 110250
        Cursor.CalcKP_DOL_DAL(True, 0)
        Assert.Equal(0.25, Cursor.Kp, 6)
        Assert.Equal(-10, Cursor.DOL, 3)
        Line.InvertLine(True)
        Cursor.CalcKP_DOL_DAL(True, 0)
        Assert.Equal(0.25, Cursor.Kp, 6)
        Assert.Equal(10, Cursor.DOL, 3)
        Assert.Equal(180, Cursor.InterBrg, 3)
    End Sub

End Class

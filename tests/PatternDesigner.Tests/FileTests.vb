Imports System.IO

''' <summary>
''' Step files and exports (behind the licence check: each test sets DemoMode False once the
''' program has started) and their demo refusals.
''' </summary>
Public Class FileTests

    ''' <summary>
    ''' Turns demo mode off after StartProgram, because the start runs the form's Load first. The
    ''' step file menus are enabled here directly rather than by the program.
    ''' </summary>
    Private Shared Function Licensed() As FrmMain
        Dim Form As FrmMain = StartProgram()
        DemoMode = False
        Form.OpenStepToolStripMenu.Enabled = True
        Form.SaveStepToolStripMenu.Enabled = True
        Return Form
    End Function

    ''' <summary>
    ''' Puts the relative name under MyDoc and turns every backslash into a slash, the form in which
    ''' the program shows the path in its title. For example, Doc("\Steps\S1.stp") ends in
    ''' "/Steps/S1.stp".
    ''' </summary>
    Private Shared Function Doc(ByVal RelativeName As String) As String
        Return (MyDoc & RelativeName).Replace("\", "/")
    End Function

    ''' <summary>
    ''' The prefix plus the first eight hex digits of a new GUID, so names from earlier runs do not
    ''' clash.
    ''' </summary>
    Private Shared Function Unique(ByVal Prefix As String) As String
        Return Prefix & Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function

    ''' <summary>
    ''' Saves two steps, the second moved and with a changed MLB distance, and opens them again
    ''' after the wizard. It also checks that a non-step file is refused without loss, and that
    ''' reopening clears the unsaved state.
    ''' </summary>
    <Fact>
    Public Sub SaveAndOpenStepFile()
        Dim Form As FrmMain = Licensed()
        ' A shape path that does not exist makes the later open report "Shape(s) not found".
        Barge.Shape.LongName = "/nowhere/Missing.shp"
        Form.BtnAddStep.PerformClick()
        Form.TxtMoveRange.Text = "100"
        Form.TxtMoveBrg.Text = "90"
        ' Range 100 at bearing 90 moves the new step 100 m east, from 110000 to the 110100 checked
        ' after the open. Yes answers the move's confirmation.
        Answer(DialogResult.Yes, Sub() Form.BtnMove.PerformClick())
        Barge.Anchors(0).MLB(2).Distance = 50
        Dim FileName As String = Doc("\Steps\" & Unique("S") & ".stp")
        Answer(DialogResult.Yes, Sub() Form.SaveStepToolStripMenu.PerformClick(), FileDialog(FileName))
        Assert.Contains("<DefBarge>", File.ReadAllText(FileName))
        Assert.Equal("Pattern Designer - " & FileName, Form.Text)

        ' The wizard resets the steps, so the open below must bring both back from the file.
        Answer(DialogResult.Yes, Sub() Form.NewStepWizardToolStripMenu.PerformClick())
        Answer(DialogResult.OK, Sub() Form.OpenStepToolStripMenu.PerformClick(), FileDialog(FileName))
        Assert.Contains("Shape(s) not found", Captions)
        Assert.Equal(2, StepList.Count)
        Assert.Equal(110100, StepList(1).EastingRef, 3)
        Assert.Equal(50.0F, StepList(1).Anchors(0).MLB(2).Distance)
        ' After the open, the second step holds the same entity handles as the current barge, so
        ' the loaded steps reuse the drawing's entities.
        Assert.Equal(Barge.HdlCoordE, StepList(1).HdlCoordE)
        Assert.Equal(Barge.Anchors(0).MLB(2).Hdl, StepList(1).Anchors(0).MLB(2).Hdl)

        ' A file that is not a step file leaves the steps as they were, drawn again.
        Dim NotSteps As String = Doc("\Steps\" & Unique("N") & ".stp")
        File.WriteAllText(NotSteps, "not steps")
        Assert.Contains("Unable to open step definition file", Answer(DialogResult.OK, Sub() Form.OpenStepToolStripMenu.PerformClick(), FileDialog(NotSteps)))
        Assert.Equal(2, StepList.Count)
        Assert.Equal(110100, StepList(1).EastingRef, 3)
        ' Property 3100 of the barge shape entity equals the barge's easting, showing the barge
        ' was drawn again at its position.
        Assert.Equal(Barge.EastingRef, Lcad.PropGetFloat(Barge.Shape.HdlRef, 3100), 3)

        ' Opened and not changed, nothing is left to save on exit.
        Form.BtnNextStep.PerformClick()
        ' The move leaves the steps changed. The open below answers No to any question, and the
        ' exit after it must not report unsaved steps.
        Answer(DialogResult.Yes, Sub() Form.BtnMove.PerformClick())
        Answer(DialogResult.No, Sub() Form.OpenStepToolStripMenu.PerformClick(), FileDialog(FileName))
        Assert.DoesNotContain("Steps definition not saved", Answer(DialogResult.No, Sub() Form.ExitToolStripMenu.PerformClick()))
    End Sub

    ''' <summary>
    ''' In demo mode the export is refused. Licensed, an empty name is refused, then a waypoint
    ''' file, a drawing and a picture are written. A second picture export keeps the old file, and
    ''' cancelling a drawing overwrite leaves hidden entities hidden.
    ''' </summary>
    <Fact>
    Public Sub ExportSingleStepWritesWaypointsDrawingAndPicture()
        Dim Form As FrmMain = StartProgram()
        Form.ExportSingleStepToolStripMenu.PerformClick()
        ' The export dialog is still open after the menu click returns, so it is taken from the
        ' open forms and not through OnDialog.
        Dim Dialog = Application.OpenForms.OfType(Of FrmExportSingleStep).Single
        Dialog.TxtGenericFileName.Text = "Demo"
        ' A name is typed so that the refusal comes from demo mode and not from a missing name.
        Assert.Contains("Evaluation version", Answer(DialogResult.OK, Sub() Dialog.BtnOK.PerformClick()))

        DemoMode = False
        Form.ExportSingleStepToolStripMenu.PerformClick()
        Dialog = Application.OpenForms.OfType(Of FrmExportSingleStep).Single
        Dialog.TxtGenericFileName.Text = ""
        Assert.Contains("Generic file name missing", Answer(DialogResult.OK, Sub() Dialog.BtnOK.PerformClick()))
        Dim Name As String = Unique("E")
        Dialog.TxtGenericFileName.Text = Name
        Dialog.ChkExportWpt.Checked = True
        Dialog.ChkExportDWG.Checked = True
        Dialog.ChkExportIMG.Checked = True
        Assert.Contains("Files exported", Answer(DialogResult.Yes, Sub() Dialog.BtnOK.PerformClick()))
        Dim Wpt As String = File.ReadAllText(Doc("\ExportFiles\SingleSteps\" & Name & ".wpt"))
        ' The waypoint line gives "A1" and anchor 0's easting and northing rounded to whole
        ' metres, separated by "; ".
        Assert.Contains("""A1""; " & Format(Barge.Anchors(0).Easting, "0") & "; " & Format(Barge.Anchors(0).Northing, "0"), Wpt)
        Dim Dwg As String = File.ReadAllText(Doc("\ExportFiles\SingleSteps\" & Name & ".dwg"))
        ' The drawing text holds the boat's block reference at 110000, and no line carries the
        ' Hidden name.
        Assert.Contains("BlockRef; Boats; Boat0; 110000", Dwg)
        Assert.DoesNotContain("; Hidden;", Dwg)
        Assert.True(File.Exists(Doc("\ExportFiles\SingleSteps\" & Name & ".png")))
        Assert.False(File.Exists(Doc("\ExportFiles\SingleSteps\TempBmp.bmp")))

        ' The picture exists now: No keeps it and adds the date and time to the new name.
        Form.ExportSingleStepToolStripMenu.PerformClick()
        Dialog = Application.OpenForms.OfType(Of FrmExportSingleStep).Single
        Dialog.TxtGenericFileName.Text = Name
        ' Only the picture export stays checked, so the one overwrite question is about the .png.
        Dialog.ChkExportWpt.Checked = False
        Dialog.ChkExportDWG.Checked = False
        Assert.Contains("File already exists", Answer(DialogResult.No, Sub() Dialog.BtnOK.PerformClick()))
        ' Two pictures now match the name: the first, and one with the date and time added.
        Assert.Equal(2, Directory.GetFiles(Doc("\ExportFiles\SingleSteps"), Name & "*.png").Length)

        ' Cancel at the drawing's overwrite question leaves the hidden entities as they were.
        Form.ExportSingleStepToolStripMenu.PerformClick()
        Dialog = Application.OpenForms.OfType(Of FrmExportSingleStep).Single
        Dialog.TxtGenericFileName.Text = Name
        Dialog.ChkExportWpt.Checked = False
        Dialog.ChkExportDWG.Checked = True
        Dialog.ChkExportIMG.Checked = False
        Assert.Contains("File already exists", Answer(DialogResult.Cancel, Sub() Dialog.BtnOK.PerformClick()))
        ' After the cancel, property 3013 of the FT coordinate entity still reads "Hidden" and its
        ' boolean property 3026 is still false.
        Assert.Equal("Hidden", Lcad.PropGetStr(Barge.HdlFTCoord, 3013))
        Assert.False(Lcad.PropGetBool(Barge.HdlFTCoord, 3026))
    End Sub

    ''' <summary>
    ''' In demo mode the multi-step dialog refuses an empty name, then no options, then the export
    ''' itself. Licensed, a two-step export writes per-step and global drawings and pictures and a
    ''' barge runline.
    ''' </summary>
    <Fact>
    Public Sub ExportAllStepsWritesEveryFile()
        Dim Form As FrmMain = StartProgram()
        Dim Refused As List(Of String) = Answer(DialogResult.OK, Sub() Form.ExportAllStepsToolStripMenu.PerformClick(),
            InDialog(Of FrmExportMultiSteps)(Sub(Export)
                                                 Export.TxtGenericFileName.Text = ""
                                                 Export.BtnOK.PerformClick()
                                                 Export.TxtGenericFileName.Text = Unique("D")
                                                 For Each Box In {Export.ChkWptBarge, Export.ChkWptAnchors, Export.ChkWptTugs, Export.ChkTxtAnchors, Export.ChkRlnBarge, Export.ChkRlnTugs, Export.ChkExportDWG, Export.ChkExportDWGAllSteps, Export.ChkExportIMG, Export.ChkExportIMGAllSteps}
                                                     Box.Checked = False
                                                 Next
                                                 Export.BtnOK.PerformClick()
                                                 Export.ChkWptBarge.Checked = True
                                                 Export.BtnOK.PerformClick()
                                             End Sub))
        Assert.Equal({"Generic file name missing", "No export option selected", "Evaluation version"}, Refused)

        Form = Licensed()
        Form.BtnAddStep.PerformClick()
        ' Range 250 at bearing 0 moves the second step 250 m north, from 110000 to 110250.
        Form.TxtMoveRange.Text = "250"
        Form.TxtMoveBrg.Text = "0"
        Answer(DialogResult.Yes, Sub() Form.BtnMove.PerformClick())
        Dim Name As String = Unique("M")
        Answer(DialogResult.OK, Sub() Form.ExportAllStepsToolStripMenu.PerformClick(),
               Sub(Dialog)
                   Dim Export As FrmExportMultiSteps = CType(Dialog, FrmExportMultiSteps)
                   Export.TxtGenericFileName.Text = Name
                   For Each Box In {Export.ChkWptBarge, Export.ChkWptAnchors, Export.ChkTxtAnchors, Export.ChkRlnBarge, Export.ChkExportDWG, Export.ChkExportDWGAllSteps, Export.ChkExportIMG, Export.ChkExportIMGAllSteps}
                       Box.Checked = True
                   Next
                   Export.BtnOK.PerformClick()
                   ' The dialog is closed if the export left it open, so its modal loop ends and
                   ' Answer returns.
                   If Not Export.IsDisposed Then Export.Close()
               End Sub)
        Dim Folder As String = Doc("\ExportFiles\" & Name & "\")
        Dim Files As String() = Directory.GetFiles(Folder).Select(Function(f) Path.GetFileName(f)).ToArray
        ' Per-step files end in _Step and the step number, and the all-steps files end in _Global.
        Assert.Contains(Name & "_Step1.dwg", Files)
        Assert.Contains(Name & "_Global.dwg", Files)
        Assert.Contains(Name & "_Step2.png", Files)
        Assert.Contains(Name & "_Global.png", Files)
        Dim Rlx As String() = File.ReadAllLines(Folder & Name & "_Barge.rlx")
        ' The line holds 110000, 110000 and then 110000, 110250, the move's start and end. The 250
        ' m leg appears as 0.25, the value ReadNavipacRoute returns as EKp.
        Assert.Equal("110000.000; 110000.000; 110000.000; 110250.000; 0.00000000;0.25000000; 0.00000000; 1; 64", Rlx(1))
        ' The barge runline reads back as one runline of one leg.
        Assert.Equal(0.25, ReadNavipacRoute(Folder & Name & "_Barge.rlx")(0).RlnSeg(0).EKp, 6)
    End Sub

    ''' <summary>
    ''' The table export is refused while StepFileName is empty. It runs once a name is set, with
    ''' nothing saved at that path. The table names step 1 and carries the anchor's easting and the
    ''' distance set.
    ''' </summary>
    <Fact>
    Public Sub ExportTablesAfterTheFileIsSaved()
        Dim Form As FrmMain = Licensed()
        Assert.Contains("File not saved", Answer(DialogResult.OK, Sub() Form.ExportTableToolStripMenuItem.PerformClick()))
        Barge.Anchors(0).MLB(0).Distance = 120
        StepFileName = Doc("\Steps\" & Unique("T") & ".stp")
        Assert.Contains("Tables exported", Answer(DialogResult.OK, Sub() Form.ExportTableToolStripMenuItem.PerformClick()))
        Dim Table As String = File.ReadAllText(Doc("\Tables\" & Path.GetFileNameWithoutExtension(StepFileName) & "_Table.dwg"))
        Assert.Contains("ANCHOR LINE DETAILS - STEP 1", Table)
        Assert.Contains("; " & Format(Barge.Anchors(0).Easting, "0"), Table)
        ' "; 120" is the MLB distance set before the export.
        Assert.Contains("; 120", Table)
    End Sub

End Class

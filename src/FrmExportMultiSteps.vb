' Lets the user choose which export files to produce for every step in StepList, then writes them
' all into one folder under MyDoc\ExportFiles. Load copies the saved ExportMulti choices into the
' check boxes and the two width radio groups. It turns off the options that need two or more steps
' when StepList holds a single step. BtnOK_Click reads the controls back into ExportMulti, stores
' them in the registry and prepares the folder. It then runs each chosen export in a fixed order:
' waypoint, anchor text and runline files first, then the DWG saves, then the PNG images. The DWG
' and PNG stages change the shared Barge and the drawing reached through Lcad, set property 3026
' on entities and add temporary ones, and undo those changes before the next stage; the main form
' is moved back to MemoStep at the end.
Imports NavObjects
Imports PGGeodesy
Imports System.IO

''' <summary>
''' The form keeps no export settings of its own besides the two radio lists; option values live in
''' ExportMulti and the steps in StepList, and both are read and written directly.
''' </summary>
Public Class FrmExportMultiSteps

    ''' <summary>
    ''' Per-step image width radios, filled in Load in a fixed order; each radio's Tag holds its
    ''' width and is compared with ExportMulti.PngSize in both directions.
    ''' </summary>
    Dim BtnSize As New List(Of RadioButton)
    ''' <summary>
    ''' Same role as BtnSize for the all-steps image, matched against ExportMulti.PngSizeGlobal.
    ''' </summary>
    Dim BtnSizeGlobal As New List(Of RadioButton)

    ''' <summary>
    ''' The lists are cleared before filling so that a second Load on the same instance does not
    ''' hold each radio twice. Controls are set from ExportMulti, not from the registry, so the
    ''' dialog shows whatever values are currently in memory.
    ''' </summary>
    Private Sub FrmExportAllSteps_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BtnSize.Clear()
        BtnSize.Add(RadioBtnWidth1000)
        BtnSize.Add(RadioBtnWidth2000)
        BtnSize.Add(RadioBtnWidth3000)
        BtnSize.Add(RadioBtnWidth4000)

        BtnSizeGlobal.Clear()
        BtnSizeGlobal.Add(RadioBtnWidth1000Global)
        BtnSizeGlobal.Add(RadioBtnWidth2000Global)
        BtnSizeGlobal.Add(RadioBtnWidth3000Global)
        BtnSizeGlobal.Add(RadioBtnWidth4000Global)

        ChkWptBarge.Checked = ExportMulti.WptBarge
        ChkWptAnchors.Checked = ExportMulti.WptAnchor
        ChkWptTugs.Checked = ExportMulti.WptTug
        ChkTxtAnchors.Checked = ExportMulti.TxtAnchor
        ' Runlines join consecutive steps, so with one step there is no leg to write; the options
        ' are unchecked and locked instead of showing the stored choice.
        If StepList.Count = 1 Then
            ChkRlnBarge.Checked = False
            ChkRlnTugs.Checked = False
            ChkRlnBarge.Enabled = False
            ChkRlnTugs.Enabled = False
        Else
            ChkRlnBarge.Enabled = True
            ChkRlnTugs.Enabled = True
            ChkRlnBarge.Checked = ExportMulti.RlxBarge
            ChkRlnTugs.Checked = ExportMulti.RlxTug
        End If

        ChkExportDWG.Checked = ExportMulti.DwgPerStep
        ChkIncludeDisplayLine.Checked = ExportMulti.IncludeDisplayInDwgPerStep
        ' The display-line option only matters for per-step DWG files, so it starts enabled only
        ' when that export was selected last time; ChkExportDWG_CheckedChanged keeps it in sync
        ' afterwards.
        ChkIncludeDisplayLine.Enabled = ExportMulti.DwgPerStep

        ' The all-steps DWG draws several steps on one model, so it is forced off for a single
        ' step, and its display-line option is locked with it.
        If StepList.Count = 1 Then
            ChkExportDWGAllSteps.Checked = False
            ChkExportDWGAllSteps.Enabled = False
            ChkIncludeDisplayLineInGlobal.Enabled = False
        Else
            ChkExportDWGAllSteps.Enabled = True
            ChkExportDWGAllSteps.Checked = ExportMulti.DwgGlobal
        End If
        ' The stored checked state is restored in both cases, but with several steps the box is
        ' enabled only when the global DWG export itself is on; with one step it stays disabled
        ' from the branch above.
        ChkIncludeDisplayLineInGlobal.Checked = ExportMulti.IncludeDisplayInDwgGlobal
        If StepList.Count > 1 Then ChkIncludeDisplayLineInGlobal.Enabled = ExportMulti.DwgGlobal

        ChkExportIMG.Checked = ExportMulti.PngPerStep
        If StepList.Count = 1 Then
            ChkExportIMGAllSteps.Checked = False
            ChkExportIMGAllSteps.Enabled = False
        Else
            ChkExportIMGAllSteps.Enabled = True
            ChkExportIMGAllSteps.Checked = ExportMulti.PngGlobal
        End If

        ' A radio is checked only when its Tag equals the stored width, so if no Tag matches, none
        ' in the group is checked and BtnOK_Click later leaves PngSize unchanged.
        For Each Rd As RadioButton In BtnSize
            If Rd.Tag = ExportMulti.PngSize Then
                Rd.Checked = True
            End If
        Next

        For Each Rd As RadioButton In BtnSizeGlobal
            If Rd.Tag = ExportMulti.PngSizeGlobal Then
                Rd.Checked = True
            End If
        Next


        ' Runs last so that it overrides every DWG choice restored above; both DWG exports and
        ' their display-line options are cleared and locked.
        If DemoMode = True Then
            ChkIncludeDisplayLine.Checked = False
            ChkIncludeDisplayLineInGlobal.Checked = False
            ChkExportDWG.Checked = False
            ChkExportDWGAllSteps.Checked = False
            ChkExportDWG.Enabled = False
            ChkExportDWGAllSteps.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Validates input, saves the choices, creates or clears the target folder, then runs each
    ''' selected export in order. Each finished stage shows its picture box and refreshes the form
    ''' so progress is visible while the method is still running.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Dim StepEdit As Integer = 0
        Dim FAEdit As Integer = 0
        Dim Ligne, GenericPathName As String
        Dim FileSelected As Boolean = False

        ' Checked first, before any option is copied into ExportMulti or any folder is touched.
        If TxtGenericFileName.Text = "" Then
            MsgBox("You must define a generic file name for export files", MsgBoxStyle.Critical, "Generic file name missing")
            Exit Sub
        End If


        ' ExportMulti is updated before the at-least-one check, so a rejected click still changes
        ' the in-memory options, but not the registry. The display-line options do not count as
        ' export choices on their own.
        ExportMulti.WptBarge = ChkWptBarge.Checked
        If ExportMulti.WptBarge = True Then FileSelected = True
        ExportMulti.WptAnchor = ChkWptAnchors.Checked
        If ExportMulti.WptAnchor = True Then FileSelected = True
        ExportMulti.WptTug = ChkWptTugs.Checked
        If ExportMulti.WptTug = True Then FileSelected = True
        ExportMulti.TxtAnchor = ChkTxtAnchors.Checked
        If ExportMulti.TxtAnchor = True Then FileSelected = True
        ExportMulti.RlxBarge = ChkRlnBarge.Checked
        If ExportMulti.RlxBarge = True Then FileSelected = True
        ExportMulti.RlxTug = ChkRlnTugs.Checked
        If ExportMulti.RlxTug = True Then FileSelected = True
        ExportMulti.DwgPerStep = ChkExportDWG.Checked
        If ExportMulti.DwgPerStep = True Then FileSelected = True
        ExportMulti.IncludeDisplayInDwgPerStep = ChkIncludeDisplayLine.Checked
        ExportMulti.DwgGlobal = ChkExportDWGAllSteps.Checked
        If ExportMulti.DwgGlobal = True Then FileSelected = True
        ExportMulti.IncludeDisplayInDwgGlobal = ChkIncludeDisplayLineInGlobal.Checked
        ExportMulti.PngPerStep = ChkExportIMG.Checked
        If ExportMulti.PngPerStep = True Then FileSelected = True
        ExportMulti.PngGlobal = ChkExportIMGAllSteps.Checked
        If ExportMulti.PngGlobal = True Then FileSelected = True

        ' Nothing is created or written to disk when this check fails.
        If FileSelected = False Then
            MsgBox("You must select at least 1 option for export", MsgBoxStyle.Critical, "No export option selected")
            Exit Sub
        End If


        ' Only the first checked radio of each group is stored; with none checked the previous
        ' width is kept.
        For Each Rd As RadioButton In BtnSize
            If Rd.Checked = True Then
                ExportMulti.PngSize = Rd.Tag
                Exit For
            End If
        Next

        For Each Rd As RadioButton In BtnSizeGlobal
            If Rd.Checked = True Then
                ExportMulti.PngSizeGlobal = Rd.Tag
                Exit For
            End If
        Next

        ' Every choice is written under one HKEY_CURRENT_USER key, one value per option. This
        ' happens before the folder prompt and the demo check, so the choices persist even when
        ' the export is cancelled below.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Export multi steps", "Export WPT Barge", ExportMulti.WptBarge)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Export multi steps", "Export WPT Tug", ExportMulti.WptTug)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Export multi steps", "Export WPT Anchors", ExportMulti.WptAnchor)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Export multi steps", "Export TXT Anchors", ExportMulti.TxtAnchor)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Export multi steps", "Export Runline Barge", ExportMulti.RlxBarge)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Export multi steps", "Export Runline Tug", ExportMulti.RlxTug)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Export multi steps", "Export DWG per step", ExportMulti.DwgPerStep)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Export multi steps", "Export DWG per step with Display", ExportMulti.IncludeDisplayInDwgPerStep)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Export multi steps", "Export DWG Global", ExportMulti.DwgGlobal)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Export multi steps", "Export DWG Global with Display", ExportMulti.IncludeDisplayInDwgGlobal)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Export multi steps", "Export JPG per step", ExportMulti.PngPerStep)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Export multi steps", "Export Jpg Global", ExportMulti.PngGlobal)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Export multi steps", "Picture width", ExportMulti.PngSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Export multi steps", "Picture width global", ExportMulti.PngSizeGlobal)

        ' The folder and the file prefix both come from the generic name, so every output lands in
        ' MyDoc\ExportFiles\name as name_*.
        If Directory.Exists(MyDoc + "\ExportFiles\" + TxtGenericFileName.Text) = False Then
            Directory.CreateDirectory(MyDoc + "\ExportFiles\" + TxtGenericFileName.Text)
        Else
            ' The style flags add up to the Yes/No/Cancel button set. Yes empties the folder, No
            ' moves to a new time-stamped folder, and any other answer exits.
            Dim results As MsgBoxResult = MsgBox("Folder " + MyDoc + "\ExportFiles\" + TxtGenericFileName.Text + " already exists. Do you want to delete files in this folder ?" + ControlChars.CrLf + "Click Yes to delete files" + ControlChars.CrLf + "Click No to add date and time to folder name", MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, "Export folder already exists")
            If results = MsgBoxResult.Yes Then
                Try
                    ' GetFiles returns only files directly in the folder, so subfolders are left
                    ' alone. If any delete fails, the whole export stops, possibly after some
                    ' files were already removed.
                    For Each FoundFile As String In Directory.GetFiles(MyDoc + "\ExportFiles\" + TxtGenericFileName.Text)
                        File.Delete(FoundFile)
                    Next
                Catch ex As Exception
                    MsgBox("Pattern Designer didn't succeed to delete existing files. Check that these files are not open or used by another program" + ControlChars.NewLine + "Export process will be canceled", MsgBoxStyle.Critical, "Existing files not deleted")
                    Exit Sub
                End Try
            ElseIf results = MsgBoxResult.No Then
                ' Appends four digits of year and two each of month, day, hour, minute and second,
                ' 14 digits with no separator. The text box itself is changed, so the new name
                ' also reaches the file names and the runline headers.
                TxtGenericFileName.Text = TxtGenericFileName.Text + String.Format("{0:D4}{1:D2}{2:D2}{3:D2}{4:D2}{5:D2}", Year(Now), Month(Now), Now.Day, Hour(Now), Minute(Now), Second(Now))
                Directory.CreateDirectory(MyDoc + "\ExportFiles\" + TxtGenericFileName.Text)
            Else
                ' Cancel, or closing the box, leaves the existing folder untouched and keeps the
                ' dialog open.
                Exit Sub
            End If
        End If

        ' Base path for all outputs, with the folder and the file prefix both equal to the generic
        ' name; each export appends its own suffix and extension.
        GenericPathName = MyDoc + "\ExportFiles\" + TxtGenericFileName.Text + "\" + TxtGenericFileName.Text

        ' Demo mode stops here, after the folder was prepared. Barge is reset from the remembered
        ' step and redrawn before the dialog closes with Cancel.
        If DemoMode = True Then
            MsgBox("You are using a test version of PatternDesigner. You cannot export these steps.", MsgBoxStyle.Critical, "Evaluation version")
            'Restore Memo Step
            Barge = FrmMain.CopyBarge(StepList(MemoStep))
            FrmMain.DrawGraph()
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Me.Dispose()
            Exit Sub
        End If

        ProgressBarTask.Visible = True


        'EXPORT WAYPOINT FILE FOR BARGE
        Dim StreamWptFile As StreamWriter
        If ChkWptBarge.Checked = True Then
            ' One line per step and one file for all steps, so the bar runs from 0 to Count - 1
            ' and takes StepEdit directly.
            ProgressBarTask.Maximum = StepList.Count - 1
            StreamWptFile = My.Computer.FileSystem.OpenTextFileWriter(GenericPathName + "_BargeCRP.wp2", False, System.Text.Encoding.ASCII)
            For StepEdit = 0 To StepList.Count - 1
                ' Point names count steps from zero, CRP_Step0 onward, while the other exports
                ' count from one. Coordinates are given to two decimals; the remaining fields are
                ' the same literal values on every line.
                Ligne = """" + "CRP_Step" + StepEdit.ToString + """" + "; " + Format(StepList(StepEdit).EastingRef, "0.00") + "; " + Format(StepList(StepEdit).NorthingRef, "0.00") + "; 0.000; 6.1; 3.1; 6.1; " + """" + """" + "; 0.00; -2.1; " + """" + """" + "; 0.00; " + """" + """" + "; 1; 0.000; 0.000; 0.000; 0; 0.05"
                StreamWptFile.WriteLine(Ligne)
                ProgressBarTask.Value = StepEdit
            Next
            StreamWptFile.Close()
            PicWptBarge.Visible = True
            Me.Refresh()

        End If

        'EXPORT WAYPOINT FILE FOR ANCHORS
        If ChkWptAnchors.Checked = True Then
            ' Bar total is steps times fairleads; with 3 steps and 4 fairleads the last value is
            ' 2*4 + 3 + 1 = 12, which equals the maximum.
            ProgressBarTask.Maximum = StepList.Count * NbFairleads
            ProgressBarTask.Location = New System.Drawing.Point(325, 30)
            ProgressBarTask.Value = 0
            For StepEdit = 0 To StepList.Count - 1
                ' One file per step, numbered from 1. It is still created when no anchor of that
                ' step qualifies, so that step's file is then empty.
                StreamWptFile = My.Computer.FileSystem.OpenTextFileWriter(GenericPathName + "_Anchors_Step" + (StepEdit + 1).ToString + ".wp2", False, System.Text.Encoding.ASCII)
                For FAEdit = 0 To NbFairleads - 1
                    ProgressBarTask.Value = StepEdit * NbFairleads + FAEdit + 1
                    ' Only anchors whose Range is above zero are written; the others are skipped
                    ' without a placeholder.
                    If StepList(StepEdit).Anchors(FAEdit).Range > 0 Then
                        Ligne = """" + StepList(StepEdit).Anchors(FAEdit).Nom + """" + "; " + Format(StepList(StepEdit).Anchors(FAEdit).Easting, "0.00") + "; " + Format(StepList(StepEdit).Anchors(FAEdit).Northing, "0.00") + "; 0.000; 6.1; 4.1; 6.1; " + """" + """" + "; 0.00; -2.1; " + """" + """" + "; 0.00; " + """" + """" + "; 1; 0.000; 0.000; 0.000; 0; 0.05"
                        StreamWptFile.WriteLine(Ligne)
                    End If
                Next
                StreamWptFile.Close()
            Next
            PicWptAnchor.Visible = True
            Me.Refresh()
        End If

        'EXPORT WAYPOINT FILE FOR TUGS
        If ChkWptTugs.Checked = True Then
            ' Here tugs form the outer loop and steps the inner one, the reverse of the anchor
            ' export.
            ProgressBarTask.Maximum = StepList.Count * NbTowingTugs
            ProgressBarTask.Location = New System.Drawing.Point(325, 52)
            ProgressBarTask.Value = 0
            For TugEdit As Integer = 1 To NbTowingTugs
                ' One file per tug, named after that tug in step 0, so every step's tug at the
                ' same index goes into the file named for step 0's tug.
                StreamWptFile = My.Computer.FileSystem.OpenTextFileWriter(GenericPathName + "_Tug_" + StepList(0).Tugs(TugEdit - 1).Nom + ".wp2", False, System.Text.Encoding.ASCII)
                For StepEdit = 0 To StepList.Count - 1
                    ' Equivalent to (TugEdit - 1) * Count + StepEdit + 1; with 5 steps, tug 2 and
                    ' step 0 it gives 6, and the last tug's last step gives the maximum, Count *
                    ' NbTowingTugs.
                    ProgressBarTask.Value = StepList.Count * TugEdit + StepEdit - StepList.Count + 1
                    Ligne = """" + "Step" + (StepEdit + 1).ToString + """" + "; " + Format(StepList(StepEdit).Tugs(TugEdit - 1).EastingRef, "0.00") + "; " + Format(StepList(StepEdit).Tugs(TugEdit - 1).NorthingRef, "0.00") + "; 0.000; 6.1; 6.1; 6.1; " + """" + """" + "; 0.00; -2.1; " + """" + """" + "; 0.00; " + """" + """" + "; 1; 0.000; 0.000; 0.000; 0; 0.05"
                    StreamWptFile.WriteLine(Ligne)
                Next
                StreamWptFile.Close()
            Next
            PicWptTug.Visible = True
            Me.Refresh()
        End If

        'EXPORT TXT FOR ANCHORS
        If ChkTxtAnchors.Checked = True Then
            ' A single comma-separated table: a header row, then one row per step with an Easting
            ' and Northing column pair for each fairlead.
            ProgressBarTask.Maximum = StepList.Count * NbFairleads
            ProgressBarTask.Location = New System.Drawing.Point(325, 88)
            ProgressBarTask.Value = 0
            StreamWptFile = My.Computer.FileSystem.OpenTextFileWriter(GenericPathName + "_AllAnchors_AllSteps.txt", False, System.Text.Encoding.ASCII)
            Ligne = "Step #"
            ' Header columns follow fairlead order with 1-based numbers, so column pair k always
            ' belongs to fairlead k.
            For FAEdit = 0 To NbFairleads - 1
                Ligne = Ligne + ",Anchor" + (FAEdit + 1).ToString + " Easting,Anchor" + (FAEdit + 1).ToString + " Northing"
            Next
            StreamWptFile.WriteLine(Ligne)
            For StepEdit = 0 To StepList.Count - 1
                Ligne = "Step" + (StepEdit + 1).ToString
                For FAEdit = 0 To NbFairleads - 1
                    ProgressBarTask.Value = StepEdit * NbFairleads + FAEdit + 1
                    ' Anchors with no positive Range are written as 0.00,0.00 instead of being
                    ' skipped, which keeps every row the same width as the header.
                    If StepList(StepEdit).Anchors(FAEdit).Range > 0 Then
                        Ligne = Ligne + "," + Format(StepList(StepEdit).Anchors(FAEdit).Easting, "0.00") + "," + Format(StepList(StepEdit).Anchors(FAEdit).Northing, "0.00")
                    Else
                        Ligne = Ligne + ",0.00,0.00"
                    End If
                Next
                StreamWptFile.WriteLine(Ligne)
            Next
            StreamWptFile.Close()
            PicTxtAnchor.Visible = True
            Me.Refresh()
        End If

        'EXPORT RUNLINE FILE FOR BARGE
        Dim StreamRlxFile As StreamWriter
        ' Cumulative distance is held as Single while each leg comes back as Double, so long
        ' runlines accumulate at single precision.
        Dim TotalDist As Single
        Dim DistRlx As Double
        Dim BrgRlx As Double
        If ChkRlnBarge.Checked = True Then
            ' A runline has one segment per pair of consecutive steps, so the loop stops at Count
            ' - 2 and the bar's maximum is Count - 1.
            ProgressBarTask.Maximum = StepList.Count - 1
            ProgressBarTask.Location = New System.Drawing.Point(325, 124)
            ProgressBarTask.Value = 0
            StreamRlxFile = My.Computer.FileSystem.OpenTextFileWriter(GenericPathName + "_Barge.rlx", False, System.Text.Encoding.ASCII)
            ' The header line quotes the generic name with _Barge appended; the other header
            ' fields are literal values shared with the tug runlines.
            Ligne = """" + TxtGenericFileName.Text + "_Barge" + """; 64; 0.0000; " + """" + "Meter" + """"
            StreamRlxFile.WriteLine(Ligne)
            TotalDist = 0
            For StepEdit = 0 To StepList.Count - 2
                ProgressBarTask.Value = StepEdit + 1
                ' DistRlx and BrgRlx are read after this call, which fills them for the leg from
                ' this step to the next; only the distance is used below.
                GeoCalc.CalcDistBrgFromP1P2(StepList(StepEdit).EastingRef, StepList(StepEdit).NorthingRef, StepList(StepEdit + 1).EastingRef, StepList(StepEdit + 1).NorthingRef, DistRlx, BrgRlx, True)
                ' The segment line starts with both endpoints to three decimals and the distance
                ' covered before this leg.
                Ligne = Format(StepList(StepEdit).EastingRef, "0.000") + "; " + Format(StepList(StepEdit).NorthingRef, "0.000") + "; " + Format(StepList(StepEdit + 1).EastingRef, "0.000") + "; " + Format(StepList(StepEdit + 1).NorthingRef, "0.000") + "; " + Format(TotalDist, "0.00000000") + ";"
                ' Each leg's distance is divided by 1000 and added after the start value is
                ' written; legs of 250 and 400 give 0 to 0.25 on the first line and 0.25 to 0.65
                ' on the second.
                TotalDist = TotalDist + DistRlx / 1000
                Ligne = Ligne + Format(TotalDist, "0.00000000") + "; 0.00000000; 1; 64"
                StreamRlxFile.WriteLine(Ligne)
            Next
            StreamRlxFile.Close()
            PicRlxBarge.Visible = True
            Me.Refresh()
        End If

        'EXPORT RUNLINE FILE FOR TUGS
        If ChkRlnTugs.Checked = True Then
            ' Bar total is legs per tug times tugs, and each value is (TugEdit - 1) * (Count - 1)
            ' + StepEdit + 1, so tug 2's first leg follows right after tug 1's last.
            ProgressBarTask.Maximum = (StepList.Count - 1) * NbTowingTugs
            ProgressBarTask.Location = New System.Drawing.Point(325, 146)
            ProgressBarTask.Value = 0
            For TugEdit As Integer = 1 To NbTowingTugs
                ' As with tug waypoints, the file and its header take the tug name from step 0,
                ' while the positions come from each step's tug at the same index.
                StreamRlxFile = My.Computer.FileSystem.OpenTextFileWriter(GenericPathName + "_Tug_" + StepList(0).Tugs(TugEdit - 1).Nom + ".rlx", False, System.Text.Encoding.ASCII)
                Ligne = """" + TxtGenericFileName.Text + "_Tug_" + StepList(0).Tugs(TugEdit - 1).Nom + """; 64; 0.0000; " + """" + "Meter" + """"
                StreamRlxFile.WriteLine(Ligne)
                ' Reset per tug so each file's cumulative distance starts from zero.
                TotalDist = 0
                For StepEdit = 0 To StepList.Count - 2
                    ProgressBarTask.Value = (TugEdit - 1) * (StepList.Count - 1) + StepEdit + 1
                    GeoCalc.CalcDistBrgFromP1P2(StepList(StepEdit).Tugs(TugEdit - 1).EastingRef, StepList(StepEdit).Tugs(TugEdit - 1).NorthingRef, StepList(StepEdit + 1).Tugs(TugEdit - 1).EastingRef, StepList(StepEdit + 1).Tugs(TugEdit - 1).NorthingRef, DistRlx, BrgRlx, True)
                    Ligne = Format(StepList(StepEdit).Tugs(TugEdit - 1).EastingRef, "0.000") + "; " + Format(StepList(StepEdit).Tugs(TugEdit - 1).NorthingRef, "0.000") + "; " + Format(StepList(StepEdit + 1).Tugs(TugEdit - 1).EastingRef, "0.000") + "; " + Format(StepList(StepEdit + 1).Tugs(TugEdit - 1).NorthingRef, "0.000") + "; " + Format(TotalDist, "0.00000000") + ";"
                    TotalDist = TotalDist + DistRlx / 1000
                    Ligne = Ligne + Format(TotalDist, "0.00000000") + "; 0.00000000; 1; 64"
                    StreamRlxFile.WriteLine(Ligne)
                Next
                StreamRlxFile.Close()
                PicRlxTug.Visible = True
                Me.Refresh()
            Next
        End If

        ' Entities on the "Hidden" layer get property 3026 set to True and are recorded in
        ' TempoDeleted, so the same property can be set back to False once the DWG exports are done.
        ' The first entity is handled before the Do loop because the loop fetches the next handle
        ' first. The loop stops once that handle is 0.
        If ChkExportDWG.Checked = True Or ChkExportDWGAllSteps.Checked = True Then
            ' Cleared so that only entities found in this run are restored after the DWG saves.
            TempoDeleted.Clear()
            HdlEntity = Lcad.BlockGetFirstEnt(HdlModelMain)
            Layernom = Lcad.PropGetStr(HdlEntity, 3013)
            If Layernom = "Hidden" Then
                Lcad.PropPutBool(HdlEntity, 3026, True)
                TempoDeleted.Add(HdlEntity)
            End If
            Do
                HdlEntity = Lcad.BlockGetNextEnt(HdlModelMain, HdlEntity)
                Layernom = Lcad.PropGetStr(HdlEntity, 3013)
                If Layernom = "Hidden" Then
                    Lcad.PropPutBool(HdlEntity, 3026, True)
                    TempoDeleted.Add(HdlEntity)
                End If
            Loop Until HdlEntity = 0
        End If

        'EXPORT DWG FILES
        If ChkExportDWG.Checked = True Then
            ' Each step is loaded into the shared Barge and redrawn before saving, so the main
            ' drawing shows the last exported step until MoveToStep at the end restores MemoStep.
            ProgressBarTask.Maximum = StepList.Count
            ProgressBarTask.Location = New System.Drawing.Point(325, 188)
            ProgressBarTask.Value = 0
            ' Display lines get 3026 set to True before the per-step saves and back to False after
            ' them, so the choice affects only the saved files.
            If ExportMulti.IncludeDisplayInDwgPerStep = False Then
                For Each LineToRemove As GraphObjectFromFile In DisplayLines
                    Lcad.PropPutBool(LineToRemove.HdlRef, 3026, True)
                Next
            End If
            ' File names use 1-based step numbers, _Step1.dwg onward.
            For StepEdit = 0 To StepList.Count - 1
                Barge = FrmMain.CopyBarge(StepList(StepEdit))
                FrmMain.DrawGraph()
                Lcad.DrwSave(HdlDrawMain, GenericPathName + "_Step" + (StepEdit + 1).ToString + ".dwg", 0, 0)
                ProgressBarTask.Value = StepEdit + 1
            Next
            If ExportMulti.IncludeDisplayInDwgPerStep = False Then
                For Each LineToRemove As GraphObjectFromFile In DisplayLines
                    Lcad.PropPutBool(LineToRemove.HdlRef, 3026, False)
                Next
            End If
            PicDwgStepByStep.Visible = True
            Me.Refresh()
        End If

        ' Draws step 0 normally, sets 3026 on its coordinate and text entities, then adds plain
        ' shapes and lines for every later step straight into the model before a single save.
        If ChkExportDWGAllSteps.Checked = True Then
            ProgressBarTask.Maximum = StepList.Count
            ProgressBarTask.Location = New System.Drawing.Point(325, 232)
            ProgressBarTask.Value = 1
            ' The drawing is rebuilt from step 0 first, so the added entities for later steps sit
            ' on top of step 0's graph.
            Barge = FrmMain.CopyBarge(StepList(0))
            FrmMain.DrawGraph()
            If ExportMulti.IncludeDisplayInDwgGlobal = False Then
                For Each LineToRemove As GraphObjectFromFile In DisplayLines
                    Lcad.PropPutBool(LineToRemove.HdlRef, 3026, True)
                Next
            End If
            'Masque les objets du graph de la barge qui seront recréés sur step différent de step 0
            Lcad.PropPutBool(Barge.HdlCoordE, 3026, True)
            ' These coordinate and text entities of step 0 get 3026 set to True. They are set back
            ' to False after the save.
            Lcad.PropPutBool(Barge.HdlCoordN, 3026, True)
            Lcad.PropPutBool(Barge.HdlFTCoord, 3026, True)
            Lcad.PropPutBool(Barge.HdlFTHdg, 3026, True)
            For Each Tug As NavObjects.DefTug In Barge.Tugs
                Lcad.PropPutBool(Tug.HdlCoordE, 3026, True)
                Lcad.PropPutBool(Tug.HdlCoordN, 3026, True)
                Lcad.PropPutBool(Tug.HdlFTCoord, 3026, True)
                Lcad.PropPutBool(Tug.HdlInfoLine, 3026, True)
            Next
            For Each Anchor As NavObjects.DefAnchor In Barge.Anchors
                Lcad.PropPutBool(Anchor.HdlCoordE, 3026, True)
                Lcad.PropPutBool(Anchor.HdlCoordN, 3026, True)
                Lcad.PropPutBool(Anchor.HdlFTCoord, 3026, True)
                Lcad.PropPutBool(Anchor.HdlFTInfoLine, 3026, True)
                Lcad.PropPutBool(Anchor.HdlFTName, 3026, True)
                For Each TextRange As NavObjects.DefMLB In Anchor.MLB
                    Lcad.PropPutBool(TextRange.HdlFTRange, 3026, True)
                Next
            Next


            'Copie la Barge sur tous les autres steps
            Dim ListEntList As New List(Of Integer)
            Dim EntCode As Integer = 0
            Dim XMLB, YMLB As Single
            ' Starts at step 1 because step 0 is already drawn; Barge is replaced on each pass
            ' only to read that step's positions.
            For StepEdit = 1 To StepList.Count - 1
                Barge = FrmMain.CopyBarge(StepList(StepEdit))

                ' Each later step gets a block reference of the barge shape at its reference point
                ' and heading with scale 1, put in Boats, with no coordinate labels.
                EntCode = Lcad.BlockAddBlockRef(HdlModelMain, Barge.Shape.HdlBlockDef, Barge.EastingRef, Barge.NorthingRef, 1.0, Barge.HeadingCad)
                Lcad.PropPutStr(EntCode, 3013, "Boats")
                ListEntList.Add(EntCode)
                'Copie les tugs et ligne
                For TugEdit = 0 To Barge.Tugs.Count - 1
                    EntCode = Lcad.BlockAddBlockRef(HdlModelMain, Barge.Tugs(TugEdit).Shape.HdlBlockDef, Barge.Tugs(TugEdit).EastingRef, Barge.Tugs(TugEdit).NorthingRef, 1.0, Barge.Tugs(TugEdit).HeadingCad)
                    Lcad.PropPutStr(EntCode, 3013, "Boats")
                    ListEntList.Add(EntCode)
                    ' The tug line is added only for connected tugs and runs from the tug to its
                    ' connected object.
                    If Barge.Tugs(TugEdit).Connected = True Then
                        EntCode = Lcad.BlockAddLine(HdlModelMain, Barge.Tugs(TugEdit).EastingRef, Barge.Tugs(TugEdit).NorthingRef, Barge.Tugs(TugEdit).ConnectedObject.Easting, Barge.Tugs(TugEdit).ConnectedObject.Northing)
                        Lcad.PropPutStr(EntCode, 3013, "TugLines")
                        ListEntList.Add(EntCode)
                    End If
                Next
                'copie les ligne d'ancres
                For FAEdit = 0 To Barge.Anchors.Count - 1
                    ' Anchor lines and their markers are added only for connected anchors.
                    If Barge.Anchors(FAEdit).Connected = True Then
                        EntCode = Lcad.BlockAddLine(HdlModelMain, Barge.Anchors(FAEdit).Easting, Barge.Anchors(FAEdit).Northing, Barge.Anchors(FAEdit).ConnectedObject.Easting, Barge.Anchors(FAEdit).ConnectedObject.Northing)
                        Lcad.PropPutStr(EntCode, 3013, "AnchorLines")
                        ListEntList.Add(EntCode)
                        For Each Mlb As NavObjects.DefMLB In Barge.Anchors(FAEdit).MLB
                            ' A marker is placed only when its distance lies strictly between 0
                            ' and the anchor's Range. It is offset from the anchor along
                            ' BearingTrue + 180, by Mlb.Distance, and sized through property 3535
                            ' from MLBSize.
                            If Mlb.Distance > 0 And Mlb.Distance < Barge.Anchors(FAEdit).Range Then
                                GeoCalc.CalcP2FromP1dXdYBrg(Barge.Anchors(FAEdit).Easting, Barge.Anchors(FAEdit).Northing, XMLB, YMLB, 0, Mlb.Distance, Barge.Anchors(FAEdit).BearingTrue + 180, True)
                                EntCode = Lcad.BlockAddBlockRef(HdlModelMain, HdlMLBDef, XMLB, YMLB, 1, 0)
                                Lcad.PropPutStr(EntCode, 3013, "MLB")
                                Lcad.PropPutFloat(EntCode, 3535, MLBSize)
                                ListEntList.Add(EntCode)
                            End If
                        Next
                    End If
                Next
                ' Step 0 was counted when the bar was set to 1, so after step k the bar reads k +
                ' 1 and reaches Count on the last step.
                ProgressBarTask.Value = StepEdit + 1
            Next

            ' Saved once, with step 0's full graph and the added entities of all later steps.
            Lcad.DrwSave(HdlDrawMain, GenericPathName + "_Global.dwg", 0, 0)
            ' Barge is set back to a copy of step 0 so the restore lines below walk the same step
            ' 0 objects whose 3026 was set True before the added entities were created.
            Barge = FrmMain.CopyBarge(StepList(0))

            ' Compares the Boolean with 0, which VB treats as False, so this matches the test made
            ' before the save.
            If ExportMulti.IncludeDisplayInDwgGlobal = 0 Then
                For Each LineToRemove As GraphObjectFromFile In DisplayLines
                    Lcad.PropPutBool(LineToRemove.HdlRef, 3026, False)
                Next
            End If
            Lcad.PropPutBool(Barge.HdlCoordE, 3026, False)
            Lcad.PropPutBool(Barge.HdlCoordN, 3026, False)
            Lcad.PropPutBool(Barge.HdlFTCoord, 3026, False)
            Lcad.PropPutBool(Barge.HdlFTHdg, 3026, False)
            For Each Tug As NavObjects.DefTug In Barge.Tugs
                Lcad.PropPutBool(Tug.HdlCoordE, 3026, False)
                Lcad.PropPutBool(Tug.HdlCoordN, 3026, False)
                Lcad.PropPutBool(Tug.HdlFTCoord, 3026, False)
                Lcad.PropPutBool(Tug.HdlInfoLine, 3026, False)
            Next
            For Each Anchor As NavObjects.DefAnchor In Barge.Anchors
                Lcad.PropPutBool(Anchor.HdlCoordE, 3026, False)
                Lcad.PropPutBool(Anchor.HdlCoordN, 3026, False)
                Lcad.PropPutBool(Anchor.HdlFTCoord, 3026, False)
                Lcad.PropPutBool(Anchor.HdlFTInfoLine, 3026, False)
                Lcad.PropPutBool(Anchor.HdlFTName, 3026, False)
                For Each TextRange As NavObjects.DefMLB In Anchor.MLB
                    Lcad.PropPutBool(TextRange.HdlFTRange, 3026, False)
                Next
            Next
            ' The views are regenerated and the window redrawn before the added entities are
            ' erased.
            Lcad.DrwRegenViews(HdlDrawMain, 0)
            Lcad.WndRedraw(HdlWndMain)
            PicDwgGlobal.Visible = True
            Me.Refresh()
            ' Erases each entity added for steps 1 onward; step 0's own graph stays in place.
            For Each DelEnt As Integer In ListEntList
                Lcad.EntErase(DelEnt, True)
            Next
        End If

        ' This sets 3026 back to False on the Hidden-layer entities collected above. It must run after
        ' both DWG exports and before the PNG exports redraw the model.
        For Each RestoreEnt As Integer In TempoDeleted
            ' This runs whenever any DWG stage ran; when neither did, TempoDeleted was not
            ' refilled in this run.
            Lcad.PropPutBool(RestoreEnt, 3026, False)
        Next
        ' Purged after the restores, when no DWG stage still needs its added entities.
        Lcad.BlockPurge(HdlModelMain)

        Dim MinE, MinN, MaxE, MaxN As Double

        ' Each step is redrawn and rasterised on its own, over a window fitted to that step only.
        If ChkExportIMG.Checked = True Then
            ProgressBarTask.Maximum = StepList.Count - 1
            ProgressBarTask.Location = New System.Drawing.Point(325, 307)
            ProgressBarTask.Value = 0
            For StepEdit = 0 To StepList.Count - 1
                Barge = FrmMain.CopyBarge(StepList(StepEdit))
                FrmMain.DrawGraph()

                ' The bounds start at the barge reference point and grow to take in every
                ' fairlead's anchor and every towing tug of the same step.
                MinE = StepList(StepEdit).EastingRef
                MinN = StepList(StepEdit).NorthingRef
                MaxE = StepList(StepEdit).EastingRef
                MaxN = StepList(StepEdit).NorthingRef
                For FAEdit = 0 To NbFairleads - 1
                    If StepList(StepEdit).Anchors(FAEdit).Easting < MinE Then MinE = StepList(StepEdit).Anchors(FAEdit).Easting
                    If StepList(StepEdit).Anchors(FAEdit).Easting > MaxE Then MaxE = StepList(StepEdit).Anchors(FAEdit).Easting
                    If StepList(StepEdit).Anchors(FAEdit).Northing < MinN Then MinN = StepList(StepEdit).Anchors(FAEdit).Northing
                    If StepList(StepEdit).Anchors(FAEdit).Northing > MaxN Then MaxN = StepList(StepEdit).Anchors(FAEdit).Northing
                Next
                For TugEdit = 0 To NbTowingTugs - 1
                    If StepList(StepEdit).Tugs(TugEdit).EastingRef < MinE Then MinE = StepList(StepEdit).Tugs(TugEdit).EastingRef
                    If StepList(StepEdit).Tugs(TugEdit).EastingRef > MaxE Then MaxE = StepList(StepEdit).Tugs(TugEdit).EastingRef
                    If StepList(StepEdit).Tugs(TugEdit).NorthingRef < MinN Then MinN = StepList(StepEdit).Tugs(TugEdit).NorthingRef
                    If StepList(StepEdit).Tugs(TugEdit).NorthingRef > MaxN Then MaxN = StepList(StepEdit).Tugs(TugEdit).NorthingRef
                Next

                ' The window is padded by 100 on every side, and the last argument is the chosen
                ' width divided by the padded easting span. With MinE 1000, MaxE 1800 and width
                ' 2000 the factor is 2000 / 1000 = 2. When all points share one easting the span
                ' is still 200, so the divisor never reaches zero. A result of zero or below means
                ' no bitmap was produced.
                If Lcad.ViewRasterize(HdlViewMain, GenericPathName + ".bmp", MinE - 100, MinN - 100, MaxE + 100, MaxN + 100, ExportMulti.PngSize / (MaxE - MinE + 200)) > 0 Then
                    ' The bitmap is disposed before File.Delete because a Bitmap built from a file
                    ' keeps that file open until it is disposed. The temporary .bmp shares one
                    ' name for every step and is removed after each conversion.
                    ' GDI+ opens the path as it is written, so it gets this system's separator.
                    Dim bmp As Bitmap = New Bitmap((GenericPathName + ".bmp").Replace("\"c, Path.DirectorySeparatorChar))
                    bmp.Save((GenericPathName + "_Step" + (StepEdit + 1).ToString + ".png").Replace("\"c, Path.DirectorySeparatorChar), System.Drawing.Imaging.ImageFormat.Png)
                    bmp.Dispose()
                    File.Delete(GenericPathName + ".bmp")
                Else
                    ' A failed step shows this message and the loop moves on to the next step.
                    MsgBox("Picture was not exported, try to export it using a smaller size", MsgBoxStyle.Critical, "Image export failed")
                End If
                ' The bar maximum is Count - 1, so using StepEdit itself reaches the end on the
                ' last step.
                ProgressBarTask.Value = StepEdit
            Next
            PicPngStepByStep.Visible = True
            Me.Refresh()
        End If

        ' Uses the same hiding and added-entity approach as the global DWG, but without the
        ' display-line or Hidden-layer handling, and renders one image instead of saving a
        ' drawing.
        If ChkExportIMGAllSteps.Checked = True Then
            ProgressBarTask.Maximum = StepList.Count
            ProgressBarTask.Location = New System.Drawing.Point(325, 383)
            ProgressBarTask.Value = 1
            Barge = FrmMain.CopyBarge(StepList(0))
            FrmMain.DrawGraph()

            'Masque les objets du graph de la barge qui seront recréés sur step différent de step 0
            Lcad.PropPutBool(Barge.HdlCoordE, 3026, True)
            Lcad.PropPutBool(Barge.HdlCoordN, 3026, True)
            Lcad.PropPutBool(Barge.HdlFTCoord, 3026, True)
            Lcad.PropPutBool(Barge.HdlFTHdg, 3026, True)
            For Each Tug As NavObjects.DefTug In Barge.Tugs
                Lcad.PropPutBool(Tug.HdlCoordE, 3026, True)
                Lcad.PropPutBool(Tug.HdlCoordN, 3026, True)
                Lcad.PropPutBool(Tug.HdlFTCoord, 3026, True)
                Lcad.PropPutBool(Tug.HdlInfoLine, 3026, True)
            Next
            For Each Anchor As NavObjects.DefAnchor In Barge.Anchors
                Lcad.PropPutBool(Anchor.HdlCoordE, 3026, True)
                Lcad.PropPutBool(Anchor.HdlCoordN, 3026, True)
                Lcad.PropPutBool(Anchor.HdlFTCoord, 3026, True)
                Lcad.PropPutBool(Anchor.HdlFTInfoLine, 3026, True)
                Lcad.PropPutBool(Anchor.HdlFTName, 3026, True)
                For Each TextRange As NavObjects.DefMLB In Anchor.MLB
                    Lcad.PropPutBool(TextRange.HdlFTRange, 3026, True)
                Next
            Next


            'Copie la Barge sur tous les autres steps
            Dim ListEntList As New List(Of Integer)
            Dim EntCode As Integer
            Dim XMLB, YMLB As Single
            ' Same per-step entities as the global DWG, tracked in this block's own ListEntList so
            ' they can be erased after the render.
            For StepEdit = 1 To StepList.Count - 1
                Barge = FrmMain.CopyBarge(StepList(StepEdit))

                EntCode = Lcad.BlockAddBlockRef(HdlModelMain, Barge.Shape.HdlBlockDef, Barge.EastingRef, Barge.NorthingRef, 1.0, Barge.HeadingCad)
                Lcad.PropPutStr(EntCode, 3013, "Boats")
                ListEntList.Add(EntCode)
                'Copie les tugs et ligne
                For TugEdit = 0 To Barge.Tugs.Count - 1
                    EntCode = Lcad.BlockAddBlockRef(HdlModelMain, Barge.Tugs(TugEdit).Shape.HdlBlockDef, Barge.Tugs(TugEdit).EastingRef, Barge.Tugs(TugEdit).NorthingRef, 1.0, Barge.Tugs(TugEdit).HeadingCad)
                    Lcad.PropPutStr(EntCode, 3013, "Boats")
                    ListEntList.Add(EntCode)
                    If Barge.Tugs(TugEdit).Connected = True Then
                        EntCode = Lcad.BlockAddLine(HdlModelMain, Barge.Tugs(TugEdit).EastingRef, Barge.Tugs(TugEdit).NorthingRef, Barge.Tugs(TugEdit).ConnectedObject.Easting, Barge.Tugs(TugEdit).ConnectedObject.Northing)
                        Lcad.PropPutStr(EntCode, 3013, "TugLines")
                        ListEntList.Add(EntCode)
                    End If
                Next
                'copie les ligne d'ancres
                For FAEdit = 0 To Barge.Anchors.Count - 1
                    If Barge.Anchors(FAEdit).Connected = True Then
                        EntCode = Lcad.BlockAddLine(HdlModelMain, Barge.Anchors(FAEdit).Easting, Barge.Anchors(FAEdit).Northing, Barge.Anchors(FAEdit).ConnectedObject.Easting, Barge.Anchors(FAEdit).ConnectedObject.Northing)
                        Lcad.PropPutStr(EntCode, 3013, "AnchorLines")
                        ListEntList.Add(EntCode)
                        For Each Mlb As NavObjects.DefMLB In Barge.Anchors(FAEdit).MLB
                            If Mlb.Distance > 0 And Mlb.Distance < Barge.Anchors(FAEdit).Range Then
                                GeoCalc.CalcP2FromP1dXdYBrg(Barge.Anchors(FAEdit).Easting, Barge.Anchors(FAEdit).Northing, XMLB, YMLB, 0, Mlb.Distance, Barge.Anchors(FAEdit).BearingTrue + 180, True)
                                EntCode = Lcad.BlockAddBlockRef(HdlModelMain, HdlMLBDef, XMLB, YMLB, 1, 0)
                                Lcad.PropPutStr(EntCode, 3013, "MLB")
                                Lcad.PropPutFloat(EntCode, 3535, MLBSize)
                                ListEntList.Add(EntCode)
                            End If
                        Next
                    End If
                Next
                ProgressBarTask.Value = StepEdit + 1
                ' Refreshed on every step here, so the bar updates while the entities are being
                ' added.
                Me.Refresh()
            Next
            ' The CopyBarge result is used for the restore lines below, and DrawGraph here comes
            ' before the rasterise call.
            Barge = FrmMain.CopyBarge(StepList(0))
            FrmMain.DrawGraph()

            ' The bounds start at step 0's barge reference point and take in the anchors and tugs
            ' of every step, so the image covers the whole sequence.
            Dim MinE1, MinN1, MaxE1, MaxN1 As Double
            MinE1 = StepList(0).EastingRef
            MinN1 = StepList(0).NorthingRef
            MaxE1 = StepList(0).EastingRef
            MaxN1 = StepList(0).NorthingRef
            For StepEdit = 0 To StepList.Count - 1
                For NbFairlead = 0 To NbFairleads - 1
                    If StepList(StepEdit).Anchors(NbFairlead).Easting < MinE1 Then MinE1 = StepList(StepEdit).Anchors(NbFairlead).Easting
                    If StepList(StepEdit).Anchors(NbFairlead).Easting > MaxE1 Then MaxE1 = StepList(StepEdit).Anchors(NbFairlead).Easting
                    If StepList(StepEdit).Anchors(NbFairlead).Northing < MinN1 Then MinN1 = StepList(StepEdit).Anchors(NbFairlead).Northing
                    If StepList(StepEdit).Anchors(NbFairlead).Northing > MaxN1 Then MaxN1 = StepList(StepEdit).Anchors(NbFairlead).Northing
                Next
                For NbTug = 0 To NbTowingTugs - 1
                    If StepList(StepEdit).Tugs(NbTug).EastingRef < MinE1 Then MinE1 = StepList(StepEdit).Tugs(NbTug).EastingRef
                    If StepList(StepEdit).Tugs(NbTug).EastingRef > MaxE1 Then MaxE1 = StepList(StepEdit).Tugs(NbTug).EastingRef
                    If StepList(StepEdit).Tugs(NbTug).NorthingRef < MinN1 Then MinN1 = StepList(StepEdit).Tugs(NbTug).NorthingRef
                    If StepList(StepEdit).Tugs(NbTug).NorthingRef > MaxN1 Then MaxN1 = StepList(StepEdit).Tugs(NbTug).NorthingRef
                Next
            Next
            ' Same padding and scale rule as the per-step images, using PngSizeGlobal and the
            ' all-steps bounds; it writes to the same temporary .bmp name.
            If Lcad.ViewRasterize(HdlViewMain, GenericPathName + ".bmp", MinE1 - 100, MinN1 - 100, MaxE1 + 100, MaxN1 + 100, ExportMulti.PngSizeGlobal / (MaxE1 - MinE1 + 200)) > 0 Then
                ' GDI+ opens the path as it is written, so it gets this system's separator.
                Dim bmp As Bitmap = New Bitmap((GenericPathName + ".bmp").Replace("\"c, Path.DirectorySeparatorChar))
                bmp.Save((GenericPathName + "_Global.png").Replace("\"c, Path.DirectorySeparatorChar), System.Drawing.Imaging.ImageFormat.Png)
                bmp.Dispose()
                File.Delete(GenericPathName + ".bmp")
            Else
                MsgBox("Picture was not exported, try to export it using a smaller size", MsgBoxStyle.Critical, "Image export failed")
            End If
            ' Undoes the step 0 settings made before the entities were added, using the Barge
            ' reset to step 0 above.
            Lcad.PropPutBool(Barge.HdlCoordE, 3026, False)
            Lcad.PropPutBool(Barge.HdlCoordN, 3026, False)
            Lcad.PropPutBool(Barge.HdlFTCoord, 3026, False)
            Lcad.PropPutBool(Barge.HdlFTHdg, 3026, False)
            For Each Tug As NavObjects.DefTug In Barge.Tugs
                Lcad.PropPutBool(Tug.HdlCoordE, 3026, False)
                Lcad.PropPutBool(Tug.HdlCoordN, 3026, False)
                Lcad.PropPutBool(Tug.HdlFTCoord, 3026, False)
                Lcad.PropPutBool(Tug.HdlInfoLine, 3026, False)
            Next
            For Each Anchor As NavObjects.DefAnchor In Barge.Anchors
                Lcad.PropPutBool(Anchor.HdlCoordE, 3026, False)
                Lcad.PropPutBool(Anchor.HdlCoordN, 3026, False)
                Lcad.PropPutBool(Anchor.HdlFTCoord, 3026, False)
                Lcad.PropPutBool(Anchor.HdlFTInfoLine, 3026, False)
                Lcad.PropPutBool(Anchor.HdlFTName, 3026, False)
                For Each TextRange As NavObjects.DefMLB In Anchor.MLB
                    Lcad.PropPutBool(TextRange.HdlFTRange, 3026, False)
                Next
            Next

            ' Added entities are erased and the model purged before the final redraw, so the main
            ' view loses the other steps.
            For Each DelEnt As Integer In ListEntList
                Lcad.EntErase(DelEnt, True)
            Next
            Lcad.BlockPurge(HdlModelMain)

            FrmMain.DrawGraph()
            PicPngGlobal.Visible = True
            Me.Refresh()

        End If

        ' Every export path ends here, with Barge and the main view put back on the step
        ' remembered in MemoStep.
        FrmMain.MoveToStep(MemoStep)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Keeps the per-step display-line option usable only while per-step DWG export is checked,
    ''' including when Load sets the box.
    ''' </summary>
    Private Sub ChkExportDWG_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkExportDWG.CheckedChanged
        ChkIncludeDisplayLine.Enabled = ChkExportDWG.Checked
    End Sub

    ''' <summary>
    ''' Same rule for the global display-line option; with a single step Load has already disabled
    ''' both boxes.
    ''' </summary>
    Private Sub ChkExportDWGAllSteps_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkExportDWGAllSteps.CheckedChanged
        ChkIncludeDisplayLineInGlobal.Enabled = ChkExportDWGAllSteps.Checked
    End Sub

    ''' <summary>
    ''' Closes without copying anything into ExportMulti or the registry, so the next Load shows the
    ''' previous choices.
    ''' </summary>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub ChkExportIMG_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkExportIMG.CheckedChanged

    End Sub
End Class

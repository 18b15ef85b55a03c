' Handles the form's display options, undo/redo, step navigation and editing, and the runline step
' wizard for a list of barge configurations. StepList holds one DefBarge per step, StepInd is the
' shown step, and Barge is a working copy of that step that edits change. Before StepInd changes,
' Barge is written back into StepList(StepInd), and MoveToStep then loads a fresh copy through
' CopyBarge. UndoSteps is a bounded history with UndoStepIndice as its cursor: StoreForUndo
' records each edit, ApplyUndo steps back and ApplyRedo steps forward. The wizard walks three
' panels, then rebuilds StepList by placing one step at each Kp along the chosen runline.
Option Explicit On

Imports System.Math
Imports PGNavCAD.LGCdKp
Imports NavObjects
Imports PGNavCAD
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System
Imports System.IO
Imports System.Windows


Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the menu item's checked state into the option flag, stores it under the current
    ''' user's options key so it lasts between sessions, then redraws with the new setting.
    ''' </summary>
    Private Sub DisplayMLBDistanceMenu_Click(sender As System.Object, e As System.EventArgs) Handles DisplayMLBDistanceMenu.Click
        DisplayMLBDistance = DisplayMLBDistanceMenu.Checked
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Display MLB distance", DisplayMLBDistance)
        DrawGraph()
    End Sub

    Private Sub DisplayBargesHeadingMenu_Click(sender As System.Object, e As System.EventArgs) Handles DisplayBargesHeadingMenu.Click
        DisplayBargeHeading = DisplayBargesHeadingMenu.Checked
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Display barge heading", DisplayBargeHeading)
        DrawGraph()
    End Sub

    Private Sub DisplayallStepsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DisplayallStepsMenu.Click
        DisplayGhosts = DisplayallStepsMenu.Checked
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Display ghosts", DisplayGhosts)
        SaveInRegistry()
        DrawGraph()
    End Sub

    ''' <summary>
    ''' Only offers to save when there are unsaved changes, more than one step exists and the demo
    ''' is off, so a lone default step never triggers the prompt.
    ''' </summary>
    Private Sub ExitToolStripMenu_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenu.Click
        If FileDirty = True And StepList.Count > 1 And DemoMode = False Then
            If MsgBox("Do you want to save the actual steps before to exit PatternDesigner ?", CType(MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, MsgBoxStyle), "Steps definition not saved") = MsgBoxResult.Yes Then
                SaveStepToolStripMenu_Click(sender, e)
            End If
        End If
        FileDirty = False        '----> To be sure not to ask format change
        ' Sets a flag for the form's close handling so it can tell this exit came from the menu.
        CloseFromMenu = True
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub MnuAbout_Click(sender As System.Object, e As System.EventArgs) Handles MnuAbout.Click

        AboutBox1.ShowDialog()

    End Sub

    Private Sub MnuContent_Click(sender As System.Object, e As System.EventArgs) Handles MnuContent.Click

        Try
            ' Opens the manual from the program folder with whatever application is associated
            ' with PDF files; any failure to start it is reported as a missing help file.
            System.Diagnostics.Process.Start(Application.StartupPath & "\PatternDesigner.pdf")
        Catch ex As Exception
            MsgBox("Help file not found", MsgBoxStyle.Critical, "File not found")
        End Try

    End Sub

    ''' <summary>
    ''' Records an edit in the undo history, with the step index and a copy of the working barge.
    ''' Any redo entries past the cursor are dropped first, because a new edit ends the redo branch.
    ''' Callers choose when to call it: adding and inserting call it after the new step exists, so
    ''' StepNumber is the new step's index; deleting calls it before removal, so StepConfig holds
    ''' the deleted step.
    ''' </summary>
    Public Sub StoreForUndo(ByVal Action As UndoClass.CstAction, ByVal OpDetail As String)
        Dim NewStep As New UndoClass
        ' Example: 5 entries with the cursor at 2 after two undos removes the entries at 3 and 4,
        ' leaving 3.
        If UndoStepIndice < (UndoSteps.Count - 1) Then
            UndoSteps.RemoveRange(UndoStepIndice + 1, (UndoSteps.Count - UndoStepIndice) - 1)
            RedoToolStripMenuItem.Enabled = False
            TSBtnRedo.Enabled = False
        End If
        NewStep.Action = Action
        NewStep.Detail = OpDetail
        NewStep.StepNumber = StepInd
        NewStep.StepConfig = CopyBarge(Barge)
        UndoSteps.Add(NewStep)
        ' Keeps the history at NumberMaxOfUndo entries by dropping the oldest. With a limit of 20
        ' and 20 entries, the 21st entry pushes the first one out.
        If UndoSteps.Count = NumberMaxOfUndo + 1 Then
            UndoSteps.RemoveAt(0)
        End If
        ' The cursor always points at the newest entry, which is the one the next undo reverses.
        UndoStepIndice = UndoSteps.Count - 1
        UndoToolStripMenuItem.Enabled = True
        TSBtnUndo.Enabled = True
        TSBtnUndo.ToolTipText = "Undo action : " & UndoSteps.Item(UndoStepIndice).Detail
        If UndoSteps.Count = NumberMaxOfUndo + 1 Then
            UndoSteps.RemoveAt(0)
        End If
    End Sub

    ''' <summary>
    ''' Reverses the entry at the cursor, then moves the cursor back one so redo can reapply it. The
    ''' caller must make sure UndoStepIndice is at least 0.
    ''' </summary>
    Public Sub ApplyUndo()

        ' Saves the working barge first so edits to the shown step are not lost when the list
        ' changes under it.
        StepList(StepInd) = CopyBarge(Barge)
        Select Case UndoSteps.Item(UndoStepIndice).Action
            Case UndoClass.CstAction.Move
                Dim tmpBarge As DefBarge
                ' Swaps the stored configuration with the current one instead of just restoring
                ' it. The entry then holds the state that redo needs, so doing the same swap again
                ' reapplies the move.
                tmpBarge = CopyBarge(StepList(UndoSteps.Item(UndoStepIndice).StepNumber))
                StepList(UndoSteps.Item(UndoStepIndice).StepNumber) = CopyBarge(UndoSteps.Item(UndoStepIndice).StepConfig)
                UndoSteps.Item(UndoStepIndice).StepConfig = CopyBarge(tmpBarge)
                If StepInd = UndoSteps.Item(UndoStepIndice).StepNumber Then
                    Barge = CopyBarge(StepList(StepInd))
                End If
                MoveToStep(StepInd)
            Case UndoClass.CstAction.AddStep, UndoClass.CstAction.InsertStep
                ' Undoing an add or insert removes the created step. A shown step after it shifts
                ' down by one, and the clamp handles a shown step that was the removed last one.
                StepList.RemoveAt(UndoSteps.Item(UndoStepIndice).StepNumber)
                If StepInd > UndoSteps.Item(UndoStepIndice).StepNumber Then
                    StepInd -= 1
                End If
                If StepInd >= StepList.Count Then
                    StepInd = StepList.Count - 1
                End If
                MoveToStep(StepInd)
            Case UndoClass.CstAction.DeleteStep
                Dim WorkInd As Integer
                ' A StepNumber equal to the count means the deleted step was the last, so it is
                ' appended. For example, with 3 steps left, StepNumber 3 goes back at the end.
                If UndoSteps.Item(UndoStepIndice).StepNumber = StepList.Count Then
                    WorkInd = StepList.Count
                    StepList.Add(New DefBarge)
                    StepList(WorkInd) = CopyBarge(UndoSteps.Item(UndoStepIndice).StepConfig)
                    MoveToStep(StepInd)
                Else
                    WorkInd = UndoSteps.Item(UndoStepIndice).StepNumber
                    ' Putting the step back at or before the shown step pushes the shown step one
                    ' place later, so StepInd follows it.
                    StepList.Insert(WorkInd, New DefBarge)
                    StepList(WorkInd) = CopyBarge(UndoSteps.Item(UndoStepIndice).StepConfig)
                    If StepInd >= WorkInd Then
                        StepInd += 1
                    End If
                    MoveToStep(StepInd)
                End If
        End Select
        FileDirty = True
        If DemoMode Then
            Me.Text = "Pattern Designer - Demo version - " & StepFileName & "*"
        Else
            Me.Text = "Pattern Designer - " & StepFileName & "*"
        End If

        ' After the cursor moves back, the entry just undone sits at UndoStepIndice + 1, which is
        ' what the redo tooltip names. At -1 nothing is left to undo.
        UndoStepIndice -= 1
        If UndoStepIndice > -1 Then
            TSBtnUndo.ToolTipText = "Undo action : " & UndoSteps.Item(UndoStepIndice).Detail
        Else
            TSBtnUndo.ToolTipText = "Undo"
        End If
        UndoToolStripMenuItem.Enabled = (UndoStepIndice > -1)
        TSBtnUndo.Enabled = (UndoStepIndice > -1)
        RedoToolStripMenuItem.Enabled = True
        TSBtnRedo.Enabled = True
        TSBtnRedo.ToolTipText = "Redo action : " & UndoSteps.Item(UndoStepIndice + 1).Detail

        SaveInRegistry()
        DrawGraph()

    End Sub

    ''' <summary>
    ''' Moves the cursor forward and reapplies that entry. The caller must make sure an entry exists
    ''' beyond the cursor.
    ''' </summary>
    Public Sub ApplyRedo()

        UndoStepIndice += 1
        Select Case UndoSteps.Item(UndoStepIndice).Action
            ' Uses the same swap as undo. Here MoveToStep is not called, so the working copy is
            ' refreshed directly when the swapped step is the one shown.
            Case UndoClass.CstAction.Move
                Dim tmpBarge As DefBarge
                tmpBarge = CopyBarge(StepList(UndoSteps.Item(UndoStepIndice).StepNumber))
                StepList(UndoSteps.Item(UndoStepIndice).StepNumber) = CopyBarge(UndoSteps.Item(UndoStepIndice).StepConfig)
                UndoSteps.Item(UndoStepIndice).StepConfig = CopyBarge(tmpBarge)
                If StepInd = UndoSteps.Item(UndoStepIndice).StepNumber Then
                    Barge = CopyBarge(StepList(StepInd))
                End If
            ' Redoing an add appends the stored step and shows it as the new last step, matching
            ' where BtnAddStep put it.
            Case UndoClass.CstAction.AddStep
                StepList(StepInd) = CopyBarge(Barge)
                StepList.Add(UndoSteps.Item(UndoStepIndice).StepConfig)
                StepInd = StepList.Count - 1
                MoveToStep(StepList.Count - 1)
            ' Puts the stored step back at its recorded index. The working barge is saved first so
            ' the shown step keeps its edits.
            Case UndoClass.CstAction.InsertStep
                StepList(StepInd) = CopyBarge(Barge)
                StepList.Insert(UndoSteps.Item(UndoStepIndice).StepNumber, UndoSteps.Item(UndoStepIndice).StepConfig)
                ' Inserting at or before the displayed step moves the display on by one.
                If StepInd >= UndoSteps.Item(UndoStepIndice).StepNumber Then
                    StepInd += 1
                End If
                MoveToStep(StepInd)
            Case UndoClass.CstAction.DeleteStep
                StepList.RemoveAt(UndoSteps.Item(UndoStepIndice).StepNumber)
                ' Removing at or before the displayed step moves the display back by one, but not
                ' before the first step.
                If StepInd >= UndoSteps.Item(UndoStepIndice).StepNumber AndAlso StepInd > 0 Then
                    StepInd -= 1
                End If
                MoveToStep(StepInd)
        End Select
        FileDirty = True
        If DemoMode Then
            Me.Text = "Pattern Designer - Demo version - " & StepFileName & "*"
        Else
            Me.Text = "Pattern Designer - " & StepFileName & "*"
        End If

        TSBtnUndo.ToolTipText = "Undo action : " & UndoSteps.Item(UndoStepIndice).Detail
        RedoToolStripMenuItem.Enabled = (UndoStepIndice < (UndoSteps.Count - 1))
        TSBtnRedo.Enabled = (UndoStepIndice < (UndoSteps.Count - 1))
        If TSBtnRedo.Enabled Then
            TSBtnRedo.ToolTipText = "Redo action : " & UndoSteps.Item(UndoStepIndice + 1).Detail
        Else
            TSBtnRedo.ToolTipText = "Redo"
        End If
        UndoToolStripMenuItem.Enabled = True
        TSBtnUndo.Enabled = True

        SaveInRegistry()
        DrawGraph()

    End Sub

    ''' <summary>
    ''' Loads step Indice into the working barge and refreshes the caption, buttons, bindings and
    ''' drawing. The button states read StepInd, not Indice, so callers set StepInd first. The
    ''' caption is one-based: Indice 2 of 5 steps shows "Step 3 of 5".
    ''' </summary>
    Public Sub MoveToStep(ByVal Indice As Integer)
        Dim OldMoveValue As DefBarge.cstMoveOther
        OldMoveValue = Barge.MoveChilds
        Barge = CopyBarge(StepList.Item(Indice))
        ' The MoveChilds setting is taken from the working barge, not the stored step, so it stays
        ' the same while moving between steps.
        Barge.MoveChilds = OldMoveValue
        GrpTowing.Text = String.Format("Towing steps definition - Step {0} of {1}", Indice + 1, StepList.Count)
        BtnDeleteStep.Enabled = (StepList.Count > 1)
        BtnNextStep.Enabled = (StepInd < StepList.Count - 1)
        BtnPreviousStep.Enabled = (StepInd > 0)
        BtnMoveToFirstStep.Enabled = (StepInd > 0)
        BtnMoveToLastStep.Enabled = (StepInd < (StepList.Count - 1))

        Update_Binding()
        DrawGraph()

        ' Recentres the view on the barge reference point and keeps the current view width and
        ' height read from the drawing window.
        If AutoCenter Then
            Dim VWidth, VHeight As Double
            VWidth = Lcad.PropGetFloat(HdlWndMain, 1367)
            VHeight = Lcad.PropGetFloat(HdlWndMain, 1368)
            Lcad.ViewSetRect(HdlViewMain, Barge.EastingRef, Barge.NorthingRef, VWidth, VHeight)
        End If

    End Sub

    ''' <summary>
    ''' Appends a step that starts as a duplicate of the shown step, then shows it. In demo mode the
    ''' list cannot grow beyond 3 steps.
    ''' </summary>
    Private Sub BtnAddStep_Click(sender As System.Object, e As System.EventArgs) Handles BtnAddStep.Click
        If DemoMode Then
            If StepList.Count = 3 Then
                MsgBox("In demo mode, you cannot have more than 3 steps", MsgBoxStyle.Critical, "Demo mode restriction")
                Exit Sub
            End If
        End If
        StepList(StepInd) = CopyBarge(Barge)
        ' The new step's index equals the old count; it is set before StepList.Add so the copy and
        ' the undo record both use it.
        StepInd = StepList.Count
        StepList.Add(New DefBarge)
        StepList(StepInd) = CopyBarge(Barge)
        MoveToStep(StepList.Count - 1)
        FileDirty = True
        If DemoMode Then
            Me.Text = "Pattern Designer - Demo version - " & StepFileName & "*"
        Else
            Me.Text = "Pattern Designer - " & StepFileName & "*"
        End If
        StoreForUndo(UndoClass.CstAction.AddStep, "Add step")
        MnuInvertSteps.Enabled = True
    End Sub

    Private Sub BtnInsertStep_Click(sender As System.Object, e As System.EventArgs) Handles BtnInsertStep.Click
        If DemoMode Then
            If StepList.Count = 3 Then
                MsgBox("In demo mode, you cannot have more than 3 steps", MsgBoxStyle.Critical, "Demo mode restriction")
                Exit Sub
            End If
        End If
        ' Stores the edited current step, then inserts a duplicate at the same index. The original
        ' moves to StepInd + 1 and the new copy becomes the shown step.
        StepList(StepInd) = CopyBarge(Barge)
        StepList.Insert(StepInd, New DefBarge)
        StepList(StepInd) = CopyBarge(Barge)
        MoveToStep(StepInd)
        FileDirty = True
        If DemoMode Then
            Me.Text = "Pattern Designer - Demo version - " & StepFileName & "*"
        Else
            Me.Text = "Pattern Designer - " & StepFileName & "*"
        End If
        StoreForUndo(UndoClass.CstAction.InsertStep, "Insert step")
        MnuInvertSteps.Enabled = True
    End Sub

    ''' <summary>
    ''' Each of these navigation handlers saves the working barge before changing StepInd. The range
    ''' is kept by MoveToStep disabling the buttons at the first and last steps.
    ''' </summary>
    Private Sub BtnPreviousStep_Click(sender As System.Object, e As System.EventArgs) Handles BtnPreviousStep.Click
        StepList(StepInd) = CopyBarge(Barge)
        StepInd -= 1
        MoveToStep(StepInd)
    End Sub

    Private Sub BtnNextStep_Click(sender As System.Object, e As System.EventArgs) Handles BtnNextStep.Click
        StepList(StepInd) = CopyBarge(Barge)
        StepInd += 1
        MoveToStep(StepInd)
    End Sub

    Private Sub BtnMoveToFirstStep_Click(sender As System.Object, e As System.EventArgs) Handles BtnMoveToFirstStep.Click
        StepList(StepInd) = CopyBarge(Barge)
        StepInd = 0
        MoveToStep(StepInd)
    End Sub

    Private Sub BtnMoveToLastStep_Click(sender As System.Object, e As System.EventArgs) Handles BtnMoveToLastStep.Click
        StepList(StepInd) = CopyBarge(Barge)
        StepInd = StepList.Count - 1
        MoveToStep(StepInd)
    End Sub

    ''' <summary>
    ''' Deletion needs more than one step and a confirmation. The working barge is saved and
    ''' recorded for undo before removal, so undo puts back the edited version.
    ''' </summary>
    Private Sub BtnDeleteStep_Click(sender As System.Object, e As System.EventArgs) Handles BtnDeleteStep.Click
        If StepList.Count <> 1 Then
            If MsgBox("Are you sure you want to delete this step ?", CType(MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, MsgBoxStyle), "Delete step") = MsgBoxResult.No Then
                Exit Sub
            End If
            StepList(StepInd) = CopyBarge(Barge)
            StoreForUndo(UndoClass.CstAction.DeleteStep, "Delete step")
            StepList.RemoveAt(StepInd)
            ' When the last step is deleted, the display moves to the new last step. For example,
            ' 4 steps with StepInd 3 leaves 3 steps, and StepInd becomes 2.
            If StepInd = StepList.Count Then
                StepInd -= 1
            End If
            MoveToStep(StepInd)
            If StepList.Count = 1 Then
                MnuInvertSteps.Enabled = False
            End If
            FileDirty = True
            If DemoMode Then
                Me.Text = "Pattern Designer - Demo version - " & StepFileName & "*"
            Else
                Me.Text = "Pattern Designer - " & StepFileName & "*"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Makes a deep copy of a barge by serializing it to XML in memory and reading it back. The
    ''' copy's anchor and tug connections are then rebuilt from their stored indices, so they point
    ''' into the copy's own Offsets list and not the original's.
    ''' </summary>
    Public Function CopyBarge(ByVal Origine As DefBarge) As DefBarge
        Dim Barge1 As DefBarge
        Dim BargeSerializer As New System.Xml.Serialization.XmlSerializer(GetType(DefBarge))
        Dim monflux As New System.IO.MemoryStream        'MemoryStream necessary to avoid error "networkstream not allowing seek..."
        BargeSerializer.Serialize(monflux, Origine)
        monflux.Position = 0
        Barge1 = CType(BargeSerializer.Deserialize(monflux), DefBarge)
        monflux.Close()

        ' Anchors have no fallback, so an index that cannot be looked up raises an error to the
        ' caller.
        For Each anchor1 As DefAnchor In Barge1.Anchors
            anchor1.ConnectedObject = Barge1.Offsets.Item(anchor1.ConnectedObjectIndex)
        Next

        ' Tugs whose index cannot be looked up fall back to the offset at NbFairleads and get that
        ' index and the name "CRP".
        For Each Tug1 As DefTug In Barge1.Tugs
            Try
                Tug1.ConnectedObject = Barge1.Offsets.Item(Tug1.ConnectedObjectIndex)
                Tug1.ConnectedObjectName = Tug1.ConnectedObject.Nom
            Catch ex As Exception
                Tug1.ConnectedObject = Barge1.Offsets.Item(NbFairleads)
                Tug1.ConnectedObjectIndex = CType(NbFairleads, Byte)
                Tug1.ConnectedObjectName = "CRP"
            End Try
        Next

        Return Barge1

    End Function

    Private Sub BtnNext1_Click(sender As System.Object, e As System.EventArgs) Handles BtnNext1.Click
        PanelWizard1.Visible = False
        PanelWizard2.Visible = True
    End Sub


    ''' <summary>
    ''' Selects a runline and redraws it on the cleared runline layer. Segments with radius 0 are
    ''' drawn as straight lines and the others as arcs using the absolute radius. Each segment is
    ''' placed above the first display line's entity when one exists.
    ''' </summary>
    Private Sub CboRunlines_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CboRunlines.SelectedIndexChanged
        If Runlines.Count = 0 Then Exit Sub
        Curseur.SelectedRunline = Runlines.Item(CboRunlines.SelectedIndex)
        '------------------- Draw _SelectedRunline
        Lcad.LayerClear(HdlLayerRunline, 0)
        For Each RlnSeg As DefRunlineSegment In Runlines.Item(CboRunlines.SelectedIndex).RlnSeg
            If RlnSeg.Radius = 0 Then
                RlnSeg.Hdl = Lcad.BlockAddLine(HdlModelMain, RlnSeg.Sx, RlnSeg.Sy, RlnSeg.Ex, RlnSeg.Ey)
            Else
                RlnSeg.Hdl = Lcad.BlockAddArc(HdlModelMain, RlnSeg.Cx, RlnSeg.Cy, Abs(RlnSeg.Radius), RlnSeg.BrgTrigoS, RlnSeg.AngleTrigo)
            End If
            Lcad.PropPutStr(RlnSeg.Hdl, 3013, "Runlines")
            If DisplayLines.Count <> 0 Then Lcad.EntToAbove(RlnSeg.Hdl, DisplayLines.Item(0).HdlRef)
        Next
        SaveInRegistry()
        DrawGraph()
        ' The menu items are assumed to be in the same order as the combo entries. The selected
        ' one is highlighted and all the others are reset to the menu's own colour.
        If Runlines.Count > 1 Then
            For Each item As Object In SelectRunlineToolStripMenuItem.DropDownItems
                item.checked = False
                item.backcolor = SelectRunlineToolStripMenuItem.BackColor
            Next
            SelectRunlineToolStripMenuItem.DropDownItems.Item(CboRunlines.SelectedIndex).BackColor = Color.Aqua
        End If
    End Sub

    Private Sub BtnPrevious2_Click(sender As System.Object, e As System.EventArgs) Handles BtnPrevious2.Click
        PanelWizard1.Visible = True
        PanelWizard2.Visible = False
    End Sub

    ''' <summary>
    ''' Moves to the last wizard page only when a runline is loaded. It fills the offset choices,
    ''' preselects index NbFairleads, and takes the line's Kp range from the first segment's start
    ''' and the last segment's end.
    ''' </summary>
    Private Sub BtnNext2_Click(sender As System.Object, e As System.EventArgs) Handles BtnNext2.Click
        If Runlines.Count < 1 Then Exit Sub
        PanelWizard2.Visible = False
        PanelWizard3.Visible = True
        CboWizardSelectedOffset.DataSource = OffsetsBindingSource
        CboWizardSelectedOffset.DisplayMember = "Nom"
        CboWizardSelectedOffset.Refresh()
        CboWizardSelectedOffset.SelectedIndex = NbFairleads
        MinKp = CSng(Curseur.SelectedRunline.RlnSeg.Item(0).SKp)
        MaxKp = CSng(Curseur.SelectedRunline.RlnSeg.Item(Curseur.SelectedRunline.RlnSeg.Count - 1).EKp)

        OpStartWizardAtBeginingOfLine.Text = String.Format("Start at begining of line (Kp {0:N4})", MinKp)
        OpFinishWizardAtEndOfLine.Text = String.Format("Stop at end of line (Kp {0:N4})", MaxKp)
        TxtWizardStartKp.Text = Format(MinKp, "0.0000")
        TxtWizardEndKp.Text = Format(MaxKp, "0.0000")

    End Sub

    Private Sub BtnPrevious3_Click(sender As System.Object, e As System.EventArgs) Handles BtnPrevious3.Click
        PanelWizard2.Visible = True
        PanelWizard3.Visible = False
    End Sub

    ''' <summary>
    ''' Checks the inputs, then replaces every step with ones placed along the runline. Any invalid
    ''' field stops the handler before StepList is touched. Spacing is in thousandths of a Kp unit,
    ''' so the Kp increment is WizardSpacing / 1000.
    ''' </summary>
    Private Sub BtnWizardFinish_Click(sender As System.Object, e As System.EventArgs) Handles BtnWizardFinish.Click

        '------------------- Check Kp start
        If OpStartWizardAtBeginingOfLine.Checked Then
            WizardStartKp = MinKp
        Else
            If CheckValue(TxtWizardStartKp, "Start Kp", True, -1000, True, 1000) = False Then Exit Sub
            WizardStartKp = CType(Val(TxtWizardStartKp.Text), Single)
        End If
        '------------------- Check Kp end
        If OpFinishWizardAtEndOfLine.Checked Then
            WizardEndKp = MaxKp
        Else
            If CheckValue(TxtWizardEndKp, "End Kp", True, -1000, True, 1000) = False Then Exit Sub
            WizardEndKp = CType(Val(TxtWizardEndKp.Text), Single)
        End If
        '------------------- Check spacing
        If CheckValue(TxtWizardStepSpacing, "Step spacing", True, 5, True, 100000) = False Then Exit Sub
        WizardSpacing = CType(Val(TxtWizardStepSpacing.Text), Single)
        '------------------- Check Dol
        If CheckValue(TxtWizardDolValue, "DOL", True, -10000, True, 10000) = False Then Exit Sub
        WizardDOL = CType(Val(TxtWizardDolValue.Text), Single)
        Dim SelectedOffset As Byte
        SelectedOffset = CByte(CboWizardSelectedOffset.SelectedIndex)
        ProgressBarTask.Visible = True
        ' Example: start 0, end 1, spacing 100 gives an increment of 0.1, so 10 + 1 = 11 progress
        ' slots.
        ProgressBarTask.Maximum = CInt((Abs(WizardEndKp - WizardStartKp) / (WizardSpacing / 1000))) + 1
        ProgressBarTask.Value = 0
        WizardOn = False
        For Each Opt As RadioButton In ListSelectionMode
            Opt.Enabled = True
        Next
        'Option radio buttons depend on nb of tugs
        OpSelectTug.Enabled = (NbTowingTugs > 0)
        OpSelectBargeTugs.Enabled = (NbTowingTugs > 0)
        OpSelectBargeAnchorsTugs.Enabled = (NbTowingTugs > 0)
        OpSelectBargeAnchorsTugs.Checked = True
        Dim KpWork As Single
        ' A decreasing range makes the increment negative and reverses the runline's direction, so
        ' the loop counts down. For example, Kp 2 to 1 at spacing 250 visits 2, 1.75, 1.5, 1.25
        ' and 1.
        If WizardEndKp < WizardStartKp Then
            If WizardSpacing > 0 Then
                WizardSpacing = -WizardSpacing
            End If
            Curseur.SelectedRunline.InvertLine(True)
        Else
            Curseur.SelectedRunline.InvertLine(False)
        End If
        ' Existing steps are discarded; the undo history is not changed here.
        StepList.Clear()
        For KpWork = WizardStartKp To WizardEndKp Step WizardSpacing / 1000
            If DemoMode And StepList.Count = 3 Then
                MsgBox("In Demo mode, runline wizard cannot generate more than 3 steps", MsgBoxStyle.Information, "Demo mode restriction")
                Exit For
            End If
            ProgressBarTask.Value += 1
            StepList.Add(New DefBarge)
            StepInd = StepList.Count - 1
            ' Each new step starts as a copy of the working barge, which still holds the previous
            ' step's position. The selected offset is then moved to the Kp and DOL point, the
            ' heading is set from the computed bearing, and the result is stored over that copy.
            StepList(StepInd) = CopyBarge(Barge)
            Curseur.Kp = KpWork
            Curseur.DOL = WizardDOL
            Curseur.FindXYWithKp()
            Curseur.CalcKP_DOL_DAL(True, 0)
            Barge.Offsets.Item(SelectedOffset).Easting = Curseur.EastingRef
            Barge.Offsets.Item(SelectedOffset).Northing = Curseur.NorthingRef
            Barge.Offsets.Item(SelectedOffset).IsDirty = True
            Barge.Heading = CSng(Curseur.InterBrg)
            SaveInRegistry()
            DrawGraph()
            StepList(StepInd) = CopyBarge(Barge)
        Next
        ProgressBarTask.Value = 0
        ' Shows the first generated step once the loop ends.
        StepInd = 0
        MoveToStep(0)
        PanelWizard3.Visible = False
        FileDirty = True
        If DemoMode Then
            Me.Text = "Pattern Designer - Demo version - " & StepFileName & "*"
        Else
            Me.Text = "Pattern Designer - " & StepFileName & "*"
        End If
    End Sub

    ''' <summary>
    ''' Closes every wizard page, clears the loaded runlines and their menu, and restores the
    ''' selection options. Tug-related options stay disabled when there are no towing tugs.
    ''' </summary>
    Private Sub BtnCancelWizard_Click(sender As System.Object, e As System.EventArgs) Handles BtnCancelWizard1.Click, BtnCancelWizard2.Click, BtnCancelWizard3.Click
        WizardOn = False
        PanelWizard1.Visible = False
        PanelWizard2.Visible = False
        PanelWizard3.Visible = False
        Lcad.LayerClear(HdlLayerRunline, 0)
        Runlines.Clear()
        CboRunlines.Items.Clear()
        CboRunlines.Items.Add("No runline selected")
        SelectRunlineToolStripMenuItem.Enabled = False
        SelectRunlineToolStripMenuItem.DropDownItems.Clear()
        For Each Opt As RadioButton In ListSelectionMode
            Opt.Enabled = True
        Next
        'Option radio buttons depend on nb of tugs
        OpSelectTug.Enabled = (NbTowingTugs > 0)
        OpSelectBargeTugs.Enabled = (NbTowingTugs > 0)
        OpSelectBargeAnchorsTugs.Enabled = (NbTowingTugs > 0)
        OpSelectBarge.Checked = True
    End Sub

    ''' <summary>
    ''' Selects the whole field on focus or click so a typed value replaces the old one.
    ''' </summary>
    Private Sub TxtWizard_GotFocus_and_Click(sender As System.Object, e As System.EventArgs) Handles _
        TxtWizardEndKp.GotFocus, TxtWizardEndKp.Click, _
        TxtWizardDolValue.GotFocus, TxtWizardDolValue.Click, _
        TxtWizardStepSpacing.GotFocus, TxtWizardStepSpacing.Click
        sender.SelectAll()
    End Sub

    ''' <summary>
    ''' The Kp box is used only when the line-end option is off; the start option below works the
    ''' same way.
    ''' </summary>
    Private Sub OpFinishWizardAtEndOfLine_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OpFinishWizardAtEndOfLine.CheckedChanged
        TxtWizardEndKp.Enabled = Not OpFinishWizardAtEndOfLine.Checked
    End Sub

    Private Sub OpStartWizardAtBeginingOfLine_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OpStartWizardAtBeginingOfLine.CheckedChanged
        TxtWizardStartKp.Enabled = Not OpStartWizardAtBeginingOfLine.Checked
    End Sub

End Class

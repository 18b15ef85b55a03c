' Menu and toolbar handlers for the main form's step editing, undo and redo, runline loading,
' display lines and display options. The two vessel-definition handlers share one sequence. The
' current Barge is stored into StepList, and the whole list is serialized to MemoFile.xml. A modal
' dialog is shown; on OK, the list is read back and the handles Barge owns are copied into every
' step. The other handlers mostly switch a flag, store it under
' HKEY_CURRENT_USER\Software\PatternDesigner\Options, push attributes through Lcad and call
' DrawGraph. StepList, StepInd, Barge, FileDirty and UndoSteps are state shared with the rest of
' FrmMain.
Imports PatternDesigner.NavObjects
Imports PatternDesigner.PGGeodesy
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization
Imports System.IO
Imports System.Math
Imports System.ComponentModel
Imports System.Drawing.Text
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices


Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the offsets dialog against a snapshot of all steps, then rebuilds every step so it
    ''' shares the handles recreated for the edited barge. Byte counters are used for steps, tugs,
    ''' anchors and MLB entries, so each count must stay below 256.
    ''' </summary>
    Private Sub OffsetsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OffsetsToolStripMenuItem.Click, TSBtnOffsets.Click
        Dim SerializerMemo As XmlSerializer
        Dim IndStep, IndtugAnchor, indMLB As Byte
        Dim BargeStep As DefBarge
        Dim TugStep As DefTug
        Dim AnchorStep As DefAnchor
        Dim TMLB As DefMLB

        ' Stores the live Barge back into its slot first, so that edits not yet committed to
        ' StepList are included in the snapshot.
        StepList(StepInd) = CopyBarge(Barge)

        'Save in MemoFile
        MemoStep = StepInd
        ' MemoStep keeps the displayed step so it can be restored after the dialog, whether it
        ' returns OK or not.
        StepInd = 0
        SerializerMemo = New XmlSerializer(GetType(List(Of DefBarge)))
        Dim WriterMemoFile As TextWriter = New StreamWriter(MyDoc & "\MemoFile.xml")
        SerializerMemo.Serialize(WriterMemoFile, StepList)
        WriterMemoFile.Close()

        If FrmOffsets.ShowDialog = DialogResult.OK Then
            'New read of file to have original coordinates back
            ReadStepFile(MyDoc & "\MemoFile.xml")

            'forces the recalculation of each step
            For Each Brg In StepList
                ' Marks every reloaded step for recalculation, because the offsets may have
                ' changed geometry that each step derives from them.
                Brg.IsDirty = True
            Next
            ' Calculates new values for the Handles of anchors, tugs... for barge $Barge will become coordinates of $StepList(0)  
            Dim OldMoveValue = Barge.MoveChilds
            'Taking only the step modfied and not the all list
            Barge = CopyBarge(StepList(MemoStep))
            ' CopyBarge is followed by restoring the previous MoveChilds value, so the rebuild
            ' does not change how the children follow the barge.
            Barge.MoveChilds = OldMoveValue

            ' Shapes are read again before the handles are recreated, so the new handles use the
            ' edited vessel outlines.
            ReadBoatShapes()

            'to recreate handles
            CreateHandles_Anchors_MLB_Tugs_Cursor()

            'assign handles for rest of steps
            ' write handles value of anchor, tugs, barge for other items
            IndStep = 0
            ' Handles are matched by position. Step k's tug i takes Barge.Tugs(i), and anchor i
            ' takes Barge.Anchors(i). Every step must therefore have no more tugs or anchors than
            ' Barge does.
            For Each BargeStep In StepList
                BargeStep.Shape = Barge.Shape
                BargeStep.HdlCoordE = Barge.HdlCoordE
                BargeStep.HdlCoordN = Barge.HdlCoordN
                BargeStep.HdlFTCoord = Barge.HdlFTCoord
                BargeStep.HdlFTHdg = Barge.HdlFTHdg
                BargeStep.HdlFTName = Barge.HdlFTName


                'tugs
                IndtugAnchor = 0
                ' IndStep follows the For Each position, so StepList(IndStep) is the same object
                ' as BargeStep.
                For Each TugStep In StepList(IndStep).Tugs
                    TugStep.Shape = Barge.Tugs(IndtugAnchor).Shape
                    TugStep.HdlCoordE = Barge.Tugs(IndtugAnchor).HdlCoordE
                    TugStep.HdlCoordN = Barge.Tugs(IndtugAnchor).HdlCoordN
                    TugStep.HdlInfoLine = Barge.Tugs(IndtugAnchor).HdlInfoLine
                    TugStep.HdlLine = Barge.Tugs(IndtugAnchor).HdlLine
                    TugStep.HdlFTCoord = Barge.Tugs(IndtugAnchor).HdlFTCoord
                    TugStep.HdlFTName = Barge.Tugs(IndtugAnchor).HdlFTName
                    IndtugAnchor += 1
                Next

                'anchors
                IndtugAnchor = 0
                For Each AnchorStep In StepList(IndStep).Anchors
                    AnchorStep.HdlCoordE = Barge.Anchors(IndtugAnchor).HdlCoordE
                    AnchorStep.HdlCoordN = Barge.Anchors(IndtugAnchor).HdlCoordN
                    AnchorStep.HdlInfoLine = Barge.Anchors(IndtugAnchor).HdlInfoLine
                    AnchorStep.HdlLine = Barge.Anchors(IndtugAnchor).HdlLine
                    AnchorStep.HdlCircle = Barge.Anchors(IndtugAnchor).HdlCircle
                    AnchorStep.HdlFTCoord = Barge.Anchors(IndtugAnchor).HdlFTCoord
                    AnchorStep.HdlFTInfoLine = Barge.Anchors(IndtugAnchor).HdlFTInfoLine
                    AnchorStep.HdlFTName = Barge.Anchors(IndtugAnchor).HdlFTName

                    'check if MLB exists
                    If AnchorStep.MLB.Count = 0 Then
                        ' An anchor with no MLB entries gets NumberMaxOfMLB entries at distance
                        ' zero. Each entry's block reference is placed at the anchor's own easting
                        ' and northing and labelled "MLB".
                        For indMLB = 0 To NumberMaxOfMLB - 1
                            TMLB = New DefMLB With {.Distance = 0.0F}
                            TMLB.Hdl = Lcad.BlockAddBlockRef(HdlModelMain, HdlMLBDef, AnchorStep.Easting, AnchorStep.Northing, 1.0, 0.0)
                            Lcad.PropPutStr(TMLB.Hdl, 3013, "MLB")
                            AnchorStep.MLB.Add(TMLB)
                        Next
                    End If


                    'Write handles for original anchor
                    indMLB = 0
                    ' The MLB handles are then taken from Barge's matching anchor by index, so
                    ' that anchor needs at least as many MLB entries as this one.
                    For Each TMLB In AnchorStep.MLB
                        TMLB.Hdl = Barge.Anchors(IndtugAnchor).MLB(indMLB).Hdl
                        TMLB.HdlFTRange = Barge.Anchors(IndtugAnchor).MLB(indMLB).HdlFTRange
                        indMLB += 1
                    Next

                    IndtugAnchor += 1
                Next

                IndStep += 1
            Next

            'draws the list
            Barge.MoveChilds = DefBarge.cstMoveOther.None
            ' IsDirty is raised while MoveChilds is None, and the child-following mode is set
            ' afterwards.
            Barge.IsDirty = True
            Barge.MoveChilds = DefBarge.cstMoveOther.Move_Tugs_and_Anchors_too
            Update_Binding()

            ' The tug grid's connection-point combo column (column 5) is refilled from the offset
            ' names, so a tug can only pick a point that exists after the edit.
            ConnexionPoints.Clear()
            For Each item In Barge.Offsets
                ConnexionPoints.Add(item.Nom)
            Next
            ' The DataSource is reassigned so the combo column picks up the rebuilt
            ' ConnexionPoints list.
            CType(DGTugs.Columns(5), DataGridViewComboBoxColumn).DataSource = ConnexionPoints

            'Activate bargetugs option
            OpSelectTug.Enabled = (NbTowingTugs > 0)
            ' Tug-based selection modes stay enabled only while at least one towing tug is
            ' defined.
            OpSelectBargeTugs.Enabled = (NbTowingTugs > 0)
            OpSelectBargeAnchorsTugs.Enabled = (NbTowingTugs > 0)

            'Force graphic command to barge
            Try
                ' Any exception raised while the barge selection mode is being checked is
                ' swallowed, so the rebuild continues to the undo reset and bindings.
                OpSelectBarge.Checked = True
            Catch ex As Exception
            End Try

            'Resets Undosteps collection
            UndoSteps.Clear()
            ' Undo history is dropped because its entries refer to steps and handles that were
            ' just replaced.
            UndoToolStripMenuItem.Enabled = False
            RedoToolStripMenuItem.Enabled = False
            TSBtnUndo.Enabled = False
            TSBtnRedo.Enabled = False

            ' Resets BindingSource for main form
            BindHdg.DataSource = Barge
            ' The binding sources are pointed at the new Barge object, since CopyBarge replaced
            ' the instance they were bound to.
            BindEasting.DataSource = Barge
            BindNorthing.DataSource = Barge
            BindHdg.ResetBindings(False)
            BindEasting.ResetBindings(False)
            BindNorthing.ResetBindings(False)
            BindingSourceMain.DataSource = Barge
            OffsetsBindingSource.ResetBindings(False)
            AnchorsBindingSource.ResetBindings(False)
            TugsBindingSource.ResetBindings(False)

            'draws the new graph
            DrawGraph()
        End If

        StepInd = MemoStep
        ' Re-stores Barge into the restored slot before MoveToStep, so MoveToStep loads it. On
        ' Cancel this stores the unchanged barge.
        StepList(StepInd) = CopyBarge(Barge)
        MoveToStep(StepInd)

        'Enables step's movement  
        GrpTowing.Text = String.Format("Towing steps definition - Step {0} of {1}", (StepInd + 1).ToString, StepList.Count.ToString)
        BtnDeleteStep.Enabled = (StepList.Count > 1)
        ' Example: StepInd = 2 with 5 steps gives the caption "Step 3 of 5", and Next is enabled
        ' because 2 < 4.
        BtnNextStep.Enabled = (StepInd < StepList.Count - 1)
        BtnPreviousStep.Enabled = (StepInd > 0)
        BtnMoveToLastStep.Enabled = (StepList.Count > 1)
        MnuInvertSteps.Enabled = (StepList.Count > 1)
    End Sub

    ''' <summary>
    ''' Same snapshot-and-rebuild sequence as the offsets handler, but for the towing tug dialog.
    ''' The rebuilt Barge comes from step 0, and stale tug keys are removed from the registry.
    ''' </summary>
    Private Sub TowingTugsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TowingTugsToolStripMenuItem.Click, TSBtnVesselsShapes.Click
        Dim SerializerMemo As XmlSerializer
        Dim WriterMemoFile As TextWriter
        Dim IndStep, IndtugAnchor, indMLB As Byte
        Dim BargeStep As DefBarge
        Dim TugStep As DefTug
        Dim AnchorStep As DefAnchor
        Dim TMLB As DefMLB

        ' The live Barge must be in StepList before serialization, or its unsaved edits would be
        ' missing from MemoFile.xml.
        StepList(StepInd) = CopyBarge(Barge)

        'Save in MemoFile
        MemoStep = StepInd
        StepInd = 0
        SerializerMemo = New XmlSerializer(GetType(List(Of DefBarge)))
        WriterMemoFile = New StreamWriter(MyDoc & "\MemoFile.xml")
        SerializerMemo.Serialize(WriterMemoFile, StepList)
        WriterMemoFile.Close()

        If FrmTowingTug.ShowDialog = DialogResult.OK Then

            'New read of file to have original coordinates back
            ReadStepFile(MyDoc & "\MemoFile.xml")

            ' Calculates new values for the Handles of anchors, tugs... for barge $Barge will become coordinates of $StepList(0)  
            Dim OldMoveValue = Barge.MoveChilds
            ' Unlike the offsets handler, step 0 becomes the working Barge, and only this copy is
            ' marked dirty.
            Barge = CopyBarge(StepList(0))
            Barge.IsDirty = True
            Barge.MoveChilds = OldMoveValue

            ReadBoatShapes()

            'to recreate handles
            CreateHandles_Anchors_MLB_Tugs_Cursor()

            ' Deletes tugs in registry
            For n As Byte = NbTowingTugs + 1 To 50
                ' Removes per-tug registry subkeys above the current tug count up to 50. With
                ' NbTowingTugs = 3, "Towing tug4" to "Towing tug50" are deleted. The False
                ' argument means keys that are absent are ignored.
                My.Computer.Registry.CurrentUser.DeleteSubKey("Software\PatternDesigner\Boats\Towing tug" & n.ToString, False)
            Next

            'assign handles for rest of steps
            IndStep = 0
            For Each BargeStep In StepList
                BargeStep.Shape = Barge.Shape
                BargeStep.HdlCoordE = Barge.HdlCoordE
                BargeStep.HdlCoordN = Barge.HdlCoordN
                BargeStep.HdlFTCoord = Barge.HdlFTCoord
                BargeStep.HdlFTHdg = Barge.HdlFTHdg
                BargeStep.HdlFTName = Barge.HdlFTName

                'tugs
                IndtugAnchor = 0
                ' Positional matching again: every step's tug and anchor lists are indexed into
                ' Barge's lists, so no step may have more tugs or anchors than Barge.
                For Each TugStep In StepList(IndStep).Tugs
                    TugStep.Shape = Barge.Tugs(IndtugAnchor).Shape
                    TugStep.HdlCoordE = Barge.Tugs(IndtugAnchor).HdlCoordE
                    TugStep.HdlCoordN = Barge.Tugs(IndtugAnchor).HdlCoordN
                    TugStep.HdlInfoLine = Barge.Tugs(IndtugAnchor).HdlInfoLine
                    TugStep.HdlLine = Barge.Tugs(IndtugAnchor).HdlLine
                    TugStep.HdlFTCoord = Barge.Tugs(IndtugAnchor).HdlFTCoord
                    TugStep.HdlFTName = Barge.Tugs(IndtugAnchor).HdlFTName
                    IndtugAnchor += 1
                Next

                'anchors
                IndtugAnchor = 0
                For Each AnchorStep In StepList(IndStep).Anchors
                    AnchorStep.HdlCoordE = Barge.Anchors(IndtugAnchor).HdlCoordE
                    AnchorStep.HdlCoordN = Barge.Anchors(IndtugAnchor).HdlCoordN
                    AnchorStep.HdlInfoLine = Barge.Anchors(IndtugAnchor).HdlInfoLine
                    AnchorStep.HdlLine = Barge.Anchors(IndtugAnchor).HdlLine
                    AnchorStep.HdlCircle = Barge.Anchors(IndtugAnchor).HdlCircle
                    AnchorStep.HdlFTCoord = Barge.Anchors(IndtugAnchor).HdlFTCoord
                    AnchorStep.HdlFTInfoLine = Barge.Anchors(IndtugAnchor).HdlFTInfoLine
                    AnchorStep.HdlFTName = Barge.Anchors(IndtugAnchor).HdlFTName

                    'check if MLB exists
                    If AnchorStep.MLB.Count = 0 Then
                        ' Here a missing MLB list is filled with a fixed 10 entries, each at
                        ' distance zero and placed at the anchor position.
                        For indMLB = 0 To 9
                            TMLB = New DefMLB With {.Distance = 0.0F}
                            TMLB.Hdl = Lcad.BlockAddBlockRef(HdlModelMain, HdlMLBDef, AnchorStep.Easting, AnchorStep.Northing, 1.0, 0.0)
                            Lcad.PropPutStr(TMLB.Hdl, 3013, "MLB")
                            AnchorStep.MLB.Add(TMLB)
                        Next
                    End If

                    'Write handles for original anchor
                    indMLB = 0
                    ' Each step's MLB entries reuse the handles of Barge's matching anchor, so all
                    ' steps draw through the same MLB objects.
                    For Each TMLB In AnchorStep.MLB
                        TMLB.Hdl = Barge.Anchors(IndtugAnchor).MLB(indMLB).Hdl
                        TMLB.HdlFTRange = Barge.Anchors(IndtugAnchor).MLB(indMLB).HdlFTRange
                        indMLB += 1
                    Next

                    IndtugAnchor += 1
                Next

                IndStep += 1
            Next

            'draws the list
            Barge.MoveChilds = DefBarge.cstMoveOther.None
            ' Same ordering as in the offsets handler: the barge is marked dirty with MoveChilds
            ' at None, then child following is switched back on.
            Barge.IsDirty = True
            Barge.MoveChilds = DefBarge.cstMoveOther.Move_Tugs_and_Anchors_too
            Update_Binding()

            ConnexionPoints.Clear()
            For Each item In Barge.Offsets
                ConnexionPoints.Add(item.Nom)
            Next
            ' The connection-point combo column is rebound to the offsets of the rebuilt barge.
            CType(DGTugs.Columns(5), DataGridViewComboBoxColumn).DataSource = ConnexionPoints

            'Activate bargetugs option
            OpSelectTug.Enabled = (NbTowingTugs > 0)
            OpSelectBargeTugs.Enabled = (NbTowingTugs > 0)
            OpSelectBargeAnchorsTugs.Enabled = (NbTowingTugs > 0)

            'Force graphic command to barge
            Try
                OpSelectBarge.Checked = True
            Catch ex As Exception
            End Try

            'Resets Undosteps collection
            UndoSteps.Clear()
            ' Undo entries are discarded because the step data they captured has been rebuilt.
            UndoToolStripMenuItem.Enabled = False
            RedoToolStripMenuItem.Enabled = False
            TSBtnUndo.Enabled = False
            TSBtnRedo.Enabled = False

        End If

        StepInd = MemoStep
        ' Only the index is restored here. Barge is not stored back into StepList, so MoveToStep
        ' shows the saved step as StepList now holds it.
        MoveToStep(StepInd)

        'Enables step's movement  
        GrpTowing.Text = String.Format("Towing steps definition - Step {0} of {1}", (StepInd + 1).ToString, StepList.Count.ToString)
        BtnDeleteStep.Enabled = (StepList.Count > 1)
        BtnNextStep.Enabled = (StepInd < StepList.Count - 1)
        BtnPreviousStep.Enabled = (StepInd > 0)
        BtnMoveToLastStep.Enabled = (StepList.Count > 1)
        MnuInvertSteps.Enabled = (StepList.Count > 1)
    End Sub

    Private Sub UndoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click, TSBtnUndo.Click
        ApplyUndo()
    End Sub

    Private Sub RedoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedoToolStripMenuItem.Click, TSBtnRedo.Click
        ApplyRedo()
    End Sub

    Private Sub MnuInvertSteps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuInvertSteps.Click
        ' Any answer other than Yes leaves the steps untouched.
        Dim Reponse As MsgBoxResult = MsgBox("Are you sure you want to invert steps order ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Invert steps")
        If Not Reponse = MsgBoxResult.Yes Then Exit Sub
        ' The live Barge is stored first, so its edits travel with the step when the list is
        ' reversed.
        StepList(StepInd) = CopyBarge(Barge)
        StepList.Reverse()
        ' The index is kept while the contents are reversed. With 5 steps and StepInd = 1, the
        ' form now shows what was step index 3.
        MoveToStep(StepInd)
        FileDirty = True
        If DemoMode Then
            ' The trailing asterisk in the title marks unsaved changes, together with FileDirty.
            Text = "Pattern Designer - Demo version - " & StepFileName & "*"
        Else
            Text = "Pattern Designer - " & StepFileName & "*"
        End If
    End Sub

    Private Sub MnuCopyStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCopyStep.Click
        ' Takes an independent copy, so later edits to Barge do not change the clipboard step.
        ClipboardStep = CopyBarge(Barge)
        MnuPasteStep.Enabled = True
    End Sub

    Private Sub MnuPasteStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPasteStep.Click
        Dim Reponse As MsgBoxResult = MsgBox("Are you sure you want to overwrite current step with step's data in clipboard ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Paste step")
        If Not Reponse = MsgBoxResult.Yes Then Exit Sub
        ' Only the working Barge is replaced. StepList(StepInd) is updated when the step is next
        ' stored, as the other handlers do before switching.
        Barge = CopyBarge(ClipboardStep)
        SaveInRegistry()
        DrawGraph()
        FileDirty = True
        If DemoMode Then
            Text = "Pattern Designer - Demo version - " & StepFileName & "*"
        Else
            Text = "Pattern Designer - " & StepFileName & "*"
        End If
    End Sub

    Private Sub Menu_Add_DisplayLine(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAddDisplay.Click, TSBtnAddDisplayLine.Click
        OpenDialogDisplayLine.InitialDirectory = MyDoc & "\DisplayLines"
        OpenDialogDisplayLine.CheckPathExists = True
        OpenDialogDisplayLine.CheckFileExists = True

        If OpenDialogDisplayLine.ShowDialog() <> DialogResult.Cancel Then
            ' An empty SafeFileName is rejected even when the dialog did not return Cancel.
            If Not OpenDialogDisplayLine.SafeFileName = "" Then
                ' LongName receives the full path, while SafeFileName above is only the file name.
                NewDisplay = New GraphObjectFromFile With {.LongName = OpenDialogDisplayLine.FileName}
                OpenDisplayLine(NewDisplay)
            End If
        End If
    End Sub

    Private Sub LoadRunline_Click_byButton_Or_byMenu(ByVal sender As Object, ByVal e As EventArgs) Handles MnuLoadRunline.Click, BtnLoadRunline.Click, TSBtnLoadRunline.Click

        OpenStepsDial.InitialDirectory = MyDoc & "\Runlines"
        OpenStepsDial.Filter = "Navipac runlines (*.rlx)|*.rlx"

        If OpenStepsDial.ShowDialog <> DialogResult.Cancel Then
            If Not OpenStepsDial.FileName = "" Then
                ' The runline layer is cleared before reading, so a failed or empty read leaves no
                ' runline drawn.
                Lcad.LayerClear(HdlLayerRunline, 0)
                Runlines = ReadNavipacRoute(OpenStepsDial.FileName)
                If Runlines Is Nothing OrElse Runlines.Count = 0 Then
                    Exit Sub
                Else
                    ' A first segment whose start and end KP are both zero is treated as a file
                    ' that was not decoded, and loading stops with the menus unchanged.
                    If Runlines(0).RlnSeg(0).SKp = 0 And Runlines(0).RlnSeg(0).EKp = 0 Then
                        MsgBox("This file has not been decoded. Try to open this file with Navipac to check compatibility", MsgBoxStyle.Critical, "Runline file error")
                        Exit Sub
                    Else
                        DeleteRunlineToolStripMenuItem.Enabled = True
                        RunlinewizardToolStripMenuItem.Enabled = True
                        SelectRunlineToolStripMenuItem.Enabled = (Runlines.Count > 1)
                        SelectRunlineToolStripMenuItem.DropDownItems.Clear()

                        ' The select-runline submenu is built only when there is a choice. Its
                        ' items are added in the same order as Runlines, so a menu index equals a
                        ' runline index.
                        If Runlines.Count > 1 Then
                            MsgBox(String.Format("Runline file is loaded. This file contains {0} runlines. First runline {1} has been selected." & vbCrLf &
                                                 "To select another runline, click on Runlines menu then on 'Select runline'", Runlines.Count, Runlines(0).RlnName),
                                MsgBoxStyle.Information, "Runline loaded")
                            For Each ItemM In Runlines
                                SelectRunlineToolStripMenuItem.DropDownItems.Add("Select runline " & ItemM.RlnName, Nothing, AddressOf Menu_Select_Runline)
                            Next
                        End If
                        'Populates Combobox on KP move
                        CboRunlines.Items.Clear()
                        For Each ItemR In Runlines
                            CboRunlines.Items.Add(ItemR.RlnName)
                        Next
                        ' Selects the first runline. This assumes the KP combo lists the runlines
                        ' in the same order as Runlines.
                        CboRunlines.SelectedIndex = 0

                        BtnNext2.Enabled = True
                        PanelMoveToKp.Visible = True

                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Shared click handler for the dynamically added runline items. It finds the sender's position
    ''' to select the same index in CboRunlines and highlights only the clicked item.
    ''' </summary>
    Private Sub Menu_Select_Runline(ByVal sender As Object, ByVal e As EventArgs)
        For Each _item In SelectRunlineToolStripMenuItem.DropDownItems
            If _item Is sender Then
                CboRunlines.SelectedIndex = SelectRunlineToolStripMenuItem.DropDownItems.IndexOf(_item)
                ' _item is typed Object, so Checked and BackColor are resolved by late binding at
                ' run time.
                _item.checked = True
                _item.backcolor = Color.Aqua
            Else
                _item.checked = False
                _item.backcolor = SelectRunlineToolStripMenuItem.BackColor
            End If
        Next
    End Sub

    Private Sub DeleteRunlineToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRunlineToolStripMenuItem.Click
        Runlines.Clear()
        ' After the layer is cleared, the views are regenerated and the window is redrawn so the
        ' removed runline disappears at once.
        Lcad.LayerClear(HdlLayerRunline, 0)
        Lcad.DrwRegenViews(HdlDrawMain, 0)
        Lcad.WndRedraw(HdlWndMain)

        DeleteRunlineToolStripMenuItem.Enabled = False
        SelectRunlineToolStripMenuItem.Enabled = False
        SelectRunlineToolStripMenuItem.DropDownItems.Clear()
        RunlinewizardToolStripMenuItem.Enabled = False
        BtnNext2.Enabled = False
        PanelMoveToKp.Visible = False
    End Sub

    ''' <summary>
    ''' Starts the runline wizard. Undo history is discarded, and the user is first offered a save
    ''' because the wizard resets the steps.
    ''' </summary>
    Private Sub RunlinewizardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunlinewizardToolStripMenuItem.Click, TSBtnRunlineWizard.Click

        'This will render all undo actions not valid, then the file is dirty
        If FileDirty AndAlso Not DemoMode AndAlso MsgBox("Do you want to save the actual step(s) before to reset ?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo,
                                                           "Step(s) definition not saved") = MsgBoxResult.Yes Then
            ' The save prompt appears only when there are unsaved changes outside demo mode.
            SaveStepToolStripMenu_Click(sender, e)
        End If

        'Resets Undosteps collection
        UndoSteps.Clear()
        UndoToolStripMenuItem.Enabled = False
        RedoToolStripMenuItem.Enabled = False
        TSBtnUndo.Enabled = False
        TSBtnRedo.Enabled = False

        'Force graphic command to anchors
        OpSelectAnchor.Checked = True
        ' Every selection-mode control is disabled, keeping the wizard locked to anchor mode while
        ' WizardOn is set.
        For Each item In ListSelectionMode
            item.Enabled = False
        Next

        WizardOn = True
        PanelWizard1.Visible = True
    End Sub


    Private Sub OptionsToolStripMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayOptionsMenu.Click, TSBtnOptions.Click
        'open dialog box
        FrmLinesOptions.ShowDialog()

        'used to redraw lines
        Lcad.PropPutInt(HdlLayerAnchorLine, 1128, ColorTranslator.ToWin32(AnchorLineColor))
        ' After the options dialog closes, the chosen colours are pushed to the layers as Win32
        ' colour values via ColorTranslator.ToWin32. The MLB layer uses the anchor line colour.
        Lcad.PropPutInt(HdlLayerMLB, 1128, ColorTranslator.ToWin32(AnchorLineColor))
        Lcad.PropPutInt(HdlLayerTugLine, 1128, ColorTranslator.ToWin32(TugLineColor))

        Lcad.PropPutInt(HdlLayerCoordinates, 1128, ColorTranslator.ToWin32(PositionFontColor))

        Lcad.PropPutInt(HdlLayerGhost, 1128, ColorTranslator.ToWin32(GhostColor))
        Lcad.PropPutInt(HdlLayerRunline, 1128, ColorTranslator.ToWin32(RunlinesColor))
        Lcad.PropPutInt(HdlDrawMain, 414, ColorTranslator.ToWin32(MapViewBackgroundColor))

        ' Line widths are written to their layers the same way, for anchor, tug, runline and ghost
        ' lines.
        Lcad.PropPutInt(HdlLayerAnchorLine, 1132, AnchorLineWidth)
        Lcad.PropPutInt(HdlLayerTugLine, 1132, TugLineWidth)
        Lcad.PropPutInt(HdlLayerRunline, 1132, RunlinesWidth)
        Lcad.PropPutInt(HdlLayerGhost, 1132, GhostWidth)

        'maj font, line, ...attrib
        UpdateGraphicWithConstantOptions()
        ' Font and attribute constants are refreshed before DrawGraph, so the redraw uses the new
        ' options.
        DrawGraph()
    End Sub

    Private Sub AutoCenterToolStripMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoCenterMenu.Click
        AutoCenter = AutoCenterMenu.Checked
        ' The setting is saved at once under the Options key, so it persists across sessions.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "AutoCenter", AutoCenter)

        If AutoCenter Then
            Dim ViewWidth As Double = Lcad.PropGetFloat(HdlWndMain, 1367)
            Dim ViewHeight As Double = Lcad.PropGetFloat(HdlWndMain, 1368)
            ' When the option is on, the view is recentred on the barge reference point and keeps
            ' the current window width and height.
            Lcad.ViewSetRect(HdlViewMain, Barge.EastingRef, Barge.NorthingRef, ViewWidth, ViewHeight)
            Lcad.WndRedraw(HdlWndMain)
        End If
    End Sub

    Private Sub UseFixedFontMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseFixedFontMenu.Click
        FixedFont.Used = UseFixedFontMenu.Checked
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Use fixed font", FixedFont.Used)
        ' The two toolbar font buttons mirror the menu state, and exactly one of them is checked.
        TSBtnFixedFont.Checked = FixedFont.Used
        TSBtnScaldFont.Checked = Not (FixedFont.Used)
        DrawGraph()
    End Sub

    Private Sub DisplayCRPCoordinatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayCRPCoordinatesMenu.Click
        DisplayCRPCoord = DisplayCRPCoordinatesMenu.Checked
        ' Each display toggle below follows the same pattern: read the menu check state, save it
        ' under the Options registry key, then redraw.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Display CRP coordinates", DisplayCRPCoord)
        DrawGraph()
    End Sub

    Private Sub DisplayAnchorCoordinatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayAnchorCoordinatesMenu.Click
        DisplayAnchorCoord = DisplayAnchorCoordinatesMenu.Checked
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Display anchor coordinates", DisplayAnchorCoord)
        DrawGraph()
    End Sub

    Private Sub DisplayTugCoordinatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayTugCoordinatesMenu.Click
        DisplayTugCoord = DisplayTugCoordinatesMenu.Checked
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Display tug coordinates", DisplayTugCoord)
        DrawGraph()
    End Sub

    Private Sub DisplayAnchorLinesLengthbearingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayAnchorLinesLengthbearingMenu.Click
        DisplayAnchorLenghtBrg = DisplayAnchorLinesLengthbearingMenu.Checked
        ' Anchor line length and bearing visibility is saved as "Display anchor length", and
        ' DrawGraph applies it immediately.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Display anchor length", DisplayAnchorLenghtBrg)
        DrawGraph()
    End Sub

End Class

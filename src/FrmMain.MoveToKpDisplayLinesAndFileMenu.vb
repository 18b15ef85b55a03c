' Handles moving the barge to a chosen Kp and DOL, managing display-line drawing files, and the
' File menu actions for towing step files. Kp moves write the cursor's computed position into the
' selected barge offset, record an undo, and then redraw the view. Display lines are kept in three
' places: the DisplayLines list, the menu entries, and the registry. All three are updated
' together. The step file handlers move data between the working Barge and StepList: the current
' Barge is copied into StepList(StepInd) before saving or exporting, and StepList(0) is copied
' back into Barge after loading.
Imports NavObjects
Imports System.Xml.Serialization
Imports System.IO
Imports PGGeodesy


Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks run in order: an offset must be selected, Kp must be valid and no more than 1000, and
    ''' DOL must be valid within ±10000. Any failure shows a message, focuses the offending control
    ''' and exits before anything changes.
    ''' </summary>
    Private Sub BtnMoveToKp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                  Handles BtnMoveToKp.Click
        Dim HorzWndSize As Double
        Dim VertWndSize As Double
        'If user do not chose off set he will see a message'
        If CboOffsets.SelectedIndex = -1 Then
            MsgBox("You must Select an offset To move the barge To a specific Kp", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "No offset selected")
            CboOffsets.Focus()
            Exit Sub
        End If
        'If Kp value is valid'
        If CheckValue(TxtKp, "Kp", True, 0, False, 0) = True Then
            'If user enter a kp value > 1000 then it must be in meter and msgbox'
            If Val(TxtKp.Text) > 1000 Then
                MsgBox("Kp must be enter In Km, Not in meter.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Kp error")
                TxtKp.Focus()
                Exit Sub
            End If
            'If DOL value is valid
            If CheckValue(TxtDOL, "DOL", True, -10000, True, 10000) = True Then
                ' The confirmation only appears when CheckMoveSpecificKp is set. With tugs
                ' present, any selection except barge+anchors+tugs warns. Without tugs, only the
                ' barge-only selection warns. An empty MsgString means no prompt is shown.
                If CheckMoveSpecificKp Then
                    Dim MsgString As String = ""
                    If NbTowingTugs > 0 And Not OpSelectBargeAnchorsTugs.Checked Then
                        If OpSelectBarge.Checked Then
                            MsgString = "You are about to move only the barge ! Anchors And tugs will stay on same position. Are you sure you want to continue ?"
                        ElseIf OpSelectBargeAnchors.Checked Then
                            MsgString = "You are about to move only the barge And anchors ! Tugs will stay on same position. Are you sure you want to continue ?"
                        ElseIf OpSelectBargeTugs.Checked Then
                            MsgString = "You are about to move only the barge And tugs ! Anchors will stay on same position. Are you sure you want to continue ?"
                        End If
                    Else
                        If OpSelectBarge.Checked Then
                            MsgString = "You are about to move only the barge ! Anchors will stay on same position. Are you sure you want to continue ?"
                        End If
                    End If

                    If MsgString <> "" Then
                        If MsgBox(MsgString, vbQuestion + vbCritical + vbYesNo, "Confirm move") = MsgBoxResult.No Then Exit Sub
                    End If
                End If

                ' The undo snapshot is taken before any coordinate changes, so ApplyUndo below can
                ' roll back this move.
                StoreForUndo(UndoClass.CstAction.Move, "Change barge Kp")
                Curseur.Kp = Val(TxtKp.Text)
                Curseur.DOL = Val(TxtDOL.Text)
                ' The cursor's easting and northing are derived from the new Kp and DOL.
                ' CalcKP_DOL_DAL then refreshes its reference values and InterBrg, which are
                ' copied into the selected offset and the barge heading.
                Curseur.FindXYWithKp()
                Curseur.CalcKP_DOL_DAL(True, 0)
                Barge.Offsets(CboOffsets.SelectedIndex).Easting = Curseur.EastingRef
                Barge.Offsets(CboOffsets.SelectedIndex).Northing = Curseur.NorthingRef
                ' Both the offset and the barge are marked dirty so the new position is applied on
                ' the next redraw.
                Barge.Offsets(CboOffsets.SelectedIndex).IsDirty = True
                Barge.Heading = Curseur.InterBrg
                Barge.IsDirty = True
                If DemoMode Then
                    ' Demo mode only permits barge reference coordinates inside 100000 to 120000.
                    ' For example, an easting of 125000 triggers ApplyUndo and an information
                    ' message.
                    If Barge.EastingRef > 120000 Or Barge.EastingRef < 100000 Or Barge.NorthingRef > 120000 Or Barge.NorthingRef < 100000 Then
                        ApplyUndo()
                        MsgBox("Pattern Designer is in Demo mode." & vbCrLf & "In this mode barge coordinates must be between 100000 and 120000 (for easting and northing)", vbOKOnly + vbInformation, "Move not allowed in demo mode")
                    End If
                End If

                DrawGraph()
                Update_Binding()
                ' The title gets a trailing "*" to show there are unsaved changes. Saving or
                ' opening a file clears it.
                FileDirty = True

                If DemoMode Then
                    Me.Text = "Pattern Designer - Demo version - " & StepFileName & "*"
                Else
                    Me.Text = "Pattern Designer - " & StepFileName & "*"
                End If

                ' The current window extents are kept, so centring moves the view onto the barge
                ' reference point without changing the zoom.
                If AutoCenter Then
                    HorzWndSize = Lcad.PropGetFloat(HdlWndMain, 1367)
                    VertWndSize = Lcad.PropGetFloat(HdlWndMain, 1368)
                    'Center the view on the barge
                    Lcad.ViewSetRect(HdlViewMain, Barge.EastingRef, Barge.NorthingRef, HorzWndSize, VertWndSize)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Every path field is derived from LongName. For example, "D:\lines\route.dwg" gives Name
    ''' "route.dwg", ShortName "route" and PathName "D:\lines". The file is loaded as a block
    ''' definition named ShortName and inserted at the origin with scale 1 and angle 0. It is then
    ''' sent to the bottom so it is drawn under the barge pattern.
    ''' </summary>
    Private Sub OpenDisplayLine(ByVal DisplayFile As GraphObjectFromFile)
        DisplayFile.Name = System.IO.Path.GetFileName(DisplayFile.LongName)
        DisplayFile.ShortName = System.IO.Path.GetFileNameWithoutExtension(DisplayFile.LongName)
        DisplayFile.PathName = System.IO.Path.GetDirectoryName(DisplayFile.LongName)
        DisplayFile.HdlBlockDef = Lcad.DrwAddBlockFile(HdlDrawMain, DisplayFile.ShortName, DisplayFile.LongName, 1, 0)
        DisplayFile.HdlRef = Lcad.BlockAddBlockRef(HdlModelMain, DisplayFile.HdlBlockDef, 0, 0, 1, 0)
        Lcad.PropPutStr(DisplayFile.HdlRef, 3013, "Displayline")
        Lcad.EntToBottom(DisplayFile.HdlRef)
        Lcad.DrwRegenViews(HdlDrawMain, DisplayFile.HdlRef)
        Lcad.WndRedraw(HdlWndMain)
        'let's zoom out to see the display line'
        Lcad.WndExeCommand(HdlWndMain, 403, 0)

        ' Only a non-zero block reference handle is tracked. A failed insert adds no list entry,
        ' no menu item and no registry value.
        If DisplayFile.HdlRef Then
            DisplayLines.Add(DisplayFile)
            ' Each menu item is appended in the same order as its DisplayLines entry.
            ' Menu_Delete_DisplayLine relies on this to map the item back to the list.
            MnuDisplayLines.DropDownItems.Add("Delete " & DisplayFile.Name, Nothing, AddressOf Menu_Delete_DisplayLine)
            'Write display line files in registry'
            WriteDisplayLinesInRegistry()
        End If

    End Sub

    ''' <summary>
    ''' Display-line menu entries start at position 2 of the dropdown, so menu position N
    ''' corresponds to DisplayLines(N - 2). For example, the first display line is menu item 2 and
    ''' list item 0.
    ''' </summary>
    Private Sub Menu_Delete_DisplayLine(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Index = MnuDisplayLines.DropDownItems.IndexOf(sender)
        ' The block reference is erased first and the block table purged, then the block
        ' definition is deleted and the views regenerated.
        Lcad.EntErase(DisplayLines.Item(Index - 2).HdlRef, 1)
        Lcad.BlockPurge(HdlModelMain)
        Lcad.DrwDeleteObject(HdlDrawMain, DisplayLines.Item(Index - 2).HdlBlockDef)
        Lcad.DrwRegenViews(HdlDrawMain, 0)
        Lcad.WndRedraw(HdlWndMain)
        ' The list entry and the menu item are removed together so the offset of 2 stays correct
        ' for the remaining entries.
        DisplayLines.RemoveAt(Index - 2)
        MnuDisplayLines.DropDownItems.RemoveAt(Index)
        Lcad.WndRedraw(HdlWndMain)
        'write list of openned display lines in registry
        WriteDisplayLinesInRegistry()
    End Sub

    ''' <summary>
    ''' Values are read as Display1, Display2 and so on. Reading stops at the first missing or empty
    ''' name, so a gap in the numbering hides every later entry. Results go into TempoDisplayLines
    ''' as path-only objects. No block is created here.
    ''' </summary>
    Public Sub ReadDisplayLinesInRegistry()
        Dim Index As Integer
        Dim FileName As String
        While (True)
            Index = Index + 1
            Dim DisplayLine As New GraphObjectFromFile
            FileName = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Display lines\" & "Display" & Index.ToString, "Name", Nothing)
            DisplayLine.LongName = IIf(FileName IsNot Nothing, FileName, "")
            If DisplayLine.LongName = "" Then
                Exit While
            Else
                TempoDisplayLines.Add(DisplayLine)
                ' A new GraphObjectFromFile is built on each pass, so each list entry is a
                ' distinct object.
                DisplayLine = Nothing
            End If
        End While
    End Sub

    ''' <summary>
    ''' The whole key is deleted and rewritten so the numbering always runs from Display1 without
    ''' gaps, which the reader above needs. The empty Catch covers the case where the key does not
    ''' exist yet.
    ''' </summary>
    Public Sub WriteDisplayLinesInRegistry()
        Dim Index As Integer
        Try
            My.Computer.Registry.CurrentUser.DeleteSubKeyTree("Software\PatternDesigner\Display lines")
        Catch
        End Try
        For Index = 0 To DisplayLines.Count - 1
            ' Registry numbering is 1-based: list index 0 is written as Display1.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Display lines\" & "Display" & (Index + 1).ToString, "Name", DisplayLines.Item(Index).LongName)
        Next
    End Sub
#Region "File menu"
    Private Sub NewStepWizardToolStripMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                Handles NewStepWizardToolStripMenu.Click, TSBtnNew.Click
        If MsgBox("Are you sure you want to reset all towing steps ?", vbYesNo + vbCritical + vbQuestion, "New towing definition") = MsgBoxResult.Yes Then
            ' The save prompt is skipped in demo mode. Declining leaves the unsaved steps to be
            ' discarded.
            If FileDirty AndAlso Not DemoMode Then
                If MsgBox("Do you want to save the actual step(s) before To reset ?", vbYesNo + vbCritical + vbQuestion, "Step(s) definition Not saved") = MsgBoxResult.Yes Then
                    SaveStepToolStripMenu_Click(sender, e)
                End If
            End If
            'Reset the list of steps'
            StepList.Clear()
            StepInd = 0
            ' The step list always keeps at least one entry, a fresh DefBarge at index 0, so
            ' StepList(StepInd) stays valid. The title then reads "Step 1 Of 1".
            StepList.Add(New DefBarge)
            GrpTowing.Text = String.Format("Towing steps definition - Step {0} Of {1}", (StepInd + 1).ToString, StepList.Count.ToString)
            StepFileName = ""
            'Reset undo steps
            UndoSteps.Clear()
            UndoToolStripMenuItem.Enabled = False
            RedoToolStripMenuItem.Enabled = False
            TSBtnUndo.Enabled = False
            TSBtnRedo.Enabled = False
            'Disable step navigation
            BtnDeleteStep.Enabled = False
            BtnNextStep.Enabled = False
            BtnPreviousStep.Enabled = False
            If DemoMode Then
                Me.Text = "Pattern Designer - Demo version"
            Else
                Me.Text = "Pattern Designer"
            End If
            'Write general settings in registry' 
            SaveInRegistry()
            DrawGraph()
        End If
    End Sub

    Private Sub SaveStepToolStripMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                            Handles SaveStepToolStripMenu.Click, TSBtnSave.Click
        SaveStepsDial.InitialDirectory = MyDoc & "\Steps"
        If SaveStepsDial.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
            ' The working Barge is a separate copy, so it must be written back into its slot
            ' first. Otherwise the current step's latest edits would be missing from the file.
            StepList(StepInd) = CopyBarge(Barge)
            Dim Writer As XmlSerializer = New XmlSerializer(GetType(List(Of DefBarge)))
            Dim Sw As TextWriter = New StreamWriter(SaveStepsDial.FileName)
            ' The whole step list is written as XML in one pass. The file is only closed after
            ' serialization has finished.
            Writer.Serialize(Sw, StepList)
            Sw.Close()
            FileDirty = False
            StepFileName = SaveStepsDial.FileName
            If DemoMode Then
                Me.Text = "Pattern Designer - Demo version - " & StepFileName
            Else
                Me.Text = "Pattern Designer - " & StepFileName
            End If
        End If
    End Sub

    Private Sub OpenStepToolStripMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                            Handles OpenStepToolStripMenu.Click, TSBtnOpen.Click
        OpenStepsDial.Filter = "Steps files (*.stp)|*.stp"
        OpenStepsDial.InitialDirectory = MyDoc & "\Steps"
        OpenStepsDial.FileName = ""
        Dim Ind As Byte
        Dim Ind1 As Byte
        Dim Ind2 As Byte
        Dim OldMoveValue As DefBarge.cstMoveOther
        Dim Anch As DefAnchor
        Dim MLBItem As DefMLB
        'Open dialog box and if user do not click on CANCEL
        If OpenStepsDial.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
            'If a file is modified (new File FileDirty=True) message box asks Do you want to save the actual file'
            If FileDirty AndAlso Not DemoMode Then
                ' This prompt comes after the user has picked the file to open. Saving here shows
                ' the save dialog before the load continues.
                If MsgBox("Do you want To save the actual Step(s) before To open a New file ?", vbYesNo + vbCritical + vbQuestion, "Step(s) definition Not saved") = MsgBoxResult.Yes Then
                    SaveStepToolStripMenu_Click(sender, e)
                End If
            End If
            StepInd = 0

            ReadStepFile(OpenStepsDial.FileName)
            ' MoveChilds is kept from the outgoing barge because copying StepList(0) would
            ' otherwise replace it.
            OldMoveValue = Barge.MoveChilds
            Barge = CopyBarge(StepList(0))
            Barge.IsDirty = True
            Barge.MoveChilds = OldMoveValue

            ' The number of tugs in the first step controls the tug-related options below.
            NbTowingTugs = Barge.Tugs.Count
            ReadBoatShapes()
            'Recreate necessary handles
            CreateHandles_Anchors_MLB_Tugs_Cursor()

            'Make sure the MLBs of substeps have handles
            'On first step, anchors and tugs have handles. But not on substeps (reset in registry).
            'So we need to update the substeps

            Ind = 0
            ' Only the working barge gets fresh drawing handles. Each step's barge, tugs, anchors
            ' and MLBs reuse them by position, so Tugs(i) and Anchors(i) of every step must have a
            ' counterpart at the same index in Barge.
            For Each StepItem As DefBarge In StepList
                StepItem.Shape = Barge.Shape
                StepItem.HdlCoordE = Barge.HdlCoordE
                StepItem.HdlCoordN = Barge.HdlCoordN
                StepItem.HdlFTCoord = Barge.HdlFTCoord
                StepItem.HdlFTHdg = Barge.HdlFTHdg
                StepItem.HdlFTName = Barge.HdlFTName

                Ind1 = 0
                For Each TugItem As DefTug In StepList(Ind).Tugs
                    TugItem.Shape = Barge.Tugs(Ind1).Shape
                    TugItem.HdlCoordE = Barge.Tugs(Ind1).HdlCoordE
                    TugItem.HdlCoordN = Barge.Tugs(Ind1).HdlCoordN
                    TugItem.HdlInfoLine = Barge.Tugs(Ind1).HdlInfoLine
                    TugItem.HdlLine = Barge.Tugs(Ind1).HdlLine
                    TugItem.HdlFTCoord = Barge.Tugs(Ind1).HdlFTCoord
                    TugItem.HdlFTName = Barge.Tugs(Ind1).HdlFTName
                    Ind1 = Ind1 + 1
                Next

                Ind1 = 0
                For Each Anch In StepList(Ind).Anchors
                    Anch.HdlCoordE = Barge.Anchors(Ind1).HdlCoordE
                    Anch.HdlCoordN = Barge.Anchors(Ind1).HdlCoordN
                    Anch.HdlInfoLine = Barge.Anchors(Ind1).HdlInfoLine
                    Anch.HdlLine = Barge.Anchors(Ind1).HdlLine
                    Anch.HdlCircle = Barge.Anchors(Ind1).HdlCircle
                    Anch.HdlFTCoord = Barge.Anchors(Ind1).HdlFTCoord
                    Anch.HdlFTInfoLine = Barge.Anchors(Ind1).HdlFTInfoLine
                    Anch.HdlFTName = Barge.Anchors(Ind1).HdlFTName

                    ' An anchor with no MLB entries is given 10 block references at the anchor
                    ' position, each with distance 0, so the handle copy below has entries to
                    ' fill.
                    If Anch.MLB.Count = 0 Then
                        'retrospective compatibility (until version 1.0.0.73), stepfile didn't store MLBs hdl
                        For Ind2 = 0 To 9
                            MLBItem = New DefMLB
                            MLBItem.Distance = 0
                            MLBItem.Hdl = Lcad.BlockAddBlockRef(HdlModelMain, HdlMLBDef, Anch.Easting, Anch.Northing, 1, 0)
                            Lcad.PropPutStr(MLBItem.Hdl, 3013, "MLB")
                            Anch.MLB.Add(MLBItem)
                        Next
                    End If

                    Ind2 = 0
                    For Each MLBEntry As DefMLB In Anch.MLB
                        ' Each MLB takes the handle at the same position in Barge's matching
                        ' anchor. That anchor must therefore have at least as many MLBs as this
                        ' one.
                        MLBEntry.Hdl = Barge.Anchors(Ind1).MLB.Item(Ind2).Hdl
                        MLBEntry.HdlFTRange = Barge.Anchors(Ind1).MLB.Item(Ind2).HdlFTRange
                        Ind2 = Ind2 + 1
                    Next

                    Ind1 = Ind1 + 1
                Next

                Ind = Ind + 1
            Next
            ' IsDirty is set while MoveChilds includes the anchors and the tugs. MoveChilds then ends
            ' as None, whatever value was restored above.
            Barge.MoveChilds = DefBarge.cstMoveOther.Move_anchor_too + DefBarge.cstMoveOther.Move_Tugs_too
            Barge.IsDirty = True
            Barge.MoveChilds = DefBarge.cstMoveOther.None

            Update_Binding()

            'Create list of connexion points for the first step
            ConnexionPoints.Clear()
            ' The tug grid's connection-point combo column is refilled from the first step's
            ' offset names.
            For Each Item As DefBasicOffset In Barge.Offsets
                ConnexionPoints.Add(Item.Nom)
            Next
            CType(Me.DGTugs.Columns(5), DataGridViewComboBoxColumn).DataSource = ConnexionPoints

            'Option radio buttons depend on nb of tugs at this step
            OpSelectTug.Enabled = (NbTowingTugs > 0)
            OpSelectBargeTugs.Enabled = (NbTowingTugs > 0)
            OpSelectBargeAnchorsTugs.Enabled = (NbTowingTugs > 0)
            ' Selecting barge-only resets the move selection whenever a file is loaded.
            Try
                OpSelectBarge.Checked = True
            Catch ex As Exception
            End Try
            'Move to next step is possible
            GrpTowing.Text = String.Format("Towing steps definition - Step {0} of {1}", (StepInd + 1).ToString, StepList.Count.ToString)
            BtnDeleteStep.Enabled = (StepList.Count > 1)
            ' StepInd is 0 here, so Previous is disabled and Next is enabled only when there are
            ' two or more steps.
            BtnNextStep.Enabled = (StepInd < StepList.Count - 1)
            BtnPreviousStep.Enabled = (StepInd > 0)
            BtnMoveToLastStep.Enabled = StepList.Count > 1

            MnuInvertSteps.Enabled = (StepList.Count > 1)

            'reset undo steps whenever file is loaded
            UndoSteps.Clear()
            UndoToolStripMenuItem.Enabled = False
            RedoToolStripMenuItem.Enabled = False
            TSBtnUndo.Enabled = False
            TSBtnRedo.Enabled = False
            'Refresh graph to display the actual step
            DrawGraph()
            'Fit the view
            Lcad.WndZoomRect(HdlWndMain, Barge.EastingRef - 1000, Barge.NorthingRef - 1000, Barge.EastingRef + 1000, Barge.NorthingRef + 1000)

            StepFileName = OpenStepsDial.FileName
            FileDirty = False
            If DemoMode Then
                Me.Text = "Pattern Designer - Demo version - " & StepFileName
            Else
                Me.Text = "Pattern Designer - " & StepFileName
            End If

            ' Shape names that could not be loaded are reported once, after the rest of the file
            ' has loaded.
            If MissingShape <> "" Then
                MsgBox("Following shape(s) were not found and have been replaced by default tug or barge shape : " & MissingShape, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Shape(s) not found")
            End If

        End If
    End Sub

    Private Sub ExportSingleStepToolStripMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                    Handles ExportSingleStepToolStripMenu.Click, TSBtnExportSingle.Click
        ' The current step is committed and settings saved before the export form opens. The form
        ' is shown without blocking, so the main window stays usable.
        StepList(StepInd) = CopyBarge(Barge)
        SaveInRegistry()
        DrawGraph()
        FrmExportSingleStep.Show()
    End Sub

    Private Sub ExportAllStepsToolStripMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                    Handles ExportAllStepsToolStripMenu.Click, TSBtnExportMulti.Click
        StepList(StepInd) = CopyBarge(Barge)
        ' MemoStep records which step was active before ghosts are refreshed. DrawAllGhosts is on
        ' only during that refresh, so later drawing is unaffected.
        MemoStep = StepInd
        DrawAllGhosts = True
        'Redraw the view to display ghost on all steps
        If DisplayallStepsMenu.Checked Then RefreshGhost()
        DrawAllGhosts = False
        ' The multi-step export form is modal, so editing waits until the form is closed.
        FrmExportMultiSteps.ShowDialog()
    End Sub

#End Region


End Class

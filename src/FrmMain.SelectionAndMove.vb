' Lets the user pick which group the barge editor works on (barge alone, anchors, tugs, or the
' barge with anchors and/or tugs), edit the barge heading and reference coordinates, and shift the
' barge by a range and bearing. The option buttons lock or unlock grid columns and the CRP text
' boxes, and set Barge.MoveChilds so later moves know what follows the barge. Each CRP text box
' uses a Validating/Validated pair: Validating checks the range and calls StoreForUndo while Barge
' still holds the old value; Validated writes the value, redraws and marks the file dirty.
' Pressing Enter runs the same pair without leaving the box.
Imports System.ComponentModel
Imports NavObjects
Imports PGGeodesy

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Private Sub OpSelect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpSelectBargeAnchorsTugs.CheckedChanged, OpSelectBarge.CheckedChanged, OpSelectBargeTugs.CheckedChanged, OpSelectTug.CheckedChanged, OpSelectAnchor.CheckedChanged, OpSelectBargeAnchors.CheckedChanged
        ' Switching options raises CheckedChanged on the button being unchecked as well; ignoring
        ' that call means only the newly checked button sets up the UI.
        If sender.checked = False Then Exit Sub
        Select Case sender.name
            Case "OpSelectBarge"
                TabCtrlBoat.SelectedTab = TabPage0
                DGOffsets.CurrentCell = DGOffsets.Item(1, 0)
                TxtCRPHdg.Enabled = True
                TxtCRPEasting.Enabled = True
                TxtCRPNorthing.Enabled = True
                ' The sign of each index picks the state: positive unlocks the column and negative
                ' locks it, so here DGOffsets columns 1-2 are editable and DGAnchors columns 2-5
                ' are locked.
                EnableDisableDG(DGOffsets, 1, 2)
                EnableDisableDG(DGAnchors, 1, -2, -3, -4, -5, 6)
                EnableDisableDG(DGTugs, 1, -2, -3, 4, -6, -7)
                ' MoveChilds tells Barge which attached objects travel with it when the barge is
                ' moved; None leaves anchors and tugs where they are.
                Barge.MoveChilds = DefBarge.cstMoveOther.None
                PanelMoveRangeBearing.Visible = True
                ' Moving to a Kp needs a runline, so that panel is offered only when at least one
                ' runline is loaded.
                PanelMoveToKp.Visible = (Runlines.Count > 0)
                LblMoveTittle.Text = "Move barge With specific range/bearing"
                LblMoveKpTittle.Text = "Move barge To specific Kp"
            Case "OpSelectAnchor"
                TabCtrlBoat.SelectedTab = TabPage1
                DGAnchors.CurrentCell = DGAnchors.Item(1, 0)
                TxtCRPHdg.Enabled = False
                TxtCRPEasting.Enabled = False
                TxtCRPNorthing.Enabled = False
                EnableDisableDG(DGOffsets, -1, -2)
                EnableDisableDG(DGAnchors, 1, 2, 3, 4, 5, 6)
                EnableDisableDG(DGTugs, -1, -2, -3, 4, -6, -7)
                Barge.MoveChilds = DefBarge.cstMoveOther.None
                ' Only the options that include the barge show the move panels, because the
                ' range/bearing move acts on the barge reference point.
                PanelMoveRangeBearing.Visible = False
                PanelMoveToKp.Visible = False
            Case "OpSelectTug"
                TabCtrlBoat.SelectedTab = TabPage2
                DGTugs.CurrentCell = DGTugs.Item(1, 0)
                TxtCRPHdg.Enabled = False
                TxtCRPEasting.Enabled = False
                TxtCRPNorthing.Enabled = False
                EnableDisableDG(DGOffsets, -1, -2)
                EnableDisableDG(DGAnchors, 1, -2, -3, -4, -5, 6)
                EnableDisableDG(DGTugs, 1, 2, 3, 4, 5, 6, 7)
                Barge.MoveChilds = DefBarge.cstMoveOther.None
                PanelMoveRangeBearing.Visible = False
                PanelMoveToKp.Visible = False
            ' The three combined modes leave the selected tab and current cell as they are, unlike
            ' the single-object modes above.
            Case "OpSelectBargeAnchors"
                TxtCRPHdg.Enabled = True
                TxtCRPEasting.Enabled = True
                TxtCRPNorthing.Enabled = True
                EnableDisableDG(DGOffsets, 1, 2)
                EnableDisableDG(DGAnchors, 1, 2, 3, -4, -5, 6)
                EnableDisableDG(DGTugs, 1, -2, -3, 4, -6, -7)
                Barge.MoveChilds = DefBarge.cstMoveOther.Move_anchor_too
                PanelMoveRangeBearing.Visible = True
                PanelMoveToKp.Visible = (Runlines.Count > 0)
                LblMoveTittle.Text = "Move barge And anchors With specific range/bearing"
                LblMoveKpTittle.Text = "Move barge And anchors To specific Kp"
            Case "OpSelectBargeTugs"
                TxtCRPHdg.Enabled = True
                TxtCRPEasting.Enabled = True
                TxtCRPNorthing.Enabled = True
                EnableDisableDG(DGOffsets, 1, 2)
                EnableDisableDG(DGAnchors, 1, -2, -3, -4, -5, 6)
                EnableDisableDG(DGTugs, 1, 2, 3, 4, -6, -7)
                Barge.MoveChilds = DefBarge.cstMoveOther.Move_Tugs_too
                PanelMoveRangeBearing.Visible = True
                PanelMoveToKp.Visible = (Runlines.Count > 0)
                LblMoveTittle.Text = "Move barge And tugs With specific range/bearing"
                LblMoveKpTittle.Text = "Move barge And tugs To specific Kp"
            Case "OpSelectBargeAnchorsTugs"
                TxtCRPHdg.Enabled = True
                TxtCRPEasting.Enabled = True
                TxtCRPNorthing.Enabled = True
                EnableDisableDG(DGOffsets, 1, 2)
                EnableDisableDG(DGAnchors, 1, 2, 3, -4, -5, 6)
                EnableDisableDG(DGTugs, 1, 2, 3, 4, -6, -7)
                Barge.MoveChilds = DefBarge.cstMoveOther.Move_Tugs_and_Anchors_too
                PanelMoveRangeBearing.Visible = True
                PanelMoveToKp.Visible = (Runlines.Count > 0)
                LblMoveTittle.Text = "Move barge, anchors And tugs With specific range/bearing"
                LblMoveKpTittle.Text = "Move barge, anchors And tugs To specific Kp"
        End Select
    End Sub

    ''' <summary>
    ''' Each argument is a column index whose sign picks the state: positive gives CstColorEnable
    ''' and editable, negative gives CstColorDisable and read-only; for example -3 locks column 3.
    ''' Col1 is always applied. The optional ones are read in order and stop at the first zero, so
    ''' any argument after a zero is ignored. SByte limits indexes to 127.
    ''' </summary>
    Private Sub EnableDisableDG(ByRef DG As DataGridView, ByVal Col1 As SByte, Optional ByVal Col2 As SByte = 0, Optional ByVal Col3 As SByte = 0, Optional ByVal Col4 As SByte = 0, Optional ByVal Col5 As SByte = 0, Optional ByVal Col6 As SByte = 0, Optional ByVal Col7 As SByte = 0)
        DG.Columns(Math.Abs(Col1)).DefaultCellStyle.BackColor = IIf((Col1) > 0, CstColorEnable, CstColorDisable)
        DG.Columns(Math.Abs(Col1)).ReadOnly = IIf((Col1) > 0, False, True)
        If Col2 <> 0 Then
            DG.Columns(Math.Abs(Col2)).DefaultCellStyle.BackColor = IIf((Col2) > 0, CstColorEnable, CstColorDisable)
            DG.Columns(Math.Abs(Col2)).ReadOnly = IIf((Col2) > 0, False, True)
            If Col3 <> 0 Then
                DG.Columns(Math.Abs(Col3)).DefaultCellStyle.BackColor = IIf((Col3) > 0, CstColorEnable, CstColorDisable)
                DG.Columns(Math.Abs(Col3)).ReadOnly = IIf((Col3) > 0, False, True)
                If Col4 <> 0 Then
                    DG.Columns(Math.Abs(Col4)).DefaultCellStyle.BackColor = IIf((Col4) > 0, CstColorEnable, CstColorDisable)
                    DG.Columns(Math.Abs(Col4)).ReadOnly = IIf((Col4) > 0, False, True)
                    If Col5 <> 0 Then
                        DG.Columns(Math.Abs(Col5)).DefaultCellStyle.BackColor = IIf((Col5) > 0, CstColorEnable, CstColorDisable)
                        DG.Columns(Math.Abs(Col5)).ReadOnly = IIf((Col5) > 0, False, True)
                        If Col6 <> 0 Then
                            DG.Columns(Math.Abs(Col6)).DefaultCellStyle.BackColor = IIf((Col6) > 0, CstColorEnable, CstColorDisable)
                            DG.Columns(Math.Abs(Col6)).ReadOnly = IIf((Col6) > 0, False, True)
                            If Col7 <> 0 Then
                                DG.Columns(Math.Abs(Col7)).DefaultCellStyle.BackColor = IIf((Col7) > 0, CstColorEnable, CstColorDisable)
                                DG.Columns(Math.Abs(Col7)).ReadOnly = IIf((Col7) > 0, False, True)
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub TextesCRP_GotFocus_and_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles TxtCRPHdg.Click, TxtCRPHdg.GotFocus, TxtCRPNorthing.Click, _
              TxtCRPNorthing.GotFocus, TxtCRPEasting.Click, TxtCRPEasting.GotFocus, TxtMoveRange.Click, TxtMoveRange.GotFocus _
              , TxtMoveBrg.Click, TxtMoveBrg.GotFocus, TxtKp.Click, TxtKp.GotFocus, TxtDOL.Click, TxtDOL.GotFocus
        ' Selecting all the text on click or focus lets a typed value replace the old one rather
        ' than being inserted into it.
        sender.SelectAll()
    End Sub

    Private Sub TxtCRPHdg_Validating(sender As Object, e As CancelEventArgs) Handles TxtCRPHdg.Validating
        If Not IsNumeric(sender.text) Then
            MsgBox("You must enter value between 0 And +359.99", vbCritical, "Invalid heading")
            e.Cancel = True
        End If
        ' Val gives 0 for text with no leading number, so text that fails IsNumeric usually passes
        ' this range check and shows only the first message.
        If (Val(sender.text)) < 0 Or (Val(sender.text)) >= 360 Then
            MsgBox("You must enter value between 0 And +359.99", vbCritical, "Invalid heading")
            e.Cancel = True
        End If

        ' Both values are rounded to two decimals before comparing, so 45.001 against a heading of
        ' 45 counts as unchanged and no undo entry is stored; the snapshot is taken here, before
        ' Validated writes the new heading.
        If CSng(Format(Val(TxtCRPHdg.Text), "0.00")) <> CSng(Format(Barge.Heading, "0.00")) Then
            StoreForUndo(UndoClass.CstAction.Move, "Change barge heading")
        End If
    End Sub

    Private Sub TxtCRPHdg_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCRPHdg.Validated
        Dim BargeHeading As Single
        ' Format rounds to two decimals as a string, which is then converted back to Single on
        ' assignment.
        BargeHeading = Format(Val(TxtCRPHdg.Text), "0.00")
        Barge.Heading = BargeHeading

        SaveInRegistry()
        DrawGraph()
        ' FileDirty and the trailing asterisk in the title both flag unsaved changes; the demo
        ' title carries an extra tag.
        FileDirty = True
        If DemoMode Then
            Me.Text = "Pattern Designer - Demo version - " & StepFileName & "*"
        Else
            Me.Text = "Pattern Designer - " & StepFileName & "*"
        End If

    End Sub

    Private Sub TxtCRPHdg_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtCRPHdg.KeyDown
        If e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If
        ' A fresh CancelEventArgs collects the Validating verdict, so the heading is applied only
        ' if it was accepted. When focus later leaves, the normal Validating sees the value
        ' already equal to Barge.Heading and stores no second undo entry.
        Dim myE As New CancelEventArgs
        TxtCRPHdg_Validating(sender, myE)
        If Not myE.Cancel Then TxtCRPHdg_Validated(sender, EventArgs.Empty)

    End Sub

    ''' <summary>
    ''' Shared by both coordinate boxes; the accepted range is -10,000,000 to +10,000,000.
    ''' </summary>
    Private Sub CRPCoordinates_Validating(sender As Object, e As CancelEventArgs) Handles TxtCRPNorthing.Validating, TxtCRPEasting.Validating
        If Not IsNumeric(sender.text) Then
            MsgBox("You must enter coordinates between -10.000.000 And +10.000.000", vbCritical, "Invalid coordinates")
            e.Cancel = True
        End If
        If (Val(sender.text)) < -10000000 Or (Val(sender.text)) > 10000000 Then
            MsgBox("You must enter coordinates between -10.000.000 And +10.000.000", vbCritical, "Invalid coordinates")
            e.Cancel = True
        End If
        ' Leaving early when the rounded text matches the barge's current value skips the undo
        ' snapshot, so tabbing through the boxes without editing adds no undo entries.
        Select Case sender.name
            Case "TxtCRPEasting"
                If CDbl(Format(Val(TxtCRPEasting.Text), "0.00")) = CDbl(Format(Barge.EastingRef, "0.00")) Then Exit Sub
            Case "TxtCRPNorthing"
                If CDbl(Format(Val(TxtCRPNorthing.Text), "0.00")) = CDbl(Format(Barge.NorthingRef, "0.00")) Then Exit Sub
        End Select

        StoreForUndo(UndoClass.CstAction.Move, "Change barge coordinates")

    End Sub

    Private Sub TxtCRPEasting_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCRPEasting.Validated
        ' The two-decimal string from Format is converted on assignment to EastingRef.
        Barge.EastingRef = Format(Val(TxtCRPEasting.Text), "0.00")
        Barge.IsDirty = True

        SaveInRegistry()
        DrawGraph()
        FileDirty = True
        If DemoMode Then
            Me.Text = "Pattern Designer - Demo version - " & StepFileName & "*"
        Else
            Me.Text = "Pattern Designer - " & StepFileName & "*"
        End If
    End Sub

    Private Sub TxtCRPEasting_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtCRPEasting.KeyDown
        If e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If
        Dim myE As New CancelEventArgs
        CRPCoordinates_Validating(sender, myE)
        If Not myE.Cancel Then TxtCRPEasting_Validated(sender, EventArgs.Empty)
    End Sub

    Private Sub TxtCRPNorthing_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCRPNorthing.Validated

        Dim BargeNorthing As Double
        BargeNorthing = Format(Val(TxtCRPNorthing.Text), "0.00")

        ' In demo mode a northing outside 100000-120000 (for example 125000) puts the old value
        ' back in the box and exits before Barge, the drawing and the dirty flag are touched.
        If DemoMode AndAlso (BargeNorthing > 120000 Or BargeNorthing < 100000) Then
            MsgBox("Pattern Designer is in Demo mode." & vbCrLf & _
                    "In this mode barge coordinates must be between 100000 and 120000 (for easting and northing)", vbInformation, "Move not allowed in demo mode")
            TxtCRPNorthing.Text = Format(Barge.NorthingRef, "0.00")
            Exit Sub
        End If

        Barge.NorthingRef = BargeNorthing
        Barge.IsDirty = True

        DrawGraph()
        FileDirty = True
        If DemoMode Then
            Me.Text = "Pattern Designer - Demo version - " & StepFileName & "*"
        Else
            Me.Text = "Pattern Designer - " & StepFileName & "*"
        End If
    End Sub

    Private Sub TxtCRPNorthing_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtCRPNorthing.KeyDown
        If e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If
        Dim myE As New CancelEventArgs
        CRPCoordinates_Validating(sender, myE)
        If Not myE.Cancel Then TxtCRPNorthing_Validated(sender, EventArgs.Empty)
    End Sub

    Private Sub BtnMove_Click(sender As Object, e As EventArgs) Handles BtnMove.Click
        If Not CheckValue(TxtMoveRange, "Range", True, 1, False, 0) Then Exit Sub
        If Not CheckValue(TxtMoveBrg, "Bearing", True, 0, True, 359.9) Then Exit Sub

        ' A zero range with a zero bearing is a no-op, so nothing is recorded for undo or redrawn.
        If Val(TxtMoveRange.Text) = 0 And Val(TxtMoveBrg.Text) = 0 Then Exit Sub

        Dim Msg As String
        ' When this check is on, the user must confirm a move that leaves objects behind. With
        ' towing tugs present and the all-in-one mode not chosen, the message names what stays;
        ' for example, two towing tugs with barge-and-anchors mode warns that the tugs stay.
        ' Without towing tugs, only barge-only mode warns, about the anchors.
        If CheckMoveSpecificRangeBearing Then
            Msg = ""
            If NbTowingTugs > 0 And Not OpSelectBargeAnchorsTugs.Checked Then
                If OpSelectBarge.Checked Then
                    Msg = "You are about To move only the barge ! Anchors And tugs will stay On same position. Are you sure you want To Continue ?"
                ElseIf OpSelectBargeAnchors.Checked Then
                    Msg = "You are about To move only the barge And anchors ! Tugs will stay On same position. Are you sure you want To Continue ?"
                ElseIf OpSelectBargeTugs.Checked Then
                    Msg = "You are about To move only the barge And tugs ! Anchors will stay On same position. Are you sure you want To Continue ?"
                End If

            ElseIf OpSelectBarge.Checked Then
                Msg = "You are about To move only the barge ! Anchors will stay On same position. Are you sure you want To Continue ?"
            End If
            If Msg <> "" Then
                ' Answering No exits before StoreForUndo, so a cancelled move leaves no undo
                ' entry.
                If MsgBox(Msg, vbQuestion + vbCritical + vbYesNo, "Confirm move") = vbNo Then Exit Sub
            End If
        End If
        ' The snapshot is taken before the coordinates change, so ApplyUndo below can restore the
        ' position before the move.
        StoreForUndo(UndoClass.CstAction.Move, "Change barge coordinates")

        ' The barge reference point is passed both as the start point and as the result arguments,
        ' with a zero offset, the range from TxtMoveRange and the bearing from TxtMoveBrg.
        GeoCalc.CalcP2FromP1dXdYBrg(Barge.EastingRef, Barge.NorthingRef, Barge.EastingRef, Barge.NorthingRef, 0, Val(TxtMoveRange.Text), Val(TxtMoveBrg.Text), True)

        Barge.IsDirty = True
        If DemoMode AndAlso (Barge.EastingRef > 120000 Or Barge.EastingRef < 100000 Or _
            Barge.NorthingRef > 120000 Or Barge.NorthingRef < 100000) Then

            ' If the moved position falls outside the demo box, for example an easting of 119500
            ' moved 1000 m to land past 120000, the undo snapshot is applied to put the barge
            ' back. The redraw and dirty flag below still run afterwards.
            ApplyUndo()
            MsgBox("Pattern Designer is in Demo mode." & vbCrLf & _
                    "In this mode barge coordinates must be between 100000 and 120000 (for easting and northing)", vbInformation, "Move not allowed in demo mode")
        End If

        DrawGraph()
        FileDirty = True
        If DemoMode Then
            Me.Text = "Pattern Designer - Demo version - " & StepFileName & "*"
        Else
            Me.Text = "Pattern Designer - " & StepFileName & "*"
        End If
        ' With AutoCenter on, the view is moved to the new barge reference point.
        If AutoCenter Then
            ' The two values read from the main window are passed as the width and height of the
            ' new view rectangle, so only its position changes.
            Dim PatLcadSizeX As Double = Lcad.PropGetFloat(HdlWndMain, 1367)
            Dim PatLcadSizeY As Double = Lcad.PropGetFloat(HdlWndMain, 1368)

            Lcad.ViewSetRect(HdlViewMain, Barge.EastingRef, Barge.NorthingRef, PatLcadSizeX, PatLcadSizeY)
        End If
    End Sub

End Class

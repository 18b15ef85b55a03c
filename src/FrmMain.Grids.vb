Imports NavObjects
Imports NavObjects.DefBarge

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs whenever an offsets cell passes validation, so the row, the barge and the file are
    ''' marked dirty, saved and redrawn even when the value did not change.
    ''' </summary>
    Private Sub DGOffsets_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGOffsets.CellValidated
        '****************************************************************
        'Purpose:   when edited validate new cell value
        'Inputs:    e, event arguments
        '****************************************************************

        Barge.Offsets(e.RowIndex).IsDirty = True
        Barge.IsDirty = True
        SaveInRegistry()
        DrawGraph()
        FileDirty = True
        ' The trailing asterisk in the title marks unsaved changes; demo mode keeps its label in
        ' the title.
        If DemoMode Then
            Me.Text = ("Pattern Designer - Demo version - " & StepFileName) + "*"
        Else
            Me.Text = ("Pattern Designer - " & StepFileName) + "*"
        End If
    End Sub
    ''' <summary>
    ''' Column 0 is not numeric and is skipped. Columns 1 and 2 hold easting and northing; both must
    ''' lie within plus or minus 10,000,000, bounds included.
    ''' </summary>
    Private Sub Offsets_and_Fairleads_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DGOffsets.CellValidating
        '********************************************************************
        'Purpose:   when cell is edited type is validated
        'Inputs:    e, event arguments
        '*********************************************************************

        If e.ColumnIndex <> 0 Then
            'entered value
            If Not (IsNumeric(e.FormattedValue)) Then
                MsgBox("You must enter coordinates value between -10.000.000 and +10.000.000", MsgBoxStyle.Critical, "Invalid coordinate")
                e.Cancel = True
                Exit Sub
            Else
                If Val(e.FormattedValue) < -10000000 Or Val(e.FormattedValue) > 10000000 Then
                    MsgBox("You must enter coordinates value between -10.000.000 and +10.000.000", MsgBoxStyle.Critical, "Invalid coordinate")
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            'if value is the same, exit
            Dim d As Double = e.FormattedValue
            ' Assigning the formatted string back to the Double rounds to one decimal, e.g.
            ' 1234.56 becomes 1234.6. The model value is rounded the same way, so an edit that
            ' differs only past the first decimal counts as unchanged and stores no undo step.
            d = Format(d, "0.0")
            Select Case e.ColumnIndex
                Case 1
                    If d = Format(Barge.Offsets(e.RowIndex).Easting, "0.0") Then Exit Sub
                Case 2
                    If d = Format(Barge.Offsets(e.RowIndex).Northing, "0.0") Then Exit Sub
            End Select
            ' The undo snapshot is taken here, before the grid commits the new value, so it
            ' captures the old coordinates.
            StoreForUndo(UndoClass.CstAction.Move, "Change offset coordinates")
            ' The offset takes the typed value now: the grid may validate the cell before it
            ' writes the value.
            Select Case e.ColumnIndex
                Case 1
                    Barge.Offsets(e.RowIndex).Easting = d
                Case 2
                    Barge.Offsets(e.RowIndex).Northing = d
            End Select
        End If
    End Sub
    Private Sub Offsets_and_Fairleads_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DGOffsets.DataError
        ' Errors on rows past the end of the grid are cancelled without a message.
        If e.RowIndex >= DGOffsets.Rows.Count Then
            e.Cancel = True
            Exit Sub
        End If
        Select Case e.ColumnIndex
            Case 1
                MsgBox("You must enter a positive value between 0 and 360 for heading", MsgBoxStyle.Critical, "Invalid heading")
            Case 2, 3
                MsgBox("You must enter coordinates value between -10.000.000 and +10.000.000", MsgBoxStyle.Critical, "Invalid coordinate")
        End Select
    End Sub
    ''' <summary>
    ''' Checkbox and combo box cells do not commit until the cell loses focus. Committing on the
    ''' dirty-state change makes CellValueChanged fire at once, so the plan redraws on the click.
    ''' The undo step is stored before the commit so it holds the previous state. A grid that
    ''' raises no dirty-state change for a check box comes here from the click, its cell's edited
    ''' value then differing from its value.
    ''' </summary>
    Private Sub DGTugs_DGAnchors_EndEditMode(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGTugs.CurrentCellDirtyStateChanged, DGAnchors.CurrentCellDirtyStateChanged, DGTugs.CellContentClick, DGAnchors.CellContentClick
        '*************************************************************************************
        'Purpose:     end edit mode when clicked on a combobox in a datagridview
        'Outputs:     n/a
        '**************************************************************************************

        'anchors
        If Me.DGAnchors.IsCurrentCellDirty OrElse (sender Is DGAnchors AndAlso Not Equals(DGAnchors.CurrentCell.Value, DGAnchors.CurrentCell.EditedFormattedValue)) Then
            ' Anchor column 1 is the connected cell, column 6 the dashed cell.
            If Me.DGAnchors.CurrentCell.ColumnIndex = 1 Then
                StoreForUndo(UndoClass.CstAction.Move, "Anchor connected/disconnected")
                Me.DGAnchors.CommitEdit(DataGridViewDataErrorContexts.Commit)
            ElseIf Me.DGAnchors.CurrentCell.ColumnIndex = 6 Then
                StoreForUndo(UndoClass.CstAction.Move, "Anchor dashed/continuous")
                Me.DGAnchors.CommitEdit(DataGridViewDataErrorContexts.Commit)
            Else
                ' Other anchor columns are committed through validation; leaving here also skips
                ' the tug check below on this call.
                Exit Sub
            End If
        End If
        'tugs
        If Me.DGTugs.IsCurrentCellDirty OrElse (sender Is DGTugs AndAlso Not Equals(DGTugs.CurrentCell.Value, DGTugs.CurrentCell.EditedFormattedValue)) Then
            ' Tug column 4 is the connected checkbox.
            If Me.DGTugs.CurrentCell.ColumnIndex = 4 Then
                StoreForUndo(UndoClass.CstAction.Move, "Tug connected/disconnected")
                Me.DGTugs.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End If
    End Sub
    Private Sub DGAnchors_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGAnchors.CellValidated
        '****************************************************************
        'Purpose:   when edited validate new cell value
        'Inputs:    e, event arguments
        '****************************************************************

        'if we are moving only selected objects, do not re-calculate coordinates of the anchors
        If Barge.MoveChilds <> DefBarge.cstMoveOther.None Then GoTo 1
        ' Columns 2 and 3 hold easting and northing, 4 and 5 range and relative bearing.
        Select Case e.ColumnIndex
            Case 2, 3 'we modified easting or northing
                'flag dependent objects to be recalculated
                Barge.Anchors(e.RowIndex).NeedRefresh = DefAnchor.cstRefreshNeeded.NortheastChanged
                Barge.Anchors(e.RowIndex).NeedRefresh = DefAnchor.cstRefreshNeeded.noneed
            Case 4, 5
                'range or relative bearing changed
                If e.ColumnIndex = 5 Then Barge.Anchors(e.RowIndex).FromBrgRelative = True
                Barge.Anchors(e.RowIndex).NeedRefresh = DefAnchor.cstRefreshNeeded.RangeBearingChanged
                Barge.Anchors(e.RowIndex).NeedRefresh = DefAnchor.cstRefreshNeeded.noneed
        End Select
1:
        ' Anchor rows are flagged dirty only when the anchors move with the barge; the tug handler
        ' asks the same of the tugs.
        If (Barge.MoveChilds And DefBarge.cstMoveOther.Move_anchor_too) <> 0 Then
            Barge.Anchors(e.RowIndex).IsDirty = True
            Barge.IsDirty = True
        End If
        SaveInRegistry()
        DrawGraph()
        FileDirty = True
        If DemoMode Then
            Me.Text = ("Pattern Designer - Demo version - " & StepFileName) + "*"
        Else
            Me.Text = ("Pattern Designer - " & StepFileName) + "*"
        End If
    End Sub
    Private Sub DGAnchors_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DGAnchors.CellValidating
        '**********************************************************************************
        'purpose:   validate and verify the entered value after a cell is modified in DGAnchors
        'inputs:    e, event arguments
        'restrictions:No validation for name and connected to
        '             For checkboxes (continuous) we will need to end the edit mode
        '***********************************************************************************

        'special treatment for checkboxes
        'Numeric validation
        If e.ColumnIndex > 1 AndAlso e.ColumnIndex < 6 Then
            'entered value
            'validate entered value
            Select Case e.ColumnIndex
                ' Columns 0 and 1 (name and connected) and 6 (dashed, stored on its click) are not
                ' checked. Coordinates accept plus or minus 10,000,000, bounds included.
                Case 2, 3
                    If Not (IsNumeric(e.FormattedValue)) Then
                        MsgBox("You must enter coordinates value between -10.000.000 and +10.000.000", MsgBoxStyle.Critical, "Invalid coordinate")
                        e.Cancel = True
                        Exit Sub
                    Else
                        If Val(e.FormattedValue) < -10000000 Or Val(e.FormattedValue) > 10000000 Then
                            MsgBox("You must enter coordinates value between -10.000.000 and +10.000.000", MsgBoxStyle.Critical, "Invalid coordinate")
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                Case 4
                    If Not (IsNumeric(e.FormattedValue)) Then
                        MsgBox("You must enter a positive value for range", MsgBoxStyle.Critical, "Invalid range")
                        e.Cancel = True
                        Exit Sub
                    Else
                        ' Range accepts -10,000 to 10,000, bounds included.
                        If Val(e.FormattedValue) < -10000 Or Val(e.FormattedValue) > 10000 Then
                            MsgBox("You must enter a value <10.000 or >-10.000 for range", MsgBoxStyle.Critical, "Invalid range")
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                Case 5
                    If Not (IsNumeric(e.FormattedValue)) Then
                        MsgBox("You must enter a value between -180 and +180 for relative bearing", MsgBoxStyle.Critical, "Invalid bearing")
                        e.Cancel = True
                        Exit Sub
                    Else
                        ' Relative bearing accepts -180 to 180, bounds included.
                        If Val(e.FormattedValue) < -180 Or Val(e.FormattedValue) > 180 Then
                            MsgBox("You must enter a value between -180 and +180 for relative bearing", MsgBoxStyle.Critical, "Invalid bearing")
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
            End Select
            'if value is the same, exit
            Dim d As Double = e.FormattedValue
            ' Rounded to one decimal as in the offsets grid; a value equal after rounding leaves
            ' the model and the undo history untouched.
            d = Format(d, "0.0")
            Select Case e.ColumnIndex
                Case 2
                    If d = Format(Barge.Anchors(e.RowIndex).Easting, "0.0") Then Exit Sub
                Case 3
                    If d = Format(Barge.Anchors(e.RowIndex).Northing, "0.0") Then Exit Sub
                Case 4
                    If d = Format(Barge.Anchors(e.RowIndex).Range, "0.0") Then Exit Sub
                Case 5
                    If d = Format(Barge.Anchors(e.RowIndex).BearingRelative, "0.0") Then Exit Sub
            End Select
            ' Undo is stored before the model is written, so it captures the prior value.
            StoreForUndo(UndoClass.CstAction.Move, "Change anchor coordinates")
            ' The model receives the rounded value, e.g. 123.456 is stored as 123.5.
            Select Case e.ColumnIndex
                Case 2
                    Barge.Anchors(e.RowIndex).Easting = d
                Case 3
                    Barge.Anchors(e.RowIndex).Northing = d
                Case 4
                    Barge.Anchors(e.RowIndex).Range = d
                Case 5
                    Barge.Anchors(e.RowIndex).BearingRelative = d
            End Select
        End If
    End Sub
    Private Sub DGAnchors_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGAnchors.CellValueChanged
        '*************************************************************************************
        'Purpose:     update after connected or dashed was changed...
        'Inputs:      e
        'Outputs:     updates array and redraws
        '**************************************************************************************

        If e.RowIndex <> -1 And (e.ColumnIndex = 1 Or e.ColumnIndex = 6) Then
            ' Only the connected (1) and dashed (6) columns on real rows get here; header changes
            ' arrive with RowIndex -1. The refresh flag is cleared before saving and redrawing.
            Barge.Anchors(e.RowIndex).NeedRefresh = DefAnchor.cstRefreshNeeded.noneed
            SaveInRegistry()
            DrawGraph()
        End If
    End Sub
    Private Sub DGAnchors_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DGAnchors.DataError
        If e.RowIndex >= DGAnchors.Rows.Count Then
            e.Cancel = True
            Exit Sub
        End If
        Select Case e.ColumnIndex
            Case 2, 3
                MsgBox("You must enter coordinates value between -10.000.000 and +10.000.000", MsgBoxStyle.Critical, "Invalid coordinate")
            Case 4
                MsgBox("You must enter a positive value for range", MsgBoxStyle.Critical, "Invalid range")
            Case 5
                MsgBox("You must enter relative bearing between -180 and +180", MsgBoxStyle.Critical, "Invalid bearing")
        End Select
    End Sub
    Private Sub DGTugs_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGTugs.CellValidated
        '****************************************************************
        'Purpose:   whe edited validate new cell value
        'Inputs:    e, event arguments
        '****************************************************************

        'if we are moving only selected objects, do not re-calculate coordinates of the anchors
        If Barge.MoveChilds <> DefBarge.cstMoveOther.None Then GoTo 1
        ' Columns 2 and 3 hold the reference easting and northing, 6 and 7 range and relative
        ' bearing.
        Select Case e.ColumnIndex
            Case 2, 3
                'we modified easting or northing
                'flag dependent objects to be recalculated
                Barge.Tugs(e.RowIndex).NeedRefresh = DefTug.cstRefreshNeeded.NortheastChanged
            Case 6, 7
                'range or relative bearing changed
                If e.ColumnIndex = 7 Then Barge.Tugs(e.RowIndex).FromBrgRelative = True
                Barge.Tugs(e.RowIndex).NeedRefresh = DefTug.cstRefreshNeeded.RangeBearingChanged
        End Select
1:
        ' Tug rows are flagged dirty only when the tugs move with the barge.
        If (Barge.MoveChilds And DefBarge.cstMoveOther.Move_Tugs_too) <> 0 Then
            Barge.Tugs(e.RowIndex).IsDirty = True
            Barge.IsDirty = True
        End If
        SaveInRegistry()
        DrawGraph()
        FileDirty = True
        If DemoMode Then
            Me.Text = ("Pattern Designer - Demo version - " & StepFileName) + "*"
        Else
            Me.Text = ("Pattern Designer - " & StepFileName) + "*"
        End If
    End Sub
    Private Sub DGTugs_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DGTugs.CellValidating
        '*********************************************************************************
        'purpose:   validate and verify the entered value after a cell is modified in DGTugs
        'Inputs:    e, event arguments
        'restrictions:No validation for name and connected to
        '             For checkboxes (continuous) we will need to end the edit mode
        '***********************************************************************************

        'special treatment for checkboxes and comboboxes
        If e.ColumnIndex = 0 Or e.ColumnIndex = 4 Or e.ColumnIndex = 5 Then Exit Sub
        'numeric validation
        'entered value
        'validate entered value
        Select Case e.ColumnIndex
            ' Columns 0, 4 and 5 (name, connected checkbox, connection combo box) were skipped
            ' above. Heading accepts 0 up to but not including 360, so 360 must be entered as 0.
            Case 1
                If Not (IsNumeric(e.FormattedValue)) Then
                    MsgBox("You must enter a positive value between 0 and 360 for heading", MsgBoxStyle.Critical, "Invalid heading")
                    e.Cancel = True
                End If
                If Val(e.FormattedValue) < 0 Or Val(e.FormattedValue) >= 360 Then
                    MsgBox("You must enter a positive value between 0 and 360 for heading", MsgBoxStyle.Critical, "Invalid heading")
                    e.Cancel = True
                End If
            Case 2, 3
                If Not (IsNumeric(e.FormattedValue)) Then
                    MsgBox("You must enter coordinates value between -10.000.000 and +10.000.000", MsgBoxStyle.Critical, "Invalid coordinate")
                    e.Cancel = True
                End If
                If Val(e.FormattedValue) < -10000000 Or Val(e.FormattedValue) > 10000000 Then
                    MsgBox("You must enter coordinates value between -10.000.000 and +10.000.000", MsgBoxStyle.Critical, "Invalid coordinate")
                    e.Cancel = True
                End If
            Case 6
                If Not (IsNumeric(e.FormattedValue)) Then
                    MsgBox("You must enter a positive value for range", MsgBoxStyle.Critical, "Invalid range")
                    e.Cancel = True
                End If
                ' Range accepts 0 to 10,000,000, bounds included.
                If Val(e.FormattedValue) < 0 Or Val(e.FormattedValue) > 10000000 Then
                    MsgBox("You must enter a positive value < +10.000.000 for range", MsgBoxStyle.Critical, "Invalid range")
                    e.Cancel = True
                End If
            Case 7
                If Not (IsNumeric(e.FormattedValue)) Then
                    MsgBox("You must enter a value between -180 and +180 for relative bearing", MsgBoxStyle.Critical, "Invalid bearing")
                    e.Cancel = True
                End If
                If Val(e.FormattedValue) < -180 Or Val(e.FormattedValue) > 180 Then
                    MsgBox("You must enter a value between -180 and +180 for relative bearing", MsgBoxStyle.Critical, "Invalid bearing")
                    e.Cancel = True
                End If
        End Select
        ' The checks above do not leave early, so this stops a rejected entry before the
        ' conversion to Double below, which would fail on non-numeric text.
        If e.Cancel Then Exit Sub
        'if value is the same, exit
        Dim d As Double = e.FormattedValue
        ' Rounded to one decimal; an entry equal to the model after rounding stores no undo step.
        d = Format(d, "0.0")
        Select Case e.ColumnIndex
            Case 1
                If d = Format(Barge.Tugs(e.RowIndex).Heading, "0.0") Then Exit Sub
            Case 2
                If d = Format(Barge.Tugs(e.RowIndex).EastingRef, "0.0") Then Exit Sub
            Case 3
                If d = Format(Barge.Tugs(e.RowIndex).NorthingRef, "0.0") Then Exit Sub
            Case 6
                If d = Format(Barge.Tugs(e.RowIndex).Range, "0.0") Then Exit Sub
            Case 7
                If d = Format(Barge.Tugs(e.RowIndex).BearingRelative, "0.0") Then Exit Sub
        End Select
        ' Undo is stored before the write so it holds the previous value.
        StoreForUndo(UndoClass.CstAction.Move, "Change tug coordinates")
        Select Case e.ColumnIndex
            Case 1
                Barge.Tugs(e.RowIndex).Heading = d
            Case 2
                Barge.Tugs(e.RowIndex).EastingRef = d
            Case 3
                Barge.Tugs(e.RowIndex).NorthingRef = d
            Case 6
                Barge.Tugs(e.RowIndex).Range = d
            Case 7
                Barge.Tugs(e.RowIndex).BearingRelative = d
        End Select
    End Sub
    Private Sub DGTugs_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DGTugs.EditingControlShowing
        '*********************************************************************************
        'purpose:   if combobox is displayed for rel bearing column
        '***********************************************************************************

        'only for column 5
        If DGTugs.CurrentCell.ColumnIndex <> 5 Then Exit Sub
        ' The grid reuses its editing control, so the handler is removed before it is added;
        ' otherwise each edit would add another subscription and one commit would run the handler
        ' several times.
        Dim cb As ComboBox = CType(e.Control, ComboBox)
        If cb IsNot Nothing Then
            RemoveHandler cb.SelectionChangeCommitted, AddressOf ComboBox_SelectionChangeCommitted
            ' CByte raises OverflowException for row indexes above 255.
            SelectedTug = CByte(DGTugs.CurrentCell.RowIndex)
            AddHandler cb.SelectionChangeCommitted, AddressOf ComboBox_SelectionChangeCommitted
        End If
    End Sub
    ''' <summary>
    ''' Combo box item i is taken as Barge.Offsets(i), so the list order must match the order of the
    ''' offsets array.
    ''' </summary>
    Private Sub ComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)
        '*********************************************************************************
        'purpose:   update array and grid
        '***********************************************************************************

        Dim cb As ComboBox = DirectCast(sender, ComboBox)
        'if same value, exit
        If cb.SelectedIndex = Barge.Tugs(SelectedTug).ConnectedObjectIndex Then Exit Sub
        ' Picking the current connection again leaves before this, so no undo step is stored.
        StoreForUndo(UndoClass.CstAction.Move, "Change tug's connection point")
        Barge.Tugs(SelectedTug).ConnectedObject = Barge.Offsets(cb.SelectedIndex)
        Barge.Tugs(SelectedTug).ConnectedObjectIndex = CByte(cb.SelectedIndex)
        Barge.Tugs(SelectedTug).ConnectedObjectName = cb.Text
        ' Flagged NortheastChanged, the same flag set when a tug's easting or northing is edited.
        Barge.Tugs(SelectedTug).NeedRefresh = DefTug.cstRefreshNeeded.NortheastChanged
        ' The chosen name is written into column 5 so the grid shows the new connection.
        Me.DGTugs.Item(5, SelectedTug).Value = cb.Text
        DrawGraph() 'update graph
        SaveInRegistry()
    End Sub
    Private Sub DGTugs_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGTugs.CellValueChanged
        '*************************************************************************************
        'Purpose:     update after connected or dashed was changed...
        'Inputs:      e
        'Outputs:     updates array and redraws
        '**************************************************************************************

        If e.ColumnIndex <> 4 Or e.RowIndex = -1 Then Exit Sub
        ' Only the connected checkbox (column 4) on a real row gets here; the refresh flag is
        ' cleared before saving and redrawing.
        Barge.Tugs(e.RowIndex).NeedRefresh = DefTug.cstRefreshNeeded.noneed
        SaveInRegistry()
        DrawGraph()
    End Sub
    Private Sub DGTugs_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DGTugs.DataError
        ' Having this handler stops the grid's default error dialog; only errors on rows past the
        ' end are cancelled.
        If e.RowIndex >= Me.DGTugs.Rows.Count Then
            e.Cancel = True
        End If
    End Sub
    Private Sub DGMlb_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGMlb.CellValidated
        '********************************************************************************
        'Purpose:   write the new range in registry to serve for first new point
        'Inputs:    changed cell
        'Restrictions:column 0 is ignored
        '********************************************************************************

        'ignore column 0
        If e.ColumnIndex = 0 Then Exit Sub
        ' Grid column c maps to MLB(c - 1), while the registry key uses c; e.g. row 0, column 2
        ' writes MLB(1) under Anchor1\MLB2.
        Barge.Anchors(e.RowIndex).MLB(e.ColumnIndex - 1).Distance = Val(sender.currentcell.EditedFormattedValue)
        'erase distnace if ="0"
        If Val(sender.currentcell.EditedFormattedValue) = 0 Then sender.Text = "0"
        ' Stored under the current user's key so the range can serve the first new point.
        My.Computer.Registry.SetValue _
        ("HKEY_CURRENT_USER\Software\PatternDesigner\Anchors\Anchor" & (e.RowIndex + 1).ToString _
            & "\MLB" & e.ColumnIndex.ToString, _
            "Range", Val(sender.currentcell.EditedFormattedValue))

        FileDirty = True
        If DemoMode Then
            Me.Text = ("Pattern Designer - Demo version - " & StepFileName) + "*"
        Else
            Me.Text = ("Pattern Designer - " & StepFileName) + "*"
        End If
        DrawGraph()

    End Sub
    ''' <summary>
    ''' A grid that reads the typed text before validating the cell refuses a range that is not a
    ''' number here, with the message of the validation.
    ''' </summary>
    Private Sub DGMlb_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DGMlb.DataError
        MsgBox("You must enter range between 0 and 5000", MsgBoxStyle.Critical, "Invalid range")
    End Sub
    Private Sub DGMlb_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DGMlb.CellValidating
        '****************************************************************
        'Purpose:   when cell is edited check the cell is modified and validata
        'Inputs:    e, event arguments
        '****************************************************************

        'exclude column 0
        If e.ColumnIndex = 0 Then Exit Sub
        'check validity, range must be numeric between 0 and 5000
        If Not (IsNumeric(e.FormattedValue)) Then
            MsgBox("You must enter range between 0 and 5000", MsgBoxStyle.Critical, "Invalid range")
            e.Cancel = True
            Exit Sub
        Else
            ' Distance accepts 0 to 5000, bounds included.
            If Val(e.FormattedValue) < 0 Or Val(e.FormattedValue) > 5000 Then
                MsgBox("You must enter range between 0 and 5000", MsgBoxStyle.Critical, "Invalid range")
                e.Cancel = True
                Exit Sub
            End If
        End If
        'if same value, exit
        Dim d As Double = e.FormattedValue
        ' Rounded to one decimal; an equal value stores no undo step and leaves the model
        ' unchanged.
        d = Format(d, "0.0")
        If d = Format(Barge.Anchors(e.RowIndex).MLB(e.ColumnIndex - 1).Distance, "0.0") Then Exit Sub
        ' Undo is stored before the write so it holds the previous distance.
        StoreForUndo(UndoClass.CstAction.Move, "Change MLB distance")
        Barge.Anchors(e.RowIndex).MLB(e.ColumnIndex - 1).Distance = d
    End Sub
End Class

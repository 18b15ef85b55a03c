Imports PGGeodesy
Imports NavObjects
Imports System.Math
Imports System.IO
Imports System.Xml.Serialization

Imports PatternDesigner.Declarations

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    '                                                        RefreshGhost
    'Screen refresh function of the ghost layer
    'Redraw the barge, tugs, lines and MLB of every other step as entities in the ghost layer
    '
    Private Sub RefreshGhost()
        Dim HdlAdded As New List(Of Integer)    'List all entity handles added with the function
        Dim Ent, h As Integer                   ' revment handle of a barge entity
        Dim BargeTemp As DefBarge               'barge to manipulate before drawing
        Dim i, j As Integer

        Dim XMLB, YMLB As Single

        Lcad.LayerClear(HdlLayerGhost, 0)       'Clear Ghost layer
        ' Records which step is current when the ghosts are drawn.
        MemoStep = StepInd                      'Store current step
        For i = 0 To StepList.Count - 1         'Enumerate step list
            '-------------------------------------------------------------------------
            '                       Draw every step except the current one
            '-------------------------------------------------------------------------
            If i <> MemoStep Or DrawAllGhosts Then
                BargeTemp = CopyBarge(StepList(i))              'Get data from Current Barge
                '------------------------------------------------------------------------
                '                                   - Draw Barge shape as defined block
                '                                   - Assign different property
                '------------------------------------------------------------------------
                h = Lcad.BlockAddBlockRef(HdlModelMain,
                                         BargeTemp.Shape.HdlBlockGhostDef,
                                         BargeTemp.EastingRef,
                                         BargeTemp.NorthingRef,
                                         1, BargeTemp.HeadingCad)               'Draw of the barge coordinates
                Lcad.EntToBottom(h)
                Lcad.PropPutStr(h, 3013, "Ghost")
                ' The ghost block definition is shared by every reference to it. Its entities are
                ' therefore re-marked for each step drawn. The first entity is set before the loop
                ' because BlockGetNextEnt steps on from it, and the loop ends when it returns 0.
                Ent = Lcad.BlockGetFirstEnt(BargeTemp.Shape.HdlBlockGhostDef)
                Lcad.PropPutBool(Ent, 3005, True)
                Do
                    Ent = Lcad.BlockGetNextEnt(BargeTemp.Shape.HdlBlockGhostDef, Ent)
                    If Ent Then Lcad.PropPutBool(Ent, 3005, True)
                Loop While Ent
                HdlAdded.Add(h)
                For j = 0 To BargeTemp.Tugs.Count - 1    'Loop through the tug list
                    '------------------------------------------------------------------------
                    '                                   - Draw Tugs shape as defined block
                    '                                   - Assign different property
                    '------------------------------------------------------------------------
                    h = Lcad.BlockAddBlockRef(HdlModelMain,
                                             BargeTemp.Tugs(j).Shape.HdlBlockGhostDef,
                                             BargeTemp.Tugs(j).EastingRef,
                                             BargeTemp.Tugs(j).NorthingRef,
                                             1, BargeTemp.Tugs(j).HeadingCad)               'Draw of the barge coordinates
                    Lcad.EntToBottom(h)
                    Lcad.PropPutStr(h, 3013, "Ghost")
                    'Because tug are drawn with the ghostdef variable, we have to make sure all the
                    'block entities are drawn in the ghost layer
                    Ent = Lcad.BlockGetFirstEnt(BargeTemp.Tugs(j).Shape.HdlBlockGhostDef)
                    Lcad.PropPutBool(Ent, 3005, True)
                    Do
                        Ent = Lcad.BlockGetNextEnt(BargeTemp.Tugs(j).Shape.HdlBlockGhostDef, Ent)
                        If Ent Then Lcad.PropPutBool(Ent, 3005, True)
                    Loop While Ent
                    HdlAdded.Add(h)
                    If BargeTemp.Tugs(j).Connected Then
                        '------------------------------------------------------------------------
                        '                                   - Draw line between the tug and
                        '                                     their connections
                        '------------------------------------------------------------------------
                        h = Lcad.BlockAddLine(HdlModelMain, BargeTemp.Tugs(j).EastingRef, BargeTemp.Tugs(j).NorthingRef, BargeTemp.Tugs(j).ConnectedObject.Easting, BargeTemp.Tugs(j).ConnectedObject.Northing)
                        Lcad.EntToBottom(h)
                        Lcad.PropPutStr(h, 3013, "Ghost")
                        HdlAdded.Add(h)
                    End If
                Next j
                For j = 0 To BargeTemp.Anchors.Count - 1  'Loop through the anchor list
                    If BargeTemp.Anchors(j).Connected Then
                        '------------------------------------------------------------------------
                        '                                   - Draw line between anchors and
                        '                                     their connections
                        '------------------------------------------------------------------------
                        h = Lcad.BlockAddLine(HdlModelMain, BargeTemp.Anchors(j).Easting, BargeTemp.Anchors(j).Northing,
                                                                BargeTemp.Anchors(j).ConnectedObject.Easting, BargeTemp.Anchors(j).ConnectedObject.Northing)
                        Lcad.EntToBottom(h)
                        Lcad.PropPutStr(h, 3013, "Ghost")
                        HdlAdded.Add(h)
                        '------------------------------------------------------------------------
                        '                                   - Draw MLB circle for each
                        '------------------------------------------------------------------------
                        For Each MLB As DefMLB In BargeTemp.Anchors(j).MLB
                            ' A distance of 0 means no MLB, which is what the reset writes. A
                            ' marker is drawn only when its distance is strictly between 0 and the
                            ' anchor range.
                            If MLB.Distance > 0 And MLB.Distance < BargeTemp.Anchors(j).Range Then
                                ' Places the MLB at Distance from the anchor along the reverse of
                                ' the anchor bearing, so bearing 30 gives 210. The sum is passed
                                ' on without being reduced below 360.
                                GeoCalc.CalcP2FromP1dXdYBrg(BargeTemp.Anchors(j).Easting,
                                                             BargeTemp.Anchors(j).Northing,
                                                             XMLB, YMLB,
                                                             0, MLB.Distance,
                                                             BargeTemp.Anchors(j).BearingTrue + 180, True)
                                h = Lcad.BlockAddBlockRef(HdlModelMain,
                                                         HdlMLBDef,
                                                         XMLB,
                                                         YMLB,
                                                         1, 0)
                                Lcad.EntToBottom(h)
                                Lcad.PropPutStr(h, 3013, "Ghost")
                                Lcad.PropPutFloat(h, 3535, MLBSize)
                                HdlAdded.Add(h)
                            End If
                        Next
                    End If
                Next j
            End If
        Next i
    End Sub

    '                                                       CheckValue
    'Function asking two input, output and a message to check on the validity of a textbox value
    'And display an error message if needed
    Private Function CheckValue(ByRef TxtBox As TextBox, ValueName As String, Optional ByVal CheckMin As Boolean = False, Optional ByVal ValMin As Double = 0, _
                                Optional ByVal CheckMax As Boolean = False, Optional ByVal ValMax As Double = 0) As Boolean

        ' IsNumeric is False for empty text, so an empty box fails here.
        If Not IsNumeric(TxtBox.Text) Then
            MsgBox(String.Format("You must enter a numeric value for {0}.", ValueName), MsgBoxStyle.Critical, ValueName + " error")
            TxtBox.Focus()
            Return False
        ElseIf CheckMin And CDbl(TxtBox.Text) < ValMin Then
            MsgBox(String.Format("You must enter a value greater than {0} for {1}.", ValMin, ValueName), MsgBoxStyle.Critical, ValueName + " error")
            TxtBox.Focus()
            Return False
        ElseIf CheckMax And CDbl(TxtBox.Text) > ValMax Then
            MsgBox(String.Format("You must enter a value smaller than {0} for {1}.", ValMax, ValueName), MsgBoxStyle.Critical, ValueName + " error")
            TxtBox.Focus()
            Return False
        End If
        Return True
    End Function

    '                                                       MLB reset
    'When the MLB are reset to zero, clear them from the datasource and reset to zero
    '
    Private Sub BtnResetAllMLB_Click(sender As Object, e As System.EventArgs) Handles BtnResetAllMLB.Click

        '--------------------------------------
        '               undo/redo management
        '--------------------------------------
        StoreForUndo(UndoClass.CstAction.Move, "Reset all MLB")
        '--------------------------------------

        For Each A In Barge.Anchors
            ' Only the current step's barge is reset; other steps keep their distances.
            For Each M In A.MLB
                M.Distance = 0
            Next M
            ' MLBList is indexed by anchor position, so it must hold one row per anchor in the
            ' same order as Barge.Anchors.
            MLBList(Barge.Anchors.IndexOf(A)).MLB1 = 0
            MLBList(Barge.Anchors.IndexOf(A)).MLB2 = 0
            MLBList(Barge.Anchors.IndexOf(A)).MLB3 = 0
            MLBList(Barge.Anchors.IndexOf(A)).MLB4 = 0
            MLBList(Barge.Anchors.IndexOf(A)).MLB5 = 0
            MLBList(Barge.Anchors.IndexOf(A)).MLB6 = 0
            MLBList(Barge.Anchors.IndexOf(A)).MLB7 = 0
            MLBList(Barge.Anchors.IndexOf(A)).MLB8 = 0
            MLBList(Barge.Anchors.IndexOf(A)).MLB9 = 0
            MLBList(Barge.Anchors.IndexOf(A)).MLB10 = 0
            MLBList(Barge.Anchors.IndexOf(A)).MLB11 = 0
            MLBList(Barge.Anchors.IndexOf(A)).MLB12 = 0
            MLBList(Barge.Anchors.IndexOf(A)).MLB13 = 0
            MLBList(Barge.Anchors.IndexOf(A)).MLB14 = 0
            MLBList(Barge.Anchors.IndexOf(A)).MLB15 = 0
            MLBList(Barge.Anchors.IndexOf(A)).MLB16 = 0
            MLBList(Barge.Anchors.IndexOf(A)).MLB17 = 0
            MLBList(Barge.Anchors.IndexOf(A)).MLB18 = 0
            MLBList(Barge.Anchors.IndexOf(A)).MLB19 = 0
            MLBList(Barge.Anchors.IndexOf(A)).MLB20 = 0
        Next A
        ' The grid is repainted from MLBList after the row values have changed.
        DGMlb.Refresh()

        SaveInRegistry()
        DrawGraph()
    End Sub

    '                                                        MLB to Previous
    'When pressing the '<==' button, the MLB of the current step are applied to all previous steps
    '
    Private Sub BtnApplyMLBToPreviousSteps_Click(sender As Object, e As System.EventArgs) Handles BtnApplyMLBToPreviousSteps.Click

        ' Values are copied by position: anchor index and MLB index in the current barge are
        ' reused in each target step. Every earlier step therefore needs at least as many anchors
        ' and MLB entries as the current barge. Only Distance is copied.
        For Each StepBarge As DefBarge In StepList
            If StepList.IndexOf(StepBarge) < StepInd Then
                For Each anc As DefAnchor In Barge.Anchors
                    For Each mlb As DefMLB In anc.MLB
                        StepBarge.Anchors(Barge.Anchors.IndexOf(anc)).MLB(anc.MLB.IndexOf(mlb)).Distance = mlb.Distance
                    Next
                Next
            End If
        Next

        DrawGraph()
    End Sub

    '                                                        MLB to Next
    'And here it's the contrary of the last function: the MLB of the current step are applied to all next steps
    '
    Private Sub BtnApplyMLBToNextSteps_Click(sender As Object, e As System.EventArgs) Handles BtnApplyMLBToNextSteps.Click

        For Each StepBarge As DefBarge In StepList
            ' Strictly greater, so the current step and all earlier steps are left as they are.
            If StepList.IndexOf(StepBarge) > StepInd Then
                For Each anc As DefAnchor In Barge.Anchors
                    For Each mlb As DefMLB In anc.MLB
                        StepBarge.Anchors(Barge.Anchors.IndexOf(anc)).MLB(anc.MLB.IndexOf(mlb)).Distance = mlb.Distance
                    Next
                Next
            End If
        Next

        DrawGraph()
    End Sub

    '                                                        MLB to All
    'Update all the other steps' mlb to the MLB of the current step
    '
    Private Sub BtnApplyMLBtoAllSteps_Click(sender As Object, e As System.EventArgs) Handles BtnApplyMLBtoAllSteps.Click

        For Each StepBarge As DefBarge In StepList
            ' Every step except the one at StepInd receives the current distances.
            If StepList.IndexOf(StepBarge) <> StepInd Then
                For Each anc As DefAnchor In Barge.Anchors
                    For Each mlb As DefMLB In anc.MLB
                        StepBarge.Anchors(Barge.Anchors.IndexOf(anc)).MLB(anc.MLB.IndexOf(mlb)).Distance = mlb.Distance
                    Next
                Next
            End If
        Next

        DrawGraph()
    End Sub

    '                                                        Fixed font
    'Turn the manual value edit box into fixed font
    '
    Private Sub TSBtnFixedFont_Click(sender As Object, e As System.EventArgs) Handles TSBtnFixedFont.Click
        ' PerformClick toggles the menu item, so this button only switches the font on and never
        ' off.
        If Not FixedFont.Used Then
            UseFixedFontMenu.PerformClick()
        End If
    End Sub

    '                                                        Fixed font
    'Turn the manual value edit box into normal font (scald font)
    '
    Private Sub TSBtnScaldFont_Click(sender As Object, e As System.EventArgs) Handles TSBtnScaldFont.Click
        ' Mirror of the fixed font button: it only clicks when the fixed font is in use, so it
        ' only switches the font off.
        If FixedFont.Used Then
            UseFixedFontMenu.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Re-applies the selection mode of the first checked radio button. If none is checked, nothing
    ''' is done.
    ''' </summary>
    Public Sub RefreshSelectMode()
        For Each rad In ListSelectionMode
            If rad.Checked Then
                OpSelect_CheckedChanged(rad, EventArgs.Empty)
                Exit For
            End If
        Next

    End Sub

    '                                                     ReadStepFile
    'Procedure to recreate a new barge and the tug from the barge
    '
    Public Sub ReadStepFile(FileName As String)
        Dim i As Integer
        Dim NewMlb As DefMLB
        Dim MlbQtyAv As Byte

        'Clear all layer
        Lcad.LayerClear(HdlLayerCoordinates, 0)
        Lcad.LayerClear(HdlLayerAnchorLine, 0)
        Lcad.LayerClear(HdlLayerMLB, 0)
        Lcad.LayerClear(HdlLayerTugLine, 0)
        Lcad.LayerClear(HdlLayerBoats, 0)
        Lcad.LayerClear(HdlLayerGhost, 0)
        Lcad.LayerClear(HdlLayerCache, 0)
        Lcad.LayerClear(HdlLayerCursor, 0)

        ' The block definitions of the current barge and tugs are deleted before the purge, while
        ' Barge still refers to the old step.
        Lcad.DrwDeleteObject(HdlDrawMain, Barge.Shape.HdlBlockDef)
        For Each T In Barge.Tugs
            Lcad.DrwDeleteObject(HdlDrawMain, T.Shape.HdlBlockDef)
        Next T
        Lcad.BlockPurge(HdlModelMain)
        '
        'Read the XML document
        '
        Barge = New DefBarge
        Dim Reader As System.IO.TextReader = Nothing
        Try
            Dim XmlDoc = New XmlSerializer(GetType(List(Of DefBarge)))
            Reader = New StreamReader(FileName)
            ' The list is replaced only once the file has been read. If Deserialize throws, the
            ' step list stays as it was and is drawn again.
            StepList = CType(XmlDoc.Deserialize(Reader), List(Of DefBarge))
            Reader.Close()
        Catch E As Exception
            If Reader IsNot Nothing Then Reader.Close()
            MsgBox("PatternDesigner didn't succeed to open the step definition file", MsgBoxStyle.Critical, "Unable to open step definition file")
            Exit Sub
        End Try

        'Add the 20 mlb to the barge object if its any less
        MlbQtyAv = StepList(0).Anchors(0).MLB.Count
        ' Each anchor is padded to 20 entries so that every anchor can fill the MLB1 to MLB20
        ' columns of its MLBList row.
        If MlbQtyAv < NumberMaxOfMLB Then
            For Each StepBarge In StepList
                For Each anc In StepBarge.Anchors
                    For i = 1 To (NumberMaxOfMLB - MlbQtyAv)
                        NewMlb = New DefMLB With {.Distance = 0}
                        anc.MLB.Add(NewMlb)
                    Next i
                Next anc
            Next StepBarge
        End If

        For Each StepBarge In StepList
            For Each anc In StepBarge.Anchors
                ' Converts the compass bearing (clockwise from north, degrees) into a drawing
                ' angle (counter-clockwise from east, radians). For example, BearingTrue 0 gives
                ' 450 Mod 360 = 90, which is PI/2, and BearingTrue 90 gives 0. A bearing from 0 to
                ' 360 always lands in 0 to 359 degrees before the radian conversion.
                anc.BearingCad = ((450 - anc.BearingTrue) Mod 360) * PI / 180
            Next anc
        Next StepBarge

        'Add values in the registry
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Barge shape", "Name", StepList(0).Nom)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Barge shape", "ShapeFile", StepList(0).Shape.LongName)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Towing tugs", "Number", StepList(0).Tugs.Count)
        i = 0
        ' Tug keys are numbered from 1 ("Towing tug1", "Towing tug2", ...) in list order.
        For Each T In StepList(0).Tugs
            i += 1
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Towing tug" + i.ToString, "Name", T.Nom)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Towing tug" + i.ToString, "ShapeFile", T.Shape.LongName)
        Next T
        '
        NbFairleads = StepList(0).Fairleads.Count
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Fairleads", "Number", StepList(0).Fairleads.Count)
        ' Registry keys count from 1 while the list index counts from 0, hence i - 1.
        For i = 1 To NbFairleads
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Fairleads\Fairlead" + i.ToString, "dX", StepList(0).Fairleads(i - 1).dX)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Fairleads\Fairlead" + i.ToString, "dY", StepList(0).Fairleads(i - 1).dY)
        Next i

        ' Only Offsets from index NbFairleads + 1 to Count - 1 are saved as named offsets. Indexes
        ' 0 to NbFairleads are not written here. For example, 12 offsets and 4 fairleads give 7
        ' offsets, read from indexes 5 to 11.
        NbOffsets = StepList(0).Offsets.Count - NbFairleads - 1
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Offsets", "Number", NbOffsets)
        For i = 1 To NbOffsets
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Offsets\Offset" + i.ToString, "Name", StepList(0).Offsets(i + NbFairleads).Nom)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Offsets\Offset" + i.ToString, "dX", StepList(0).Offsets(i + NbFairleads).dX)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Offsets\Offset" + i.ToString, "dY", StepList(0).Offsets(i + NbFairleads).dY)
        Next i

    End Sub

End Class

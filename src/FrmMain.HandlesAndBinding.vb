' Creates the CAD entities that draw the barge, its anchors, mooring-line markers and tugs, and
' binds the form's heading, position and mooring-line controls to the Barge object.
' CreateHandles_Anchors_MLB_Tugs_Cursor adds every entity to the HdlModelMain block through Lcad
' and stores each returned handle on the object it belongs to, then regenerates the drawing and
' redraws the window. Update_Binding points the binding sources at Barge and rebuilds MLBList with
' one row per anchor for the DGMlb grid.
#Region "Imports"

Imports NavObjects

#End Region

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Functions & Subs"

    ''' <summary>
    ''' Handles are stored on the Barge, anchor, MLB and tug objects, so Barge and its Anchors and
    ''' Tugs collections must be populated before this runs.
    ''' </summary>
    Private Sub CreateHandles_Anchors_MLB_Tugs_Cursor()


        Lcad.PropPutBool(HdlViewMain, 1381, False)
        Lcad.PropPutBool(HdlDrawMain, 435, True)
        Lcad.PropPutInt(HdlDrawMain, 434, 7)

        MidCursorX = Barge.EastingRef
        MidCursorY = Barge.NorthingRef

        'Create Cursor linked to the mouse location

        HdlCursorArc = Lcad.BlockAddCircle(HdlModelMain, MidCursorX, MidCursorY, 0, 0)
        HdlCursorLine = Lcad.BlockAddLine(HdlModelMain, MidCursorX, MidCursorY, MidCursorX, MidCursorY)

        MidCursorX = Barge.EastingRef
        MidCursorY = Barge.NorthingRef

        ' The cursor arc, line and text start at the barge reference point, the arc with zero
        ' radius, and are each labelled "Hidden" with the same string property.
        HdlCursorText = Lcad.BlockAddTextWin2(HdlModelMain, "0.0m - 0", MidCursorX, MidCursorY, 1, -15, 0, 0, 0)
        Lcad.PropPutStr(HdlCursorText, 3013, "Hidden")
        Lcad.PropPutStr(HdlCursorArc, 3013, "Hidden")
        Lcad.PropPutStr(HdlCursorLine, 3013, "Hidden")


        'Create Graphs of Anchors
        For Each Anch In Barge.Anchors

            Lcad.BlockPurge(HdlModelMain)

            ' Each anchor label entity starts as a single-space string at the anchor's own
            ' position, so every handle field holds a live entity.
            Anch.HdlCoordE = Lcad.BlockAddTextWin2(HdlModelMain, " ", Anch.Easting, Anch.Northing, 1, -10, 0, 0, 0)
            Anch.HdlCoordN = Lcad.BlockAddTextWin2(HdlModelMain, " ", Anch.Easting, Anch.Northing, 1, -10, 0, 0, 0)
            Anch.HdlInfoLine = Lcad.BlockAddTextWin2(HdlModelMain, " ", Anch.Easting, Anch.Northing, 1, -10, 0, 0, 0)
            Anch.HdlFTInfoLine = Lcad.BlockAddMText(HdlModelMain, " ", Anch.Easting, Anch.Northing, 1000, 1,
                                                   0, FixedFont.Size, 1)
            Anch.HdlFTCoord = Lcad.BlockAddMText(HdlModelMain, " ", Anch.Easting, Anch.Northing, 1000, 0,
                                      0, FixedFont.Size, 1)
            Anch.HdlFTName = Lcad.BlockAddMText(HdlModelMain, " ", Anch.Easting, Anch.Northing, 1000, 2,
                                      0, FixedFont.Size, 1)

            Lcad.PropPutStr(Anch.HdlCoordE, 3013, "Coordinates")
            Lcad.PropPutStr(Anch.HdlCoordN, 3013, "Coordinates")
            Lcad.PropPutStr(Anch.HdlInfoLine, 3013, "Coordinates")
            Lcad.PropPutStr(Anch.HdlFTCoord, 3013, "Coordinates")
            Lcad.PropPutStr(Anch.HdlFTName, 3013, "Coordinates")
            Lcad.PropPutStr(Anch.HdlFTInfoLine, 3013, "Coordinates")

        Next

        'Create Graph of Tugs
        For Each Tug In Barge.Tugs

            Tug.HdlCoordE = Lcad.BlockAddTextWin2(HdlModelMain, " ", Tug.EastingRef, Tug.NorthingRef, 1, -10, 0, 0, 0)
            Tug.HdlCoordN = Lcad.BlockAddTextWin2(HdlModelMain, " ", Tug.EastingRef, Tug.NorthingRef, 1, -10, 0, 0, 0)
            Tug.HdlFTCoord = Lcad.BlockAddMText(HdlModelMain, " ", Tug.EastingRef, Tug.NorthingRef, 1000, 2,
                                                   0, FixedFont.Size, 1)
            Tug.HdlFTName = Lcad.BlockAddMText(HdlModelMain, " ", Tug.EastingRef, Tug.NorthingRef, 1000, 2,
                                              0, FixedFont.Size, 1)

            Lcad.PropPutStr(Tug.HdlCoordE, 3013, "Coordinates")
            Lcad.PropPutStr(Tug.HdlCoordN, 3013, "Coordinates")
            Lcad.PropPutStr(Tug.HdlFTCoord, 3013, "Coordinates")
            Lcad.PropPutStr(Tug.HdlFTName, 3013, "Coordinates")

        Next

        'Create Barge

        Barge.HdlCoordE = Lcad.BlockAddTextWin2(HdlModelMain, " ", Barge.EastingRef, Barge.NorthingRef, 1, -10, 0, 0, 0)
        Barge.HdlCoordN = Lcad.BlockAddTextWin2(HdlModelMain, " ", Barge.EastingRef, Barge.NorthingRef, 1, -10, 0, 0, 0)
        Barge.HdlFTCoord = Lcad.BlockAddMText(HdlModelMain, " ", Barge.EastingRef, Barge.NorthingRef, 1000, 2,
                                          0, FixedFont.Size, 1)
        Barge.HdlFTHdg = Lcad.BlockAddMText(HdlModelMain, " ", Barge.EastingRef, Barge.NorthingRef, 1000, 2,
                                         0, FixedFont.Size, 1)
        Barge.HdlFTName = Lcad.BlockAddMText(HdlModelMain, " ", Barge.EastingRef, Barge.NorthingRef, 1000, 2,
                                          0, FixedFont.Size, 1)

        Lcad.PropPutStr(Barge.HdlCoordE, 3013, "Coordinates")
        Lcad.PropPutStr(Barge.HdlCoordN, 3013, "Coordinates")
        Lcad.PropPutStr(Barge.HdlFTCoord, 3013, "Coordinates")
        Lcad.PropPutStr(Barge.HdlFTHdg, 3013, "Coordinates")
        Lcad.PropPutStr(Barge.HdlFTName, 3013, "Coordinates")

        ' These selection options stay disabled when there are no towing tugs.
        OpSelectTug.Enabled = NbTowingTugs > 0
        OpSelectBargeTugs.Enabled = NbTowingTugs > 0
        OpSelectBargeAnchorsTugs.Enabled = NbTowingTugs > 0

        'Create Shape Boat...........................................................................................

        Barge.Shape.HdlRef = Lcad.BlockAddBlockRef(HdlModelMain, Barge.Shape.HdlBlockDef, Barge.EastingRef, Barge.NorthingRef, 1, Barge.HeadingCad)
        Lcad.PropPutStr(Barge.Shape.HdlRef, 3013, "Boats")

        For Each Anchor As DefAnchor In Barge.Anchors

            ' A connected anchor's line runs from the connected object's position to the anchor;
            ' an unconnected anchor still gets a zero-length line at its own position, so HdlLine
            ' holds a line handle either way.
            If Anchor.Connected Then
                Anchor.HdlLine = Lcad.BlockAddLine(HdlModelMain, Anchor.ConnectedObject.Easting, Anchor.ConnectedObject.Northing, Anchor.Easting, Anchor.Northing)
            Else
                Anchor.HdlLine = Lcad.BlockAddLine(HdlModelMain, Anchor.Easting, Anchor.Northing, Anchor.Easting, Anchor.Northing)
            End If

            Lcad.PropPutStr(Anchor.HdlLine, 3013, "AnchorLines")

            ' A circle of radius 10 marks the anchor position.
            Anchor.HdlCircle = Lcad.BlockAddCircle(HdlModelMain, Anchor.Easting, Anchor.Northing, 10, 0)
            Lcad.PropPutStr(Anchor.HdlCircle, 3013, "AnchorLines")


            ' Each entry in Anchor.MLB gets one block reference and one text entity, both placed
            ' at the barge reference point with zero rotation rather than along the anchor line.
            For Each MLB In Anchor.MLB

                MLB.Hdl = Lcad.BlockAddBlockRef(HdlModelMain, HdlMLBDef, Barge.EastingRef, Barge.NorthingRef, 1, 0)
                MLB.HdlFTRange = Lcad.BlockAddMText(HdlModelMain, " ", Barge.EastingRef, Barge.NorthingRef, 1000, 2,
                                      0, FixedFont.Size, 1)
                Lcad.PropPutStr(MLB.Hdl, 3013, "MLB")
                Lcad.PropPutStr(MLB.HdlFTRange, 3013, "Coordinates")


            Next

        Next

        For Each Tug In Barge.Tugs

            Tug.Shape.HdlRef = Lcad.BlockAddBlockRef(HdlModelMain, Tug.Shape.HdlBlockDef, Tug.EastingRef, Tug.NorthingRef, 1, Tug.HeadingCad)
            Lcad.PropPutStr(Tug.Shape.HdlRef, 3013, "Boats")

            ' Same rule as the anchor lines: connected tugs get a line from the connected object
            ' to the tug reference point, others a zero-length line.
            If Tug.Connected Then
                Tug.HdlLine = Lcad.BlockAddLine(HdlModelMain, Tug.ConnectedObject.Easting, Tug.ConnectedObject.Northing, Tug.EastingRef, Tug.NorthingRef)
            Else
                Tug.HdlLine = Lcad.BlockAddLine(HdlModelMain, Tug.EastingRef, Tug.NorthingRef, Tug.EastingRef, Tug.NorthingRef)
            End If

            Lcad.PropPutStr(Tug.HdlLine, 3013, "TugLines")

        Next

        ' This runs only after every entity above exists, and the views are regenerated before the
        ' window is redrawn.
        UpdateGraphicWithConstantOptions()

        Lcad.DrwRegenViews(HdlDrawMain, 0)
        Lcad.WndRedraw(HdlWndMain)

    End Sub

    Private Sub Update_Binding()

        BindHdg.DataSource = Barge
        BindEasting.DataSource = Barge
        BindNorthing.DataSource = Barge

        ' ResetBindings(False) makes each source re-read its values without treating the property
        ' list as changed.
        BindHdg.ResetBindings(False)
        BindEasting.ResetBindings(False)
        BindNorthing.ResetBindings(False)

        ' Clearing first is needed because adding a second binding for the same "Text" property
        ' throws.
        TxtCRPHdg.DataBindings.Clear()
        TxtCRPEasting.DataBindings.Clear()
        TxtCRPNorthing.DataBindings.Clear()


        ' With formatting on and the "0.00" format, a heading of 12.3456 shows as "12.35";
        ' OnValidation writes an edited value back to Barge only when the text box validates.
        TxtCRPHdg.DataBindings.Add("Text", BindHdg, "Heading", True, DataSourceUpdateMode.OnValidation, Nothing, "0.00")
        TxtCRPEasting.DataBindings.Add("Text", BindEasting, "EastingRef", True, DataSourceUpdateMode.OnValidation, Nothing, "0.00")
        TxtCRPNorthing.DataBindings.Add("Text", BindNorthing, "NorthingRef", True, DataSourceUpdateMode.OnValidation, Nothing, "0.00")

        BindingSourceMain.DataSource = Barge

        OffsetsBindingSource.ResetBindings(False)
        AnchorsBindingSource.ResetBindings(False)
        TugsBindingSource.ResetBindings(False)

        ' The list is rebuilt from scratch on every call, so repeated calls do not duplicate rows.
        MLBList.Clear()

        For Each Anchor As DefAnchor In Barge.Anchors

            ' Each anchor must have at least 20 MLB entries or the indexing throws; entries beyond
            ' the twentieth are not shown. CInt rounds half to even, so a distance of 12.5 becomes
            ' 12 and 13.5 becomes 14.
            MLBCollec = New MLBClass With {
            .Name = Anchor.Nom,
            .MLB1 = CInt(Anchor.MLB(0).Distance),
            .MLB2 = CInt(Anchor.MLB(1).Distance),
            .MLB3 = CInt(Anchor.MLB(2).Distance),
            .MLB4 = CInt(Anchor.MLB(3).Distance),
            .MLB5 = CInt(Anchor.MLB(4).Distance),
            .MLB6 = CInt(Anchor.MLB(5).Distance),
            .MLB7 = CInt(Anchor.MLB(6).Distance),
            .MLB8 = CInt(Anchor.MLB(7).Distance),
            .MLB9 = CInt(Anchor.MLB(8).Distance),
            .MLB10 = CInt(Anchor.MLB(9).Distance),
            .MLB11 = CInt(Anchor.MLB(10).Distance),
            .MLB12 = CInt(Anchor.MLB(11).Distance),
            .MLB13 = CInt(Anchor.MLB(12).Distance),
            .MLB14 = CInt(Anchor.MLB(13).Distance),
            .MLB15 = CInt(Anchor.MLB(14).Distance),
            .MLB16 = CInt(Anchor.MLB(15).Distance),
            .MLB17 = CInt(Anchor.MLB(16).Distance),
            .MLB18 = CInt(Anchor.MLB(17).Distance),
            .MLB19 = CInt(Anchor.MLB(18).Distance),
            .MLB20 = CInt(Anchor.MLB(19).Distance)
            }

            MLBList.Add(MLBCollec)

        Next

        MLBBindingSource.DataSource = MLBList
        ' Setting the grid's DataSource to Nothing and back makes it rebuild its columns from the
        ' new list.
        DGMlb.DataSource = Nothing
        DGMlb.DataSource = MLBBindingSource

        DGMlb.Columns(0).ReadOnly = True

        ' DataGridViewColumnCollection enumerates as Object, so Col is untyped and the lowercase
        ' "width" call is resolved by late binding.
        For Each Col In DGMlb.Columns
            Col.width = 45
        Next

        ' This needs the grid to have at least eleven columns.
        DGMlb.Columns(10).Width = 45

        ' The first column is read-only and shaded grey, setting it apart from the editable
        ' distance columns.
        DGMlb.Columns(0).DefaultCellStyle.BackColor = Color.LightGray


    End Sub

#End Region


End Class

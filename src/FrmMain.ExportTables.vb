' Builds a DWG drawing of two tables for every step of the mooring pattern and saves it next to
' the user's documents. The handler first stores the live barge into the current step, then draws
' an anchor-position table for each step. Next it scans every step's mid-line buoy distances to
' choose how many buoy slots each row must show, and draws one buoy table per step. Each table is
' a named block built from bottom to top, with a running Y baseline carried across steps so that
' the stacked blocks don't overlap. The temporary drawing and window are then saved and destroyed.
Imports PatternDesigner.Lcad
Imports PatternDesigner.Geodesy
Imports PatternDesigner.NavObjects
Imports System.Math
Imports System.IO

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Private Sub ExportTableToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportTableToolStripMenuItem.Click, TSBtnExportTable.Click
        ' CumLength is the running Y baseline where the next row starts. CumHeight is the Y centre
        ' of the row being drawn, because the rectangle and text calls are placed by their centre.
        ' RowHeight is used only by the buoy tables.
        Dim CumLength As Single = 0
        Dim RowHeight As Single
        Dim CumHeight As Single = 0
        ' Without a step file name there is no base name for the output file, so the export stops
        ' before any drawing is created.
        If StepFileName = "" Then
            MsgBox("File has bot been saved. Anchors and MLB tables cannot be exported" & vbCrLf & "Save your step file before to export tables", MsgBoxStyle.Exclamation, "File not saved")
            Exit Sub
        End If
        ' For example, a StepFileName of "Job1.stp" gives MyDoc\Tables\Job1_Table.dwg; any
        ' existing extension is dropped before "_Table.dwg" is appended.
        Dim TableFile As String = Path.GetFileNameWithoutExtension(StepFileName) & "_Table.dwg"
        TableFile = MyDoc & "\Tables\" & TableFile
        ' The current step slot is refreshed from the live barge first, so that edits not yet
        ' stored in StepList still appear in the exported tables.
        StepList(StepInd) = CopyBarge(Barge)
        ' A drawing and a host window are created only for this export; both are released after
        ' the save at the end of the handler.
        HdlDrawTable = CreateDrawing()
        HdlWndTable = CreateWindow(Me.Handle, 16, GrpTowing.Width, MainMenuBar.Height + ToolStripMain.Height, 1, 1)
        DrwNew(HdlDrawTable, "", HdlWndTable)
        HdlModelTable = PropGetHandle(HdlDrawTable, 539)
        HdlViewTable = PropGetHandle(HdlDrawTable, 517)
        ' Every size and position below is a fraction of this 100-unit table width, so changing it
        ' rescales the whole layout. TextHeight works out to 2 units.
        Dim BlkRectLenght As Single = 100
        Dim TextHeight As Single = BlkRectLenght / 50
        '---------------------------
        ' WRITE ANCHORS TABLE 
        '----------------------------
        Dim BlkInd As Integer
        ' AnchorIndex is shared by both table loops and is recomputed for every row before use.
        Dim AnchorIndex As Integer = 0
        ' One block is made per step, named AnchorTableStep1, AnchorTableStep2 and so on; x + 1 is
        ' evaluated before the & concatenation.
        For x = 0 To StepList.Count - 1
            BlkInd = DrwAddBlock(HdlDrawTable, "AnchorTableStep" & x + 1, 0, 0)
            ' The bottom row of each step block is a full-width, 10-unit footnote box. Its two
            ' explanation lines sit 2.5 units above and below the row centre.
            CumHeight = CumLength + (BlkRectLenght * 0.05)
            BlockAddRect(BlkInd, BlkRectLenght / 2, CumHeight, BlkRectLenght, BlkRectLenght * 0.1, 0, 0)
            BlockAddText2(BlkInd, "LC1 IS THE LENGTH BEFORE BARGE MOVE", BlkRectLenght * 0.5, CumHeight + (0.025 * BlkRectLenght), 4, BlkRectLenght / 50, 1, 0, 0)
            BlockAddText2(BlkInd, "LC2 IS THE LENGTH AFTER BARGE MOVE", BlkRectLenght * 0.5, CumHeight - (0.025 * BlkRectLenght), 4, BlkRectLenght / 50, 1, 0, 0)
            ' The row count comes from the live barge but the data is read from StepList(x), so
            ' every step must hold at least Barge.Anchors.Count anchors.
            For i As Integer = 1 To Barge.Anchors.Count
                CumLength += (BlkRectLenght * 0.1)
                CumHeight = CumLength + (BlkRectLenght * 0.05)
                ' Rows are built upward from the last anchor to the first, so A1 ends up at the
                ' top, just under the column headers. With 3 anchors, i = 1, 2, 3 gives indices 2,
                ' 1, 0.
                AnchorIndex = Barge.Anchors.Count - (i - 1) - 1
                'draw anchor name
                BlockAddRect(BlkInd, BlkRectLenght * 0.15, CumHeight, BlkRectLenght * 0.3, BlkRectLenght * 0.1, 0, 0)
                'draw anchor E
                BlockAddRect(BlkInd, BlkRectLenght * 0.4, CumHeight, BlkRectLenght * 0.2, BlkRectLenght * 0.1, 0, 0)
                'draw anchor Y
                BlockAddRect(BlkInd, BlkRectLenght * 0.6, CumHeight, BlkRectLenght * 0.2, BlkRectLenght * 0.1, 0, 0)
                'draw Menas 
                BlockAddRect(BlkInd, BlkRectLenght * 0.85, CumHeight, BlkRectLenght * 0.3, BlkRectLenght * 0.1, 0, 0)
                ' The name cell is drawn for every anchor, connected or not; the label is "A"
                ' followed by the 1-based index.
                BlockAddText2(BlkInd, "A" & AnchorIndex + 1, BlkRectLenght * 0.15, CumHeight, 4, TextHeight, 1, 0, 0)
                ' Only a connected anchor shows coordinates and line length. Easting and northing
                ' are rounded to whole units by the "0" format.
                If StepList(x).Anchors(AnchorIndex).Connected Then            ' SCRIVE I DATI DELL'ACHORE X, Y E MEAN
                    BlockAddText2(BlkInd, Format(StepList(x).Anchors(AnchorIndex).Easting, "0"), BlkRectLenght * 0.4, CumHeight, 4, TextHeight, 1, 0, 0)
                    BlockAddText2(BlkInd, Format(StepList(x).Anchors(AnchorIndex).Northing, "0"), BlkRectLenght * 0.6, CumHeight, 4, TextHeight, 1, 0, 0)
                    ' AndAlso keeps StepList(x + 1) from being read on the last step. The cell
                    ' then shows "this step / next step" length, which is the LC1/LC2 pair named
                    ' in the footnote.
                    If x < StepList.Count - 1 AndAlso StepList(x + 1).Anchors(AnchorIndex).Connected Then        ' SCRIVE MEAN SE ANCORA CONNESSA IN ENTRAMBI GLI STEP
                        BlockAddText2(BlkInd, Format(StepList(x).Anchors(AnchorIndex).Range, "0") & "/" & Format(StepList(x + 1).Anchors(AnchorIndex).Range, "0"), BlkRectLenght * 0.85, CumHeight, 4, TextHeight, 1, 0, 0)
                    Else
                        ' This branch covers the last step, or an anchor that is dropped in the
                        ' next step, so only the current length is shown.
                        BlockAddText2(BlkInd, Format(StepList(x).Anchors(AnchorIndex).Range, "0"), BlkRectLenght * 0.85, CumHeight, 4, TextHeight, 1, 0, 0)
                    End If
                Else ' SCRIVE NOT USED
                    ' A disconnected anchor fills all three data cells with NOT USED.
                    BlockAddText2(BlkInd, "NOT USED", BlkRectLenght * 0.4, CumHeight, 4, TextHeight, 1, 0, 0)
                    BlockAddText2(BlkInd, "NOT USED", BlkRectLenght * 0.6, CumHeight, 4, TextHeight, 1, 0, 0)
                    BlockAddText2(BlkInd, "NOT USED", BlkRectLenght * 0.85, CumHeight, 4, TextHeight, 1, 0, 0)
                End If
            Next
            ' LINE DETAILS TITLES ETC...
            CumLength += BlkRectLenght * 0.1
            ' The ANCHOR and length cells in the header are 15 units tall, spanning both header
            ' lines. The easting and northing cells below are split into two 7.5-unit halves.
            CumHeight = CumLength + (BlkRectLenght * 0.075)
            BlockAddRect(BlkInd, BlkRectLenght * 0.15, CumHeight, BlkRectLenght * 0.3, BlkRectLenght * 0.15, 0, 0)  'riquadro anchor name
            BlockAddText2(BlkInd, "ANCHOR", BlkRectLenght * 0.15, CumHeight, 4, TextHeight, 1, 0, 0)
            BlockAddRect(BlkInd, BlkRectLenght * 0.85, CumHeight, BlkRectLenght * 0.3, BlkRectLenght * 0.15, 0, 0)  'riquadro field 
            ' This centre is the lower half of the header band, holding the individual EASTING and
            ' NORTHING cells.
            CumHeight = CumLength + (BlkRectLenght * 0.0375)
            BlockAddRect(BlkInd, BlkRectLenght * 0.4, CumHeight, BlkRectLenght * 0.2, BlkRectLenght * 0.075, 0, 0)


            BlockAddRect(BlkInd, BlkRectLenght * 0.6, CumHeight, BlkRectLenght * 0.2, BlkRectLenght * 0.075, 0, 0)

            BlockAddText2(BlkInd, "EASTING", BlkRectLenght * 0.4, CumHeight, 4, TextHeight, 1, 0, 0)
            BlockAddText2(BlkInd, "NORTHING", BlkRectLenght * 0.6, CumHeight, 4, TextHeight, 1, 0, 0)
            ' LC1/LC2 is written in the lower half of the tall length cell, under the LENGHT (m)
            ' caption placed on the next line of the header.
            BlockAddText2(BlkInd, "LC1/LC2", BlkRectLenght * 0.85, CumHeight, 4, TextHeight, 1, 0, 0)

            ' The upper half of the header holds one 40-unit cell spanning both coordinate columns
            ' (x 30 to 70). The length caption gets no new rectangle because the tall cell drawn
            ' earlier already encloses it.
            CumLength += BlkRectLenght * 0.075
            CumHeight = CumLength + (BlkRectLenght * 0.0375)
            BlockAddRect(BlkInd, BlkRectLenght * 0.5, CumHeight, BlkRectLenght * 0.4, BlkRectLenght * 0.075, 0, 0)
            BlockAddText2(BlkInd, "UTM COORDINATES", BlkRectLenght * 0.5, CumHeight, 4, TextHeight, 1, 0, 0)
            BlockAddText2(BlkInd, "LENGHT (m)", BlkRectLenght * 0.85, CumHeight, 4, TextHeight, 1, 0, 0)


            ' A full-width water-depth row sits above the header; its text is a fixed string.
            CumLength += BlkRectLenght * 0.075
            CumHeight = CumLength + (BlkRectLenght * 0.05)
            BlockAddRect(BlkInd, BlkRectLenght * 0.5, CumHeight, BlkRectLenght, BlkRectLenght * 0.1, 0, 0)
            BlockAddText2(BlkInd, "WD = Unknown", BlkRectLenght * 0.5, CumHeight, 4, TextHeight, 1, 0, 0)

            CumLength += BlkRectLenght * 0.1
            ' This is the title row, the topmost row of the step block.
            CumHeight = CumLength + (BlkRectLenght * 0.05)
            BlockAddRect(BlkInd, BlkRectLenght * 0.5, CumHeight, BlkRectLenght, BlkRectLenght * 0.1, 0, 0)
            BlockAddText2(BlkInd, "ANCHOR LINE DETAILS - STEP " & x + 1, BlkRectLenght * 0.5, CumHeight, 4, TextHeight, 1, 0, 0)
            ' The step advances by 15 units, the 10-unit title plus a 5-unit gap. For 3 anchors, a
            ' block covers y 0 to 75 and the next step's block starts at 80.
            CumLength += BlkRectLenght * 0.15
            ' Every block reference is inserted at the same point, so the vertical spacing between
            ' steps comes only from CumLength carrying over between iterations.
            BlockAddBlockRef(HdlModelTable, BlkInd, 0, 0, 1, 0)
            ' The views are regenerated after each block is added, before the next step is built.
            DrwRegenViews(HdlDrawTable, 0)
        Next
        '------------------------------end writing  the  anchors table (journal of pattern)
        '----------------------------
        ' WRITE MLB TABLE 
        '----------------------------
        Dim MlbSpace1, MlbSpace2, MlbSpace3, MlbSpace4 As Single
        ' mlbCount starts at 0 and ends as the highest zero-based buoy index with a positive
        ' distance across all steps and anchors. Index 0 never raises it, and an all-zero pattern
        ' leaves it at 0.
        Dim mlbCount, MlbRowNo As Integer

        For x = 0 To StepList.Count - 1
            ' This scan walks each step's own anchor list. Each anchor's MLB array must hold at
            ' least NumberMaxOfMLB entries.
            For y = 0 To StepList(x).Anchors.Count - 1
                For z = 0 To NumberMaxOfMLB - 1
                    If StepList(x).Anchors(y).MLB(z).Distance > 0 And z > mlbCount Then
                        mlbCount = z
                    End If
                Next
            Next
        Next
        ' The highest used index sets how many buoy slots each row shows, in groups of five per
        ' text line. Index 7 (MLB8) falls in "> 4", giving 10 slots on two lines at 2/3 and 1/3 of
        ' the row height. Index 15 (MLB16) gives 20 slots on four lines.
        Select Case mlbCount
            Case Is > 14
                MlbRowNo = 20
                MlbSpace1 = 0.8
                MlbSpace2 = 0.6
                MlbSpace3 = 0.4
                MlbSpace4 = 0.2
            Case Is > 9
                MlbRowNo = 15
                MlbSpace1 = 0.75
                MlbSpace2 = 0.5
                MlbSpace3 = 0.25
                MlbSpace4 = 0
            Case Is > 4
                MlbRowNo = 10
                MlbSpace1 = 2 / 3
                MlbSpace2 = 1 / 3
                MlbSpace3 = 0
                MlbSpace4 = 0
            ' A zero spacing value later switches off the matching group of five slots. MLB(0) to
            ' MLB(4) are always printed.
            Case Else
                MlbRowNo = 5
                MlbSpace1 = 0.5
                MlbSpace2 = 0
                MlbSpace3 = 0
                MlbSpace4 = 0
        End Select
        '-----------------------
        CumLength = 0
        ' CumLength is reset just above, so the buoy blocks stack from y = 0 again. They sit in
        ' their own column to the right of the anchor tables instead of above them.
        CumHeight = 0
        Dim MlbStepIndex As Integer
        For x = 0 To StepList.Count - 1
            ' One block is made per step, named MLBTableStep1 and so on. Its rows use the same
            ' bottom-to-top anchor order as the anchor table.
            MlbStepIndex = DrwAddBlock(HdlDrawTable, "MLBTableStep" & x + 1, 0, 0)
            For i As Integer = 1 To Barge.Anchors.Count
                AnchorIndex = Barge.Anchors.Count - (i - 1) - 1
                ' Rows are 10 units tall for up to 10 slots and 20 units for 15 or 20 slots, so
                ' that three or four text lines fit.
                If MlbRowNo <= 10 Then RowHeight = 0.1 * BlkRectLenght Else RowHeight = 0.2 * BlkRectLenght
                ' Every x position is offset by 110, which is the anchor table width plus a
                ' 10-unit gap. The line-name cell spans x 110 to 130, and the five 16-unit buoy
                ' columns are centred at 138, 154, 170, 186 and 202, ending at 210.
                BlockAddRect(MlbStepIndex, BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.1), CumLength + RowHeight / 2, BlkRectLenght * 0.2, RowHeight, 0, 0)
                BlockAddRect(MlbStepIndex, BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.28), CumLength + RowHeight / 2, BlkRectLenght * 0.16, RowHeight, 0, 0)
                BlockAddRect(MlbStepIndex, BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.44), CumLength + RowHeight / 2, BlkRectLenght * 0.16, RowHeight, 0, 0)
                BlockAddRect(MlbStepIndex, BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.6), CumLength + RowHeight / 2, BlkRectLenght * 0.16, RowHeight, 0, 0)
                BlockAddRect(MlbStepIndex, BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.76), CumLength + RowHeight / 2, BlkRectLenght * 0.16, RowHeight, 0, 0)
                BlockAddRect(MlbStepIndex, BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.92), CumLength + RowHeight / 2, BlkRectLenght * 0.16, RowHeight, 0, 0)
                ' The line label uses the same 1-based anchor number as the anchor table, with an
                ' L prefix.
                BlockAddText2(MlbStepIndex, "L" & AnchorIndex + 1, BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.1), CumLength + RowHeight / 2, 4, TextHeight, 1, 0, 0)
                ' Distances are written with CStr, so they are not rounded the way the anchor
                ' coordinates are. The first five buoys share the top text line at MlbSpace1 of
                ' the row height.
                BlockAddText2(MlbStepIndex, CStr(StepList(x).Anchors(AnchorIndex).MLB(0).Distance), BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.28), CumLength + RowHeight * MlbSpace1, 4, TextHeight, 1, 0, 0)
                BlockAddText2(MlbStepIndex, CStr(StepList(x).Anchors(AnchorIndex).MLB(1).Distance), BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.44), CumLength + RowHeight * MlbSpace1, 4, TextHeight, 1, 0, 0)
                BlockAddText2(MlbStepIndex, CStr(StepList(x).Anchors(AnchorIndex).MLB(2).Distance), BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.6), CumLength + RowHeight * MlbSpace1, 4, TextHeight, 1, 0, 0)
                BlockAddText2(MlbStepIndex, CStr(StepList(x).Anchors(AnchorIndex).MLB(3).Distance), BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.76), CumLength + RowHeight * MlbSpace1, 4, TextHeight, 1, 0, 0)
                BlockAddText2(MlbStepIndex, CStr(StepList(x).Anchors(AnchorIndex).MLB(4).Distance), BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.92), CumLength + RowHeight * MlbSpace1, 4, TextHeight, 1, 0, 0)
                ' Each later group of five is printed only when its line is enabled. The MLB array
                ' must hold at least MlbRowNo entries, because with 20 slots indices up to 19 are
                ' read for every anchor, connected or not.
                If MlbSpace2 > 0 Then
                    BlockAddText2(MlbStepIndex, CStr(StepList(x).Anchors(AnchorIndex).MLB(5).Distance), BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.28), CumLength + RowHeight * MlbSpace2, 4, TextHeight, 1, 0, 0)
                    BlockAddText2(MlbStepIndex, CStr(StepList(x).Anchors(AnchorIndex).MLB(6).Distance), BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.44), CumLength + RowHeight * MlbSpace2, 4, TextHeight, 1, 0, 0)
                    BlockAddText2(MlbStepIndex, CStr(StepList(x).Anchors(AnchorIndex).MLB(7).Distance), BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.6), CumLength + RowHeight * MlbSpace2, 4, TextHeight, 1, 0, 0)
                    BlockAddText2(MlbStepIndex, CStr(StepList(x).Anchors(AnchorIndex).MLB(8).Distance), BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.76), CumLength + RowHeight * MlbSpace2, 4, TextHeight, 1, 0, 0)
                    BlockAddText2(MlbStepIndex, CStr(StepList(x).Anchors(AnchorIndex).MLB(9).Distance), BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.92), CumLength + RowHeight * MlbSpace2, 4, TextHeight, 1, 0, 0)
                End If
                If MlbSpace3 > 0 Then
                    BlockAddText2(MlbStepIndex, CStr(StepList(x).Anchors(AnchorIndex).MLB(10).Distance), BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.28), CumLength + RowHeight * MlbSpace3, 4, TextHeight, 1, 0, 0)
                    BlockAddText2(MlbStepIndex, CStr(StepList(x).Anchors(AnchorIndex).MLB(11).Distance), BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.44), CumLength + RowHeight * MlbSpace3, 4, TextHeight, 1, 0, 0)
                    BlockAddText2(MlbStepIndex, CStr(StepList(x).Anchors(AnchorIndex).MLB(12).Distance), BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.6), CumLength + RowHeight * MlbSpace3, 4, TextHeight, 1, 0, 0)
                    BlockAddText2(MlbStepIndex, CStr(StepList(x).Anchors(AnchorIndex).MLB(13).Distance), BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.76), CumLength + RowHeight * MlbSpace3, 4, TextHeight, 1, 0, 0)
                    BlockAddText2(MlbStepIndex, CStr(StepList(x).Anchors(AnchorIndex).MLB(14).Distance), BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.92), CumLength + RowHeight * MlbSpace3, 4, TextHeight, 1, 0, 0)
                End If
                If MlbSpace4 > 0 Then
                    BlockAddText2(MlbStepIndex, CStr(StepList(x).Anchors(AnchorIndex).MLB(15).Distance), BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.28), CumLength + RowHeight * MlbSpace4, 4, TextHeight, 1, 0, 0)
                    BlockAddText2(MlbStepIndex, CStr(StepList(x).Anchors(AnchorIndex).MLB(16).Distance), BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.44), CumLength + RowHeight * MlbSpace4, 4, TextHeight, 1, 0, 0)
                    BlockAddText2(MlbStepIndex, CStr(StepList(x).Anchors(AnchorIndex).MLB(17).Distance), BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.6), CumLength + RowHeight * MlbSpace4, 4, TextHeight, 1, 0, 0)
                    BlockAddText2(MlbStepIndex, CStr(StepList(x).Anchors(AnchorIndex).MLB(18).Distance), BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.76), CumLength + RowHeight * MlbSpace4, 4, TextHeight, 1, 0, 0)
                    BlockAddText2(MlbStepIndex, CStr(StepList(x).Anchors(AnchorIndex).MLB(19).Distance), BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.92), CumLength + RowHeight * MlbSpace4, 4, TextHeight, 1, 0, 0)
                End If
                ' Each anchor row advances the baseline by its own height.
                CumLength += RowHeight
            Next
            ' scrive il blocco mlb -----------------------------------------------------
            If MlbRowNo <= 10 Then RowHeight = 0.15 * BlkRectLenght Else RowHeight = 0.25 * BlkRectLenght
            ' The MOORING LINE header cell is 5 units taller than a data row (15 or 25). It spans
            ' both the buoy label row and the 5-unit caption row above it; its two words sit at
            ' 2/3 and 1/3 of that height.
            BlockAddRect(MlbStepIndex, BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.1), CumLength + (RowHeight / 2), BlkRectLenght * 0.2, RowHeight, 0, 0)
            BlockAddText2(MlbStepIndex, "MOORING", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.1), CumLength + 2 * RowHeight / 3, 4, TextHeight, 1, 0, 0)
            BlockAddText2(MlbStepIndex, "LINE", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.1), CumLength + RowHeight / 3, 4, TextHeight, 1, 0, 0)
            ' The buoy label cells go back to the data-row height, so their MLB1 to MLB20 captions
            ' line up with the distance values in the same columns.
            If MlbRowNo <= 10 Then RowHeight = 0.1 * BlkRectLenght Else RowHeight = 0.2 * BlkRectLenght
            BlockAddRect(MlbStepIndex, BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.28), CumLength + RowHeight / 2, BlkRectLenght * 0.16, RowHeight, 0, 0)
            BlockAddRect(MlbStepIndex, BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.44), CumLength + RowHeight / 2, BlkRectLenght * 0.16, RowHeight, 0, 0)
            BlockAddRect(MlbStepIndex, BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.6), CumLength + RowHeight / 2, BlkRectLenght * 0.16, RowHeight, 0, 0)
            BlockAddRect(MlbStepIndex, BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.76), CumLength + RowHeight / 2, BlkRectLenght * 0.16, RowHeight, 0, 0)
            BlockAddRect(MlbStepIndex, BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.92), CumLength + RowHeight / 2, BlkRectLenght * 0.16, RowHeight, 0, 0)
            ' The labels reuse the same spacing fractions, so each caption sits directly above its
            ' distance in the rows below.
            BlockAddText2(MlbStepIndex, "MLB1", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.28), CumLength + RowHeight * MlbSpace1, 4, TextHeight, 1, 0, 0)
            BlockAddText2(MlbStepIndex, "MLB2", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.44), CumLength + RowHeight * MlbSpace1, 4, TextHeight, 1, 0, 0)
            BlockAddText2(MlbStepIndex, "MLB3", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.6), CumLength + RowHeight * MlbSpace1, 4, TextHeight, 1, 0, 0)
            BlockAddText2(MlbStepIndex, "MLB4", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.76), CumLength + RowHeight * MlbSpace1, 4, TextHeight, 1, 0, 0)
            BlockAddText2(MlbStepIndex, "MLB5", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.92), CumLength + RowHeight * MlbSpace1, 4, TextHeight, 1, 0, 0)
            If MlbSpace2 > 0 Then
                BlockAddText2(MlbStepIndex, "MLB6", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.28), CumLength + RowHeight * MlbSpace2, 4, TextHeight, 1, 0, 0)
                BlockAddText2(MlbStepIndex, "MLB7", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.44), CumLength + RowHeight * MlbSpace2, 4, TextHeight, 1, 0, 0)
                BlockAddText2(MlbStepIndex, "MLB8", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.6), CumLength + RowHeight * MlbSpace2, 4, TextHeight, 1, 0, 0)
                BlockAddText2(MlbStepIndex, "MLB9", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.76), CumLength + RowHeight * MlbSpace2, 4, TextHeight, 1, 0, 0)
                BlockAddText2(MlbStepIndex, "MLB10", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.92), CumLength + RowHeight * MlbSpace2, 4, TextHeight, 1, 0, 0)
            End If
            If MlbSpace3 > 0 Then
                BlockAddText2(MlbStepIndex, "MLB11", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.28), CumLength + RowHeight * MlbSpace3, 4, TextHeight, 1, 0, 0)
                BlockAddText2(MlbStepIndex, "MLB12", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.44), CumLength + RowHeight * MlbSpace3, 4, TextHeight, 1, 0, 0)
                BlockAddText2(MlbStepIndex, "MLB13", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.6), CumLength + RowHeight * MlbSpace3, 4, TextHeight, 1, 0, 0)
                BlockAddText2(MlbStepIndex, "MLB14", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.76), CumLength + RowHeight * MlbSpace3, 4, TextHeight, 1, 0, 0)
                BlockAddText2(MlbStepIndex, "MLB15", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.92), CumLength + RowHeight * MlbSpace3, 4, TextHeight, 1, 0, 0)
            End If
            If MlbSpace4 > 0 Then
                BlockAddText2(MlbStepIndex, "MLB16", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.28), CumLength + RowHeight * MlbSpace4, 4, TextHeight, 1, 0, 0)
                BlockAddText2(MlbStepIndex, "MLB17", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.44), CumLength + RowHeight * MlbSpace4, 4, TextHeight, 1, 0, 0)
                BlockAddText2(MlbStepIndex, "MLB18", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.6), CumLength + RowHeight * MlbSpace4, 4, TextHeight, 1, 0, 0)
                BlockAddText2(MlbStepIndex, "MLB19", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.76), CumLength + RowHeight * MlbSpace4, 4, TextHeight, 1, 0, 0)
                BlockAddText2(MlbStepIndex, "MLB20", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.92), CumLength + RowHeight * MlbSpace4, 4, TextHeight, 1, 0, 0)
            End If
            ' The baseline moves up by the label-row height only, leaving the top 5 units of the
            ' taller MOORING LINE cell beside the caption row that follows.
            CumLength += RowHeight
            RowHeight = BlkRectLenght * 0.05
            ' This 80-unit cell is centred at 170 and spans x 130 to 210, exactly covering the
            ' five buoy columns.
            BlockAddRect(MlbStepIndex, BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.6), CumLength + RowHeight / 2, BlkRectLenght * 0.8, RowHeight, 0, 0)
            BlockAddText2(MlbStepIndex, "MLB DISTANCES FROM ANCHORS", BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.6), CumLength + RowHeight / 2, 4, TextHeight, 1, 0, 0)
            CumLength += RowHeight
            RowHeight = BlkRectLenght * 0.1
            ' The 100-unit title cell spans x 110 to 210, the full width of the buoy table.
            BlockAddRect(MlbStepIndex, BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.5), CumLength + RowHeight / 2, BlkRectLenght, RowHeight, 0, 0)

            BlockAddText2(MlbStepIndex, "MID LINE BUOYS DETAILS - STEP " & x + 1, BlkRectLenght + (BlkRectLenght * 0.1) + (BlkRectLenght * 0.5), CumLength + RowHeight / 2, 4, TextHeight, 1, 0, 0)
            ' Adding 1.5 row heights (15) leaves a 5-unit gap. For 3 anchors with 10 slots or
            ' fewer, a block covers y 0 to 55 and the next starts at 60.
            CumLength += RowHeight * 1.5
            ' As with the anchor tables, every buoy block is referenced at the same point and
            ' separated only by the running baseline.
            BlockAddBlockRef(HdlModelTable, MlbStepIndex, 0, 0, 1, 0)
            DrwRegenViews(HdlDrawTable, 0)

        Next

        ' All blocks for every step of both tables go into the single file built at the start of
        ' the handler.
        DrwSave(HdlDrawTable, TableFile, 0, 0)

        ' The temporary window and drawing are destroyed only after the save, so nothing of the
        ' export is left open in the form.
        DeleteWindow(HdlWndTable)
        DeleteDrawing(HdlDrawTable)
        ' The confirmation shows only the file name, and the folder as MyDoc plus \Tables.
        MsgBox("Anchors and MLB tables have been exported in " & MyDoc & "\Tables folder" & vbCrLf & "File is named : " & Path.GetFileName(TableFile), MsgBoxStyle.Information, "Tables exported")
    End Sub

End Class

Imports System.IO
Imports System.Math
Imports NavObjects
Imports PGGeodesy

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Root of every registry path in this class: each read and write appends a subkey such as
    ''' "Options", "Boats\Barge" or "Anchors\Anchor1", which is why the constant ends with a
    ''' backslash.
    ''' </summary>
    Private Const RegKey As String = "HKEY_CURRENT_USER\Software\PatternDesigner\"

    ''' <summary>
    ''' The order of steps matters. Options are read before the layers are made, because layer
    ''' colours and widths come from them. The window exists before DrwNew attaches the drawing to
    ''' it. Boats are read before their handles are made. LoadingForm stays True until the first
    ''' DrawGraph has run.
    ''' </summary>
    Private Sub FrmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadingForm = True
        ' The caption is chosen after CheckDongle, from DemoMode as it stands at that point.
        CheckDongle(True)
        Me.Text = If(DemoMode, "Pattern Designer - Demo version", "Pattern Designer")

        'Folders the program reads and writes in
        For Each Folder In {"", "\Steps", "\Tables", "\ExportFiles", "\Runlines", "\DisplayLines", "\OffsetsAndFairleads"}
            ' CreateDirectory does nothing for a folder that already exists, so this runs safely
            ' at each start; the empty suffix makes MyDoc itself.
            Directory.CreateDirectory(MyDoc & Folder)
        Next

        ' One calculator serves the form and the modules.
        GeoCalc = Declarations.GeoCalc
        ' ConnexionPoints is filled from the barge offsets further down and becomes the list
        ' offered by column 5 of the tugs grid.
        ConnexionPoints = New List(Of String)
        ' The six selection radio buttons, kept together in one list.
        ListSelectionMode = New List(Of RadioButton) From {OpSelectBarge, OpSelectBargeAnchors, OpSelectBargeTugs, OpSelectBargeAnchorsTugs, OpSelectAnchor, OpSelectTug}
        BindHdg = New BindingSource
        BindEasting = New BindingSource
        BindNorthing = New BindingSource
        Runlines = New List(Of DefRunline)
        Curseur = New RunlineCursor
        MLBList = New List(Of MLBClass)
        CursorOrigin = New GeoPoint
        CursorMouse = New GeoPoint
        CstColorEnable = Color.White
        CstColorDisable = Color.LightGray
        CstColorNeutral = Color.WhiteSmoke
        ' This must run before the layers and text styles below, which take their colours, widths
        ' and font name from the values read here.
        ReadOptionsInRegistry()

        'Drawing, map window, layers, line type, text styles and MLB symbol
        HdlDrawMain = CreateDrawing()
        ' The window starts at 1x1, placed at the right and top of the towing group; the Resize
        ' handler called on the next line gives it its real size at once.
        HdlWndMain = CreateWindow(Me.Handle, 16, GrpTowing.Right, GrpTowing.Top, 1, 1)
        FrmMain_Resize(Me, EventArgs.Empty)
        ' The drawing is attached to the window here; the model and view handles can only be read
        ' after this call.
        DrwNew(HdlDrawMain, "", HdlWndMain)
        HdlModelMain = PropGetHandle(HdlDrawMain, 539)
        HdlViewMain = PropGetHandle(HdlDrawMain, 517)
        ' This line type is the one named "Dashed" that DrawGraph and
        ' UpdateGraphicWithConstantOptions give to anchor lines whose Dashed flag is set.
        HdlLineTypeDashed = DrwAddLinetype(HdlDrawMain, "Dashed", "__ __ __", "A,10,-5")
        ' Layer names matter, because PutText, PutLine, DrawGraph and HideCursor move entities by
        ' name: "Coordinates", "AnchorLines", "TugLines", "MLB", "Cursor" and "Hidden" must match
        ' the names given here. Showing and hiding is done by moving an entity to or from
        ' "Hidden".
        HdlLayerBoats = DrwAddLayer(HdlDrawMain, "Boats", ColorTranslator.ToWin32(Color.Black), 0, 0)
        HdlLayerAnchorLine = DrwAddLayer(HdlDrawMain, "AnchorLines", ColorTranslator.ToWin32(AnchorLineColor), 0, AnchorLineWidth)
        HdlLayerMLB = DrwAddLayer(HdlDrawMain, "MLB", ColorTranslator.ToWin32(AnchorLineColor), 0, 0)
        HdlLayerTugLine = DrwAddLayer(HdlDrawMain, "TugLines", ColorTranslator.ToWin32(TugLineColor), 0, TugLineWidth)
        HdlLayerCoordinates = DrwAddLayer(HdlDrawMain, "Coordinates", ColorTranslator.ToWin32(PositionFontColor), 0, 0)
        HdlLayerRunline = DrwAddLayer(HdlDrawMain, "Runlines", ColorTranslator.ToWin32(RunlinesColor), 0, RunlinesWidth)
        HdlLayerGhost = DrwAddLayer(HdlDrawMain, "Ghost", ColorTranslator.ToWin32(GhostColor), 0, GhostWidth)
        HdlLayerDisplayLines = DrwAddLayer(HdlDrawMain, "Displayline", ColorTranslator.ToWin32(Color.Gray), 0, 0)
        HdlLayerCursor = DrwAddLayer(HdlDrawMain, "Cursor", ColorTranslator.ToWin32(Color.Black), 0, 0)
        ' The layer named "Hidden" is held in HdlLayerCache; entities parked on it keep their
        ' handles, so DrawGraph can move them back later without creating them again.
        HdlLayerCache = DrwAddLayer(HdlDrawMain, "Hidden", ColorTranslator.ToWin32(Color.Black), 0, 0)
        ' Two text styles share the one font name; the scaled and fixed text entities are kept
        ' apart by these styles.
        HdlStyle = DrwAddTextStyle(HdlDrawMain, "Scaled", PositionFont.Name)
        HdlFTStyle = DrwAddTextStyle(HdlDrawMain, "Fixed", PositionFont.Name)
        ' The background is written again by UpdateGraphicWithConstantOptions whenever the options
        ' are applied.
        PropPutInt(HdlDrawMain, 414, ColorTranslator.ToWin32(MapViewBackgroundColor))
        ' The MLB symbol is a single circle of radius 1 at the block origin; each MLB entity is
        ' sized separately with MLBSize in UpdateGraphicWithConstantOptions.
        HdlMLBDef = DrwAddBlock(HdlDrawMain, "MLB", 0, 0)
        BlockAddCircle(HdlMLBDef, 0, 0, 1, -1)

        ' The procedures are kept in fields so they live as long as the form.
        EventMouseMove = AddressOf MapView_MouseMove
        EventMouseDown = AddressOf MapView_MouseDown
        EventMouseUp = AddressOf MapView_MouseUp
        EventMouseDblClk = AddressOf MapView_MouseDblClk
        EventKeyDown = AddressOf MapView_KeyDown
        EventRegen = AddressOf MapView_Regen
        ' Each of the six procedures is registered in turn, and events are enabled only once all
        ' of them are set.
        SetEventProc(EventMouseMove)
        SetEventProc(EventMouseDown)
        SetEventProc(EventMouseUp)
        SetEventProc(EventMouseDblClk)
        SetEventProc(EventKeyDown)
        SetEventProc(EventRegen)
        EventsEnable(-1)

        'Barge, anchors and tugs where the registry puts them
        Read_Barge_Anchors_Tugs_In_Registry()
        ' The shapes are read after the registry has loaded Barge and its tugs, and before the
        ' handles are created.
        ReadBoatShapes()
        CreateHandles_Anchors_MLB_Tugs_Cursor()
        ' The connection points are the names of every barge offset, in list order, so they follow
        ' the fairleads, the CRP and the user offsets as Barge.Offsets holds them.
        For Each Item As DefBasicOffset In Barge.Offsets
            ConnexionPoints.Add(Item.Nom)
        Next
        ' The tugs grid column is taken by its fixed index 5.
        CType(Me.DGTugs.Columns(5), DataGridViewComboBoxColumn).DataSource = ConnexionPoints

        ' The step list is reset to a single step holding a CopyBarge of the loaded barge, and
        ' StepInd 0 points at it.
        StepList.Clear()
        StepList.Add(CopyBarge(Barge))
        StepInd = 0
        ' The MLB grid binds again when its window is made, which drops the column settings that
        ' Update_Binding gives; its window is made first.
        Dim MLBGridWindow As IntPtr = DGMlb.Handle
        Update_Binding()
        ' StepInd counts from 0 and the caption from 1, so after load it reads "Step 1 of 1".
        GrpTowing.Text = String.Format("Towing steps definition - Step {0} of {1}", StepInd + 1, StepList.Count)

        ' TempoDisplayLines is only a staging list: each line read from the registry is opened on
        ' the map, and the list is then emptied.
        ReadDisplayLinesInRegistry()
        For Each DisplayLine In TempoDisplayLines
            OpenDisplayLine(DisplayLine)
        Next
        TempoDisplayLines.Clear()

        ' The barge selection mode is the starting mode.
        OpSelectBarge.Checked = True
        ' The view opens on a 2000 m square centred on the CRP; with the CRP at E 110000 N 110000,
        ' it spans 109000 to 111000 on both axes.
        WndZoomRect(HdlWndMain, Barge.EastingRef - 1000, Barge.NorthingRef - 1000, Barge.EastingRef + 1000, Barge.NorthingRef + 1000)
        DrawGraph()
        LoadingForm = False
    End Sub

    ''' <summary>
    ''' A registry value under Software\PatternDesigner\Key, or DefaultValue when it is missing.
    ''' </summary>
    Private Function RegValue(ByVal Key As String, ByVal Name As String, ByVal DefaultValue As Object) As Object
        ' GetValue returns Nothing when either the key or the name is missing, and the
        ' two-argument If then yields DefaultValue. The stored object comes back as it was stored,
        ' so each caller converts it with CBool, CInt, CSng or CStr.
        Dim Value As Object = My.Computer.Registry.GetValue(RegKey & Key, Name, Nothing)
        Return If(Value, DefaultValue)
    End Function

    ''' <summary>
    ''' Reads back every option that the options dialog, the menu toggles and the export dialogs
    ''' write to the registry.
    ''' </summary>
    Private Sub ReadOptionsInRegistry()
        ' Each option falls back to a default when it is absent. For colours, widths, fonts and
        ' MLBSize that default is the field's current value, so those fields keep what they held
        ' until the options are saved.
        AutoCenter = CBool(RegValue("Options", "AutoCenter", False))
        FixedFont.Used = CBool(RegValue("Options", "Use fixed font", False))
        DisplayCRPCoord = CBool(RegValue("Options", "Display CRP coordinates", True))
        DisplayAnchorCoord = CBool(RegValue("Options", "Display anchor coordinates", True))
        DisplayTugCoord = CBool(RegValue("Options", "Display tug coordinates", False))
        DisplayAnchorLenghtBrg = CBool(RegValue("Options", "Display anchor length", True))
        DisplayMLBDistance = CBool(RegValue("Options", "Display MLB distance", False))
        DisplayBargeHeading = CBool(RegValue("Options", "Display barge heading", True))
        DisplayGhosts = CBool(RegValue("Options", "Display ghosts", False))
        ' The menu and toolbar checks mirror the fields just read, so the menus open in the stored
        ' state.
        AutoCenterMenu.Checked = AutoCenter
        UseFixedFontMenu.Checked = FixedFont.Used
        TSBtnFixedFont.Checked = FixedFont.Used
        ' The two font toolbar buttons are set as opposites, so exactly one of them is checked.
        TSBtnScaldFont.Checked = Not FixedFont.Used
        DisplayCRPCoordinatesMenu.Checked = DisplayCRPCoord
        DisplayAnchorCoordinatesMenu.Checked = DisplayAnchorCoord
        DisplayTugCoordinatesMenu.Checked = DisplayTugCoord
        DisplayAnchorLinesLengthbearingMenu.Checked = DisplayAnchorLenghtBrg
        DisplayMLBDistanceMenu.Checked = DisplayMLBDistance
        DisplayBargesHeadingMenu.Checked = DisplayBargeHeading
        DisplayallStepsMenu.Checked = DisplayGhosts

        ' Colours are stored as ARGB integers and rebuilt with FromArgb, the inverse of ToArgb;
        ' for example, opaque black is -16777216.
        AnchorLineColor = Color.FromArgb(CInt(RegValue("Options", "Anchor line color", AnchorLineColor.ToArgb)))
        ' The widths come back as integers and are cast to the CstLineWidth enumeration.
        AnchorLineWidth = CType(CInt(RegValue("Options", "Anchor line width", AnchorLineWidth)), CstLineWidth)
        TugLineColor = Color.FromArgb(CInt(RegValue("Options", "Tug line color", TugLineColor.ToArgb)))
        TugLineWidth = CType(CInt(RegValue("Options", "Tug line width", TugLineWidth)), CstLineWidth)
        RunlinesColor = Color.FromArgb(CInt(RegValue("Options", "Runlines color", RunlinesColor.ToArgb)))
        RunlinesWidth = CType(CInt(RegValue("Options", "Runlines width", RunlinesWidth)), CstLineWidth)
        GhostColor = Color.FromArgb(CInt(RegValue("Options", "Ghost color", GhostColor.ToArgb)))
        ' The ghost width goes through CByte, so the stored value must lie between 0 and 255.
        GhostWidth = CByte(RegValue("Options", "Ghost width", GhostWidth))
        MapViewBackgroundColor = Color.FromArgb(CInt(RegValue("Options", "Background color", MapViewBackgroundColor.ToArgb)))
        PositionFontColor = Color.FromArgb(CInt(RegValue("Options", "Font color", PositionFontColor.ToArgb)))
        ' A new Font is built on each start; PositionFont must already exist, because its name and
        ' size serve as the defaults.
        PositionFont = New Font(CStr(RegValue("Options", "Font name", PositionFont.Name)), CSng(RegValue("Options", "Font size", PositionFont.Size)))
        ' The scale factors multiply FixedFont.Size in UpdateGraphicWithConstantOptions; with a
        ' size of 10 and a factor of 1.5, those texts get 15.
        FixedFont.Size = CSng(RegValue("Options", "Fixed Font size", 10))
        FixedFont.HeadingFontScaleFactor = CSng(RegValue("Options", "Heading font scale factor", 1))
        FixedFont.AnchorNameFontScaleFactor = CSng(RegValue("Options", "Anchor name font scale factor", 1))
        FixedFont.RangeBrgFontScaleFactor = CSng(RegValue("Options", "Range bearing font scale factor", 1))
        FixedFont.MLBFontScaleFactor = CSng(RegValue("Options", "MLB font scale factor", 1))
        ConfirmMove = CBool(RegValue("Options", "Confirm move", True))
        CheckMoveSpecificRangeBearing = CBool(RegValue("Options", "Confirm move by specific range/bearing", True))
        CheckMoveSpecificKp = CBool(RegValue("Options", "Confirm move to specific Kp", True))
        MLBSize = CSng(RegValue("Options", "MLB Radius", MLBSize))

        ' The export choices live under their own subkeys. Picture widths default to 1000 for
        ' single steps and per-step pictures, and to 3000 for the global picture.
        ExportSingle.Wpt = CBool(RegValue("Export single step", "Export WPT", True))
        ExportSingle.Dwg = CBool(RegValue("Export single step", "Export DWG", False))
        ExportSingle.Jpg = CBool(RegValue("Export single step", "Export JPG", False))
        ExportSingle.IncludeDisplayLine = CBool(RegValue("Export single step", "Export DWG With Display", False))
        ExportSingle.JpgSize = CInt(RegValue("Export single step", "Picture width", 1000))

        ExportMulti.WptBarge = CBool(RegValue("Export multi steps", "Export WPT Barge", True))
        ExportMulti.WptTug = CBool(RegValue("Export multi steps", "Export WPT Tug", False))
        ExportMulti.WptAnchor = CBool(RegValue("Export multi steps", "Export WPT Anchors", True))
        ExportMulti.TxtAnchor = CBool(RegValue("Export multi steps", "Export TXT Anchors", False))
        ExportMulti.RlxBarge = CBool(RegValue("Export multi steps", "Export Runline Barge", False))
        ExportMulti.RlxTug = CBool(RegValue("Export multi steps", "Export Runline Tug", False))
        ExportMulti.DwgPerStep = CBool(RegValue("Export multi steps", "Export DWG per step", False))
        ExportMulti.IncludeDisplayInDwgPerStep = CBool(RegValue("Export multi steps", "Export DWG per step with Display", False))
        ExportMulti.DwgGlobal = CBool(RegValue("Export multi steps", "Export DWG Global", False))
        ExportMulti.IncludeDisplayInDwgGlobal = CBool(RegValue("Export multi steps", "Export DWG Global with Display", False))
        ExportMulti.PngPerStep = CBool(RegValue("Export multi steps", "Export JPG per step", False))
        ExportMulti.PngGlobal = CBool(RegValue("Export multi steps", "Export Jpg Global", False))
        ExportMulti.PngSize = CInt(RegValue("Export multi steps", "Picture width", 1000))
        ExportMulti.PngSizeGlobal = CInt(RegValue("Export multi steps", "Picture width global", 3000))
    End Sub

    ''' <summary>
    ''' Writes back what Read_Barge_Anchors_Tugs_In_Registry and Read_Fairleads_Offsets_Anchors
    ''' read, so the next start shows the same barge, anchors, MLB and tugs.
    ''' </summary>
    Public Sub SaveInRegistry()
        ' The key names count from 1 while the lists count from 0, so key i is written from
        ' element i - 1; the second tug is written to "Boats\Towing tug2" from Tugs(1).
        Dim i, j As Integer
        With My.Computer.Registry
            .SetValue(RegKey & "Boats\Barge", "Easting", Barge.EastingRef)
            .SetValue(RegKey & "Boats\Barge", "Northing", Barge.NorthingRef)
            .SetValue(RegKey & "Boats\Barge", "Heading", Barge.Heading)
            ' The shape is written between the barge position and the tugs.
            WriteShapeInRegistry()
            ' The tug count is stored so that a reader knows how many "Towing tugN" keys to
            ' expect.
            .SetValue(RegKey & "Boats\Towing tugs", "Number", Barge.Tugs.Count)
            For i = 1 To Barge.Tugs.Count
                With Barge.Tugs(i - 1)
                    ' The inner With replaces the target of the outer one, so a bare .SetValue
                    ' here would refer to the tug; the full My.Computer.Registry path is therefore
                    ' needed.
                    My.Computer.Registry.SetValue(RegKey & "Boats\Towing tug" & i, "Range", .Range)
                    My.Computer.Registry.SetValue(RegKey & "Boats\Towing tug" & i, "Relative Bearing", .BearingRelative)
                    My.Computer.Registry.SetValue(RegKey & "Boats\Towing tug" & i, "Heading", .Heading)
                    My.Computer.Registry.SetValue(RegKey & "Boats\Towing tug" & i, "Connected", .Connected)
                    My.Computer.Registry.SetValue(RegKey & "Boats\Towing tug" & i, "Connected object index", .ConnectedObjectIndex)
                End With
            Next
            .SetValue(RegKey & "Fairleads", "Number", Barge.Fairleads.Count)
            For i = 1 To Barge.Fairleads.Count
                .SetValue(RegKey & "Fairleads\Fairlead" & i, "dX", Barge.Fairleads(i - 1).dX)
                .SetValue(RegKey & "Fairleads\Fairlead" & i, "dY", Barge.Fairleads(i - 1).dY)
            Next
            ' Each anchor writes its MLB distances to numbered subkeys below its own key; for
            ' example, the second MLB of the first anchor goes to "Anchors\Anchor1\MLB2".
            For i = 1 To Barge.Anchors.Count
                .SetValue(RegKey & "Anchors\Anchor" & i, "Range", Barge.Anchors(i - 1).Range)
                .SetValue(RegKey & "Anchors\Anchor" & i, "Relative Bearing", Barge.Anchors(i - 1).BearingRelative)
                .SetValue(RegKey & "Anchors\Anchor" & i, "Connected", Barge.Anchors(i - 1).Connected)
                .SetValue(RegKey & "Anchors\Anchor" & i, "Dashed", Barge.Anchors(i - 1).Dashed)
                For j = 1 To Barge.Anchors(i - 1).MLB.Count
                    .SetValue(RegKey & "Anchors\Anchor" & i & "\MLB" & j, "Range", Barge.Anchors(i - 1).MLB(j - 1).Distance)
                Next
            Next
            ' The offsets of the user come after the fairleads and the CRP.
            .SetValue(RegKey & "Offsets", "Number", Max(0, Barge.Offsets.Count - Barge.Fairleads.Count - 1))
            ' With 4 fairleads and 7 offsets, Number is 7 - 4 - 1 = 2; i runs from 5 to 6 and j
            ' from 1 to 2, so Offsets(5) and Offsets(6) become Offset1 and Offset2. Max(0, ...)
            ' keeps Number at 0 when the list holds no user offsets.
            For i = Barge.Fairleads.Count + 1 To Barge.Offsets.Count - 1
                j = i - Barge.Fairleads.Count
                .SetValue(RegKey & "Offsets\Offset" & j, "Name", Barge.Offsets(i).Nom)
                .SetValue(RegKey & "Offsets\Offset" & j, "dX", Barge.Offsets(i).dX)
                .SetValue(RegKey & "Offsets\Offset" & j, "dY", Barge.Offsets(i).dY)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Makes the block definitions of the barge and of each tug, and their ghosts, from their
    ''' shape files. A file that cannot be read gets the default outline, and its name goes into
    ''' MissingShape.
    ''' </summary>
    Private Sub ReadBoatShapes()
        ' The list is emptied first, so it names only the files that failed in this run.
        MissingShape = ""
        ' The barge takes boat index 0 and tug i takes i + 1; the blocks are named "Boat0",
        ' "Boat0Ghost", "Boat1" and so on. CByte(i + 1) limits this to fewer than 255 tugs.
        Barge.Shape.HdlBlockDef = ShapeBlock(Barge.Shape, 0, False)
        Barge.Shape.HdlBlockGhostDef = ShapeBlock(Barge.Shape, 0, True)
        For i As Integer = 0 To Barge.Tugs.Count - 1
            Barge.Tugs(i).Shape.HdlBlockDef = ShapeBlock(Barge.Tugs(i).Shape, CByte(i + 1), False)
            Barge.Tugs(i).Shape.HdlBlockGhostDef = ShapeBlock(Barge.Tugs(i).Shape, CByte(i + 1), True)
        Next
    End Sub

    ''' <summary>
    ''' The shape file's extension decides how the block is made. A .shp file is read with
    ''' ReadShapeFile, and a .dxf or .dwg file is added as a block file under ShapeName. Any other
    ''' extension, an empty name, or a zero block id falls through to a default outline made under
    ''' the same name.
    ''' </summary>
    Private Function ShapeBlock(ByVal Shape As GraphObjectFromFile, ByVal BoatIndex As Byte, ByVal Ghost As Boolean) As Integer
        Dim ShapeName As String = "Boat" & BoatIndex.ToString & If(Ghost, "Ghost", "")
        Dim BlockId As Integer = 0
        ' LCase lets ".SHP" or ".Dwg" match as well.
        Select Case LCase(Path.GetExtension(Shape.LongName))
            Case ".shp"
                BlockId = ReadShapeFile(Shape, HdlDrawMain, BoatIndex, Ghost)
            Case ".dxf", ".dwg"
                ' ShortName is set only for drawing files, from the file name without its
                ' extension.
                Shape.ShortName = Path.GetFileNameWithoutExtension(Shape.LongName)
                BlockId = DrwAddBlockFile(HdlDrawMain, ShapeName, Shape.LongName, -1, HdlWndMain)
        End Select
        If BlockId <> 0 Then Return BlockId

        ' Each failed file is added once, on a new line, so the ghost call for the same file does
        ' not list it twice; an empty file name is never listed.
        If Shape.LongName <> "" AndAlso Not MissingShape.Contains(Shape.LongName) Then MissingShape &= vbCrLf & Shape.LongName
        ' Any object already holding this name is deleted first, leaving the name free for the
        ' default block.
        DrwDeleteObject(HdlDrawMain, DrwGetObjectByName(HdlDrawMain, 5, ShapeName))
        BlockId = DrwAddBlock(HdlDrawMain, ShapeName, 0, 0)
        ' Index 0 is the barge, and every other index is a tug.
        If BoatIndex = 0 Then
            'Default barge: a 40x100m rectangle
            BlockAddRect(BlockId, 0, 0, 40, 100, 0, -1)
        Else
            'Default tug: the 14x60m outline of the vessels dialog
            Dim HdlPline As Integer = BlockAddPolyline(BlockId, 0, -1, -1)
            ' The seven vertices run from the stern corners at y = 0, 7 m either side of the
            ' centre line, up to the bow point at y = 60. The loop bound 6 must follow the row
            ' count if rows are added.
            Dim Vertices(,) As Integer = {{-7, 0}, {-7, 50}, {-5, 55}, {0, 60}, {5, 55}, {7, 50}, {7, 0}}
            For i As Integer = 0 To 6
                PlineAddVer(HdlPline, 0, Vertices(i, 0), Vertices(i, 1))
            Next
        End If
        Return BlockId
    End Function

    ''' <summary>
    ''' Puts a text at X, Y on the Coordinates layer, or on the Hidden layer when it is not shown.
    ''' </summary>
    Private Sub PutText(ByVal Hdl As Integer, ByVal Text As String, ByVal X As Double, ByVal Y As Double, ByVal Shown As Boolean)
        ' The text, its position and its layer are set by name; hiding moves the text to "Hidden"
        ' rather than deleting it, so the handle stays valid for the next call.
        PropPutStr(Hdl, 3106, Text)
        PropPutFloat(Hdl, 3100, X)
        PropPutFloat(Hdl, 3101, Y)
        PropPutStr(Hdl, 3013, If(Shown, "Coordinates", "Hidden"))
    End Sub

    ''' <summary>
    ''' Both end points are written before the layer is set; callers hide a line by collapsing it
    ''' onto one point and sending it to "Hidden".
    ''' </summary>
    Private Sub PutLine(ByVal Hdl As Integer, ByVal X1 As Double, ByVal Y1 As Double, ByVal X2 As Double, ByVal Y2 As Double, ByVal Layer As String)
        PropPutFloat(Hdl, 3100, X1)
        PropPutFloat(Hdl, 3101, Y1)
        PropPutFloat(Hdl, 3102, X2)
        PropPutFloat(Hdl, 3103, Y2)
        PropPutStr(Hdl, 3013, Layer)
    End Sub

    ''' <summary>
    ''' Puts every entity made by CreateHandles_Anchors_MLB_Tugs_Cursor where the current Barge
    ''' says, shows the texts that the annotation options ask for, draws the ghosts of the other
    ''' steps when "Display all steps" is on, and redraws the map.
    ''' </summary>
    Public Sub DrawGraph()
        ' HdlModelMain stays 0 until FrmMain_Load has read it, so any call made before then
        ' returns without touching the drawing.
        If HdlModelMain = 0 Then Exit Sub
        ' Applies a typed heading or a placed offset before anything is drawn.
        Barge.IsDirty = True
        ' The boxes and grids show the barge as it now is; a barge that was replaced is bound anew.
        If BindingSourceMain.DataSource IsNot Barge Then Update_Binding()
        ' ReadValue pulls each box's first binding from its source, so values changed in code
        ' appear in the boxes; the grids are then repainted.
        For Each Box In {TxtCRPHdg, TxtCRPEasting, TxtCRPNorthing}
            Box.DataBindings(0).ReadValue()
        Next
        For Each Grid In {DGOffsets, DGAnchors, DGTugs}
            Grid.Invalidate()
        Next
        ' Fixed chooses between two sets of text entities: the scaled ones (HdlCoordE, HdlCoordN,
        ' HdlInfoLine) and the fixed ones (the HdlFT handles). Each pair of PutText calls shows at
        ' most one set. Names and the heading always use fixed entities.
        Dim Fixed As Boolean = FixedFont.Used
        Dim E As Double = Barge.EastingRef
        Dim N As Double = Barge.NorthingRef

        'Barge
        PropPutFloat(Barge.Shape.HdlRef, 3100, E)
        PropPutFloat(Barge.Shape.HdlRef, 3101, N)
        PropPutFloat(Barge.Shape.HdlRef, 3105, Barge.HeadingCad)
        ' The scaled easting sits at the CRP and the northing two font sizes below it; with a font
        ' size of 5, that is 10 units lower. The fixed form puts both on two lines of one text.
        PutText(Barge.HdlCoordE, "E " & Format(E, "0.00"), E, N, DisplayCRPCoord And Not Fixed)
        PutText(Barge.HdlCoordN, "N " & Format(N, "0.00"), E, N - 2 * PositionFont.Size, DisplayCRPCoord And Not Fixed)
        PutText(Barge.HdlFTCoord, "E " & Format(E, "0.00") & vbCrLf & "N " & Format(N, "0.00"), E, N, DisplayCRPCoord And Fixed)
        ' The heading is shown whenever its option is on, whatever the font mode.
        PutText(Barge.HdlFTHdg, "Hdg " & Format(Barge.Heading, "0.00") & "°", E, N + 2 * PositionFont.Size, DisplayBargeHeading)
        ' An empty barge name is not shown.
        PutText(Barge.HdlFTName, Barge.Nom, E, N + 4 * PositionFont.Size, Barge.Nom <> "")

        'Anchors, their lines and MLB
        For Each Anchor As DefAnchor In Barge.Anchors
            Dim AE As Double = Anchor.Easting
            Dim AN As Double = Anchor.Northing
            ' A connected anchor draws its line from its connected object to the anchor; an
            ' unconnected one has its line collapsed onto the anchor and moved to "Hidden".
            If Anchor.Connected Then
                PutLine(Anchor.HdlLine, Anchor.ConnectedObject.Easting, Anchor.ConnectedObject.Northing, AE, AN, "AnchorLines")
            Else
                PutLine(Anchor.HdlLine, AE, AN, AE, AN, "Hidden")
            End If
            ' Dashed anchors use the "Dashed" line type added in FrmMain_Load.
            PropPutStr(Anchor.HdlLine, 3010, If(Anchor.Dashed, "Dashed", "Continuous"))
            PropPutFloat(Anchor.HdlCircle, 3100, AE)
            PropPutFloat(Anchor.HdlCircle, 3101, AN)
            PutText(Anchor.HdlCoordE, "E " & Format(AE, "0.0"), AE, AN, DisplayAnchorCoord And Not Fixed)
            PutText(Anchor.HdlCoordN, "N " & Format(AN, "0.0"), AE, AN - 2 * PositionFont.Size, DisplayAnchorCoord And Not Fixed)
            PutText(Anchor.HdlFTCoord, "E " & Format(AE, "0.0") & vbCrLf & "N " & Format(AN, "0.0"), AE, AN, DisplayAnchorCoord And Fixed)
            ' A range of 250.04 and a bearing of 45.26 give "250.0m / 45.3°".
            Dim InfoLine As String = Format(Anchor.Range, "0.0") & "m / " & Format(Anchor.BearingTrue, "0.0") & "°"
            ' The info text sits at the middle of the anchor line. An unconnected anchor falls
            ' back to its own position, but its info text is hidden in that case anyway.
            Dim MidE As Double = (AE + If(Anchor.Connected, Anchor.ConnectedObject.Easting, AE)) / 2
            Dim MidN As Double = (AN + If(Anchor.Connected, Anchor.ConnectedObject.Northing, AN)) / 2
            PutText(Anchor.HdlInfoLine, InfoLine, MidE, MidN, DisplayAnchorLenghtBrg And Anchor.Connected And Not Fixed)
            PutText(Anchor.HdlFTInfoLine, InfoLine, MidE, MidN, DisplayAnchorLenghtBrg And Anchor.Connected And Fixed)
            ' Anchor names are shown in every mode.
            PutText(Anchor.HdlFTName, Anchor.Nom, AE, AN + 2 * PositionFont.Size, True)
            For Each MLB As DefMLB In Anchor.MLB
                ' An MLB stands Distance from its anchor towards the fairlead, and is shown only
                ' between the anchor and the fairlead.
                Dim Shown As Boolean = Anchor.Connected And MLB.Distance > 0 And MLB.Distance < Anchor.Range
                Dim XMLB, YMLB As Double
                ' The MLB point is placed MLB.Distance from the anchor along the reversed bearing;
                ' a bearing of 90 becomes 270. The sum is passed as it stands, so 200 + 180 gives
                ' 380.
                GeoCalc.CalcP2FromP1dXdYBrg(AE, AN, XMLB, YMLB, 0, MLB.Distance, Anchor.BearingTrue + 180, True)
                PropPutFloat(MLB.Hdl, 3100, XMLB)
                PropPutFloat(MLB.Hdl, 3101, YMLB)
                ' Hidden MLBs are still given their position, so showing them later needs only the
                ' layer change.
                PropPutStr(MLB.Hdl, 3013, If(Shown, "MLB", "Hidden"))
                PutText(MLB.HdlFTRange, Format(MLB.Distance, "0") & "m", XMLB, YMLB, Shown And DisplayMLBDistance)
            Next
        Next

        'Tugs and their lines
        For Each Tug As DefTug In Barge.Tugs
            Dim TE As Double = Tug.EastingRef
            Dim TN As Double = Tug.NorthingRef
            ' The tug shape sits at the tug reference point and turns with HeadingCad, in the same
            ' way as the barge shape above.
            PropPutFloat(Tug.Shape.HdlRef, 3100, TE)
            PropPutFloat(Tug.Shape.HdlRef, 3101, TN)
            PropPutFloat(Tug.Shape.HdlRef, 3105, Tug.HeadingCad)
            ' Tug lines follow the same rule as anchor lines: drawn from the connected object when
            ' connected, otherwise collapsed and hidden.
            If Tug.Connected Then
                PutLine(Tug.HdlLine, Tug.ConnectedObject.Easting, Tug.ConnectedObject.Northing, TE, TN, "TugLines")
            Else
                PutLine(Tug.HdlLine, TE, TN, TE, TN, "Hidden")
            End If
            PutText(Tug.HdlCoordE, "E " & Format(TE, "0.0"), TE, TN, DisplayTugCoord And Not Fixed)
            PutText(Tug.HdlCoordN, "N " & Format(TN, "0.0"), TE, TN - 2 * PositionFont.Size, DisplayTugCoord And Not Fixed)
            PutText(Tug.HdlFTCoord, "E " & Format(TE, "0.0") & vbCrLf & "N " & Format(TN, "0.0"), TE, TN, DisplayTugCoord And Fixed)
            ' Tug names are shown in every mode.
            PutText(Tug.HdlFTName, Tug.Nom, TE, TN + 2 * PositionFont.Size, True)
        Next

        'Ghosts of the other steps
        If DisplayGhosts Then
            RefreshGhost()
        Else
            LayerClear(HdlLayerGhost, 0)
        End If

        ' Entity changes reach the screen only after the views are regenerated and the window is
        ' redrawn.
        DrwRegenViews(HdlDrawMain, 0)
        WndRedraw(HdlWndMain)
    End Sub

    ''' <summary>
    ''' Applies the option values (text sizes, MLB size, background) to the drawing.
    ''' </summary>
    Private Sub UpdateGraphicWithConstantOptions()
        ' Only sizes, the anchor line type, the MLB size and the background are set here;
        ' positions and visibility belong to DrawGraph. Scaled texts take PositionFont.Size, and
        ' fixed texts take FixedFont.Size times a factor for their kind. The anchor-name factor
        ' also applies to the barge and tug names; for example, a size of 10 with a range-bearing
        ' factor of 0.8 gives 8.
        Dim Scaled As Double = PositionFont.Size
        Dim Fixed As Double = FixedFont.Size
        PropPutFloat(HdlCursorText, 3107, Scaled)
        For Each Hdl In {Barge.HdlCoordE, Barge.HdlCoordN}
            PropPutFloat(Hdl, 3107, Scaled)
        Next
        PropPutFloat(Barge.HdlFTCoord, 3107, Fixed)
        PropPutFloat(Barge.HdlFTHdg, 3107, Fixed * FixedFont.HeadingFontScaleFactor)
        PropPutFloat(Barge.HdlFTName, 3107, Fixed * FixedFont.AnchorNameFontScaleFactor)
        For Each Anchor As DefAnchor In Barge.Anchors
            For Each Hdl In {Anchor.HdlCoordE, Anchor.HdlCoordN, Anchor.HdlInfoLine}
                PropPutFloat(Hdl, 3107, Scaled)
            Next
            PropPutFloat(Anchor.HdlFTCoord, 3107, Fixed)
            PropPutFloat(Anchor.HdlFTInfoLine, 3107, Fixed * FixedFont.RangeBrgFontScaleFactor)
            PropPutFloat(Anchor.HdlFTName, 3107, Fixed * FixedFont.AnchorNameFontScaleFactor)
            ' The same line-type rule as in DrawGraph is applied here, so dashed anchors keep
            ' their look after the options change.
            PropPutStr(Anchor.HdlLine, 3010, If(Anchor.Dashed, "Dashed", "Continuous"))
            For Each MLB As DefMLB In Anchor.MLB
                PropPutFloat(MLB.Hdl, 3535, MLBSize)
                PropPutFloat(MLB.HdlFTRange, 3107, Fixed * FixedFont.MLBFontScaleFactor)
            Next
        Next
        For Each Tug As DefTug In Barge.Tugs
            For Each Hdl In {Tug.HdlCoordE, Tug.HdlCoordN}
                PropPutFloat(Hdl, 3107, Scaled)
            Next
            PropPutFloat(Tug.HdlFTCoord, 3107, Fixed)
            PropPutFloat(Tug.HdlFTName, 3107, Fixed * FixedFont.AnchorNameFontScaleFactor)
        Next
        PropPutInt(HdlDrawMain, 414, ColorTranslator.ToWin32(MapViewBackgroundColor))
    End Sub

    Private Sub FrmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The map fills the client area right of the towing group, above the status bar.
        WndResize(HdlWndMain, GrpTowing.Right, GrpTowing.Top, Me.ClientSize.Width - GrpTowing.Right, StatusStripMain.Top - GrpTowing.Top)
    End Sub

    Private Sub FrmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing by the title bar asks the same question as Exit in the File menu.
        If Not CloseFromMenu AndAlso FileDirty And StepList.Count > 1 And Not DemoMode Then
            If MsgBox("Do you want to save the actual steps before to exit PatternDesigner ?", CType(MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, MsgBoxStyle), "Steps definition not saved") = MsgBoxResult.Yes Then
                SaveStepToolStripMenu_Click(sender, e)
            End If
        End If
    End Sub

#Region "Map view events"
    ''' <summary>
    ''' Shows the cursor position, its range and bearing from the barge CRP and, with a runline
    ''' selected, its Kp and DOL; the cursor line, arc and text follow it while CursorON.
    ''' </summary>
    Private Function MapView_MouseMove(ByVal hWnd As Integer, ByVal Button As Integer, ByVal Flags As Integer, ByVal X As Double, ByVal Y As Double) As Integer
        ' The range and bearing are always measured from the barge CRP and recomputed on each
        ' move; OriginE and OriginN keep copies of that origin for other code.
        CursorMouse.Easting = X
        CursorMouse.Northing = Y
        CursorOrigin.Easting = Barge.EastingRef
        CursorOrigin.Northing = Barge.NorthingRef
        OriginE = CursorOrigin.Easting
        OriginN = CursorOrigin.Northing
        GeoCalc.CalcDistBrgFromP1P2(OriginE, OriginN, X, Y, CursorDist, CursorBrg, True)
        StaBarLblCursor.Text = String.Format("E {0:0.00}  N {1:0.00}", X, Y)
        StaBarLblRangeBrg.Text = String.Format("Range {0:0.0}m  Brg {1:0.0}°", CursorDist, CursorBrg)
        ' Kp and DOL are shown only while at least one runline exists and one is selected;
        ' otherwise the label is emptied.
        If Runlines.Count > 0 AndAlso Curseur.SelectedRunline IsNot Nothing Then
            Curseur.EastingRef = X
            Curseur.NorthingRef = Y
            Curseur.CalcKP_DOL_DAL(False, 0)
            StaBarLblDolKp.Text = String.Format("Kp {0:0.0000}  DOL {1:0.0}m", Curseur.Kp, Curseur.DOL)
        Else
            StaBarLblDolKp.Text = ""
        End If
        ' CursorON is set only by a left button press. The line runs from the CRP to the mouse,
        ' the arc is centred on the CRP with the range as its value, and the text reads, for
        ' example, "152.3m - 47.0".
        If CursorON Then
            PutLine(HdlCursorLine, OriginE, OriginN, X, Y, "Cursor")
            PropPutFloat(HdlCursorArc, 3100, OriginE)
            PropPutFloat(HdlCursorArc, 3101, OriginN)
            PropPutFloat(HdlCursorArc, 3104, CursorDist)
            PutText(HdlCursorText, Format(CursorDist, "0.0") & "m - " & Format(CursorBrg, "0.0"), X, Y, True)
            PropPutStr(HdlCursorArc, 3013, "Cursor")
            PropPutStr(HdlCursorText, 3013, "Cursor")
            WndRedraw(HdlWndMain)
        End If
        Return 0
    End Function

    Private Function MapView_MouseDown(ByVal hWnd As Integer, ByVal Button As Integer, ByVal Flags As Integer, ByVal X As Double, ByVal Y As Double) As Integer
        ' Only the left button starts the cursor; the immediate MouseMove call draws it at the
        ' point where the button went down.
        If Button = MouseButtons.Left Then
            CursorON = True
            MapView_MouseMove(hWnd, Button, Flags, X, Y)
        End If
        Return 0
    End Function

    Private Function MapView_MouseUp(ByVal hWnd As Integer, ByVal Button As Integer, ByVal Flags As Integer, ByVal X As Double, ByVal Y As Double) As Integer
        ' Releasing any button hides the cursor line, arc and text.
        HideCursor()
        Return 0
    End Function

    Private Function MapView_KeyDown(ByVal hWnd As Integer, ByVal KeyCode As Integer, ByVal Flags As Integer) As Integer
        ' Escape hides the cursor as well.
        If KeyCode = Keys.Escape Then HideCursor()
        Return 0
    End Function

    Private Function MapView_Regen(ByVal hWnd As Integer) As Integer
        ' There is no work to do on regeneration; the procedure is registered so that all six
        ' handlers are set.
        Return 0
    End Function

    Private Sub HideCursor()
        ' The three cursor entities are parked on "Hidden", keeping their handles for the next
        ' press.
        CursorON = False
        For Each Hdl In {HdlCursorLine, HdlCursorArc, HdlCursorText}
            PropPutStr(Hdl, 3013, "Hidden")
        Next
        WndRedraw(HdlWndMain)
    End Sub

    ''' <summary>
    ''' Double click on map view to move what the selection buttons choose to the clicked point:
    ''' the barge CRP in the barge modes (anchors and tugs as MoveChilds says), else the anchor or
    ''' the tug of the grid's current row.
    ''' </summary>
    Private Function MapView_MouseDblClk(ByVal hWnd As Integer, ByVal Button As Integer, ByVal Flags As Integer, ByVal X As Double, ByVal Y As Double) As Integer
        ' MovingObjectsInProcess blocks a second double click while one is being handled, for
        ' example while the confirm box is open. Finally clears it on every exit, including each
        ' early Return inside the Try.
        HideCursor()
        If MovingObjectsInProcess Or WizardOn Then Return 0
        MovingObjectsInProcess = True
        Try
            If ConfirmMove AndAlso MsgBox(String.Format("Do you want to move the selection to E {0:0.00} N {1:0.00} ?", X, Y), vbQuestion + vbYesNo, "Confirm move") = MsgBoxResult.No Then Return 0
            If OpSelectAnchor.Checked Then
                ' The grid's current row index is used as the list index, so grid rows must follow
                ' the order of Barge.Anchors; with no current row, nothing moves. The tug branch
                ' works the same way.
                If DGAnchors.CurrentRow Is Nothing Then Return 0
                StoreForUndo(UndoClass.CstAction.Move, "Move anchor")
                With Barge.Anchors(DGAnchors.CurrentRow.Index)
                    .Easting = X
                    .Northing = Y
                    ' The anchor and tug branches set NeedRefresh to NortheastChanged after moving
                    ' the object.
                    .NeedRefresh = DefAnchor.cstRefreshNeeded.NortheastChanged
                End With
            ElseIf OpSelectTug.Checked Then
                If DGTugs.CurrentRow Is Nothing Then Return 0
                StoreForUndo(UndoClass.CstAction.Move, "Move tug")
                With Barge.Tugs(DGTugs.CurrentRow.Index)
                    .EastingRef = X
                    .NorthingRef = Y
                    .NeedRefresh = DefTug.cstRefreshNeeded.NortheastChanged
                End With
            Else
                ' In demo mode, the barge modes accept only points from 100000 to 120000 on both
                ' axes; an easting of 125000 is refused. The anchor and tug moves are not checked.
                If DemoMode AndAlso (X > 120000 Or X < 100000 Or Y > 120000 Or Y < 100000) Then
                    MsgBox("Pattern Designer is in Demo mode." & vbCrLf &
                        "In this mode barge coordinates must be between 100000 and 120000 (for easting and northing)", vbInformation, "Move not allowed in demo mode")
                    Return 0
                End If
                ' StoreForUndo runs before the values change, so the undo entry is taken from the
                ' state before the move.
                StoreForUndo(UndoClass.CstAction.Move, "Change barge coordinates")
                Barge.EastingRef = X
                Barge.NorthingRef = Y
                Barge.IsDirty = True
            End If
            ' After any move, the new positions are saved to the registry, the map is redrawn, and
            ' the caption gets a trailing "*" after the step file name.
            SaveInRegistry()
            DrawGraph()
            FileDirty = True
            Me.Text = If(DemoMode, "Pattern Designer - Demo version - ", "Pattern Designer - ") & StepFileName & "*"
        Finally
            MovingObjectsInProcess = False
        End Try
        Return 0
    End Function
#End Region

    ''' <summary>
    ''' The offsets, anchors and tugs grids take their lists again from the barge now bound, since a
    ''' child BindingSource, and a grid bound to it, do not always follow a new data source.
    ''' </summary>
    Private Sub BindingSourceMain_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BindingSourceMain.DataSourceChanged
        ' Only a DefBarge source is handled. Each grid's DataSource must be a BindingSource,
        ' because the CType below requires it.
        If Not TypeOf BindingSourceMain.DataSource Is DefBarge Then Exit Sub
        Dim Bound As DefBarge = CType(BindingSourceMain.DataSource, DefBarge)
        Dim Lists As New Dictionary(Of DataGridView, Object) From {{DGOffsets, Bound.Offsets}, {DGAnchors, Bound.Anchors}, {DGTugs, Bound.Tugs}}
        For Each Grid In Lists.Keys
            ' Each grid is detached first, then its child source is cleared together with its
            ' DataMember and given the barge's list, and only then is the grid attached again.
            Dim Child As BindingSource = CType(Grid.DataSource, BindingSource)
            Grid.DataSource = Nothing
            Child.DataSource = Nothing
            Child.DataMember = ""
            Child.DataSource = Lists(Grid)
            Grid.DataSource = Child
        Next
    End Sub

#Region "Tabs"
    Private Sub TabCtrlBoat_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabCtrlBoat.Selecting
        ' While the runline wizard runs, the tabs stay where it put them.
        If WizardOn Then e.Cancel = True
    End Sub

    Private Sub TabCtrlBoat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabCtrlBoat.SelectedIndexChanged
        ' Opening the Anchors or Tugs tab picks that single-object mode; a barge mode stays when
        ' the Barge tab is opened.
        If TabCtrlBoat.SelectedTab Is TabPage1 Then OpSelectAnchor.Checked = True
        ' With no tugs, opening the Tugs tab leaves the selection mode unchanged.
        If TabCtrlBoat.SelectedTab Is TabPage2 AndAlso Barge.Tugs.Count > 0 Then OpSelectTug.Checked = True
    End Sub
#End Region

End Class

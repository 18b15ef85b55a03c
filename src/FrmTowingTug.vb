' Edits the barge and its towing tugs. Each page of TabCtrlBoat stands for one vessel: page 0 is
' the barge and page n is tug n. ListBoats holds the matching objects at the same indexes, so
' BoatSelected indexes both. A drawing window beside the tabs previews the selected vessel,
' rebuilt on each tab change from a .shp file, a .dxf/.dwg block file or a default outline. Edits
' stay in ListBoats until OK, which writes them to the current user's registry, rereads the step
' list from MemoFile.xml, removes, appends or trims tugs in every step to match the pages, and
' saves the list back.
Imports System.IO
Imports NavObjects

Public Class FrmTowingTug

    ''' <summary>
    ''' Stays True until Load ends, so the tab events raised while Load adds pages and selects page
    ''' 0 do nothing.
    ''' </summary>
    Private FormLoading As Boolean = True
    ''' <summary>
    ''' Raised only while the last page is being removed, when ListBoats no longer has an entry at
    ''' BoatSelected for Deselecting to save into.
    ''' </summary>
    Private DeleteLastTug As Boolean = False
    ''' <summary>
    ''' Index of the current page and of its entry in ListBoats; being a Byte, it can address
    ''' indexes up to 255.
    ''' </summary>
    Private BoatSelected As Byte = 0
    Private RefreshingTab As Boolean = True
    ''' <summary>
    ''' FormClosing cancels every close until BtnOK or BtnCancel sets this.
    ''' </summary>
    Private CloseWithButton As Boolean = False

    ''' <summary>
    ''' Index 0 is TempoBarge and index n is tug n; typed Object, so Nom, Shape and the handles are
    ''' reached by late binding, which is why member-name casing varies below.
    ''' </summary>
    Private ListBoats As New List(Of Object)
    ''' <summary>
    ''' Working barge from FrmMain.CopyBarge(Barge); BtnOK checks its Tugs against ListBoats to find
    ''' which tugs were deleted here.
    ''' </summary>
    Private TempoBarge As New DefBarge

    ''' <summary>
    ''' Any close not started by BtnOK or BtnCancel is cancelled; a permitted close calls
    ''' EventsEnable(-1) and then FrmMain.RefreshSelectMode.
    ''' </summary>
    Private Sub FrmTowingTug_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If CloseWithButton = False Then
            e.Cancel = True
            Exit Sub
        End If

        EventsEnable(-1)

        FrmMain.RefreshSelectMode()
    End Sub

    Private Sub FrmTowingTugs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any drawing left from an earlier opening is deleted before a new one is created and
        ' bound to a child window of this form.
        DeleteDrawing(HdlDrawBoat)
        HdlDrawBoat = CreateDrawing()
        ' The window sits right of the tab control and matches its height: with a 300-wide tab
        ' control on an 800-wide form it starts at x = 330 and is 460 wide.
        HdlWndBoat = CreateWindow(Me.Handle, 16, TabCtrlBoat.Width + 30, TabCtrlBoat.Location.Y, Me.Width - (TabCtrlBoat.Width + 40), TabCtrlBoat.Height)
        DrwNew(HdlDrawBoat, "", HdlWndBoat)
        ' These handles belong to the current drawing and must be reread whenever DrwNew rebuilds
        ' it, as the Selected handler does.
        HdlModelBoat = PropGetHandle(HdlDrawBoat, 539)
        HdlViewBoat = PropGetHandle(HdlDrawBoat, 517)

        'Pon configure l'équipage déjà entré pour chaque barge
        Dim lp As Integer

        ' Pages are added after the designer's page 0, so page lp is tug lp.
        For lp = 1 To NbTowingTugs
            TabCtrlBoat.TabPages.Add("Tug" & lp)
            TabCtrlBoat.TabPages(lp).Text = "Tug" & lp
        Next

        PropPutBool(HdlViewBoat, 1381, False)
        PropPutBool(HdlDrawBoat, 435, True)
        PropPutInt(HdlDrawBoat, 434, 7)
        PropPutInt(HdlDrawBoat, 414, RGB(212, 240, 240))

        ' The form works on this copy; in this form the global Barge is written only in BtnOK.
        TempoBarge = FrmMain.CopyBarge(Barge)

        ListBoats.Clear()
        ListBoats.Add(TempoBarge)

        ' Tugs keep their order, so ListBoats(n) is TempoBarge.Tugs(n - 1).
        For Each Tug1 In TempoBarge.Tugs
            ListBoats.Add(Tug1)
        Next

        TxtBargeName.Text = TempoBarge.Nom
        LblBargeShape.Text = TempoBarge.Shape.LongName

        ' The extension picks the loader; any other extension, or an empty path, gets the default
        ' 40 by 100 rectangle named Barge.
        If Path.GetExtension(ListBoats.Item(0).Shape.LongName) = ".shp" Then
            ListBoats.Item(0).Shape.HdlBlockDefTempo = ReadShapeFile(TempoBarge.Shape, HdlDrawBoat, 0, False)
        ElseIf Path.GetExtension(ListBoats.Item(0).Shape.LongName) = ".dxf" Or Path.GetExtension(Me.ListBoats.Item(0).Shape.LongName) = ".dwg" Then
            ListBoats.Item(0).Shape.ShortName = Path.GetFileNameWithoutExtension(ListBoats.Item(0).Shape.LongName)
            ListBoats.Item(0).Shape.HdlBlockDefTempo = DrwAddBlockFile(HdlDrawBoat, ListBoats.Item(0).Shape.ShortName, ListBoats.Item(0).Shape.LongName, -1, HdlWndBoat)
        Else
            ListBoats.Item(0).Shape.HdlBlockDefTempo = DrwAddBlock(HdlDrawBoat, "Barge", 0, 0)
            BlockAddRect(ListBoats.Item(0).Shape.HdlBlockDefTempo, 0, 0, 40, 100, 0, -1)
            ListBoats.Item(0).Nom = "Barge"
        End If

        ' A loader that returns 0 produced no block, so the same default rectangle is built.
        If ListBoats.Item(0).shape.hdlblockdeftempo = 0 Then
            'S'il n'y a pas de barge on crée un bloc carré de 40x100m
            ListBoats.Item(0).Shape.HdlBlockDefTempo = DrwAddBlock(HdlDrawBoat, "Barge", 0, 0)
            BlockAddRect(ListBoats.Item(0).Shape.HdlBlockDefTempo, 0, 0, 40, 100, 0, -1)
            ListBoats.Item(0).Nom = "Barge"
        End If

        ' The reference handle is kept so Deselecting and the shape and delete buttons can remove
        ' this picture later.
        ListBoats.Item(0).Shape.HdlRefTempo = BlockAddBlockRef(HdlModelBoat, ListBoats.Item(0).Shape.HdlBlockDefTempo, 0, 0, 1, 0)

        'Trace la ligne verticale
        Dim HdlLineTempo As Integer = BlockAddLine(HdlModelBoat, -10, 0, 10, 0)
        ' The cross is two 20-long lines centred on the origin, added to the model and not to the
        ' vessel block, so it stays when the block is swapped.
        PropPutStr(HdlLineTempo, 3003, "96")

        'Trace la ligne horizontale
        HdlLineTempo = BlockAddLine(HdlModelBoat, 0, 10, 0, -10)
        PropPutStr(HdlLineTempo, 3003, "96")

        ' Views are regenerated before the window redraw so the new entities show.
        DrwRegenViews(HdlDrawBoat, 0)
        WndRedraw(HdlWndBoat)

        WndExeCommand(HdlWndBoat, 403, 0)

        ' Selecting page 0 while FormLoading is still True keeps Selected from rebuilding what
        ' Load has just drawn.
        TabCtrlBoat.SelectedIndex = 0

        FormLoading = False
    End Sub

    Private Sub TabCtrlBoat_Deselecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabCtrlBoat.Deselecting
        If FormLoading = True Then Exit Sub
        ' While the last page is being deleted, ListBoats has already lost that entry: with three
        ' tugs it drops to 3 items while BoatSelected is still 3, so reading it would be out of
        ' range.
        If DeleteLastTug = True Then Exit Sub

        ' The outgoing vessel's reference and block definition leave the drawing, and the name box
        ' is saved into the entry at BoatSelected, whichever page that is.
        DrwDeleteObject(HdlDrawBoat, ListBoats.Item(BoatSelected).Shape.HdlRefTempo)
        DrwDeleteObject(HdlDrawBoat, ListBoats.Item(BoatSelected).Shape.HdlBlockDefTempo)
        ListBoats.Item(BoatSelected).nom = TxtTugName.Text
    End Sub

    Private Sub TabCtrlBoat_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabCtrlBoat.Selected
        If (TabCtrlBoat.SelectedIndex = -1 OrElse FormLoading = True) Then Exit Sub

        Dim TabIndex As Byte
        ' Every tab change starts a new drawing, so the handles and drawing settings are set again
        ' as in Load.
        DrwNew(HdlDrawBoat, "", HdlWndBoat)
        HdlModelBoat = PropGetHandle(HdlDrawBoat, 539)
        HdlViewBoat = PropGetHandle(HdlDrawBoat, 517)

        PropPutBool(HdlViewBoat, 1381, False)
        PropPutBool(HdlDrawBoat, 435, True)
        PropPutInt(HdlDrawBoat, 434, 7)
        PropPutInt(HdlDrawBoat, 414, RGB(212, 240, 240))

        ' Only tug pages can be deleted; page 0 is the barge.
        BtnDeleteTug.Enabled = TabCtrlBoat.SelectedIndex > 0
        TabIndex = TabCtrlBoat.SelectedIndex
        BoatSelected = TabIndex

        If BoatSelected > 0 Then
            ' One PanelTug is moved onto whichever tug page is shown; the barge page is left as it
            ' is.
            PanelTug.Parent = TabCtrlBoat.TabPages(TabIndex)
            PanelTug.Dock = DockStyle.Fill
            TxtTugName.Text = ListBoats.Item(TabIndex).nom
            LblTugShape.Text = ListBoats.Item(TabIndex).shape.LongName
        End If

        ' Cleared first so a stale handle cannot pass the 0 check below when the extension has no
        ' loader.
        ListBoats.Item(TabIndex).shape.hdlblockdeftempo = 0 'la boat  libre la place en mmoire

        'Est-ce  un fichier shp ou dxf ?
        If Path.GetExtension(ListBoats.Item(TabIndex).Shape.LongName) = ".shp" Then
            ListBoats.Item(TabIndex).Shape.HdlBlockDefTempo = ReadShapeFile(ListBoats.Item(TabIndex).Shape, HdlDrawBoat, TabIndex, False)
        ElseIf Path.GetExtension(ListBoats.Item(TabIndex).Shape.LongName) = ".dxf" Or Path.GetExtension(ListBoats.Item(TabIndex).Shape.LongName) = ".dwg" Then
            ListBoats.Item(TabIndex).Shape.ShortName = Path.GetFileNameWithoutExtension(ListBoats.Item(TabIndex).Shape.LongName)
            ListBoats.Item(TabIndex).Shape.HdlBlockDefTempo = DrwAddBlockFile(HdlDrawBoat, ListBoats.Item(TabIndex).Shape.ShortName, ListBoats.Item(TabIndex).Shape.LongName, -1, HdlWndBoat)
        Else
            ListBoats.Item(TabIndex).shape.hdlblockdeftempo = 0 'la boat  libre la place en mmoire
        End If

        If ListBoats.Item(TabIndex).shape.HdlBlockDefTempo = 0 Then
            If TabIndex = 0 Then
                'S'il n'y a pas de barge on crée un bloc carré de 40x100m
                ListBoats.Item(TabIndex).Shape.HdlBlockDefTempo = DrwAddBlock(HdlDrawBoat, "Barge", 0, 0)
                BlockAddRect(ListBoats.Item(TabIndex).Shape.HdlBlockDefTempo, 0, 0, 40, 100, 0, -1)
                ListBoats.Item(TabIndex).Nom = "Barge"
            Else
                'S'il n'y a pas de tugs on crée un triangle de 14x60m
                ListBoats.Item(TabIndex).Shape.HdlBlockDefTempo = DrwAddBlock(HdlDrawBoat, "Tug" & TabIndex.ToString, 0, 0)
                ' The vertices give a hull 14 wide (x from -7 to 7) with straight sides from y = 0
                ' to 50, narrowing through (±5, 55) to a bow point at (0, 60).
                Dim HdlPlineTempo As Integer = BlockAddPolyline(ListBoats.Item(TabIndex).Shape.HdlBlockDefTempo, 0, -1, -1)
                PlineAddVer(HdlPlineTempo, 0, -7, 0)
                PlineAddVer(HdlPlineTempo, 0, -7, 50)
                PlineAddVer(HdlPlineTempo, 0, -5, 55)
                PlineAddVer(HdlPlineTempo, 0, 0, 60)
                PlineAddVer(HdlPlineTempo, 0, 5, 55)
                PlineAddVer(HdlPlineTempo, 0, 7, 50)
                PlineAddVer(HdlPlineTempo, 0, 7, 0)

                ' A name already typed is kept; only a blank one becomes TugN, for example Tug2 on
                ' page 2.
                If ListBoats.Item(TabIndex).nom = "" Then ListBoats.Item(TabIndex).Nom = "Tug" & TabIndex.ToString()
            End If
        End If

        ' Inserted after the fallback so every page shows a shape; this reference is what
        ' Deselecting deletes on leaving the page.
        ListBoats.Item(TabIndex).Shape.HdlRefTempo = BlockAddBlockRef(HdlModelBoat, ListBoats.Item(TabIndex).Shape.HdlBlockDefTempo, 0, 0, 1, 0)

        'Trace la ligne verticale
        Dim HdlLineTempo As Integer = BlockAddLine(HdlModelBoat, -10, 0, 10, 0)
        PropPutStr(HdlLineTempo, 3003, "96")

        'Trace la ligne horizontale
        HdlLineTempo = BlockAddLine(HdlModelBoat, 0, 10, 0, -10)
        PropPutStr(HdlLineTempo, 3003, "96")

        DrwRegenViews(HdlDrawBoat, 0)
        WndRedraw(HdlWndBoat)
        WndExeCommand(HdlWndBoat, 403, 0)

    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Dim LpTug As Integer = 0
        Dim NewTug As DefTug
        'Enregistrer le nb de tugs

        'Enregistre le nom et le shape de la barge dans la registry
        NbTowingTugs = TabCtrlBoat.TabPages.Count - 1
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Towing tugs", "Number", NbTowingTugs)
        ' An empty barge name is stored as Barge; the name goes to the global Barge, while the
        ' shape path comes from ListBoats(0).
        Barge.Nom = CStr(IIf(TxtBargeName.Text <> "", TxtBargeName.Text, "Barge"))
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Barge shape", "Name", Barge.Nom)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Barge shape", "ShapeFile", ListBoats.Item(0).Shape.LongName)

        If NbTowingTugs > 0 Then
            For LpTug = 1 To NbTowingTugs

                ' Tug n is written under its own numbered key from ListBoats(n).
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Towing tug" & LpTug.ToString, "Name", ListBoats.Item(LpTug).nom)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Towing tug" & LpTug.ToString, "ShapeFile", ListBoats.Item(LpTug).Shape.LongName)

            Next

        End If

        'Enregistre la list StepList et met la barge à la première étape
        Dim mySer As New System.Xml.Serialization.XmlSerializer(GetType(List(Of DefBarge)))
        Dim myTr As System.IO.TextReader
        Dim myTw As System.IO.TextWriter
        Dim y As Integer

        Try
            ' A failed read leaves StepList untouched and keeps the dialog open, though the
            ' registry values above are already written.
            myTr = New System.IO.StreamReader(MyDoc & "\MemoFile.xml")
            ' The steps are replaced only once the file has been read.
            Dim ReadSteps As List(Of DefBarge) = CType(mySer.Deserialize(myTr), List(Of DefBarge))
            StepList.Clear()
            StepList = ReadSteps
            myTr.Close()

        Catch ex As Exception
            If myTr IsNot Nothing Then myTr.Close()
            MsgBox("PatternDesigner encountered a problem and cannot update the vessels", vbCritical, "Unable to open vessels")
            Exit Sub
        End Try

        ' Every step gets the barge name and the path parts split from ListBoats(0)'s full path;
        ' if a Path call throws, only LongName is kept and the other parts are blanked.
        For Each Barge1 In StepList

            Barge1.Nom = Barge.Nom

            Try
                Barge1.Shape.ShortName = Path.GetFileNameWithoutExtension(ListBoats.Item(0).shape.longname)
                Barge1.Shape.Name = Path.GetFileName(ListBoats.Item(0).shape.longname)
                Barge1.Shape.LongName = ListBoats.Item(0).shape.longname
                Barge1.Shape.PathName = Path.GetDirectoryName(ListBoats.Item(0).shape.longname)
            Catch ex As Exception
                Barge1.Shape.ShortName = ""
                Barge1.Shape.Name = ""
                Barge1.Shape.LongName = ListBoats.Item(0).shape.longname
                Barge1.Shape.PathName = ""
            End Try

        Next

        ' The tugs deleted in this dialog leave every step by their own index, so the others
        ' keep their positions and connections.
        For LpTug = TempoBarge.Tugs.Count - 1 To 0 Step -1
            ' Walking down from the last index keeps lower indexes valid while RemoveAt shifts the
            ' lists; each step's tugs must line up with TempoBarge.Tugs by index. Example:
            ' deleting tugs 1 and 3 of three removes index 2, then index 0, leaving the former tug
            ' 2 at index 0.
            If Not ListBoats.Contains(TempoBarge.Tugs(LpTug)) Then
                For Each StepBarge In StepList
                    StepBarge.Tugs.RemoveAt(LpTug)
                Next
            End If
        Next

        'correction pour eviter le plantage
        y = StepList.Item(0).Tugs.Count
        ' Step 0's tug count, taken after the deletions above, stands for every step; the branches
        ' below expect all steps to hold the same count.
        If NbTowingTugs > y Then
            'il y a eu addition de tug
            For LpTug = y + 1 To NbTowingTugs
                ' New tugs fill indexes y+1 to NbTowingTugs, unconnected, heading 0, at step 0's
                ' reference position and pointing at the offset at index NbFairleads named CRP.
                ' With y = 2 and NbTowingTugs = 4, tugs for ListBoats(3) and ListBoats(4) are
                ' added.
                NewTug = New DefTug With {.Heading = 0,
                                       .EastingRef = StepList.Item(0).EastingRef,
                                       .NorthingRef = StepList.Item(0).NorthingRef,
                                       .Connected = False,
                                       .ConnectedObjectName = "CRP",
                                       .ConnectedObject = StepList.Item(0).Offsets.Item(NbFairleads),
                                       .ConnectedObjectIndex = CByte(NbFairleads),
                                       .Range = 0,
                                       .BearingTrue = 0,
                                       .Nom = Path.GetFileNameWithoutExtension(Me.ListBoats.Item(LpTug).shape.name)}

                ' A tug added with no shape file has an empty name, which GetDirectoryName refuses;
                ' the loop below gives every tug its shape, or the blank one.
                Try
                    NewTug.Shape.ShortName = Path.GetFileNameWithoutExtension(Me.ListBoats.Item(LpTug).shape.name)
                    NewTug.Shape.Name = Path.GetFileName(Me.ListBoats.Item(LpTug).shape.name)
                    NewTug.Shape.LongName = Me.ListBoats.Item(LpTug).shape.name
                    NewTug.Shape.PathName = Path.GetDirectoryName(Me.ListBoats.Item(LpTug).shape.longname)
                Catch ex As Exception
                End Try

                For Each StepBarge In StepList
                    StepBarge.Tugs.Add(NewTug)
                Next
            Next

        ElseIf NbTowingTugs < y Then

            'il y a effacement du dernier tug
            For Each StepBarge In StepList
                ' This removes from the end, for steps that still hold more tugs than the dialog
                ' once the deleted ones are gone. For example y = 3 and NbTowingTugs = 1 drops step
                ' tugs 1 and 2 by index; the loop below re-applies names and shapes from ListBoats.
                StepBarge.Tugs.RemoveRange(NbTowingTugs, y - NbTowingTugs)
            Next

        End If

        ' A step's tug at 0-based position k takes its name and shape from ListBoats(k + 1), so
        ' the first tug follows page Tug1; this also overwrites what the add branch set.
        For Each Barge1 In StepList
            For Each oTugs In Barge1.Tugs
                LpTug = Barge1.Tugs.IndexOf(oTugs) + 1
                oTugs.Nom = ListBoats.Item(LpTug).nom
                Try
                    oTugs.Shape.ShortName = Path.GetFileNameWithoutExtension(ListBoats.Item(LpTug).shape.longname)
                    oTugs.Shape.Name = Path.GetFileName(ListBoats.Item(LpTug).shape.longname)
                    oTugs.Shape.LongName = ListBoats.Item(LpTug).shape.longname
                    oTugs.Shape.PathName = Path.GetDirectoryName(ListBoats.Item(LpTug).shape.longname)
                Catch ex As Exception
                    oTugs.Shape.ShortName = ""
                    oTugs.Shape.Name = ""
                    oTugs.Shape.LongName = ListBoats.Item(LpTug).shape.longname
                    oTugs.Shape.PathName = ""
                End Try
            Next

        Next

        ' The whole step list replaces the contents of MemoFile.xml.
        mySer = New System.Xml.Serialization.XmlSerializer(GetType(List(Of DefBarge)))
        myTw = New System.IO.StreamWriter(MyDoc & "\MemoFile.xml")
        mySer.Serialize(myTw, StepList)
        myTw.Close()

        ' Set before DialogResult and Close, otherwise FormClosing cancels the close.
        CloseWithButton = True
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        MyBase.Dispose()

    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click

        ' Nothing is saved: the registry and MemoFile.xml are written only by BtnOK, and
        ' FormClosing still makes its two calls.
        CloseWithButton = True
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
        MyBase.Dispose()
    End Sub

    Private Sub BtnAddTug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddTug.Click

        ' The page is numbered from the count after adding it: a barge and two tugs give four
        ' pages, so Tug3. It is not selected, so no preview is drawn until the user opens it.
        Dim NewTabPage As New TabPage()
        TabCtrlBoat.TabPages.Add(NewTabPage)
        NewTabPage.Text = "Tug" & (TabCtrlBoat.TabPages.Count - 1)
        NewTabPage.Name = "Tug" & (TabCtrlBoat.TabPages.Count - 1)

        ' Nom uses ListBoats.Count before the Add, which equals the page number while list and
        ' pages stay aligned; the empty shape names send Selected to the default tug outline.
        Dim TugVessel As New DefTug With {.ConnectedObject = Barge.Offsets.Item(NbFairleads),
                                          .Nom = "Tug" & (ListBoats.Count.ToString)}
        TugVessel.Shape.LongName = ""
        TugVessel.Shape.Name = ""
        TugVessel.Shape.ShortName = ""
        TugVessel.Shape.PathName = ""

        ListBoats.Add(TugVessel)
    End Sub

    Private Sub BtnChooseShape_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnChooseTugShape.Click, BtnChooseBargeShape.Click
        'Recupere le shape
        Dim TypeString As Object

        ' Both shape buttons share this handler and act on the entry at BoatSelected; sender.Name
        ' decides which name box and label are updated. The dialog always opens in the Shapes
        ' folder under MyDoc, created if needed.
        FolderShape = MyDoc & "\Shapes"
        If Directory.Exists(FolderShape) = False Then
            ' si le répertoire n'existe pas, on le crée
            Directory.CreateDirectory(FolderShape)
        End If

        OpenDialogShape.InitialDirectory = FolderShape
        OpenDialogShape.CheckPathExists = True
        OpenDialogShape.CheckFileExists = True

        If OpenDialogShape.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Supprime l'image présente
            EntErase(ListBoats.Item(BoatSelected).Shape.HdlRefTempo, 1)
            BlockPurge(HdlModelBoat)
            BlockClear(HdlModelBoat, 0)
            ListBoats.Item(BoatSelected).Shape.LongName = OpenDialogShape.FileName

            ' Unlike Load and Selected, every extension other than .shp goes to DrwAddBlockFile
            ' here.
            If Path.GetExtension(ListBoats.Item(BoatSelected).Shape.LongName) = ".shp" Then
                'il s'agit d'un fichier shp qui seul contient une définition de barge ou de tug
                ListBoats.Item(BoatSelected).Shape.HdlBlockDefTempo = ReadShapeFile(ListBoats.Item(BoatSelected).Shape, HdlDrawBoat, BoatSelected, False)
            Else
                ListBoats.Item(BoatSelected).Shape.ShortName = Path.GetFileNameWithoutExtension(ListBoats.Item(BoatSelected).Shape.LongName)
                ListBoats.Item(BoatSelected).Shape.HdlBlockDefTempo = DrwAddBlockFile(HdlDrawBoat, ListBoats.Item(BoatSelected).Shape.ShortName, ListBoats.Item(BoatSelected).Shape.LongName, -1, HdlWndBoat)

                ListBoats.Item(BoatSelected).Shape.HdlRefTempo = BlockAddBlockRef(HdlModelBoat, ListBoats.Item(BoatSelected).Shape.HdlBlockDefTempo, 0, 0, 1, 0)
            End If

            ' The chosen file's folder stays in FolderShape unless loading fails, when it is reset
            ' to the Shapes folder.
            FolderShape = Path.GetDirectoryName(ListBoats.Item(BoatSelected).Shape.LongName)

            ' A block handle of 0 means the file gave no shape; the entry then gets the default
            ' rectangle or tug outline and a default name, otherwise its name becomes the file
            ' name.
            If ListBoats.Item(BoatSelected).Shape.HdlBlockDefTempo <> 0 Then
                ListBoats.Item(BoatSelected).nom = Path.GetFileNameWithoutExtension(ListBoats.Item(BoatSelected).Shape.LongName)
                ' sender is typed Object, so Name is read by late binding from whichever button
                ' raised the click.
                TypeString = sender.name

                If TypeString = "BtnChooseTugShape" Then
                    TxtTugName.Text = ListBoats.Item(BoatSelected).nom
                    Me.LblTugShape.Text = ListBoats.Item(BoatSelected).Shape.LongName
                ElseIf TypeString = "BtnChooseBargeShape" Then
                    Me.TxtBargeName.Text = ListBoats.Item(BoatSelected).nom
                    Me.LblBargeShape.Text = ListBoats.Item(BoatSelected).Shape.LongName
                End If

                'insere la nouvelle image
                ListBoats.Item(BoatSelected).Shape.HdlRefTempo = BlockAddBlockRef(HdlModelBoat, ListBoats.Item(BoatSelected).Shape.HdlBlockDefTempo, 0, 0, 1, 0)
            Else

                If BoatSelected = 0 Then
                    'S'il n'y a pas de barge on crée un bloc carré de 40x100m
                    ListBoats.Item(0).Shape.HdlBlockDefTempo = DrwAddBlock(HdlDrawBoat, "Barge", 0, 0)
                    BlockAddRect(ListBoats.Item(0).Shape.HdlBlockDefTempo, 0, 0, 40, 100, 0, -1)
                    ListBoats.Item(0).Nom = "Barge"
                Else
                    'S'il n'y a pas de tugs on crée un triangle de 14x60m
                    ListBoats.Item(BoatSelected).Shape.HdlBlockDefTempo = DrwAddBlock(HdlDrawBoat, "Tug" & BoatSelected.ToString, 0, 0)
                    Dim HdlPlineTempo As Integer = BlockAddPolyline(ListBoats.Item(BoatSelected).Shape.HdlBlockDefTempo, 0, -1, -1)
                    PlineAddVer(HdlPlineTempo, 0, -7, 0)
                    PlineAddVer(HdlPlineTempo, 0, -7, 50)
                    PlineAddVer(HdlPlineTempo, 0, -5, 55)
                    PlineAddVer(HdlPlineTempo, 0, 0, 60)
                    PlineAddVer(HdlPlineTempo, 0, 5, 55)
                    PlineAddVer(HdlPlineTempo, 0, 7, 50)
                    PlineAddVer(HdlPlineTempo, 0, 7, 0)
                    ListBoats.Item(BoatSelected).Nom = "Tug" & BoatSelected.ToString()
                End If
                FolderShape = MyDoc & "\Shapes"
                ListBoats.Item(BoatSelected).Shape.HdlRefTempo = BlockAddBlockRef(HdlModelBoat, ListBoats.Item(BoatSelected).Shape.HdlBlockDefTempo, 0, 0, 1, 0)

            End If

        End If

        'Trace la ligne verticale
        Dim HdlLineTempo As Integer = BlockAddLine(HdlModelBoat, -10, 0, 10, 0)
        PropPutStr(HdlLineTempo, 3003, "96")

        'Trace la ligne horizontale
        HdlLineTempo = BlockAddLine(HdlModelBoat, 0, 10, 0, -10)
        PropPutStr(HdlLineTempo, 3003, "96")

        DrwRegenViews(HdlDrawBoat, 0)
        WndRedraw(HdlWndBoat)
        WndExeCommand(HdlWndBoat, 403, 0)

    End Sub

    Private Sub BtnDeleteTug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDeleteTug.Click
        If MsgBox("Are you sure you want to delete this tug boat ?", vbCritical + vbOKCancel, "Delete tug") = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        ' BoatSelected is at least 1 here, since BtnDeleteTug is enabled only on tug pages.
        EntErase(ListBoats.Item(BoatSelected).Shape.HdlRefTempo, 1)
        BlockPurge(HdlModelBoat)

        ' Removing the entry shifts later tugs down one index, matching the page removal that
        ' follows.
        ListBoats.RemoveAt(BoatSelected)

        ' Deselecting, when it runs for the removed page, writes TxtTugName into
        ' ListBoats(BoatSelected): for the last page no entry remains there, so the flag makes it
        ' skip; otherwise that index now holds the next tug, so the box is first loaded with that
        ' tug's own name.
        If BoatSelected = TabCtrlBoat.TabPages.Count - 1 Then
            DeleteLastTug = True
        Else
            TxtTugName.Text = ListBoats.Item(BoatSelected).nom
        End If

        TabCtrlBoat.TabPages.RemoveAt(BoatSelected)


        ' Remaining tug pages are relabelled from Tug1 so labels match ListBoats indexes; with no
        ' tugs left the loop runs zero times.
        For TabIndex As Byte = 1 To CByte(TabCtrlBoat.TabPages.Count - 1)
            TabCtrlBoat.TabPages(TabIndex).Text = "Tug" & TabIndex.ToString
        Next

        DeleteLastTug = False
    End Sub

    Private Sub TxtTugName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTugName.LostFocus
        ' Keeps the entry's name current without waiting for a tab change.
        ListBoats.Item(BoatSelected).nom = TxtTugName.Text
    End Sub

End Class

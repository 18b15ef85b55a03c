' Holds the application's shared global state: demo flag, drawing and layer handles, barge and
' step lists, undo history, display styles and export options. ReadShapeFile turns a text shape
' file into a named block in a drawing, and uses ChooseColor to turn colour and palette codes into
' colour strings. CheckDongle works out DemoMode by enumerating, opening and querying a hardware
' key, then decrypting a test block. It finishes by enabling or disabling the open and save step
' controls on FrmMain. WriteShapeInRegistry stores the barge and tug names and shape paths under
' the current user's registry hive.
Imports NavObjects
Imports System.Text

Public Module Declarations
    ''' <summary>
    ''' Starts True, and CheckDongle sets it back to True on entry, so until that sub runs and
    ''' reaches a licence branch that clears it, the program stays in demo mode.
    ''' </summary>
    Public DemoMode As Boolean = True
    ''' <summary>
    ''' Appended to most of the demo-mode message boxes in CheckDongle; the leading line break puts
    ''' the list on its own line after the main message.
    ''' </summary>
    Public Const LimitationString As String = vbCrLf & "In demo mode you will have the following restrictions :" & vbCrLf & _
        " - Barge coordinates must be between 100000 and 120000 for easting and northing" & vbCrLf & _
        " - You cannot open or save a 'step' file" & vbCrLf & _
        " - You cannot define more than 3 steps" & vbCrLf & _
        " - You cannot export steps to DWG format"
    ''' <summary>
    ''' Filled in only by CheckDongle: detection flag, device list and info, licence record,
    ''' validity kind, execution count and remaining days.
    ''' </summary>
    Public MyDongle As DongleStructure
    Public GeoCalc As New PGGeodesy.GeodeticCalculation
    ''' <summary>
    ''' Twenty, the same as the number of MLBn properties in MLBClass.
    ''' </summary>
    Public Const NumberMaxOfMLB As Byte = 20
    Public Const NumberMaxOfUndo As Byte = 20
    'Intellicad variables
    Public HdlWndMain As Integer
    Public HdlDrawMain As Integer
    Public HdlViewMain As Integer
    Public HdlModelMain As Integer
    Public HdlLayerRunline As Integer
    Public HdlLayerAnchorLine As Integer
    Public HdlLayerMLB As Integer
    Public HdlLayerTugLine As Integer
    Public HdlLayerCoordinates As Integer
    Public HdlLayerBoats As Integer
    Public HdlLayerDisplayLines As Integer
    Public HdlLayerGhost As Integer
    Public HdlLayerCursor As Integer
    Public HdlLayerCache As Integer
    Public HdlWndBoat As Integer
    Public HdlDrawBoat As Integer
    Public HdlViewBoat As Integer
    Public HdlModelBoat As Integer
    Public HdlWndTable As Integer
    Public HdlDrawTable As Integer
    Public HdlViewTable As Integer
    Public HdlModelTable As Integer
    Public StepFileName As String
    ''' <summary>
    ''' Evaluated once when the module is first used, from the current user's Documents folder.
    ''' </summary>
    Public MyDoc As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\PatternDesigner"
    Public Barge As New DefBarge
    Public MissingShape As String = ""
    Public FolderShape As String
    Public NbFairleads As Integer
    Public NbOffsets As Integer
    Public NbTowingTugs As Integer
    'Display lines management
    Public FolderDisplayLine As String = MyDoc
    Public DisplayLines As New List(Of GraphObjectFromFile)
    Public TempoDisplayLines As New List(Of GraphObjectFromFile)
    Public AnchorLineColor As Color = Color.Red
    Public TugLineColor As Color = Color.Green
    ''' <summary>
    ''' CstLineWidth values are 0, 30 and 50, so anchor lines start at 0 and tug lines and runlines
    ''' at 30.
    ''' </summary>
    Public AnchorLineWidth As CstLineWidth = CstLineWidth.CstNarrow
    Public TugLineWidth As CstLineWidth = CstLineWidth.CstMedium
    Public RunlinesColor As Color = Color.Yellow
    Public RunlinesWidth As CstLineWidth = CstLineWidth.CstMedium
    Public PositionFont As New Font("Arial", 12)
    Public PositionFontColor As Color = Color.DarkOliveGreen
    Public GhostColor As Color = Color.Gray
    Public GhostWidth As Byte = 0
    Public MapViewBackgroundColor As Color = Color.Aqua
    Public FixedFont As FixedFontDefinition
    Public MLBSize As Single = 10
    Public HdlMLBDef As Integer
    'Barge position
    Public StepList As New List(Of DefBarge)
    Public FileDirty As Boolean = False
    Public ConfirmMove As Boolean
    Public CheckMoveSpecificRangeBearing As Boolean
    Public CheckMoveSpecificKp As Boolean
    Public UndoSteps As New List(Of UndoClass)
    ''' <summary>
    ''' One As clause covers all three names, so each of the three is an Integer.
    ''' </summary>
    Public HdlCursorArc, HdlCursorLine, HdlCursorText As Integer
    Public StepInd As Integer
    Public PresentStep As DefBarge
    Public UndoStepIndice As Integer
    Public HdlEntity As Integer

    'Export options
    Public ExportSingle As ExportSingleStepOptions
    Public ExportMulti As ExportMultiStepOptions

    'Used to store a copy of the displayed shape in findstep tool
    Public MemoStep As Integer

    'DwgView
    Public Layernom As String = Nothing
    Public DisplayGhosts As Boolean
    Public TempoDeleted As New List(Of Integer)
    Public DrawAllGhosts As Boolean = False

    ''' <summary>
    ''' Reads the file at FName.LongName, fills FName's Name, ShortName and PathName, and rebuilds a
    ''' block named after BoatIndex in UsedDrawing. Returns the new block id, or 0 if any exception
    ''' is raised while reading or drawing.
    ''' </summary>
    Public Function ReadShapeFile(ByRef FName As GraphObjectFromFile, ByRef UsedDrawing As Integer, ByVal BoatIndex As Byte, Optional ByVal Ghost As Boolean = False) As Integer
        ' Set before the Try, so these fields are filled even when the file cannot be read; for
        ' D:\x\tug.txt this gives Name tug.txt, ShortName tug and PathName D:\x.
        FName.Name = System.IO.Path.GetFileName(FName.LongName)
        FName.ShortName = System.IO.Path.GetFileNameWithoutExtension(FName.LongName)
        FName.PathName = System.IO.Path.GetDirectoryName(FName.LongName)

        ' BoatIndex 2 gives "Boat2", or "Boat2Ghost" with Ghost set, so the ghost and normal
        ' shapes of one boat are separate blocks.
        Dim ShapeName As String = "Boat" & BoatIndex.ToString
        Dim VertexId As Integer
        Dim BlockId As Integer

        If Ghost Then ShapeName &= "Ghost"

        Dim Rawtext() As String
        Try
            Rawtext = IO.File.ReadAllLines(FName.LongName)

            ' Any existing object with the same name, looked up with type code 5, is deleted
            ' first, so reading a shape again replaces its block instead of adding a second one.
            BlockId = Lcad.DrwGetObjectByName(UsedDrawing, 5, ShapeName)
            Lcad.DrwDeleteObject(UsedDrawing, BlockId)
            BlockId = Lcad.DrwAddBlock(UsedDrawing, ShapeName, 0, 0)
            Dim Polydef As String = ""
            Dim PolyClosed, PrevPolyClosed As Boolean
            Dim Datas() As String
            Dim PolyColor As String = "7"
            Dim PolyColor2 As String = "7"
            Dim PolyWidth As Single = 0

            ' ChooseColor(8, 0) gives "0,0,0", so open polylines are black until a code 3 record
            ' changes it; PolyColor2 keeps "7" until a code 5 or 13 record.
            PolyColor = ChooseColor(8, 0)

            For i = 0 To Rawtext.GetUpperBound(0)
                ' Lines starting with # are skipped. An empty line passes this test but splits
                ' into one field, so the three-field check below drops it.
                If Left(Rawtext(i), 1) <> "#" Then
                    ' Fills a single empty field with 0, so "12,,3" becomes "12,0,3" and still
                    ' splits into three fields.
                    Rawtext(i) = Rawtext(i).Replace(",,", ",0,")

                    ' Only records with exactly three fields, read as x, y and code, are
                    ' processed; lines with more or fewer fields are ignored. A non-numeric code
                    ' makes CInt throw, which ends the whole read with a return of 0.
                    Datas = Rawtext(i).Split(","c, ";"c)
                    If Datas.GetUpperBound(0) = 2 Then
                        ' -2 starts a new polyline at (x, y); -1, 1 and 2 add a vertex to it; 3, 5
                        ' and 13 set colours from the first two fields read as colour and palette;
                        ' 4 and 14 set the width; 6, 7, 10 and 11 set the closed flags.
                        Select Case CInt(Datas(2))
                            Case -2
                                ' Polydef only matters when it holds the edge text set by code 11,
                                ' which stays set until a code 7 record clears it, so every -2
                                ' polyline between them gets the edge properties.
                                If Polydef = "" Then
                                    Polydef = "Start polyline" 'First point in the polyline
                                End If
                                ' CInt of a Boolean gives -1 for True and 0 for False, and these
                                ' are the values passed for the two closed flags.
                                VertexId = Lcad.BlockAddPolyline(BlockId, 0, CInt(PrevPolyClosed), CInt(PolyClosed)) 'Add a new polyline
                                ' Closed polylines take the PolyColor2 colour; open ones take
                                ' PolyWidth and PolyColor. So after a code 6 record, a code 4
                                ' width has no effect on the next polyline.
                                If PolyClosed Then Lcad.PropPutStr(VertexId, 3003, PolyColor2) 'Change color if border is transparent
                                If Not PolyClosed Then
                                    Lcad.PropPutFloat(VertexId, 3305, PolyWidth)
                                    Lcad.PropPutStr(VertexId, 3003, PolyColor) 'Change color and line thickness
                                End If
                                ' On top of the settings above, an edge polyline gets property
                                ' 3312 set to True and property 3004 set to PolyColor.
                                If Polydef = "Start polyline with edge" Then
                                    Lcad.PropPutBool(VertexId, 3312, True)
                                    Lcad.PropPutStr(VertexId, 3004, PolyColor)
                                End If
                                ' Val reads the leading number with a dot as the decimal separator
                                ' whatever the current culture, and gives 0 for text that does not
                                ' start with a number.
                                Lcad.PlineAddVer(VertexId, 0, Val(Datas(0)), Val(Datas(1))) 'Add the vertex
                            Case -1, 1, 2
                                ' Appends to the polyline most recently started by a -2 record.
                                Lcad.PlineAddVer(VertexId, 0, Val(Datas(0)), Val(Datas(1))) 'Add the vertex
                            Case 3 'Attribute color change
                                PolyColor = ChooseColor(CInt(Datas(0)), CInt(Datas(1)))
                            Case 4 'Attribute width change
                                ' CSng parses with the current culture, unlike Val above. Code 4
                                ' takes the width from the second field, while code 14 below takes
                                ' it from the first.
                                PolyWidth = CSng(Datas(1))
                            Case 5 'Attribute color change
                                PolyColor2 = ChooseColor(CInt(Datas(0)), CInt(Datas(1)))
                            ' Closed-flag pairs (previous, current): 6 gives (True, True), 7 gives
                            ' (False, False) and clears Polydef, 10 gives (True, False), 11 gives
                            ' (True, True) and marks edge polylines.
                            Case 6
                                PrevPolyClosed = True
                                PolyClosed = True
                            Case 7
                                PrevPolyClosed = False
                                PolyClosed = False
                                Polydef = ""
                            Case 10
                                PrevPolyClosed = True
                                PolyClosed = False
                            Case 11
                                PrevPolyClosed = True
                                PolyClosed = True
                                Polydef = "Start polyline with edge"
                            Case 13 'Attribute Linetype color change
                                PolyColor2 = ChooseColor(CInt(Datas(0)), CInt(Datas(1)))
                            Case 14 'Attribute Linetype width change
                                PolyWidth = CSng(Datas(0))
                        End Select
                    End If
                End If
            Next
            Return BlockId
        Catch ex As Exception
            ' Callers can test for 0. Objects already added to the block before the exception are
            ' not removed.
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Turns a colour index and palette selector into a colour string. 0 gives "7", and every other
    ''' index gives an "R,G,B" triple. Palette 0 picks the first value of the pair and any other
    ''' palette picks the second, so (3, 0) gives "255,255,0" and (3, 1) gives "255,0,0". Indices
    ''' outside 0 to 21 give black.
    ''' </summary>
    Private Function ChooseColor(ByVal ObjColor As Integer, ByVal ObjPalette As Integer) As String
        Select Case ObjColor
            Case 0
                Return "7" 'Background
            Case 1
                Return "255,255,255"
            Case 2
                Return "128,0,0"
            Case 3
                Return IIf(ObjPalette = 0, "255,255,0", "255,0,0")
            Case 4
                Return "0,128,0"
            Case 5
                Return IIf(ObjPalette = 0, "0,128,128", "0,255,0")
            Case 6
                Return "0,0,128"
            Case 7
                Return IIf(ObjPalette = 0, "128,0,128", "0,0,255")
            Case 8
                Return IIf(ObjPalette = 0, "0,0,0", "0,255,0")
            Case 9
                Return IIf(ObjPalette = 0, "0,255,0", "0,255,255")
            Case 10
                Return IIf(ObjPalette = 0, "0,255,255", "128,128,0")
            Case 11
                Return IIf(ObjPalette = 0, "0,0,255", "255,255,0")
            Case 12
                Return IIf(ObjPalette = 0, "255,0,255", "221,219,180")
            Case 13
                Return IIf(ObjPalette = 0, "255,0,0", "128,64,0")
            Case 14
                Return IIf(ObjPalette = 0, "255,128,64", "128,0,128")
            Case 15
                Return IIf(ObjPalette = 0, "128,64,0", "255,0,255")
            Case 16
                Return "195,195,147"
            Case 17
                Return IIf(ObjPalette = 0, "221,219,180", "0,0,0")
            Case 18
                Return IIf(ObjPalette = 0, "128,128,0", "0,0,0")
            Case 19
                Return IIf(ObjPalette = 0, "64,64,64", "0,0,0")
            Case 20
                Return IIf(ObjPalette = 0, "128,128,128", "0,0,0")
            Case 21
                Return IIf(ObjPalette = 0, "192,192,192", "0,0,0")
            Case Else
                Return "0,0,0" ' For color asked, we use black instead 
        End Select
    End Function

    ''' <summary>
    ''' Removes one registry subtree, then writes Name and ShapeFile values for the barge and for
    ''' each tug. The delete targets Software\CalcPattern, while the values are written under
    ''' Software\PatternDesigner.
    ''' </summary>
    Public Sub WriteShapeInRegistry()
        'Write Barge shape in registry
        Dim IdTug As Byte = 0
        With My.Computer.Registry

            Try
                ' DeleteSubKeyTree throws when the subkey is absent; the empty Catch lets a first
                ' run carry on.
                .CurrentUser.DeleteSubKeyTree("Software\CalcPattern\Boats\Barge shape")
            Catch

            End Try

            ' Registry.SetValue with a full key name creates the key when it does not exist yet.
            .SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Barge shape", "Name", Barge.Nom)
            .SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Barge shape", "ShapeFile", Barge.Shape.LongName)
            ' Tugs are indexed from 1 through Count, and tug 1 goes to "Towing tug1". Each tug's
            ' writes have their own Try, so a failure for one tug is swallowed and the loop goes
            ' on.
            For IdTug = 1 To Barge.Tugs.Count
                Try
                    .SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Towing tug" & IdTug.ToString, "Name", Barge.Tugs(IdTug).Nom)
                    .SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Towing tug" & IdTug.ToString, "ShapeFile", Barge.Tugs(IdTug).Shape.LongName)
                Catch

                End Try
            Next
        End With
    End Sub

#Region "Dongle analysis"
    ''' <summary>
    ''' CheckDongle stores one of these in MyDongle.Validity. NotDetected means no device or a
    ''' failed open, NotValid means the licence's 32768 bit is clear, LicenseNotFound means the
    ''' query or get failed, and the other four come from the licence flag bits.
    ''' </summary>
    Public Enum DongleValidity
        NotValid
        Unlimited
        Count
        TrialDay
        ExpirationDate
        NotDetected
        LicenseNotFound
    End Enum
    ''' <summary>
    ''' ExpirationDate is the text form built by CheckDongle as day/month/year; ExeCount and
    ''' TrialDays are copied from the licence record, and TrialDays also holds the days left for
    ''' date licences.
    ''' </summary>
    Public Structure DongleStructure
        Public DongleDeviceList As sl.SLDevice
        Public DongleDeviceInfo As sl.SLDeviceInfo
        Public LicenseInfo As sl.SL_LICENSE
        Public SL_ExpirationDate As sl.SL_DATE
        Public ExpirationDate As String
        Public Detected, ValidLicense As Boolean
        Public Validity As DongleValidity
        Public ExeCount, TrialDays As Integer
    End Structure
    ''' <summary>
    ''' Enumerates the key, opens the first device, queries licence 1 and sets DemoMode and MyDongle
    ''' from its flags. When a licence turns demo mode off, it decrypts a 16-byte block and compares
    ''' it with the expected text. DisplayMessage controls the message boxes and UpdateLicense
    ''' controls the extra SLGetLicense call. The shown code changes neither parameter.
    ''' </summary>
    Public Sub CheckDongle(ByRef DisplayMessage As Boolean, Optional ByRef UpdateLicense As Boolean = True)
        Dim DngVendorCodeHi As Integer
        Dim DngVendorCodeLo As Integer
        Dim DngNumDevice As Integer
        Dim rc As Integer
        Dim DngHandle As Integer
        'Product key placeholder
        Dim DngKey() As Byte = New Byte() {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
        ' Dim with bound 15 gives 16 bytes, the length of the 16-character text checked after
        ' decryption.
        Dim DngPlain(15) As Byte

        Dim lid As Integer

        'Vendor code placeholders
        DngVendorCodeHi = &H0
        DngVendorCodeLo = &H0

        ' Demo mode is the starting state; only a licence branch below turns it off. The step
        ' menus follow it from here, so the exits below leave them off.
        DemoMode = True
        FrmMain.OpenStepToolStripMenu.Enabled = Not DemoMode
        FrmMain.SaveStepToolStripMenu.Enabled = Not DemoMode
        FrmMain.TSBtnOpen.Enabled = Not DemoMode
        FrmMain.TSBtnSave.Enabled = Not DemoMode

        ' Fills MyDongle.DongleDeviceList and DngNumDevice; the open call below uses the serial
        ' numbers from this list.
        rc = sl.SLEnum(DngVendorCodeHi, DngVendorCodeLo, MyDongle.DongleDeviceList, DngNumDevice, 0)
        ' MyDongle.Detected is set True only in this branch and False only in the next one; every
        ' other path leaves its earlier value.
        If rc = -2147483642 Then
            'SlEnum returns an error if 2 keys are connected, we retry and just take the first key, assumed there is only 1 !
            rc = sl.SLEnum(DngVendorCodeHi, DngVendorCodeLo, MyDongle.DongleDeviceList, DngNumDevice, 0)
            MyDongle.Detected = True
        ElseIf DngNumDevice = 0 Then
            If DisplayMessage Then
                MsgBox("Dongle not detected. Pattern Designer will run in demo mode" & LimitationString, MsgBoxStyle.Critical, "Dongle not detected")
            End If
            MyDongle.Detected = False
            MyDongle.Validity = DongleValidity.NotDetected
            ' This exit and the ones after a failed open return before the menus are updated at
            ' the end, so Open and Save step stay off as set above.
            Exit Sub
        End If


        rc = sl.SLOpen(DngHandle, DngVendorCodeHi, DngVendorCodeLo, MyDongle.DongleDeviceList.serialHi, MyDongle.DongleDeviceList.serialLo, 64, 0)

        ' Any result other than -2147483648 closes the handle and leaves, whichever way
        ' DisplayMessage is set.
        If rc <> -2147483648 Then
            sl.SLClose(DngHandle)
            MyDongle.Validity = DongleValidity.NotDetected
            If DisplayMessage Then
                MsgBox("Dongle cannot be opened. Check that this dongle is not already used by another software. Pattern Designer will run in demo mode" & LimitationString, MsgBoxStyle.Critical, "Dongle not opened")
                Exit Sub
            Else
                Exit Sub
            End If

        End If
        ' The result code is not checked; the info is only stored in MyDongle.
        sl.SLGetDeviceInfo(DngHandle, MyDongle.DongleDeviceInfo)

        If sl.SLQueryLicense(DngHandle, 1, MyDongle.LicenseInfo) = -2147483648 Then
            ' The 32768 bit must be set for the licence to be active. Then 16384, 8192 and 4096
            ' are tested in that order, so the first set bit picks the kind, and none of them
            ' means unlimited; for example, flag 40960 (32768 + 8192) gives TrialDay.
            If (MyDongle.LicenseInfo.flag And 32768) Then
                If MyDongle.LicenseInfo.flag And 16384 Then
                    'count license
                    MyDongle.Validity = DongleValidity.Count
                    MyDongle.ExeCount = MyDongle.LicenseInfo.count
                    ' A count of 0 keeps demo mode, while a count of 5 shows "5 more time(s)" and
                    ' clears DemoMode.
                    If MyDongle.ExeCount = 0 Then
                        If DisplayMessage Then
                            MsgBox("License expired. Pattern Designer will run in demo mode.", MsgBoxStyle.Critical, "Expired license found on dongle (execution count)")
                        End If
                        DemoMode = True
                    Else
                        If DisplayMessage Then
                            MsgBox("With this dongle you can run Pattern Designer " & MyDongle.ExeCount & " more time(s)", MsgBoxStyle.Information, "Limited license found on dongle (Execution count)")
                        End If
                        DemoMode = False
                    End If
                ElseIf MyDongle.LicenseInfo.flag And 8192 Then
                    'trialdays
                    MyDongle.Validity = DongleValidity.TrialDay
                    MyDongle.TrialDays = MyDongle.LicenseInfo.trialDay
                    ' A value of 0 or above 2000 is treated as expired, so only 1 to 2000 days
                    ' clear DemoMode.
                    If MyDongle.TrialDays = 0 Or MyDongle.TrialDays > 2000 Then
                        If DisplayMessage Then
                            MsgBox("License expired. Pattern Designer will run in demo mode.", MsgBoxStyle.Critical, "Expired license found on dongle (Trial days period expired)")
                        End If
                        DemoMode = True
                    Else
                        If DisplayMessage Then
                            MsgBox("With this dongle you can run Pattern Designer " & MyDongle.TrialDays & " more day(s)", MsgBoxStyle.Information, "Limited license found on dongle (Trial days)")
                        End If
                        DemoMode = False
                    End If
                ElseIf MyDongle.LicenseInfo.flag And 4096 Then
                    'expire date
                    MyDongle.Validity = DongleValidity.ExpirationDate
                    ' The stored month is raised by one, so a stored 0 is written as month 1.
                    MyDongle.ExpirationDate = MyDongle.LicenseInfo.expiredDate.day.ToString & "/" & (MyDongle.LicenseInfo.expiredDate.month + 1).ToString & "/" & MyDongle.LicenseInfo.expiredDate.year.ToString
                    ' CDate parses the day/month/year text with the current culture. A negative
                    ' difference means expired, 0 to 7 days shows the expiry date, and 8 or more
                    ' clears DemoMode without a message.
                    MyDongle.TrialDays = DateDiff(DateInterval.Day, Now, CDate(MyDongle.ExpirationDate))
                    If MyDongle.TrialDays < 0 Then
                        If DisplayMessage Then
                            MsgBox("License expired. Pattern Designer will run in demo mode.", MsgBoxStyle.Critical, "Expired license found on dongle")
                        End If
                        DemoMode = True
                    ElseIf MyDongle.TrialDays < 8 Then
                        If DisplayMessage Then
                            MsgBox("License will expire on following date : " & MyDongle.ExpirationDate, MsgBoxStyle.Information, "Limited license found on dongle (Expiration date)")
                        End If
                        DemoMode = False
                    Else
                        DemoMode = False
                    End If

                Else
                    'unlimited license
                    MyDongle.Validity = DongleValidity.Unlimited
                    DemoMode = False
                End If
            Else
                DemoMode = True
                MyDongle.Validity = DongleValidity.NotValid
                If DisplayMessage Then
                    MsgBox("License has not been activated for Pattern Designer (or license is expired). Pattern Designer will run in demo mode" & LimitationString, MsgBoxStyle.Critical, "License not valid")
                End If
            End If
            ' A failed SLGetLicense sets LicenseNotFound and ValidLicense False but leaves
            ' DemoMode as the flag branches set it.
            If UpdateLicense Then
                If sl.SLGetLicense(DngHandle, 1, lid) = -2147483648 Then
                    MyDongle.ValidLicense = True
                Else
                    MyDongle.Validity = DongleValidity.LicenseNotFound
                    MyDongle.ValidLicense = False
                    If DisplayMessage Then
                        MsgBox("License has not been activated for Pattern Designer (or license is expired). Pattern Designer will run in demo mode" & LimitationString, MsgBoxStyle.Critical, "License not valid")
                    End If
                End If
            End If
        Else
            ' DemoMode is not touched here, so it keeps the True set on entry.
            MyDongle.Validity = DongleValidity.LicenseNotFound
            MyDongle.ValidLicense = False
            If DisplayMessage Then
                MsgBox("License has not been activated for Pattern Designer (or license is expired). Pattern Designer will run in demo mode" & LimitationString, MsgBoxStyle.Critical, "License not valid")
            End If
        End If

        ' Reached with DemoMode False only when a licence branch cleared it. The key-slot-1
        ' decryption of DngKey must produce the expected 16 ASCII characters, or demo mode comes
        ' back.
        If Not DemoMode Then

            sl.SLDecrypt(DngHandle, 1, DngKey(0), DngPlain(0), 1)

            If Encoding.ASCII.GetString(DngPlain) = "Pattern_Designer" Then
                DemoMode = False
            Else
                sl.SLClose(DngHandle)
                DemoMode = True
                If DisplayMessage Then
                    MsgBox("A problem has been detected on protection algorithm defined on the license dongle. Pattern Designer will run in demo mode" & LimitationString, MsgBoxStyle.Critical, "Dongle not valid")
                End If

            End If

        End If

        sl.SLClose(DngHandle)

        ' Runs only on paths that reach the end, so the controls follow the final DemoMode; the
        ' early exits leave them as set on entry.
        FrmMain.OpenStepToolStripMenu.Enabled = Not DemoMode
        FrmMain.SaveStepToolStripMenu.Enabled = Not DemoMode
        FrmMain.TSBtnOpen.Enabled = Not DemoMode
        FrmMain.TSBtnSave.Enabled = Not DemoMode

    End Sub
#End Region


#Region "File version"
    ''' <summary>
    ''' Record of one action: its kind (Move, AddStep, InsertStep or DeleteStep), the step number, a
    ''' DefBarge configuration and detail text, each a plain get/set property.
    ''' </summary>
    Public Class UndoClass
        Public Enum CstAction
            Move
            AddStep
            InsertStep
            DeleteStep
        End Enum
        Private _Action As CstAction
        Public Property Action() As CstAction
            Get
                Return _Action
            End Get
            Set(ByVal value As CstAction)
                _Action = value
            End Set
        End Property
        Private _StepNumber As Integer
        Public Property StepNumber() As Integer
            Get
                Return _StepNumber
            End Get
            Set(ByVal value As Integer)
                _StepNumber = value
            End Set
        End Property
        Private _StepConfig As DefBarge
        Public Property StepConfig() As DefBarge
            Get
                Return _StepConfig
            End Get
            Set(ByVal value As DefBarge)
                _StepConfig = value
            End Set
        End Property
        Private _Detail As String
        Public Property Detail() As String
            Get
                Return _Detail
            End Get
            Set(ByVal value As String)
                _Detail = value
            End Set
        End Property
    End Class
#End Region

#Region "MLB"
    ''' <summary>
    ''' A name plus twenty separate integer properties, MLB1 to MLB20, each a plain field with get
    ''' and set; the count matches NumberMaxOfMLB.
    ''' </summary>
    Public Class MLBClass
        Private _Name As String
        Public Property Name() As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                _Name = value
            End Set
        End Property

        Private _MLB1 As Integer
        Public Property MLB1() As Integer
            Get
                Return _MLB1
            End Get
            Set(ByVal value As Integer)
                _MLB1 = value
            End Set
        End Property

        Private _MLB2 As Integer
        Public Property MLB2() As Integer
            Get
                Return _MLB2
            End Get
            Set(ByVal value As Integer)
                _MLB2 = value
            End Set
        End Property

        Private _MLB3 As Integer
        Public Property MLB3() As Integer
            Get
                Return _MLB3
            End Get
            Set(ByVal value As Integer)
                _MLB3 = value
            End Set
        End Property

        Private _MLB4 As Integer
        Public Property MLB4() As Integer
            Get
                Return _MLB4
            End Get
            Set(ByVal value As Integer)
                _MLB4 = value
            End Set
        End Property

        Private _MLB5 As Integer
        Public Property MLB5() As Integer
            Get
                Return _MLB5
            End Get
            Set(ByVal value As Integer)
                _MLB5 = value
            End Set
        End Property

        Private _MLB6 As Integer
        Public Property MLB6() As Integer
            Get
                Return _MLB6
            End Get
            Set(ByVal value As Integer)
                _MLB6 = value
            End Set
        End Property

        Private _MLB7 As Integer
        Public Property MLB7() As Integer
            Get
                Return _MLB7
            End Get
            Set(ByVal value As Integer)
                _MLB7 = value
            End Set
        End Property

        Private _MLB8 As Integer
        Public Property MLB8() As Integer
            Get
                Return _MLB8
            End Get
            Set(ByVal value As Integer)
                _MLB8 = value
            End Set
        End Property

        Private _MLB9 As Integer
        Public Property MLB9() As Integer
            Get
                Return _MLB9
            End Get
            Set(ByVal value As Integer)
                _MLB9 = value
            End Set
        End Property

        Private _MLB10 As Integer
        Public Property MLB10() As Integer
            Get
                Return _MLB10
            End Get
            Set(ByVal value As Integer)
                _MLB10 = value
            End Set
        End Property

        Private _MLB11 As Integer
        Public Property MLB11() As Integer
            Get
                Return _MLB11
            End Get
            Set(ByVal value As Integer)
                _MLB11 = value
            End Set
        End Property

        Private _MLB12 As Integer
        Public Property MLB12() As Integer
            Get
                Return _MLB12
            End Get
            Set(ByVal value As Integer)
                _MLB12 = value
            End Set
        End Property

        Private _MLB13 As Integer
        Public Property MLB13() As Integer
            Get
                Return _MLB13
            End Get
            Set(ByVal value As Integer)
                _MLB13 = value
            End Set
        End Property

        Private _MLB14 As Integer
        Public Property MLB14() As Integer
            Get
                Return _MLB14
            End Get
            Set(ByVal value As Integer)
                _MLB14 = value
            End Set
        End Property

        Private _MLB15 As Integer
        Public Property MLB15() As Integer
            Get
                Return _MLB15
            End Get
            Set(ByVal value As Integer)
                _MLB15 = value
            End Set
        End Property

        Private _MLB16 As Integer
        Public Property MLB16() As Integer
            Get
                Return _MLB16
            End Get
            Set(ByVal value As Integer)
                _MLB16 = value
            End Set
        End Property

        Private _MLB17 As Integer
        Public Property MLB17() As Integer
            Get
                Return _MLB17
            End Get
            Set(ByVal value As Integer)
                _MLB17 = value
            End Set
        End Property

        Private _MLB18 As Integer
        Public Property MLB18() As Integer
            Get
                Return _MLB18
            End Get
            Set(ByVal value As Integer)
                _MLB18 = value
            End Set
        End Property

        Private _MLB19 As Integer
        Public Property MLB19() As Integer
            Get
                Return _MLB19
            End Get
            Set(ByVal value As Integer)
                _MLB19 = value
            End Set
        End Property

        Private _MLB20 As Integer
        Public Property MLB20() As Integer
            Get
                Return _MLB20
            End Get
            Set(ByVal value As Integer)
                _MLB20 = value
            End Set
        End Property
    End Class
#End Region

    ''' <summary>
    ''' These values are what the AnchorLineWidth, TugLineWidth and RunlinesWidth fields hold;
    ''' ReadShapeFile keeps its own Single width instead.
    ''' </summary>
    Public Enum CstLineWidth
        CstNarrow = 0
        CstMedium = 30
        CstLarge = 50
    End Enum
    'Export options
    Public Structure ExportSingleStepOptions
        ''' <summary>
        ''' Export choices for one step: waypoint and DWG flags, whether display lines go into the
        ''' export, and a JPG flag with its size.
        ''' </summary>
        Public Wpt As Boolean
        Public Dwg As Boolean
        Public IncludeDisplayLine As Boolean
        Public Jpg As Boolean
        Public JpgSize As Integer
    End Structure
    ''' <summary>
    ''' Multi-step export choices grouped by format. The PNG options have one size for per-step
    ''' images and another for the global image.
    ''' </summary>
    Public Structure ExportMultiStepOptions
        'Wpt
        Public WptBarge As Boolean
        Public WptTug As Boolean
        Public WptAnchor As Boolean
        Public TxtAnchor As Boolean
        Public RlxBarge As Boolean
        Public RlxTug As Boolean
        'Dwg
        Public DwgPerStep As Boolean
        Public DwgGlobal As Boolean
        Public IncludeDisplayInDwgPerStep As Boolean
        Public IncludeDisplayInDwgGlobal As Boolean
        'Png
        Public PngPerStep As Boolean
        Public PngGlobal As Boolean
        Public PngSize As Integer
        Public PngSizeGlobal As Integer
    End Structure
    ''' <summary>
    ''' Used and all sizes start as False and 0, the structure defaults, until they are assigned;
    ''' Size is a base value and the four factors scale it for headings, anchor names, range/bearing
    ''' text and MLB labels.
    ''' </summary>
    Public Structure FixedFontDefinition
        Public Used As Boolean
        Public Size As Single
        Public HeadingFontScaleFactor As Single
        Public AnchorNameFontScaleFactor As Single
        Public RangeBrgFontScaleFactor As Single
        Public MLBFontScaleFactor As Single
    End Structure
End Module

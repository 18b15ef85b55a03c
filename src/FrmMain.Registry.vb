' Loads the barge layout from the current user's registry into the shared Barge object, then
' deletes registry keys numbered beyond the loaded counts. Read_Barge_Anchors_Tugs_In_Registry
' first calls Read_Fairleads_Offsets_Anchors, which rebuilds the fairleads, anchors and offsets
' and sets NbFairleads. Only after that are the barge position and the tugs read, because each tug
' links to an entry of Barge.Offsets by index. Barge.Offsets ends up ordered as fairleads F1..Fn,
' then the CRP at index NbFairleads, then the numbered user offsets. Every missing value falls
' back to the default written in the IIf call that reads it.
Imports System.IO
Imports NavObjects

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the whole barge from the registry: fairleads, anchors and offsets first, then
    ''' position, heading, shape and the towing tugs.
    ''' </summary>
    Private Sub Read_Barge_Anchors_Tugs_In_Registry()
        Dim sTemp As String
        Dim i, iNbTugs As Byte
        Dim OldMoveValue As DefBarge.cstMoveOther

        ' Must come first, because the tug loop below reads NbFairleads and indexes into
        ' Barge.Offsets, which this call refills.
        Read_Fairleads_Offsets_Anchors()

        'Read the registry for  barge and tugs and such things
        OldMoveValue = Barge.MoveChilds
        ' MoveChilds is saved and held at None while the position and heading are assigned, then
        ' restored at the end of the method.
        Barge.MoveChilds = DefBarge.cstMoveOther.None

        sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Barge", "Easting", Nothing)
        ' IIf returns an Object, so a stored string is converted to a number on assignment; a
        ' missing value gives 110000.
        Barge.EastingRef = IIf(sTemp Is Nothing, 110000, sTemp)
        sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Barge", "Northing", Nothing)
        Barge.NorthingRef = IIf(sTemp Is Nothing, 110000, sTemp)
        If DemoMode Then
            ' In demo mode a position outside 100000..120000 is reset to 110000, so an easting of
            ' 95000 becomes 110000 while 120000 is kept.
            If Barge.EastingRef < 100000 Or Barge.EastingRef > 120000 Then Barge.EastingRef = 110000
            If Barge.NorthingRef < 100000 Or Barge.NorthingRef > 120000 Then Barge.NorthingRef = 110000
        End If
        sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Barge", "Heading", Nothing)
        Barge.Heading = IIf(sTemp Is Nothing, 0, sTemp)
        sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Barge shape", "ShapeFile", Nothing)
        Barge.Shape.LongName = IIf(sTemp Is Nothing, "", sTemp)
        Barge.Shape.Name = System.IO.Path.GetFileName(Barge.Shape.LongName)
        sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Barge shape", "Name", Nothing)
        Barge.Nom = IIf(sTemp Is Nothing, "", sTemp)

        sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Towing tugs", "Number", Nothing)
        NbTowingTugs = IIf(sTemp Is Nothing, 0, sTemp)
        Dim oTug As DefTug
        ' iNbTugs is a Byte copy of the tug count and serves as the loop bound.
        iNbTugs = NbTowingTugs
        ' Cleared before the loop, so reading the registry again replaces the tugs instead of
        ' appending duplicates.
        Barge.Tugs.Clear()
        For i = 1 To iNbTugs
            oTug = New DefTug
            sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Towing tug" & i.ToString, "ShapeFile", Nothing)
            oTug.Shape.LongName = IIf(sTemp Is Nothing, "", sTemp)
            oTug.Shape.Name = System.IO.Path.GetFileName(oTug.Shape.LongName)

            sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Towing tug" & i.ToString, "Name", Nothing)
            ' A missing or empty name falls back to "Tug" plus the tug number, e.g. "Tug2".
            oTug.Nom = IIf(sTemp IsNot Nothing And sTemp <> "", sTemp, "Tug" & i.ToString)
            sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Towing tug" & i.ToString, "Range", Nothing)
            oTug.Range = IIf(sTemp Is Nothing, 0, sTemp)
            sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Towing tug" & i.ToString, "Relative Bearing", Nothing)
            oTug.BearingRelative = IIf(sTemp Is Nothing, 0, sTemp)
            ' True bearing is the barge heading plus the relative bearing, wrapped once into
            ' 0..360. For example, heading 300 and relative 90 give 390, which becomes 30, and
            ' heading 10 and relative -45 give -35, which becomes 325.
            oTug.BearingTrue = Barge.Heading + oTug.BearingRelative
            If oTug.BearingTrue >= 360 Then oTug.BearingTrue -= 360
            If oTug.BearingTrue < 0 Then oTug.BearingTrue += 360
            sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Towing tug" & i.ToString, "Heading", Nothing)
            oTug.Heading = IIf(sTemp Is Nothing, 0, sTemp)
            ' This read defaults to True instead of Nothing, so a tug with no stored Connected
            ' value loads as connected.
            sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Towing tug" & i.ToString, "Connected", True)
            oTug.Connected = IIf(sTemp Is Nothing, 0, sTemp)
            sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Boats\Towing tug" & i.ToString, "Connected object index", Nothing)
            ' The default index NbFairleads points at the CRP, which follows the fairleads in
            ' Barge.Offsets.
            oTug.ConnectedObjectIndex = IIf(sTemp Is Nothing, NbFairleads, sTemp)
            ' A stored index that is out of range for the current offsets list throws, and the tug
            ' is then attached to the CRP instead.
            Try
                oTug.ConnectedObject = Barge.Offsets(oTug.ConnectedObjectIndex)
            Catch ex As Exception
                oTug.ConnectedObject = Barge.Offsets(NbFairleads)
            End Try

            ' The name is copied from the object actually attached, which may be the CRP fallback.
            oTug.ConnectedObjectName = oTug.ConnectedObject.Nom

            oTug.NeedRefresh = DefTug.cstRefreshNeeded.noneed
            Barge.Tugs.Add(oTug)
        Next
        ' Deletes the keys of tug numbers from count+1 up to 50. The False argument makes a
        ' missing key no error.
        For i = CByte(NbTowingTugs + 1) To 50
            My.Computer.Registry.CurrentUser.DeleteSubKey("Software\PatternDesigner\Boats\Towing tug" & i.ToString, False)
        Next
        ' Marks the barge as changed after the reload.
        Barge.IsDirty = True
        Barge.MoveChilds = OldMoveValue
    End Sub

    ''' <summary>
    ''' Clears and refills the fairlead, anchor and offset lists and sets NbFairleads and NbOffsets.
    ''' Each fairlead gets one anchor with the same number.
    ''' </summary>
    Public Sub Read_Fairleads_Offsets_Anchors()
        Dim sTemp As String
        Dim i, j As Integer
        Dim oFairlead As DefBasicOffset
        Dim oAnchor As DefAnchor
        Dim oMLB As DefMLB
        Dim oOffset As DefBasicOffset

        Barge.Fairleads.Clear()
        Barge.Offsets.Clear()
        Barge.Anchors.Clear()

        ' Emptied together with the barge lists so nothing from a previous load remains.
        ConnexionPoints.Clear()

        'Feed the fairleads list
        sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Fairleads", "Number", Nothing)
        ' With no stored count, four fairleads are created.
        NbFairleads = IIf(sTemp Is Nothing, 4, sTemp)
        For i = 1 To NbFairleads
            oFairlead = New DefBasicOffset
            oFairlead.Nom = "F" & i.ToString
            ' The first four fairleads have corner defaults: F1 (20,50), F2 (20,-50), F3 (-20,-50)
            ' and F4 (-20,50). Any further fairlead defaults to (0,0).
            If i < 5 Then
                sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Fairleads\Fairlead" & i.ToString, "dX", Nothing)
                If i = 1 Then
                    oFairlead.dX = IIf(sTemp Is Nothing, 20, sTemp) 'F1
                ElseIf i = 2 Then
                    oFairlead.dX = IIf(sTemp Is Nothing, 20, sTemp) 'F2
                ElseIf i = 3 Then
                    oFairlead.dX = IIf(sTemp Is Nothing, -20, sTemp) 'F3
                ElseIf i = 4 Then
                    oFairlead.dX = IIf(sTemp Is Nothing, -20, sTemp) 'F4
                End If
                sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Fairleads\Fairlead" & i.ToString, "dY", Nothing)
                If i = 1 Then
                    oFairlead.dY = IIf(sTemp Is Nothing, 50, sTemp) 'F1
                ElseIf i = 2 Then
                    oFairlead.dY = IIf(sTemp Is Nothing, -50, sTemp) 'F2
                ElseIf i = 3 Then
                    oFairlead.dY = IIf(sTemp Is Nothing, -50, sTemp) 'F3
                ElseIf i = 4 Then
                    oFairlead.dY = IIf(sTemp Is Nothing, 50, sTemp) 'F4
                End If

            Else
                sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Fairleads\Fairlead" & i.ToString, "dX", Nothing)
                oFairlead.dX = IIf(sTemp Is Nothing, 0, sTemp)
                sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Fairleads\Fairlead" & i.ToString, "dY", Nothing)
                oFairlead.dY = IIf(sTemp Is Nothing, 0, sTemp)
            End If
            Barge.Fairleads.Add(oFairlead)
            ' The same object goes into both lists, so a change made through either list is seen
            ' in the other.
            Barge.Offsets.Add(oFairlead)

            'Load the anchors
            oAnchor = New DefAnchor With {.Nom = "A" & i.ToString}
            sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Anchors\Anchor" & i.ToString, "Range", Nothing)
            ' Anchor defaults are range 400 and relative bearings 45, 135, -135 and -45 for A1 to
            ' A4, with 0 for later anchors.
            oAnchor.Range = IIf(sTemp Is Nothing, 400, sTemp)
            sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Anchors\Anchor" & i.ToString, "Relative Bearing", Nothing)
            If i < 5 Then
                If i = 1 Then
                    oAnchor.BearingRelative = IIf(sTemp Is Nothing, 45, sTemp)
                ElseIf i = 2 Then
                    oAnchor.BearingRelative = IIf(sTemp Is Nothing, 135, sTemp)
                ElseIf i = 3 Then
                    oAnchor.BearingRelative = IIf(sTemp Is Nothing, -135, sTemp)
                ElseIf i = 4 Then
                    oAnchor.BearingRelative = IIf(sTemp Is Nothing, -45, sTemp)
                End If
            Else
                oAnchor.BearingRelative = IIf(sTemp Is Nothing, 0, sTemp)
            End If
            sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Anchors\Anchor" & i.ToString, "Connected", Nothing)
            oAnchor.Connected = IIf(sTemp Is Nothing, True, sTemp)
            ' Each anchor is tied to the fairlead of the same number at its zero-based index, so
            ' A3 uses Fairleads(2) and index 2.
            oAnchor.ConnectedObject = Barge.Fairleads(i - 1)
            oAnchor.ConnectedObjectIndex = CByte(i - 1)
            sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Anchors\Anchor" & i.ToString, "Dashed", Nothing)
            oAnchor.Dashed = IIf(sTemp Is Nothing, False, sTemp)
            ' Each anchor always gets NumberMaxOfMLB entries, whether or not a value is stored,
            ' and a missing distance is 0.
            For j = 1 To NumberMaxOfMLB
                oMLB = New DefMLB
                sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Anchors\Anchor" & i.ToString & "\MLB" & j.ToString, "Range", Nothing)
                oMLB.Distance = IIf(sTemp Is Nothing, 0, sTemp)
                oAnchor.MLB.Add(oMLB)
            Next
            Barge.Anchors.Add(oAnchor)

        Next
        'Delete the fairleads and the anchors that we not need anymore
        For i = NbFairleads + 1 To 16
            ' Fairlead and anchor keys above the count are removed up to number 16. Anchor keys
            ' use DeleteSubKeyTree because they hold MLB subkeys, which DeleteSubKey would not
            ' remove.
            My.Computer.Registry.CurrentUser.DeleteSubKey("Software\PatternDesigner\Fairleads\Fairlead" & i.ToString, False)
            My.Computer.Registry.CurrentUser.DeleteSubKeyTree("Software\PatternDesigner\Anchors\Anchor" & i.ToString, False)
        Next

        'Feed the offsets list
        sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Offsets", "Number", Nothing)
        NbOffsets = IIf(sTemp Is Nothing, 0, sTemp)

        'Add the CRP
        oOffset = New DefBasicOffset With {.Nom = "CRP", .dX = 0, .dY = 0}
        ' The CRP is not read from the registry. It is always added at (0,0), at index
        ' NbFairleads, just after the fairleads.
        Barge.Offsets.Add(oOffset)
        For i = 1 To NbOffsets
            oOffset = New DefBasicOffset
            sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Offsets\Offset" & i.ToString, "Name", Nothing)
            ' An unnamed offset becomes "New Offset" plus its number, e.g. "New Offset3".
            oOffset.Nom = IIf(sTemp Is Nothing, "New Offset" + i.ToString, sTemp)
            sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Offsets\Offset" & i.ToString, "dX", Nothing)
            oOffset.dX = IIf(sTemp Is Nothing, 0, sTemp)
            sTemp = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Offsets\Offset" & i.ToString, "dY", Nothing)
            oOffset.dY = IIf(sTemp Is Nothing, 0, sTemp)

            Barge.Offsets.Add(oOffset)
        Next
        ' Offset keys above the stored count are deleted up to number 100.
        For i = NbOffsets + 1 To 100
            My.Computer.Registry.CurrentUser.DeleteSubKey("Software\PatternDesigner\Offsets\Offset" & i.ToString, False)
        Next

    End Sub


End Class

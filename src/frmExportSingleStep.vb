' Collects the options for exporting one step, saves them to the registry, then writes up to three
' files under the documents folder's ExportFiles\SingleSteps, each named from the generic file
' name. The three files are a semicolon-separated waypoint text file built from the barge
' reference point and connected anchors, a drawing saved from the main drawing, and a PNG
' rasterized from the current main view. Load restores the checkboxes and picture width from the
' shared ExportSingle settings, and OK writes them back before exporting. The exports run in the
' order WPT, DWG, image, so a Cancel or failure part-way keeps the files already written.
Imports System.Text.RegularExpressions
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Text

Public Class FrmExportSingleStep

    ''' <summary>
    ''' The four picture-width radio buttons, filled at load; the Tag of the checked one gives the
    ''' picture width in pixels.
    ''' </summary>
    Private BtnSize As New List(Of RadioButton)

    ''' <summary>
    ''' Validates the input, stores the options, then runs each ticked export in turn; any Exit Sub
    ''' leaves the dialog open.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click

        Dim PathName, FileName, ExportPath As String
        Dim Retour As MsgBoxResult
        Dim Idx As Byte = 0
        Dim BmpTemp As Bitmap

        ' In demo mode, export goes ahead only when the reference easting lies within
        ' 580000–630000 and the northing within 4000–70000; otherwise the dialog closes.
        If DemoMode Then
            If Barge.EastingRef < 580000 Or Barge.EastingRef > 630000 Or Barge.NorthingRef < 4000 Or Barge.NorthingRef > 70000 Then
                MsgBox("You are using a test version of PatternDesigner. You cannot export these steps.", MsgBoxStyle.Critical, "Evaluation version")
                Me.Close()
                Me.Dispose()
                Exit Sub
            End If
        End If

        ' An empty generic name stops before any folder is created or setting is stored.
        If TxtGenericFileName.Text = "" Then
            MsgBox("You must define generic file name for export files", MsgBoxStyle.Critical, "Generic file name missing")
            Exit Sub
        End If

        PathName = MyDoc & "\ExportFiles\SingleSteps"
        FileName = ""

        If Not System.IO.Directory.Exists(PathName) Then
            System.IO.Directory.CreateDirectory(PathName)
        End If

        ExportSingle.Wpt = ChkExportWpt.Checked
        ExportSingle.Dwg = ChkExportDWG.Checked
        ExportSingle.IncludeDisplayLine = ChkIncludeDisplayLine.Checked
        ExportSingle.Jpg = ChkExportIMG.Checked

        ' The first checked button wins; if none is checked, JpgSize keeps its previous value.
        For Each item In BtnSize
            If item.Checked Then
                ExportSingle.JpgSize = CInt(item.Tag)
                Exit For
            End If
        Next

        ' Settings are stored before any file is written, so they persist even if a later prompt
        ' is cancelled.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\" & _
             "PatternDesigner\Export single step", "Export WPT", ExportSingle.Wpt)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\" & _
             "PatternDesigner\Export single step", "Export DWG", ExportSingle.Dwg)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\" & _
             "PatternDesigner\Export single step", "Export JPG", ExportSingle.Jpg)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\" & _
             "PatternDesigner\Export single step", "Export DWG With Display", ExportSingle.IncludeDisplayLine)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\" & _
             "PatternDesigner\Export single step", "Picture width", ExportSingle.JpgSize)

        ' Path plus generic name without an extension; each export appends its own extension.
        FileName = PathName & "\" & TxtGenericFileName.Text

        'Export WPT
        If ChkExportWpt.Checked Then

            ExportPath = FileName & ".wpt"

            ' Yes deletes the old file, No switches to the name followed by a four-digit year and
            ' two-digit month, day, hour, minute and second with no separator, and Cancel ends the
            ' handler.
            If File.Exists(ExportPath) = True Then
                Retour = MsgBox(TxtGenericFileName.Text & ".wpt already exists. Do you want to overwrite it ?" & vbNewLine & _
                            "Click Yes to overwrite" & vbNewLine & _
                            "Click No to add date and time to filename", _
                    MsgBoxStyle.Critical + MsgBoxStyle.YesNoCancel, "File already exists")
                If Retour = MsgBoxResult.Yes Then
                    File.Delete(ExportPath)
                ElseIf Retour = MsgBoxResult.No Then
                    ExportPath = FileName & String.Format("{0:D4}{1:D2}{2:D2}{3:D2}{4:D2}{5:D2}.wpt", Year(Now), Month(Now), Now.Day, Hour(Now), Minute(Now), Second(Now))
                Else
                    Exit Sub
                End If
            End If

            Dim ExportAnchor, ExportCRP As String
            Dim ExportStream As System.IO.StreamWriter
            ExportAnchor = ""
            ' Append is False, so the file is created or truncated and written as ASCII.
            ExportStream = My.Computer.FileSystem.OpenTextFileWriter(ExportPath, False, System.Text.Encoding.ASCII)

            ' The reference point line, when chosen, always comes first, ahead of the anchor
            ' lines.
            If RadioBtnAnchorsAndCRP.Checked Then
                ExportCRP = """CRP""; " & Format(Barge.EastingRef, "0.00") & "; " & Format(Barge.NorthingRef, "0.00") & "; 0.000; 6.1; 3.1; 6.1; """"; 0.00; -2.1; """"; 0.00; """"; 1; 0.000; 0.000; 0.000; 0; 0.05"
                ExportStream.WriteLine(ExportCRP)
            End If

            For Idx = 0 To NbFairleads - 1
                If Barge.Anchors(Idx).Connected Then
                    ' Only connected anchors are written. Coordinates are rounded to whole units
                    ' here, so 600123.6 becomes 600124, whereas the reference line keeps two
                    ' decimals. The remaining fields are fixed constants.
                    ExportAnchor = """" & Barge.Anchors(Idx).Nom & """" & "; " & Format(Barge.Anchors(Idx).Easting, "0") & "; " & Format(Barge.Anchors(Idx).Northing, "0") & "; 0.000; 6.1; 4.1; 6.1; """"; 0.00; -2.1; """"; 0.00; """"; 1; 0.000; 0.000; 0.000; 0; 0.05"
                    ExportStream.WriteLine(ExportAnchor)
                End If
            Next
            ' Closing flushes the buffered lines to disk.
            ExportStream.Close()
        End If

        'DWG
        If ChkExportDWG.Checked Then
            ExportPath = FileName & ".dwg"

            If File.Exists(ExportPath) = True Then
                Retour = MsgBox(TxtGenericFileName.Text & ".dwg already exists. Do you want to overwrite it ?" & vbNewLine & _
                                    "Click Yes to overwrite" & vbNewLine & _
                                    "Click No to add date and time to filename", _
                                    MsgBoxStyle.Critical + MsgBoxStyle.YesNoCancel, "File already exists")
                If Retour = MsgBoxResult.Yes Then
                    File.Delete(ExportPath)
                ElseIf Retour = MsgBoxResult.No Then
                    ExportPath = FileName & String.Format("{0:D4}{1:D2}{2:D2}{3:D2}{4:D2}{5:D2}.dwg", Year(Now), Month(Now), Now.Day, Hour(Now), Minute(Now), Second(Now))
                Else
                    ' Cancel leaves before any entity is changed.
                    Exit Sub
                End If
            End If

            ' Cleared so that only entities flagged in this run are restored after the save.
            TempoDeleted.Clear()
            ' Walks the model block from its first entity by next-entity calls until a zero
            ' handle. Each entity whose string property 3013 reads "Hidden" gets property 3026 set
            ' True and is remembered.
            HdlEntity = Lcad.BlockGetFirstEnt(HdlModelMain)

            Layernom = Lcad.PropGetStr(HdlEntity, 3013)

            If Layernom = "Hidden" Then
                Lcad.PropPutBool(HdlEntity, 3026, True)
                TempoDeleted.Add(HdlEntity)
            End If
            Do
                HdlEntity = Lcad.BlockGetNextEnt(HdlModelMain, HdlEntity)
                Layernom = Lcad.PropGetStr(HdlEntity, 3013)
                If Layernom = "Hidden" Then
                    Lcad.PropPutBool(HdlEntity, 3026, True)
                    TempoDeleted.Add(HdlEntity)
                End If
            Loop While (HdlEntity <> 0)

            ' Display lines get property 3026 set True only around the save and are set back
            ' afterwards, so the on-screen drawing is unchanged.
            If Not ExportSingle.IncludeDisplayLine Then
                For Each Displayline In DisplayLines
                    Lcad.PropPutBool(Displayline.HdlRef, 3026, True)
                Next
                Lcad.DrwSave(HdlDrawMain, ExportPath, 0, 0)
                For Each Displayline In DisplayLines
                    Lcad.PropPutBool(Displayline.HdlRef, 3026, False)
                Next

            Else
                Lcad.DrwSave(HdlDrawMain, ExportPath, 0, 0)
            End If
            ' Hidden-layer entities are restored after the save in both branches.
            For Each HdlSuppr In TempoDeleted
                Lcad.PropPutBool(HdlSuppr, 3026, False)
            Next

        End If

        'Export image
        If ChkExportIMG.Checked Then
            ExportPath = FileName & ".png"

            If File.Exists(ExportPath) = True Then
                Retour = MsgBox(TxtGenericFileName.Text & ".png already exists. Do you want to overwrite it ?" & vbNewLine & _
                        "Click Yes to overwrite" & vbNewLine & _
                        "Click No to add date and time to filename", _
                MsgBoxStyle.Critical + MsgBoxStyle.YesNoCancel, "File already exists")
                If Retour = MsgBoxResult.Yes Then
                    File.Delete(ExportPath)
                ElseIf Retour = MsgBoxResult.No Then
                    ExportPath = FileName & String.Format("{0:D4}{1:D2}{2:D2}{3:D2}{4:D2}{5:D2}.png", Year(Now), Month(Now), Now.Day, Hour(Now), Minute(Now), Second(Now))
                Else
                    Exit Sub
                End If
            End If

            ' The picture width is also stored under a second registry key.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\" & _
                  "CalcPattern\Export", "Picture width", ExportSingle.JpgSize)
            ' The rasterized area is the current extent of the main view, read as minimum and
            ' maximum X and Y.
            Dim Xmin As Double = Lcad.PropGetFloat(HdlViewMain, 1369)
            Dim Ymin As Double = Lcad.PropGetFloat(HdlViewMain, 1370)
            Dim Xmax As Double = Lcad.PropGetFloat(HdlViewMain, 1371)
            Dim Ymax As Double = Lcad.PropGetFloat(HdlViewMain, 1372)


            ' The scale is pixels per drawing unit across the current view, e.g. 2000 px over a
            ' view 500 units wide gives 4. A zero or negative return means the raster was not
            ' written: the message is shown and the dialog stays open for a smaller size.
            If Lcad.ViewRasterize(HdlViewMain, PathName & "\TempBmp.bmp", Xmin, Ymin, Xmax, Ymax, ExportSingle.JpgSize / (Xmax - Xmin)) > 0 Then

                ' GDI+ opens the path as it is written, so it gets this system's separator.
                BmpTemp = New Bitmap((PathName & "\TempBmp.bmp").Replace("\"c, Path.DirectorySeparatorChar))
                BmpTemp.Save(ExportPath.Replace("\"c, Path.DirectorySeparatorChar), ImageFormat.Png)
                ' Disposing releases GDI+'s hold on the temporary bitmap file so it can be deleted
                ' next.
                BmpTemp.Dispose()

                File.Delete(PathName & "\TempBmp.bmp")
            Else
                MsgBox("Picture was not exported, try to export it using a smaller size", MsgBoxStyle.Critical, "Image export failed")
                Exit Sub
            End If

        End If
        ' The message names the folder, not the file names, which may carry a timestamp.
        MsgBox("Files have been successfully exported to " & MyDoc & "\ExportFiles\SingleSteps", MsgBoxStyle.Information, "Files exported")

        Me.Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Checks the width button whose Tag equals the stored width; if none matches, no width is
    ''' checked.
    ''' </summary>
    Private Sub FrmExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        BtnSize.Clear()
        BtnSize.Add(RadioBtnWidth640)
        BtnSize.Add(RadioBtnWidth800)
        BtnSize.Add(RadioBtnWidth1024)
        BtnSize.Add(RadioBtnWidth1280)
        For Each item In BtnSize
            If item.Tag = ExportSingle.JpgSize Then
                item.Checked = True
            End If
        Next

        ChkExportWpt.Checked = ExportSingle.Wpt
        ChkExportDWG.Checked = ExportSingle.Dwg
        ChkIncludeDisplayLine.Checked = ExportSingle.IncludeDisplayLine
        ' The display-line option only matters for drawing export, so it is usable only when that
        ' export is ticked.
        ChkIncludeDisplayLine.Enabled = ExportSingle.Dwg
        ChkExportIMG.Checked = ExportSingle.Jpg

        ' Unticking DWG here raises CheckedChanged, which also disables the display-line checkbox.
        If DemoMode Then
            ChkIncludeDisplayLine.Checked = False
            ChkExportDWG.Checked = False
            ChkExportDWG.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Keeps the display-line checkbox enabled exactly when drawing export is ticked.
    ''' </summary>
    Private Sub ChkExportDWG_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkExportDWG.CheckedChanged
        ChkIncludeDisplayLine.Enabled = ChkExportDWG.Checked
    End Sub

    ''' <summary>
    ''' Closes without storing any of the changed options.
    ''' </summary>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub TxtGenericFileName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtGenericFileName.TextChanged
        If TxtGenericFileName.Text <> "" Then
            Dim TestRegEx As Regex = New Regex("^[a-zA-Z]+$")
            If Not TestRegEx.IsMatch(TxtGenericFileName.Text) Then
            End If
        End If
    End Sub

End Class

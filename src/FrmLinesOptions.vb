' Edits the program's shared display options in a dialog: line colours and widths, ghost width,
' map background, position font, fixed-font size and scale factors, move confirmations and MLB
' radius. Load copies the shared values into the controls, the picker buttons and option buttons
' change only the controls, and OK copies the controls back into the shared values and writes each
' one to the current user's registry. Cancel closes without touching the shared values, because
' nothing is committed before OK. The scale-factor spinners redraw size previews as they change.
Option Explicit On
Imports System.Windows.Forms
Imports System.Drawing
Public Class FrmLinesOptions
    ''' <summary>
    ''' Holds the latest preview font built by a scale-factor spinner; each spinner change replaces
    ''' it with a new Font.
    ''' </summary>
    Private DummyFont As Font

    ''' <summary>
    ''' Each width is shown by one of three option buttons, and any stored value that is neither
    ''' narrow nor medium falls to the third. Ghost width works the same way on the numbers 0 and
    ''' 30: a ghost width of 40 checks the third button, and OK then saves it as 50.
    ''' </summary>
    Private Sub FrmColors_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If AnchorLineWidth = CstLineWidth.CstNarrow Then
            OpAnchor1.Checked = True
        ElseIf AnchorLineWidth = CstLineWidth.CstMedium Then
            OpAnchor2.Checked = True
        Else : OpAnchor3.Checked = True
        End If
        If TugLineWidth = CstLineWidth.CstNarrow Then
            OpTug1.Checked = True
        ElseIf TugLineWidth = CstLineWidth.CstMedium Then
            OpTug2.Checked = True
        Else : OpTug3.Checked = True
        End If
        If RunlinesWidth = CstLineWidth.CstNarrow Then
            OpRln1.Checked = True
        ElseIf RunlinesWidth = CstLineWidth.CstMedium Then
            OpRln2.Checked = True
        Else : OpRln3.Checked = True
        End If
        If GhostWidth = 0 Then
            OpGhost1.Checked = True
        ElseIf GhostWidth = 30 Then
            OpGhost2.Checked = True
        Else : OpGhost3.Checked = True
        End If

        LblSampleAnchor.BackColor = AnchorLineColor
        LblSampleTug.BackColor = TugLineColor
        LblSampleRunline.BackColor = RunlinesColor
        LblSampleGhost.BackColor = GhostColor
        LblSampleMapView.BackColor = MapViewBackgroundColor
        ' The sample label's font is set before the spinners below, so the ValueChanged previews
        ' they raise use this font's family.
        LblFontSample.Font = PositionFont
        LblFontSample.ForeColor = PositionFontColor
        LblSampleFontColor.BackColor = PositionFontColor
        TxtFixedFontSize.Text = FixedFont.Size
        ' Setting Value raises ValueChanged only when it differs from the spinner's current value,
        ' and that event builds the preview font at ten times the factor.
        NumUDHeading.Value = FixedFont.HeadingFontScaleFactor
        NumUDAnchorName.Value = FixedFont.AnchorNameFontScaleFactor
        NumUDRangeBearing.Value = FixedFont.RangeBrgFontScaleFactor
        NumUDMLB.Value = FixedFont.MLBFontScaleFactor
        ChkConfirmMove.Checked = ConfirmMove
        ChkMoveSpecificRangeBearing.Checked = CheckMoveSpecificRangeBearing
        ChkMoveSpecificKp.Checked = CheckMoveSpecificKp

        TxtMLBRadius.Text = MLBSize

    End Sub
    ''' <summary>
    ''' Colours come from the sample labels and widths from the checked option buttons. The first
    ''' two buttons of each group map to narrow and medium (or 0 and 30 for ghost), and anything
    ''' else maps to large (or 50).
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click

        AnchorLineColor = LblSampleAnchor.BackColor
        If OpAnchor1.Checked = True Then
            AnchorLineWidth = CstLineWidth.CstNarrow
        ElseIf OpAnchor2.Checked = True Then
            AnchorLineWidth = CstLineWidth.CstMedium
        Else
            AnchorLineWidth = CstLineWidth.CstLarge
        End If

        TugLineColor = LblSampleTug.BackColor
        If OpTug1.Checked = True Then
            TugLineWidth = CstLineWidth.CstNarrow
        ElseIf OpTug2.Checked = True Then
            TugLineWidth = CstLineWidth.CstMedium
        Else
            TugLineWidth = CstLineWidth.CstLarge
        End If
        RunlinesColor = LblSampleRunline.BackColor
        If OpRln1.Checked = True Then
            RunlinesWidth = CstLineWidth.CstNarrow
        ElseIf OpRln2.Checked = True Then
            RunlinesWidth = CstLineWidth.CstMedium
        Else
            RunlinesWidth = CstLineWidth.CstLarge
        End If
        GhostColor = LblSampleGhost.BackColor
        If OpGhost1.Checked = True Then
            GhostWidth = 0
        ElseIf OpGhost2.Checked = True Then
            GhostWidth = 30
        Else
            GhostWidth = 50
        End If
        MapViewBackgroundColor = LblSampleMapView.BackColor
        PositionFontColor = LblFontSample.ForeColor
        PositionFont = LblFontSample.Font
        ' The size changes only when the text reads as a number from 0.1 to 1000, the range the
        ' box's check asks for; other text keeps the previous size.
        If IsNumeric(TxtFixedFontSize.Text) AndAlso Val(TxtFixedFontSize.Text) >= 0.1 And Val(TxtFixedFontSize.Text) <= 1000 Then FixedFont.Size = Val(TxtFixedFontSize.Text)
        FixedFont.HeadingFontScaleFactor = NumUDHeading.Value
        FixedFont.AnchorNameFontScaleFactor = NumUDAnchorName.Value
        FixedFont.RangeBrgFontScaleFactor = NumUDRangeBearing.Value
        FixedFont.MLBFontScaleFactor = NumUDMLB.Value
        ConfirmMove = ChkConfirmMove.Checked
        CheckMoveSpecificRangeBearing = ChkMoveSpecificRangeBearing.Checked
        CheckMoveSpecificKp = ChkMoveSpecificKp.Checked

        ' The radius changes only when the text reads as a positive number. Val gives 0 for text
        ' that does not start with a number, so "abc", "0" and "-5" all keep the previous radius.
        If Val(TxtMLBRadius.Text) <> 0 And Val(TxtMLBRadius.Text) > 0 Then MLBSize = TxtMLBRadius.Text

        'Save to registry
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Anchor line color", AnchorLineColor.ToArgb)
        ' Colours go in as ARGB integers and widths through Val, so each line setting is stored as
        ' a number; every setting shares one current-user key, one named value each.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Anchor line width", Val(AnchorLineWidth))
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Tug line color", TugLineColor.ToArgb)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Tug line width", Val(TugLineWidth))
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Runlines color", RunlinesColor.ToArgb)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Runlines width", Val(RunlinesWidth))
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Ghost color", GhostColor.ToArgb)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Ghost width", GhostWidth)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Background color", MapViewBackgroundColor.ToArgb)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Font color", PositionFontColor.ToArgb)
        ' Only the position font's size and name are written, so a style such as bold or italic
        ' stays in PositionFont for this session but is not stored.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Font size", PositionFont.Size)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Font name", PositionFont.Name)

        ' The fixed font size is written after the size check above, so rejected text in that box
        ' stores the previous size.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Fixed Font size", FixedFont.Size)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Heading font scale factor", FixedFont.HeadingFontScaleFactor)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Anchor name font scale factor", FixedFont.AnchorNameFontScaleFactor)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Range bearing font scale factor", FixedFont.RangeBrgFontScaleFactor)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "MLB font scale factor", FixedFont.MLBFontScaleFactor)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Confirm move", ConfirmMove)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Confirm move by specific range/bearing", CheckMoveSpecificRangeBearing)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "Confirm move to specific Kp", CheckMoveSpecificKp)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\PatternDesigner\Options", "MLB Radius", MLBSize)

        ' By this point the shared values already hold the new settings, so closing loses nothing.
        Me.Close()
        Me.Dispose()

    End Sub
    ''' <summary>
    ''' The dialog opens on the saved position font, not on a font picked earlier in this session.
    ''' On OK the pick goes only to the sample label, with its colour taken from the colour swatch
    ''' so that a colour chosen earlier is kept.
    ''' </summary>
    Private Sub BtnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFont.Click
        FontDial.Font = PositionFont
        Try
            If FontDial.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            LblFontSample.Font = FontDial.Font
            LblFontSample.ForeColor = LblSampleFontColor.BackColor
        Catch ex As Exception
            ' A font the dialog or the label rejects lands here and leaves the sample label's font
            ' as it was.
            MsgBox("Font not supported, please choose another font", MsgBoxStyle.Exclamation, "Font not supported")
        End Try

    End Sub

    ''' <summary>
    ''' Cancel discards every edit, since the pickers and option buttons changed only the controls
    ''' on this form.
    ''' </summary>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click

        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Runs after Load and before the user can act, setting the swatches to the same shared colours
    ''' again; it also seeds the font dialog's colour.
    ''' </summary>
    Private Sub FrmLinesOptions_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        LblSampleAnchor.BackColor = AnchorLineColor
        LblSampleTug.BackColor = TugLineColor
        LblSampleRunline.BackColor = RunlinesColor
        LblSampleGhost.BackColor = GhostColor
        FontDial.Color = PositionFontColor
    End Sub

    ''' <summary>
    ''' Each colour picker opens on the saved colour rather than the swatch's pending one. It
    ''' changes only the swatch on OK, and Cancel leaves the swatch as it was.
    ''' </summary>
    Private Sub CmdAnchorColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAnchorColor.Click
        ColorDial.Color = AnchorLineColor
        If ColorDial.ShowDialog = Windows.Forms.DialogResult.OK Then
            LblSampleAnchor.BackColor = ColorDial.Color
        End If
    End Sub

    Private Sub CmdTugColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdTugColor.Click
        ColorDial.Color = TugLineColor
        If ColorDial.ShowDialog = Windows.Forms.DialogResult.OK Then
            LblSampleTug.BackColor = ColorDial.Color
        End If
    End Sub

    Private Sub CmdRunlineColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdRunlineColor.Click
        ColorDial.Color = RunlinesColor
        If ColorDial.ShowDialog = Windows.Forms.DialogResult.OK Then
            LblSampleRunline.BackColor = ColorDial.Color
        End If
    End Sub

    Private Sub CmdGhostColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdGhostColor.Click
        ColorDial.Color = GhostColor
        If ColorDial.ShowDialog = Windows.Forms.DialogResult.OK Then
            LblSampleGhost.BackColor = ColorDial.Color
        End If

    End Sub

    ''' <summary>
    ''' The font colour goes to both its swatch and the sample text, which keeps them equal for
    ''' BtnFont_Click and for OK.
    ''' </summary>
    Private Sub CmdFontColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFontColor.Click
        ColorDial.Color = PositionFontColor
        If ColorDial.ShowDialog = Windows.Forms.DialogResult.OK Then
            LblSampleFontColor.BackColor = ColorDial.Color
            LblFontSample.ForeColor = ColorDial.Color
        End If
    End Sub

    Private Sub CmdMapViewBackgroundColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMapViewBackgroundColor.Click
        ' ColorDial is shared by all pickers, so once this runs, the other colour pickers also
        ' open with full open allowed for the rest of the form's life.
        ColorDial.AllowFullOpen = True
        ColorDial.Color = MapViewBackgroundColor
        If ColorDial.ShowDialog = Windows.Forms.DialogResult.OK Then
            LblSampleMapView.BackColor = ColorDial.Color
        End If
    End Sub

    ''' <summary>
    ''' Checks the fixed font size as the user leaves the box, with separate messages for text that
    ''' is not a number and for a number outside 0.1 to 1000.
    ''' </summary>
    Private Sub TxtFixedFontSize_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFixedFontSize.Leave
        If Not IsNumeric(TxtFixedFontSize.Text) Then
            MsgBox("You must enter a numeric value for fixed font size", MsgBoxStyle.Critical, "Invalid font size")
            ' Refocusing does not cancel leaving the box; OK then keeps the previous size.
            TxtFixedFontSize.Focus()
        ElseIf Val(TxtFixedFontSize.Text) < 0.1 Or Val(TxtFixedFontSize.Text) > 1000 Then
            MsgBox("You must enter a numeric value for fixed font size between 0.1m and 1000m", MsgBoxStyle.Critical, "Invalid font size")
            TxtFixedFontSize.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Previews at ten times the factor in the sample font's family; a factor of 1.5, for example,
    ''' draws the label at 15 points.
    ''' </summary>
    Private Sub NumUDAnchorName_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUDAnchorName.ValueChanged
        DummyFont = New Font(LblFontSample.Font.Name, 10 * NumUDAnchorName.Value)
        LblAnchorNameSize.Font = DummyFont
    End Sub

    ''' <summary>
    ''' Uses the same preview rule as the anchor-name spinner, applied to the heading label.
    ''' </summary>
    Private Sub NumUDHeading_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUDHeading.ValueChanged
        DummyFont = New Font(LblFontSample.Font.Name, 10 * NumUDHeading.Value)
        LblHeadingSize.Font = DummyFont
    End Sub

    ''' <summary>
    ''' Uses the same preview rule, applied to the range and bearing label.
    ''' </summary>
    Private Sub NumUDRangeBearing_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUDRangeBearing.ValueChanged
        DummyFont = New Font(LblFontSample.Font.Name, 10 * NumUDRangeBearing.Value)
        LblRangeBearingSize.Font = DummyFont
    End Sub

    ''' <summary>
    ''' Uses the same preview rule, applied to the MLB label.
    ''' </summary>
    Private Sub NumUDMLB_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUDMLB.ValueChanged
        DummyFont = New Font(LblFontSample.Font.Name, 10 * NumUDMLB.Value)
        LblMLBFontSize.Font = DummyFont
    End Sub
End Class

''' <summary>
''' Starts the program with no dongle and checks the demo state this leaves: the "Dongle not
''' detected" caption, the demo title, and disabled open and save. It also checks the default
''' layout: four anchor rows, offset F1 at easting 110020, a panel from Lcad for the main window,
''' and anchor A1 at 400 m, bearing 45, from F1.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartsInDemoModeWithDefaultBargeAndAnchors()
        Dim Form As FrmMain = StartProgram()
        Assert.True(DemoMode)
        Assert.Contains("Dongle not detected", Captions)
        Assert.Equal("Pattern Designer - Demo version", Form.Text)
        Assert.False(Form.OpenStepToolStripMenu.Enabled)
        Assert.False(Form.SaveStepToolStripMenu.Enabled)
        Assert.False(Form.TSBtnOpen.Enabled)
        Assert.False(Form.TSBtnSave.Enabled)
        Assert.Equal(4, Form.DGAnchors.Rows.Count)
        Assert.Equal("F1", Form.DGOffsets.Rows(0).Cells(0).Value)
        Assert.Equal(110020.0, CDbl(Form.DGOffsets.Rows(0).Cells(1).Value), 3)
        Assert.NotNull(Lcad.WndGetPanel(HdlWndMain))
        ' A1 stands 400 m from F1 (110020, 110050) at bearing 45.
        Assert.Equal(110020 + 400 * Math.Sin(Math.PI / 4), Barge.Anchors(0).Easting, 3)
        Assert.Equal(110050 + 400 * Math.Cos(Math.PI / 4), Barge.Anchors(0).Northing, 3)
    End Sub

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLinesOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmLinesOptions))
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.GrTugLine = New System.Windows.Forms.GroupBox()
        Me.CmdTugColor = New System.Windows.Forms.Button()
        Me.LblSampleTug = New System.Windows.Forms.Label()
        Me.OpTug3 = New System.Windows.Forms.RadioButton()
        Me.OpTug2 = New System.Windows.Forms.RadioButton()
        Me.OpTug1 = New System.Windows.Forms.RadioButton()
        Me.LblTugConnexionLineWidth = New System.Windows.Forms.Label()
        Me.LblTugLineColor = New System.Windows.Forms.Label()
        Me.GrAnchorLine = New System.Windows.Forms.GroupBox()
        Me.CmdAnchorColor = New System.Windows.Forms.Button()
        Me.LblSampleAnchor = New System.Windows.Forms.Label()
        Me.OpAnchor3 = New System.Windows.Forms.RadioButton()
        Me.LblAnchorColor = New System.Windows.Forms.Label()
        Me.OpAnchor2 = New System.Windows.Forms.RadioButton()
        Me.LblAnchorLineWidth = New System.Windows.Forms.Label()
        Me.OpAnchor1 = New System.Windows.Forms.RadioButton()
        Me.FontDial = New System.Windows.Forms.FontDialog()
        Me.LblFontSample = New System.Windows.Forms.Label()
        Me.BtnFont = New System.Windows.Forms.Button()
        Me.GrScaledAndFixedFont = New System.Windows.Forms.GroupBox()
        Me.CmdFontColor = New System.Windows.Forms.Button()
        Me.LblSampleFontColor = New System.Windows.Forms.Label()
        Me.LblFontColor = New System.Windows.Forms.Label()
        Me.GrRunlines = New System.Windows.Forms.GroupBox()
        Me.CmdRunlineColor = New System.Windows.Forms.Button()
        Me.LblSampleRunline = New System.Windows.Forms.Label()
        Me.OpRln3 = New System.Windows.Forms.RadioButton()
        Me.OpRln2 = New System.Windows.Forms.RadioButton()
        Me.OpRln1 = New System.Windows.Forms.RadioButton()
        Me.LblRunlinesWidth = New System.Windows.Forms.Label()
        Me.LblRunlinesColor = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GrMapView = New System.Windows.Forms.GroupBox()
        Me.CmdMapViewBackgroundColor = New System.Windows.Forms.Button()
        Me.LblSampleMapView = New System.Windows.Forms.Label()
        Me.LblBackGroundColor = New System.Windows.Forms.Label()
        Me.GrGhost = New System.Windows.Forms.GroupBox()
        Me.CmdGhostColor = New System.Windows.Forms.Button()
        Me.LblSampleGhost = New System.Windows.Forms.Label()
        Me.OpGhost3 = New System.Windows.Forms.RadioButton()
        Me.OpGhost2 = New System.Windows.Forms.RadioButton()
        Me.OpGhost1 = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GrFixedFont = New System.Windows.Forms.GroupBox()
        Me.TxtFixedFontSize = New System.Windows.Forms.TextBox()
        Me.LblFixedFontSize = New System.Windows.Forms.Label()
        Me.LblFixedFontExplanation = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ChkMoveSpecificKp = New System.Windows.Forms.CheckBox()
        Me.ChkMoveSpecificRangeBearing = New System.Windows.Forms.CheckBox()
        Me.ChkConfirmMove = New System.Windows.Forms.CheckBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TxtMLBRadius = New System.Windows.Forms.TextBox()
        Me.LblMLBRadius = New System.Windows.Forms.Label()
        Me.ColorDial = New System.Windows.Forms.ColorDialog()
        Me.LblCoordSize = New System.Windows.Forms.Label()
        Me.LblAnchorNameSize = New System.Windows.Forms.Label()
        Me.LblHeadingSize = New System.Windows.Forms.Label()
        Me.LblRangeBearingSize = New System.Windows.Forms.Label()
        Me.NumUDRangeBearing = New System.Windows.Forms.NumericUpDown()
        Me.NumUDHeading = New System.Windows.Forms.NumericUpDown()
        Me.NumUDAnchorName = New System.Windows.Forms.NumericUpDown()
        Me.NumUDMLB = New System.Windows.Forms.NumericUpDown()
        Me.LblMLBFontSize = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GrTugLine.SuspendLayout()
        Me.GrAnchorLine.SuspendLayout()
        Me.GrScaledAndFixedFont.SuspendLayout()
        Me.GrRunlines.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GrMapView.SuspendLayout()
        Me.GrGhost.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GrFixedFont.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.NumUDRangeBearing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUDHeading, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUDAnchorName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUDMLB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnCancel
        '
        Me.BtnCancel.Location = New System.Drawing.Point(482, 491)
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(92, 30)
        Me.BtnCancel.TabIndex = 19
        Me.BtnCancel.Text = "&Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(382, 491)
        Me.BtnOK.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(92, 30)
        Me.BtnOK.TabIndex = 18
        Me.BtnOK.Text = "&OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'GrTugLine
        '
        Me.GrTugLine.Controls.Add(Me.CmdTugColor)
        Me.GrTugLine.Controls.Add(Me.LblSampleTug)
        Me.GrTugLine.Controls.Add(Me.OpTug3)
        Me.GrTugLine.Controls.Add(Me.OpTug2)
        Me.GrTugLine.Controls.Add(Me.OpTug1)
        Me.GrTugLine.Controls.Add(Me.LblTugConnexionLineWidth)
        Me.GrTugLine.Controls.Add(Me.LblTugLineColor)
        Me.GrTugLine.Location = New System.Drawing.Point(8, 104)
        Me.GrTugLine.Margin = New System.Windows.Forms.Padding(2)
        Me.GrTugLine.Name = "GrTugLine"
        Me.GrTugLine.Padding = New System.Windows.Forms.Padding(2)
        Me.GrTugLine.Size = New System.Drawing.Size(549, 90)
        Me.GrTugLine.TabIndex = 17
        Me.GrTugLine.TabStop = False
        Me.GrTugLine.Text = "Tug connection lines"
        '
        'CmdTugColor
        '
        Me.CmdTugColor.Location = New System.Drawing.Point(208, 24)
        Me.CmdTugColor.Name = "CmdTugColor"
        Me.CmdTugColor.Size = New System.Drawing.Size(75, 23)
        Me.CmdTugColor.TabIndex = 15
        Me.CmdTugColor.Text = "Change"
        Me.CmdTugColor.UseVisualStyleBackColor = True
        '
        'LblSampleTug
        '
        Me.LblSampleTug.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblSampleTug.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSampleTug.Location = New System.Drawing.Point(141, 27)
        Me.LblSampleTug.Name = "LblSampleTug"
        Me.LblSampleTug.Size = New System.Drawing.Size(61, 17)
        Me.LblSampleTug.TabIndex = 14
        '
        'OpTug3
        '
        Me.OpTug3.AutoSize = True
        Me.OpTug3.Location = New System.Drawing.Point(345, 59)
        Me.OpTug3.Margin = New System.Windows.Forms.Padding(2)
        Me.OpTug3.Name = "OpTug3"
        Me.OpTug3.Size = New System.Drawing.Size(52, 17)
        Me.OpTug3.TabIndex = 13
        Me.OpTug3.TabStop = True
        Me.OpTug3.Text = "&Large"
        Me.OpTug3.UseVisualStyleBackColor = True
        '
        'OpTug2
        '
        Me.OpTug2.AutoSize = True
        Me.OpTug2.Location = New System.Drawing.Point(242, 59)
        Me.OpTug2.Margin = New System.Windows.Forms.Padding(2)
        Me.OpTug2.Name = "OpTug2"
        Me.OpTug2.Size = New System.Drawing.Size(62, 17)
        Me.OpTug2.TabIndex = 12
        Me.OpTug2.TabStop = True
        Me.OpTug2.Text = "&Medium"
        Me.OpTug2.UseVisualStyleBackColor = True
        '
        'OpTug1
        '
        Me.OpTug1.AutoSize = True
        Me.OpTug1.Location = New System.Drawing.Point(142, 59)
        Me.OpTug1.Margin = New System.Windows.Forms.Padding(2)
        Me.OpTug1.Name = "OpTug1"
        Me.OpTug1.Size = New System.Drawing.Size(59, 17)
        Me.OpTug1.TabIndex = 11
        Me.OpTug1.TabStop = True
        Me.OpTug1.Text = "&Narrow"
        Me.OpTug1.UseVisualStyleBackColor = True
        '
        'LblTugConnexionLineWidth
        '
        Me.LblTugConnexionLineWidth.AutoSize = True
        Me.LblTugConnexionLineWidth.Location = New System.Drawing.Point(5, 61)
        Me.LblTugConnexionLineWidth.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblTugConnexionLineWidth.Name = "LblTugConnexionLineWidth"
        Me.LblTugConnexionLineWidth.Size = New System.Drawing.Size(136, 13)
        Me.LblTugConnexionLineWidth.TabIndex = 3
        Me.LblTugConnexionLineWidth.Text = "Tug connexion lines width :"
        '
        'LblTugLineColor
        '
        Me.LblTugLineColor.AutoSize = True
        Me.LblTugLineColor.Location = New System.Drawing.Point(5, 29)
        Me.LblTugLineColor.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblTugLineColor.Name = "LblTugLineColor"
        Me.LblTugLineColor.Size = New System.Drawing.Size(134, 13)
        Me.LblTugLineColor.TabIndex = 1
        Me.LblTugLineColor.Text = "Tug connexion lines color :"
        '
        'GrAnchorLine
        '
        Me.GrAnchorLine.Controls.Add(Me.CmdAnchorColor)
        Me.GrAnchorLine.Controls.Add(Me.LblSampleAnchor)
        Me.GrAnchorLine.Controls.Add(Me.OpAnchor3)
        Me.GrAnchorLine.Controls.Add(Me.LblAnchorColor)
        Me.GrAnchorLine.Controls.Add(Me.OpAnchor2)
        Me.GrAnchorLine.Controls.Add(Me.LblAnchorLineWidth)
        Me.GrAnchorLine.Controls.Add(Me.OpAnchor1)
        Me.GrAnchorLine.Location = New System.Drawing.Point(8, 9)
        Me.GrAnchorLine.Margin = New System.Windows.Forms.Padding(2)
        Me.GrAnchorLine.Name = "GrAnchorLine"
        Me.GrAnchorLine.Padding = New System.Windows.Forms.Padding(2)
        Me.GrAnchorLine.Size = New System.Drawing.Size(549, 90)
        Me.GrAnchorLine.TabIndex = 16
        Me.GrAnchorLine.TabStop = False
        Me.GrAnchorLine.Text = "Anchor lines"
        '
        'CmdAnchorColor
        '
        Me.CmdAnchorColor.Location = New System.Drawing.Point(208, 19)
        Me.CmdAnchorColor.Name = "CmdAnchorColor"
        Me.CmdAnchorColor.Size = New System.Drawing.Size(75, 23)
        Me.CmdAnchorColor.TabIndex = 13
        Me.CmdAnchorColor.Text = "Change"
        Me.CmdAnchorColor.UseVisualStyleBackColor = True
        '
        'LblSampleAnchor
        '
        Me.LblSampleAnchor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblSampleAnchor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSampleAnchor.Location = New System.Drawing.Point(141, 22)
        Me.LblSampleAnchor.Name = "LblSampleAnchor"
        Me.LblSampleAnchor.Size = New System.Drawing.Size(61, 17)
        Me.LblSampleAnchor.TabIndex = 12
        '
        'OpAnchor3
        '
        Me.OpAnchor3.AutoSize = True
        Me.OpAnchor3.Location = New System.Drawing.Point(345, 54)
        Me.OpAnchor3.Margin = New System.Windows.Forms.Padding(2)
        Me.OpAnchor3.Name = "OpAnchor3"
        Me.OpAnchor3.Size = New System.Drawing.Size(52, 17)
        Me.OpAnchor3.TabIndex = 10
        Me.OpAnchor3.TabStop = True
        Me.OpAnchor3.Text = "&Large"
        Me.OpAnchor3.UseVisualStyleBackColor = True
        '
        'LblAnchorColor
        '
        Me.LblAnchorColor.AutoSize = True
        Me.LblAnchorColor.Location = New System.Drawing.Point(5, 24)
        Me.LblAnchorColor.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblAnchorColor.Name = "LblAnchorColor"
        Me.LblAnchorColor.Size = New System.Drawing.Size(97, 13)
        Me.LblAnchorColor.TabIndex = 0
        Me.LblAnchorColor.Text = "Anchor lines color :"
        '
        'OpAnchor2
        '
        Me.OpAnchor2.AutoSize = True
        Me.OpAnchor2.Location = New System.Drawing.Point(242, 54)
        Me.OpAnchor2.Margin = New System.Windows.Forms.Padding(2)
        Me.OpAnchor2.Name = "OpAnchor2"
        Me.OpAnchor2.Size = New System.Drawing.Size(62, 17)
        Me.OpAnchor2.TabIndex = 9
        Me.OpAnchor2.TabStop = True
        Me.OpAnchor2.Text = "&Medium"
        Me.OpAnchor2.UseVisualStyleBackColor = True
        '
        'LblAnchorLineWidth
        '
        Me.LblAnchorLineWidth.AutoSize = True
        Me.LblAnchorLineWidth.Location = New System.Drawing.Point(5, 56)
        Me.LblAnchorLineWidth.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblAnchorLineWidth.Name = "LblAnchorLineWidth"
        Me.LblAnchorLineWidth.Size = New System.Drawing.Size(99, 13)
        Me.LblAnchorLineWidth.TabIndex = 2
        Me.LblAnchorLineWidth.Text = "Anchor lines width :"
        '
        'OpAnchor1
        '
        Me.OpAnchor1.AutoSize = True
        Me.OpAnchor1.Location = New System.Drawing.Point(142, 54)
        Me.OpAnchor1.Margin = New System.Windows.Forms.Padding(2)
        Me.OpAnchor1.Name = "OpAnchor1"
        Me.OpAnchor1.Size = New System.Drawing.Size(59, 17)
        Me.OpAnchor1.TabIndex = 8
        Me.OpAnchor1.TabStop = True
        Me.OpAnchor1.Text = "&Narrow"
        Me.OpAnchor1.UseVisualStyleBackColor = True
        '
        'FontDial
        '
        Me.FontDial.AllowScriptChange = False
        Me.FontDial.AllowSimulations = False
        Me.FontDial.AllowVectorFonts = False
        Me.FontDial.AllowVerticalFonts = False
        Me.FontDial.FontMustExist = True
        Me.FontDial.ScriptsOnly = True
        Me.FontDial.ShowEffects = False
        '
        'LblFontSample
        '
        Me.LblFontSample.AutoSize = True
        Me.LblFontSample.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblFontSample.Location = New System.Drawing.Point(10, 114)
        Me.LblFontSample.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblFontSample.Name = "LblFontSample"
        Me.LblFontSample.Size = New System.Drawing.Size(65, 15)
        Me.LblFontSample.TabIndex = 20
        Me.LblFontSample.Text = "Sample 123"
        '
        'BtnFont
        '
        Me.BtnFont.Location = New System.Drawing.Point(10, 27)
        Me.BtnFont.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnFont.Name = "BtnFont"
        Me.BtnFont.Size = New System.Drawing.Size(140, 32)
        Me.BtnFont.TabIndex = 21
        Me.BtnFont.Text = "Change annotation's font"
        Me.BtnFont.UseVisualStyleBackColor = True
        '
        'GrScaledAndFixedFont
        '
        Me.GrScaledAndFixedFont.Controls.Add(Me.CmdFontColor)
        Me.GrScaledAndFixedFont.Controls.Add(Me.LblSampleFontColor)
        Me.GrScaledAndFixedFont.Controls.Add(Me.LblFontColor)
        Me.GrScaledAndFixedFont.Controls.Add(Me.BtnFont)
        Me.GrScaledAndFixedFont.Controls.Add(Me.LblFontSample)
        Me.GrScaledAndFixedFont.Location = New System.Drawing.Point(4, 5)
        Me.GrScaledAndFixedFont.Margin = New System.Windows.Forms.Padding(2)
        Me.GrScaledAndFixedFont.Name = "GrScaledAndFixedFont"
        Me.GrScaledAndFixedFont.Padding = New System.Windows.Forms.Padding(2)
        Me.GrScaledAndFixedFont.Size = New System.Drawing.Size(550, 181)
        Me.GrScaledAndFixedFont.TabIndex = 24
        Me.GrScaledAndFixedFont.TabStop = False
        Me.GrScaledAndFixedFont.Text = "Scaled and fixed fonts - Common properties"
        '
        'CmdFontColor
        '
        Me.CmdFontColor.Location = New System.Drawing.Point(210, 77)
        Me.CmdFontColor.Name = "CmdFontColor"
        Me.CmdFontColor.Size = New System.Drawing.Size(75, 23)
        Me.CmdFontColor.TabIndex = 24
        Me.CmdFontColor.Text = "Change"
        Me.CmdFontColor.UseVisualStyleBackColor = True
        '
        'LblSampleFontColor
        '
        Me.LblSampleFontColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblSampleFontColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSampleFontColor.Location = New System.Drawing.Point(143, 80)
        Me.LblSampleFontColor.Name = "LblSampleFontColor"
        Me.LblSampleFontColor.Size = New System.Drawing.Size(61, 17)
        Me.LblSampleFontColor.TabIndex = 23
        '
        'LblFontColor
        '
        Me.LblFontColor.AutoSize = True
        Me.LblFontColor.Location = New System.Drawing.Point(7, 82)
        Me.LblFontColor.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblFontColor.Name = "LblFontColor"
        Me.LblFontColor.Size = New System.Drawing.Size(60, 13)
        Me.LblFontColor.TabIndex = 22
        Me.LblFontColor.Text = "Font color :"
        '
        'GrRunlines
        '
        Me.GrRunlines.Controls.Add(Me.CmdRunlineColor)
        Me.GrRunlines.Controls.Add(Me.LblSampleRunline)
        Me.GrRunlines.Controls.Add(Me.OpRln3)
        Me.GrRunlines.Controls.Add(Me.OpRln2)
        Me.GrRunlines.Controls.Add(Me.OpRln1)
        Me.GrRunlines.Controls.Add(Me.LblRunlinesWidth)
        Me.GrRunlines.Controls.Add(Me.LblRunlinesColor)
        Me.GrRunlines.Location = New System.Drawing.Point(8, 199)
        Me.GrRunlines.Margin = New System.Windows.Forms.Padding(2)
        Me.GrRunlines.Name = "GrRunlines"
        Me.GrRunlines.Padding = New System.Windows.Forms.Padding(2)
        Me.GrRunlines.Size = New System.Drawing.Size(549, 90)
        Me.GrRunlines.TabIndex = 25
        Me.GrRunlines.TabStop = False
        Me.GrRunlines.Text = "Runlines"
        '
        'CmdRunlineColor
        '
        Me.CmdRunlineColor.Location = New System.Drawing.Point(208, 24)
        Me.CmdRunlineColor.Name = "CmdRunlineColor"
        Me.CmdRunlineColor.Size = New System.Drawing.Size(75, 23)
        Me.CmdRunlineColor.TabIndex = 15
        Me.CmdRunlineColor.Text = "Change"
        Me.CmdRunlineColor.UseVisualStyleBackColor = True
        '
        'LblSampleRunline
        '
        Me.LblSampleRunline.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblSampleRunline.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSampleRunline.Location = New System.Drawing.Point(141, 27)
        Me.LblSampleRunline.Name = "LblSampleRunline"
        Me.LblSampleRunline.Size = New System.Drawing.Size(61, 17)
        Me.LblSampleRunline.TabIndex = 14
        '
        'OpRln3
        '
        Me.OpRln3.AutoSize = True
        Me.OpRln3.Location = New System.Drawing.Point(345, 59)
        Me.OpRln3.Margin = New System.Windows.Forms.Padding(2)
        Me.OpRln3.Name = "OpRln3"
        Me.OpRln3.Size = New System.Drawing.Size(52, 17)
        Me.OpRln3.TabIndex = 13
        Me.OpRln3.TabStop = True
        Me.OpRln3.Text = "&Large"
        Me.OpRln3.UseVisualStyleBackColor = True
        '
        'OpRln2
        '
        Me.OpRln2.AutoSize = True
        Me.OpRln2.Location = New System.Drawing.Point(242, 59)
        Me.OpRln2.Margin = New System.Windows.Forms.Padding(2)
        Me.OpRln2.Name = "OpRln2"
        Me.OpRln2.Size = New System.Drawing.Size(62, 17)
        Me.OpRln2.TabIndex = 12
        Me.OpRln2.TabStop = True
        Me.OpRln2.Text = "&Medium"
        Me.OpRln2.UseVisualStyleBackColor = True
        '
        'OpRln1
        '
        Me.OpRln1.AutoSize = True
        Me.OpRln1.Location = New System.Drawing.Point(142, 59)
        Me.OpRln1.Margin = New System.Windows.Forms.Padding(2)
        Me.OpRln1.Name = "OpRln1"
        Me.OpRln1.Size = New System.Drawing.Size(59, 17)
        Me.OpRln1.TabIndex = 11
        Me.OpRln1.TabStop = True
        Me.OpRln1.Text = "&Narrow"
        Me.OpRln1.UseVisualStyleBackColor = True
        '
        'LblRunlinesWidth
        '
        Me.LblRunlinesWidth.AutoSize = True
        Me.LblRunlinesWidth.Location = New System.Drawing.Point(5, 61)
        Me.LblRunlinesWidth.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblRunlinesWidth.Name = "LblRunlinesWidth"
        Me.LblRunlinesWidth.Size = New System.Drawing.Size(82, 13)
        Me.LblRunlinesWidth.TabIndex = 3
        Me.LblRunlinesWidth.Text = "Runlines width :"
        '
        'LblRunlinesColor
        '
        Me.LblRunlinesColor.AutoSize = True
        Me.LblRunlinesColor.Location = New System.Drawing.Point(5, 29)
        Me.LblRunlinesColor.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblRunlinesColor.Name = "LblRunlinesColor"
        Me.LblRunlinesColor.Size = New System.Drawing.Size(80, 13)
        Me.LblRunlinesColor.TabIndex = 1
        Me.LblRunlinesColor.Text = "Runlines color :"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(9, 10)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(569, 477)
        Me.TabControl1.TabIndex = 26
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GrMapView)
        Me.TabPage1.Controls.Add(Me.GrGhost)
        Me.TabPage1.Controls.Add(Me.GrAnchorLine)
        Me.TabPage1.Controls.Add(Me.GrRunlines)
        Me.TabPage1.Controls.Add(Me.GrTugLine)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Size = New System.Drawing.Size(561, 451)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Lines color and style"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GrMapView
        '
        Me.GrMapView.Controls.Add(Me.CmdMapViewBackgroundColor)
        Me.GrMapView.Controls.Add(Me.LblSampleMapView)
        Me.GrMapView.Controls.Add(Me.LblBackGroundColor)
        Me.GrMapView.Location = New System.Drawing.Point(8, 387)
        Me.GrMapView.Margin = New System.Windows.Forms.Padding(2)
        Me.GrMapView.Name = "GrMapView"
        Me.GrMapView.Padding = New System.Windows.Forms.Padding(2)
        Me.GrMapView.Size = New System.Drawing.Size(549, 60)
        Me.GrMapView.TabIndex = 27
        Me.GrMapView.TabStop = False
        Me.GrMapView.Text = "Map view background color"
        '
        'CmdMapViewBackgroundColor
        '
        Me.CmdMapViewBackgroundColor.Location = New System.Drawing.Point(208, 24)
        Me.CmdMapViewBackgroundColor.Name = "CmdMapViewBackgroundColor"
        Me.CmdMapViewBackgroundColor.Size = New System.Drawing.Size(75, 23)
        Me.CmdMapViewBackgroundColor.TabIndex = 15
        Me.CmdMapViewBackgroundColor.Text = "Change"
        Me.CmdMapViewBackgroundColor.UseVisualStyleBackColor = True
        '
        'LblSampleMapView
        '
        Me.LblSampleMapView.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblSampleMapView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSampleMapView.Location = New System.Drawing.Point(141, 27)
        Me.LblSampleMapView.Name = "LblSampleMapView"
        Me.LblSampleMapView.Size = New System.Drawing.Size(61, 17)
        Me.LblSampleMapView.TabIndex = 14
        '
        'LblBackGroundColor
        '
        Me.LblBackGroundColor.AutoSize = True
        Me.LblBackGroundColor.Location = New System.Drawing.Point(5, 29)
        Me.LblBackGroundColor.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblBackGroundColor.Name = "LblBackGroundColor"
        Me.LblBackGroundColor.Size = New System.Drawing.Size(97, 13)
        Me.LblBackGroundColor.TabIndex = 1
        Me.LblBackGroundColor.Text = "Background color :"
        '
        'GrGhost
        '
        Me.GrGhost.Controls.Add(Me.CmdGhostColor)
        Me.GrGhost.Controls.Add(Me.LblSampleGhost)
        Me.GrGhost.Controls.Add(Me.OpGhost3)
        Me.GrGhost.Controls.Add(Me.OpGhost2)
        Me.GrGhost.Controls.Add(Me.OpGhost1)
        Me.GrGhost.Controls.Add(Me.Label5)
        Me.GrGhost.Controls.Add(Me.Label6)
        Me.GrGhost.Location = New System.Drawing.Point(8, 293)
        Me.GrGhost.Margin = New System.Windows.Forms.Padding(2)
        Me.GrGhost.Name = "GrGhost"
        Me.GrGhost.Padding = New System.Windows.Forms.Padding(2)
        Me.GrGhost.Size = New System.Drawing.Size(549, 90)
        Me.GrGhost.TabIndex = 26
        Me.GrGhost.TabStop = False
        Me.GrGhost.Text = "Ghost steps"
        '
        'CmdGhostColor
        '
        Me.CmdGhostColor.Location = New System.Drawing.Point(208, 24)
        Me.CmdGhostColor.Name = "CmdGhostColor"
        Me.CmdGhostColor.Size = New System.Drawing.Size(75, 23)
        Me.CmdGhostColor.TabIndex = 15
        Me.CmdGhostColor.Text = "Change"
        Me.CmdGhostColor.UseVisualStyleBackColor = True
        '
        'LblSampleGhost
        '
        Me.LblSampleGhost.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblSampleGhost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSampleGhost.Location = New System.Drawing.Point(141, 27)
        Me.LblSampleGhost.Name = "LblSampleGhost"
        Me.LblSampleGhost.Size = New System.Drawing.Size(61, 17)
        Me.LblSampleGhost.TabIndex = 14
        '
        'OpGhost3
        '
        Me.OpGhost3.AutoSize = True
        Me.OpGhost3.Location = New System.Drawing.Point(345, 59)
        Me.OpGhost3.Margin = New System.Windows.Forms.Padding(2)
        Me.OpGhost3.Name = "OpGhost3"
        Me.OpGhost3.Size = New System.Drawing.Size(52, 17)
        Me.OpGhost3.TabIndex = 13
        Me.OpGhost3.TabStop = True
        Me.OpGhost3.Text = "&Large"
        Me.OpGhost3.UseVisualStyleBackColor = True
        '
        'OpGhost2
        '
        Me.OpGhost2.AutoSize = True
        Me.OpGhost2.Location = New System.Drawing.Point(242, 59)
        Me.OpGhost2.Margin = New System.Windows.Forms.Padding(2)
        Me.OpGhost2.Name = "OpGhost2"
        Me.OpGhost2.Size = New System.Drawing.Size(62, 17)
        Me.OpGhost2.TabIndex = 12
        Me.OpGhost2.TabStop = True
        Me.OpGhost2.Text = "&Medium"
        Me.OpGhost2.UseVisualStyleBackColor = True
        '
        'OpGhost1
        '
        Me.OpGhost1.AutoSize = True
        Me.OpGhost1.Location = New System.Drawing.Point(142, 59)
        Me.OpGhost1.Margin = New System.Windows.Forms.Padding(2)
        Me.OpGhost1.Name = "OpGhost1"
        Me.OpGhost1.Size = New System.Drawing.Size(59, 17)
        Me.OpGhost1.TabIndex = 11
        Me.OpGhost1.TabStop = True
        Me.OpGhost1.Text = "&Narrow"
        Me.OpGhost1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 61)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Ghost steps width :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 29)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Ghost steps color :"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GrFixedFont)
        Me.TabPage2.Controls.Add(Me.GrScaledAndFixedFont)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Size = New System.Drawing.Size(561, 451)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Annotation's font"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GrFixedFont
        '
        Me.GrFixedFont.Controls.Add(Me.Label8)
        Me.GrFixedFont.Controls.Add(Me.Label7)
        Me.GrFixedFont.Controls.Add(Me.Label4)
        Me.GrFixedFont.Controls.Add(Me.NumUDMLB)
        Me.GrFixedFont.Controls.Add(Me.LblMLBFontSize)
        Me.GrFixedFont.Controls.Add(Me.Label3)
        Me.GrFixedFont.Controls.Add(Me.NumUDAnchorName)
        Me.GrFixedFont.Controls.Add(Me.NumUDHeading)
        Me.GrFixedFont.Controls.Add(Me.Label2)
        Me.GrFixedFont.Controls.Add(Me.NumUDRangeBearing)
        Me.GrFixedFont.Controls.Add(Me.Label1)
        Me.GrFixedFont.Controls.Add(Me.LblRangeBearingSize)
        Me.GrFixedFont.Controls.Add(Me.LblHeadingSize)
        Me.GrFixedFont.Controls.Add(Me.LblAnchorNameSize)
        Me.GrFixedFont.Controls.Add(Me.LblCoordSize)
        Me.GrFixedFont.Controls.Add(Me.TxtFixedFontSize)
        Me.GrFixedFont.Controls.Add(Me.LblFixedFontSize)
        Me.GrFixedFont.Controls.Add(Me.LblFixedFontExplanation)
        Me.GrFixedFont.Location = New System.Drawing.Point(3, 187)
        Me.GrFixedFont.Margin = New System.Windows.Forms.Padding(2)
        Me.GrFixedFont.Name = "GrFixedFont"
        Me.GrFixedFont.Padding = New System.Windows.Forms.Padding(2)
        Me.GrFixedFont.Size = New System.Drawing.Size(551, 260)
        Me.GrFixedFont.TabIndex = 25
        Me.GrFixedFont.TabStop = False
        Me.GrFixedFont.Text = "Fixed font"
        '
        'TxtFixedFontSize
        '
        Me.TxtFixedFontSize.Location = New System.Drawing.Point(144, 52)
        Me.TxtFixedFontSize.Name = "TxtFixedFontSize"
        Me.TxtFixedFontSize.Size = New System.Drawing.Size(61, 20)
        Me.TxtFixedFontSize.TabIndex = 27
        Me.TxtFixedFontSize.Text = "10"
        Me.TxtFixedFontSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblFixedFontSize
        '
        Me.LblFixedFontSize.AutoSize = True
        Me.LblFixedFontSize.Location = New System.Drawing.Point(8, 55)
        Me.LblFixedFontSize.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblFixedFontSize.Name = "LblFixedFontSize"
        Me.LblFixedFontSize.Size = New System.Drawing.Size(106, 13)
        Me.LblFixedFontSize.TabIndex = 26
        Me.LblFixedFontSize.Text = "Font height in meter :"
        '
        'LblFixedFontExplanation
        '
        Me.LblFixedFontExplanation.AutoSize = True
        Me.LblFixedFontExplanation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFixedFontExplanation.Location = New System.Drawing.Point(8, 20)
        Me.LblFixedFontExplanation.Name = "LblFixedFontExplanation"
        Me.LblFixedFontExplanation.Size = New System.Drawing.Size(439, 16)
        Me.LblFixedFontExplanation.TabIndex = 25
        Me.LblFixedFontExplanation.Text = "This font should be used fo export files. Caracters size is defined in meter."
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ChkMoveSpecificKp)
        Me.TabPage3.Controls.Add(Me.ChkMoveSpecificRangeBearing)
        Me.TabPage3.Controls.Add(Me.ChkConfirmMove)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(561, 451)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Warning options"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ChkMoveSpecificKp
        '
        Me.ChkMoveSpecificKp.AutoSize = True
        Me.ChkMoveSpecificKp.Location = New System.Drawing.Point(18, 102)
        Me.ChkMoveSpecificKp.Margin = New System.Windows.Forms.Padding(2)
        Me.ChkMoveSpecificKp.Name = "ChkMoveSpecificKp"
        Me.ChkMoveSpecificKp.Size = New System.Drawing.Size(333, 30)
        Me.ChkMoveSpecificKp.TabIndex = 2
        Me.ChkMoveSpecificKp.Text = "Check selected objects before moving to specific Kp." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Warning will be displayed if all " & _
            "available objects are not selected)"
        Me.ChkMoveSpecificKp.UseVisualStyleBackColor = True
        '
        'ChkMoveSpecificRangeBearing
        '
        Me.ChkMoveSpecificRangeBearing.AutoSize = True
        Me.ChkMoveSpecificRangeBearing.Location = New System.Drawing.Point(18, 57)
        Me.ChkMoveSpecificRangeBearing.Margin = New System.Windows.Forms.Padding(2)
        Me.ChkMoveSpecificRangeBearing.Name = "ChkMoveSpecificRangeBearing"
        Me.ChkMoveSpecificRangeBearing.Size = New System.Drawing.Size(333, 30)
        Me.ChkMoveSpecificRangeBearing.TabIndex = 1
        Me.ChkMoveSpecificRangeBearing.Text = "Check selected objects before moving by specific range/bearing." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Warning wil" & _
            "l be displayed if all available objects are not selected)"
        Me.ChkMoveSpecificRangeBearing.UseVisualStyleBackColor = True
        '
        'ChkConfirmMove
        '
        Me.ChkConfirmMove.AutoSize = True
        Me.ChkConfirmMove.Location = New System.Drawing.Point(18, 21)
        Me.ChkConfirmMove.Margin = New System.Windows.Forms.Padding(2)
        Me.ChkConfirmMove.Name = "ChkConfirmMove"
        Me.ChkConfirmMove.Size = New System.Drawing.Size(178, 17)
        Me.ChkConfirmMove.TabIndex = 0
        Me.ChkConfirmMove.Text = "Confirm moves done with mouse" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.ChkConfirmMove.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TxtMLBRadius)
        Me.TabPage4.Controls.Add(Me.LblMLBRadius)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(561, 451)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Mid Line Buoys"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TxtMLBRadius
        '
        Me.TxtMLBRadius.Location = New System.Drawing.Point(100, 28)
        Me.TxtMLBRadius.Name = "TxtMLBRadius"
        Me.TxtMLBRadius.Size = New System.Drawing.Size(66, 20)
        Me.TxtMLBRadius.TabIndex = 1
        '
        'LblMLBRadius
        '
        Me.LblMLBRadius.AutoSize = True
        Me.LblMLBRadius.Location = New System.Drawing.Point(23, 31)
        Me.LblMLBRadius.Name = "LblMLBRadius"
        Me.LblMLBRadius.Size = New System.Drawing.Size(71, 13)
        Me.LblMLBRadius.TabIndex = 0
        Me.LblMLBRadius.Text = "MLB Radius :"
        '
        'ColorDial
        '
        Me.ColorDial.AllowFullOpen = False
        Me.ColorDial.SolidColorOnly = True
        '
        'LblCoordSize
        '
        Me.LblCoordSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCoordSize.Font = New System.Drawing.Font("Arial Narrow", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCoordSize.Location = New System.Drawing.Point(7, 144)
        Me.LblCoordSize.Name = "LblCoordSize"
        Me.LblCoordSize.Size = New System.Drawing.Size(79, 73)
        Me.LblCoordSize.TabIndex = 28
        Me.LblCoordSize.Text = "123456.7" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "9654321.0"
        Me.LblCoordSize.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LblAnchorNameSize
        '
        Me.LblAnchorNameSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblAnchorNameSize.Font = New System.Drawing.Font("Arial Narrow", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAnchorNameSize.Location = New System.Drawing.Point(96, 142)
        Me.LblAnchorNameSize.Name = "LblAnchorNameSize"
        Me.LblAnchorNameSize.Size = New System.Drawing.Size(117, 73)
        Me.LblAnchorNameSize.TabIndex = 29
        Me.LblAnchorNameSize.Text = "A1"
        Me.LblAnchorNameSize.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'LblHeadingSize
        '
        Me.LblHeadingSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblHeadingSize.Font = New System.Drawing.Font("Arial Narrow", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHeadingSize.Location = New System.Drawing.Point(219, 143)
        Me.LblHeadingSize.Name = "LblHeadingSize"
        Me.LblHeadingSize.Size = New System.Drawing.Size(72, 73)
        Me.LblHeadingSize.TabIndex = 30
        Me.LblHeadingSize.Text = "123°"
        Me.LblHeadingSize.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'LblRangeBearingSize
        '
        Me.LblRangeBearingSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblRangeBearingSize.Font = New System.Drawing.Font("Arial Narrow", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRangeBearingSize.Location = New System.Drawing.Point(297, 143)
        Me.LblRangeBearingSize.Name = "LblRangeBearingSize"
        Me.LblRangeBearingSize.Size = New System.Drawing.Size(158, 73)
        Me.LblRangeBearingSize.TabIndex = 31
        Me.LblRangeBearingSize.Text = "654m / 32°"
        Me.LblRangeBearingSize.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'NumUDRangeBearing
        '
        Me.NumUDRangeBearing.DecimalPlaces = 1
        Me.NumUDRangeBearing.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumUDRangeBearing.Location = New System.Drawing.Point(399, 119)
        Me.NumUDRangeBearing.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumUDRangeBearing.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumUDRangeBearing.Name = "NumUDRangeBearing"
        Me.NumUDRangeBearing.Size = New System.Drawing.Size(54, 20)
        Me.NumUDRangeBearing.TabIndex = 32
        Me.NumUDRangeBearing.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumUDRangeBearing.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'NumUDHeading
        '
        Me.NumUDHeading.DecimalPlaces = 1
        Me.NumUDHeading.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumUDHeading.Location = New System.Drawing.Point(237, 119)
        Me.NumUDHeading.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumUDHeading.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumUDHeading.Name = "NumUDHeading"
        Me.NumUDHeading.Size = New System.Drawing.Size(54, 20)
        Me.NumUDHeading.TabIndex = 33
        Me.NumUDHeading.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumUDHeading.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'NumUDAnchorName
        '
        Me.NumUDAnchorName.DecimalPlaces = 1
        Me.NumUDAnchorName.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumUDAnchorName.Location = New System.Drawing.Point(159, 119)
        Me.NumUDAnchorName.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumUDAnchorName.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.NumUDAnchorName.Name = "NumUDAnchorName"
        Me.NumUDAnchorName.Size = New System.Drawing.Size(54, 20)
        Me.NumUDAnchorName.TabIndex = 34
        Me.NumUDAnchorName.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumUDAnchorName.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'NumUDMLB
        '
        Me.NumUDMLB.DecimalPlaces = 1
        Me.NumUDMLB.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumUDMLB.Location = New System.Drawing.Point(490, 119)
        Me.NumUDMLB.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumUDMLB.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumUDMLB.Name = "NumUDMLB"
        Me.NumUDMLB.Size = New System.Drawing.Size(54, 20)
        Me.NumUDMLB.TabIndex = 36
        Me.NumUDMLB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumUDMLB.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'LblMLBFontSize
        '
        Me.LblMLBFontSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMLBFontSize.Font = New System.Drawing.Font("Arial Narrow", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMLBFontSize.Location = New System.Drawing.Point(461, 142)
        Me.LblMLBFontSize.Name = "LblMLBFontSize"
        Me.LblMLBFontSize.Size = New System.Drawing.Size(83, 73)
        Me.LblMLBFontSize.TabIndex = 35
        Me.LblMLBFontSize.Text = "850m"
        Me.LblMLBFontSize.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(117, 223)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 26)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "Anchor name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "sample"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(230, 223)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 26)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "Barge hdg" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "sample"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(324, 223)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 26)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "Anchor range/bearing" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "sample"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(469, 223)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 26)
        Me.Label4.TabIndex = 40
        Me.Label4.Text = "MLB distance" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "sample"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 121)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(99, 13)
        Me.Label7.TabIndex = 41
        Me.Label7.Text = "Font Scale factors :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 223)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 26)
        Me.Label8.TabIndex = 42
        Me.Label8.Text = "Coordinates" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "size reference"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FrmLinesOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 527)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmLinesOptions"
        Me.Text = "Options"
        Me.GrTugLine.ResumeLayout(False)
        Me.GrTugLine.PerformLayout()
        Me.GrAnchorLine.ResumeLayout(False)
        Me.GrAnchorLine.PerformLayout()
        Me.GrScaledAndFixedFont.ResumeLayout(False)
        Me.GrScaledAndFixedFont.PerformLayout()
        Me.GrRunlines.ResumeLayout(False)
        Me.GrRunlines.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GrMapView.ResumeLayout(False)
        Me.GrMapView.PerformLayout()
        Me.GrGhost.ResumeLayout(False)
        Me.GrGhost.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GrFixedFont.ResumeLayout(False)
        Me.GrFixedFont.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.NumUDRangeBearing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUDHeading, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUDAnchorName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUDMLB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents GrTugLine As System.Windows.Forms.GroupBox
    Friend WithEvents OpTug3 As System.Windows.Forms.RadioButton
    Friend WithEvents OpTug2 As System.Windows.Forms.RadioButton
    Friend WithEvents OpTug1 As System.Windows.Forms.RadioButton
    Friend WithEvents LblTugConnexionLineWidth As System.Windows.Forms.Label
    Friend WithEvents LblTugLineColor As System.Windows.Forms.Label
    Friend WithEvents GrAnchorLine As System.Windows.Forms.GroupBox
    Friend WithEvents OpAnchor3 As System.Windows.Forms.RadioButton
    Friend WithEvents LblAnchorColor As System.Windows.Forms.Label
    Friend WithEvents OpAnchor2 As System.Windows.Forms.RadioButton
    Friend WithEvents LblAnchorLineWidth As System.Windows.Forms.Label
    Friend WithEvents OpAnchor1 As System.Windows.Forms.RadioButton
    Friend WithEvents FontDial As System.Windows.Forms.FontDialog
    Friend WithEvents LblFontSample As System.Windows.Forms.Label
    Friend WithEvents BtnFont As System.Windows.Forms.Button
    Friend WithEvents GrScaledAndFixedFont As System.Windows.Forms.GroupBox
    Friend WithEvents GrRunlines As System.Windows.Forms.GroupBox
    Friend WithEvents OpRln3 As System.Windows.Forms.RadioButton
    Friend WithEvents OpRln2 As System.Windows.Forms.RadioButton
    Friend WithEvents OpRln1 As System.Windows.Forms.RadioButton
    Friend WithEvents LblRunlinesWidth As System.Windows.Forms.Label
    Friend WithEvents LblRunlinesColor As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ChkConfirmMove As System.Windows.Forms.CheckBox
    Friend WithEvents ChkMoveSpecificKp As System.Windows.Forms.CheckBox
    Friend WithEvents ChkMoveSpecificRangeBearing As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TxtMLBRadius As System.Windows.Forms.TextBox
    Friend WithEvents LblMLBRadius As System.Windows.Forms.Label
    Friend WithEvents ColorDial As System.Windows.Forms.ColorDialog
    Friend WithEvents CmdTugColor As System.Windows.Forms.Button
    Friend WithEvents LblSampleTug As System.Windows.Forms.Label
    Friend WithEvents CmdAnchorColor As System.Windows.Forms.Button
    Friend WithEvents LblSampleAnchor As System.Windows.Forms.Label
    Friend WithEvents CmdRunlineColor As System.Windows.Forms.Button
    Friend WithEvents LblSampleRunline As System.Windows.Forms.Label
    Friend WithEvents GrGhost As System.Windows.Forms.GroupBox
    Friend WithEvents CmdGhostColor As System.Windows.Forms.Button
    Friend WithEvents LblSampleGhost As System.Windows.Forms.Label
    Friend WithEvents OpGhost3 As System.Windows.Forms.RadioButton
    Friend WithEvents OpGhost2 As System.Windows.Forms.RadioButton
    Friend WithEvents OpGhost1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CmdFontColor As System.Windows.Forms.Button
    Friend WithEvents LblSampleFontColor As System.Windows.Forms.Label
    Friend WithEvents LblFontColor As System.Windows.Forms.Label
    Friend WithEvents GrMapView As System.Windows.Forms.GroupBox
    Friend WithEvents CmdMapViewBackgroundColor As System.Windows.Forms.Button
    Friend WithEvents LblSampleMapView As System.Windows.Forms.Label
    Friend WithEvents LblBackGroundColor As System.Windows.Forms.Label
    Friend WithEvents GrFixedFont As System.Windows.Forms.GroupBox
    Friend WithEvents LblFixedFontExplanation As System.Windows.Forms.Label
    Friend WithEvents TxtFixedFontSize As System.Windows.Forms.TextBox
    Friend WithEvents LblFixedFontSize As System.Windows.Forms.Label
    Friend WithEvents LblAnchorNameSize As System.Windows.Forms.Label
    Friend WithEvents LblCoordSize As System.Windows.Forms.Label
    Friend WithEvents NumUDRangeBearing As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblRangeBearingSize As System.Windows.Forms.Label
    Friend WithEvents LblHeadingSize As System.Windows.Forms.Label
    Friend WithEvents NumUDAnchorName As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumUDHeading As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumUDMLB As System.Windows.Forms.NumericUpDown
    Friend WithEvents LblMLBFontSize As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class

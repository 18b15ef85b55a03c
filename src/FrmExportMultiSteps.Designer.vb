<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmExportMultiSteps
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmExportMultiSteps))
        Me.TxtGenericFileName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ChkExportDWG = New System.Windows.Forms.CheckBox
        Me.GrPicWidthGlobal = New System.Windows.Forms.GroupBox
        Me.RadioBtnWidth4000Global = New System.Windows.Forms.RadioButton
        Me.RadioBtnWidth3000Global = New System.Windows.Forms.RadioButton
        Me.RadioBtnWidth2000Global = New System.Windows.Forms.RadioButton
        Me.RadioBtnWidth1000Global = New System.Windows.Forms.RadioButton
        Me.ChkExportIMG = New System.Windows.Forms.CheckBox
        Me.ChkRlnTugs = New System.Windows.Forms.CheckBox
        Me.ChkRlnBarge = New System.Windows.Forms.CheckBox
        Me.ChkWptTugs = New System.Windows.Forms.CheckBox
        Me.ChkWptAnchors = New System.Windows.Forms.CheckBox
        Me.ChkWptBarge = New System.Windows.Forms.CheckBox
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.BtnOK = New System.Windows.Forms.Button
        Me.ChkIncludeDisplayLine = New System.Windows.Forms.CheckBox
        Me.ChkIncludeDisplayLineInGlobal = New System.Windows.Forms.CheckBox
        Me.ChkExportDWGAllSteps = New System.Windows.Forms.CheckBox
        Me.ExportDialog = New System.Windows.Forms.SaveFileDialog
        Me.ChkExportIMGAllSteps = New System.Windows.Forms.CheckBox
        Me.PicWptBarge = New System.Windows.Forms.PictureBox
        Me.PicWptAnchor = New System.Windows.Forms.PictureBox
        Me.PicWptTug = New System.Windows.Forms.PictureBox
        Me.PicRlxBarge = New System.Windows.Forms.PictureBox
        Me.PicRlxTug = New System.Windows.Forms.PictureBox
        Me.PicDwgStepByStep = New System.Windows.Forms.PictureBox
        Me.PicDwgGlobal = New System.Windows.Forms.PictureBox
        Me.PicPngStepByStep = New System.Windows.Forms.PictureBox
        Me.PicPngGlobal = New System.Windows.Forms.PictureBox
        Me.ProgressBarTask = New System.Windows.Forms.ProgressBar
        Me.GrPicWidth = New System.Windows.Forms.GroupBox
        Me.RadioBtnWidth4000 = New System.Windows.Forms.RadioButton
        Me.RadioBtnWidth3000 = New System.Windows.Forms.RadioButton
        Me.RadioBtnWidth2000 = New System.Windows.Forms.RadioButton
        Me.RadioBtnWidth1000 = New System.Windows.Forms.RadioButton
        Me.PicTxtAnchor = New System.Windows.Forms.PictureBox
        Me.ChkTxtAnchors = New System.Windows.Forms.CheckBox
        Me.GrPicWidthGlobal.SuspendLayout()
        CType(Me.PicWptBarge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWptAnchor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicWptTug, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicRlxBarge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicRlxTug, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicDwgStepByStep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicDwgGlobal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicPngStepByStep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicPngGlobal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrPicWidth.SuspendLayout()
        CType(Me.PicTxtAnchor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TxtGenericFileName
        '
        Me.TxtGenericFileName.Location = New System.Drawing.Point(52, 489)
        Me.TxtGenericFileName.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtGenericFileName.Name = "TxtGenericFileName"
        Me.TxtGenericFileName.Size = New System.Drawing.Size(253, 20)
        Me.TxtGenericFileName.TabIndex = 28
        Me.TxtGenericFileName.Text = "Export"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(30, 472)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(147, 13)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Generic name for export files :"
        '
        'ChkExportDWG
        '
        Me.ChkExportDWG.AutoSize = True
        Me.ChkExportDWG.Location = New System.Drawing.Point(32, 190)
        Me.ChkExportDWG.Margin = New System.Windows.Forms.Padding(2)
        Me.ChkExportDWG.Name = "ChkExportDWG"
        Me.ChkExportDWG.Size = New System.Drawing.Size(289, 17)
        Me.ChkExportDWG.TabIndex = 24
        Me.ChkExportDWG.Text = "Export map views in DWG format  (1 map view per step)"
        Me.ChkExportDWG.UseVisualStyleBackColor = True
        '
        'GrPicWidthGlobal
        '
        Me.GrPicWidthGlobal.Controls.Add(Me.RadioBtnWidth4000Global)
        Me.GrPicWidthGlobal.Controls.Add(Me.RadioBtnWidth3000Global)
        Me.GrPicWidthGlobal.Controls.Add(Me.RadioBtnWidth2000Global)
        Me.GrPicWidthGlobal.Controls.Add(Me.RadioBtnWidth1000Global)
        Me.GrPicWidthGlobal.Location = New System.Drawing.Point(55, 407)
        Me.GrPicWidthGlobal.Margin = New System.Windows.Forms.Padding(2)
        Me.GrPicWidthGlobal.Name = "GrPicWidthGlobal"
        Me.GrPicWidthGlobal.Padding = New System.Windows.Forms.Padding(2)
        Me.GrPicWidthGlobal.Size = New System.Drawing.Size(252, 46)
        Me.GrPicWidthGlobal.TabIndex = 26
        Me.GrPicWidthGlobal.TabStop = False
        Me.GrPicWidthGlobal.Text = "Picture width (in pixels)"
        '
        'RadioBtnWidth4000Global
        '
        Me.RadioBtnWidth4000Global.AutoSize = True
        Me.RadioBtnWidth4000Global.Location = New System.Drawing.Point(185, 17)
        Me.RadioBtnWidth4000Global.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioBtnWidth4000Global.Name = "RadioBtnWidth4000Global"
        Me.RadioBtnWidth4000Global.Size = New System.Drawing.Size(49, 17)
        Me.RadioBtnWidth4000Global.TabIndex = 6
        Me.RadioBtnWidth4000Global.Tag = "4000"
        Me.RadioBtnWidth4000Global.Text = "4000"
        Me.RadioBtnWidth4000Global.UseVisualStyleBackColor = True
        '
        'RadioBtnWidth3000Global
        '
        Me.RadioBtnWidth3000Global.AutoSize = True
        Me.RadioBtnWidth3000Global.Checked = True
        Me.RadioBtnWidth3000Global.Location = New System.Drawing.Point(124, 18)
        Me.RadioBtnWidth3000Global.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioBtnWidth3000Global.Name = "RadioBtnWidth3000Global"
        Me.RadioBtnWidth3000Global.Size = New System.Drawing.Size(49, 17)
        Me.RadioBtnWidth3000Global.TabIndex = 2
        Me.RadioBtnWidth3000Global.TabStop = True
        Me.RadioBtnWidth3000Global.Tag = "3000"
        Me.RadioBtnWidth3000Global.Text = "3000"
        Me.RadioBtnWidth3000Global.UseVisualStyleBackColor = True
        '
        'RadioBtnWidth2000Global
        '
        Me.RadioBtnWidth2000Global.AutoSize = True
        Me.RadioBtnWidth2000Global.Location = New System.Drawing.Point(68, 18)
        Me.RadioBtnWidth2000Global.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioBtnWidth2000Global.Name = "RadioBtnWidth2000Global"
        Me.RadioBtnWidth2000Global.Size = New System.Drawing.Size(49, 17)
        Me.RadioBtnWidth2000Global.TabIndex = 1
        Me.RadioBtnWidth2000Global.Tag = "2000"
        Me.RadioBtnWidth2000Global.Text = "2000"
        Me.RadioBtnWidth2000Global.UseVisualStyleBackColor = True
        '
        'RadioBtnWidth1000Global
        '
        Me.RadioBtnWidth1000Global.AutoSize = True
        Me.RadioBtnWidth1000Global.Location = New System.Drawing.Point(13, 18)
        Me.RadioBtnWidth1000Global.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioBtnWidth1000Global.Name = "RadioBtnWidth1000Global"
        Me.RadioBtnWidth1000Global.Size = New System.Drawing.Size(49, 17)
        Me.RadioBtnWidth1000Global.TabIndex = 0
        Me.RadioBtnWidth1000Global.Tag = "1000"
        Me.RadioBtnWidth1000Global.Text = "1000"
        Me.RadioBtnWidth1000Global.UseVisualStyleBackColor = True
        '
        'ChkExportIMG
        '
        Me.ChkExportIMG.AutoSize = True
        Me.ChkExportIMG.Location = New System.Drawing.Point(32, 309)
        Me.ChkExportIMG.Margin = New System.Windows.Forms.Padding(2)
        Me.ChkExportIMG.Name = "ChkExportIMG"
        Me.ChkExportIMG.Size = New System.Drawing.Size(283, 17)
        Me.ChkExportIMG.TabIndex = 25
        Me.ChkExportIMG.Text = "Export map views to PNG format (1 map view per step)"
        Me.ChkExportIMG.UseVisualStyleBackColor = True
        '
        'ChkRlnTugs
        '
        Me.ChkRlnTugs.AutoSize = True
        Me.ChkRlnTugs.Location = New System.Drawing.Point(32, 148)
        Me.ChkRlnTugs.Margin = New System.Windows.Forms.Padding(2)
        Me.ChkRlnTugs.Name = "ChkRlnTugs"
        Me.ChkRlnTugs.Size = New System.Drawing.Size(162, 17)
        Me.ChkRlnTugs.TabIndex = 23
        Me.ChkRlnTugs.Text = "Create runline file(s) for tug(s)"
        Me.ChkRlnTugs.UseVisualStyleBackColor = True
        '
        'ChkRlnBarge
        '
        Me.ChkRlnBarge.AutoSize = True
        Me.ChkRlnBarge.Location = New System.Drawing.Point(32, 126)
        Me.ChkRlnBarge.Margin = New System.Windows.Forms.Padding(2)
        Me.ChkRlnBarge.Name = "ChkRlnBarge"
        Me.ChkRlnBarge.Size = New System.Drawing.Size(152, 17)
        Me.ChkRlnBarge.TabIndex = 22
        Me.ChkRlnBarge.Text = "Create runline file for barge"
        Me.ChkRlnBarge.UseVisualStyleBackColor = True
        '
        'ChkWptTugs
        '
        Me.ChkWptTugs.AutoSize = True
        Me.ChkWptTugs.Location = New System.Drawing.Point(32, 54)
        Me.ChkWptTugs.Margin = New System.Windows.Forms.Padding(2)
        Me.ChkWptTugs.Name = "ChkWptTugs"
        Me.ChkWptTugs.Size = New System.Drawing.Size(167, 17)
        Me.ChkWptTugs.TabIndex = 21
        Me.ChkWptTugs.Text = "Create waypoint files for tug(s)"
        Me.ChkWptTugs.UseVisualStyleBackColor = True
        '
        'ChkWptAnchors
        '
        Me.ChkWptAnchors.AutoSize = True
        Me.ChkWptAnchors.Location = New System.Drawing.Point(32, 32)
        Me.ChkWptAnchors.Margin = New System.Windows.Forms.Padding(2)
        Me.ChkWptAnchors.Name = "ChkWptAnchors"
        Me.ChkWptAnchors.Size = New System.Drawing.Size(179, 17)
        Me.ChkWptAnchors.TabIndex = 20
        Me.ChkWptAnchors.Text = "Create waypoint files for anchors"
        Me.ChkWptAnchors.UseVisualStyleBackColor = True
        '
        'ChkWptBarge
        '
        Me.ChkWptBarge.AutoSize = True
        Me.ChkWptBarge.Location = New System.Drawing.Point(32, 10)
        Me.ChkWptBarge.Margin = New System.Windows.Forms.Padding(2)
        Me.ChkWptBarge.Name = "ChkWptBarge"
        Me.ChkWptBarge.Size = New System.Drawing.Size(163, 17)
        Me.ChkWptBarge.TabIndex = 19
        Me.ChkWptBarge.Text = "Create waypoint file for barge"
        Me.ChkWptBarge.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(379, 521)
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(92, 30)
        Me.BtnCancel.TabIndex = 18
        Me.BtnCancel.Text = "&Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(283, 521)
        Me.BtnOK.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(92, 30)
        Me.BtnOK.TabIndex = 17
        Me.BtnOK.Text = "&OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'ChkIncludeDisplayLine
        '
        Me.ChkIncludeDisplayLine.AutoSize = True
        Me.ChkIncludeDisplayLine.Location = New System.Drawing.Point(63, 212)
        Me.ChkIncludeDisplayLine.Margin = New System.Windows.Forms.Padding(2)
        Me.ChkIncludeDisplayLine.Name = "ChkIncludeDisplayLine"
        Me.ChkIncludeDisplayLine.Size = New System.Drawing.Size(143, 17)
        Me.ChkIncludeDisplayLine.TabIndex = 29
        Me.ChkIncludeDisplayLine.Text = "Export with display line(s)"
        Me.ChkIncludeDisplayLine.UseVisualStyleBackColor = True
        '
        'ChkIncludeDisplayLineInGlobal
        '
        Me.ChkIncludeDisplayLineInGlobal.AutoSize = True
        Me.ChkIncludeDisplayLineInGlobal.Location = New System.Drawing.Point(63, 256)
        Me.ChkIncludeDisplayLineInGlobal.Margin = New System.Windows.Forms.Padding(2)
        Me.ChkIncludeDisplayLineInGlobal.Name = "ChkIncludeDisplayLineInGlobal"
        Me.ChkIncludeDisplayLineInGlobal.Size = New System.Drawing.Size(143, 17)
        Me.ChkIncludeDisplayLineInGlobal.TabIndex = 31
        Me.ChkIncludeDisplayLineInGlobal.Text = "Export with display line(s)"
        Me.ChkIncludeDisplayLineInGlobal.UseVisualStyleBackColor = True
        '
        'ChkExportDWGAllSteps
        '
        Me.ChkExportDWGAllSteps.AutoSize = True
        Me.ChkExportDWGAllSteps.Location = New System.Drawing.Point(32, 234)
        Me.ChkExportDWGAllSteps.Margin = New System.Windows.Forms.Padding(2)
        Me.ChkExportDWGAllSteps.Name = "ChkExportDWGAllSteps"
        Me.ChkExportDWGAllSteps.Size = New System.Drawing.Size(240, 17)
        Me.ChkExportDWGAllSteps.TabIndex = 30
        Me.ChkExportDWGAllSteps.Text = "Export 1 map view in DWG including all steps"
        Me.ChkExportDWGAllSteps.UseVisualStyleBackColor = True
        '
        'ExportDialog
        '
        Me.ExportDialog.Title = "Export steps positions"
        '
        'ChkExportIMGAllSteps
        '
        Me.ChkExportIMGAllSteps.AutoSize = True
        Me.ChkExportIMGAllSteps.Location = New System.Drawing.Point(32, 385)
        Me.ChkExportIMGAllSteps.Margin = New System.Windows.Forms.Padding(2)
        Me.ChkExportIMGAllSteps.Name = "ChkExportIMGAllSteps"
        Me.ChkExportIMGAllSteps.Size = New System.Drawing.Size(237, 17)
        Me.ChkExportIMGAllSteps.TabIndex = 32
        Me.ChkExportIMGAllSteps.Text = "Export 1 map view to PNG including all steps"
        Me.ChkExportIMGAllSteps.UseVisualStyleBackColor = True
        '
        'PicWptBarge
        '
        Me.PicWptBarge.Image = CType(resources.GetObject("PicWptBarge.Image"), System.Drawing.Image)
        Me.PicWptBarge.Location = New System.Drawing.Point(4, 9)
        Me.PicWptBarge.Margin = New System.Windows.Forms.Padding(2)
        Me.PicWptBarge.Name = "PicWptBarge"
        Me.PicWptBarge.Size = New System.Drawing.Size(16, 16)
        Me.PicWptBarge.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWptBarge.TabIndex = 33
        Me.PicWptBarge.TabStop = False
        Me.PicWptBarge.Visible = False
        '
        'PicWptAnchor
        '
        Me.PicWptAnchor.Image = CType(resources.GetObject("PicWptAnchor.Image"), System.Drawing.Image)
        Me.PicWptAnchor.Location = New System.Drawing.Point(4, 31)
        Me.PicWptAnchor.Margin = New System.Windows.Forms.Padding(2)
        Me.PicWptAnchor.Name = "PicWptAnchor"
        Me.PicWptAnchor.Size = New System.Drawing.Size(16, 16)
        Me.PicWptAnchor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWptAnchor.TabIndex = 34
        Me.PicWptAnchor.TabStop = False
        Me.PicWptAnchor.Visible = False
        '
        'PicWptTug
        '
        Me.PicWptTug.Image = CType(resources.GetObject("PicWptTug.Image"), System.Drawing.Image)
        Me.PicWptTug.Location = New System.Drawing.Point(4, 53)
        Me.PicWptTug.Margin = New System.Windows.Forms.Padding(2)
        Me.PicWptTug.Name = "PicWptTug"
        Me.PicWptTug.Size = New System.Drawing.Size(16, 16)
        Me.PicWptTug.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicWptTug.TabIndex = 35
        Me.PicWptTug.TabStop = False
        Me.PicWptTug.Visible = False
        '
        'PicRlxBarge
        '
        Me.PicRlxBarge.Image = CType(resources.GetObject("PicRlxBarge.Image"), System.Drawing.Image)
        Me.PicRlxBarge.Location = New System.Drawing.Point(4, 125)
        Me.PicRlxBarge.Margin = New System.Windows.Forms.Padding(2)
        Me.PicRlxBarge.Name = "PicRlxBarge"
        Me.PicRlxBarge.Size = New System.Drawing.Size(16, 16)
        Me.PicRlxBarge.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicRlxBarge.TabIndex = 36
        Me.PicRlxBarge.TabStop = False
        Me.PicRlxBarge.Visible = False
        '
        'PicRlxTug
        '
        Me.PicRlxTug.Image = CType(resources.GetObject("PicRlxTug.Image"), System.Drawing.Image)
        Me.PicRlxTug.Location = New System.Drawing.Point(4, 147)
        Me.PicRlxTug.Margin = New System.Windows.Forms.Padding(2)
        Me.PicRlxTug.Name = "PicRlxTug"
        Me.PicRlxTug.Size = New System.Drawing.Size(16, 16)
        Me.PicRlxTug.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicRlxTug.TabIndex = 37
        Me.PicRlxTug.TabStop = False
        Me.PicRlxTug.Visible = False
        '
        'PicDwgStepByStep
        '
        Me.PicDwgStepByStep.Image = CType(resources.GetObject("PicDwgStepByStep.Image"), System.Drawing.Image)
        Me.PicDwgStepByStep.Location = New System.Drawing.Point(4, 189)
        Me.PicDwgStepByStep.Margin = New System.Windows.Forms.Padding(2)
        Me.PicDwgStepByStep.Name = "PicDwgStepByStep"
        Me.PicDwgStepByStep.Size = New System.Drawing.Size(16, 16)
        Me.PicDwgStepByStep.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicDwgStepByStep.TabIndex = 38
        Me.PicDwgStepByStep.TabStop = False
        Me.PicDwgStepByStep.Visible = False
        '
        'PicDwgGlobal
        '
        Me.PicDwgGlobal.Image = CType(resources.GetObject("PicDwgGlobal.Image"), System.Drawing.Image)
        Me.PicDwgGlobal.Location = New System.Drawing.Point(4, 233)
        Me.PicDwgGlobal.Margin = New System.Windows.Forms.Padding(2)
        Me.PicDwgGlobal.Name = "PicDwgGlobal"
        Me.PicDwgGlobal.Size = New System.Drawing.Size(16, 16)
        Me.PicDwgGlobal.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicDwgGlobal.TabIndex = 39
        Me.PicDwgGlobal.TabStop = False
        Me.PicDwgGlobal.Visible = False
        '
        'PicPngStepByStep
        '
        Me.PicPngStepByStep.Image = CType(resources.GetObject("PicPngStepByStep.Image"), System.Drawing.Image)
        Me.PicPngStepByStep.Location = New System.Drawing.Point(4, 308)
        Me.PicPngStepByStep.Margin = New System.Windows.Forms.Padding(2)
        Me.PicPngStepByStep.Name = "PicPngStepByStep"
        Me.PicPngStepByStep.Size = New System.Drawing.Size(16, 16)
        Me.PicPngStepByStep.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicPngStepByStep.TabIndex = 40
        Me.PicPngStepByStep.TabStop = False
        Me.PicPngStepByStep.Visible = False
        '
        'PicPngGlobal
        '
        Me.PicPngGlobal.Image = CType(resources.GetObject("PicPngGlobal.Image"), System.Drawing.Image)
        Me.PicPngGlobal.Location = New System.Drawing.Point(4, 384)
        Me.PicPngGlobal.Margin = New System.Windows.Forms.Padding(2)
        Me.PicPngGlobal.Name = "PicPngGlobal"
        Me.PicPngGlobal.Size = New System.Drawing.Size(16, 16)
        Me.PicPngGlobal.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicPngGlobal.TabIndex = 41
        Me.PicPngGlobal.TabStop = False
        Me.PicPngGlobal.Visible = False
        '
        'ProgressBarTask
        '
        Me.ProgressBarTask.Location = New System.Drawing.Point(325, 8)
        Me.ProgressBarTask.Margin = New System.Windows.Forms.Padding(2)
        Me.ProgressBarTask.Name = "ProgressBarTask"
        Me.ProgressBarTask.Size = New System.Drawing.Size(148, 19)
        Me.ProgressBarTask.TabIndex = 42
        Me.ProgressBarTask.Visible = False
        '
        'GrPicWidth
        '
        Me.GrPicWidth.Controls.Add(Me.RadioBtnWidth4000)
        Me.GrPicWidth.Controls.Add(Me.RadioBtnWidth3000)
        Me.GrPicWidth.Controls.Add(Me.RadioBtnWidth2000)
        Me.GrPicWidth.Controls.Add(Me.RadioBtnWidth1000)
        Me.GrPicWidth.Location = New System.Drawing.Point(55, 331)
        Me.GrPicWidth.Margin = New System.Windows.Forms.Padding(2)
        Me.GrPicWidth.Name = "GrPicWidth"
        Me.GrPicWidth.Padding = New System.Windows.Forms.Padding(2)
        Me.GrPicWidth.Size = New System.Drawing.Size(252, 46)
        Me.GrPicWidth.TabIndex = 43
        Me.GrPicWidth.TabStop = False
        Me.GrPicWidth.Text = "Picture width (in pixels)"
        '
        'RadioBtnWidth4000
        '
        Me.RadioBtnWidth4000.AutoSize = True
        Me.RadioBtnWidth4000.Location = New System.Drawing.Point(185, 17)
        Me.RadioBtnWidth4000.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioBtnWidth4000.Name = "RadioBtnWidth4000"
        Me.RadioBtnWidth4000.Size = New System.Drawing.Size(49, 17)
        Me.RadioBtnWidth4000.TabIndex = 6
        Me.RadioBtnWidth4000.Tag = "4000"
        Me.RadioBtnWidth4000.Text = "4000"
        Me.RadioBtnWidth4000.UseVisualStyleBackColor = True
        '
        'RadioBtnWidth3000
        '
        Me.RadioBtnWidth3000.AutoSize = True
        Me.RadioBtnWidth3000.Location = New System.Drawing.Point(124, 18)
        Me.RadioBtnWidth3000.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioBtnWidth3000.Name = "RadioBtnWidth3000"
        Me.RadioBtnWidth3000.Size = New System.Drawing.Size(49, 17)
        Me.RadioBtnWidth3000.TabIndex = 2
        Me.RadioBtnWidth3000.Tag = "3000"
        Me.RadioBtnWidth3000.Text = "3000"
        Me.RadioBtnWidth3000.UseVisualStyleBackColor = True
        '
        'RadioBtnWidth2000
        '
        Me.RadioBtnWidth2000.AutoSize = True
        Me.RadioBtnWidth2000.Location = New System.Drawing.Point(68, 18)
        Me.RadioBtnWidth2000.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioBtnWidth2000.Name = "RadioBtnWidth2000"
        Me.RadioBtnWidth2000.Size = New System.Drawing.Size(49, 17)
        Me.RadioBtnWidth2000.TabIndex = 1
        Me.RadioBtnWidth2000.Tag = "2000"
        Me.RadioBtnWidth2000.Text = "2000"
        Me.RadioBtnWidth2000.UseVisualStyleBackColor = True
        '
        'RadioBtnWidth1000
        '
        Me.RadioBtnWidth1000.AutoSize = True
        Me.RadioBtnWidth1000.Checked = True
        Me.RadioBtnWidth1000.Location = New System.Drawing.Point(13, 18)
        Me.RadioBtnWidth1000.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioBtnWidth1000.Name = "RadioBtnWidth1000"
        Me.RadioBtnWidth1000.Size = New System.Drawing.Size(49, 17)
        Me.RadioBtnWidth1000.TabIndex = 0
        Me.RadioBtnWidth1000.TabStop = True
        Me.RadioBtnWidth1000.Tag = "1000"
        Me.RadioBtnWidth1000.Text = "1000"
        Me.RadioBtnWidth1000.UseVisualStyleBackColor = True
        '
        'PicTxtAnchor
        '
        Me.PicTxtAnchor.Image = CType(resources.GetObject("PicTxtAnchor.Image"), System.Drawing.Image)
        Me.PicTxtAnchor.Location = New System.Drawing.Point(4, 89)
        Me.PicTxtAnchor.Margin = New System.Windows.Forms.Padding(2)
        Me.PicTxtAnchor.Name = "PicTxtAnchor"
        Me.PicTxtAnchor.Size = New System.Drawing.Size(16, 16)
        Me.PicTxtAnchor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicTxtAnchor.TabIndex = 45
        Me.PicTxtAnchor.TabStop = False
        Me.PicTxtAnchor.Visible = False
        '
        'ChkTxtAnchors
        '
        Me.ChkTxtAnchors.AutoSize = True
        Me.ChkTxtAnchors.Location = New System.Drawing.Point(32, 90)
        Me.ChkTxtAnchors.Margin = New System.Windows.Forms.Padding(2)
        Me.ChkTxtAnchors.Name = "ChkTxtAnchors"
        Me.ChkTxtAnchors.Size = New System.Drawing.Size(169, 17)
        Me.ChkTxtAnchors.TabIndex = 44
        Me.ChkTxtAnchors.Text = "Create text file with all anchors"
        Me.ChkTxtAnchors.UseVisualStyleBackColor = True
        '
        'FrmExportMultiSteps
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(479, 557)
        Me.Controls.Add(Me.PicTxtAnchor)
        Me.Controls.Add(Me.ChkTxtAnchors)
        Me.Controls.Add(Me.GrPicWidth)
        Me.Controls.Add(Me.ProgressBarTask)
        Me.Controls.Add(Me.PicPngGlobal)
        Me.Controls.Add(Me.PicPngStepByStep)
        Me.Controls.Add(Me.PicDwgGlobal)
        Me.Controls.Add(Me.PicDwgStepByStep)
        Me.Controls.Add(Me.PicRlxTug)
        Me.Controls.Add(Me.PicRlxBarge)
        Me.Controls.Add(Me.PicWptTug)
        Me.Controls.Add(Me.PicWptAnchor)
        Me.Controls.Add(Me.PicWptBarge)
        Me.Controls.Add(Me.ChkExportIMGAllSteps)
        Me.Controls.Add(Me.ChkIncludeDisplayLineInGlobal)
        Me.Controls.Add(Me.ChkExportDWGAllSteps)
        Me.Controls.Add(Me.ChkIncludeDisplayLine)
        Me.Controls.Add(Me.TxtGenericFileName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ChkExportDWG)
        Me.Controls.Add(Me.GrPicWidthGlobal)
        Me.Controls.Add(Me.ChkExportIMG)
        Me.Controls.Add(Me.ChkRlnTugs)
        Me.Controls.Add(Me.ChkRlnBarge)
        Me.Controls.Add(Me.ChkWptTugs)
        Me.Controls.Add(Me.ChkWptAnchors)
        Me.Controls.Add(Me.ChkWptBarge)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmExportMultiSteps"
        Me.Text = "Export all steps"
        Me.GrPicWidthGlobal.ResumeLayout(False)
        Me.GrPicWidthGlobal.PerformLayout()
        CType(Me.PicWptBarge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWptAnchor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicWptTug, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicRlxBarge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicRlxTug, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicDwgStepByStep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicDwgGlobal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicPngStepByStep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicPngGlobal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrPicWidth.ResumeLayout(False)
        Me.GrPicWidth.PerformLayout()
        CType(Me.PicTxtAnchor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtGenericFileName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChkExportDWG As System.Windows.Forms.CheckBox
    Friend WithEvents GrPicWidthGlobal As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtnWidth4000Global As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnWidth3000Global As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnWidth2000Global As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnWidth1000Global As System.Windows.Forms.RadioButton
    Friend WithEvents ChkExportIMG As System.Windows.Forms.CheckBox
    Friend WithEvents ChkRlnTugs As System.Windows.Forms.CheckBox
    Friend WithEvents ChkRlnBarge As System.Windows.Forms.CheckBox
    Friend WithEvents ChkWptTugs As System.Windows.Forms.CheckBox
    Friend WithEvents ChkWptAnchors As System.Windows.Forms.CheckBox
    Friend WithEvents ChkWptBarge As System.Windows.Forms.CheckBox
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents ChkIncludeDisplayLine As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIncludeDisplayLineInGlobal As System.Windows.Forms.CheckBox
    Friend WithEvents ChkExportDWGAllSteps As System.Windows.Forms.CheckBox
    Friend WithEvents ExportDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ChkExportIMGAllSteps As System.Windows.Forms.CheckBox
    Friend WithEvents PicWptBarge As System.Windows.Forms.PictureBox
    Friend WithEvents PicWptAnchor As System.Windows.Forms.PictureBox
    Friend WithEvents PicWptTug As System.Windows.Forms.PictureBox
    Friend WithEvents PicRlxBarge As System.Windows.Forms.PictureBox
    Friend WithEvents PicRlxTug As System.Windows.Forms.PictureBox
    Friend WithEvents PicDwgStepByStep As System.Windows.Forms.PictureBox
    Friend WithEvents PicDwgGlobal As System.Windows.Forms.PictureBox
    Friend WithEvents PicPngStepByStep As System.Windows.Forms.PictureBox
    Friend WithEvents PicPngGlobal As System.Windows.Forms.PictureBox
    Friend WithEvents ProgressBarTask As System.Windows.Forms.ProgressBar
    Friend WithEvents GrPicWidth As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtnWidth4000 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnWidth3000 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnWidth2000 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnWidth1000 As System.Windows.Forms.RadioButton
    Friend WithEvents PicTxtAnchor As System.Windows.Forms.PictureBox
    Friend WithEvents ChkTxtAnchors As System.Windows.Forms.CheckBox
End Class

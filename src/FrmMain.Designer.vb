Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.GrMoveType = New System.Windows.Forms.GroupBox()
        Me.OpSelectBargeAnchorsTugs = New System.Windows.Forms.RadioButton()
        Me.OpSelectBarge = New System.Windows.Forms.RadioButton()
        Me.OpSelectBargeTugs = New System.Windows.Forms.RadioButton()
        Me.LblExplanation = New System.Windows.Forms.Label()
        Me.OpSelectTug = New System.Windows.Forms.RadioButton()
        Me.OpSelectBargeAnchors = New System.Windows.Forms.RadioButton()
        Me.OpSelectAnchor = New System.Windows.Forms.RadioButton()
        Me.BtnMoveToLastStep = New System.Windows.Forms.Button()
        Me.GrpTowing = New System.Windows.Forms.GroupBox()
        Me.BtnMoveToFirstStep = New System.Windows.Forms.Button()
        Me.TabCtrlBoat = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.PanelMoveToKp = New System.Windows.Forms.Panel()
        Me.TxtDOL = New System.Windows.Forms.TextBox()
        Me.LblMoveDOL = New System.Windows.Forms.Label()
        Me.TxtKp = New System.Windows.Forms.TextBox()
        Me.LblMoveKp = New System.Windows.Forms.Label()
        Me.CboOffsets = New System.Windows.Forms.ComboBox()
        Me.OffsetsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BindingSourceMain = New System.Windows.Forms.BindingSource(Me.components)
        Me.BtnMoveToKp = New System.Windows.Forms.Button()
        Me.LblMoveKpTittle = New System.Windows.Forms.Label()
        Me.PanelMoveRangeBearing = New System.Windows.Forms.Panel()
        Me.BtnMove = New System.Windows.Forms.Button()
        Me.TxtMoveBrg = New System.Windows.Forms.TextBox()
        Me.LblMoveBrg = New System.Windows.Forms.Label()
        Me.TxtMoveRange = New System.Windows.Forms.TextBox()
        Me.LblMoveRange = New System.Windows.Forms.Label()
        Me.LblMoveTittle = New System.Windows.Forms.Label()
        Me.TxtCRPNorthing = New System.Windows.Forms.TextBox()
        Me.TxtCRPEasting = New System.Windows.Forms.TextBox()
        Me.LblCRPName = New System.Windows.Forms.Label()
        Me.LblCRPNorthing = New System.Windows.Forms.Label()
        Me.LblCRPEasting = New System.Windows.Forms.Label()
        Me.LblCRPHdg = New System.Windows.Forms.Label()
        Me.LblCRPPos = New System.Windows.Forms.Label()
        Me.TxtCRPHdg = New System.Windows.Forms.TextBox()
        Me.LblFairleads = New System.Windows.Forms.Label()
        Me.DGOffsets = New System.Windows.Forms.DataGridView()
        Me.NomDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EastingDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NorthingDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.DGAnchors = New System.Windows.Forms.DataGridView()
        Me.NomDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ConnectedDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.EastingDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NorthingDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RangeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BearingRelativeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Dashed = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.AnchorsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.DGTugs = New System.Windows.Forms.DataGridView()
        Me.NomDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HeadingDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EastingRefDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NorthingRefDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ConnectedDataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ConnectedObjectName = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.RangeDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BearingRelative = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TugsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.DGMlb = New System.Windows.Forms.DataGridView()
        Me.BtnApplyMLBtoAllSteps = New System.Windows.Forms.Button()
        Me.BtnApplyMLBToNextSteps = New System.Windows.Forms.Button()
        Me.BtnResetAllMLB = New System.Windows.Forms.Button()
        Me.BtnApplyMLBToPreviousSteps = New System.Windows.Forms.Button()
        Me.BtnNextStep = New System.Windows.Forms.Button()
        Me.BtnDeleteStep = New System.Windows.Forms.Button()
        Me.BtnInsertStep = New System.Windows.Forms.Button()
        Me.BtnPreviousStep = New System.Windows.Forms.Button()
        Me.BtnAddStep = New System.Windows.Forms.Button()
        Me.OpenDialogDisplayLine = New System.Windows.Forms.OpenFileDialog()
        Me.MainMenuBar = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewStepWizardToolStripMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenStepToolStripMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveStepToolStripMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportSingleStepToolStripMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportAllStepsToolStripMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OffsetsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TowingTugsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuInvertSteps = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCopyStep = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuPasteStep = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuDisplayLines = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuAddDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuRunlines = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuLoadRunline = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteRunlineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectRunlineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RunlinewizardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayOptionsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnnotationOptionsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.UseFixedFontMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.DisplayCRPCoordinatesMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayAnchorCoordinatesMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayTugCoordinatesMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayAnchorLinesLengthbearingMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayMLBDistanceMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayBargesHeadingMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoCenterMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.DisplayallStepsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuContent = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStripMain = New System.Windows.Forms.StatusStrip()
        Me.StaBarLblCursor = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StaBarLblRangeBrg = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StaBarLblDolKp = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SaveStepsDial = New System.Windows.Forms.SaveFileDialog()
        Me.OpenStepsDial = New System.Windows.Forms.OpenFileDialog()
        Me.PanelWizard1 = New System.Windows.Forms.Panel()
        Me.BtnCancelWizard1 = New System.Windows.Forms.Button()
        Me.BtnNext1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelWizard2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CboRunlines = New System.Windows.Forms.ComboBox()
        Me.BtnLoadRunline = New System.Windows.Forms.Button()
        Me.BtnCancelWizard2 = New System.Windows.Forms.Button()
        Me.BtnPrevious2 = New System.Windows.Forms.Button()
        Me.BtnNext2 = New System.Windows.Forms.Button()
        Me.PanelWizard3 = New System.Windows.Forms.Panel()
        Me.PanelWizardStartKp = New System.Windows.Forms.Panel()
        Me.OpStartWizardAtSpecificKp = New System.Windows.Forms.RadioButton()
        Me.OpStartWizardAtBeginingOfLine = New System.Windows.Forms.RadioButton()
        Me.TxtWizardStartKp = New System.Windows.Forms.TextBox()
        Me.ProgressBarTask = New System.Windows.Forms.ProgressBar()
        Me.LblWizardSelectedOffset = New System.Windows.Forms.Label()
        Me.CboWizardSelectedOffset = New System.Windows.Forms.ComboBox()
        Me.TxtWizardDolValue = New System.Windows.Forms.TextBox()
        Me.LblDolWizard = New System.Windows.Forms.Label()
        Me.TxtWizardStepSpacing = New System.Windows.Forms.TextBox()
        Me.OpFinishWizardAtEndOfLine = New System.Windows.Forms.RadioButton()
        Me.TxtWizardEndKp = New System.Windows.Forms.TextBox()
        Me.OpFinishWizardAtSpecificKp = New System.Windows.Forms.RadioButton()
        Me.LblStepSpacing = New System.Windows.Forms.Label()
        Me.BtnCancelWizard3 = New System.Windows.Forms.Button()
        Me.BtnPrevious3 = New System.Windows.Forms.Button()
        Me.BtnWizardFinish = New System.Windows.Forms.Button()
        Me.MLBBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ToolStripMain = New System.Windows.Forms.ToolStrip()
        Me.TSBtnNew = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnOpen = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnSave = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnExportSingle = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnExportMulti = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBtnOffsets = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnVesselsShapes = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBtnUndo = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnRedo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBtnAddDisplayLine = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBtnLoadRunline = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnRunlineWizard = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBtnOptions = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBtnFixedFont = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnScaldFont = New System.Windows.Forms.ToolStripButton()
        Me.TSBtnExportTable = New System.Windows.Forms.ToolStripButton()
        Me.GrMoveType.SuspendLayout()
        Me.GrpTowing.SuspendLayout()
        Me.TabCtrlBoat.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.PanelMoveToKp.SuspendLayout()
        CType(Me.OffsetsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSourceMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMoveRangeBearing.SuspendLayout()
        CType(Me.DGOffsets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.DGAnchors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnchorsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.DGTugs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TugsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.DGMlb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenuBar.SuspendLayout()
        Me.StatusStripMain.SuspendLayout()
        Me.PanelWizard1.SuspendLayout()
        Me.PanelWizard2.SuspendLayout()
        Me.PanelWizard3.SuspendLayout()
        Me.PanelWizardStartKp.SuspendLayout()
        CType(Me.MLBBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'GrMoveType
        '
        Me.GrMoveType.Controls.Add(Me.OpSelectBargeAnchorsTugs)
        Me.GrMoveType.Controls.Add(Me.OpSelectBarge)
        Me.GrMoveType.Controls.Add(Me.OpSelectBargeTugs)
        Me.GrMoveType.Controls.Add(Me.LblExplanation)
        Me.GrMoveType.Controls.Add(Me.OpSelectTug)
        Me.GrMoveType.Controls.Add(Me.OpSelectBargeAnchors)
        Me.GrMoveType.Controls.Add(Me.OpSelectAnchor)
        Me.GrMoveType.Location = New System.Drawing.Point(8, 84)
        Me.GrMoveType.Margin = New System.Windows.Forms.Padding(2)
        Me.GrMoveType.Name = "GrMoveType"
        Me.GrMoveType.Padding = New System.Windows.Forms.Padding(2)
        Me.GrMoveType.Size = New System.Drawing.Size(454, 95)
        Me.GrMoveType.TabIndex = 40
        Me.GrMoveType.TabStop = False
        Me.GrMoveType.Text = "Move objects"
        '
        'OpSelectBargeAnchorsTugs
        '
        Me.OpSelectBargeAnchorsTugs.AutoSize = True
        Me.OpSelectBargeAnchorsTugs.Location = New System.Drawing.Point(314, 68)
        Me.OpSelectBargeAnchorsTugs.Margin = New System.Windows.Forms.Padding(2)
        Me.OpSelectBargeAnchorsTugs.Name = "OpSelectBargeAnchorsTugs"
        Me.OpSelectBargeAnchorsTugs.Size = New System.Drawing.Size(135, 17)
        Me.OpSelectBargeAnchorsTugs.TabIndex = 44
        Me.OpSelectBargeAnchorsTugs.Text = "Barge + anchors + tugs"
        Me.OpSelectBargeAnchorsTugs.UseVisualStyleBackColor = True
        '
        'OpSelectBarge
        '
        Me.OpSelectBarge.AutoSize = True
        Me.OpSelectBarge.Location = New System.Drawing.Point(5, 43)
        Me.OpSelectBarge.Margin = New System.Windows.Forms.Padding(2)
        Me.OpSelectBarge.Name = "OpSelectBarge"
        Me.OpSelectBarge.Size = New System.Drawing.Size(75, 17)
        Me.OpSelectBarge.TabIndex = 39
        Me.OpSelectBarge.Text = "Barge only"
        Me.OpSelectBarge.UseVisualStyleBackColor = True
        '
        'OpSelectBargeTugs
        '
        Me.OpSelectBargeTugs.AutoSize = True
        Me.OpSelectBargeTugs.Location = New System.Drawing.Point(164, 68)
        Me.OpSelectBargeTugs.Margin = New System.Windows.Forms.Padding(2)
        Me.OpSelectBargeTugs.Name = "OpSelectBargeTugs"
        Me.OpSelectBargeTugs.Size = New System.Drawing.Size(85, 17)
        Me.OpSelectBargeTugs.TabIndex = 43
        Me.OpSelectBargeTugs.Text = "Barge + tugs"
        Me.OpSelectBargeTugs.UseVisualStyleBackColor = True
        '
        'LblExplanation
        '
        Me.LblExplanation.BackColor = System.Drawing.Color.Silver
        Me.LblExplanation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblExplanation.Location = New System.Drawing.Point(5, 15)
        Me.LblExplanation.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblExplanation.Name = "LblExplanation"
        Me.LblExplanation.Size = New System.Drawing.Size(446, 20)
        Me.LblExplanation.TabIndex = 38
        Me.LblExplanation.Text = "Choose object to move, edit it in table below or double click on map view to move " & _
    "it."
        Me.LblExplanation.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'OpSelectTug
        '
        Me.OpSelectTug.AutoSize = True
        Me.OpSelectTug.Location = New System.Drawing.Point(314, 43)
        Me.OpSelectTug.Margin = New System.Windows.Forms.Padding(2)
        Me.OpSelectTug.Name = "OpSelectTug"
        Me.OpSelectTug.Size = New System.Drawing.Size(66, 17)
        Me.OpSelectTug.TabIndex = 40
        Me.OpSelectTug.Text = "Tug only"
        Me.OpSelectTug.UseVisualStyleBackColor = True
        '
        'OpSelectBargeAnchors
        '
        Me.OpSelectBargeAnchors.AutoSize = True
        Me.OpSelectBargeAnchors.Location = New System.Drawing.Point(5, 68)
        Me.OpSelectBargeAnchors.Margin = New System.Windows.Forms.Padding(2)
        Me.OpSelectBargeAnchors.Name = "OpSelectBargeAnchors"
        Me.OpSelectBargeAnchors.Size = New System.Drawing.Size(103, 17)
        Me.OpSelectBargeAnchors.TabIndex = 42
        Me.OpSelectBargeAnchors.Text = "Barge + anchors"
        Me.OpSelectBargeAnchors.UseVisualStyleBackColor = True
        '
        'OpSelectAnchor
        '
        Me.OpSelectAnchor.AutoSize = True
        Me.OpSelectAnchor.Location = New System.Drawing.Point(164, 43)
        Me.OpSelectAnchor.Margin = New System.Windows.Forms.Padding(2)
        Me.OpSelectAnchor.Name = "OpSelectAnchor"
        Me.OpSelectAnchor.Size = New System.Drawing.Size(81, 17)
        Me.OpSelectAnchor.TabIndex = 41
        Me.OpSelectAnchor.Text = "Anchor only"
        Me.OpSelectAnchor.UseVisualStyleBackColor = True
        '
        'BtnMoveToLastStep
        '
        Me.BtnMoveToLastStep.Enabled = False
        Me.BtnMoveToLastStep.Location = New System.Drawing.Point(354, 49)
        Me.BtnMoveToLastStep.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnMoveToLastStep.Name = "BtnMoveToLastStep"
        Me.BtnMoveToLastStep.Size = New System.Drawing.Size(101, 25)
        Me.BtnMoveToLastStep.TabIndex = 1
        Me.BtnMoveToLastStep.Text = "Move to last step"
        Me.BtnMoveToLastStep.UseVisualStyleBackColor = True
        '
        'GrpTowing
        '
        Me.GrpTowing.BackColor = System.Drawing.SystemColors.Control
        Me.GrpTowing.Controls.Add(Me.BtnMoveToFirstStep)
        Me.GrpTowing.Controls.Add(Me.GrMoveType)
        Me.GrpTowing.Controls.Add(Me.BtnMoveToLastStep)
        Me.GrpTowing.Controls.Add(Me.TabCtrlBoat)
        Me.GrpTowing.Controls.Add(Me.BtnNextStep)
        Me.GrpTowing.Controls.Add(Me.BtnDeleteStep)
        Me.GrpTowing.Controls.Add(Me.BtnInsertStep)
        Me.GrpTowing.Controls.Add(Me.BtnPreviousStep)
        Me.GrpTowing.Controls.Add(Me.BtnAddStep)
        Me.GrpTowing.Location = New System.Drawing.Point(0, 65)
        Me.GrpTowing.Margin = New System.Windows.Forms.Padding(2)
        Me.GrpTowing.Name = "GrpTowing"
        Me.GrpTowing.Padding = New System.Windows.Forms.Padding(2)
        Me.GrpTowing.Size = New System.Drawing.Size(468, 561)
        Me.GrpTowing.TabIndex = 41
        Me.GrpTowing.TabStop = False
        Me.GrpTowing.Text = "Towing steps definition"
        '
        'BtnMoveToFirstStep
        '
        Me.BtnMoveToFirstStep.Enabled = False
        Me.BtnMoveToFirstStep.Location = New System.Drawing.Point(8, 49)
        Me.BtnMoveToFirstStep.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnMoveToFirstStep.Name = "BtnMoveToFirstStep"
        Me.BtnMoveToFirstStep.Size = New System.Drawing.Size(101, 25)
        Me.BtnMoveToFirstStep.TabIndex = 41
        Me.BtnMoveToFirstStep.Text = "Move to first step"
        Me.BtnMoveToFirstStep.UseVisualStyleBackColor = True
        '
        'TabCtrlBoat
        '
        Me.TabCtrlBoat.Controls.Add(Me.TabPage0)
        Me.TabCtrlBoat.Controls.Add(Me.TabPage1)
        Me.TabCtrlBoat.Controls.Add(Me.TabPage2)
        Me.TabCtrlBoat.Controls.Add(Me.TabPage3)
        Me.TabCtrlBoat.Location = New System.Drawing.Point(3, 184)
        Me.TabCtrlBoat.Margin = New System.Windows.Forms.Padding(2)
        Me.TabCtrlBoat.Name = "TabCtrlBoat"
        Me.TabCtrlBoat.SelectedIndex = 0
        Me.TabCtrlBoat.Size = New System.Drawing.Size(458, 373)
        Me.TabCtrlBoat.TabIndex = 1
        '
        'TabPage0
        '
        Me.TabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage0.Controls.Add(Me.PanelMoveToKp)
        Me.TabPage0.Controls.Add(Me.PanelMoveRangeBearing)
        Me.TabPage0.Controls.Add(Me.TxtCRPNorthing)
        Me.TabPage0.Controls.Add(Me.TxtCRPEasting)
        Me.TabPage0.Controls.Add(Me.LblCRPName)
        Me.TabPage0.Controls.Add(Me.LblCRPNorthing)
        Me.TabPage0.Controls.Add(Me.LblCRPEasting)
        Me.TabPage0.Controls.Add(Me.LblCRPHdg)
        Me.TabPage0.Controls.Add(Me.LblCRPPos)
        Me.TabPage0.Controls.Add(Me.TxtCRPHdg)
        Me.TabPage0.Controls.Add(Me.LblFairleads)
        Me.TabPage0.Controls.Add(Me.DGOffsets)
        Me.TabPage0.Location = New System.Drawing.Point(4, 22)
        Me.TabPage0.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage0.Size = New System.Drawing.Size(450, 347)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "Barge"
        '
        'PanelMoveToKp
        '
        Me.PanelMoveToKp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelMoveToKp.Controls.Add(Me.TxtDOL)
        Me.PanelMoveToKp.Controls.Add(Me.LblMoveDOL)
        Me.PanelMoveToKp.Controls.Add(Me.TxtKp)
        Me.PanelMoveToKp.Controls.Add(Me.LblMoveKp)
        Me.PanelMoveToKp.Controls.Add(Me.CboOffsets)
        Me.PanelMoveToKp.Controls.Add(Me.BtnMoveToKp)
        Me.PanelMoveToKp.Controls.Add(Me.LblMoveKpTittle)
        Me.PanelMoveToKp.Location = New System.Drawing.Point(254, 145)
        Me.PanelMoveToKp.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelMoveToKp.Name = "PanelMoveToKp"
        Me.PanelMoveToKp.Size = New System.Drawing.Size(193, 120)
        Me.PanelMoveToKp.TabIndex = 53
        Me.PanelMoveToKp.Visible = False
        '
        'TxtDOL
        '
        Me.TxtDOL.Location = New System.Drawing.Point(56, 89)
        Me.TxtDOL.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtDOL.Name = "TxtDOL"
        Me.TxtDOL.Size = New System.Drawing.Size(76, 20)
        Me.TxtDOL.TabIndex = 17
        Me.TxtDOL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblMoveDOL
        '
        Me.LblMoveDOL.AutoSize = True
        Me.LblMoveDOL.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.LblMoveDOL.Location = New System.Drawing.Point(8, 92)
        Me.LblMoveDOL.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblMoveDOL.Name = "LblMoveDOL"
        Me.LblMoveDOL.Size = New System.Drawing.Size(29, 13)
        Me.LblMoveDOL.TabIndex = 16
        Me.LblMoveDOL.Text = "Dol :"
        '
        'TxtKp
        '
        Me.TxtKp.Location = New System.Drawing.Point(56, 68)
        Me.TxtKp.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtKp.Name = "TxtKp"
        Me.TxtKp.Size = New System.Drawing.Size(76, 20)
        Me.TxtKp.TabIndex = 15
        Me.TxtKp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblMoveKp
        '
        Me.LblMoveKp.AutoSize = True
        Me.LblMoveKp.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.LblMoveKp.Location = New System.Drawing.Point(8, 71)
        Me.LblMoveKp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblMoveKp.Name = "LblMoveKp"
        Me.LblMoveKp.Size = New System.Drawing.Size(26, 13)
        Me.LblMoveKp.TabIndex = 14
        Me.LblMoveKp.Text = "Kp :"
        '
        'CboOffsets
        '
        Me.CboOffsets.DataSource = Me.OffsetsBindingSource
        Me.CboOffsets.DisplayMember = "Nom"
        Me.CboOffsets.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboOffsets.FormattingEnabled = True
        Me.CboOffsets.Location = New System.Drawing.Point(8, 36)
        Me.CboOffsets.Margin = New System.Windows.Forms.Padding(2)
        Me.CboOffsets.Name = "CboOffsets"
        Me.CboOffsets.Size = New System.Drawing.Size(116, 21)
        Me.CboOffsets.TabIndex = 13
        '
        'OffsetsBindingSource
        '
        Me.OffsetsBindingSource.DataMember = "Offsets"
        Me.OffsetsBindingSource.DataSource = Me.BindingSourceMain
        '
        'BindingSourceMain
        '
        Me.BindingSourceMain.DataSource = GetType(NavObjects.DefBarge)
        '
        'BtnMoveToKp
        '
        Me.BtnMoveToKp.Location = New System.Drawing.Point(135, 70)
        Me.BtnMoveToKp.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnMoveToKp.Name = "BtnMoveToKp"
        Me.BtnMoveToKp.Size = New System.Drawing.Size(50, 37)
        Me.BtnMoveToKp.TabIndex = 12
        Me.BtnMoveToKp.Text = "&Move"
        Me.BtnMoveToKp.UseVisualStyleBackColor = True
        '
        'LblMoveKpTittle
        '
        Me.LblMoveKpTittle.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.LblMoveKpTittle.Location = New System.Drawing.Point(6, 0)
        Me.LblMoveKpTittle.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblMoveKpTittle.MaximumSize = New System.Drawing.Size(188, 37)
        Me.LblMoveKpTittle.Name = "LblMoveKpTittle"
        Me.LblMoveKpTittle.Size = New System.Drawing.Size(180, 32)
        Me.LblMoveKpTittle.TabIndex = 7
        Me.LblMoveKpTittle.Text = "Move barge, anchors and tugs to specific Kp"
        Me.LblMoveKpTittle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelMoveRangeBearing
        '
        Me.PanelMoveRangeBearing.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelMoveRangeBearing.Controls.Add(Me.BtnMove)
        Me.PanelMoveRangeBearing.Controls.Add(Me.TxtMoveBrg)
        Me.PanelMoveRangeBearing.Controls.Add(Me.LblMoveBrg)
        Me.PanelMoveRangeBearing.Controls.Add(Me.TxtMoveRange)
        Me.PanelMoveRangeBearing.Controls.Add(Me.LblMoveRange)
        Me.PanelMoveRangeBearing.Controls.Add(Me.LblMoveTittle)
        Me.PanelMoveRangeBearing.Location = New System.Drawing.Point(254, 53)
        Me.PanelMoveRangeBearing.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelMoveRangeBearing.Name = "PanelMoveRangeBearing"
        Me.PanelMoveRangeBearing.Size = New System.Drawing.Size(194, 88)
        Me.PanelMoveRangeBearing.TabIndex = 44
        '
        'BtnMove
        '
        Me.BtnMove.Location = New System.Drawing.Point(135, 40)
        Me.BtnMove.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnMove.Name = "BtnMove"
        Me.BtnMove.Size = New System.Drawing.Size(50, 37)
        Me.BtnMove.TabIndex = 11
        Me.BtnMove.Text = "&Move"
        Me.BtnMove.UseVisualStyleBackColor = True
        '
        'TxtMoveBrg
        '
        Me.TxtMoveBrg.Location = New System.Drawing.Point(56, 61)
        Me.TxtMoveBrg.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtMoveBrg.Name = "TxtMoveBrg"
        Me.TxtMoveBrg.Size = New System.Drawing.Size(76, 20)
        Me.TxtMoveBrg.TabIndex = 10
        Me.TxtMoveBrg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblMoveBrg
        '
        Me.LblMoveBrg.AutoSize = True
        Me.LblMoveBrg.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.LblMoveBrg.Location = New System.Drawing.Point(8, 61)
        Me.LblMoveBrg.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblMoveBrg.Name = "LblMoveBrg"
        Me.LblMoveBrg.Size = New System.Drawing.Size(49, 13)
        Me.LblMoveBrg.TabIndex = 9
        Me.LblMoveBrg.Text = "Bearing :"
        '
        'TxtMoveRange
        '
        Me.TxtMoveRange.Location = New System.Drawing.Point(56, 40)
        Me.TxtMoveRange.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtMoveRange.Name = "TxtMoveRange"
        Me.TxtMoveRange.Size = New System.Drawing.Size(76, 20)
        Me.TxtMoveRange.TabIndex = 8
        Me.TxtMoveRange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblMoveRange
        '
        Me.LblMoveRange.AutoSize = True
        Me.LblMoveRange.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.LblMoveRange.Location = New System.Drawing.Point(8, 40)
        Me.LblMoveRange.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblMoveRange.Name = "LblMoveRange"
        Me.LblMoveRange.Size = New System.Drawing.Size(45, 13)
        Me.LblMoveRange.TabIndex = 7
        Me.LblMoveRange.Text = "Range :"
        '
        'LblMoveTittle
        '
        Me.LblMoveTittle.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.LblMoveTittle.Location = New System.Drawing.Point(8, 2)
        Me.LblMoveTittle.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblMoveTittle.MaximumSize = New System.Drawing.Size(188, 37)
        Me.LblMoveTittle.Name = "LblMoveTittle"
        Me.LblMoveTittle.Size = New System.Drawing.Size(180, 32)
        Me.LblMoveTittle.TabIndex = 6
        Me.LblMoveTittle.Text = "Move barge, anchors and tugs with specific range/bearing"
        Me.LblMoveTittle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtCRPNorthing
        '
        Me.TxtCRPNorthing.Location = New System.Drawing.Point(243, 24)
        Me.TxtCRPNorthing.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtCRPNorthing.Name = "TxtCRPNorthing"
        Me.TxtCRPNorthing.Size = New System.Drawing.Size(76, 20)
        Me.TxtCRPNorthing.TabIndex = 52
        '
        'TxtCRPEasting
        '
        Me.TxtCRPEasting.Location = New System.Drawing.Point(164, 24)
        Me.TxtCRPEasting.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtCRPEasting.Name = "TxtCRPEasting"
        Me.TxtCRPEasting.Size = New System.Drawing.Size(76, 20)
        Me.TxtCRPEasting.TabIndex = 51
        '
        'LblCRPName
        '
        Me.LblCRPName.BackColor = System.Drawing.Color.White
        Me.LblCRPName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblCRPName.Location = New System.Drawing.Point(7, 24)
        Me.LblCRPName.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblCRPName.Name = "LblCRPName"
        Me.LblCRPName.Size = New System.Drawing.Size(69, 16)
        Me.LblCRPName.TabIndex = 50
        Me.LblCRPName.Text = "CRP"
        '
        'LblCRPNorthing
        '
        Me.LblCRPNorthing.AutoSize = True
        Me.LblCRPNorthing.Location = New System.Drawing.Point(241, 2)
        Me.LblCRPNorthing.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblCRPNorthing.Name = "LblCRPNorthing"
        Me.LblCRPNorthing.Size = New System.Drawing.Size(47, 13)
        Me.LblCRPNorthing.TabIndex = 49
        Me.LblCRPNorthing.Text = "Northing"
        '
        'LblCRPEasting
        '
        Me.LblCRPEasting.AutoSize = True
        Me.LblCRPEasting.Location = New System.Drawing.Point(162, 2)
        Me.LblCRPEasting.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblCRPEasting.Name = "LblCRPEasting"
        Me.LblCRPEasting.Size = New System.Drawing.Size(42, 13)
        Me.LblCRPEasting.TabIndex = 48
        Me.LblCRPEasting.Text = "Easting"
        '
        'LblCRPHdg
        '
        Me.LblCRPHdg.AutoSize = True
        Me.LblCRPHdg.Location = New System.Drawing.Point(88, 2)
        Me.LblCRPHdg.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblCRPHdg.Name = "LblCRPHdg"
        Me.LblCRPHdg.Size = New System.Drawing.Size(47, 13)
        Me.LblCRPHdg.TabIndex = 47
        Me.LblCRPHdg.Text = "Heading"
        '
        'LblCRPPos
        '
        Me.LblCRPPos.AutoSize = True
        Me.LblCRPPos.Location = New System.Drawing.Point(7, 2)
        Me.LblCRPPos.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblCRPPos.Name = "LblCRPPos"
        Me.LblCRPPos.Size = New System.Drawing.Size(44, 13)
        Me.LblCRPPos.TabIndex = 46
        Me.LblCRPPos.Text = "Position"
        '
        'TxtCRPHdg
        '
        Me.TxtCRPHdg.Location = New System.Drawing.Point(85, 24)
        Me.TxtCRPHdg.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtCRPHdg.Name = "TxtCRPHdg"
        Me.TxtCRPHdg.Size = New System.Drawing.Size(76, 20)
        Me.TxtCRPHdg.TabIndex = 45
        '
        'LblFairleads
        '
        Me.LblFairleads.AutoSize = True
        Me.LblFairleads.Location = New System.Drawing.Point(6, 46)
        Me.LblFairleads.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblFairleads.Name = "LblFairleads"
        Me.LblFairleads.Size = New System.Drawing.Size(104, 13)
        Me.LblFairleads.TabIndex = 43
        Me.LblFairleads.Text = "Fairleads and offsets"
        '
        'DGOffsets
        '
        Me.DGOffsets.AllowUserToAddRows = False
        Me.DGOffsets.AllowUserToDeleteRows = False
        Me.DGOffsets.AllowUserToResizeColumns = False
        Me.DGOffsets.AllowUserToResizeRows = False
        Me.DGOffsets.AutoGenerateColumns = False
        Me.DGOffsets.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.DGOffsets.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGOffsets.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGOffsets.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NomDataGridViewTextBoxColumn2, Me.EastingDataGridViewTextBoxColumn2, Me.NorthingDataGridViewTextBoxColumn2})
        Me.DGOffsets.DataSource = Me.OffsetsBindingSource
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGOffsets.DefaultCellStyle = DataGridViewCellStyle15
        Me.DGOffsets.Location = New System.Drawing.Point(7, 63)
        Me.DGOffsets.Margin = New System.Windows.Forms.Padding(2)
        Me.DGOffsets.MultiSelect = False
        Me.DGOffsets.Name = "DGOffsets"
        Me.DGOffsets.RowHeadersVisible = False
        Me.DGOffsets.RowTemplate.Height = 24
        Me.DGOffsets.Size = New System.Drawing.Size(242, 203)
        Me.DGOffsets.TabIndex = 42
        '
        'NomDataGridViewTextBoxColumn2
        '
        Me.NomDataGridViewTextBoxColumn2.DataPropertyName = "Nom"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.Color.Black
        Me.NomDataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle16
        Me.NomDataGridViewTextBoxColumn2.HeaderText = "Name"
        Me.NomDataGridViewTextBoxColumn2.Name = "NomDataGridViewTextBoxColumn2"
        Me.NomDataGridViewTextBoxColumn2.ReadOnly = True
        Me.NomDataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.NomDataGridViewTextBoxColumn2.Width = 80
        '
        'EastingDataGridViewTextBoxColumn2
        '
        Me.EastingDataGridViewTextBoxColumn2.DataPropertyName = "Easting"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.Format = "N1"
        DataGridViewCellStyle17.NullValue = Nothing
        Me.EastingDataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle17
        Me.EastingDataGridViewTextBoxColumn2.HeaderText = "Easting"
        Me.EastingDataGridViewTextBoxColumn2.Name = "EastingDataGridViewTextBoxColumn2"
        Me.EastingDataGridViewTextBoxColumn2.Width = 70
        '
        'NorthingDataGridViewTextBoxColumn2
        '
        Me.NorthingDataGridViewTextBoxColumn2.DataPropertyName = "Northing"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.Format = "N1"
        DataGridViewCellStyle18.NullValue = Nothing
        Me.NorthingDataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle18
        Me.NorthingDataGridViewTextBoxColumn2.HeaderText = "Northing"
        Me.NorthingDataGridViewTextBoxColumn2.Name = "NorthingDataGridViewTextBoxColumn2"
        Me.NorthingDataGridViewTextBoxColumn2.Width = 70
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage1.Controls.Add(Me.DGAnchors)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Size = New System.Drawing.Size(450, 347)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Anchors"
        '
        'DGAnchors
        '
        Me.DGAnchors.AllowUserToAddRows = False
        Me.DGAnchors.AllowUserToDeleteRows = False
        Me.DGAnchors.AllowUserToResizeColumns = False
        Me.DGAnchors.AllowUserToResizeRows = False
        Me.DGAnchors.AutoGenerateColumns = False
        Me.DGAnchors.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.DGAnchors.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGAnchors.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGAnchors.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NomDataGridViewTextBoxColumn, Me.ConnectedDataGridViewCheckBoxColumn, Me.EastingDataGridViewTextBoxColumn, Me.NorthingDataGridViewTextBoxColumn, Me.RangeDataGridViewTextBoxColumn, Me.BearingRelativeDataGridViewTextBoxColumn, Me.Dashed})
        Me.DGAnchors.DataSource = Me.AnchorsBindingSource
        Me.DGAnchors.Dock = System.Windows.Forms.DockStyle.Top
        Me.DGAnchors.Location = New System.Drawing.Point(2, 2)
        Me.DGAnchors.Margin = New System.Windows.Forms.Padding(2)
        Me.DGAnchors.MultiSelect = False
        Me.DGAnchors.Name = "DGAnchors"
        Me.DGAnchors.RowHeadersVisible = False
        Me.DGAnchors.RowTemplate.Height = 24
        Me.DGAnchors.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGAnchors.Size = New System.Drawing.Size(444, 299)
        Me.DGAnchors.TabIndex = 1
        '
        'NomDataGridViewTextBoxColumn
        '
        Me.NomDataGridViewTextBoxColumn.DataPropertyName = "Nom"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.NomDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle19
        Me.NomDataGridViewTextBoxColumn.HeaderText = "Name"
        Me.NomDataGridViewTextBoxColumn.Name = "NomDataGridViewTextBoxColumn"
        Me.NomDataGridViewTextBoxColumn.ReadOnly = True
        Me.NomDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.NomDataGridViewTextBoxColumn.Width = 40
        '
        'ConnectedDataGridViewCheckBoxColumn
        '
        Me.ConnectedDataGridViewCheckBoxColumn.DataPropertyName = "Connected"
        Me.ConnectedDataGridViewCheckBoxColumn.HeaderText = "Connected"
        Me.ConnectedDataGridViewCheckBoxColumn.Name = "ConnectedDataGridViewCheckBoxColumn"
        Me.ConnectedDataGridViewCheckBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ConnectedDataGridViewCheckBoxColumn.Width = 60
        '
        'EastingDataGridViewTextBoxColumn
        '
        Me.EastingDataGridViewTextBoxColumn.DataPropertyName = "Easting"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.Format = "N1"
        DataGridViewCellStyle20.NullValue = Nothing
        Me.EastingDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle20
        Me.EastingDataGridViewTextBoxColumn.HeaderText = "Easting"
        Me.EastingDataGridViewTextBoxColumn.Name = "EastingDataGridViewTextBoxColumn"
        Me.EastingDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.EastingDataGridViewTextBoxColumn.Width = 70
        '
        'NorthingDataGridViewTextBoxColumn
        '
        Me.NorthingDataGridViewTextBoxColumn.DataPropertyName = "Northing"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.Format = "N1"
        DataGridViewCellStyle21.NullValue = Nothing
        Me.NorthingDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle21
        Me.NorthingDataGridViewTextBoxColumn.HeaderText = "Northing"
        Me.NorthingDataGridViewTextBoxColumn.Name = "NorthingDataGridViewTextBoxColumn"
        Me.NorthingDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.NorthingDataGridViewTextBoxColumn.Width = 75
        '
        'RangeDataGridViewTextBoxColumn
        '
        Me.RangeDataGridViewTextBoxColumn.DataPropertyName = "Range"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.Format = "N0"
        Me.RangeDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle22
        Me.RangeDataGridViewTextBoxColumn.HeaderText = "Range"
        Me.RangeDataGridViewTextBoxColumn.Name = "RangeDataGridViewTextBoxColumn"
        Me.RangeDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.RangeDataGridViewTextBoxColumn.Width = 50
        '
        'BearingRelativeDataGridViewTextBoxColumn
        '
        Me.BearingRelativeDataGridViewTextBoxColumn.DataPropertyName = "BearingRelative"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.Format = "N1"
        Me.BearingRelativeDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle23
        Me.BearingRelativeDataGridViewTextBoxColumn.HeaderText = "Relative Brg"
        Me.BearingRelativeDataGridViewTextBoxColumn.Name = "BearingRelativeDataGridViewTextBoxColumn"
        Me.BearingRelativeDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BearingRelativeDataGridViewTextBoxColumn.Width = 90
        '
        'Dashed
        '
        Me.Dashed.DataPropertyName = "Dashed"
        Me.Dashed.HeaderText = "Dashed"
        Me.Dashed.Name = "Dashed"
        Me.Dashed.Width = 50
        '
        'AnchorsBindingSource
        '
        Me.AnchorsBindingSource.DataMember = "Anchors"
        Me.AnchorsBindingSource.DataSource = Me.BindingSourceMain
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage2.Controls.Add(Me.DGTugs)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(450, 347)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Tugs"
        '
        'DGTugs
        '
        Me.DGTugs.AllowUserToAddRows = False
        Me.DGTugs.AllowUserToDeleteRows = False
        Me.DGTugs.AllowUserToResizeColumns = False
        Me.DGTugs.AllowUserToResizeRows = False
        Me.DGTugs.AutoGenerateColumns = False
        Me.DGTugs.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.DGTugs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGTugs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGTugs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NomDataGridViewTextBoxColumn1, Me.HeadingDataGridViewTextBoxColumn, Me.EastingRefDataGridViewTextBoxColumn, Me.NorthingRefDataGridViewTextBoxColumn, Me.ConnectedDataGridViewCheckBoxColumn1, Me.ConnectedObjectName, Me.RangeDataGridViewTextBoxColumn1, Me.BearingRelative})
        Me.DGTugs.DataSource = Me.TugsBindingSource
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGTugs.DefaultCellStyle = DataGridViewCellStyle24
        Me.DGTugs.Location = New System.Drawing.Point(2, 2)
        Me.DGTugs.Margin = New System.Windows.Forms.Padding(2)
        Me.DGTugs.MultiSelect = False
        Me.DGTugs.Name = "DGTugs"
        Me.DGTugs.RowHeadersVisible = False
        Me.DGTugs.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGTugs.RowTemplate.Height = 24
        Me.DGTugs.Size = New System.Drawing.Size(446, 266)
        Me.DGTugs.TabIndex = 0
        '
        'NomDataGridViewTextBoxColumn1
        '
        Me.NomDataGridViewTextBoxColumn1.DataPropertyName = "Nom"
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.Color.Black
        Me.NomDataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle25
        Me.NomDataGridViewTextBoxColumn1.HeaderText = "Nom"
        Me.NomDataGridViewTextBoxColumn1.Name = "NomDataGridViewTextBoxColumn1"
        Me.NomDataGridViewTextBoxColumn1.ReadOnly = True
        Me.NomDataGridViewTextBoxColumn1.Width = 55
        '
        'HeadingDataGridViewTextBoxColumn
        '
        Me.HeadingDataGridViewTextBoxColumn.DataPropertyName = "Heading"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle26.Format = "N0"
        Me.HeadingDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle26
        Me.HeadingDataGridViewTextBoxColumn.HeaderText = "Hdg"
        Me.HeadingDataGridViewTextBoxColumn.Name = "HeadingDataGridViewTextBoxColumn"
        Me.HeadingDataGridViewTextBoxColumn.Width = 30
        '
        'EastingRefDataGridViewTextBoxColumn
        '
        Me.EastingRefDataGridViewTextBoxColumn.DataPropertyName = "EastingRef"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle27.Format = "N1"
        Me.EastingRefDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle27
        Me.EastingRefDataGridViewTextBoxColumn.HeaderText = "Easting"
        Me.EastingRefDataGridViewTextBoxColumn.Name = "EastingRefDataGridViewTextBoxColumn"
        Me.EastingRefDataGridViewTextBoxColumn.Width = 60
        '
        'NorthingRefDataGridViewTextBoxColumn
        '
        Me.NorthingRefDataGridViewTextBoxColumn.DataPropertyName = "NorthingRef"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle28.Format = "N1"
        Me.NorthingRefDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle28
        Me.NorthingRefDataGridViewTextBoxColumn.HeaderText = "Northing"
        Me.NorthingRefDataGridViewTextBoxColumn.Name = "NorthingRefDataGridViewTextBoxColumn"
        Me.NorthingRefDataGridViewTextBoxColumn.Width = 70
        '
        'ConnectedDataGridViewCheckBoxColumn1
        '
        Me.ConnectedDataGridViewCheckBoxColumn1.DataPropertyName = "Connected"
        Me.ConnectedDataGridViewCheckBoxColumn1.HeaderText = "Connected"
        Me.ConnectedDataGridViewCheckBoxColumn1.Name = "ConnectedDataGridViewCheckBoxColumn1"
        Me.ConnectedDataGridViewCheckBoxColumn1.Width = 60
        '
        'ConnectedObjectName
        '
        Me.ConnectedObjectName.DataPropertyName = "ConnectedObjectName"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle29.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ConnectedObjectName.DefaultCellStyle = DataGridViewCellStyle29
        Me.ConnectedObjectName.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.ConnectedObjectName.DropDownWidth = 150
        Me.ConnectedObjectName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ConnectedObjectName.HeaderText = "Connected To"
        Me.ConnectedObjectName.Name = "ConnectedObjectName"
        Me.ConnectedObjectName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ConnectedObjectName.Width = 75
        '
        'RangeDataGridViewTextBoxColumn1
        '
        Me.RangeDataGridViewTextBoxColumn1.DataPropertyName = "Range"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle30.Format = "N0"
        Me.RangeDataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle30
        Me.RangeDataGridViewTextBoxColumn1.HeaderText = "Range"
        Me.RangeDataGridViewTextBoxColumn1.Name = "RangeDataGridViewTextBoxColumn1"
        Me.RangeDataGridViewTextBoxColumn1.Width = 45
        '
        'BearingRelative
        '
        Me.BearingRelative.DataPropertyName = "BearingRelative"
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle31.Format = "N1"
        Me.BearingRelative.DefaultCellStyle = DataGridViewCellStyle31
        Me.BearingRelative.HeaderText = "Relative Bearing"
        Me.BearingRelative.Name = "BearingRelative"
        Me.BearingRelative.Width = 50
        '
        'TugsBindingSource
        '
        Me.TugsBindingSource.DataMember = "Tugs"
        Me.TugsBindingSource.DataSource = Me.BindingSourceMain
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.SplitContainer1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(450, 347)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "Mid Line Buoys"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.DGMlb)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.BtnApplyMLBtoAllSteps)
        Me.SplitContainer1.Panel2.Controls.Add(Me.BtnApplyMLBToNextSteps)
        Me.SplitContainer1.Panel2.Controls.Add(Me.BtnResetAllMLB)
        Me.SplitContainer1.Panel2.Controls.Add(Me.BtnApplyMLBToPreviousSteps)
        Me.SplitContainer1.Size = New System.Drawing.Size(450, 347)
        Me.SplitContainer1.SplitterDistance = 270
        Me.SplitContainer1.TabIndex = 51
        '
        'DGMlb
        '
        Me.DGMlb.AllowUserToAddRows = False
        Me.DGMlb.AllowUserToDeleteRows = False
        Me.DGMlb.AllowUserToOrderColumns = True
        Me.DGMlb.AllowUserToResizeColumns = False
        Me.DGMlb.AllowUserToResizeRows = False
        Me.DGMlb.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGMlb.Dock = System.Windows.Forms.DockStyle.Top
        Me.DGMlb.Location = New System.Drawing.Point(0, 0)
        Me.DGMlb.MultiSelect = False
        Me.DGMlb.Name = "DGMlb"
        Me.DGMlb.RowHeadersVisible = False
        Me.DGMlb.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGMlb.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGMlb.Size = New System.Drawing.Size(450, 270)
        Me.DGMlb.TabIndex = 50
        '
        'BtnApplyMLBtoAllSteps
        '
        Me.BtnApplyMLBtoAllSteps.Location = New System.Drawing.Point(245, 5)
        Me.BtnApplyMLBtoAllSteps.Name = "BtnApplyMLBtoAllSteps"
        Me.BtnApplyMLBtoAllSteps.Size = New System.Drawing.Size(192, 29)
        Me.BtnApplyMLBtoAllSteps.TabIndex = 3
        Me.BtnApplyMLBtoAllSteps.Text = "Apply these MLB to all steps"
        Me.BtnApplyMLBtoAllSteps.UseVisualStyleBackColor = True
        '
        'BtnApplyMLBToNextSteps
        '
        Me.BtnApplyMLBToNextSteps.Location = New System.Drawing.Point(245, 35)
        Me.BtnApplyMLBToNextSteps.Name = "BtnApplyMLBToNextSteps"
        Me.BtnApplyMLBToNextSteps.Size = New System.Drawing.Size(192, 29)
        Me.BtnApplyMLBToNextSteps.TabIndex = 2
        Me.BtnApplyMLBToNextSteps.Text = "Apply these MLB to next step(s)"
        Me.BtnApplyMLBToNextSteps.UseVisualStyleBackColor = True
        '
        'BtnResetAllMLB
        '
        Me.BtnResetAllMLB.Location = New System.Drawing.Point(4, 5)
        Me.BtnResetAllMLB.Name = "BtnResetAllMLB"
        Me.BtnResetAllMLB.Size = New System.Drawing.Size(192, 29)
        Me.BtnResetAllMLB.TabIndex = 0
        Me.BtnResetAllMLB.Text = "Reset all MLB"
        Me.BtnResetAllMLB.UseVisualStyleBackColor = True
        '
        'BtnApplyMLBToPreviousSteps
        '
        Me.BtnApplyMLBToPreviousSteps.Location = New System.Drawing.Point(4, 36)
        Me.BtnApplyMLBToPreviousSteps.Name = "BtnApplyMLBToPreviousSteps"
        Me.BtnApplyMLBToPreviousSteps.Size = New System.Drawing.Size(192, 29)
        Me.BtnApplyMLBToPreviousSteps.TabIndex = 1
        Me.BtnApplyMLBToPreviousSteps.Text = "Apply these MLB to previous step(s)"
        Me.BtnApplyMLBToPreviousSteps.UseVisualStyleBackColor = True
        '
        'BtnNextStep
        '
        Me.BtnNextStep.Enabled = False
        Me.BtnNextStep.Location = New System.Drawing.Point(242, 49)
        Me.BtnNextStep.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnNextStep.Name = "BtnNextStep"
        Me.BtnNextStep.Size = New System.Drawing.Size(98, 25)
        Me.BtnNextStep.TabIndex = 15
        Me.BtnNextStep.Text = "&Next step >>>"
        Me.BtnNextStep.UseVisualStyleBackColor = True
        '
        'BtnDeleteStep
        '
        Me.BtnDeleteStep.Enabled = False
        Me.BtnDeleteStep.Location = New System.Drawing.Point(243, 17)
        Me.BtnDeleteStep.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnDeleteStep.Name = "BtnDeleteStep"
        Me.BtnDeleteStep.Size = New System.Drawing.Size(98, 25)
        Me.BtnDeleteStep.TabIndex = 18
        Me.BtnDeleteStep.Text = "&Delete step"
        Me.BtnDeleteStep.UseVisualStyleBackColor = True
        '
        'BtnInsertStep
        '
        Me.BtnInsertStep.Location = New System.Drawing.Point(125, 17)
        Me.BtnInsertStep.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnInsertStep.Name = "BtnInsertStep"
        Me.BtnInsertStep.Size = New System.Drawing.Size(98, 25)
        Me.BtnInsertStep.TabIndex = 17
        Me.BtnInsertStep.Text = "&Insert step"
        Me.BtnInsertStep.UseVisualStyleBackColor = True
        '
        'BtnPreviousStep
        '
        Me.BtnPreviousStep.Enabled = False
        Me.BtnPreviousStep.Location = New System.Drawing.Point(125, 49)
        Me.BtnPreviousStep.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnPreviousStep.Name = "BtnPreviousStep"
        Me.BtnPreviousStep.Size = New System.Drawing.Size(98, 25)
        Me.BtnPreviousStep.TabIndex = 14
        Me.BtnPreviousStep.Text = "<<< &Prev. step"
        Me.BtnPreviousStep.UseVisualStyleBackColor = True
        '
        'BtnAddStep
        '
        Me.BtnAddStep.Location = New System.Drawing.Point(8, 17)
        Me.BtnAddStep.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnAddStep.Name = "BtnAddStep"
        Me.BtnAddStep.Size = New System.Drawing.Size(98, 25)
        Me.BtnAddStep.TabIndex = 13
        Me.BtnAddStep.Text = "&Add step"
        Me.BtnAddStep.UseVisualStyleBackColor = True
        '
        'OpenDialogDisplayLine
        '
        Me.OpenDialogDisplayLine.Filter = "Autocad files (*.dxf; *.dwg)|*.dxf; *.dwg"
        '
        'MainMenuBar
        '
        Me.MainMenuBar.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MainMenuBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ConfigurationToolStripMenuItem, Me.EditToolStripMenuItem, Me.MnuDisplayLines, Me.MnuRunlines, Me.ToolsToolStripMenuItem, Me.MnuHelp})
        Me.MainMenuBar.Location = New System.Drawing.Point(0, 0)
        Me.MainMenuBar.Name = "MainMenuBar"
        Me.MainMenuBar.Padding = New System.Windows.Forms.Padding(4, 2, 0, 2)
        Me.MainMenuBar.Size = New System.Drawing.Size(1043, 24)
        Me.MainMenuBar.TabIndex = 42
        Me.MainMenuBar.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewStepWizardToolStripMenu, Me.OpenStepToolStripMenu, Me.SaveStepToolStripMenu, Me.ToolStripMenuItem3, Me.ExportSingleStepToolStripMenu, Me.ExportAllStepsToolStripMenu, Me.ExportTableToolStripMenuItem, Me.ToolStripSeparator2, Me.ExitToolStripMenu})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'NewStepWizardToolStripMenu
        '
        Me.NewStepWizardToolStripMenu.Name = "NewStepWizardToolStripMenu"
        Me.NewStepWizardToolStripMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewStepWizardToolStripMenu.Size = New System.Drawing.Size(260, 22)
        Me.NewStepWizardToolStripMenu.Text = "&New towing step definition"
        '
        'OpenStepToolStripMenu
        '
        Me.OpenStepToolStripMenu.Name = "OpenStepToolStripMenu"
        Me.OpenStepToolStripMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenStepToolStripMenu.Size = New System.Drawing.Size(260, 22)
        Me.OpenStepToolStripMenu.Text = "&Open Towing steps file"
        '
        'SaveStepToolStripMenu
        '
        Me.SaveStepToolStripMenu.Name = "SaveStepToolStripMenu"
        Me.SaveStepToolStripMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveStepToolStripMenu.Size = New System.Drawing.Size(260, 22)
        Me.SaveStepToolStripMenu.Text = "Save Towing steps file"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(257, 6)
        '
        'ExportSingleStepToolStripMenu
        '
        Me.ExportSingleStepToolStripMenu.Name = "ExportSingleStepToolStripMenu"
        Me.ExportSingleStepToolStripMenu.Size = New System.Drawing.Size(260, 22)
        Me.ExportSingleStepToolStripMenu.Text = "&Export single step"
        '
        'ExportAllStepsToolStripMenu
        '
        Me.ExportAllStepsToolStripMenu.Name = "ExportAllStepsToolStripMenu"
        Me.ExportAllStepsToolStripMenu.Size = New System.Drawing.Size(260, 22)
        Me.ExportAllStepsToolStripMenu.Text = "E&xport all steps"
        '
        'ExportTableToolStripMenuItem
        '
        Me.ExportTableToolStripMenuItem.Name = "ExportTableToolStripMenuItem"
        Me.ExportTableToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.ExportTableToolStripMenuItem.Text = "Export &tables"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(257, 6)
        '
        'ExitToolStripMenu
        '
        Me.ExitToolStripMenu.Name = "ExitToolStripMenu"
        Me.ExitToolStripMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.ExitToolStripMenu.Size = New System.Drawing.Size(260, 22)
        Me.ExitToolStripMenu.Text = "E&xit"
        '
        'ConfigurationToolStripMenuItem
        '
        Me.ConfigurationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OffsetsToolStripMenuItem, Me.TowingTugsToolStripMenuItem})
        Me.ConfigurationToolStripMenuItem.Name = "ConfigurationToolStripMenuItem"
        Me.ConfigurationToolStripMenuItem.Size = New System.Drawing.Size(93, 20)
        Me.ConfigurationToolStripMenuItem.Text = "&Configuration"
        '
        'OffsetsToolStripMenuItem
        '
        Me.OffsetsToolStripMenuItem.Name = "OffsetsToolStripMenuItem"
        Me.OffsetsToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.OffsetsToolStripMenuItem.Text = "&Offsets and Fairleads"
        '
        'TowingTugsToolStripMenuItem
        '
        Me.TowingTugsToolStripMenuItem.Name = "TowingTugsToolStripMenuItem"
        Me.TowingTugsToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.TowingTugsToolStripMenuItem.Text = "&Barge and Towing tugs"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem, Me.ToolStripMenuItem2, Me.MnuInvertSteps, Me.MnuCopyStep, Me.MnuPasteStep})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "&Edit"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Enabled = False
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.UndoToolStripMenuItem.Text = "&Undo"
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Enabled = False
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.RedoToolStripMenuItem.Text = "&Redo"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(194, 6)
        '
        'MnuInvertSteps
        '
        Me.MnuInvertSteps.Enabled = False
        Me.MnuInvertSteps.Name = "MnuInvertSteps"
        Me.MnuInvertSteps.Size = New System.Drawing.Size(197, 22)
        Me.MnuInvertSteps.Text = "Invert steps"
        '
        'MnuCopyStep
        '
        Me.MnuCopyStep.Name = "MnuCopyStep"
        Me.MnuCopyStep.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.MnuCopyStep.Size = New System.Drawing.Size(197, 22)
        Me.MnuCopyStep.Text = "Copy step"
        '
        'MnuPasteStep
        '
        Me.MnuPasteStep.Enabled = False
        Me.MnuPasteStep.Name = "MnuPasteStep"
        Me.MnuPasteStep.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.MnuPasteStep.Size = New System.Drawing.Size(197, 22)
        Me.MnuPasteStep.Text = "Paste step"
        '
        'MnuDisplayLines
        '
        Me.MnuDisplayLines.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuAddDisplay, Me.ToolStripSeparator3})
        Me.MnuDisplayLines.Name = "MnuDisplayLines"
        Me.MnuDisplayLines.Size = New System.Drawing.Size(79, 20)
        Me.MnuDisplayLines.Text = "&Display line"
        '
        'MnuAddDisplay
        '
        Me.MnuAddDisplay.Name = "MnuAddDisplay"
        Me.MnuAddDisplay.Size = New System.Drawing.Size(103, 22)
        Me.MnuAddDisplay.Text = "Load "
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(100, 6)
        '
        'MnuRunlines
        '
        Me.MnuRunlines.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuLoadRunline, Me.DeleteRunlineToolStripMenuItem, Me.SelectRunlineToolStripMenuItem, Me.RunlinewizardToolStripMenuItem})
        Me.MnuRunlines.Name = "MnuRunlines"
        Me.MnuRunlines.Size = New System.Drawing.Size(64, 20)
        Me.MnuRunlines.Text = "Runlines"
        '
        'MnuLoadRunline
        '
        Me.MnuLoadRunline.Name = "MnuLoadRunline"
        Me.MnuLoadRunline.Size = New System.Drawing.Size(151, 22)
        Me.MnuLoadRunline.Text = "Load Runline"
        '
        'DeleteRunlineToolStripMenuItem
        '
        Me.DeleteRunlineToolStripMenuItem.Enabled = False
        Me.DeleteRunlineToolStripMenuItem.Name = "DeleteRunlineToolStripMenuItem"
        Me.DeleteRunlineToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.DeleteRunlineToolStripMenuItem.Text = "&Delete Runline"
        '
        'SelectRunlineToolStripMenuItem
        '
        Me.SelectRunlineToolStripMenuItem.Enabled = False
        Me.SelectRunlineToolStripMenuItem.Name = "SelectRunlineToolStripMenuItem"
        Me.SelectRunlineToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.SelectRunlineToolStripMenuItem.Text = "&Select Runline"
        '
        'RunlinewizardToolStripMenuItem
        '
        Me.RunlinewizardToolStripMenuItem.Name = "RunlinewizardToolStripMenuItem"
        Me.RunlinewizardToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.RunlinewizardToolStripMenuItem.Text = "Runline &wizard"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DisplayOptionsMenu, Me.AnnotationOptionsMenu, Me.AutoCenterMenu, Me.ToolStripMenuItem1, Me.DisplayallStepsMenu})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.ToolsToolStripMenuItem.Text = "&Tools"
        '
        'DisplayOptionsMenu
        '
        Me.DisplayOptionsMenu.Name = "DisplayOptionsMenu"
        Me.DisplayOptionsMenu.Size = New System.Drawing.Size(199, 22)
        Me.DisplayOptionsMenu.Text = "&Display options"
        '
        'AnnotationOptionsMenu
        '
        Me.AnnotationOptionsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UseFixedFontMenu, Me.ToolStripSeparator8, Me.DisplayCRPCoordinatesMenu, Me.DisplayAnchorCoordinatesMenu, Me.DisplayTugCoordinatesMenu, Me.DisplayAnchorLinesLengthbearingMenu, Me.DisplayMLBDistanceMenu, Me.DisplayBargesHeadingMenu})
        Me.AnnotationOptionsMenu.Name = "AnnotationOptionsMenu"
        Me.AnnotationOptionsMenu.Size = New System.Drawing.Size(199, 22)
        Me.AnnotationOptionsMenu.Text = "Annotation's options"
        '
        'UseFixedFontMenu
        '
        Me.UseFixedFontMenu.CheckOnClick = True
        Me.UseFixedFontMenu.Name = "UseFixedFontMenu"
        Me.UseFixedFontMenu.Size = New System.Drawing.Size(261, 22)
        Me.UseFixedFontMenu.Text = "Use &fixed font"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(258, 6)
        '
        'DisplayCRPCoordinatesMenu
        '
        Me.DisplayCRPCoordinatesMenu.CheckOnClick = True
        Me.DisplayCRPCoordinatesMenu.Name = "DisplayCRPCoordinatesMenu"
        Me.DisplayCRPCoordinatesMenu.Size = New System.Drawing.Size(261, 22)
        Me.DisplayCRPCoordinatesMenu.Text = "Display CRP coordinates"
        '
        'DisplayAnchorCoordinatesMenu
        '
        Me.DisplayAnchorCoordinatesMenu.CheckOnClick = True
        Me.DisplayAnchorCoordinatesMenu.Name = "DisplayAnchorCoordinatesMenu"
        Me.DisplayAnchorCoordinatesMenu.Size = New System.Drawing.Size(261, 22)
        Me.DisplayAnchorCoordinatesMenu.Text = "Display anchor coordinates"
        '
        'DisplayTugCoordinatesMenu
        '
        Me.DisplayTugCoordinatesMenu.CheckOnClick = True
        Me.DisplayTugCoordinatesMenu.Name = "DisplayTugCoordinatesMenu"
        Me.DisplayTugCoordinatesMenu.Size = New System.Drawing.Size(261, 22)
        Me.DisplayTugCoordinatesMenu.Text = "Display tug coordinates"
        '
        'DisplayAnchorLinesLengthbearingMenu
        '
        Me.DisplayAnchorLinesLengthbearingMenu.CheckOnClick = True
        Me.DisplayAnchorLinesLengthbearingMenu.Name = "DisplayAnchorLinesLengthbearingMenu"
        Me.DisplayAnchorLinesLengthbearingMenu.Size = New System.Drawing.Size(261, 22)
        Me.DisplayAnchorLinesLengthbearingMenu.Text = "Display anchor lines length/bearing"
        '
        'DisplayMLBDistanceMenu
        '
        Me.DisplayMLBDistanceMenu.CheckOnClick = True
        Me.DisplayMLBDistanceMenu.Name = "DisplayMLBDistanceMenu"
        Me.DisplayMLBDistanceMenu.Size = New System.Drawing.Size(261, 22)
        Me.DisplayMLBDistanceMenu.Text = "Display MLB distance"
        '
        'DisplayBargesHeadingMenu
        '
        Me.DisplayBargesHeadingMenu.CheckOnClick = True
        Me.DisplayBargesHeadingMenu.Name = "DisplayBargesHeadingMenu"
        Me.DisplayBargesHeadingMenu.Size = New System.Drawing.Size(261, 22)
        Me.DisplayBargesHeadingMenu.Text = "Display barge's heading"
        '
        'AutoCenterMenu
        '
        Me.AutoCenterMenu.CheckOnClick = True
        Me.AutoCenterMenu.Name = "AutoCenterMenu"
        Me.AutoCenterMenu.Size = New System.Drawing.Size(199, 22)
        Me.AutoCenterMenu.Text = "Autocenter"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(196, 6)
        '
        'DisplayallStepsMenu
        '
        Me.DisplayallStepsMenu.CheckOnClick = True
        Me.DisplayallStepsMenu.Name = "DisplayallStepsMenu"
        Me.DisplayallStepsMenu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.DisplayallStepsMenu.Size = New System.Drawing.Size(199, 22)
        Me.DisplayallStepsMenu.Text = "Display &all steps"
        '
        'MnuHelp
        '
        Me.MnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuContent, Me.MnuAbout})
        Me.MnuHelp.Name = "MnuHelp"
        Me.MnuHelp.Size = New System.Drawing.Size(24, 20)
        Me.MnuHelp.Text = "?"
        '
        'MnuContent
        '
        Me.MnuContent.Name = "MnuContent"
        Me.MnuContent.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.MnuContent.Size = New System.Drawing.Size(136, 22)
        Me.MnuContent.Text = "Content"
        '
        'MnuAbout
        '
        Me.MnuAbout.Name = "MnuAbout"
        Me.MnuAbout.Size = New System.Drawing.Size(136, 22)
        Me.MnuAbout.Text = "About"
        '
        'StatusStripMain
        '
        Me.StatusStripMain.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StaBarLblCursor, Me.StaBarLblRangeBrg, Me.StaBarLblDolKp})
        Me.StatusStripMain.Location = New System.Drawing.Point(0, 655)
        Me.StatusStripMain.Name = "StatusStripMain"
        Me.StatusStripMain.Padding = New System.Windows.Forms.Padding(1, 0, 10, 0)
        Me.StatusStripMain.Size = New System.Drawing.Size(1043, 25)
        Me.StatusStripMain.TabIndex = 43
        Me.StatusStripMain.Text = "StatusStrip1"
        '
        'StaBarLblCursor
        '
        Me.StaBarLblCursor.AutoSize = False
        Me.StaBarLblCursor.Name = "StaBarLblCursor"
        Me.StaBarLblCursor.Size = New System.Drawing.Size(300, 20)
        Me.StaBarLblCursor.Text = "Cursor :"
        Me.StaBarLblCursor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StaBarLblRangeBrg
        '
        Me.StaBarLblRangeBrg.AutoSize = False
        Me.StaBarLblRangeBrg.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StaBarLblRangeBrg.Name = "StaBarLblRangeBrg"
        Me.StaBarLblRangeBrg.Size = New System.Drawing.Size(330, 20)
        Me.StaBarLblRangeBrg.Text = "Bearing : 0.0°"
        Me.StaBarLblRangeBrg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StaBarLblDolKp
        '
        Me.StaBarLblDolKp.Name = "StaBarLblDolKp"
        Me.StaBarLblDolKp.Size = New System.Drawing.Size(55, 20)
        Me.StaBarLblDolKp.Text = "Kp - DOL"
        '
        'SaveStepsDial
        '
        Me.SaveStepsDial.Filter = "Towing step files (*.stp)|*.stp"
        '
        'OpenStepsDial
        '
        Me.OpenStepsDial.FileName = "OpenFileDialog1"
        '
        'PanelWizard1
        '
        Me.PanelWizard1.BackColor = System.Drawing.SystemColors.Control
        Me.PanelWizard1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelWizard1.Controls.Add(Me.BtnCancelWizard1)
        Me.PanelWizard1.Controls.Add(Me.BtnNext1)
        Me.PanelWizard1.Controls.Add(Me.Label1)
        Me.PanelWizard1.Location = New System.Drawing.Point(545, 65)
        Me.PanelWizard1.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelWizard1.Name = "PanelWizard1"
        Me.PanelWizard1.Size = New System.Drawing.Size(457, 177)
        Me.PanelWizard1.TabIndex = 44
        Me.PanelWizard1.Visible = False
        '
        'BtnCancelWizard1
        '
        Me.BtnCancelWizard1.Location = New System.Drawing.Point(202, 146)
        Me.BtnCancelWizard1.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnCancelWizard1.Name = "BtnCancelWizard1"
        Me.BtnCancelWizard1.Size = New System.Drawing.Size(69, 24)
        Me.BtnCancelWizard1.TabIndex = 48
        Me.BtnCancelWizard1.Text = "&Cancel"
        Me.BtnCancelWizard1.UseVisualStyleBackColor = True
        '
        'BtnNext1
        '
        Me.BtnNext1.Location = New System.Drawing.Point(380, 146)
        Me.BtnNext1.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnNext1.Name = "BtnNext1"
        Me.BtnNext1.Size = New System.Drawing.Size(69, 24)
        Me.BtnNext1.TabIndex = 1
        Me.BtnNext1.Text = "&Next"
        Me.BtnNext1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(2, 24)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(452, 107)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelWizard2
        '
        Me.PanelWizard2.BackColor = System.Drawing.SystemColors.Control
        Me.PanelWizard2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelWizard2.Controls.Add(Me.Label3)
        Me.PanelWizard2.Controls.Add(Me.Label4)
        Me.PanelWizard2.Controls.Add(Me.CboRunlines)
        Me.PanelWizard2.Controls.Add(Me.BtnLoadRunline)
        Me.PanelWizard2.Controls.Add(Me.BtnCancelWizard2)
        Me.PanelWizard2.Controls.Add(Me.BtnPrevious2)
        Me.PanelWizard2.Controls.Add(Me.BtnNext2)
        Me.PanelWizard2.Location = New System.Drawing.Point(546, 271)
        Me.PanelWizard2.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelWizard2.Name = "PanelWizard2"
        Me.PanelWizard2.Size = New System.Drawing.Size(457, 176)
        Me.PanelWizard2.TabIndex = 45
        Me.PanelWizard2.Visible = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(2, 11)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(452, 61)
        Me.Label3.TabIndex = 53
        Me.Label3.Text = "If no runline is loaded, click on ""Load Runline"" button." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You ca" & _
    "n select the runline used by this wizard in the dropdown list if your " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "runline's file contains several r" & _
    "unlines."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(159, 103)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(118, 17)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "Selected runline :"
        '
        'CboRunlines
        '
        Me.CboRunlines.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboRunlines.FormattingEnabled = True
        Me.CboRunlines.Items.AddRange(New Object() {"No runline selected"})
        Me.CboRunlines.Location = New System.Drawing.Point(281, 100)
        Me.CboRunlines.Margin = New System.Windows.Forms.Padding(2)
        Me.CboRunlines.Name = "CboRunlines"
        Me.CboRunlines.Size = New System.Drawing.Size(167, 21)
        Me.CboRunlines.TabIndex = 51
        '
        'BtnLoadRunline
        '
        Me.BtnLoadRunline.Location = New System.Drawing.Point(5, 94)
        Me.BtnLoadRunline.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnLoadRunline.Name = "BtnLoadRunline"
        Me.BtnLoadRunline.Size = New System.Drawing.Size(142, 30)
        Me.BtnLoadRunline.TabIndex = 50
        Me.BtnLoadRunline.Text = "&Load Runline"
        Me.BtnLoadRunline.UseVisualStyleBackColor = True
        '
        'BtnCancelWizard2
        '
        Me.BtnCancelWizard2.Location = New System.Drawing.Point(202, 146)
        Me.BtnCancelWizard2.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnCancelWizard2.Name = "BtnCancelWizard2"
        Me.BtnCancelWizard2.Size = New System.Drawing.Size(69, 24)
        Me.BtnCancelWizard2.TabIndex = 49
        Me.BtnCancelWizard2.Text = "&Cancel"
        Me.BtnCancelWizard2.UseVisualStyleBackColor = True
        '
        'BtnPrevious2
        '
        Me.BtnPrevious2.Location = New System.Drawing.Point(307, 146)
        Me.BtnPrevious2.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnPrevious2.Name = "BtnPrevious2"
        Me.BtnPrevious2.Size = New System.Drawing.Size(69, 24)
        Me.BtnPrevious2.TabIndex = 47
        Me.BtnPrevious2.Text = "&Previous"
        Me.BtnPrevious2.UseVisualStyleBackColor = True
        '
        'BtnNext2
        '
        Me.BtnNext2.Enabled = False
        Me.BtnNext2.Location = New System.Drawing.Point(380, 146)
        Me.BtnNext2.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnNext2.Name = "BtnNext2"
        Me.BtnNext2.Size = New System.Drawing.Size(69, 24)
        Me.BtnNext2.TabIndex = 1
        Me.BtnNext2.Text = "&Next"
        Me.BtnNext2.UseVisualStyleBackColor = True
        '
        'PanelWizard3
        '
        Me.PanelWizard3.BackColor = System.Drawing.SystemColors.Control
        Me.PanelWizard3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelWizard3.Controls.Add(Me.PanelWizardStartKp)
        Me.PanelWizard3.Controls.Add(Me.ProgressBarTask)
        Me.PanelWizard3.Controls.Add(Me.LblWizardSelectedOffset)
        Me.PanelWizard3.Controls.Add(Me.CboWizardSelectedOffset)
        Me.PanelWizard3.Controls.Add(Me.TxtWizardDolValue)
        Me.PanelWizard3.Controls.Add(Me.LblDolWizard)
        Me.PanelWizard3.Controls.Add(Me.TxtWizardStepSpacing)
        Me.PanelWizard3.Controls.Add(Me.OpFinishWizardAtEndOfLine)
        Me.PanelWizard3.Controls.Add(Me.TxtWizardEndKp)
        Me.PanelWizard3.Controls.Add(Me.OpFinishWizardAtSpecificKp)
        Me.PanelWizard3.Controls.Add(Me.LblStepSpacing)
        Me.PanelWizard3.Controls.Add(Me.BtnCancelWizard3)
        Me.PanelWizard3.Controls.Add(Me.BtnPrevious3)
        Me.PanelWizard3.Controls.Add(Me.BtnWizardFinish)
        Me.PanelWizard3.Location = New System.Drawing.Point(495, 398)
        Me.PanelWizard3.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelWizard3.Name = "PanelWizard3"
        Me.PanelWizard3.Size = New System.Drawing.Size(457, 176)
        Me.PanelWizard3.TabIndex = 46
        Me.PanelWizard3.Visible = False
        '
        'PanelWizardStartKp
        '
        Me.PanelWizardStartKp.Controls.Add(Me.OpStartWizardAtSpecificKp)
        Me.PanelWizardStartKp.Controls.Add(Me.OpStartWizardAtBeginingOfLine)
        Me.PanelWizardStartKp.Controls.Add(Me.TxtWizardStartKp)
        Me.PanelWizardStartKp.Location = New System.Drawing.Point(3, 3)
        Me.PanelWizardStartKp.Name = "PanelWizardStartKp"
        Me.PanelWizardStartKp.Size = New System.Drawing.Size(217, 47)
        Me.PanelWizardStartKp.TabIndex = 62
        '
        'OpStartWizardAtSpecificKp
        '
        Me.OpStartWizardAtSpecificKp.AutoSize = True
        Me.OpStartWizardAtSpecificKp.Location = New System.Drawing.Point(8, 24)
        Me.OpStartWizardAtSpecificKp.Margin = New System.Windows.Forms.Padding(2)
        Me.OpStartWizardAtSpecificKp.Name = "OpStartWizardAtSpecificKp"
        Me.OpStartWizardAtSpecificKp.Size = New System.Drawing.Size(120, 17)
        Me.OpStartWizardAtSpecificKp.TabIndex = 54
        Me.OpStartWizardAtSpecificKp.Text = "Start at specific Kp :"
        Me.OpStartWizardAtSpecificKp.UseVisualStyleBackColor = True
        '
        'OpStartWizardAtBeginingOfLine
        '
        Me.OpStartWizardAtBeginingOfLine.AutoSize = True
        Me.OpStartWizardAtBeginingOfLine.Checked = True
        Me.OpStartWizardAtBeginingOfLine.Location = New System.Drawing.Point(8, 4)
        Me.OpStartWizardAtBeginingOfLine.Name = "OpStartWizardAtBeginingOfLine"
        Me.OpStartWizardAtBeginingOfLine.Size = New System.Drawing.Size(127, 17)
        Me.OpStartWizardAtBeginingOfLine.TabIndex = 53
        Me.OpStartWizardAtBeginingOfLine.TabStop = True
        Me.OpStartWizardAtBeginingOfLine.Text = "Start at beginig of line"
        Me.OpStartWizardAtBeginingOfLine.UseVisualStyleBackColor = True
        '
        'TxtWizardStartKp
        '
        Me.TxtWizardStartKp.Location = New System.Drawing.Point(128, 21)
        Me.TxtWizardStartKp.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtWizardStartKp.Name = "TxtWizardStartKp"
        Me.TxtWizardStartKp.Size = New System.Drawing.Size(76, 20)
        Me.TxtWizardStartKp.TabIndex = 52
        Me.TxtWizardStartKp.Text = "0"
        Me.TxtWizardStartKp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ProgressBarTask
        '
        Me.ProgressBarTask.Location = New System.Drawing.Point(8, 118)
        Me.ProgressBarTask.Margin = New System.Windows.Forms.Padding(2)
        Me.ProgressBarTask.Name = "ProgressBarTask"
        Me.ProgressBarTask.Size = New System.Drawing.Size(436, 23)
        Me.ProgressBarTask.TabIndex = 47
        Me.ProgressBarTask.Visible = False
        '
        'LblWizardSelectedOffset
        '
        Me.LblWizardSelectedOffset.AutoSize = True
        Me.LblWizardSelectedOffset.Location = New System.Drawing.Point(239, 67)
        Me.LblWizardSelectedOffset.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblWizardSelectedOffset.Name = "LblWizardSelectedOffset"
        Me.LblWizardSelectedOffset.Size = New System.Drawing.Size(84, 13)
        Me.LblWizardSelectedOffset.TabIndex = 60
        Me.LblWizardSelectedOffset.Text = "Selected offset :"
        '
        'CboWizardSelectedOffset
        '
        Me.CboWizardSelectedOffset.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboWizardSelectedOffset.FormattingEnabled = True
        Me.CboWizardSelectedOffset.Location = New System.Drawing.Point(248, 84)
        Me.CboWizardSelectedOffset.Margin = New System.Windows.Forms.Padding(2)
        Me.CboWizardSelectedOffset.Name = "CboWizardSelectedOffset"
        Me.CboWizardSelectedOffset.Size = New System.Drawing.Size(198, 21)
        Me.CboWizardSelectedOffset.TabIndex = 59
        '
        'TxtWizardDolValue
        '
        Me.TxtWizardDolValue.Location = New System.Drawing.Point(128, 87)
        Me.TxtWizardDolValue.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtWizardDolValue.Name = "TxtWizardDolValue"
        Me.TxtWizardDolValue.Size = New System.Drawing.Size(76, 20)
        Me.TxtWizardDolValue.TabIndex = 58
        Me.TxtWizardDolValue.Text = "0"
        Me.TxtWizardDolValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblDolWizard
        '
        Me.LblDolWizard.AutoSize = True
        Me.LblDolWizard.Location = New System.Drawing.Point(5, 89)
        Me.LblDolWizard.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblDolWizard.Name = "LblDolWizard"
        Me.LblDolWizard.Size = New System.Drawing.Size(81, 13)
        Me.LblDolWizard.TabIndex = 57
        Me.LblDolWizard.Text = "DOL value (m) :"
        '
        'TxtWizardStepSpacing
        '
        Me.TxtWizardStepSpacing.Location = New System.Drawing.Point(128, 56)
        Me.TxtWizardStepSpacing.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtWizardStepSpacing.Name = "TxtWizardStepSpacing"
        Me.TxtWizardStepSpacing.Size = New System.Drawing.Size(76, 20)
        Me.TxtWizardStepSpacing.TabIndex = 56
        Me.TxtWizardStepSpacing.Text = "500"
        Me.TxtWizardStepSpacing.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'OpFinishWizardAtEndOfLine
        '
        Me.OpFinishWizardAtEndOfLine.AutoSize = True
        Me.OpFinishWizardAtEndOfLine.Checked = True
        Me.OpFinishWizardAtEndOfLine.Location = New System.Drawing.Point(248, 7)
        Me.OpFinishWizardAtEndOfLine.Margin = New System.Windows.Forms.Padding(2)
        Me.OpFinishWizardAtEndOfLine.Name = "OpFinishWizardAtEndOfLine"
        Me.OpFinishWizardAtEndOfLine.Size = New System.Drawing.Size(111, 17)
        Me.OpFinishWizardAtEndOfLine.TabIndex = 55
        Me.OpFinishWizardAtEndOfLine.TabStop = True
        Me.OpFinishWizardAtEndOfLine.Text = "Stop at end of line"
        Me.OpFinishWizardAtEndOfLine.UseVisualStyleBackColor = True
        '
        'TxtWizardEndKp
        '
        Me.TxtWizardEndKp.Enabled = False
        Me.TxtWizardEndKp.Location = New System.Drawing.Point(368, 26)
        Me.TxtWizardEndKp.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtWizardEndKp.Name = "TxtWizardEndKp"
        Me.TxtWizardEndKp.Size = New System.Drawing.Size(76, 20)
        Me.TxtWizardEndKp.TabIndex = 54
        Me.TxtWizardEndKp.Text = "0"
        Me.TxtWizardEndKp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'OpFinishWizardAtSpecificKp
        '
        Me.OpFinishWizardAtSpecificKp.AutoSize = True
        Me.OpFinishWizardAtSpecificKp.Location = New System.Drawing.Point(248, 29)
        Me.OpFinishWizardAtSpecificKp.Margin = New System.Windows.Forms.Padding(2)
        Me.OpFinishWizardAtSpecificKp.Name = "OpFinishWizardAtSpecificKp"
        Me.OpFinishWizardAtSpecificKp.Size = New System.Drawing.Size(120, 17)
        Me.OpFinishWizardAtSpecificKp.TabIndex = 53
        Me.OpFinishWizardAtSpecificKp.Text = "Stop at specific Kp :"
        Me.OpFinishWizardAtSpecificKp.UseVisualStyleBackColor = True
        '
        'LblStepSpacing
        '
        Me.LblStepSpacing.AutoSize = True
        Me.LblStepSpacing.Location = New System.Drawing.Point(5, 58)
        Me.LblStepSpacing.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblStepSpacing.Name = "LblStepSpacing"
        Me.LblStepSpacing.Size = New System.Drawing.Size(92, 13)
        Me.LblStepSpacing.TabIndex = 51
        Me.LblStepSpacing.Text = "Step spacing (m) :"
        '
        'BtnCancelWizard3
        '
        Me.BtnCancelWizard3.Location = New System.Drawing.Point(202, 146)
        Me.BtnCancelWizard3.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnCancelWizard3.Name = "BtnCancelWizard3"
        Me.BtnCancelWizard3.Size = New System.Drawing.Size(69, 24)
        Me.BtnCancelWizard3.TabIndex = 49
        Me.BtnCancelWizard3.Text = "&Cancel"
        Me.BtnCancelWizard3.UseVisualStyleBackColor = True
        '
        'BtnPrevious3
        '
        Me.BtnPrevious3.Location = New System.Drawing.Point(307, 146)
        Me.BtnPrevious3.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnPrevious3.Name = "BtnPrevious3"
        Me.BtnPrevious3.Size = New System.Drawing.Size(69, 24)
        Me.BtnPrevious3.TabIndex = 48
        Me.BtnPrevious3.Text = "&Previous"
        Me.BtnPrevious3.UseVisualStyleBackColor = True
        '
        'BtnWizardFinish
        '
        Me.BtnWizardFinish.Location = New System.Drawing.Point(380, 146)
        Me.BtnWizardFinish.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnWizardFinish.Name = "BtnWizardFinish"
        Me.BtnWizardFinish.Size = New System.Drawing.Size(69, 24)
        Me.BtnWizardFinish.TabIndex = 1
        Me.BtnWizardFinish.Text = "&Finish"
        Me.BtnWizardFinish.UseVisualStyleBackColor = True
        '
        'ToolStripMain
        '
        Me.ToolStripMain.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripMain.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBtnNew, Me.TSBtnOpen, Me.TSBtnSave, Me.TSBtnExportSingle, Me.TSBtnExportMulti, Me.TSBtnExportTable, Me.ToolStripSeparator1, Me.TSBtnOffsets, Me.TSBtnVesselsShapes, Me.ToolStripSeparator4, Me.TSBtnUndo, Me.TSBtnRedo, Me.ToolStripSeparator5, Me.TSBtnAddDisplayLine, Me.ToolStripSeparator6, Me.TSBtnLoadRunline, Me.TSBtnRunlineWizard, Me.ToolStripSeparator7, Me.TSBtnOptions, Me.ToolStripSeparator9, Me.TSBtnFixedFont, Me.TSBtnScaldFont})
        Me.ToolStripMain.Location = New System.Drawing.Point(0, 24)
        Me.ToolStripMain.Name = "ToolStripMain"
        Me.ToolStripMain.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStripMain.Size = New System.Drawing.Size(1043, 39)
        Me.ToolStripMain.TabIndex = 47
        Me.ToolStripMain.Text = "ToolStrip"
        '
        'TSBtnNew
        '
        Me.TSBtnNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnNew.Image = CType(resources.GetObject("TSBtnNew.Image"), System.Drawing.Image)
        Me.TSBtnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnNew.Name = "TSBtnNew"
        Me.TSBtnNew.Size = New System.Drawing.Size(36, 36)
        Me.TSBtnNew.Text = "ToolStripButton1"
        Me.TSBtnNew.ToolTipText = "New towing step definition"
        '
        'TSBtnOpen
        '
        Me.TSBtnOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnOpen.Image = CType(resources.GetObject("TSBtnOpen.Image"), System.Drawing.Image)
        Me.TSBtnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnOpen.Name = "TSBtnOpen"
        Me.TSBtnOpen.Size = New System.Drawing.Size(36, 36)
        Me.TSBtnOpen.Text = "Open step definition file"
        '
        'TSBtnSave
        '
        Me.TSBtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnSave.Image = CType(resources.GetObject("TSBtnSave.Image"), System.Drawing.Image)
        Me.TSBtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnSave.Name = "TSBtnSave"
        Me.TSBtnSave.Size = New System.Drawing.Size(36, 36)
        Me.TSBtnSave.Text = "Save Towing Step File"
        '
        'TSBtnExportSingle
        '
        Me.TSBtnExportSingle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnExportSingle.Image = CType(resources.GetObject("TSBtnExportSingle.Image"), System.Drawing.Image)
        Me.TSBtnExportSingle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnExportSingle.Name = "TSBtnExportSingle"
        Me.TSBtnExportSingle.Size = New System.Drawing.Size(36, 36)
        Me.TSBtnExportSingle.Text = "Export Single Step"
        '
        'TSBtnExportMulti
        '
        Me.TSBtnExportMulti.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnExportMulti.Image = CType(resources.GetObject("TSBtnExportMulti.Image"), System.Drawing.Image)
        Me.TSBtnExportMulti.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnExportMulti.Name = "TSBtnExportMulti"
        Me.TSBtnExportMulti.Size = New System.Drawing.Size(36, 36)
        Me.TSBtnExportMulti.Text = "Export all steps"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'TSBtnOffsets
        '
        Me.TSBtnOffsets.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnOffsets.Image = CType(resources.GetObject("TSBtnOffsets.Image"), System.Drawing.Image)
        Me.TSBtnOffsets.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnOffsets.Name = "TSBtnOffsets"
        Me.TSBtnOffsets.Size = New System.Drawing.Size(36, 36)
        Me.TSBtnOffsets.Text = "Edit Offsets and fairleads"
        '
        'TSBtnVesselsShapes
        '
        Me.TSBtnVesselsShapes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnVesselsShapes.Image = CType(resources.GetObject("TSBtnVesselsShapes.Image"), System.Drawing.Image)
        Me.TSBtnVesselsShapes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnVesselsShapes.Name = "TSBtnVesselsShapes"
        Me.TSBtnVesselsShapes.Size = New System.Drawing.Size(36, 36)
        Me.TSBtnVesselsShapes.Text = "Edit vessels shapes"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 39)
        '
        'TSBtnUndo
        '
        Me.TSBtnUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnUndo.Enabled = False
        Me.TSBtnUndo.Image = CType(resources.GetObject("TSBtnUndo.Image"), System.Drawing.Image)
        Me.TSBtnUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnUndo.Name = "TSBtnUndo"
        Me.TSBtnUndo.Size = New System.Drawing.Size(36, 36)
        Me.TSBtnUndo.Text = "Undo"
        '
        'TSBtnRedo
        '
        Me.TSBtnRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnRedo.Enabled = False
        Me.TSBtnRedo.Image = CType(resources.GetObject("TSBtnRedo.Image"), System.Drawing.Image)
        Me.TSBtnRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnRedo.Name = "TSBtnRedo"
        Me.TSBtnRedo.Size = New System.Drawing.Size(36, 36)
        Me.TSBtnRedo.Text = "Redo"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 39)
        '
        'TSBtnAddDisplayLine
        '
        Me.TSBtnAddDisplayLine.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnAddDisplayLine.Image = CType(resources.GetObject("TSBtnAddDisplayLine.Image"), System.Drawing.Image)
        Me.TSBtnAddDisplayLine.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnAddDisplayLine.Name = "TSBtnAddDisplayLine"
        Me.TSBtnAddDisplayLine.Size = New System.Drawing.Size(36, 36)
        Me.TSBtnAddDisplayLine.Text = "Add display line"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 39)
        '
        'TSBtnLoadRunline
        '
        Me.TSBtnLoadRunline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnLoadRunline.Image = CType(resources.GetObject("TSBtnLoadRunline.Image"), System.Drawing.Image)
        Me.TSBtnLoadRunline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnLoadRunline.Name = "TSBtnLoadRunline"
        Me.TSBtnLoadRunline.Size = New System.Drawing.Size(36, 36)
        Me.TSBtnLoadRunline.Text = "Load Runline"
        '
        'TSBtnRunlineWizard
        '
        Me.TSBtnRunlineWizard.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnRunlineWizard.Image = CType(resources.GetObject("TSBtnRunlineWizard.Image"), System.Drawing.Image)
        Me.TSBtnRunlineWizard.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnRunlineWizard.Name = "TSBtnRunlineWizard"
        Me.TSBtnRunlineWizard.Size = New System.Drawing.Size(36, 36)
        Me.TSBtnRunlineWizard.Text = "Runline Wizard"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 39)
        '
        'TSBtnOptions
        '
        Me.TSBtnOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnOptions.Image = CType(resources.GetObject("TSBtnOptions.Image"), System.Drawing.Image)
        Me.TSBtnOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnOptions.Name = "TSBtnOptions"
        Me.TSBtnOptions.Size = New System.Drawing.Size(36, 36)
        Me.TSBtnOptions.Text = "Options"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 39)
        '
        'TSBtnFixedFont
        '
        Me.TSBtnFixedFont.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnFixedFont.Image = CType(resources.GetObject("TSBtnFixedFont.Image"), System.Drawing.Image)
        Me.TSBtnFixedFont.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnFixedFont.Name = "TSBtnFixedFont"
        Me.TSBtnFixedFont.Size = New System.Drawing.Size(36, 36)
        Me.TSBtnFixedFont.Text = "TSBtnFixedFont"
        Me.TSBtnFixedFont.ToolTipText = "Fixed Font"
        '
        'TSBtnScaldFont
        '
        Me.TSBtnScaldFont.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnScaldFont.Image = CType(resources.GetObject("TSBtnScaldFont.Image"), System.Drawing.Image)
        Me.TSBtnScaldFont.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnScaldFont.Name = "TSBtnScaldFont"
        Me.TSBtnScaldFont.Size = New System.Drawing.Size(36, 36)
        Me.TSBtnScaldFont.Text = "Scaled font"
        Me.TSBtnScaldFont.ToolTipText = "Scaled font"
        '
        'TSBtnExportTable
        '
        Me.TSBtnExportTable.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBtnExportTable.Image = CType(resources.GetObject("TSBtnExportTable.Image"), System.Drawing.Image)
        Me.TSBtnExportTable.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnExportTable.Name = "TSBtnExportTable"
        Me.TSBtnExportTable.Size = New System.Drawing.Size(36, 36)
        Me.TSBtnExportTable.Text = "ToolStripButton1"
        Me.TSBtnExportTable.ToolTipText = "Export tables"
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1043, 680)
        Me.Controls.Add(Me.PanelWizard1)
        Me.Controls.Add(Me.ToolStripMain)
        Me.Controls.Add(Me.MainMenuBar)
        Me.Controls.Add(Me.StatusStripMain)
        Me.Controls.Add(Me.PanelWizard3)
        Me.Controls.Add(Me.PanelWizard2)
        Me.Controls.Add(Me.GrpTowing)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MinimumSize = New System.Drawing.Size(1000, 300)
        Me.Name = "FrmMain"
        Me.Text = "Pattern Designer"
        Me.GrMoveType.ResumeLayout(False)
        Me.GrMoveType.PerformLayout()
        Me.GrpTowing.ResumeLayout(False)
        Me.TabCtrlBoat.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TabPage0.PerformLayout()
        Me.PanelMoveToKp.ResumeLayout(False)
        Me.PanelMoveToKp.PerformLayout()
        CType(Me.OffsetsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSourceMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMoveRangeBearing.ResumeLayout(False)
        Me.PanelMoveRangeBearing.PerformLayout()
        CType(Me.DGOffsets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.DGAnchors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnchorsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.DGTugs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TugsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.DGMlb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenuBar.ResumeLayout(False)
        Me.MainMenuBar.PerformLayout()
        Me.StatusStripMain.ResumeLayout(False)
        Me.StatusStripMain.PerformLayout()
        Me.PanelWizard1.ResumeLayout(False)
        Me.PanelWizard2.ResumeLayout(False)
        Me.PanelWizard2.PerformLayout()
        Me.PanelWizard3.ResumeLayout(False)
        Me.PanelWizard3.PerformLayout()
        Me.PanelWizardStartKp.ResumeLayout(False)
        Me.PanelWizardStartKp.PerformLayout()
        CType(Me.MLBBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripMain.ResumeLayout(False)
        Me.ToolStripMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

Imports PatternDesigner.Shapes
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend lets any code in the assembly reach these controls. WithEvents lets methods declared
    ''' with Handles on a field receive its events, and assigning a new control to the field moves
    ''' those handlers to the new instance.
    ''' </summary>
    Friend WithEvents CboRunlines As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' WinForms unchecks the other radio buttons that share a parent container, so this button and
    ''' OpFinishWizardAtSpecificKp exclude each other only if they sit in the same container.
    ''' </summary>
    Friend WithEvents OpFinishWizardAtEndOfLine As System.Windows.Forms.RadioButton
    Friend WithEvents TxtWizardEndKp As System.Windows.Forms.TextBox
    Friend WithEvents OpFinishWizardAtSpecificKp As System.Windows.Forms.RadioButton
    Friend WithEvents TxtWizardDolValue As System.Windows.Forms.TextBox
    Friend WithEvents LblDolWizard As System.Windows.Forms.Label
    Friend WithEvents TxtWizardStepSpacing As System.Windows.Forms.TextBox
    Friend WithEvents LblWizardSelectedOffset As System.Windows.Forms.Label
    Friend WithEvents CboWizardSelectedOffset As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Setting Value outside the Minimum to Maximum range throws ArgumentOutOfRangeException, so
    ''' clamp task progress before assigning it.
    ''' </summary>
    Friend WithEvents ProgressBarTask As System.Windows.Forms.ProgressBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents AutoCenterMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StaBarLblDolKp As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' A Panel is a container, so radio buttons placed inside it form a checked group of their own,
    ''' apart from the finish-point buttons.
    ''' </summary>
    Friend WithEvents PanelWizardStartKp As System.Windows.Forms.Panel
    Friend WithEvents OpStartWizardAtSpecificKp As System.Windows.Forms.RadioButton
    Friend WithEvents OpStartWizardAtBeginingOfLine As System.Windows.Forms.RadioButton
    Friend WithEvents TxtWizardStartKp As System.Windows.Forms.TextBox
    Friend WithEvents MnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuContent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DisplayallStepsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A DataGridView bound through this BindingSource reads and edits rows through it, so replace
    ''' its DataSource rather than the grid's own.
    ''' </summary>
    Friend WithEvents MLBBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DGMlb As System.Windows.Forms.DataGridView
    Friend WithEvents BtnApplyMLBtoAllSteps As System.Windows.Forms.Button
    Friend WithEvents BtnApplyMLBToNextSteps As System.Windows.Forms.Button
    Friend WithEvents BtnApplyMLBToPreviousSteps As System.Windows.Forms.Button
    Friend WithEvents BtnResetAllMLB As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents BtnMoveToFirstStep As System.Windows.Forms.Button
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The Edit menu's undo and redo items and the toolbar's TSBtnUndo and TSBtnRedo are separate
    ''' controls, so each one's Enabled state has to be set on its own.
    ''' </summary>
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMain As System.Windows.Forms.ToolStrip
    Friend WithEvents TSBtnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnExportSingle As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnExportMulti As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Separators only split the toolbar visually and raise no events that code depends on.
    ''' </summary>
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSBtnOffsets As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnVesselsShapes As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSBtnUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSBtnAddDisplayLine As System.Windows.Forms.ToolStripButton
End Class

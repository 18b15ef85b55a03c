Partial Class FrmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Being declared WithEvents, each control field here can bind handlers through Handles
    ''' clauses; assigning a new instance to a field moves those handlers to the new control and
    ''' detaches them from the old one.
    ''' </summary>
    Friend WithEvents BtnMoveToLastStep As System.Windows.Forms.Button
    Friend WithEvents GrMoveType As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These are plain RadioButton instances, so those sharing one parent container let only one of
    ''' them be checked at a time.
    ''' </summary>
    Friend WithEvents OpSelectBargeAnchorsTugs As System.Windows.Forms.RadioButton
    Friend WithEvents OpSelectBarge As System.Windows.Forms.RadioButton
    Friend WithEvents OpSelectBargeTugs As System.Windows.Forms.RadioButton
    Friend WithEvents LblExplanation As System.Windows.Forms.Label
    Friend WithEvents OpSelectTug As System.Windows.Forms.RadioButton
    Friend WithEvents OpSelectBargeAnchors As System.Windows.Forms.RadioButton
    Friend WithEvents OpSelectAnchor As System.Windows.Forms.RadioButton
    Friend WithEvents GrpTowing As System.Windows.Forms.GroupBox
    Friend WithEvents TabCtrlBoat As System.Windows.Forms.TabControl
    ''' <summary>
    ''' A TabPage shows in the tab control only after it is added to its TabPages collection, and
    ''' the numeric suffix in its name does not set its position there.
    ''' </summary>
    Friend WithEvents TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents DGOffsets As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents DGAnchors As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents DGTugs As System.Windows.Forms.DataGridView
    Friend WithEvents BtnNextStep As System.Windows.Forms.Button
    Friend WithEvents BtnDeleteStep As System.Windows.Forms.Button
    Friend WithEvents BtnInsertStep As System.Windows.Forms.Button
    Friend WithEvents BtnPreviousStep As System.Windows.Forms.Button
    Friend WithEvents BtnAddStep As System.Windows.Forms.Button
    Friend WithEvents LblFairleads As System.Windows.Forms.Label
    Friend WithEvents TxtCRPHdg As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Although its name says text box, this column is a DataGridViewComboBoxColumn, so each cell
    ''' offers a choice from the column's items, and a value not among them raises the grid's
    ''' DataError event.
    ''' </summary>
    Friend WithEvents ConnectedToDataGridViewTextBoxColumn As DataGridViewComboBoxColumn
    Friend WithEvents LblCRPName As System.Windows.Forms.Label
    Friend WithEvents LblCRPNorthing As System.Windows.Forms.Label
    Friend WithEvents LblCRPEasting As System.Windows.Forms.Label
    Friend WithEvents LblCRPHdg As System.Windows.Forms.Label
    Friend WithEvents LblCRPPos As System.Windows.Forms.Label
    Friend WithEvents TxtCRPNorthing As System.Windows.Forms.TextBox
    Friend WithEvents TxtCRPEasting As System.Windows.Forms.TextBox
    ''' <summary>
    ''' ShowDialog on this dialog returns a DialogResult, and FileName is only meaningful when that
    ''' result is OK.
    ''' </summary>
    Friend WithEvents OpenDialogDisplayLine As OpenFileDialog
    Friend WithEvents MainMenuBar As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewStepWizardToolStripMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenStepToolStripMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveStepToolStripMenu As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ToolStripMenuItem3 is a ToolStripSeparator despite its name, so it only draws a divider
    ''' between menu entries.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExportSingleStepToolStripMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportAllStepsToolStripMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
End Class

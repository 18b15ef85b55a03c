Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each control field here is declared WithEvents, so FrmMain methods can subscribe to its
    ''' events through a Handles clause. Friend lets other code in the same assembly reach the
    ''' fields. Assigning a new object to one of these fields moves any Handles bindings from the
    ''' old object to the new one, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents ExitToolStripMenu As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents OffsetsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents TowingTugsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents MnuDisplayLines As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents MnuAddDisplay As System.Windows.Forms.ToolStripMenuItem
  ''' <summary>
  ''' A ToolStripSeparator draws a divider between neighbouring menu items and raises no Click of
  ''' its own.
  ''' </summary>
  Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents DisplayOptionsMenu As System.Windows.Forms.ToolStripMenuItem
  ''' <summary>
  ''' The status labels are items of a StatusStrip, so their Text can be set directly to update what
  ''' the strip shows.
  ''' </summary>
  Friend WithEvents StatusStripMain As System.Windows.Forms.StatusStrip
  Friend WithEvents StaBarLblCursor As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents StaBarLblRangeBrg As System.Windows.Forms.ToolStripStatusLabel
  ''' <summary>
  ''' A BindingSource sits between bound controls and their data. Controls bound through the same
  ''' BindingSource share its Current position, and replacing its DataSource rebinds every one of
  ''' them at once.
  ''' </summary>
  Friend WithEvents BindingSourceMain As System.Windows.Forms.BindingSource
  Friend WithEvents OffsetsBindingSource As System.Windows.Forms.BindingSource
  Friend WithEvents AnchorsBindingSource As System.Windows.Forms.BindingSource

    Friend WithEvents TugsBindingSource As System.Windows.Forms.BindingSource
  ''' <summary>
  ''' For these file dialogs, ShowDialog returns DialogResult.OK only when the user confirms a file,
  ''' so FileName should be read only after that result.
  ''' </summary>
  Friend WithEvents SaveStepsDial As System.Windows.Forms.SaveFileDialog
  Friend WithEvents OpenStepsDial As System.Windows.Forms.OpenFileDialog
  Friend WithEvents MnuRunlines As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents MnuLoadRunline As System.Windows.Forms.ToolStripMenuItem
  ''' <summary>
  ''' Any control placed inside a Panel is hidden whenever that Panel's Visible is False, whatever
  ''' the control's own Visible value.
  ''' </summary>
  Friend WithEvents PanelMoveRangeBearing As System.Windows.Forms.Panel
  Friend WithEvents BtnMove As System.Windows.Forms.Button
  Friend WithEvents TxtMoveBrg As System.Windows.Forms.TextBox
  Friend WithEvents LblMoveBrg As System.Windows.Forms.Label
  Friend WithEvents TxtMoveRange As System.Windows.Forms.TextBox
  Friend WithEvents LblMoveRange As System.Windows.Forms.Label
  Friend WithEvents LblMoveTittle As System.Windows.Forms.Label
  Friend WithEvents PanelMoveToKp As System.Windows.Forms.Panel
  Friend WithEvents LblMoveKpTittle As System.Windows.Forms.Label
  Friend WithEvents TxtDOL As System.Windows.Forms.TextBox
  Friend WithEvents LblMoveDOL As System.Windows.Forms.Label
  Friend WithEvents TxtKp As System.Windows.Forms.TextBox
  Friend WithEvents LblMoveKp As System.Windows.Forms.Label
  Friend WithEvents CboOffsets As System.Windows.Forms.ComboBox
  Friend WithEvents BtnMoveToKp As System.Windows.Forms.Button
  Friend WithEvents DeleteRunlineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents SelectRunlineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents RunlinewizardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The wizard panels and their Next, Previous, Cancel and Finish buttons are separate fields,
    ''' so each button's Click can be handled on its own.
    ''' </summary>
    Friend WithEvents PanelWizard1 As System.Windows.Forms.Panel
    Friend WithEvents BtnNext1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PanelWizard2 As System.Windows.Forms.Panel
    Friend WithEvents BtnNext2 As System.Windows.Forms.Button
    Friend WithEvents BtnPrevious2 As System.Windows.Forms.Button
    Friend WithEvents PanelWizard3 As System.Windows.Forms.Panel
    Friend WithEvents BtnPrevious3 As System.Windows.Forms.Button
    Friend WithEvents BtnWizardFinish As System.Windows.Forms.Button
    Friend WithEvents BtnCancelWizard1 As System.Windows.Forms.Button
    Friend WithEvents BtnCancelWizard2 As System.Windows.Forms.Button
    Friend WithEvents BtnCancelWizard3 As System.Windows.Forms.Button
    Friend WithEvents LblStepSpacing As System.Windows.Forms.Label
    Friend WithEvents BtnLoadRunline As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class

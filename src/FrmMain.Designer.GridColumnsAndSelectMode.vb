Partial Class FrmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Every field here is declared WithEvents, so any FrmMain method whose Handles clause names
    ''' one of them is wired to that control's events whenever the field is assigned.
    ''' </summary>
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSBtnLoadRunline As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnRunlineWizard As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSBtnOptions As System.Windows.Forms.ToolStripButton
    Friend WithEvents AnnotationOptionsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UseFixedFontMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DisplayCRPCoordinatesMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisplayAnchorCoordinatesMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisplayTugCoordinatesMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisplayAnchorLinesLengthbearingMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisplayMLBDistanceMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisplayBargesHeadingMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSBtnFixedFont As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBtnScaldFont As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Despite its menu-item name, ToolStripMenuItem2 is typed as a ToolStripSeparator, so it has
    ''' no Checked property and cannot be treated like the menu items around it.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuInvertSteps As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCopyStep As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuPasteStep As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The grid columns come in sets that share a name prefix and differ only by the suffix (none,
    ''' 1 or 2); each field is a distinct column object, so code must use the exact suffix of the
    ''' column it means.
    ''' </summary>
    Friend WithEvents NomDataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EastingDataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NorthingDataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Checkbox columns hold Boolean cell values, unlike the text box columns beside them, which
    ''' hold editable text.
    ''' </summary>
    Friend WithEvents ConnectedDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents EastingDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NorthingDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RangeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BearingRelativeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Dashed is also a checkbox column, so its cells toggle on click rather than take typed text.
    ''' </summary>
    Friend WithEvents Dashed As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents NomDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HeadingDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EastingRefDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NorthingRefDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ConnectedDataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    ''' <summary>
    ''' ConnectedObjectName is a combo box column, so each cell value must match one of the column's
    ''' items, or the grid raises DataError when it formats the row.
    ''' </summary>
    Friend WithEvents ConnectedObjectName As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents RangeDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BearingRelative As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The export menu item and the export toolbar button are separate controls, each with its own
    ''' Click event.
    ''' </summary>
    Friend WithEvents ExportTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSBtnExportTable As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' The values run from 0 to 6 in sequence rather than as bit flags, so combined modes such as
    ''' Barge_And_Tug are their own members and cannot be built with Or; BargeOnly Or TugOnly is 0
    ''' Or 2, which gives 2, TugOnly.
    ''' </summary>
    Public Enum CstSelectMode As Integer
        BargeOnly = 0
        AnchorOnly = 1
        TugOnly = 2
        Barge_And_Anchor = 3
        Barge_And_Tug = 4
        All = 5
        ''' <summary>
        ''' None is 6, not 0, so a CstSelectMode variable that is never assigned holds BargeOnly
        ''' rather than None.
        ''' </summary>
        None = 6
    End Enum
End Class

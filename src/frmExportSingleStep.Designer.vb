<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmExportSingleStep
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmExportSingleStep))
        Me.GrExportWpt = New System.Windows.Forms.GroupBox
        Me.RadioBtnAnchorsAndCRP = New System.Windows.Forms.RadioButton
        Me.RadioBtnAnchorsOnly = New System.Windows.Forms.RadioButton
        Me.GrPicWidth = New System.Windows.Forms.GroupBox
        Me.RadioBtnWidth1280 = New System.Windows.Forms.RadioButton
        Me.RadioBtnWidth1024 = New System.Windows.Forms.RadioButton
        Me.RadioBtnWidth800 = New System.Windows.Forms.RadioButton
        Me.RadioBtnWidth640 = New System.Windows.Forms.RadioButton
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.BtnOK = New System.Windows.Forms.Button
        Me.ChkExportIMG = New System.Windows.Forms.CheckBox
        Me.ChkExportDWG = New System.Windows.Forms.CheckBox
        Me.ChkExportWpt = New System.Windows.Forms.CheckBox
        Me.TxtGenericFileName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ChkIncludeDisplayLine = New System.Windows.Forms.CheckBox
        Me.GrExportWpt.SuspendLayout()
        Me.GrPicWidth.SuspendLayout()
        Me.SuspendLayout()
        '
        'GrExportWpt
        '
        Me.GrExportWpt.Controls.Add(Me.RadioBtnAnchorsAndCRP)
        Me.GrExportWpt.Controls.Add(Me.RadioBtnAnchorsOnly)
        Me.GrExportWpt.Location = New System.Drawing.Point(24, 32)
        Me.GrExportWpt.Margin = New System.Windows.Forms.Padding(2)
        Me.GrExportWpt.Name = "GrExportWpt"
        Me.GrExportWpt.Padding = New System.Windows.Forms.Padding(2)
        Me.GrExportWpt.Size = New System.Drawing.Size(304, 46)
        Me.GrExportWpt.TabIndex = 13
        Me.GrExportWpt.TabStop = False
        Me.GrExportWpt.Text = "Objects to export"
        '
        'RadioBtnAnchorsAndCRP
        '
        Me.RadioBtnAnchorsAndCRP.AutoSize = True
        Me.RadioBtnAnchorsAndCRP.Location = New System.Drawing.Point(124, 18)
        Me.RadioBtnAnchorsAndCRP.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioBtnAnchorsAndCRP.Name = "RadioBtnAnchorsAndCRP"
        Me.RadioBtnAnchorsAndCRP.Size = New System.Drawing.Size(149, 17)
        Me.RadioBtnAnchorsAndCRP.TabIndex = 2
        Me.RadioBtnAnchorsAndCRP.Text = "Anchors and &CRP position"
        Me.RadioBtnAnchorsAndCRP.UseVisualStyleBackColor = True
        '
        'RadioBtnAnchorsOnly
        '
        Me.RadioBtnAnchorsOnly.AutoSize = True
        Me.RadioBtnAnchorsOnly.Checked = True
        Me.RadioBtnAnchorsOnly.Location = New System.Drawing.Point(13, 18)
        Me.RadioBtnAnchorsOnly.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioBtnAnchorsOnly.Name = "RadioBtnAnchorsOnly"
        Me.RadioBtnAnchorsOnly.Size = New System.Drawing.Size(86, 17)
        Me.RadioBtnAnchorsOnly.TabIndex = 0
        Me.RadioBtnAnchorsOnly.TabStop = True
        Me.RadioBtnAnchorsOnly.Text = "&Anchors only"
        Me.RadioBtnAnchorsOnly.UseVisualStyleBackColor = True
        '
        'GrPicWidth
        '
        Me.GrPicWidth.Controls.Add(Me.RadioBtnWidth1280)
        Me.GrPicWidth.Controls.Add(Me.RadioBtnWidth1024)
        Me.GrPicWidth.Controls.Add(Me.RadioBtnWidth800)
        Me.GrPicWidth.Controls.Add(Me.RadioBtnWidth640)
        Me.GrPicWidth.Location = New System.Drawing.Point(32, 156)
        Me.GrPicWidth.Margin = New System.Windows.Forms.Padding(2)
        Me.GrPicWidth.Name = "GrPicWidth"
        Me.GrPicWidth.Padding = New System.Windows.Forms.Padding(2)
        Me.GrPicWidth.Size = New System.Drawing.Size(252, 46)
        Me.GrPicWidth.TabIndex = 12
        Me.GrPicWidth.TabStop = False
        Me.GrPicWidth.Text = "Picture width (in pixels)"
        '
        'RadioBtnWidth1280
        '
        Me.RadioBtnWidth1280.AutoSize = True
        Me.RadioBtnWidth1280.Location = New System.Drawing.Point(185, 17)
        Me.RadioBtnWidth1280.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioBtnWidth1280.Name = "RadioBtnWidth1280"
        Me.RadioBtnWidth1280.Size = New System.Drawing.Size(49, 17)
        Me.RadioBtnWidth1280.TabIndex = 6
        Me.RadioBtnWidth1280.Tag = "4000"
        Me.RadioBtnWidth1280.Text = "4000"
        Me.RadioBtnWidth1280.UseVisualStyleBackColor = True
        '
        'RadioBtnWidth1024
        '
        Me.RadioBtnWidth1024.AutoSize = True
        Me.RadioBtnWidth1024.Location = New System.Drawing.Point(124, 18)
        Me.RadioBtnWidth1024.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioBtnWidth1024.Name = "RadioBtnWidth1024"
        Me.RadioBtnWidth1024.Size = New System.Drawing.Size(49, 17)
        Me.RadioBtnWidth1024.TabIndex = 2
        Me.RadioBtnWidth1024.Tag = "3000"
        Me.RadioBtnWidth1024.Text = "3000"
        Me.RadioBtnWidth1024.UseVisualStyleBackColor = True
        '
        'RadioBtnWidth800
        '
        Me.RadioBtnWidth800.AutoSize = True
        Me.RadioBtnWidth800.Location = New System.Drawing.Point(68, 18)
        Me.RadioBtnWidth800.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioBtnWidth800.Name = "RadioBtnWidth800"
        Me.RadioBtnWidth800.Size = New System.Drawing.Size(49, 17)
        Me.RadioBtnWidth800.TabIndex = 1
        Me.RadioBtnWidth800.Tag = "2000"
        Me.RadioBtnWidth800.Text = "2000"
        Me.RadioBtnWidth800.UseVisualStyleBackColor = True
        '
        'RadioBtnWidth640
        '
        Me.RadioBtnWidth640.AutoSize = True
        Me.RadioBtnWidth640.Checked = True
        Me.RadioBtnWidth640.Location = New System.Drawing.Point(13, 18)
        Me.RadioBtnWidth640.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioBtnWidth640.Name = "RadioBtnWidth640"
        Me.RadioBtnWidth640.Size = New System.Drawing.Size(49, 17)
        Me.RadioBtnWidth640.TabIndex = 0
        Me.RadioBtnWidth640.TabStop = True
        Me.RadioBtnWidth640.Tag = "1000"
        Me.RadioBtnWidth640.Text = "1000"
        Me.RadioBtnWidth640.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(244, 248)
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(92, 30)
        Me.BtnCancel.TabIndex = 11
        Me.BtnCancel.Text = "&Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(148, 248)
        Me.BtnOK.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(92, 30)
        Me.BtnOK.TabIndex = 10
        Me.BtnOK.Text = "&OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'ChkExportIMG
        '
        Me.ChkExportIMG.AutoSize = True
        Me.ChkExportIMG.Location = New System.Drawing.Point(9, 134)
        Me.ChkExportIMG.Margin = New System.Windows.Forms.Padding(2)
        Me.ChkExportIMG.Name = "ChkExportIMG"
        Me.ChkExportIMG.Size = New System.Drawing.Size(174, 17)
        Me.ChkExportIMG.TabIndex = 9
        Me.ChkExportIMG.Text = "Export map view to PNG format"
        Me.ChkExportIMG.UseVisualStyleBackColor = True
        '
        'ChkExportDWG
        '
        Me.ChkExportDWG.AutoSize = True
        Me.ChkExportDWG.Location = New System.Drawing.Point(9, 90)
        Me.ChkExportDWG.Margin = New System.Windows.Forms.Padding(2)
        Me.ChkExportDWG.Name = "ChkExportDWG"
        Me.ChkExportDWG.Size = New System.Drawing.Size(180, 17)
        Me.ChkExportDWG.TabIndex = 8
        Me.ChkExportDWG.Text = "Export map view in DWG format "
        Me.ChkExportDWG.UseVisualStyleBackColor = True
        '
        'ChkExportWpt
        '
        Me.ChkExportWpt.AutoSize = True
        Me.ChkExportWpt.Location = New System.Drawing.Point(9, 10)
        Me.ChkExportWpt.Margin = New System.Windows.Forms.Padding(2)
        Me.ChkExportWpt.Name = "ChkExportWpt"
        Me.ChkExportWpt.Size = New System.Drawing.Size(331, 17)
        Me.ChkExportWpt.TabIndex = 7
        Me.ChkExportWpt.Text = "Export anchors (and CRP optionally) to Navipac &waypoint format "
        Me.ChkExportWpt.UseVisualStyleBackColor = True
        '
        'TxtGenericFileName
        '
        Me.TxtGenericFileName.Location = New System.Drawing.Point(32, 225)
        Me.TxtGenericFileName.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtGenericFileName.Name = "TxtGenericFileName"
        Me.TxtGenericFileName.Size = New System.Drawing.Size(253, 20)
        Me.TxtGenericFileName.TabIndex = 18
        Me.TxtGenericFileName.Text = "Export"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 208)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(147, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Generic name for export files :"
        '
        'ChkIncludeDisplayLine
        '
        Me.ChkIncludeDisplayLine.AutoSize = True
        Me.ChkIncludeDisplayLine.Location = New System.Drawing.Point(44, 112)
        Me.ChkIncludeDisplayLine.Margin = New System.Windows.Forms.Padding(2)
        Me.ChkIncludeDisplayLine.Name = "ChkIncludeDisplayLine"
        Me.ChkIncludeDisplayLine.Size = New System.Drawing.Size(143, 17)
        Me.ChkIncludeDisplayLine.TabIndex = 19
        Me.ChkIncludeDisplayLine.Text = "Export with display line(s)"
        Me.ChkIncludeDisplayLine.UseVisualStyleBackColor = True
        '
        'FrmExportSingleStep
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(345, 284)
        Me.Controls.Add(Me.ChkIncludeDisplayLine)
        Me.Controls.Add(Me.TxtGenericFileName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GrExportWpt)
        Me.Controls.Add(Me.GrPicWidth)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.ChkExportIMG)
        Me.Controls.Add(Me.ChkExportDWG)
        Me.Controls.Add(Me.ChkExportWpt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmExportSingleStep"
        Me.Text = "Export current step"
        Me.GrExportWpt.ResumeLayout(False)
        Me.GrExportWpt.PerformLayout()
        Me.GrPicWidth.ResumeLayout(False)
        Me.GrPicWidth.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GrExportWpt As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtnAnchorsAndCRP As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnAnchorsOnly As System.Windows.Forms.RadioButton
    Friend WithEvents GrPicWidth As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtnWidth1280 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnWidth1024 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnWidth800 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnWidth640 As System.Windows.Forms.RadioButton
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents ChkExportIMG As System.Windows.Forms.CheckBox
    Friend WithEvents ChkExportDWG As System.Windows.Forms.CheckBox
    Friend WithEvents ChkExportWpt As System.Windows.Forms.CheckBox
    Friend WithEvents TxtGenericFileName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChkIncludeDisplayLine As System.Windows.Forms.CheckBox
End Class

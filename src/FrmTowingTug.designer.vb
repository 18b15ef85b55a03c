<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTowingTug
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTowingTug))
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.OpenDialogShape = New System.Windows.Forms.OpenFileDialog()
        Me.BtnAddTug = New System.Windows.Forms.Button()
        Me.BtnDeleteTug = New System.Windows.Forms.Button()
        Me.PanelTug = New System.Windows.Forms.Panel()
        Me.TxtTugName = New System.Windows.Forms.TextBox()
        Me.BtnChooseTugShape = New System.Windows.Forms.Button()
        Me.LblTugShape = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabCtrlBoat = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.TxtBargeName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LblBargeShape = New System.Windows.Forms.Label()
        Me.BtnChooseBargeShape = New System.Windows.Forms.Button()
        Me.PanelTug.SuspendLayout()
        Me.TabCtrlBoat.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnCancel
        '
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(440, 178)
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(92, 30)
        Me.BtnCancel.TabIndex = 55
        Me.BtnCancel.Text = "&Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(339, 178)
        Me.BtnOK.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(92, 30)
        Me.BtnOK.TabIndex = 54
        Me.BtnOK.Text = "&OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'OpenDialogShape
        '
        Me.OpenDialogShape.Filter = "Shape file (*.shp)|*.shp|Cad file (*.dwg, *.dxf)|*.dwg;*.dxf"
        '
        'BtnAddTug
        '
        Me.BtnAddTug.Location = New System.Drawing.Point(9, 178)
        Me.BtnAddTug.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnAddTug.Name = "BtnAddTug"
        Me.BtnAddTug.Size = New System.Drawing.Size(92, 30)
        Me.BtnAddTug.TabIndex = 58
        Me.BtnAddTug.Text = "&Add tug boat"
        Me.BtnAddTug.UseVisualStyleBackColor = True
        '
        'BtnDeleteTug
        '
        Me.BtnDeleteTug.Enabled = False
        Me.BtnDeleteTug.Location = New System.Drawing.Point(105, 178)
        Me.BtnDeleteTug.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnDeleteTug.Name = "BtnDeleteTug"
        Me.BtnDeleteTug.Size = New System.Drawing.Size(92, 30)
        Me.BtnDeleteTug.TabIndex = 59
        Me.BtnDeleteTug.Text = "&Delete tug boat"
        Me.BtnDeleteTug.UseVisualStyleBackColor = True
        '
        'PanelTug
        '
        Me.PanelTug.Controls.Add(Me.TxtTugName)
        Me.PanelTug.Controls.Add(Me.BtnChooseTugShape)
        Me.PanelTug.Controls.Add(Me.LblTugShape)
        Me.PanelTug.Controls.Add(Me.Label2)
        Me.PanelTug.Controls.Add(Me.Label3)
        Me.PanelTug.Location = New System.Drawing.Point(12, 238)
        Me.PanelTug.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelTug.Name = "PanelTug"
        Me.PanelTug.Size = New System.Drawing.Size(380, 106)
        Me.PanelTug.TabIndex = 60
        '
        'TxtTugName
        '
        Me.TxtTugName.Location = New System.Drawing.Point(85, 13)
        Me.TxtTugName.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtTugName.Name = "TxtTugName"
        Me.TxtTugName.Size = New System.Drawing.Size(85, 20)
        Me.TxtTugName.TabIndex = 55
        '
        'BtnChooseTugShape
        '
        Me.BtnChooseTugShape.Location = New System.Drawing.Point(341, 38)
        Me.BtnChooseTugShape.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnChooseTugShape.Name = "BtnChooseTugShape"
        Me.BtnChooseTugShape.Size = New System.Drawing.Size(29, 19)
        Me.BtnChooseTugShape.TabIndex = 53
        Me.BtnChooseTugShape.Text = "..."
        Me.BtnChooseTugShape.UseVisualStyleBackColor = True
        '
        'LblTugShape
        '
        Me.LblTugShape.AutoEllipsis = True
        Me.LblTugShape.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblTugShape.Location = New System.Drawing.Point(85, 41)
        Me.LblTugShape.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblTugShape.Name = "LblTugShape"
        Me.LblTugShape.Size = New System.Drawing.Size(249, 58)
        Me.LblTugShape.TabIndex = 54
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 41)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "Tug shape :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 15)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 51
        Me.Label3.Text = "Tug name :"
        '
        'TabCtrlBoat
        '
        Me.TabCtrlBoat.Controls.Add(Me.TabPage0)
        Me.TabCtrlBoat.Location = New System.Drawing.Point(9, 10)
        Me.TabCtrlBoat.Margin = New System.Windows.Forms.Padding(2)
        Me.TabCtrlBoat.Name = "TabCtrlBoat"
        Me.TabCtrlBoat.SelectedIndex = 0
        Me.TabCtrlBoat.Size = New System.Drawing.Size(376, 156)
        Me.TabCtrlBoat.TabIndex = 61
        '
        'TabPage0
        '
        Me.TabPage0.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage0.Controls.Add(Me.TxtBargeName)
        Me.TabPage0.Controls.Add(Me.Label4)
        Me.TabPage0.Controls.Add(Me.Label5)
        Me.TabPage0.Controls.Add(Me.LblBargeShape)
        Me.TabPage0.Controls.Add(Me.BtnChooseBargeShape)
        Me.TabPage0.Location = New System.Drawing.Point(4, 22)
        Me.TabPage0.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage0.Size = New System.Drawing.Size(368, 130)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "Barge"
        '
        'TxtBargeName
        '
        Me.TxtBargeName.Location = New System.Drawing.Point(82, 11)
        Me.TxtBargeName.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtBargeName.Name = "TxtBargeName"
        Me.TxtBargeName.Size = New System.Drawing.Size(85, 20)
        Me.TxtBargeName.TabIndex = 48
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 13)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 13)
        Me.Label4.TabIndex = 47
        Me.Label4.Text = "Barge name :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 39)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Barge shape :"
        '
        'LblBargeShape
        '
        Me.LblBargeShape.AutoEllipsis = True
        Me.LblBargeShape.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblBargeShape.Location = New System.Drawing.Point(82, 38)
        Me.LblBargeShape.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblBargeShape.Name = "LblBargeShape"
        Me.LblBargeShape.Size = New System.Drawing.Size(249, 58)
        Me.LblBargeShape.TabIndex = 42
        '
        'BtnChooseBargeShape
        '
        Me.BtnChooseBargeShape.Location = New System.Drawing.Point(336, 36)
        Me.BtnChooseBargeShape.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnChooseBargeShape.Name = "BtnChooseBargeShape"
        Me.BtnChooseBargeShape.Size = New System.Drawing.Size(29, 19)
        Me.BtnChooseBargeShape.TabIndex = 41
        Me.BtnChooseBargeShape.Text = "..."
        Me.BtnChooseBargeShape.UseVisualStyleBackColor = True
        '
        'FrmTowingTug
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(544, 214)
        Me.Controls.Add(Me.TabCtrlBoat)
        Me.Controls.Add(Me.PanelTug)
        Me.Controls.Add(Me.BtnDeleteTug)
        Me.Controls.Add(Me.BtnAddTug)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmTowingTug"
        Me.Text = "Barge and tug definition"
        Me.PanelTug.ResumeLayout(False)
        Me.PanelTug.PerformLayout()
        Me.TabCtrlBoat.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TabPage0.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents OpenDialogShape As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BtnAddTug As System.Windows.Forms.Button
    Friend WithEvents BtnDeleteTug As System.Windows.Forms.Button
    Friend WithEvents PanelTug As System.Windows.Forms.Panel
    Friend WithEvents TxtTugName As System.Windows.Forms.TextBox
    Friend WithEvents BtnChooseTugShape As System.Windows.Forms.Button
    Friend WithEvents LblTugShape As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TabCtrlBoat As System.Windows.Forms.TabControl
    Friend WithEvents TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents TxtBargeName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LblBargeShape As System.Windows.Forms.Label
    Friend WithEvents BtnChooseBargeShape As System.Windows.Forms.Button
End Class

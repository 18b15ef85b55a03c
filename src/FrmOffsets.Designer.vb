<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOffsets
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOffsets))
        Me.BtnDeleteOffset = New System.Windows.Forms.Button()
        Me.BtnAddOffset = New System.Windows.Forms.Button()
        Me.DGOffsets = New System.Windows.Forms.DataGridView()
        Me.Nom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dX = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DefBasicOffsetBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BtnSaveOffsetsFairleads = New System.Windows.Forms.Button()
        Me.BtnLoadOffsetsFairleads = New System.Windows.Forms.Button()
        Me.CboNbFairleads = New System.Windows.Forms.ComboBox()
        Me.LblNbFairleads = New System.Windows.Forms.Label()
        Me.DGFairleads = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LblOffsets = New System.Windows.Forms.Label()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.DialFileOpen = New System.Windows.Forms.OpenFileDialog()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.DialFileSave = New System.Windows.Forms.SaveFileDialog()
        Me.NomDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DXDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DYDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HeadingDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HeadingCadDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EastingDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NorthingDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IsDirtyDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.NomDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DXDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DYDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HeadingDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HeadingCadDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EastingDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NorthingDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IsDirtyDataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        CType(Me.DGOffsets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DefBasicOffsetBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGFairleads, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnDeleteOffset
        '
        Me.BtnDeleteOffset.Location = New System.Drawing.Point(262, 68)
        Me.BtnDeleteOffset.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnDeleteOffset.Name = "BtnDeleteOffset"
        Me.BtnDeleteOffset.Size = New System.Drawing.Size(122, 35)
        Me.BtnDeleteOffset.TabIndex = 11
        Me.BtnDeleteOffset.Text = "&Delete selected offset"
        Me.BtnDeleteOffset.UseVisualStyleBackColor = True
        '
        'BtnAddOffset
        '
        Me.BtnAddOffset.Location = New System.Drawing.Point(262, 28)
        Me.BtnAddOffset.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnAddOffset.Name = "BtnAddOffset"
        Me.BtnAddOffset.Size = New System.Drawing.Size(122, 35)
        Me.BtnAddOffset.TabIndex = 10
        Me.BtnAddOffset.Text = "&Add offset"
        Me.BtnAddOffset.UseVisualStyleBackColor = True
        '
        'DGOffsets
        '
        Me.DGOffsets.AllowUserToAddRows = False
        Me.DGOffsets.AllowUserToDeleteRows = False
        Me.DGOffsets.AllowUserToResizeColumns = False
        Me.DGOffsets.AllowUserToResizeRows = False
        Me.DGOffsets.AutoGenerateColumns = False
        Me.DGOffsets.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGOffsets.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Nom, Me.dX, Me.dY, Me.NomDataGridViewTextBoxColumn1, Me.DXDataGridViewTextBoxColumn1, Me.DYDataGridViewTextBoxColumn1, Me.HeadingDataGridViewTextBoxColumn1, Me.HeadingCadDataGridViewTextBoxColumn1, Me.EastingDataGridViewTextBoxColumn1, Me.NorthingDataGridViewTextBoxColumn1, Me.IsDirtyDataGridViewCheckBoxColumn1})
        Me.DGOffsets.DataSource = Me.DefBasicOffsetBindingSource
        Me.DGOffsets.Location = New System.Drawing.Point(9, 28)
        Me.DGOffsets.Margin = New System.Windows.Forms.Padding(2)
        Me.DGOffsets.MultiSelect = False
        Me.DGOffsets.Name = "DGOffsets"
        Me.DGOffsets.RowHeadersVisible = False
        Me.DGOffsets.RowTemplate.Height = 24
        Me.DGOffsets.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGOffsets.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGOffsets.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGOffsets.Size = New System.Drawing.Size(248, 265)
        Me.DGOffsets.TabIndex = 9
        '
        'Nom
        '
        Me.Nom.DataPropertyName = "Nom"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.NullValue = Nothing
        Me.Nom.DefaultCellStyle = DataGridViewCellStyle1
        Me.Nom.HeaderText = "Name"
        Me.Nom.Name = "Nom"
        Me.Nom.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'dX
        '
        Me.dX.DataPropertyName = "dX"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "N2"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.dX.DefaultCellStyle = DataGridViewCellStyle2
        Me.dX.HeaderText = "dX"
        Me.dX.Name = "dX"
        Me.dX.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dX.Width = 60
        '
        'dY
        '
        Me.dY.DataPropertyName = "dY"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.dY.DefaultCellStyle = DataGridViewCellStyle3
        Me.dY.HeaderText = "dY"
        Me.dY.Name = "dY"
        Me.dY.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dY.Width = 60
        '
        'DefBasicOffsetBindingSource
        '
        Me.DefBasicOffsetBindingSource.DataSource = GetType(NavObjects.DefBasicOffset)
        '
        'BtnSaveOffsetsFairleads
        '
        Me.BtnSaveOffsetsFairleads.Location = New System.Drawing.Point(182, 301)
        Me.BtnSaveOffsetsFairleads.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnSaveOffsetsFairleads.Name = "BtnSaveOffsetsFairleads"
        Me.BtnSaveOffsetsFairleads.Size = New System.Drawing.Size(169, 35)
        Me.BtnSaveOffsetsFairleads.TabIndex = 18
        Me.BtnSaveOffsetsFairleads.Text = "&Save offsets and fairleads file"
        Me.BtnSaveOffsetsFairleads.UseVisualStyleBackColor = True
        '
        'BtnLoadOffsetsFairleads
        '
        Me.BtnLoadOffsetsFairleads.Location = New System.Drawing.Point(9, 301)
        Me.BtnLoadOffsetsFairleads.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnLoadOffsetsFairleads.Name = "BtnLoadOffsetsFairleads"
        Me.BtnLoadOffsetsFairleads.Size = New System.Drawing.Size(169, 35)
        Me.BtnLoadOffsetsFairleads.TabIndex = 17
        Me.BtnLoadOffsetsFairleads.Text = "&Load offsets and fairleads file"
        Me.BtnLoadOffsetsFairleads.UseVisualStyleBackColor = True
        '
        'CboNbFairleads
        '
        Me.CboNbFairleads.BackColor = System.Drawing.SystemColors.Window
        Me.CboNbFairleads.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboNbFairleads.FormattingEnabled = True
        Me.CboNbFairleads.Items.AddRange(New Object() {"4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16"})
        Me.CboNbFairleads.Location = New System.Drawing.Point(514, 4)
        Me.CboNbFairleads.Margin = New System.Windows.Forms.Padding(2)
        Me.CboNbFairleads.Name = "CboNbFairleads"
        Me.CboNbFairleads.Size = New System.Drawing.Size(57, 21)
        Me.CboNbFairleads.TabIndex = 16
        '
        'LblNbFairleads
        '
        Me.LblNbFairleads.AutoSize = True
        Me.LblNbFairleads.Location = New System.Drawing.Point(411, 6)
        Me.LblNbFairleads.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblNbFairleads.Name = "LblNbFairleads"
        Me.LblNbFairleads.Size = New System.Drawing.Size(98, 13)
        Me.LblNbFairleads.TabIndex = 15
        Me.LblNbFairleads.Text = "Number of fairleads"
        '
        'DGFairleads
        '
        Me.DGFairleads.AllowUserToAddRows = False
        Me.DGFairleads.AllowUserToDeleteRows = False
        Me.DGFairleads.AllowUserToResizeColumns = False
        Me.DGFairleads.AllowUserToResizeRows = False
        Me.DGFairleads.AutoGenerateColumns = False
        Me.DGFairleads.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGFairleads.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.NomDataGridViewTextBoxColumn, Me.DXDataGridViewTextBoxColumn, Me.DYDataGridViewTextBoxColumn, Me.HeadingDataGridViewTextBoxColumn, Me.HeadingCadDataGridViewTextBoxColumn, Me.EastingDataGridViewTextBoxColumn, Me.NorthingDataGridViewTextBoxColumn, Me.IsDirtyDataGridViewCheckBoxColumn})
        Me.DGFairleads.DataSource = Me.DefBasicOffsetBindingSource
        Me.DGFairleads.Location = New System.Drawing.Point(413, 28)
        Me.DGFairleads.Margin = New System.Windows.Forms.Padding(2)
        Me.DGFairleads.Name = "DGFairleads"
        Me.DGFairleads.RowHeadersVisible = False
        Me.DGFairleads.RowTemplate.Height = 24
        Me.DGFairleads.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGFairleads.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGFairleads.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGFairleads.Size = New System.Drawing.Size(249, 265)
        Me.DGFairleads.TabIndex = 14
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Nom"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn1.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "dX"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn2.HeaderText = "dX"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 60
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "dY"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn3.HeaderText = "dY"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 60
        '
        'LblOffsets
        '
        Me.LblOffsets.AutoSize = True
        Me.LblOffsets.Location = New System.Drawing.Point(9, 6)
        Me.LblOffsets.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblOffsets.Name = "LblOffsets"
        Me.LblOffsets.Size = New System.Drawing.Size(40, 13)
        Me.LblOffsets.TabIndex = 19
        Me.LblOffsets.Text = "Offsets"
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(414, 301)
        Me.BtnOK.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(122, 35)
        Me.BtnOK.TabIndex = 20
        Me.BtnOK.Text = "&OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'DialFileOpen
        '
        Me.DialFileOpen.CheckFileExists = False
        Me.DialFileOpen.Filter = "Offsets and fairleads (*.ofd)|*.ofd"
        Me.DialFileOpen.Title = "Open offset and fairleads definition file"
        '
        'BtnCancel
        '
        Me.BtnCancel.Location = New System.Drawing.Point(540, 301)
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(122, 35)
        Me.BtnCancel.TabIndex = 21
        Me.BtnCancel.Text = "&Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'DialFileSave
        '
        Me.DialFileSave.Filter = "Offsets and fairleads (*.ofd)|*.ofd"
        Me.DialFileSave.Title = "Save offset and fairleads definition file"
        '
        'NomDataGridViewTextBoxColumn
        '
        Me.NomDataGridViewTextBoxColumn.DataPropertyName = "Nom"
        Me.NomDataGridViewTextBoxColumn.HeaderText = "Nom"
        Me.NomDataGridViewTextBoxColumn.Name = "NomDataGridViewTextBoxColumn"
        '
        'DXDataGridViewTextBoxColumn
        '
        Me.DXDataGridViewTextBoxColumn.DataPropertyName = "dX"
        Me.DXDataGridViewTextBoxColumn.HeaderText = "dX"
        Me.DXDataGridViewTextBoxColumn.Name = "DXDataGridViewTextBoxColumn"
        '
        'DYDataGridViewTextBoxColumn
        '
        Me.DYDataGridViewTextBoxColumn.DataPropertyName = "dY"
        Me.DYDataGridViewTextBoxColumn.HeaderText = "dY"
        Me.DYDataGridViewTextBoxColumn.Name = "DYDataGridViewTextBoxColumn"
        '
        'HeadingDataGridViewTextBoxColumn
        '
        Me.HeadingDataGridViewTextBoxColumn.DataPropertyName = "Heading"
        Me.HeadingDataGridViewTextBoxColumn.HeaderText = "Heading"
        Me.HeadingDataGridViewTextBoxColumn.Name = "HeadingDataGridViewTextBoxColumn"
        '
        'HeadingCadDataGridViewTextBoxColumn
        '
        Me.HeadingCadDataGridViewTextBoxColumn.DataPropertyName = "HeadingCad"
        Me.HeadingCadDataGridViewTextBoxColumn.HeaderText = "HeadingCad"
        Me.HeadingCadDataGridViewTextBoxColumn.Name = "HeadingCadDataGridViewTextBoxColumn"
        '
        'EastingDataGridViewTextBoxColumn
        '
        Me.EastingDataGridViewTextBoxColumn.DataPropertyName = "Easting"
        Me.EastingDataGridViewTextBoxColumn.HeaderText = "Easting"
        Me.EastingDataGridViewTextBoxColumn.Name = "EastingDataGridViewTextBoxColumn"
        '
        'NorthingDataGridViewTextBoxColumn
        '
        Me.NorthingDataGridViewTextBoxColumn.DataPropertyName = "Northing"
        Me.NorthingDataGridViewTextBoxColumn.HeaderText = "Northing"
        Me.NorthingDataGridViewTextBoxColumn.Name = "NorthingDataGridViewTextBoxColumn"
        '
        'IsDirtyDataGridViewCheckBoxColumn
        '
        Me.IsDirtyDataGridViewCheckBoxColumn.DataPropertyName = "IsDirty"
        Me.IsDirtyDataGridViewCheckBoxColumn.HeaderText = "IsDirty"
        Me.IsDirtyDataGridViewCheckBoxColumn.Name = "IsDirtyDataGridViewCheckBoxColumn"
        '
        'NomDataGridViewTextBoxColumn1
        '
        Me.NomDataGridViewTextBoxColumn1.DataPropertyName = "Nom"
        Me.NomDataGridViewTextBoxColumn1.HeaderText = "Nom"
        Me.NomDataGridViewTextBoxColumn1.Name = "NomDataGridViewTextBoxColumn1"
        '
        'DXDataGridViewTextBoxColumn1
        '
        Me.DXDataGridViewTextBoxColumn1.DataPropertyName = "dX"
        Me.DXDataGridViewTextBoxColumn1.HeaderText = "dX"
        Me.DXDataGridViewTextBoxColumn1.Name = "DXDataGridViewTextBoxColumn1"
        '
        'DYDataGridViewTextBoxColumn1
        '
        Me.DYDataGridViewTextBoxColumn1.DataPropertyName = "dY"
        Me.DYDataGridViewTextBoxColumn1.HeaderText = "dY"
        Me.DYDataGridViewTextBoxColumn1.Name = "DYDataGridViewTextBoxColumn1"
        '
        'HeadingDataGridViewTextBoxColumn1
        '
        Me.HeadingDataGridViewTextBoxColumn1.DataPropertyName = "Heading"
        Me.HeadingDataGridViewTextBoxColumn1.HeaderText = "Heading"
        Me.HeadingDataGridViewTextBoxColumn1.Name = "HeadingDataGridViewTextBoxColumn1"
        '
        'HeadingCadDataGridViewTextBoxColumn1
        '
        Me.HeadingCadDataGridViewTextBoxColumn1.DataPropertyName = "HeadingCad"
        Me.HeadingCadDataGridViewTextBoxColumn1.HeaderText = "HeadingCad"
        Me.HeadingCadDataGridViewTextBoxColumn1.Name = "HeadingCadDataGridViewTextBoxColumn1"
        '
        'EastingDataGridViewTextBoxColumn1
        '
        Me.EastingDataGridViewTextBoxColumn1.DataPropertyName = "Easting"
        Me.EastingDataGridViewTextBoxColumn1.HeaderText = "Easting"
        Me.EastingDataGridViewTextBoxColumn1.Name = "EastingDataGridViewTextBoxColumn1"
        '
        'NorthingDataGridViewTextBoxColumn1
        '
        Me.NorthingDataGridViewTextBoxColumn1.DataPropertyName = "Northing"
        Me.NorthingDataGridViewTextBoxColumn1.HeaderText = "Northing"
        Me.NorthingDataGridViewTextBoxColumn1.Name = "NorthingDataGridViewTextBoxColumn1"
        '
        'IsDirtyDataGridViewCheckBoxColumn1
        '
        Me.IsDirtyDataGridViewCheckBoxColumn1.DataPropertyName = "IsDirty"
        Me.IsDirtyDataGridViewCheckBoxColumn1.HeaderText = "IsDirty"
        Me.IsDirtyDataGridViewCheckBoxColumn1.Name = "IsDirtyDataGridViewCheckBoxColumn1"
        '
        'FrmOffsets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(672, 342)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.LblOffsets)
        Me.Controls.Add(Me.BtnSaveOffsetsFairleads)
        Me.Controls.Add(Me.BtnLoadOffsetsFairleads)
        Me.Controls.Add(Me.CboNbFairleads)
        Me.Controls.Add(Me.LblNbFairleads)
        Me.Controls.Add(Me.DGFairleads)
        Me.Controls.Add(Me.BtnDeleteOffset)
        Me.Controls.Add(Me.BtnAddOffset)
        Me.Controls.Add(Me.DGOffsets)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmOffsets"
        Me.Text = "Offsets and fairleads definition"
        CType(Me.DGOffsets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DefBasicOffsetBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGFairleads, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnDeleteOffset As System.Windows.Forms.Button
    Friend WithEvents BtnAddOffset As System.Windows.Forms.Button
    Friend WithEvents DGOffsets As System.Windows.Forms.DataGridView
    Friend WithEvents BtnSaveOffsetsFairleads As System.Windows.Forms.Button
    Friend WithEvents BtnLoadOffsetsFairleads As System.Windows.Forms.Button
    Friend WithEvents CboNbFairleads As System.Windows.Forms.ComboBox
    Friend WithEvents LblNbFairleads As System.Windows.Forms.Label
    Friend WithEvents DGFairleads As System.Windows.Forms.DataGridView
    Friend WithEvents LblOffsets As System.Windows.Forms.Label
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents DefBasicOffsetBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DialFileOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents DialFileSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Nom As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dX As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dY As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DXDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DYDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HeadingDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HeadingCadDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EastingDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NorthingDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IsDirtyDataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents NomDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DXDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DYDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HeadingDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HeadingCadDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EastingDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NorthingDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IsDirtyDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class

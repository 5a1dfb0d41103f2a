<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSectionPropertiesCalculator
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSectionPropertiesCalculator))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnOk = New System.Windows.Forms.Button()
        Me.NTextBox1 = New System.Windows.Forms.TextBox()
        Me.NTextBox2 = New System.Windows.Forms.TextBox()
        Me.lblMinus1 = New System.Windows.Forms.Button()
        Me.txtNP4 = New System.Windows.Forms.Button()
        Me.lblMinus3 = New System.Windows.Forms.TextBox()
        Me.lblMinus2 = New System.Windows.Forms.TextBox()
        Me.lblMinus4 = New System.Windows.Forms.TextBox()
        Me.NTextBox5 = New System.Windows.Forms.TextBox()
        Me.NComboBox2 = New System.Windows.Forms.ComboBox()
        Me.NNumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.NButton3 = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.NDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NDataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Lbl1 = New System.Windows.Forms.Label()
        Me.Lbl2 = New System.Windows.Forms.Label()
        Me.lblInstruction = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Lbl3 = New System.Windows.Forms.Label()
        Me.Lbl4 = New System.Windows.Forms.Label()
        Me.Lbl5 = New System.Windows.Forms.Label()
        Me.Lbl6 = New System.Windows.Forms.Label()
        Me.Nlbl7 = New System.Windows.Forms.Label()
        Me.NImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.NImageList4 = New System.Windows.Forms.ImageList(Me.components)
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.lblMinus5 = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        CType(Me.NNumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NContextMenuStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOk.Location = New System.Drawing.Point(464, 252)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(70, 23)
        Me.btnOk.TabIndex = 10
        Me.btnOk.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.btnOk, "Valores guardados.")
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'NTextBox1
        '
        Me.NTextBox1.Location = New System.Drawing.Point(161, 56)
        Me.NTextBox1.Name = "NTextBox1"
        Me.NTextBox1.Size = New System.Drawing.Size(72, 22)
        Me.NTextBox1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.NTextBox1, "Valor numérico.")
        '
        'NTextBox2
        '
        Me.NTextBox2.Location = New System.Drawing.Point(161, 79)
        Me.NTextBox2.Name = "NTextBox2"
        Me.NTextBox2.Size = New System.Drawing.Size(72, 22)
        Me.NTextBox2.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.NTextBox2, "Valor numérico.")
        '
        'lblMinus1
        '
        Me.lblMinus1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMinus1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblMinus1.Location = New System.Drawing.Point(315, 252)
        Me.lblMinus1.Name = "lblMinus1"
        Me.lblMinus1.Size = New System.Drawing.Size(70, 23)
        Me.lblMinus1.TabIndex = 9
        Me.lblMinus1.Text = "Save"
        Me.ToolTip1.SetToolTip(Me.lblMinus1, "Para guardar los valores calculados.")
        Me.lblMinus1.UseVisualStyleBackColor = True
        '
        'txtNP4
        '
        Me.txtNP4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtNP4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtNP4.Location = New System.Drawing.Point(239, 252)
        Me.txtNP4.Name = "txtNP4"
        Me.txtNP4.Size = New System.Drawing.Size(70, 23)
        Me.txtNP4.TabIndex = 8
        Me.txtNP4.Text = "Plot"
        Me.ToolTip1.SetToolTip(Me.txtNP4, "Genera el rectángulo formado por los valores indicados.")
        Me.txtNP4.UseVisualStyleBackColor = True
        '
        'lblMinus3
        '
        Me.lblMinus3.Location = New System.Drawing.Point(161, 125)
        Me.lblMinus3.Name = "lblMinus3"
        Me.lblMinus3.Size = New System.Drawing.Size(72, 22)
        Me.lblMinus3.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.lblMinus3, "Valor numérico.")
        '
        'lblMinus2
        '
        Me.lblMinus2.Location = New System.Drawing.Point(161, 102)
        Me.lblMinus2.Name = "lblMinus2"
        Me.lblMinus2.Size = New System.Drawing.Size(72, 22)
        Me.lblMinus2.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.lblMinus2, "Valor numérico.")
        '
        'lblMinus4
        '
        Me.lblMinus4.Location = New System.Drawing.Point(161, 171)
        Me.lblMinus4.Name = "lblMinus4"
        Me.lblMinus4.Size = New System.Drawing.Size(72, 22)
        Me.lblMinus4.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.lblMinus4, "Valor numérico.")
        '
        'NTextBox5
        '
        Me.NTextBox5.Location = New System.Drawing.Point(161, 148)
        Me.NTextBox5.Name = "NTextBox5"
        Me.NTextBox5.Size = New System.Drawing.Size(72, 22)
        Me.NTextBox5.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.NTextBox5, "Valor numérico.")
        '
        'NComboBox2
        '
        Me.NComboBox2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.NComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NComboBox2.FormattingEnabled = True
        Me.NComboBox2.ItemHeight = 23
        Me.NComboBox2.Location = New System.Drawing.Point(3, 21)
        Me.NComboBox2.Name = "NComboBox2"
        Me.NComboBox2.Size = New System.Drawing.Size(230, 29)
        Me.NComboBox2.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.NComboBox2, "Sección transversal.")
        '
        'NNumericUpDown2
        '
        Me.NNumericUpDown2.Location = New System.Drawing.Point(191, 209)
        Me.NNumericUpDown2.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.NNumericUpDown2.Name = "NNumericUpDown2"
        Me.NNumericUpDown2.Size = New System.Drawing.Size(42, 22)
        Me.NNumericUpDown2.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.NNumericUpDown2, "Número de cifras significativas.")
        Me.NNumericUpDown2.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'NButton3
        '
        Me.NButton3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.NButton3.Image = CType(resources.GetObject("NButton3.Image"), System.Drawing.Image)
        Me.NButton3.Location = New System.Drawing.Point(3, 192)
        Me.NButton3.Name = "NButton3"
        Me.NButton3.Size = New System.Drawing.Size(22, 22)
        Me.NButton3.TabIndex = 102
        Me.ToolTip1.SetToolTip(Me.NButton3, "Copiar las propiedades al portapapeles.")
        Me.NButton3.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeight = 35
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NDataGridViewTextBoxColumn1, Me.NDataGridViewTextBoxColumn2, Me.NDataGridViewTextBoxColumn3})
        Me.DataGridView1.ContextMenuStrip = Me.NContextMenuStrip1
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.Location = New System.Drawing.Point(239, 5)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidth = 30
        Me.DataGridView1.Size = New System.Drawing.Size(295, 243)
        Me.DataGridView1.TabIndex = 13
        '
        'NDataGridViewTextBoxColumn1
        '
        Me.NDataGridViewTextBoxColumn1.HeaderText = "Property"
        Me.NDataGridViewTextBoxColumn1.Name = "NDataGridViewTextBoxColumn1"
        Me.NDataGridViewTextBoxColumn1.ReadOnly = True
        Me.NDataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.NDataGridViewTextBoxColumn1.ToolTipText = "Propiedades de las secciones transversales."
        Me.NDataGridViewTextBoxColumn1.Width = 50
        '
        'NDataGridViewTextBoxColumn2
        '
        Me.NDataGridViewTextBoxColumn2.HeaderText = "Symbol"
        Me.NDataGridViewTextBoxColumn2.Name = "NDataGridViewTextBoxColumn2"
        Me.NDataGridViewTextBoxColumn2.ReadOnly = True
        Me.NDataGridViewTextBoxColumn2.ToolTipText = "Símbolo matemático asignado comúnmente."
        Me.NDataGridViewTextBoxColumn2.Width = 110
        '
        'NDataGridViewTextBoxColumn3
        '
        Me.NDataGridViewTextBoxColumn3.HeaderText = "Value"
        Me.NDataGridViewTextBoxColumn3.Name = "NDataGridViewTextBoxColumn3"
        Me.NDataGridViewTextBoxColumn3.ReadOnly = True
        Me.NDataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.NDataGridViewTextBoxColumn3.ToolTipText = "Valor calculado."
        Me.NDataGridViewTextBoxColumn3.Width = 120
        '
        'NContextMenuStrip1
        '
        Me.NContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NToolStripMenuItem1})
        Me.NContextMenuStrip1.Name = "NContextMenuStrip1"
        Me.NContextMenuStrip1.Size = New System.Drawing.Size(103, 26)
        '
        'NToolStripMenuItem1
        '
        Me.NToolStripMenuItem1.Name = "NToolStripMenuItem1"
        Me.NToolStripMenuItem1.Size = New System.Drawing.Size(102, 22)
        Me.NToolStripMenuItem1.Text = "Copy"
        '
        'Lbl1
        '
        Me.Lbl1.AutoSize = True
        Me.Lbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Lbl1.Location = New System.Drawing.Point(136, 59)
        Me.Lbl1.Name = "Lbl1"
        Me.Lbl1.Size = New System.Drawing.Size(24, 13)
        Me.Lbl1.TabIndex = 29
        Me.Lbl1.Text = "Alt:"
        Me.ToolTip1.SetToolTip(Me.Lbl1, "Valor numérico.")
        '
        'Lbl2
        '
        Me.Lbl2.AutoSize = True
        Me.Lbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Lbl2.Location = New System.Drawing.Point(136, 82)
        Me.Lbl2.Name = "Lbl2"
        Me.Lbl2.Size = New System.Drawing.Size(25, 13)
        Me.Lbl2.TabIndex = 27
        Me.Lbl2.Text = "Base"
        Me.ToolTip1.SetToolTip(Me.Lbl2, "Valor numérico.")
        '
        'lblInstruction
        '
        Me.lblInstruction.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInstruction.BackColor = System.Drawing.Color.Yellow
        Me.lblInstruction.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblInstruction.Location = New System.Drawing.Point(0, 278)
        Me.lblInstruction.Name = "lblInstruction"
        Me.lblInstruction.Size = New System.Drawing.Size(545, 15)
        Me.lblInstruction.TabIndex = 27
        Me.lblInstruction.Text = "Validation Error"
        Me.lblInstruction.Visible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Lbl3
        '
        Me.Lbl3.AutoSize = True
        Me.Lbl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Lbl3.Location = New System.Drawing.Point(136, 128)
        Me.Lbl3.Name = "Lbl3"
        Me.Lbl3.Size = New System.Drawing.Size(25, 13)
        Me.Lbl3.TabIndex = 40
        Me.Lbl3.Text = "Hin1"
        Me.ToolTip1.SetToolTip(Me.Lbl3, "Valor numérico.")
        '
        'Lbl4
        '
        Me.Lbl4.AutoSize = True
        Me.Lbl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Lbl4.Location = New System.Drawing.Point(136, 105)
        Me.Lbl4.Name = "Lbl4"
        Me.Lbl4.Size = New System.Drawing.Size(23, 13)
        Me.Lbl4.TabIndex = 41
        Me.Lbl4.Text = "Bin"
        Me.ToolTip1.SetToolTip(Me.Lbl4, "Valor numérico.")
        '
        'Lbl5
        '
        Me.Lbl5.AutoSize = True
        Me.Lbl5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Lbl5.Location = New System.Drawing.Point(136, 174)
        Me.Lbl5.Name = "Lbl5"
        Me.Lbl5.Size = New System.Drawing.Size(22, 13)
        Me.Lbl5.TabIndex = 44
        Me.Lbl5.Text = "tw2"
        Me.ToolTip1.SetToolTip(Me.Lbl5, "Valor numérico.")
        '
        'Lbl6
        '
        Me.Lbl6.AutoSize = True
        Me.Lbl6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Lbl6.Location = New System.Drawing.Point(136, 151)
        Me.Lbl6.Name = "Lbl6"
        Me.Lbl6.Size = New System.Drawing.Size(24, 13)
        Me.Lbl6.TabIndex = 45
        Me.Lbl6.Text = "Hin2"
        Me.ToolTip1.SetToolTip(Me.Lbl6, "Valor numérico.")
        '
        'Nlbl7
        '
        Me.Nlbl7.AutoSize = True
        Me.Nlbl7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Nlbl7.Location = New System.Drawing.Point(0, 5)
        Me.Nlbl7.Name = "Nlbl7"
        Me.Nlbl7.Size = New System.Drawing.Size(74, 13)
        Me.Nlbl7.TabIndex = 47
        Me.Nlbl7.Text = "Section type:"
        '
        'NImageList3
        '
        Me.NImageList3.ImageStream = CType(resources.GetObject("NImageList3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.NImageList3.TransparentColor = System.Drawing.Color.Transparent
        Me.NImageList3.Images.SetKeyName(0, "Dec_03.bmp")
        Me.NImageList3.Images.SetKeyName(1, "IPE_07.bmp")
        Me.NImageList3.Images.SetKeyName(2, "IPE_03.bmp")
        Me.NImageList3.Images.SetKeyName(3, "IPE_02.bmp")
        Me.NImageList3.Images.SetKeyName(4, "IPE_08.bmp")
        Me.NImageList3.Images.SetKeyName(5, "IPE_04.bmp")
        Me.NImageList3.Images.SetKeyName(6, "IPE_05.bmp")
        Me.NImageList3.Images.SetKeyName(7, "IPE_06.bmp")
        Me.NImageList3.Images.SetKeyName(8, "HSS_04.bmp")
        Me.NImageList3.Images.SetKeyName(9, "IPE_01.bmp")
        Me.NImageList3.Images.SetKeyName(10, "HSS_05.bmp")
        Me.NImageList3.Images.SetKeyName(11, "HSS_02.bmp")
        Me.NImageList3.Images.SetKeyName(12, "HSS_01.bmp")
        Me.NImageList3.Images.SetKeyName(13, "HSS_03.bmp")
        Me.NImageList3.Images.SetKeyName(14, "AG_01.bmp")
        '
        'NImageList4
        '
        Me.NImageList4.ImageStream = CType(resources.GetObject("NImageList4.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.NImageList4.TransparentColor = System.Drawing.Color.Transparent
        Me.NImageList4.Images.SetKeyName(0, "IPE_01_b.bmp")
        Me.NImageList4.Images.SetKeyName(1, "Dec_03_b.bmp")
        Me.NImageList4.Images.SetKeyName(2, "IPE_03_b.bmp")
        Me.NImageList4.Images.SetKeyName(3, "HSS_02_b.bmp")
        Me.NImageList4.Images.SetKeyName(4, "HSS_01_b.bmp")
        Me.NImageList4.Images.SetKeyName(5, "IPE_07_b.bmp")
        Me.NImageList4.Images.SetKeyName(6, "IPE_05_b.bmp")
        Me.NImageList4.Images.SetKeyName(7, "IPE_06_b.bmp")
        Me.NImageList4.Images.SetKeyName(8, "HSS_04_b.bmp")
        Me.NImageList4.Images.SetKeyName(9, "IPE_02_b.bmp")
        Me.NImageList4.Images.SetKeyName(10, "HSS_03_b.bmp")
        Me.NImageList4.Images.SetKeyName(11, "IPE_08_b.bmp")
        Me.NImageList4.Images.SetKeyName(12, "HSS_05_b.bmp")
        Me.NImageList4.Images.SetKeyName(13, "AG_01_b.bmp")
        Me.NImageList4.Images.SetKeyName(14, "AG_02_b.bmp")
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(3, 56)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(130, 130)
        Me.PictureBox3.TabIndex = 49
        Me.PictureBox3.TabStop = False
        '
        'lblMinus5
        '
        Me.lblMinus5.Location = New System.Drawing.Point(118, 211)
        Me.lblMinus5.Name = "lblMinus5"
        Me.lblMinus5.Size = New System.Drawing.Size(72, 13)
        Me.lblMinus5.TabIndex = 51
        Me.lblMinus5.Text = "Sig. figures:"
        Me.lblMinus5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\Mis_Aplicacoes_Visual_Studio\Proyecto_VS2008_Frame2d\Frame2d\ObmeVex2D.chm"
        '
        'frmSectionPropertiesCalculator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(539, 295)
        Me.Controls.Add(Me.NButton3)
        Me.Controls.Add(Me.lblInstruction)
        Me.Controls.Add(Me.NNumericUpDown2)
        Me.Controls.Add(Me.lblMinus5)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.NComboBox2)
        Me.Controls.Add(Me.Nlbl7)
        Me.Controls.Add(Me.lblMinus1)
        Me.Controls.Add(Me.lblMinus4)
        Me.Controls.Add(Me.txtNP4)
        Me.Controls.Add(Me.Lbl5)
        Me.Controls.Add(Me.NTextBox5)
        Me.Controls.Add(Me.Lbl6)
        Me.Controls.Add(Me.lblMinus3)
        Me.Controls.Add(Me.Lbl3)
        Me.Controls.Add(Me.lblMinus2)
        Me.Controls.Add(Me.Lbl4)
        Me.Controls.Add(Me.NTextBox2)
        Me.Controls.Add(Me.Lbl2)
        Me.Controls.Add(Me.NTextBox1)
        Me.Controls.Add(Me.Lbl1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.DataGridView1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.HelpProvider1.SetHelpKeyword(Me, "DialogSectionPropertiesCalculator.htm")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(555, 334)
        Me.Name = "frmSectionPropertiesCalculator"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Section Properties Calculator"
        CType(Me.NNumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NContextMenuStrip1.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Lbl1 As System.Windows.Forms.Label
    Friend WithEvents NTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl2 As System.Windows.Forms.Label
    Friend WithEvents NTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents lblInstruction As System.Windows.Forms.Label
    Friend WithEvents NContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblMinus1 As System.Windows.Forms.Button
    Friend WithEvents txtNP4 As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblMinus4 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl5 As System.Windows.Forms.Label
    Friend WithEvents NTextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl6 As System.Windows.Forms.Label
    Friend WithEvents lblMinus3 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl3 As System.Windows.Forms.Label
    Friend WithEvents lblMinus2 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl4 As System.Windows.Forms.Label
    Friend WithEvents NComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Nlbl7 As System.Windows.Forms.Label
    Friend WithEvents NImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents NImageList4 As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents NNumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMinus5 As System.Windows.Forms.Label
    Friend WithEvents NDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NDataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NDataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents NButton3 As System.Windows.Forms.Button
End Class

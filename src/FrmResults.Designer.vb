Partial Class FrmResults
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmResults))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.btnExitJoint = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox101 = New System.Windows.Forms.PictureBox()
        Me.PictureBox100 = New System.Windows.Forms.PictureBox()
        Me.RadioButton20 = New System.Windows.Forms.RadioButton()
        Me.RadioButton19 = New System.Windows.Forms.RadioButton()
        Me.Label216 = New System.Windows.Forms.Label()
        Me.Label217 = New System.Windows.Forms.Label()
        Me.Label218 = New System.Windows.Forms.Label()
        Me.DataGridView6 = New System.Windows.Forms.DataGridView()
        Me.Column30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip10 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.SortToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label205 = New System.Windows.Forms.Label()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.Label204 = New System.Windows.Forms.Label()
        Me.Button68 = New System.Windows.Forms.Button()
        Me.btnExit15 = New System.Windows.Forms.Button()
        Me.Label188 = New System.Windows.Forms.Label()
        Me.Label187 = New System.Windows.Forms.Label()
        Me.Label186 = New System.Windows.Forms.Label()
        Me.Label182 = New System.Windows.Forms.Label()
        Me.Button67 = New System.Windows.Forms.Button()
        Me.dgvNodoBeta = New System.Windows.Forms.DataGridView()
        Me.Columna2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label209 = New System.Windows.Forms.Label()
        Me.TabControl4 = New System.Windows.Forms.TabControl()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.Button71 = New System.Windows.Forms.Button()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.Label213 = New System.Windows.Forms.Label()
        Me.Label212 = New System.Windows.Forms.Label()
        Me.Label211 = New System.Windows.Forms.Label()
        Me.Label210 = New System.Windows.Forms.Label()
        Me.Label208 = New System.Windows.Forms.Label()
        Me.btnSelectJoint = New System.Windows.Forms.Button()
        Me.btnExitJointSection = New System.Windows.Forms.Button()
        Me.dgvJointSection = New System.Windows.Forms.DataGridView()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.Button74 = New System.Windows.Forms.Button()
        Me.Label215 = New System.Windows.Forms.Label()
        Me.Button73 = New System.Windows.Forms.Button()
        Me.Label214 = New System.Windows.Forms.Label()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.CheckBox28 = New System.Windows.Forms.CheckBox()
        Me.CheckBox27 = New System.Windows.Forms.CheckBox()
        Me.CheckBox26 = New System.Windows.Forms.CheckBox()
        Me.CheckBox25 = New System.Windows.Forms.CheckBox()
        Me.CheckBox24 = New System.Windows.Forms.CheckBox()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        Me.Button72 = New System.Windows.Forms.Button()
        Me.CheckBox29 = New System.Windows.Forms.CheckBox()
        Me.CheckBox30 = New System.Windows.Forms.CheckBox()
        Me.CheckBox31 = New System.Windows.Forms.CheckBox()
        Me.RadioButton21 = New System.Windows.Forms.RadioButton()
        Me.RadioButton22 = New System.Windows.Forms.RadioButton()
        Me.Button70 = New System.Windows.Forms.Button()
        Me.RichTextBox5 = New System.Windows.Forms.RichTextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.ilsResults = New System.Windows.Forms.ImageList(Me._components)
        Me.RTFerror = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.Column34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage13.SuspendLayout()
        Me.Panel9.SuspendLayout()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel10.SuspendLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox101, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox100, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip10.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvNodoBeta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl4.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvJointSection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage12.SuspendLayout()
        CType(Me.RTFerror, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'TabPage13
        Me.TabPage13.Controls.Add(Me.btnExitJoint)
        Me.TabPage13.Controls.Add(Me.btnHelp)
        Me.TabPage13.Controls.Add(Me.Panel9)
        Me.TabPage13.Controls.Add(Me.Panel10)
        Me.TabPage13.Controls.Add(Me.RadioButton20)
        Me.TabPage13.Controls.Add(Me.RadioButton19)
        Me.TabPage13.Controls.Add(Me.Label216)
        Me.TabPage13.Controls.Add(Me.Label217)
        Me.TabPage13.Controls.Add(Me.Label218)
        Me.TabPage13.Controls.Add(Me.DataGridView6)
        Me.TabPage13.Controls.Add(Me.Label205)
        Me.TabPage13.Location = New System.Drawing.Point(4, 22)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage13.Size = New System.Drawing.Size(729, 452)
        Me.TabPage13.TabIndex = 1
        Me.TabPage13.Text = "Structure Distortion"
        Me.TabPage13.UseVisualStyleBackColor = True
        'btnExitJoint
        Me.btnExitJoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExitJoint.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExitJoint.Location = New System.Drawing.Point(627, 416)
        Me.btnExitJoint.Name = "btnExitJoint"
        Me.btnExitJoint.Size = New System.Drawing.Size(83, 27)
        Me.btnExitJoint.TabIndex = 103
        Me.btnExitJoint.Text = "E&xit"
        Me.ToolTip1.SetToolTip(Me.btnExitJoint, "Exit")
        Me.btnExitJoint.UseVisualStyleBackColor = True
        'btnHelp
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.Location = New System.Drawing.Point(615, 259)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(22, 22)
        Me.btnHelp.TabIndex = 102
        Me.ToolTip1.SetToolTip(Me.btnHelp, "Help")
        Me.btnHelp.UseVisualStyleBackColor = True
        'Panel9
        Me.Panel9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel9.Controls.Add(Me.PictureBox15)
        Me.Panel9.Location = New System.Drawing.Point(609, 136)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(115, 117)
        Me.Panel9.TabIndex = 74
        'PictureBox15
        Me.PictureBox15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), System.Drawing.Image)
        Me.PictureBox15.Location = New System.Drawing.Point(3, 0)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(112, 112)
        Me.PictureBox15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox15.TabIndex = 64
        Me.PictureBox15.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox15, "Joint Support Conditions")
        'Panel10
        Me.Panel10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel10.Controls.Add(Me.PictureBox11)
        Me.Panel10.Controls.Add(Me.PictureBox101)
        Me.Panel10.Controls.Add(Me.PictureBox100)
        Me.Panel10.Location = New System.Drawing.Point(609, 136)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(115, 117)
        Me.Panel10.TabIndex = 73
        'PictureBox11
        Me.PictureBox11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(108, 35)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox11.TabIndex = 68
        Me.PictureBox11.TabStop = False
        'PictureBox101
        Me.PictureBox101.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox101.Image = CType(resources.GetObject("PictureBox101.Image"), System.Drawing.Image)
        Me.PictureBox101.Location = New System.Drawing.Point(3, 41)
        Me.PictureBox101.Name = "PictureBox101"
        Me.PictureBox101.Size = New System.Drawing.Size(108, 35)
        Me.PictureBox101.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox101.TabIndex = 69
        Me.PictureBox101.TabStop = False
        'PictureBox100
        Me.PictureBox100.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox100.Image = CType(resources.GetObject("PictureBox100.Image"), System.Drawing.Image)
        Me.PictureBox100.Location = New System.Drawing.Point(3, 79)
        Me.PictureBox100.Name = "PictureBox100"
        Me.PictureBox100.Size = New System.Drawing.Size(108, 35)
        Me.PictureBox100.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox100.TabIndex = 70
        Me.PictureBox100.TabStop = False
        'RadioButton20
        Me.RadioButton20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton20.AutoSize = True
        Me.RadioButton20.Checked = True
        Me.RadioButton20.Location = New System.Drawing.Point(617, 94)
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.Size = New System.Drawing.Size(73, 17)
        Me.RadioButton20.TabIndex = 72
        Me.RadioButton20.TabStop = True
        Me.RadioButton20.Text = "Generic"
        Me.ToolTip1.SetToolTip(Me.RadioButton20, "Sign Convention for Tension and Compression")
        Me.RadioButton20.UseVisualStyleBackColor = True
        'RadioButton19
        Me.RadioButton19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton19.AutoSize = True
        Me.RadioButton19.Location = New System.Drawing.Point(617, 113)
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.Size = New System.Drawing.Size(76, 17)
        Me.RadioButton19.TabIndex = 71
        Me.RadioButton19.Text = "ObmeVex"
        Me.ToolTip1.SetToolTip(Me.RadioButton19, "Sign Convention for Tension and Compression")
        Me.RadioButton19.UseVisualStyleBackColor = True
        'Label216
        Me.Label216.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label216.AutoSize = True
        Me.Label216.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label216.Location = New System.Drawing.Point(618, 78)
        Me.Label216.Name = "Label216"
        Me.Label216.Size = New System.Drawing.Size(94, 13)
        Me.Label216.TabIndex = 65
        Me.Label216.Text = "Support Condition"
        Me.ToolTip1.SetToolTip(Me.Label216, "Joint Support Conditions")
        'Label217
        Me.Label217.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label217.AutoSize = True
        Me.Label217.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label217.Location = New System.Drawing.Point(618, 5)
        Me.Label217.Name = "Label217"
        Me.Label217.Size = New System.Drawing.Size(58, 13)
        Me.Label217.TabIndex = 63
        Me.Label217.Text = "Action on"
        'Label218
        Me.Label218.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label218.BackColor = System.Drawing.Color.White
        Me.Label218.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label218.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label218.Location = New System.Drawing.Point(620, 21)
        Me.Label218.Name = "Label218"
        Me.Label218.Size = New System.Drawing.Size(57, 22)
        Me.Label218.TabIndex = 61
        Me.Label218.Text = "Y"
        Me.Label218.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label218, "Support Conditions in Y")
        'DataGridView6
        Me.DataGridView6.AllowUserToAddRows = False
        Me.DataGridView6.AllowUserToDeleteRows = False
        Me.DataGridView6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView6.ColumnHeadersHeight = 35
        Me.DataGridView6.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column30, Me.Column31, Me.Column32, Me.Column33})
        Me.DataGridView6.ContextMenuStrip = Me.ContextMenuStrip10
        Me.DataGridView6.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView6.Name = "DataGridView6"
        Me.DataGridView6.ReadOnly = True
        Me.DataGridView6.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
        Me.DataGridView6.Size = New System.Drawing.Size(609, 438)
        Me.DataGridView6.TabIndex = 2
        'Column30
        Me.Column30.HeaderText = "Node"
        Me.Column30.Name = "Column30"
        Me.Column30.ReadOnly = True
        Me.Column30.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column30.Width = 80
        'Column31
        DataGridViewCellStyle1.Format = "E6"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.Column31.DefaultCellStyle = DataGridViewCellStyle1
        Me.Column31.HeaderText = "NY"
        Me.Column31.Name = "Column31"
        Me.Column31.ReadOnly = True
        Me.Column31.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column31.ToolTipText = "NY"
        Me.Column31.Width = 110
        'Column32
        Me.Column32.HeaderText = "VZ"
        Me.Column32.Name = "Column32"
        Me.Column32.ReadOnly = True
        Me.Column32.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column32.ToolTipText = "VZ"
        Me.Column32.Width = 110
        'Column33
        Me.Column33.HeaderText = "MZ"
        Me.Column33.Name = "Column33"
        Me.Column33.ReadOnly = True
        Me.Column33.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column33.ToolTipText = "MZ"
        Me.Column33.Width = 110
        'ContextMenuStrip10
        Me.ContextMenuStrip10.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SortToolStripMenuItem11})
        Me.ContextMenuStrip10.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip10.Size = New System.Drawing.Size(103, 26)
        'SortToolStripMenuItem11
        Me.SortToolStripMenuItem11.Name = "SortToolStripMenuItem11"
        Me.SortToolStripMenuItem11.Size = New System.Drawing.Size(102, 22)
        Me.SortToolStripMenuItem11.Text = "Sort"
        'Label205
        Me.Label205.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label205.BackColor = System.Drawing.Color.White
        Me.Label205.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label205.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label205.Location = New System.Drawing.Point(620, 44)
        Me.Label205.Name = "Label205"
        Me.Label205.Size = New System.Drawing.Size(57, 22)
        Me.Label205.TabIndex = 62
        Me.Label205.Text = "X"
        Me.Label205.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label205, "Support Condition in X")
        'TabPage10
        Me.TabPage10.Controls.Add(Me.PictureBox14)
        Me.TabPage10.Controls.Add(Me.Label204)
        Me.TabPage10.Controls.Add(Me.Button68)
        Me.TabPage10.Controls.Add(Me.btnExit15)
        Me.TabPage10.Controls.Add(Me.Label188)
        Me.TabPage10.Controls.Add(Me.Label187)
        Me.TabPage10.Controls.Add(Me.Label186)
        Me.TabPage10.Controls.Add(Me.Label182)
        Me.TabPage10.Controls.Add(Me.Button67)
        Me.TabPage10.Controls.Add(Me.dgvNodoBeta)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(729, 452)
        Me.TabPage10.TabIndex = 0
        Me.TabPage10.Text = "Boundary Conditions"
        Me.TabPage10.UseVisualStyleBackColor = True
        'PictureBox14
        Me.PictureBox14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox14.Image = CType(resources.GetObject("PictureBox14.Image"), System.Drawing.Image)
        Me.PictureBox14.Location = New System.Drawing.Point(644, 29)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox14.TabIndex = 105
        Me.PictureBox14.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox14, "Joint Support Conditions")
        'Label204
        Me.Label204.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label204.AutoSize = True
        Me.Label204.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label204.Location = New System.Drawing.Point(618, 7)
        Me.Label204.Name = "Label204"
        Me.Label204.Size = New System.Drawing.Size(94, 13)
        Me.Label204.TabIndex = 104
        Me.Label204.Text = "Support Condition"
        'Button68
        Me.Button68.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button68.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Button68.Image = CType(resources.GetObject("Button68.Image"), System.Drawing.Image)
        Me.Button68.Location = New System.Drawing.Point(632, 237)
        Me.Button68.Name = "Button68"
        Me.Button68.Size = New System.Drawing.Size(22, 22)
        Me.Button68.TabIndex = 102
        Me.ToolTip1.SetToolTip(Me.Button68, "Help")
        Me.Button68.UseVisualStyleBackColor = True
        'btnExit15
        Me.btnExit15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit15.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit15.Location = New System.Drawing.Point(627, 416)
        Me.btnExit15.Name = "btnExit15"
        Me.btnExit15.Size = New System.Drawing.Size(83, 27)
        Me.btnExit15.TabIndex = 6
        Me.btnExit15.Text = "E&xit"
        Me.ToolTip1.SetToolTip(Me.btnExit15, "Exit")
        Me.btnExit15.UseVisualStyleBackColor = True
        'Label188
        Me.Label188.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label188.AutoSize = True
        Me.Label188.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label188.Location = New System.Drawing.Point(618, 93)
        Me.Label188.Name = "Label188"
        Me.Label188.Size = New System.Drawing.Size(58, 13)
        Me.Label188.TabIndex = 60
        Me.Label188.Text = "Action on"
        'Label187
        Me.Label187.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label187.BackColor = System.Drawing.Color.White
        Me.Label187.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label187.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label187.Location = New System.Drawing.Point(632, 115)
        Me.Label187.Name = "Label187"
        Me.Label187.Size = New System.Drawing.Size(73, 22)
        Me.Label187.TabIndex = 57
        Me.Label187.Text = "Interior Node"
        Me.Label187.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label187, "Support Condition in X")
        'Label186
        Me.Label186.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label186.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Label186.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label186.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label186.Location = New System.Drawing.Point(632, 161)
        Me.Label186.Name = "Label186"
        Me.Label186.Size = New System.Drawing.Size(73, 22)
        Me.Label186.TabIndex = 59
        Me.Label186.Text = "Free End"
        Me.Label186.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label186, "Support Conditions in Y")
        'Label182
        Me.Label182.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label182.BackColor = System.Drawing.Color.Gainsboro
        Me.Label182.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label182.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label182.Location = New System.Drawing.Point(632, 138)
        Me.Label182.Name = "Label182"
        Me.Label182.Size = New System.Drawing.Size(73, 22)
        Me.Label182.TabIndex = 58
        Me.Label182.Text = "Support"
        Me.Label182.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label182, "Joint Supports")
        'Button67
        Me.Button67.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button67.Location = New System.Drawing.Point(632, 208)
        Me.Button67.Name = "Button67"
        Me.Button67.Size = New System.Drawing.Size(71, 23)
        Me.Button67.TabIndex = 4
        Me.Button67.Text = "Select"
        Me.ToolTip1.SetToolTip(Me.Button67, "Select Joint")
        Me.Button67.UseVisualStyleBackColor = True
        'dgvNodoBeta
        Me.dgvNodoBeta.AllowUserToAddRows = False
        Me.dgvNodoBeta.AllowUserToDeleteRows = False
        Me.dgvNodoBeta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvNodoBeta.ColumnHeadersHeight = 35
        Me.dgvNodoBeta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Columna2, Me.Column37, Me.Column27})
        Me.dgvNodoBeta.ContextMenuStrip = Me.ContextMenuStrip10
        Me.dgvNodoBeta.Location = New System.Drawing.Point(0, 0)
        Me.dgvNodoBeta.Name = "dgvNodoBeta"
        Me.dgvNodoBeta.ReadOnly = True
        Me.dgvNodoBeta.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
        Me.dgvNodoBeta.Size = New System.Drawing.Size(608, 456)
        Me.dgvNodoBeta.TabIndex = 1
        'Columna2
        Me.Columna2.HeaderText = "UX"
        Me.Columna2.Name = "Columna2"
        Me.Columna2.ReadOnly = True
        Me.Columna2.ToolTipText = "UX"
        Me.Columna2.Width = 135
        'Column37
        Me.Column37.HeaderText = "UY"
        Me.Column37.Name = "Column37"
        Me.Column37.ReadOnly = True
        Me.Column37.ToolTipText = "UY"
        Me.Column37.Width = 135
        'Column27
        Me.Column27.HeaderText = "RZ"
        Me.Column27.Name = "Column27"
        Me.Column27.ReadOnly = True
        Me.Column27.ToolTipText = "RZ"
        Me.Column27.Width = 135
        'Label209
        Me.Label209.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label209.BackColor = System.Drawing.Color.Yellow
        Me.Label209.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label209.Location = New System.Drawing.Point(4, 459)
        Me.Label209.Name = "Label209"
        Me.Label209.Size = New System.Drawing.Size(626, 15)
        Me.Label209.TabIndex = 6
        Me.Label209.Text = " Computed Results"
        Me.Label209.Visible = False
        'TabControl4
        Me.TabControl4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl4.ContextMenuStrip = Me.ContextMenuStrip10
        Me.TabControl4.Controls.Add(Me.TabPage10)
        Me.TabControl4.Controls.Add(Me.TabPage11)
        Me.TabControl4.Controls.Add(Me.TabPage13)
        Me.TabControl4.Controls.Add(Me.TabPage12)
        Me.TabControl4.Location = New System.Drawing.Point(0, 0)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.Size = New System.Drawing.Size(737, 478)
        Me.TabControl4.TabIndex = 0
        'TabPage11
        Me.TabPage11.Controls.Add(Me.btnExitJointSection)
        Me.TabPage11.Controls.Add(Me.PictureBox16)
        Me.TabPage11.Controls.Add(Me.Label213)
        Me.TabPage11.Controls.Add(Me.Label212)
        Me.TabPage11.Controls.Add(Me.Label211)
        Me.TabPage11.Controls.Add(Me.Label210)
        Me.TabPage11.Controls.Add(Me.Label208)
        Me.TabPage11.Controls.Add(Me.Button71)
        Me.TabPage11.Controls.Add(Me.btnSelectJoint)
        Me.TabPage11.Controls.Add(Me.dgvJointSection)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Size = New System.Drawing.Size(729, 452)
        Me.TabPage11.TabIndex = 2
        Me.TabPage11.Text = "Nodal Response"
        Me.TabPage11.UseVisualStyleBackColor = True
        'btnExitJointSection
        Me.btnExitJointSection.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExitJointSection.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExitJointSection.Location = New System.Drawing.Point(627, 416)
        Me.btnExitJointSection.Name = "btnExitJointSection"
        Me.btnExitJointSection.Size = New System.Drawing.Size(83, 27)
        Me.btnExitJointSection.TabIndex = 112
        Me.btnExitJointSection.Text = "E&xit"
        Me.ToolTip1.SetToolTip(Me.btnExitJointSection, "Exit")
        Me.btnExitJointSection.UseVisualStyleBackColor = True
        'PictureBox16
        Me.PictureBox16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox16.Image = CType(resources.GetObject("PictureBox16.Image"), System.Drawing.Image)
        Me.PictureBox16.Location = New System.Drawing.Point(644, 29)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox16.TabIndex = 111
        Me.PictureBox16.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox16, "Joint Support Conditions")
        'Label213
        Me.Label213.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label213.AutoSize = True
        Me.Label213.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label213.Location = New System.Drawing.Point(618, 7)
        Me.Label213.Name = "Label213"
        Me.Label213.Size = New System.Drawing.Size(94, 13)
        Me.Label213.TabIndex = 110
        Me.Label213.Text = "Support Condition"
        'Label212
        Me.Label212.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label212.AutoSize = True
        Me.Label212.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label212.Location = New System.Drawing.Point(618, 93)
        Me.Label212.Name = "Label212"
        Me.Label212.Size = New System.Drawing.Size(58, 13)
        Me.Label212.TabIndex = 109
        Me.Label212.Text = "Action on"
        'Label211
        Me.Label211.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label211.BackColor = System.Drawing.Color.White
        Me.Label211.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label211.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label211.Location = New System.Drawing.Point(632, 115)
        Me.Label211.Name = "Label211"
        Me.Label211.Size = New System.Drawing.Size(73, 22)
        Me.Label211.TabIndex = 106
        Me.Label211.Text = "Interior Node"
        Me.Label211.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label211, "Support Condition in X")
        'Label210
        Me.Label210.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label210.BackColor = System.Drawing.Color.White
        Me.Label210.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label210.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label210.Location = New System.Drawing.Point(632, 161)
        Me.Label210.Name = "Label210"
        Me.Label210.Size = New System.Drawing.Size(73, 22)
        Me.Label210.TabIndex = 108
        Me.Label210.Text = "Free End"
        Me.Label210.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label210, "Support Conditions in Y")
        'Label208
        Me.Label208.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label208.BackColor = System.Drawing.Color.White
        Me.Label208.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label208.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label208.Location = New System.Drawing.Point(632, 138)
        Me.Label208.Name = "Label208"
        Me.Label208.Size = New System.Drawing.Size(73, 22)
        Me.Label208.TabIndex = 107
        Me.Label208.Text = "Support"
        Me.Label208.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label208, "Joint Supports")
        'Button71
        Me.Button71.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button71.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Button71.Image = CType(resources.GetObject("Button71.Image"), System.Drawing.Image)
        Me.Button71.Location = New System.Drawing.Point(632, 237)
        Me.Button71.Name = "Button71"
        Me.Button71.Size = New System.Drawing.Size(22, 22)
        Me.Button71.TabIndex = 102
        Me.ToolTip1.SetToolTip(Me.Button71, "Help")
        Me.Button71.UseVisualStyleBackColor = True
        'btnSelectJoint
        Me.btnSelectJoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectJoint.Location = New System.Drawing.Point(632, 208)
        Me.btnSelectJoint.Name = "btnSelectJoint"
        Me.btnSelectJoint.Size = New System.Drawing.Size(71, 23)
        Me.btnSelectJoint.TabIndex = 61
        Me.btnSelectJoint.Text = "Select"
        Me.ToolTip1.SetToolTip(Me.btnSelectJoint, "Select Joint")
        Me.btnSelectJoint.UseVisualStyleBackColor = True
        'dgvJointSection
        Me.dgvJointSection.AllowUserToAddRows = False
        Me.dgvJointSection.AllowUserToDeleteRows = False
        Me.dgvJointSection.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvJointSection.ColumnHeadersHeight = 35
        Me.dgvJointSection.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column34, Me.Column28, Me.Column29})
        Me.dgvJointSection.ContextMenuStrip = Me.ContextMenuStrip10
        Me.dgvJointSection.Location = New System.Drawing.Point(0, 0)
        Me.dgvJointSection.Name = "dgvJointSection"
        Me.dgvJointSection.ReadOnly = True
        Me.dgvJointSection.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
        Me.dgvJointSection.Size = New System.Drawing.Size(608, 456)
        Me.dgvJointSection.TabIndex = 3
        'TabPage12
        Me.TabPage12.Controls.Add(Me.Button74)
        Me.TabPage12.Controls.Add(Me.Label214)
        Me.TabPage12.Controls.Add(Me.Button73)
        Me.TabPage12.Controls.Add(Me.Label215)
        Me.TabPage12.Controls.Add(Me.TextBox29)
        Me.TabPage12.Controls.Add(Me.CheckBox28)
        Me.TabPage12.Controls.Add(Me.CheckBox27)
        Me.TabPage12.Controls.Add(Me.CheckBox26)
        Me.TabPage12.Controls.Add(Me.CheckBox25)
        Me.TabPage12.Controls.Add(Me.CheckBox24)
        Me.TabPage12.Controls.Add(Me.CheckBox23)
        Me.TabPage12.Controls.Add(Me.Button72)
        Me.TabPage12.Controls.Add(Me.CheckBox29)
        Me.TabPage12.Controls.Add(Me.CheckBox30)
        Me.TabPage12.Controls.Add(Me.CheckBox31)
        Me.TabPage12.Controls.Add(Me.RadioButton21)
        Me.TabPage12.Controls.Add(Me.RadioButton22)
        Me.TabPage12.Controls.Add(Me.Button70)
        Me.TabPage12.Controls.Add(Me.RichTextBox5)
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Size = New System.Drawing.Size(729, 452)
        Me.TabPage12.TabIndex = 3
        Me.TabPage12.Text = "Output"
        Me.TabPage12.UseVisualStyleBackColor = True
        'Button74
        Me.Button74.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button74.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button74.Location = New System.Drawing.Point(635, 416)
        Me.Button74.Name = "Button74"
        Me.Button74.Size = New System.Drawing.Size(83, 27)
        Me.Button74.TabIndex = 132
        Me.Button74.Text = "E&xit"
        Me.ToolTip1.SetToolTip(Me.Button74, "Exit")
        Me.Button74.UseVisualStyleBackColor = True
        'Label214
        Me.Label214.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label214.AutoSize = True
        Me.Label214.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label214.Location = New System.Drawing.Point(578, 51)
        Me.Label214.Name = "Label214"
        Me.Label214.Size = New System.Drawing.Size(121, 13)
        Me.Label214.TabIndex = 131
        Me.Label214.Text = "Check at least one option"
        'Button73
        Me.Button73.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button73.Location = New System.Drawing.Point(603, 322)
        Me.Button73.Name = "Button73"
        Me.Button73.Size = New System.Drawing.Size(91, 30)
        Me.Button73.TabIndex = 58
        Me.Button73.Text = "Default"
        Me.ToolTip1.SetToolTip(Me.Button73, "Default Options")
        Me.Button73.UseVisualStyleBackColor = True
        'Label215
        Me.Label215.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label215.AutoSize = True
        Me.Label215.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label215.Location = New System.Drawing.Point(579, 259)
        Me.Label215.Name = "Label215"
        Me.Label215.Size = New System.Drawing.Size(101, 13)
        Me.Label215.TabIndex = 119
        Me.Label215.Text = "Interior Node(s) (≤5)"
        'TextBox29
        Me.TextBox29.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox29.Location = New System.Drawing.Point(582, 279)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(54, 22)
        Me.TextBox29.TabIndex = 118
        Me.TextBox29.Text = "through"
        Me.ToolTip1.SetToolTip(Me.TextBox29, "Select as Interior Node")
        'CheckBox28
        Me.CheckBox28.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox28.AutoSize = True
        Me.CheckBox28.Checked = True
        Me.CheckBox28.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.CheckBox28.Location = New System.Drawing.Point(582, 229)
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox28.Size = New System.Drawing.Size(122, 17)
        Me.CheckBox28.TabIndex = 108
        Me.CheckBox28.Text = "Unconstrained Joint"
        Me.ToolTip1.SetToolTip(Me.CheckBox28, "Joint are selected according to their support type")
        Me.CheckBox28.UseVisualStyleBackColor = True
        'CheckBox27
        Me.CheckBox27.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox27.AutoSize = True
        Me.CheckBox27.Checked = True
        Me.CheckBox27.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.CheckBox27.Location = New System.Drawing.Point(582, 206)
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox27.Size = New System.Drawing.Size(138, 17)
        Me.CheckBox27.TabIndex = 107
        Me.CheckBox27.Text = "Constrained in Y-Axis"
        Me.ToolTip1.SetToolTip(Me.CheckBox27, "Axial Results")
        Me.CheckBox27.UseVisualStyleBackColor = True
        'CheckBox26
        Me.CheckBox26.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox26.AutoSize = True
        Me.CheckBox26.Checked = True
        Me.CheckBox26.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.CheckBox26.Location = New System.Drawing.Point(582, 183)
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Size = New System.Drawing.Size(144, 17)
        Me.CheckBox26.TabIndex = 106
        Me.CheckBox26.Text = "Constrained in X-Axis"
        Me.ToolTip1.SetToolTip(Me.CheckBox26, "Shear Results")
        Me.CheckBox26.UseVisualStyleBackColor = True
        'CheckBox25
        Me.CheckBox25.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox25.AutoSize = True
        Me.CheckBox25.Checked = True
        Me.CheckBox25.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.CheckBox25.Location = New System.Drawing.Point(582, 167)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Size = New System.Drawing.Size(142, 17)
        Me.CheckBox25.TabIndex = 105
        Me.CheckBox25.Text = "Constrained in Rotation"
        Me.ToolTip1.SetToolTip(Me.CheckBox25, "Moment Results")
        Me.CheckBox25.UseVisualStyleBackColor = True
        'CheckBox24
        Me.CheckBox24.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox24.AutoSize = True
        Me.CheckBox24.Checked = True
        Me.CheckBox24.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.CheckBox24.Location = New System.Drawing.Point(582, 151)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Size = New System.Drawing.Size(138, 17)
        Me.CheckBox24.TabIndex = 104
        Me.CheckBox24.Text = "Transverse Inelasticity"
        Me.ToolTip1.SetToolTip(Me.CheckBox24, "Nodal Velocity Results")
        Me.CheckBox24.UseVisualStyleBackColor = True
        'CheckBox23
        Me.CheckBox23.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.Checked = True
        Me.CheckBox23.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.CheckBox23.Location = New System.Drawing.Point(582, 128)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(106, 17)
        Me.CheckBox23.TabIndex = 103
        Me.CheckBox23.Text = "Longitudinal Rate"
        Me.ToolTip1.SetToolTip(Me.CheckBox23, "Nodal Acceleration Results")
        Me.CheckBox23.UseVisualStyleBackColor = True
        'Button72
        Me.Button72.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button72.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Button72.Image = CType(resources.GetObject("Button72.Image"), System.Drawing.Image)
        Me.Button72.Location = New System.Drawing.Point(574, 421)
        Me.Button72.Name = "Button72"
        Me.Button72.Size = New System.Drawing.Size(22, 22)
        Me.Button72.TabIndex = 102
        Me.ToolTip1.SetToolTip(Me.Button72, "Help")
        Me.Button72.UseVisualStyleBackColor = True
        'CheckBox29
        Me.CheckBox29.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox29.AutoSize = True
        Me.CheckBox29.Checked = True
        Me.CheckBox29.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.CheckBox29.Location = New System.Drawing.Point(582, 88)
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox29.Size = New System.Drawing.Size(121, 17)
        Me.CheckBox29.TabIndex = 55
        Me.CheckBox29.Text = "Nodal Response"
        Me.ToolTip1.SetToolTip(Me.CheckBox29, "Energies Results")
        Me.CheckBox29.UseVisualStyleBackColor = True
        'CheckBox30
        Me.CheckBox30.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox30.AutoSize = True
        Me.CheckBox30.Checked = True
        Me.CheckBox30.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.CheckBox30.Location = New System.Drawing.Point(582, 105)
        Me.CheckBox30.Name = "CheckBox30"
        Me.CheckBox30.Size = New System.Drawing.Size(126, 17)
        Me.CheckBox30.TabIndex = 54
        Me.CheckBox30.Text = "Structure Distortion"
        Me.ToolTip1.SetToolTip(Me.CheckBox30, "Distortion Parameters Results")
        Me.CheckBox30.UseVisualStyleBackColor = True
        'CheckBox31
        Me.CheckBox31.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox31.AutoSize = True
        Me.CheckBox31.Checked = True
        Me.CheckBox31.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.CheckBox31.Location = New System.Drawing.Point(582, 71)
        Me.CheckBox31.Name = "CheckBox31"
        Me.CheckBox31.Size = New System.Drawing.Size(131, 17)
        Me.CheckBox31.TabIndex = 53
        Me.CheckBox31.Text = "Boundary Conditions"
        Me.ToolTip1.SetToolTip(Me.CheckBox31, "Boundary Conditions")
        Me.CheckBox31.UseVisualStyleBackColor = True
        'RadioButton21
        Me.RadioButton21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton21.AutoSize = True
        Me.RadioButton21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.RadioButton21.Location = New System.Drawing.Point(579, 25)
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton21.Size = New System.Drawing.Size(109, 17)
        Me.RadioButton21.TabIndex = 52
        Me.RadioButton21.Text = "No, Thank you"
        Me.ToolTip1.SetToolTip(Me.RadioButton21, "Do not print a report")
        Me.RadioButton21.UseVisualStyleBackColor = True
        'RadioButton22
        Me.RadioButton22.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton22.AutoSize = True
        Me.RadioButton22.Checked = True
        Me.RadioButton22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.RadioButton22.Location = New System.Drawing.Point(579, 8)
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton22.Size = New System.Drawing.Size(129, 17)
        Me.RadioButton22.TabIndex = 51
        Me.RadioButton22.TabStop = True
        Me.RadioButton22.Text = "Yes, of course!!!"
        Me.ToolTip1.SetToolTip(Me.RadioButton22, "Print a report with the selected results")
        Me.RadioButton22.UseVisualStyleBackColor = True
        'Button70
        Me.Button70.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Button70.Image = CType(resources.GetObject("Button70.Image"), System.Drawing.Image)
        Me.Button70.Location = New System.Drawing.Point(514, 404)
        Me.Button70.Name = "Button70"
        Me.Button70.Size = New System.Drawing.Size(30, 30)
        Me.Button70.TabIndex = 50
        Me.ToolTip1.SetToolTip(Me.Button70, "Open Report")
        Me.Button70.UseVisualStyleBackColor = True
        'RichTextBox5
        Me.RichTextBox5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox5.BackColor = System.Drawing.SystemColors.Window
        Me.RichTextBox5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox5.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.RichTextBox5.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox5.Name = "RichTextBox5"
        Me.RichTextBox5.Size = New System.Drawing.Size(565, 456)
        Me.RichTextBox5.TabIndex = 47
        Me.RichTextBox5.Text = ""
        Me.RichTextBox5.WordWrap = False
        'ilsResults
        Me.ilsResults.ImageStream = CType(resources.GetObject("ilsResults.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilsResults.TransparentColor = System.Drawing.Color.Transparent
        Me.ilsResults.Images.SetKeyName(0, "")
        Me.ilsResults.Images.SetKeyName(1, "")
        Me.ilsResults.Images.SetKeyName(2, "")
        Me.ilsResults.Images.SetKeyName(3, "")
        Me.ilsResults.Images.SetKeyName(4, "")
        Me.ilsResults.Images.SetKeyName(5, "")
        'RTFerror
        Me.RTFerror.ContainerControl = Me
        'HelpProvider1
        Me.HelpProvider1.HelpNamespace = "ObmeVexHelp.chm"
        'Column34
        Me.Column34.HeaderText = "FX"
        Me.Column34.Name = "Column34"
        Me.Column34.ReadOnly = True
        Me.Column34.ToolTipText = "FX"
        Me.Column34.Width = 135
        'Column28
        Me.Column28.HeaderText = "FY"
        Me.Column28.Name = "Column28"
        Me.Column28.ReadOnly = True
        Me.Column28.ToolTipText = "FY"
        Me.Column28.Width = 135
        'Column29
        Me.Column29.HeaderText = "MZ"
        Me.Column29.Name = "Column29"
        Me.Column29.ReadOnly = True
        Me.Column29.ToolTipText = "MZ"
        Me.Column29.Width = 135
        'FrmResults
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit15
        Me.ClientSize = New System.Drawing.Size(734, 477)
        Me.Controls.Add(Me.Label209)
        Me.Controls.Add(Me.TabControl4)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.HelpProvider1.SetHelpKeyword(Me, "Position_and_Size.htm")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(700, 500)
        Me.Name = "FrmResults"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "Results"
        Me.TabPage13.ResumeLayout(False)
        Me.TabPage13.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox101, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip10.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvNodoBeta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl4.ResumeLayout(False)
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage11.PerformLayout()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvJointSection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        CType(Me.RTFerror, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents btnExitJoint As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox101 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox100 As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButton20 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton19 As System.Windows.Forms.RadioButton
    Friend WithEvents Label216 As System.Windows.Forms.Label
    Friend WithEvents Label217 As System.Windows.Forms.Label
    Friend WithEvents Label218 As System.Windows.Forms.Label
    Friend WithEvents DataGridView6 As System.Windows.Forms.DataGridView
    Friend WithEvents Column30 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column31 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column32 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column33 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip10 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SortToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label205 As System.Windows.Forms.Label
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents Label204 As System.Windows.Forms.Label
    Friend WithEvents Button68 As System.Windows.Forms.Button
    Friend WithEvents btnExit15 As System.Windows.Forms.Button
    Friend WithEvents Label188 As System.Windows.Forms.Label
    Friend WithEvents Label187 As System.Windows.Forms.Label
    Friend WithEvents Label186 As System.Windows.Forms.Label
    Friend WithEvents Label182 As System.Windows.Forms.Label
    Friend WithEvents Button67 As System.Windows.Forms.Button
    Friend WithEvents dgvNodoBeta As System.Windows.Forms.DataGridView
    Friend WithEvents Columna2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column37 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label209 As System.Windows.Forms.Label
    Friend WithEvents TabControl4 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents Button71 As System.Windows.Forms.Button
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents Label213 As System.Windows.Forms.Label
    Friend WithEvents Label212 As System.Windows.Forms.Label
    Friend WithEvents Label211 As System.Windows.Forms.Label
    Friend WithEvents Label210 As System.Windows.Forms.Label
    Friend WithEvents Label208 As System.Windows.Forms.Label
    Friend WithEvents btnSelectJoint As System.Windows.Forms.Button
    Friend WithEvents btnExitJointSection As System.Windows.Forms.Button
    Friend WithEvents dgvJointSection As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents Button74 As System.Windows.Forms.Button
    Friend WithEvents Label215 As System.Windows.Forms.Label
    Friend WithEvents Button73 As System.Windows.Forms.Button
    Friend WithEvents Label214 As System.Windows.Forms.Label
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox28 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox27 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox26 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox25 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox24 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox23 As System.Windows.Forms.CheckBox
    Friend WithEvents Button72 As System.Windows.Forms.Button
    Friend WithEvents CheckBox29 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox30 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox31 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton21 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton22 As System.Windows.Forms.RadioButton
    Friend WithEvents Button70 As System.Windows.Forms.Button
    Friend WithEvents RichTextBox5 As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ilsResults As System.Windows.Forms.ImageList
    Friend WithEvents RTFerror As System.Windows.Forms.ErrorProvider
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Column34 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column29 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class

Partial Class FrmUnits
    Inherits System.Windows.Forms.Form

    'NOTA: il codice che segue è richiesto da Progettazione Windows Form
    'Può essere modificato in Progettazione Windows Form.  
    'Non modificarlo nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmUnits))
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxT_ninch = New System.Windows.Forms.ComboBox()
        Me.TxT_osp = New System.Windows.Forms.ComboBox()
        Me.TxT_disp = New System.Windows.Forms.ComboBox()
        Me.TxT_gdl = New System.Windows.Forms.ComboBox()
        Me.TxT_ccls = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TxT_dposx = New System.Windows.Forms.ComboBox()
        Me.TxT_dposy = New System.Windows.Forms.Label()
        Me.TxT_l = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxT_h = New System.Windows.Forms.ComboBox()
        Me.label_h = New System.Windows.Forms.Label()
        Me.TxT_b = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxT_t = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxT_tw = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxT_div = New System.Windows.Forms.NumericUpDown()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.TxT_nstiff = New System.Windows.Forms.NumericUpDown()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.TxT_h_sx = New System.Windows.Forms.NumericUpDown()
        Me.NumStep = New System.Windows.Forms.NumericUpDown()
        Me.NumRight8 = New System.Windows.Forms.NumericUpDown()
        Me.TxT_lbw = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Txt_Dir_x = New System.Windows.Forms.ComboBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.TxT_dposy_sx = New System.Windows.Forms.NumericUpDown()
        Me.Txt_Dir_y = New System.Windows.Forms.ComboBox()
        Me.NumRight5 = New System.Windows.Forms.NumericUpDown()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.TxT_dposy_a1 = New System.Windows.Forms.ComboBox()
        Me.TxT_dposy_a2 = New System.Windows.Forms.ComboBox()
        Me.Label88 = New System.Windows.Forms.NumericUpDown()
        Me.Label90 = New System.Windows.Forms.NumericUpDown()
        Me.TxT_dposy_sx_inf = New System.Windows.Forms.NumericUpDown()
        Me.Label92 = New System.Windows.Forms.NumericUpDown()
        Me.TxT_dposy_sx_inf2 = New System.Windows.Forms.NumericUpDown()
        Me.TxT_dposy_a1_inf = New System.Windows.Forms.NumericUpDown()
        Me.TxT_dposy_sx_inf3 = New System.Windows.Forms.NumericUpDown()
        Me.TxT_dposy_a1_inf2 = New System.Windows.Forms.NumericUpDown()
        Me.TxT_dposy_a1_inf3 = New System.Windows.Forms.NumericUpDown()
        Me.Radio_step = New System.Windows.Forms.GroupBox()
        Me.Check_symm = New System.Windows.Forms.CheckBox()
        Me.Radio_symm = New System.Windows.Forms.RadioButton()
        Me.Radio_el_center = New System.Windows.Forms.RadioButton()
        Me.Radio_el_top_right = New System.Windows.Forms.RadioButton()
        Me.Radio_el_bottom_right = New System.Windows.Forms.RadioButton()
        Me.Radio_el_bottom_left = New System.Windows.Forms.RadioButton()
        Me.Pannello_basso = New System.Windows.Forms.Panel()
        Me.txt_nchunks = New System.Windows.Forms.NumericUpDown()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Txt_Dir_y_stiff = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TxT_dposy_sx_inf_sx = New System.Windows.Forms.NumericUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Txt_Dir_z = New System.Windows.Forms.ComboBox()
        Me.btn_UnitDelete = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.btn_UnitApply = New System.Windows.Forms.Button()
        Me.btn_UnitAdd = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        CType(Me.TxT_div, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxT_nstiff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxT_h_sx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumStep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumRight8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxT_dposy_sx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumRight5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label88, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label90, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxT_dposy_sx_inf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label92, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxT_dposy_sx_inf2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxT_dposy_a1_inf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxT_dposy_sx_inf3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxT_dposy_a1_inf2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxT_dposy_a1_inf3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Radio_step.SuspendLayout()
        Me.Pannello_basso.SuspendLayout()
        CType(Me.txt_nchunks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxT_dposy_sx_inf_sx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'Label5
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(33, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(107, 19)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "Luce trave [mm]"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        'Label1
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(33, 125)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 19)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Sezione sx ref.[mm]"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        'Label8
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(33, 95)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(107, 18)
        Me.Label8.TabIndex = 51
        Me.Label8.Text = "Step elementi [mm]"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        'Label6
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(33, 154)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(107, 18)
        Me.Label6.TabIndex = 53
        Me.Label6.Text = "Spessore traversa [mm]"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        'TxT_ninch
        Me.TxT_ninch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxT_ninch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TxT_ninch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TxT_ninch.FormattingEnabled = True
        Me.TxT_ninch.Location = New System.Drawing.Point(146, 121)
        Me.TxT_ninch.Name = "TxT_ninch"
        Me.TxT_ninch.Size = New System.Drawing.Size(77, 23)
        Me.TxT_ninch.TabIndex = 59
        'TxT_osp
        Me.TxT_osp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxT_osp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TxT_osp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TxT_osp.FormattingEnabled = True
        Me.TxT_osp.Location = New System.Drawing.Point(146, 91)
        Me.TxT_osp.Name = "TxT_osp"
        Me.TxT_osp.Size = New System.Drawing.Size(77, 23)
        Me.TxT_osp.TabIndex = 61
        'TxT_disp
        Me.TxT_disp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxT_disp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TxT_disp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TxT_disp.FormattingEnabled = True
        Me.TxT_disp.Location = New System.Drawing.Point(146, 150)
        Me.TxT_disp.Name = "TxT_disp"
        Me.TxT_disp.Size = New System.Drawing.Size(77, 23)
        Me.TxT_disp.TabIndex = 63
        'TxT_gdl
        Me.TxT_gdl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxT_gdl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TxT_gdl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TxT_gdl.FormattingEnabled = True
        Me.TxT_gdl.Location = New System.Drawing.Point(146, 33)
        Me.TxT_gdl.Name = "TxT_gdl"
        Me.TxT_gdl.Size = New System.Drawing.Size(77, 23)
        Me.TxT_gdl.TabIndex = 64
        'TxT_ccls
        Me.TxT_ccls.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxT_ccls.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TxT_ccls.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TxT_ccls.FormattingEnabled = True
        Me.TxT_ccls.Location = New System.Drawing.Point(146, 179)
        Me.TxT_ccls.Name = "TxT_ccls"
        Me.TxT_ccls.Size = New System.Drawing.Size(77, 23)
        Me.TxT_ccls.TabIndex = 71
        'Label16
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(9, 183)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(131, 18)
        Me.Label16.TabIndex = 70
        Me.Label16.Text = "Numero conci sx:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        'TxT_dposx
        Me.TxT_dposx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxT_dposx.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TxT_dposx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TxT_dposx.FormattingEnabled = True
        Me.TxT_dposx.Location = New System.Drawing.Point(146, 62)
        Me.TxT_dposx.Name = "TxT_dposx"
        Me.TxT_dposx.Size = New System.Drawing.Size(77, 23)
        Me.TxT_dposx.TabIndex = 81
        'TxT_dposy
        Me.TxT_dposy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxT_dposy.Location = New System.Drawing.Point(33, 66)
        Me.TxT_dposy.Name = "TxT_dposy"
        Me.TxT_dposy.Size = New System.Drawing.Size(107, 19)
        Me.TxT_dposy.TabIndex = 80
        Me.TxT_dposy.Text = "Cambio di sezione1[% y]:"
        Me.TxT_dposy.TextAlign = System.Drawing.ContentAlignment.TopRight
        'TxT_l
        Me.TxT_l.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxT_l.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TxT_l.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TxT_l.FormattingEnabled = True
        Me.TxT_l.Location = New System.Drawing.Point(430, 91)
        Me.TxT_l.Name = "TxT_l"
        Me.TxT_l.Size = New System.Drawing.Size(77, 23)
        Me.TxT_l.TabIndex = 89
        'Label2
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(317, 95)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 19)
        Me.Label2.TabIndex = 88
        Me.Label2.Text = "Base trave:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        'TxT_h
        Me.TxT_h.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxT_h.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TxT_h.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TxT_h.FormattingEnabled = True
        Me.TxT_h.Location = New System.Drawing.Point(146, 237)
        Me.TxT_h.Name = "TxT_h"
        Me.TxT_h.Size = New System.Drawing.Size(77, 23)
        Me.TxT_h.TabIndex = 92
        'label_h
        Me.label_h.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label_h.Location = New System.Drawing.Point(2, 241)
        Me.label_h.Name = "label_h"
        Me.label_h.Size = New System.Drawing.Size(138, 19)
        Me.label_h.TabIndex = 91
        Me.label_h.Text = "Altezza sez sx [mm]:"
        Me.label_h.TextAlign = System.Drawing.ContentAlignment.TopRight
        'TxT_b
        Me.TxT_b.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxT_b.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TxT_b.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TxT_b.FormattingEnabled = True
        Me.TxT_b.Location = New System.Drawing.Point(430, 62)
        Me.TxT_b.Name = "TxT_b"
        Me.TxT_b.Size = New System.Drawing.Size(77, 23)
        Me.TxT_b.TabIndex = 95
        'Label3
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(317, 66)
        Me.Label3.Name = ResourceStrings.Lookup(-418926478)
        Me.Label3.Size = New System.Drawing.Size(107, 19)
        Me.Label3.TabIndex = 94
        Me.Label3.Text = ResourceStrings.Lookup(-418926496)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        'TxT_t
        Me.TxT_t.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxT_t.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TxT_t.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TxT_t.FormattingEnabled = True
        Me.TxT_t.Location = New System.Drawing.Point(430, 120)
        Me.TxT_t.Name = "TxT_t"
        Me.TxT_t.Size = New System.Drawing.Size(77, 23)
        Me.TxT_t.TabIndex = 101
        'Label4
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(330, 123)
        Me.Label4.Name = ResourceStrings.Lookup(-418926524)
        Me.Label4.Size = New System.Drawing.Size(94, 19)
        Me.Label4.TabIndex = 100
        Me.Label4.Text = ResourceStrings.Lookup(-418946057)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        'TxT_tw
        Me.TxT_tw.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxT_tw.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TxT_tw.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TxT_tw.FormattingEnabled = True
        Me.TxT_tw.Location = New System.Drawing.Point(430, 237)
        Me.TxT_tw.Name = "TxT_tw"
        Me.TxT_tw.Size = New System.Drawing.Size(77, 23)
        Me.TxT_tw.TabIndex = 104
        'Label7
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(314, 241)
        Me.Label7.Name = ResourceStrings.Lookup(-418926560)
        Me.Label7.Size = New System.Drawing.Size(110, 18)
        Me.Label7.TabIndex = 103
        Me.Label7.Text = ResourceStrings.Lookup(-418926570)
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        'TxT_div
        Me.TxT_div.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxT_div.Location = New System.Drawing.Point(520, 64)
        Me.TxT_div.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.TxT_div.Name = ResourceStrings.Lookup(-418926591)
        Me.TxT_div.Size = New System.Drawing.Size(42, 21)
        Me.TxT_div.TabIndex = 142
        Me.ToolTip1.SetToolTip(Me.TxT_div, ResourceStrings.Lookup(-418926351))
        Me.TxT_div.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'Label80
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.Location = New System.Drawing.Point(347, 212)
        Me.Label80.Name = ResourceStrings.Lookup(-418926392)
        Me.Label80.Size = New System.Drawing.Size(77, 18)
        Me.Label80.TabIndex = 135
        Me.Label80.Text = ResourceStrings.Lookup(-418946165)
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.TopRight
        'TxT_nstiff
        Me.TxT_nstiff.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxT_nstiff.Location = New System.Drawing.Point(520, 210)
        Me.TxT_nstiff.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.TxT_nstiff.Name = ResourceStrings.Lookup(-418926402)
        Me.TxT_nstiff.Size = New System.Drawing.Size(42, 21)
        Me.TxT_nstiff.TabIndex = 134
        Me.ToolTip1.SetToolTip(Me.TxT_nstiff, ResourceStrings.Lookup(-418926420))
        Me.TxT_nstiff.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'Label78
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.Location = New System.Drawing.Point(347, 183)
        Me.Label78.Name = ResourceStrings.Lookup(-418926455)
        Me.Label78.Size = New System.Drawing.Size(77, 19)
        Me.Label78.TabIndex = 133
        Me.Label78.Text = ResourceStrings.Lookup(-418946116)
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.TopRight
        'TxT_h_sx
        Me.TxT_h_sx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxT_h_sx.Location = New System.Drawing.Point(520, 181)
        Me.TxT_h_sx.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.TxT_h_sx.Name = ResourceStrings.Lookup(-418926209)
        Me.TxT_h_sx.Size = New System.Drawing.Size(42, 21)
        Me.TxT_h_sx.TabIndex = 132
        Me.ToolTip1.SetToolTip(Me.TxT_h_sx, ResourceStrings.Lookup(-418926225))
        Me.TxT_h_sx.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'NumStep
        Me.NumStep.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumStep.Location = New System.Drawing.Point(236, 35)
        Me.NumStep.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.NumStep.Name = ResourceStrings.Lookup(-418926266)
        Me.NumStep.Size = New System.Drawing.Size(42, 21)
        Me.NumStep.TabIndex = 124
        Me.ToolTip1.SetToolTip(Me.NumStep, ResourceStrings.Lookup(-418926285))
        Me.NumStep.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'NumRight8
        Me.NumRight8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumRight8.Location = New System.Drawing.Point(520, 239)
        Me.NumRight8.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.NumRight8.Name = ResourceStrings.Lookup(-418926329)
        Me.NumRight8.Size = New System.Drawing.Size(42, 21)
        Me.NumRight8.TabIndex = 126
        Me.ToolTip1.SetToolTip(Me.NumRight8, ResourceStrings.Lookup(-418926099))
        Me.NumRight8.Value = New Decimal(New Integer() {4, 0, 0, 0})
        'TxT_lbw
        Me.TxT_lbw.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxT_lbw.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TxT_lbw.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TxT_lbw.FormattingEnabled = True
        Me.TxT_lbw.Location = New System.Drawing.Point(146, 208)
        Me.TxT_lbw.Name = "TxT_lbw"
        Me.TxT_lbw.Size = New System.Drawing.Size(77, 23)
        Me.TxT_lbw.TabIndex = 146
        'Label18
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(12, 212)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(128, 19)
        Me.Label18.TabIndex = 145
        Me.Label18.Text = "Stiffness/Good point:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        'Label31
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(220, 9)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(72, 13)
        Me.Label31.TabIndex = 154
        Me.Label31.Text = "Sezione dx:"
        'Label61
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(146, 9)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(77, 13)
        Me.Label61.TabIndex = 153
        Me.Label61.Text = "Sezione sx:"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'Label49
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(24, 9)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(116, 13)
        Me.Label49.TabIndex = 152
        Me.Label49.Text = "Sistema di riferimento:"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.TopRight
        'Txt_Dir_x
        Me.Txt_Dir_x.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Txt_Dir_x.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Txt_Dir_x.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Txt_Dir_x.FormattingEnabled = True
        Me.Txt_Dir_x.Location = New System.Drawing.Point(430, 33)
        Me.Txt_Dir_x.Name = "Txt_Dir_x"
        Me.Txt_Dir_x.Size = New System.Drawing.Size(77, 23)
        Me.Txt_Dir_x.TabIndex = 129
        'Label85
        Me.Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label85.Location = New System.Drawing.Point(317, 37)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(107, 18)
        Me.Label85.TabIndex = 128
        Me.Label85.Text = "Direzione asse X:"
        Me.Label85.TextAlign = System.Drawing.ContentAlignment.TopRight
        'TxT_dposy_sx
        Me.TxT_dposy_sx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxT_dposy_sx.Location = New System.Drawing.Point(520, 35)
        Me.TxT_dposy_sx.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.TxT_dposy_sx.Name = "TxT_dposy_sx"
        Me.TxT_dposy_sx.Size = New System.Drawing.Size(42, 21)
        Me.TxT_dposy_sx.TabIndex = 130
        Me.ToolTip1.SetToolTip(Me.TxT_dposy_sx, "1 2 3 4 5 6   7   8   9  10  11  12")
        Me.TxT_dposy_sx.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'Txt_Dir_y
        Me.Txt_Dir_y.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Txt_Dir_y.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Txt_Dir_y.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Txt_Dir_y.FormattingEnabled = True
        Me.Txt_Dir_y.Location = New System.Drawing.Point(430, 150)
        Me.Txt_Dir_y.Name = ResourceStrings.Lookup(-418925867)
        Me.Txt_Dir_y.Size = New System.Drawing.Size(77, 23)
        Me.Txt_Dir_y.TabIndex = 127
        'NumRight5
        Me.NumRight5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumRight5.Location = New System.Drawing.Point(520, 152)
        Me.NumRight5.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.NumRight5.Name = ResourceStrings.Lookup(-418925883)
        Me.NumRight5.Size = New System.Drawing.Size(42, 21)
        Me.NumRight5.TabIndex = 129
        Me.ToolTip1.SetToolTip(Me.NumRight5, ResourceStrings.Lookup(-418925899))
        Me.NumRight5.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'Label86
        Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label86.Location = New System.Drawing.Point(308, 154)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(116, 18)
        Me.Label86.TabIndex = 126
        Me.Label86.Text = "Dir. sez. Sx:"
        Me.Label86.TextAlign = System.Drawing.ContentAlignment.TopRight
        'TxT_dposy_a1
        Me.TxT_dposy_a1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxT_dposy_a1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TxT_dposy_a1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TxT_dposy_a1.FormattingEnabled = True
        Me.TxT_dposy_a1.Location = New System.Drawing.Point(430, 179)
        Me.TxT_dposy_a1.Name = "TxT_dposy_a1"
        Me.TxT_dposy_a1.Size = New System.Drawing.Size(77, 23)
        Me.TxT_dposy_a1.TabIndex = 178
        'TxT_dposy_a2
        Me.TxT_dposy_a2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TxT_dposy_a2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TxT_dposy_a2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TxT_dposy_a2.FormattingEnabled = True
        Me.TxT_dposy_a2.Location = New System.Drawing.Point(430, 208)
        Me.TxT_dposy_a2.Name = "TxT_dposy_a2"
        Me.TxT_dposy_a2.Size = New System.Drawing.Size(77, 23)
        Me.TxT_dposy_a2.TabIndex = 180
        'Label88
        Me.Label88.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label88.Location = New System.Drawing.Point(236, 64)
        Me.Label88.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(42, 21)
        Me.Label88.TabIndex = 185
        Me.ToolTip1.SetToolTip(Me.Label88, ResourceStrings.Lookup(-418925746))
        Me.Label88.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'Label90
        Me.Label90.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label90.Location = New System.Drawing.Point(520, 122)
        Me.Label90.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(42, 21)
        Me.Label90.TabIndex = 188
        Me.ToolTip1.SetToolTip(Me.Label90, ResourceStrings.Lookup(-418925806))
        Me.Label90.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'TxT_dposy_sx_inf
        Me.TxT_dposy_sx_inf.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxT_dposy_sx_inf.Location = New System.Drawing.Point(520, 93)
        Me.TxT_dposy_sx_inf.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.TxT_dposy_sx_inf.Name = "TxT_dposy_sx_inf"
        Me.TxT_dposy_sx_inf.Size = New System.Drawing.Size(42, 21)
        Me.TxT_dposy_sx_inf.TabIndex = 189
        Me.ToolTip1.SetToolTip(Me.TxT_dposy_sx_inf, "1 2 3 4 5 6   7   8   9  10  11  12")
        Me.TxT_dposy_sx_inf.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'Label92
        Me.Label92.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label92.Location = New System.Drawing.Point(236, 239)
        Me.Label92.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(42, 21)
        Me.Label92.TabIndex = 190
        Me.ToolTip1.SetToolTip(Me.Label92, "1 2 3 4 5 6   7   8   9  10  11  12")
        Me.Label92.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'TxT_dposy_sx_inf2
        Me.TxT_dposy_sx_inf2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxT_dposy_sx_inf2.Location = New System.Drawing.Point(236, 210)
        Me.TxT_dposy_sx_inf2.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.TxT_dposy_sx_inf2.Name = "TxT_dposy_sx_inf2"
        Me.TxT_dposy_sx_inf2.Size = New System.Drawing.Size(42, 21)
        Me.TxT_dposy_sx_inf2.TabIndex = 191
        Me.ToolTip1.SetToolTip(Me.TxT_dposy_sx_inf2, "1 2 3 4 5 6   7   8   9  10  11  12")
        Me.TxT_dposy_sx_inf2.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'TxT_dposy_a1_inf
        Me.TxT_dposy_a1_inf.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxT_dposy_a1_inf.Location = New System.Drawing.Point(236, 181)
        Me.TxT_dposy_a1_inf.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.TxT_dposy_a1_inf.Name = "TxT_dposy_a1_inf"
        Me.TxT_dposy_a1_inf.Size = New System.Drawing.Size(42, 21)
        Me.TxT_dposy_a1_inf.TabIndex = 192
        Me.ToolTip1.SetToolTip(Me.TxT_dposy_a1_inf, "1 2 3 4 5 6   7   8   9  10  11  12")
        Me.TxT_dposy_a1_inf.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'TxT_dposy_sx_inf3
        Me.TxT_dposy_sx_inf3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxT_dposy_sx_inf3.Location = New System.Drawing.Point(236, 152)
        Me.TxT_dposy_sx_inf3.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.TxT_dposy_sx_inf3.Name = "TxT_dposy_sx_inf3"
        Me.TxT_dposy_sx_inf3.Size = New System.Drawing.Size(42, 21)
        Me.TxT_dposy_sx_inf3.TabIndex = 193
        Me.ToolTip1.SetToolTip(Me.TxT_dposy_sx_inf3, "1 2 3 4 5 6   7   8   9  10  11  12")
        Me.TxT_dposy_sx_inf3.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'TxT_dposy_a1_inf2
        Me.TxT_dposy_a1_inf2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxT_dposy_a1_inf2.Location = New System.Drawing.Point(236, 93)
        Me.TxT_dposy_a1_inf2.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.TxT_dposy_a1_inf2.Name = "TxT_dposy_a1_inf2"
        Me.TxT_dposy_a1_inf2.Size = New System.Drawing.Size(42, 21)
        Me.TxT_dposy_a1_inf2.TabIndex = 194
        Me.ToolTip1.SetToolTip(Me.TxT_dposy_a1_inf2, "1 2 3 4 5 6   7   8   9  10  11  12")
        Me.TxT_dposy_a1_inf2.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'TxT_dposy_a1_inf3
        Me.TxT_dposy_a1_inf3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxT_dposy_a1_inf3.Location = New System.Drawing.Point(236, 123)
        Me.TxT_dposy_a1_inf3.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.TxT_dposy_a1_inf3.Name = "TxT_dposy_a1_inf3"
        Me.TxT_dposy_a1_inf3.Size = New System.Drawing.Size(42, 21)
        Me.TxT_dposy_a1_inf3.TabIndex = 195
        Me.ToolTip1.SetToolTip(Me.TxT_dposy_a1_inf3, "1 2 3 4 5 6   7   8   9  10  11  12")
        Me.TxT_dposy_a1_inf3.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'Radio_step
        Me.Radio_step.Controls.Add(Me.Check_symm)
        Me.Radio_step.Controls.Add(Me.Radio_symm)
        Me.Radio_step.Controls.Add(Me.Radio_el_center)
        Me.Radio_step.Controls.Add(Me.Radio_el_top_right)
        Me.Radio_step.Controls.Add(Me.Radio_el_bottom_right)
        Me.Radio_step.Controls.Add(Me.Radio_el_bottom_left)
        Me.Radio_step.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Radio_step.Location = New System.Drawing.Point(10, 5)
        Me.Radio_step.Name = "Radio_step"
        Me.Radio_step.Size = New System.Drawing.Size(167, 209)
        Me.Radio_step.TabIndex = 196
        Me.Radio_step.TabStop = False
        Me.Radio_step.Text = "Controllo segmentazione "
        'Check_symm
        Me.Check_symm.Checked = True
        Me.Check_symm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Check_symm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check_symm.Location = New System.Drawing.Point(4, 162)
        Me.Check_symm.Name = "Check_symm"
        Me.Check_symm.Size = New System.Drawing.Size(162, 37)
        Me.Check_symm.TabIndex = 201
        Me.Check_symm.Text = "Forza simmetria trave solo secondo lX"
        Me.ToolTip1.SetToolTip(Me.Check_symm, "Controllo lo spessore e la quota del centro della sezione sinistra, in ..." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dipendenza dell'altezza ...")
        Me.Check_symm.UseVisualStyleBackColor = True
        'Radio_symm
        Me.Radio_symm.AutoSize = True
        Me.Radio_symm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Radio_symm.Location = New System.Drawing.Point(15, 130)
        Me.Radio_symm.Name = "Radio_symm"
        Me.Radio_symm.Size = New System.Drawing.Size(71, 20)
        Me.Radio_symm.TabIndex = 4
        Me.Radio_symm.TabStop = True
        Me.Radio_symm.Text = "Non lX"
        Me.ToolTip1.SetToolTip(Me.Radio_symm, "Le sezioni hanno la possibilità di deformarsi," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "i collegamento viene fixato con BB_x, BB_y ed FB_z.")
        Me.Radio_symm.UseVisualStyleBackColor = True
        'Radio_el_center
        Me.Radio_el_center.AutoSize = True
        Me.Radio_el_center.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Radio_el_center.Location = New System.Drawing.Point(15, 105)
        Me.Radio_el_center.Name = "Radio_el_center"
        Me.Radio_el_center.Size = New System.Drawing.Size(113, 20)
        Me.Radio_el_center.TabIndex = 3
        Me.Radio_el_center.TabStop = True
        Me.Radio_el_center.Text = "Lungo le ascisse"
        Me.ToolTip1.SetToolTip(Me.Radio_el_center, "Tutti gli elementi poggiano sulla linea d'asse,en" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "incastrante elastico (qui fixato con resistenze infinite) ")
        Me.Radio_el_center.UseVisualStyleBackColor = True
        'Radio_el_top_right
        Me.Radio_el_top_right.AutoSize = True
        Me.Radio_el_top_right.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Radio_el_top_right.Location = New System.Drawing.Point(15, 30)
        Me.Radio_el_top_right.Name = "Radio_el_top_right"
        Me.Radio_el_top_right.Size = New System.Drawing.Size(147, 20)
        Me.Radio_el_top_right.TabIndex = 2
        Me.Radio_el_top_right.TabStop = True
        Me.Radio_el_top_right.Text = "Al piano di chiusura sez."
        Me.ToolTip1.SetToolTip(Me.Radio_el_top_right, "Tutti gli elementi sono coincidenti al piano di" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "chiusura della sezione, in questo caso ingobbi e svergolament" &
        "i " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "saranno inesistenti.")
        Me.Radio_el_top_right.UseVisualStyleBackColor = True
        'Radio_el_bottom_right
        Me.Radio_el_bottom_right.AutoSize = True
        Me.Radio_el_bottom_right.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Radio_el_bottom_right.Location = New System.Drawing.Point(15, 80)
        Me.Radio_el_bottom_right.Name = "Radio_el_bottom_right"
        Me.Radio_el_bottom_right.Size = New System.Drawing.Size(90, 20)
        Me.Radio_el_bottom_right.TabIndex = 1
        Me.Radio_el_bottom_right.TabStop = True
        Me.Radio_el_bottom_right.Text = "Internal 1 2"
        Me.ToolTip1.SetToolTip(Me.Radio_el_bottom_right, "Gli elementi sono conici, con punto di minimo il 1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "perciò essendo vincolati in linea d'asse gli ingobbi e svergo" &
        "lamenti" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "saranno maggiori alle estremità e ad esempio ogni piega è" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "penalizza" &
        "ta. Questo comporta che l'area di ogni elemento varierà " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "progressivamente ma ciò richiede uno sforzo computazionale assai" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "più " &
        "importante.")
        Me.Radio_el_bottom_right.UseVisualStyleBackColor = True
        'Radio_el_bottom_left
        Me.Radio_el_bottom_left.AutoSize = True
        Me.Radio_el_bottom_left.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Radio_el_bottom_left.Location = New System.Drawing.Point(15, 55)
        Me.Radio_el_bottom_left.Name = "Radio_el_bottom_left"
        Me.Radio_el_bottom_left.Size = New System.Drawing.Size(107, 20)
        Me.Radio_el_bottom_left.TabIndex = 0
        Me.Radio_el_bottom_left.Text = "Custom 1 2 3"
        Me.ToolTip1.SetToolTip(Me.Radio_el_bottom_left, "L'elemento 2 giace sul punto mezzo e 3 posto al di" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "sotto del punto di chiusura, questo artificio computazionale" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "permett" &
        "e con appena tre punti di definire una curvatura,pur" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " ammettendo svergolamenti non generalizzati e confinati solo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " nei " &
        "due elementi esplicitati inferiormente.")
        Me.Radio_el_bottom_left.UseVisualStyleBackColor = True
        'Pannello_basso
        Me.Pannello_basso.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pannello_basso.Controls.Add(Me.txt_nchunks)
        Me.Pannello_basso.Controls.Add(Me.Label30)
        Me.Pannello_basso.Controls.Add(Me.Label19)
        Me.Pannello_basso.Controls.Add(Me.Label91)
        Me.Pannello_basso.Controls.Add(Me.Txt_Dir_y_stiff)
        Me.Pannello_basso.Controls.Add(Me.Label33)
        Me.Pannello_basso.Controls.Add(Me.TxT_dposy_sx_inf_sx)
        Me.Pannello_basso.Controls.Add(Me.Label20)
        Me.Pannello_basso.Controls.Add(Me.Txt_Dir_z)
        Me.Pannello_basso.Controls.Add(Me.TxT_dposy)
        Me.Pannello_basso.Controls.Add(Me.TxT_dposy_a1_inf3)
        Me.Pannello_basso.Controls.Add(Me.TxT_dposx)
        Me.Pannello_basso.Controls.Add(Me.TxT_dposy_a1_inf2)
        Me.Pannello_basso.Controls.Add(Me.Label5)
        Me.Pannello_basso.Controls.Add(Me.TxT_dposy_sx_inf3)
        Me.Pannello_basso.Controls.Add(Me.TxT_dposy_a1_inf)
        Me.Pannello_basso.Controls.Add(Me.TxT_dposy_sx)
        Me.Pannello_basso.Controls.Add(Me.TxT_dposy_sx_inf2)
        Me.Pannello_basso.Controls.Add(Me.TxT_ninch)
        Me.Pannello_basso.Controls.Add(Me.Label92)
        Me.Pannello_basso.Controls.Add(Me.NumStep)
        Me.Pannello_basso.Controls.Add(Me.TxT_dposy_sx_inf)
        Me.Pannello_basso.Controls.Add(Me.Label1)
        Me.Pannello_basso.Controls.Add(Me.Label90)
        Me.Pannello_basso.Controls.Add(Me.Label85)
        Me.Pannello_basso.Controls.Add(Me.Label88)
        Me.Pannello_basso.Controls.Add(Me.Label8)
        Me.Pannello_basso.Controls.Add(Me.Label18)
        Me.Pannello_basso.Controls.Add(Me.TxT_osp)
        Me.Pannello_basso.Controls.Add(Me.TxT_lbw)
        Me.Pannello_basso.Controls.Add(Me.TxT_dposy_a2)
        Me.Pannello_basso.Controls.Add(Me.Txt_Dir_x)
        Me.Pannello_basso.Controls.Add(Me.TxT_gdl)
        Me.Pannello_basso.Controls.Add(Me.TxT_disp)
        Me.Pannello_basso.Controls.Add(Me.Label61)
        Me.Pannello_basso.Controls.Add(Me.TxT_dposy_a1)
        Me.Pannello_basso.Controls.Add(Me.Label6)
        Me.Pannello_basso.Controls.Add(Me.Label31)
        Me.Pannello_basso.Controls.Add(Me.Label80)
        Me.Pannello_basso.Controls.Add(Me.TxT_nstiff)
        Me.Pannello_basso.Controls.Add(Me.TxT_h)
        Me.Pannello_basso.Controls.Add(Me.TxT_ccls)
        Me.Pannello_basso.Controls.Add(Me.Txt_Dir_y)
        Me.Pannello_basso.Controls.Add(Me.label_h)
        Me.Pannello_basso.Controls.Add(Me.Label78)
        Me.Pannello_basso.Controls.Add(Me.Label16)
        Me.Pannello_basso.Controls.Add(Me.Label4)
        Me.Pannello_basso.Controls.Add(Me.TxT_h_sx)
        Me.Pannello_basso.Controls.Add(Me.TxT_t)
        Me.Pannello_basso.Controls.Add(Me.NumRight5)
        Me.Pannello_basso.Controls.Add(Me.TxT_l)
        Me.Pannello_basso.Controls.Add(Me.Label2)
        Me.Pannello_basso.Controls.Add(Me.NumRight8)
        Me.Pannello_basso.Controls.Add(Me.Label49)
        Me.Pannello_basso.Controls.Add(Me.TxT_div)
        Me.Pannello_basso.Controls.Add(Me.TxT_b)
        Me.Pannello_basso.Controls.Add(Me.Label3)
        Me.Pannello_basso.Controls.Add(Me.Label7)
        Me.Pannello_basso.Controls.Add(Me.Label86)
        Me.Pannello_basso.Controls.Add(Me.TxT_tw)
        Me.Pannello_basso.Location = New System.Drawing.Point(187, 12)
        Me.Pannello_basso.Name = "Pannello_basso"
        Me.Pannello_basso.Size = New System.Drawing.Size(579, 333)
        Me.Pannello_basso.TabIndex = 197
        'txt_nchunks
        Me.txt_nchunks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_nchunks.Location = New System.Drawing.Point(520, 268)
        Me.txt_nchunks.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.txt_nchunks.Name = "txt_nchunks"
        Me.txt_nchunks.Size = New System.Drawing.Size(42, 21)
        Me.txt_nchunks.TabIndex = 208
        Me.ToolTip1.SetToolTip(Me.txt_nchunks, "1 2 3 4 5 6   7   8   9  10  11  12")
        Me.txt_nchunks.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'Label30
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(430, 9)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(77, 13)
        Me.Label30.TabIndex = 199
        Me.Label30.Text = "Sezione sx:"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'Label19
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(317, 270)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(107, 18)
        Me.Label19.TabIndex = 206
        Me.Label19.Text = "Numero conci dx:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        'Label91
        Me.Label91.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label91.Location = New System.Drawing.Point(504, 9)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(72, 13)
        Me.Label91.TabIndex = 200
        Me.Label91.Text = "Sezione dx:"
        'Txt_Dir_y_stiff
        Me.Txt_Dir_y_stiff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Txt_Dir_y_stiff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Txt_Dir_y_stiff.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Txt_Dir_y_stiff.FormattingEnabled = True
        Me.Txt_Dir_y_stiff.Location = New System.Drawing.Point(430, 266)
        Me.Txt_Dir_y_stiff.Name = ResourceStrings.Lookup(-418922565)
        Me.Txt_Dir_y_stiff.Size = New System.Drawing.Size(77, 23)
        Me.Txt_Dir_y_stiff.TabIndex = 207
        'Label33
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(308, 9)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(116, 13)
        Me.Label33.TabIndex = 198
        Me.Label33.Text = "Sistema di riferimento:"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopRight
        'TxT_dposy_sx_inf_sx
        Me.TxT_dposy_sx_inf_sx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxT_dposy_sx_inf_sx.Location = New System.Drawing.Point(236, 268)
        Me.TxT_dposy_sx_inf_sx.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.TxT_dposy_sx_inf_sx.Name = "TxT_dposy_sx_inf_sx"
        Me.TxT_dposy_sx_inf_sx.Size = New System.Drawing.Size(42, 21)
        Me.TxT_dposy_sx_inf_sx.TabIndex = 205
        Me.ToolTip1.SetToolTip(Me.TxT_dposy_sx_inf_sx, "1 2 3 4 5 6   7   8   9  10  11  12")
        Me.TxT_dposy_sx_inf_sx.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'Label20
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(16, 270)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(124, 18)
        Me.Label20.TabIndex = 203
        Me.Label20.Text = "Direzione asse Z:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        'Txt_Dir_z
        Me.Txt_Dir_z.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Txt_Dir_z.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Txt_Dir_z.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Txt_Dir_z.FormattingEnabled = True
        Me.Txt_Dir_z.Location = New System.Drawing.Point(146, 266)
        Me.Txt_Dir_z.Name = "Txt_Dir_z"
        Me.Txt_Dir_z.Size = New System.Drawing.Size(77, 23)
        Me.Txt_Dir_z.TabIndex = 204
        'btn_UnitDelete
        Me.btn_UnitDelete.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_UnitDelete.Location = New System.Drawing.Point(592, 351)
        Me.btn_UnitDelete.Name = "btn_UnitDelete"
        Me.btn_UnitDelete.Size = New System.Drawing.Size(84, 27)
        Me.btn_UnitDelete.TabIndex = 199
        Me.btn_UnitDelete.Text = "Annulla"
        Me.ToolTip1.SetToolTip(Me.btn_UnitDelete, "Annulla le modifiche all'unità trave selezionata")
        Me.btn_UnitDelete.UseVisualStyleBackColor = True
        'btn_UnitApply
        Me.btn_UnitApply.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btn_UnitApply.Location = New System.Drawing.Point(682, 351)
        Me.btn_UnitApply.Name = "btn_UnitApply"
        Me.btn_UnitApply.Size = New System.Drawing.Size(84, 27)
        Me.btn_UnitApply.TabIndex = 200
        Me.btn_UnitApply.Text = "Applica"
        Me.ToolTip1.SetToolTip(Me.btn_UnitApply, "Applica un sistema di riferimento definito nella sezione sinistra al grafico Sx-AC" &
        "S_ref_sx")
        Me.btn_UnitApply.UseVisualStyleBackColor = True
        'btn_UnitAdd
        Me.btn_UnitAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.HelpProvider1.SetHelpKeyword(Me.btn_UnitAdd, "20options.htm")
        Me.btn_UnitAdd.Image = CType(resources.GetObject("btn_UnitAdd.Image"), System.Drawing.Image)
        Me.btn_UnitAdd.Location = New System.Drawing.Point(187, 351)
        Me.btn_UnitAdd.Name = "btn_UnitAdd"
        Me.HelpProvider1.SetShowHelp(Me.btn_UnitAdd, True)
        Me.btn_UnitAdd.Size = New System.Drawing.Size(22, 22)
        Me.btn_UnitAdd.TabIndex = 202
        Me.ToolTip1.SetToolTip(Me.btn_UnitAdd, "Inserisci o modifica unità trave")
        Me.btn_UnitAdd.UseVisualStyleBackColor = True
        'HelpProvider1
        Me.HelpProvider1.HelpNamespace = "20options.htm"
        'Frm_Beam_Unit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_UnitDelete
        Me.ClientSize = New System.Drawing.Size(774, 388)
        Me.Controls.Add(Me.btn_UnitAdd)
        Me.Controls.Add(Me.btn_UnitApply)
        Me.Controls.Add(Me.btn_UnitDelete)
        Me.Controls.Add(Me.Pannello_basso)
        Me.Controls.Add(Me.Radio_step)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.HelpProvider1.SetHelpKeyword(Me, "20options.htm")
        Me.Name = "Frm_Beam_Unit"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sezioni variabili lungo la trave"
        CType(Me.TxT_div, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxT_nstiff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxT_h_sx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumStep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumRight8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxT_dposy_sx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumRight5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label88, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label90, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxT_dposy_sx_inf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label92, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxT_dposy_sx_inf2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxT_dposy_a1_inf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxT_dposy_sx_inf3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxT_dposy_a1_inf2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxT_dposy_a1_inf3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Radio_step.ResumeLayout(False)
        Me.Radio_step.PerformLayout()
        Me.Pannello_basso.ResumeLayout(False)
        CType(Me.txt_nchunks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxT_dposy_sx_inf_sx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

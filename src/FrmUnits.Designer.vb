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
        Me.txtDensity = New System.Windows.Forms.ComboBox()
        Me.txtElasticModulus = New System.Windows.Forms.ComboBox()
        Me.txtArea = New System.Windows.Forms.ComboBox()
        Me.txtCoordinates = New System.Windows.Forms.ComboBox()
        Me.txtMomentOfInertia = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtAcceleration = New System.Windows.Forms.ComboBox()
        Me.TxT_dposy = New System.Windows.Forms.Label()
        Me.txtDistributedLoad = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtStiffness = New System.Windows.Forms.ComboBox()
        Me.label_h = New System.Windows.Forms.Label()
        Me.txtMoment = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAngle = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDeformation = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.nudMoment = New System.Windows.Forms.NumericUpDown()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.nudMass = New System.Windows.Forms.NumericUpDown()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.nudVolume = New System.Windows.Forms.NumericUpDown()
        Me.nudCoordinates = New System.Windows.Forms.NumericUpDown()
        Me.nudDeformation = New System.Windows.Forms.NumericUpDown()
        Me.txtSectionDimensions = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtForce = New System.Windows.Forms.ComboBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.nudForce = New System.Windows.Forms.NumericUpDown()
        Me.txtLength = New System.Windows.Forms.ComboBox()
        Me.nudLength = New System.Windows.Forms.NumericUpDown()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.txtVolume = New System.Windows.Forms.ComboBox()
        Me.txtMass = New System.Windows.Forms.ComboBox()
        Me.nudAcceleration = New System.Windows.Forms.NumericUpDown()
        Me.nudAngle = New System.Windows.Forms.NumericUpDown()
        Me.nudDistributedLoad = New System.Windows.Forms.NumericUpDown()
        Me.nudStiffness = New System.Windows.Forms.NumericUpDown()
        Me.nudSectionDimensions = New System.Windows.Forms.NumericUpDown()
        Me.nudMomentOfInertia = New System.Windows.Forms.NumericUpDown()
        Me.nudArea = New System.Windows.Forms.NumericUpDown()
        Me.nudElasticModulus = New System.Windows.Forms.NumericUpDown()
        Me.nudDensity = New System.Windows.Forms.NumericUpDown()
        Me.Radio_step = New System.Windows.Forms.GroupBox()
        Me.rdAlwaysDisplay = New System.Windows.Forms.CheckBox()
        Me.Custom_RadioButton = New System.Windows.Forms.RadioButton()
        Me.MetricoImperial_RadioButton = New System.Windows.Forms.RadioButton()
        Me.rdDefaultUnits = New System.Windows.Forms.RadioButton()
        Me.rdImperialUnits = New System.Windows.Forms.RadioButton()
        Me.rdSIUnits = New System.Windows.Forms.RadioButton()
        Me.Pannello_basso = New System.Windows.Forms.Panel()
        Me.nudRotation = New System.Windows.Forms.NumericUpDown()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.txtRotation = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.nudRotationalStiffness = New System.Windows.Forms.NumericUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtRotationalStiffness = New System.Windows.Forms.ComboBox()
        Me.btn_UnitDelete = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.btn_UnitAdd = New System.Windows.Forms.Button()
        Me.UnitsHelpProvider = New System.Windows.Forms.HelpProvider()
        CType(Me.nudMoment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMass, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCoordinates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDeformation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudForce, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAcceleration, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDistributedLoad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudStiffness, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSectionDimensions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMomentOfInertia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudArea, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudElasticModulus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDensity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Radio_step.SuspendLayout()
        Me.Pannello_basso.SuspendLayout()
        CType(Me.nudRotation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRotationalStiffness, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'txtDensity
        Me.txtDensity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtDensity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtDensity.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtDensity.FormattingEnabled = True
        Me.txtDensity.Location = New System.Drawing.Point(146, 121)
        Me.txtDensity.Name = "txtDensity"
        Me.txtDensity.Size = New System.Drawing.Size(77, 23)
        Me.txtDensity.TabIndex = 59
        'txtElasticModulus
        Me.txtElasticModulus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtElasticModulus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtElasticModulus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtElasticModulus.FormattingEnabled = True
        Me.txtElasticModulus.Location = New System.Drawing.Point(146, 91)
        Me.txtElasticModulus.Name = "txtElasticModulus"
        Me.txtElasticModulus.Size = New System.Drawing.Size(77, 23)
        Me.txtElasticModulus.TabIndex = 61
        'txtArea
        Me.txtArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtArea.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtArea.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtArea.FormattingEnabled = True
        Me.txtArea.Location = New System.Drawing.Point(146, 150)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.Size = New System.Drawing.Size(77, 23)
        Me.txtArea.TabIndex = 63
        'txtCoordinates
        Me.txtCoordinates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtCoordinates.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCoordinates.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtCoordinates.FormattingEnabled = True
        Me.txtCoordinates.Location = New System.Drawing.Point(146, 33)
        Me.txtCoordinates.Name = "txtCoordinates"
        Me.txtCoordinates.Size = New System.Drawing.Size(77, 23)
        Me.txtCoordinates.TabIndex = 64
        'txtMomentOfInertia
        Me.txtMomentOfInertia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtMomentOfInertia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtMomentOfInertia.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtMomentOfInertia.FormattingEnabled = True
        Me.txtMomentOfInertia.Location = New System.Drawing.Point(146, 179)
        Me.txtMomentOfInertia.Name = "txtMomentOfInertia"
        Me.txtMomentOfInertia.Size = New System.Drawing.Size(77, 23)
        Me.txtMomentOfInertia.TabIndex = 71
        'Label16
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(9, 183)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(131, 18)
        Me.Label16.TabIndex = 70
        Me.Label16.Text = "Numero conci sx:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        'txtAcceleration
        Me.txtAcceleration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtAcceleration.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtAcceleration.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtAcceleration.FormattingEnabled = True
        Me.txtAcceleration.Location = New System.Drawing.Point(146, 62)
        Me.txtAcceleration.Name = "txtAcceleration"
        Me.txtAcceleration.Size = New System.Drawing.Size(77, 23)
        Me.txtAcceleration.TabIndex = 81
        'TxT_dposy
        Me.TxT_dposy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxT_dposy.Location = New System.Drawing.Point(33, 66)
        Me.TxT_dposy.Name = "TxT_dposy"
        Me.TxT_dposy.Size = New System.Drawing.Size(107, 19)
        Me.TxT_dposy.TabIndex = 80
        Me.TxT_dposy.Text = "Cambio di sezione1[% y]:"
        Me.TxT_dposy.TextAlign = System.Drawing.ContentAlignment.TopRight
        'txtDistributedLoad
        Me.txtDistributedLoad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtDistributedLoad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtDistributedLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtDistributedLoad.FormattingEnabled = True
        Me.txtDistributedLoad.Location = New System.Drawing.Point(430, 91)
        Me.txtDistributedLoad.Name = "txtDistributedLoad"
        Me.txtDistributedLoad.Size = New System.Drawing.Size(77, 23)
        Me.txtDistributedLoad.TabIndex = 89
        'Label2
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(317, 95)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 19)
        Me.Label2.TabIndex = 88
        Me.Label2.Text = "Base trave:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        'txtStiffness
        Me.txtStiffness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtStiffness.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtStiffness.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtStiffness.FormattingEnabled = True
        Me.txtStiffness.Location = New System.Drawing.Point(146, 237)
        Me.txtStiffness.Name = "txtStiffness"
        Me.txtStiffness.Size = New System.Drawing.Size(77, 23)
        Me.txtStiffness.TabIndex = 92
        'label_h
        Me.label_h.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label_h.Location = New System.Drawing.Point(2, 241)
        Me.label_h.Name = "label_h"
        Me.label_h.Size = New System.Drawing.Size(138, 19)
        Me.label_h.TabIndex = 91
        Me.label_h.Text = "Altezza sez sx [mm]:"
        Me.label_h.TextAlign = System.Drawing.ContentAlignment.TopRight
        'txtMoment
        Me.txtMoment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtMoment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtMoment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtMoment.FormattingEnabled = True
        Me.txtMoment.Location = New System.Drawing.Point(430, 62)
        Me.txtMoment.Name = "txtMoment"
        Me.txtMoment.Size = New System.Drawing.Size(77, 23)
        Me.txtMoment.TabIndex = 95
        'Label3
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(317, 66)
        Me.Label3.Name = ResourceStrings.Lookup(-418926478)
        Me.Label3.Size = New System.Drawing.Size(107, 19)
        Me.Label3.TabIndex = 94
        Me.Label3.Text = ResourceStrings.Lookup(-418926496)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        'txtAngle
        Me.txtAngle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtAngle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtAngle.FormattingEnabled = True
        Me.txtAngle.Location = New System.Drawing.Point(430, 120)
        Me.txtAngle.Name = "txtAngle"
        Me.txtAngle.Size = New System.Drawing.Size(77, 23)
        Me.txtAngle.TabIndex = 101
        'Label4
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(330, 123)
        Me.Label4.Name = ResourceStrings.Lookup(-418926524)
        Me.Label4.Size = New System.Drawing.Size(94, 19)
        Me.Label4.TabIndex = 100
        Me.Label4.Text = ResourceStrings.Lookup(-418946057)
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        'txtDeformation
        Me.txtDeformation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtDeformation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtDeformation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtDeformation.FormattingEnabled = True
        Me.txtDeformation.Location = New System.Drawing.Point(430, 237)
        Me.txtDeformation.Name = "txtDeformation"
        Me.txtDeformation.Size = New System.Drawing.Size(77, 23)
        Me.txtDeformation.TabIndex = 104
        'Label7
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(314, 241)
        Me.Label7.Name = ResourceStrings.Lookup(-418926560)
        Me.Label7.Size = New System.Drawing.Size(110, 18)
        Me.Label7.TabIndex = 103
        Me.Label7.Text = ResourceStrings.Lookup(-418926570)
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        'nudMoment
        Me.nudMoment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudMoment.Location = New System.Drawing.Point(520, 64)
        Me.nudMoment.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudMoment.Name = ResourceStrings.Lookup(-418926591)
        Me.nudMoment.Size = New System.Drawing.Size(42, 21)
        Me.nudMoment.TabIndex = 142
        Me.ToolTip1.SetToolTip(Me.nudMoment, ResourceStrings.Lookup(-418926351))
        Me.nudMoment.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'Label80
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.Location = New System.Drawing.Point(347, 212)
        Me.Label80.Name = ResourceStrings.Lookup(-418926392)
        Me.Label80.Size = New System.Drawing.Size(77, 18)
        Me.Label80.TabIndex = 135
        Me.Label80.Text = ResourceStrings.Lookup(-418946165)
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.TopRight
        'nudMass
        Me.nudMass.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudMass.Location = New System.Drawing.Point(520, 210)
        Me.nudMass.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudMass.Name = ResourceStrings.Lookup(-418926402)
        Me.nudMass.Size = New System.Drawing.Size(42, 21)
        Me.nudMass.TabIndex = 134
        Me.ToolTip1.SetToolTip(Me.nudMass, ResourceStrings.Lookup(-418926420))
        Me.nudMass.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'Label78
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.Location = New System.Drawing.Point(347, 183)
        Me.Label78.Name = ResourceStrings.Lookup(-418926455)
        Me.Label78.Size = New System.Drawing.Size(77, 19)
        Me.Label78.TabIndex = 133
        Me.Label78.Text = ResourceStrings.Lookup(-418946116)
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.TopRight
        'nudVolume
        Me.nudVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudVolume.Location = New System.Drawing.Point(520, 181)
        Me.nudVolume.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudVolume.Name = ResourceStrings.Lookup(-418926209)
        Me.nudVolume.Size = New System.Drawing.Size(42, 21)
        Me.nudVolume.TabIndex = 132
        Me.ToolTip1.SetToolTip(Me.nudVolume, ResourceStrings.Lookup(-418926225))
        Me.nudVolume.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'nudCoordinates
        Me.nudCoordinates.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudCoordinates.Location = New System.Drawing.Point(236, 35)
        Me.nudCoordinates.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudCoordinates.Name = ResourceStrings.Lookup(-418926266)
        Me.nudCoordinates.Size = New System.Drawing.Size(42, 21)
        Me.nudCoordinates.TabIndex = 124
        Me.ToolTip1.SetToolTip(Me.nudCoordinates, ResourceStrings.Lookup(-418926285))
        Me.nudCoordinates.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'nudDeformation
        Me.nudDeformation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudDeformation.Location = New System.Drawing.Point(520, 239)
        Me.nudDeformation.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudDeformation.Name = ResourceStrings.Lookup(-418926329)
        Me.nudDeformation.Size = New System.Drawing.Size(42, 21)
        Me.nudDeformation.TabIndex = 126
        Me.ToolTip1.SetToolTip(Me.nudDeformation, ResourceStrings.Lookup(-418926099))
        Me.nudDeformation.Value = New Decimal(New Integer() {4, 0, 0, 0})
        'txtSectionDimensions
        Me.txtSectionDimensions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtSectionDimensions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSectionDimensions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtSectionDimensions.FormattingEnabled = True
        Me.txtSectionDimensions.Location = New System.Drawing.Point(146, 208)
        Me.txtSectionDimensions.Name = "txtSectionDimensions"
        Me.txtSectionDimensions.Size = New System.Drawing.Size(77, 23)
        Me.txtSectionDimensions.TabIndex = 146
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
        'txtForce
        Me.txtForce.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtForce.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtForce.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtForce.FormattingEnabled = True
        Me.txtForce.Location = New System.Drawing.Point(430, 33)
        Me.txtForce.Name = "txtForce"
        Me.txtForce.Size = New System.Drawing.Size(77, 23)
        Me.txtForce.TabIndex = 129
        'Label85
        Me.Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label85.Location = New System.Drawing.Point(317, 37)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(107, 18)
        Me.Label85.TabIndex = 128
        Me.Label85.Text = "Direzione asse X:"
        Me.Label85.TextAlign = System.Drawing.ContentAlignment.TopRight
        'nudForce
        Me.nudForce.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudForce.Location = New System.Drawing.Point(520, 35)
        Me.nudForce.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudForce.Name = "nudForce"
        Me.nudForce.Size = New System.Drawing.Size(42, 21)
        Me.nudForce.TabIndex = 130
        Me.ToolTip1.SetToolTip(Me.nudForce, "1 2 3 4 5 6   7   8   9  10  11  12")
        Me.nudForce.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'txtLength
        Me.txtLength.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtLength.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtLength.FormattingEnabled = True
        Me.txtLength.Location = New System.Drawing.Point(430, 150)
        Me.txtLength.Name = ResourceStrings.Lookup(-418925867)
        Me.txtLength.Size = New System.Drawing.Size(77, 23)
        Me.txtLength.TabIndex = 127
        'nudLength
        Me.nudLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudLength.Location = New System.Drawing.Point(520, 152)
        Me.nudLength.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudLength.Name = ResourceStrings.Lookup(-418925883)
        Me.nudLength.Size = New System.Drawing.Size(42, 21)
        Me.nudLength.TabIndex = 129
        Me.ToolTip1.SetToolTip(Me.nudLength, ResourceStrings.Lookup(-418925899))
        Me.nudLength.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'Label86
        Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label86.Location = New System.Drawing.Point(308, 154)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(116, 18)
        Me.Label86.TabIndex = 126
        Me.Label86.Text = "Dir. sez. Sx:"
        Me.Label86.TextAlign = System.Drawing.ContentAlignment.TopRight
        'txtVolume
        Me.txtVolume.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtVolume.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtVolume.FormattingEnabled = True
        Me.txtVolume.Location = New System.Drawing.Point(430, 179)
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.Size = New System.Drawing.Size(77, 23)
        Me.txtVolume.TabIndex = 178
        'txtMass
        Me.txtMass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtMass.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtMass.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtMass.FormattingEnabled = True
        Me.txtMass.Location = New System.Drawing.Point(430, 208)
        Me.txtMass.Name = "txtMass"
        Me.txtMass.Size = New System.Drawing.Size(77, 23)
        Me.txtMass.TabIndex = 180
        'nudAcceleration
        Me.nudAcceleration.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudAcceleration.Location = New System.Drawing.Point(236, 64)
        Me.nudAcceleration.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudAcceleration.Name = "nudAcceleration"
        Me.nudAcceleration.Size = New System.Drawing.Size(42, 21)
        Me.nudAcceleration.TabIndex = 185
        Me.ToolTip1.SetToolTip(Me.nudAcceleration, ResourceStrings.Lookup(-418925746))
        Me.nudAcceleration.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'nudAngle
        Me.nudAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudAngle.Location = New System.Drawing.Point(520, 122)
        Me.nudAngle.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudAngle.Name = "nudAngle"
        Me.nudAngle.Size = New System.Drawing.Size(42, 21)
        Me.nudAngle.TabIndex = 188
        Me.ToolTip1.SetToolTip(Me.nudAngle, ResourceStrings.Lookup(-418925806))
        Me.nudAngle.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'nudDistributedLoad
        Me.nudDistributedLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudDistributedLoad.Location = New System.Drawing.Point(520, 93)
        Me.nudDistributedLoad.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudDistributedLoad.Name = "nudDistributedLoad"
        Me.nudDistributedLoad.Size = New System.Drawing.Size(42, 21)
        Me.nudDistributedLoad.TabIndex = 189
        Me.ToolTip1.SetToolTip(Me.nudDistributedLoad, "1 2 3 4 5 6   7   8   9  10  11  12")
        Me.nudDistributedLoad.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'nudStiffness
        Me.nudStiffness.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudStiffness.Location = New System.Drawing.Point(236, 239)
        Me.nudStiffness.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudStiffness.Name = "nudStiffness"
        Me.nudStiffness.Size = New System.Drawing.Size(42, 21)
        Me.nudStiffness.TabIndex = 190
        Me.ToolTip1.SetToolTip(Me.nudStiffness, "1 2 3 4 5 6   7   8   9  10  11  12")
        Me.nudStiffness.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'nudSectionDimensions
        Me.nudSectionDimensions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudSectionDimensions.Location = New System.Drawing.Point(236, 210)
        Me.nudSectionDimensions.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudSectionDimensions.Name = "nudSectionDimensions"
        Me.nudSectionDimensions.Size = New System.Drawing.Size(42, 21)
        Me.nudSectionDimensions.TabIndex = 191
        Me.ToolTip1.SetToolTip(Me.nudSectionDimensions, "1 2 3 4 5 6   7   8   9  10  11  12")
        Me.nudSectionDimensions.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'nudMomentOfInertia
        Me.nudMomentOfInertia.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudMomentOfInertia.Location = New System.Drawing.Point(236, 181)
        Me.nudMomentOfInertia.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudMomentOfInertia.Name = "nudMomentOfInertia"
        Me.nudMomentOfInertia.Size = New System.Drawing.Size(42, 21)
        Me.nudMomentOfInertia.TabIndex = 192
        Me.ToolTip1.SetToolTip(Me.nudMomentOfInertia, "1 2 3 4 5 6   7   8   9  10  11  12")
        Me.nudMomentOfInertia.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'nudArea
        Me.nudArea.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudArea.Location = New System.Drawing.Point(236, 152)
        Me.nudArea.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudArea.Name = "nudArea"
        Me.nudArea.Size = New System.Drawing.Size(42, 21)
        Me.nudArea.TabIndex = 193
        Me.ToolTip1.SetToolTip(Me.nudArea, "1 2 3 4 5 6   7   8   9  10  11  12")
        Me.nudArea.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'nudElasticModulus
        Me.nudElasticModulus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudElasticModulus.Location = New System.Drawing.Point(236, 93)
        Me.nudElasticModulus.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudElasticModulus.Name = "nudElasticModulus"
        Me.nudElasticModulus.Size = New System.Drawing.Size(42, 21)
        Me.nudElasticModulus.TabIndex = 194
        Me.ToolTip1.SetToolTip(Me.nudElasticModulus, "1 2 3 4 5 6   7   8   9  10  11  12")
        Me.nudElasticModulus.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'nudDensity
        Me.nudDensity.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudDensity.Location = New System.Drawing.Point(236, 123)
        Me.nudDensity.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudDensity.Name = "nudDensity"
        Me.nudDensity.Size = New System.Drawing.Size(42, 21)
        Me.nudDensity.TabIndex = 195
        Me.ToolTip1.SetToolTip(Me.nudDensity, "1 2 3 4 5 6   7   8   9  10  11  12")
        Me.nudDensity.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'Radio_step
        Me.Radio_step.Controls.Add(Me.rdAlwaysDisplay)
        Me.Radio_step.Controls.Add(Me.Custom_RadioButton)
        Me.Radio_step.Controls.Add(Me.MetricoImperial_RadioButton)
        Me.Radio_step.Controls.Add(Me.rdDefaultUnits)
        Me.Radio_step.Controls.Add(Me.rdImperialUnits)
        Me.Radio_step.Controls.Add(Me.rdSIUnits)
        Me.Radio_step.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Radio_step.Location = New System.Drawing.Point(10, 5)
        Me.Radio_step.Name = "Radio_step"
        Me.Radio_step.Size = New System.Drawing.Size(167, 209)
        Me.Radio_step.TabIndex = 196
        Me.Radio_step.TabStop = False
        Me.Radio_step.Text = "Controllo segmentazione "
        'rdAlwaysDisplay
        Me.rdAlwaysDisplay.Checked = True
        Me.rdAlwaysDisplay.CheckState = System.Windows.Forms.CheckState.Checked
        Me.rdAlwaysDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdAlwaysDisplay.Location = New System.Drawing.Point(4, 162)
        Me.rdAlwaysDisplay.Name = "rdAlwaysDisplay"
        Me.rdAlwaysDisplay.Size = New System.Drawing.Size(162, 37)
        Me.rdAlwaysDisplay.TabIndex = 201
        Me.rdAlwaysDisplay.Text = "Forza simmetria trave solo secondo lX"
        Me.ToolTip1.SetToolTip(Me.rdAlwaysDisplay, "Controllo lo spessore e la quota del centro della sezione sinistra, in ..." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dipendenza dell'altezza ...")
        Me.rdAlwaysDisplay.UseVisualStyleBackColor = True
        'Custom_RadioButton
        Me.Custom_RadioButton.AutoSize = True
        Me.Custom_RadioButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Custom_RadioButton.Location = New System.Drawing.Point(15, 130)
        Me.Custom_RadioButton.Name = "Custom_RadioButton"
        Me.Custom_RadioButton.Size = New System.Drawing.Size(71, 20)
        Me.Custom_RadioButton.TabIndex = 4
        Me.Custom_RadioButton.TabStop = True
        Me.Custom_RadioButton.Text = "Non lX"
        Me.ToolTip1.SetToolTip(Me.Custom_RadioButton, "Le sezioni hanno la possibilità di deformarsi," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "i collegamento viene fixato con BB_x, BB_y ed FB_z.")
        Me.Custom_RadioButton.UseVisualStyleBackColor = True
        'MetricoImperial_RadioButton
        Me.MetricoImperial_RadioButton.AutoSize = True
        Me.MetricoImperial_RadioButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MetricoImperial_RadioButton.Location = New System.Drawing.Point(15, 105)
        Me.MetricoImperial_RadioButton.Name = "MetricoImperial_RadioButton"
        Me.MetricoImperial_RadioButton.Size = New System.Drawing.Size(113, 20)
        Me.MetricoImperial_RadioButton.TabIndex = 3
        Me.MetricoImperial_RadioButton.TabStop = True
        Me.MetricoImperial_RadioButton.Text = "Lungo le ascisse"
        Me.ToolTip1.SetToolTip(Me.MetricoImperial_RadioButton, "Tutti gli elementi poggiano sulla linea d'asse,en" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "incastrante elastico (qui fixato con resistenze infinite) ")
        Me.MetricoImperial_RadioButton.UseVisualStyleBackColor = True
        'rdDefaultUnits
        Me.rdDefaultUnits.AutoSize = True
        Me.rdDefaultUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdDefaultUnits.Location = New System.Drawing.Point(15, 30)
        Me.rdDefaultUnits.Name = "rdDefaultUnits"
        Me.rdDefaultUnits.Size = New System.Drawing.Size(147, 20)
        Me.rdDefaultUnits.TabIndex = 2
        Me.rdDefaultUnits.TabStop = True
        Me.rdDefaultUnits.Text = "Al piano di chiusura sez."
        Me.ToolTip1.SetToolTip(Me.rdDefaultUnits, "Tutti gli elementi sono coincidenti al piano di" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "chiusura della sezione, in questo caso ingobbi e svergolament" &
        "i " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "saranno inesistenti.")
        Me.rdDefaultUnits.UseVisualStyleBackColor = True
        'rdImperialUnits
        Me.rdImperialUnits.AutoSize = True
        Me.rdImperialUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdImperialUnits.Location = New System.Drawing.Point(15, 80)
        Me.rdImperialUnits.Name = "rdImperialUnits"
        Me.rdImperialUnits.Size = New System.Drawing.Size(90, 20)
        Me.rdImperialUnits.TabIndex = 1
        Me.rdImperialUnits.TabStop = True
        Me.rdImperialUnits.Text = "Internal 1 2"
        Me.ToolTip1.SetToolTip(Me.rdImperialUnits, "Gli elementi sono conici, con punto di minimo il 1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "perciò essendo vincolati in linea d'asse gli ingobbi e svergo" &
        "lamenti" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "saranno maggiori alle estremità e ad esempio ogni piega è" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "penalizza" &
        "ta. Questo comporta che l'area di ogni elemento varierà " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "progressivamente ma ciò richiede uno sforzo computazionale assai" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "più " &
        "importante.")
        Me.rdImperialUnits.UseVisualStyleBackColor = True
        'rdSIUnits
        Me.rdSIUnits.AutoSize = True
        Me.rdSIUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdSIUnits.Location = New System.Drawing.Point(15, 55)
        Me.rdSIUnits.Name = "rdSIUnits"
        Me.rdSIUnits.Size = New System.Drawing.Size(107, 20)
        Me.rdSIUnits.TabIndex = 0
        Me.rdSIUnits.Text = "Custom 1 2 3"
        Me.ToolTip1.SetToolTip(Me.rdSIUnits, "L'elemento 2 giace sul punto mezzo e 3 posto al di" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "sotto del punto di chiusura, questo artificio computazionale" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "permett" &
        "e con appena tre punti di definire una curvatura,pur" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " ammettendo svergolamenti non generalizzati e confinati solo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " nei " &
        "due elementi esplicitati inferiormente.")
        Me.rdSIUnits.UseVisualStyleBackColor = True
        'Pannello_basso
        Me.Pannello_basso.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pannello_basso.Controls.Add(Me.nudRotation)
        Me.Pannello_basso.Controls.Add(Me.Label30)
        Me.Pannello_basso.Controls.Add(Me.Label19)
        Me.Pannello_basso.Controls.Add(Me.Label91)
        Me.Pannello_basso.Controls.Add(Me.txtRotation)
        Me.Pannello_basso.Controls.Add(Me.Label33)
        Me.Pannello_basso.Controls.Add(Me.nudRotationalStiffness)
        Me.Pannello_basso.Controls.Add(Me.Label20)
        Me.Pannello_basso.Controls.Add(Me.txtRotationalStiffness)
        Me.Pannello_basso.Controls.Add(Me.TxT_dposy)
        Me.Pannello_basso.Controls.Add(Me.nudDensity)
        Me.Pannello_basso.Controls.Add(Me.txtAcceleration)
        Me.Pannello_basso.Controls.Add(Me.nudElasticModulus)
        Me.Pannello_basso.Controls.Add(Me.Label5)
        Me.Pannello_basso.Controls.Add(Me.nudArea)
        Me.Pannello_basso.Controls.Add(Me.nudMomentOfInertia)
        Me.Pannello_basso.Controls.Add(Me.nudForce)
        Me.Pannello_basso.Controls.Add(Me.nudSectionDimensions)
        Me.Pannello_basso.Controls.Add(Me.txtDensity)
        Me.Pannello_basso.Controls.Add(Me.nudStiffness)
        Me.Pannello_basso.Controls.Add(Me.nudCoordinates)
        Me.Pannello_basso.Controls.Add(Me.nudDistributedLoad)
        Me.Pannello_basso.Controls.Add(Me.Label1)
        Me.Pannello_basso.Controls.Add(Me.nudAngle)
        Me.Pannello_basso.Controls.Add(Me.Label85)
        Me.Pannello_basso.Controls.Add(Me.nudAcceleration)
        Me.Pannello_basso.Controls.Add(Me.Label8)
        Me.Pannello_basso.Controls.Add(Me.Label18)
        Me.Pannello_basso.Controls.Add(Me.txtElasticModulus)
        Me.Pannello_basso.Controls.Add(Me.txtSectionDimensions)
        Me.Pannello_basso.Controls.Add(Me.txtMass)
        Me.Pannello_basso.Controls.Add(Me.txtForce)
        Me.Pannello_basso.Controls.Add(Me.txtCoordinates)
        Me.Pannello_basso.Controls.Add(Me.txtArea)
        Me.Pannello_basso.Controls.Add(Me.Label61)
        Me.Pannello_basso.Controls.Add(Me.txtVolume)
        Me.Pannello_basso.Controls.Add(Me.Label6)
        Me.Pannello_basso.Controls.Add(Me.Label31)
        Me.Pannello_basso.Controls.Add(Me.Label80)
        Me.Pannello_basso.Controls.Add(Me.nudMass)
        Me.Pannello_basso.Controls.Add(Me.txtStiffness)
        Me.Pannello_basso.Controls.Add(Me.txtMomentOfInertia)
        Me.Pannello_basso.Controls.Add(Me.txtLength)
        Me.Pannello_basso.Controls.Add(Me.label_h)
        Me.Pannello_basso.Controls.Add(Me.Label78)
        Me.Pannello_basso.Controls.Add(Me.Label16)
        Me.Pannello_basso.Controls.Add(Me.Label4)
        Me.Pannello_basso.Controls.Add(Me.nudVolume)
        Me.Pannello_basso.Controls.Add(Me.txtAngle)
        Me.Pannello_basso.Controls.Add(Me.nudLength)
        Me.Pannello_basso.Controls.Add(Me.txtDistributedLoad)
        Me.Pannello_basso.Controls.Add(Me.Label2)
        Me.Pannello_basso.Controls.Add(Me.nudDeformation)
        Me.Pannello_basso.Controls.Add(Me.Label49)
        Me.Pannello_basso.Controls.Add(Me.nudMoment)
        Me.Pannello_basso.Controls.Add(Me.txtMoment)
        Me.Pannello_basso.Controls.Add(Me.Label3)
        Me.Pannello_basso.Controls.Add(Me.Label7)
        Me.Pannello_basso.Controls.Add(Me.Label86)
        Me.Pannello_basso.Controls.Add(Me.txtDeformation)
        Me.Pannello_basso.Location = New System.Drawing.Point(187, 12)
        Me.Pannello_basso.Name = "Pannello_basso"
        Me.Pannello_basso.Size = New System.Drawing.Size(579, 333)
        Me.Pannello_basso.TabIndex = 197
        'nudRotation
        Me.nudRotation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudRotation.Location = New System.Drawing.Point(520, 268)
        Me.nudRotation.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudRotation.Name = "nudRotation"
        Me.nudRotation.Size = New System.Drawing.Size(42, 21)
        Me.nudRotation.TabIndex = 208
        Me.ToolTip1.SetToolTip(Me.nudRotation, "1 2 3 4 5 6   7   8   9  10  11  12")
        Me.nudRotation.Value = New Decimal(New Integer() {2, 0, 0, 0})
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
        'txtRotation
        Me.txtRotation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtRotation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtRotation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtRotation.FormattingEnabled = True
        Me.txtRotation.Location = New System.Drawing.Point(430, 266)
        Me.txtRotation.Name = ResourceStrings.Lookup(-418922565)
        Me.txtRotation.Size = New System.Drawing.Size(77, 23)
        Me.txtRotation.TabIndex = 207
        'Label33
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(308, 9)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(116, 13)
        Me.Label33.TabIndex = 198
        Me.Label33.Text = "Sistema di riferimento:"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopRight
        'nudRotationalStiffness
        Me.nudRotationalStiffness.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudRotationalStiffness.Location = New System.Drawing.Point(236, 268)
        Me.nudRotationalStiffness.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudRotationalStiffness.Name = "nudRotationalStiffness"
        Me.nudRotationalStiffness.Size = New System.Drawing.Size(42, 21)
        Me.nudRotationalStiffness.TabIndex = 205
        Me.ToolTip1.SetToolTip(Me.nudRotationalStiffness, "1 2 3 4 5 6   7   8   9  10  11  12")
        Me.nudRotationalStiffness.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'Label20
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(16, 270)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(124, 18)
        Me.Label20.TabIndex = 203
        Me.Label20.Text = "Direzione asse Z:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        'txtRotationalStiffness
        Me.txtRotationalStiffness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtRotationalStiffness.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtRotationalStiffness.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtRotationalStiffness.FormattingEnabled = True
        Me.txtRotationalStiffness.Location = New System.Drawing.Point(146, 266)
        Me.txtRotationalStiffness.Name = "txtRotationalStiffness"
        Me.txtRotationalStiffness.Size = New System.Drawing.Size(77, 23)
        Me.txtRotationalStiffness.TabIndex = 204
        'btn_UnitDelete
        Me.btn_UnitDelete.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_UnitDelete.Location = New System.Drawing.Point(592, 351)
        Me.btn_UnitDelete.Name = "btn_UnitDelete"
        Me.btn_UnitDelete.Size = New System.Drawing.Size(84, 27)
        Me.btn_UnitDelete.TabIndex = 199
        Me.btn_UnitDelete.Text = "Annulla"
        Me.ToolTip1.SetToolTip(Me.btn_UnitDelete, "Annulla le modifiche all'unità trave selezionata")
        Me.btn_UnitDelete.UseVisualStyleBackColor = True
        'OK_Button
        Me.OK_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.OK_Button.Location = New System.Drawing.Point(682, 351)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(84, 27)
        Me.OK_Button.TabIndex = 200
        Me.OK_Button.Text = "Applica"
        Me.ToolTip1.SetToolTip(Me.OK_Button, "Applica un sistema di riferimento definito nella sezione sinistra al grafico Sx-AC" &
        "S_ref_sx")
        Me.OK_Button.UseVisualStyleBackColor = True
        'btn_UnitAdd
        Me.btn_UnitAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.UnitsHelpProvider.SetHelpKeyword(Me.btn_UnitAdd, "20options.htm")
        Me.btn_UnitAdd.Image = CType(resources.GetObject("btn_UnitAdd.Image"), System.Drawing.Image)
        Me.btn_UnitAdd.Location = New System.Drawing.Point(187, 351)
        Me.btn_UnitAdd.Name = "btn_UnitAdd"
        Me.UnitsHelpProvider.SetShowHelp(Me.btn_UnitAdd, True)
        Me.btn_UnitAdd.Size = New System.Drawing.Size(22, 22)
        Me.btn_UnitAdd.TabIndex = 202
        Me.ToolTip1.SetToolTip(Me.btn_UnitAdd, "Inserisci o modifica unità trave")
        Me.btn_UnitAdd.UseVisualStyleBackColor = True
        'UnitsHelpProvider
        Me.UnitsHelpProvider.HelpNamespace = "20options.htm"
        'Frm_Beam_Unit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_UnitDelete
        Me.ClientSize = New System.Drawing.Size(774, 388)
        Me.Controls.Add(Me.btn_UnitAdd)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.btn_UnitDelete)
        Me.Controls.Add(Me.Pannello_basso)
        Me.Controls.Add(Me.Radio_step)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.UnitsHelpProvider.SetHelpKeyword(Me, "20options.htm")
        Me.Name = "Frm_Beam_Unit"
        Me.UnitsHelpProvider.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sezioni variabili lungo la trave"
        CType(Me.nudMoment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMass, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVolume, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCoordinates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDeformation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudForce, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAcceleration, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDistributedLoad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudStiffness, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSectionDimensions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMomentOfInertia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudArea, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudElasticModulus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDensity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Radio_step.ResumeLayout(False)
        Me.Radio_step.PerformLayout()
        Me.Pannello_basso.ResumeLayout(False)
        CType(Me.nudRotation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRotationalStiffness, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

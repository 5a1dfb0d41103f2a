Imports System.ComponentModel
Imports Microsoft.VisualBasic.PowerPacks

Partial Class FrmElements
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()

        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmElements))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.BotonToolTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.BtnCancelElement = New System.Windows.Forms.Button()
        Me.BtnAddElement = New System.Windows.Forms.Button()
        Me.BtnDeleteElement = New System.Windows.Forms.Button()
        Me.TxtYi = New System.Windows.Forms.TextBox()
        Me.TxtXi = New System.Windows.Forms.TextBox()
        Me.CmbMaterials = New System.Windows.Forms.ComboBox()
        Me.CmbLimitsI = New System.Windows.Forms.ComboBox()
        Me.ChkDX_JI = New System.Windows.Forms.CheckBox()
        Me.ChkDY_JI = New System.Windows.Forms.CheckBox()
        Me.CmbLimitsJ = New System.Windows.Forms.ComboBox()
        Me.CmbProfiles = New System.Windows.Forms.ComboBox()
        Me.ChkMZ_JI = New System.Windows.Forms.CheckBox()
        Me.BtnDeleteProfile = New System.Windows.Forms.Button()
        Me.BtnAddProfile = New System.Windows.Forms.Button()
        Me.ChkDY_I = New System.Windows.Forms.CheckBox()
        Me.BtnAddLimitsJ = New System.Windows.Forms.Button()
        Me.BtnAddLimitsI = New System.Windows.Forms.Button()
        Me.TxtLengthElement = New System.Windows.Forms.NumericUpDown()
        Me.BtnPreviousElement = New System.Windows.Forms.Button()
        Me.BtnNextElement = New System.Windows.Forms.Button()
        Me.Rb0 = New System.Windows.Forms.RadioButton()
        Me.TxtCommentElement = New System.Windows.Forms.TextBox()
        Me.RdbLinear = New System.Windows.Forms.RadioButton()
        Me.TxtRotation = New System.Windows.Forms.TextBox()
        Me.BtnAddMaterial = New System.Windows.Forms.Button()
        Me.BtnDeleteMaterial = New System.Windows.Forms.Button()
        Me.BtnCopyElement = New System.Windows.Forms.Button()
        Me.BtnDeleteLimitsJ = New System.Windows.Forms.Button()
        Me.BtnDeleteLimitsI = New System.Windows.Forms.NumericUpDown()
        Me.TxtJi = New System.Windows.Forms.CheckBox()
        Me.ChkDescription = New System.Windows.Forms.Label()
        Me.LblDescription = New System.Windows.Forms.Label()
        Me.LblRightJoint = New System.Windows.Forms.Label()
        Me.LblLeftJoint = New System.Windows.Forms.Label()
        Me.GridElements = New System.Windows.Forms.DataGridView()
        Me.LimitsJ = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.LimitsI = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Yi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Xi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DY_JI = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DX_JI = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.MZ_JI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Esbeltez_J = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fij = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FiD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmenuEndElement = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.EndElementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LblCommentElement = New System.Windows.Forms.Label()
        Me.LblIndexElement = New System.Windows.Forms.Label()
        Me.LblTypeElement = New System.Windows.Forms.Label()
        Me.LblVariousElement = New System.Windows.Forms.Label()
        Me.TabControlElements = New System.Windows.Forms.TabControl()
        Me.TabElements = New System.Windows.Forms.TabPage()
        Me.LblSymmetricElements = New System.Windows.Forms.Label()
        Me.tabPageMaterialProperties = New System.Windows.Forms.TabPage()
        Me.lblIndexDescription_Material = New System.Windows.Forms.Label()
        Me.LineShape9 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape14 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.TabPageVarious = New System.Windows.Forms.TabPage()
        Me.lblMemberStress = New System.Windows.Forms.Label()
        Me.LblRotationOrder = New System.Windows.Forms.Label()
        Me.LblRotationMode = New System.Windows.Forms.Label()
        Me.RdbGirado = New System.Windows.Forms.RadioButton()
        Me.ChkAlphaElement = New System.Windows.Forms.RadioButton()
        Me.TabElementsGirados = New System.Windows.Forms.ComboBox()
        Me.TabPageGeometry = New System.Windows.Forms.TabPage()
        Me.LblSectionLengthElement = New System.Windows.Forms.Label()
        Me.LblIndexMaterial = New System.Windows.Forms.Label()
        Me.LblElement_d = New System.Windows.Forms.Label()
        Me.LblElement_i = New System.Windows.Forms.Label()
        Me.tabPageSTFS = New System.Windows.Forms.TabPage()
        Me.LblTraction_Material = New System.Windows.Forms.Label()
        Me.LblCompression_Material = New System.Windows.Forms.Label()
        Me.TabPageConstraints = New System.Windows.Forms.TabPage()
        Me.LblJoints_Restrict = New System.Windows.Forms.Label()
        Me.ErrorProviderElements = New System.Windows.Forms.ErrorProvider(Me._components)
        Me.HelpProviderElements = New System.Windows.Forms.HelpProvider()
        CType(Me.TxtLengthElement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnDeleteLimitsI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridElements, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmenuEndElement.SuspendLayout()
        Me.TabControlElements.SuspendLayout()
        Me.TabElements.SuspendLayout()
        Me.tabPageMaterialProperties.SuspendLayout()
        Me.TabPageVarious.SuspendLayout()
        Me.TabPageGeometry.SuspendLayout()
        Me.tabPageSTFS.SuspendLayout()
        Me.TabPageConstraints.SuspendLayout()
        CType(Me.ErrorProviderElements, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnCancelElement
        '
        Me.BtnCancelElement.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCancelElement.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancelElement.Location = New System.Drawing.Point(628, 389)
        Me.BtnCancelElement.Name = ResourceStrings.Lookup(-418948233)
        Me.BtnCancelElement.Size = New System.Drawing.Size(79, 27)
        Me.BtnCancelElement.TabIndex = 18
        Me.BtnCancelElement.Text = ResourceStrings.Lookup(-418951907)
        Me.BotonToolTip.SetToolTip(Me.BtnCancelElement, ResourceStrings.Lookup(-418948259))
        Me.BtnCancelElement.UseVisualStyleBackColor = True
        '
        'BtnAddElement
        '
        Me.BtnAddElement.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnAddElement.Location = New System.Drawing.Point(60, 35)
        Me.BtnAddElement.Name = ResourceStrings.Lookup(-418952056)
        Me.BtnAddElement.Size = New System.Drawing.Size(79, 27)
        Me.BtnAddElement.TabIndex = 8
        Me.BtnAddElement.Text = ResourceStrings.Lookup(-418951816)
        Me.BotonToolTip.SetToolTip(Me.BtnAddElement, ResourceStrings.Lookup(-418948279))
        Me.BtnAddElement.UseVisualStyleBackColor = True
        '
        'BtnDeleteElement
        '
        Me.BtnDeleteElement.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!)
        Me.BtnDeleteElement.Location = New System.Drawing.Point(323, 34)
        Me.BtnDeleteElement.Name = ResourceStrings.Lookup(-418948317)
        Me.BtnDeleteElement.Size = New System.Drawing.Size(75, 27)
        Me.BtnDeleteElement.TabIndex = 5
        Me.BtnDeleteElement.Text = ResourceStrings.Lookup(-418948337)
        Me.BotonToolTip.SetToolTip(Me.BtnDeleteElement, ResourceStrings.Lookup(-418948099))
        Me.BtnDeleteElement.UseVisualStyleBackColor = True
        '
        'TxtYi
        '
        Me.TxtYi.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtYi.Location = New System.Drawing.Point(259, 31)
        Me.TxtYi.Name = ResourceStrings.Lookup(-418948136)
        Me.TxtYi.Size = New System.Drawing.Size(45, 22)
        Me.TxtYi.TabIndex = 4
        Me.BotonToolTip.SetToolTip(Me.TxtYi, ResourceStrings.Lookup(-418948148))
        '
        'TxtXi
        '
        Me.TxtXi.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtXi.Location = New System.Drawing.Point(201, 31)
        Me.TxtXi.Name = ResourceStrings.Lookup(-418948183)
        Me.TxtXi.Size = New System.Drawing.Size(45, 22)
        Me.TxtXi.TabIndex = 3
        Me.BotonToolTip.SetToolTip(Me.TxtXi, ResourceStrings.Lookup(-418948195))
        '
        'CmbMaterials
        '
        Me.CmbMaterials.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbMaterials.FormattingEnabled = True
        Me.CmbMaterials.Location = New System.Drawing.Point(70, 54)
        Me.CmbMaterials.Name = ResourceStrings.Lookup(-418945932)
        Me.CmbMaterials.Size = New System.Drawing.Size(106, 21)
        Me.CmbMaterials.TabIndex = 2
        Me.BotonToolTip.SetToolTip(Me.CmbMaterials, ResourceStrings.Lookup(-418945947))
        '
        'CmbLimitsI
        '
        Me.CmbLimitsI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbLimitsI.FormattingEnabled = True
        Me.CmbLimitsI.Location = New System.Drawing.Point(70, 31)
        Me.CmbLimitsI.Name = ResourceStrings.Lookup(-418945997)
        Me.CmbLimitsI.Size = New System.Drawing.Size(106, 21)
        Me.CmbLimitsI.TabIndex = 1
        Me.BotonToolTip.SetToolTip(Me.CmbLimitsI, ResourceStrings.Lookup(-418946019))
        '
        'ChkDX_JI
        '
        Me.ChkDX_JI.Location = New System.Drawing.Point(202, 58)
        Me.ChkDX_JI.Name = ResourceStrings.Lookup(-418945820)
        Me.ChkDX_JI.Size = New System.Drawing.Size(29, 17)
        Me.ChkDX_JI.TabIndex = 6
        Me.ChkDX_JI.Text = ResourceStrings.Lookup(-418945836)
        Me.BotonToolTip.SetToolTip(Me.ChkDX_JI, ResourceStrings.Lookup(-418945844))
        Me.ChkDX_JI.UseVisualStyleBackColor = True
        '
        'ChkDY_JI
        '
        Me.ChkDY_JI.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkDY_JI.Location = New System.Drawing.Point(275, 58)
        Me.ChkDY_JI.Name = ResourceStrings.Lookup(-418945901)
        Me.ChkDY_JI.Size = New System.Drawing.Size(29, 17)
        Me.ChkDY_JI.TabIndex = 7
        Me.ChkDY_JI.Text = ResourceStrings.Lookup(-418945917)
        Me.ChkDY_JI.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BotonToolTip.SetToolTip(Me.ChkDY_JI, ResourceStrings.Lookup(-418945669))
        Me.ChkDY_JI.UseVisualStyleBackColor = True
        '
        'CmbLimitsJ
        '
        Me.CmbLimitsJ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbLimitsJ.FormattingEnabled = True
        Me.CmbLimitsJ.Location = New System.Drawing.Point(92, 56)
        Me.CmbLimitsJ.Name = ResourceStrings.Lookup(-418945736)
        Me.CmbLimitsJ.Size = New System.Drawing.Size(89, 21)
        Me.CmbLimitsJ.TabIndex = 12
        Me.BotonToolTip.SetToolTip(Me.CmbLimitsJ, ResourceStrings.Lookup(-418945753))
        '
        'CmbProfiles
        '
        Me.CmbProfiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbProfiles.FormattingEnabled = True
        Me.CmbProfiles.Location = New System.Drawing.Point(92, 29)
        Me.CmbProfiles.Name = ResourceStrings.Lookup(-418945780)
        Me.CmbProfiles.Size = New System.Drawing.Size(89, 21)
        Me.CmbProfiles.TabIndex = 11
        Me.BotonToolTip.SetToolTip(Me.CmbProfiles, ResourceStrings.Lookup(-418945548))
        '
        'ChkMZ_JI
        '
        Me.ChkMZ_JI.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkMZ_JI.Location = New System.Drawing.Point(40, 29)
        Me.ChkMZ_JI.Name = ResourceStrings.Lookup(-418945566)
        Me.ChkMZ_JI.Size = New System.Drawing.Size(47, 21)
        Me.ChkMZ_JI.TabIndex = 9
        Me.ChkMZ_JI.Text = ResourceStrings.Lookup(-418945590)
        Me.BotonToolTip.SetToolTip(Me.ChkMZ_JI, ResourceStrings.Lookup(-418945603))
        Me.ChkMZ_JI.UseVisualStyleBackColor = True
        '
        'BtnDeleteProfile
        '
        Me.BtnDeleteProfile.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!)
        Me.BtnDeleteProfile.Location = New System.Drawing.Point(207, 55)
        Me.BtnDeleteProfile.Name = ResourceStrings.Lookup(-418945638)
        Me.BtnDeleteProfile.Size = New System.Drawing.Size(84, 23)
        Me.BtnDeleteProfile.TabIndex = 14
        Me.BtnDeleteProfile.Text = ResourceStrings.Lookup(-418949397)
        Me.BotonToolTip.SetToolTip(Me.BtnDeleteProfile, ResourceStrings.Lookup(-418945409))
        Me.BtnDeleteProfile.UseVisualStyleBackColor = True
        '
        'BtnAddProfile
        '
        Me.BtnAddProfile.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!)
        Me.BtnAddProfile.Location = New System.Drawing.Point(207, 26)
        Me.BtnAddProfile.Name = ResourceStrings.Lookup(-418945445)
        Me.BtnAddProfile.Size = New System.Drawing.Size(84, 23)
        Me.BtnAddProfile.TabIndex = 13
        Me.BtnAddProfile.Text = ResourceStrings.Lookup(-418949476)
        Me.BotonToolTip.SetToolTip(Me.BtnAddProfile, ResourceStrings.Lookup(-418945469))
        Me.BtnAddProfile.UseVisualStyleBackColor = True
        '
        'ChkDY_I
        '
        Me.ChkDY_I.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkDY_I.Location = New System.Drawing.Point(39, 56)
        Me.ChkDY_I.Name = ResourceStrings.Lookup(-418945502)
        Me.ChkDY_I.Size = New System.Drawing.Size(48, 21)
        Me.ChkDY_I.TabIndex = 10
        Me.ChkDY_I.Text = ResourceStrings.Lookup(-418945527)
        Me.BotonToolTip.SetToolTip(Me.ChkDY_I, ResourceStrings.Lookup(-418945284))
        Me.ChkDY_I.UseVisualStyleBackColor = True
        '
        'BtnAddLimitsJ
        '
        Me.BtnAddLimitsJ.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!)
        Me.BtnAddLimitsJ.Location = New System.Drawing.Point(410, 46)
        Me.BtnAddLimitsJ.Name = ResourceStrings.Lookup(-418949272)
        Me.BtnAddLimitsJ.Size = New System.Drawing.Size(90, 27)
        Me.BtnAddLimitsJ.TabIndex = 16
        Me.BtnAddLimitsJ.Text = ResourceStrings.Lookup(-418945320)
        Me.BotonToolTip.SetToolTip(Me.BtnAddLimitsJ, ResourceStrings.Lookup(-418949297))
        Me.BtnAddLimitsJ.UseVisualStyleBackColor = True
        '
        'BtnAddLimitsI
        '
        Me.BtnAddLimitsI.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!)
        Me.BtnAddLimitsI.Location = New System.Drawing.Point(410, 15)
        Me.BtnAddLimitsI.Name = ResourceStrings.Lookup(-418950755)
        Me.BtnAddLimitsI.Size = New System.Drawing.Size(90, 27)
        Me.BtnAddLimitsI.TabIndex = 15
        Me.BtnAddLimitsI.Text = ResourceStrings.Lookup(-418950776)
        Me.BotonToolTip.SetToolTip(Me.BtnAddLimitsI, ResourceStrings.Lookup(-418950535))
        Me.BtnAddLimitsI.UseVisualStyleBackColor = True
        '
        'TxtLengthElement
        '
        Me.TxtLengthElement.Location = New System.Drawing.Point(157, 43)
        Me.TxtLengthElement.Maximum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.TxtLengthElement.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.TxtLengthElement.Name = ResourceStrings.Lookup(-418945338)
        Me.TxtLengthElement.Size = New System.Drawing.Size(42, 22)
        Me.TxtLengthElement.TabIndex = 37
        Me.BotonToolTip.SetToolTip(Me.TxtLengthElement, ResourceStrings.Lookup(-418945360))
        Me.TxtLengthElement.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'BtnPreviousElement
        '
        Me.BtnPreviousElement.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418951693), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.BtnPreviousElement.Location = New System.Drawing.Point(221, 38)
        Me.BtnPreviousElement.Name = ResourceStrings.Lookup(-418945164)
        Me.BtnPreviousElement.Size = New System.Drawing.Size(79, 27)
        Me.BtnPreviousElement.TabIndex = 39
        Me.BtnPreviousElement.Text = ResourceStrings.Lookup(-418945180)
        Me.BotonToolTip.SetToolTip(Me.BtnPreviousElement, ResourceStrings.Lookup(-418945191))
        Me.BtnPreviousElement.UseVisualStyleBackColor = True
        '
        'BtnNextElement
        '
        Me.BtnNextElement.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnNextElement.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418951693), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.BtnNextElement.Image = CType(resources.GetObject(ResourceStrings.Lookup(-418951722)), System.Drawing.Image)
        Me.BtnNextElement.Location = New System.Drawing.Point(628, 328)
        Me.BtnNextElement.Name = ResourceStrings.Lookup(-418951742)
        Me.BtnNextElement.Size = New System.Drawing.Size(22, 22)
        Me.BtnNextElement.TabIndex = 102
        Me.BotonToolTip.SetToolTip(Me.BtnNextElement, ResourceStrings.Lookup(-418951760))
        Me.BtnNextElement.UseVisualStyleBackColor = True
        '
        'Rb0
        '
        Me.Rb0.AutoSize = True
        Me.Rb0.Checked = True
        Me.Rb0.Location = New System.Drawing.Point(188, 22)
        Me.Rb0.Name = ResourceStrings.Lookup(-418945228)
        Me.Rb0.Size = New System.Drawing.Size(53, 17)
        Me.Rb0.TabIndex = 10
        Me.Rb0.TabStop = True
        Me.Rb0.Text = ResourceStrings.Lookup(-418945239)
        Me.BotonToolTip.SetToolTip(Me.Rb0, ResourceStrings.Lookup(-418945252))
        Me.Rb0.UseVisualStyleBackColor = True
        '
        'TxtCommentElement
        '
        Me.TxtCommentElement.Location = New System.Drawing.Point(88, 54)
        Me.TxtCommentElement.Name = ResourceStrings.Lookup(-418945279)
        Me.TxtCommentElement.Size = New System.Drawing.Size(53, 22)
        Me.TxtCommentElement.TabIndex = 9
        Me.BotonToolTip.SetToolTip(Me.TxtCommentElement, ResourceStrings.Lookup(-418945035))
        '
        'RdbLinear
        '
        Me.RdbLinear.AutoSize = True
        Me.RdbLinear.Location = New System.Drawing.Point(247, 22)
        Me.RdbLinear.Name = ResourceStrings.Lookup(-418945063)
        Me.RdbLinear.Size = New System.Drawing.Size(51, 17)
        Me.RdbLinear.TabIndex = 11
        Me.RdbLinear.Text = ResourceStrings.Lookup(-418952146)
        Me.BotonToolTip.SetToolTip(Me.RdbLinear, ResourceStrings.Lookup(-418945074))
        Me.RdbLinear.UseVisualStyleBackColor = True
        '
        'TxtRotation
        '
        Me.TxtRotation.BackColor = System.Drawing.SystemColors.Window
        Me.TxtRotation.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TxtRotation.Location = New System.Drawing.Point(88, 28)
        Me.TxtRotation.Name = ResourceStrings.Lookup(-418945101)
        Me.TxtRotation.Size = New System.Drawing.Size(53, 22)
        Me.TxtRotation.TabIndex = 8
        Me.BotonToolTip.SetToolTip(Me.TxtRotation, ResourceStrings.Lookup(-418945113))
        '
        'BtnAddMaterial
        '
        Me.BtnAddMaterial.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.BtnAddMaterial.Location = New System.Drawing.Point(405, 35)
        Me.BtnAddMaterial.Name = ResourceStrings.Lookup(-418945141)
        Me.BtnAddMaterial.Size = New System.Drawing.Size(79, 27)
        Me.BtnAddMaterial.TabIndex = 12
        Me.BtnAddMaterial.Text = ResourceStrings.Lookup(-418946958)
        Me.BotonToolTip.SetToolTip(Me.BtnAddMaterial, ResourceStrings.Lookup(-418946970))
        Me.BtnAddMaterial.UseVisualStyleBackColor = True
        '
        'BtnDeleteMaterial
        '
        Me.BtnDeleteMaterial.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnDeleteMaterial.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnDeleteMaterial.Enabled = False
        Me.BtnDeleteMaterial.Image = CType(resources.GetObject(ResourceStrings.Lookup(-418947012)), System.Drawing.Image)
        Me.BtnDeleteMaterial.Location = New System.Drawing.Point(661, 356)
        Me.BtnDeleteMaterial.Name = ResourceStrings.Lookup(-418947032)
        Me.BtnDeleteMaterial.Size = New System.Drawing.Size(27, 27)
        Me.BtnDeleteMaterial.TabIndex = 107
        Me.BotonToolTip.SetToolTip(Me.BtnDeleteMaterial, ResourceStrings.Lookup(-418947042))
        Me.BtnDeleteMaterial.UseVisualStyleBackColor = True
        '
        'BtnCopyElement
        '
        Me.BtnCopyElement.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCopyElement.BackgroundImage = CType(resources.GetObject(ResourceStrings.Lookup(-418947062)), System.Drawing.Image)
        Me.BtnCopyElement.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnCopyElement.Enabled = False
        Me.BtnCopyElement.Location = New System.Drawing.Point(628, 356)
        Me.BtnCopyElement.Name = ResourceStrings.Lookup(-418946840)
        Me.BtnCopyElement.Size = New System.Drawing.Size(27, 27)
        Me.BtnCopyElement.TabIndex = 106
        Me.BotonToolTip.SetToolTip(Me.BtnCopyElement, ResourceStrings.Lookup(-418946850))
        Me.BtnCopyElement.UseVisualStyleBackColor = True
        '
        'BtnDeleteLimitsJ
        '
        Me.BtnDeleteLimitsJ.Location = New System.Drawing.Point(313, 32)
        Me.BtnDeleteLimitsJ.Name = ResourceStrings.Lookup(-418946870)
        Me.BtnDeleteLimitsJ.Size = New System.Drawing.Size(75, 27)
        Me.BtnDeleteLimitsJ.TabIndex = 118
        Me.BtnDeleteLimitsJ.Text = ResourceStrings.Lookup(-418946892)
        Me.BotonToolTip.SetToolTip(Me.BtnDeleteLimitsJ, ResourceStrings.Lookup(-418946901))
        Me.BtnDeleteLimitsJ.UseVisualStyleBackColor = True
        '
        'BtnDeleteLimitsI
        '
        Me.BtnDeleteLimitsI.Enabled = False
        Me.BtnDeleteLimitsI.Location = New System.Drawing.Point(317, 41)
        Me.BtnDeleteLimitsI.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.BtnDeleteLimitsI.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BtnDeleteLimitsI.Name = ResourceStrings.Lookup(-418946941)
        Me.BtnDeleteLimitsI.Size = New System.Drawing.Size(42, 22)
        Me.BtnDeleteLimitsI.TabIndex = 39
        Me.BotonToolTip.SetToolTip(Me.BtnDeleteLimitsI, ResourceStrings.Lookup(-418946710))
        Me.BtnDeleteLimitsI.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'TxtJi
        '
        Me.TxtJi.Checked = True
        Me.TxtJi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TxtJi.Enabled = False
        Me.TxtJi.Location = New System.Drawing.Point(247, 68)
        Me.TxtJi.Name = ResourceStrings.Lookup(-418946753)
        Me.TxtJi.Size = New System.Drawing.Size(163, 17)
        Me.TxtJi.TabIndex = 41
        Me.TxtJi.Text = ResourceStrings.Lookup(-418946785)
        Me.BotonToolTip.SetToolTip(Me.TxtJi, ResourceStrings.Lookup(-418946814))
        Me.TxtJi.UseVisualStyleBackColor = True
        '
        'ChkDescription
        '
        Me.ChkDescription.AutoSize = True
        Me.ChkDescription.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!)
        Me.ChkDescription.Location = New System.Drawing.Point(202, 16)
        Me.ChkDescription.Name = ResourceStrings.Lookup(-418946621)
        Me.ChkDescription.Size = New System.Drawing.Size(41, 13)
        Me.ChkDescription.TabIndex = 27
        Me.ChkDescription.Text = ResourceStrings.Lookup(-418946633)
        Me.BotonToolTip.SetToolTip(Me.ChkDescription, ResourceStrings.Lookup(-418948195))
        '
        'LblDescription
        '
        Me.LblDescription.AutoSize = True
        Me.LblDescription.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!)
        Me.LblDescription.Location = New System.Drawing.Point(266, 16)
        Me.LblDescription.Name = ResourceStrings.Lookup(-418946652)
        Me.LblDescription.Size = New System.Drawing.Size(41, 13)
        Me.LblDescription.TabIndex = 29
        Me.LblDescription.Text = ResourceStrings.Lookup(-418946664)
        Me.BotonToolTip.SetToolTip(Me.LblDescription, ResourceStrings.Lookup(-418948148))
        '
        'LblRightJoint
        '
        Me.LblRightJoint.AutoSize = True
        Me.LblRightJoint.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LblRightJoint.Location = New System.Drawing.Point(147, 31)
        Me.LblRightJoint.Name = ResourceStrings.Lookup(-418946675)
        Me.LblRightJoint.Size = New System.Drawing.Size(16, 13)
        Me.LblRightJoint.TabIndex = 51
        Me.LblRightJoint.Text = ResourceStrings.Lookup(-418946435)
        Me.BotonToolTip.SetToolTip(Me.LblRightJoint, ResourceStrings.Lookup(-418946443))
        '
        'LblLeftJoint
        '
        Me.LblLeftJoint.AutoSize = True
        Me.LblLeftJoint.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LblLeftJoint.Location = New System.Drawing.Point(147, 57)
        Me.LblLeftJoint.Name = ResourceStrings.Lookup(-418946472)
        Me.LblLeftJoint.Size = New System.Drawing.Size(16, 13)
        Me.LblLeftJoint.TabIndex = 50
        Me.LblLeftJoint.Text = ResourceStrings.Lookup(-418946435)
        Me.BotonToolTip.SetToolTip(Me.LblLeftJoint, ResourceStrings.Lookup(-418946488))
        '
        'GridElements
        '
        Me.GridElements.AllowUserToAddRows = False
        Me.GridElements.AllowUserToDeleteRows = False
        Me.GridElements.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridElements.ColumnHeadersHeight = 35
        Me.GridElements.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LimitsJ, Me.LimitsI, Me.Yi, Me.Xi, Me.DY_JI, Me.DX_JI, Me.MZ_JI, Me.Esbeltez_J, Me.Fij, Me.FiD})
        Me.GridElements.ContextMenuStrip = Me.cmenuEndElement
        Me.GridElements.Location = New System.Drawing.Point(0, 0)
        Me.GridElements.Name = ResourceStrings.Lookup(-418946501)
        Me.GridElements.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
        Me.GridElements.Size = New System.Drawing.Size(713, 303)
        Me.GridElements.TabIndex = 6
        '
        'LimitsJ
        '
        Me.LimitsJ.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.[Nothing]
        Me.LimitsJ.HeaderText = ResourceStrings.Lookup(-418946523)
        Me.LimitsJ.Name = ResourceStrings.Lookup(-418946523)
        Me.LimitsJ.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.LimitsJ.ToolTipText = ResourceStrings.Lookup(-418946540)
        Me.LimitsJ.Width = 110
        '
        'LimitsI
        '
        Me.LimitsI.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.[Nothing]
        Me.LimitsI.HeaderText = ResourceStrings.Lookup(-418946310)
        Me.LimitsI.Name = ResourceStrings.Lookup(-418946310)
        Me.LimitsI.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.LimitsI.ToolTipText = ResourceStrings.Lookup(-418946328)
        Me.LimitsI.Width = 110
        '
        'Yi
        '
        Me.Yi.HeaderText = ResourceStrings.Lookup(-418946633)
        Me.Yi.Name = ResourceStrings.Lookup(-418946355)
        Me.Yi.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Yi.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Yi.ToolTipText = ResourceStrings.Lookup(-418946367)
        Me.Yi.Width = 47
        '
        'Xi
        '
        Me.Xi.HeaderText = ResourceStrings.Lookup(-418946664)
        Me.Xi.Name = ResourceStrings.Lookup(-418953182)
        Me.Xi.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Xi.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Xi.ToolTipText = ResourceStrings.Lookup(-418946394)
        Me.Xi.Width = 47
        '
        'DY_JI
        '
        Me.DY_JI.HeaderText = ResourceStrings.Lookup(-418946423)
        Me.DY_JI.Name = ResourceStrings.Lookup(-418946177)
        Me.DY_JI.ToolTipText = ResourceStrings.Lookup(-418946196)
        Me.DY_JI.Width = 50
        '
        'DX_JI
        '
        Me.DX_JI.HeaderText = ResourceStrings.Lookup(-418946224)
        Me.DX_JI.Name = ResourceStrings.Lookup(-418946234)
        Me.DX_JI.ToolTipText = ResourceStrings.Lookup(-418946245)
        Me.DX_JI.Width = 50
        '
        'MZ_JI
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightGray
        Me.MZ_JI.DefaultCellStyle = DataGridViewCellStyle1
        Me.MZ_JI.HeaderText = ResourceStrings.Lookup(-418952860)
        Me.MZ_JI.Name = ResourceStrings.Lookup(-418952860)
        Me.MZ_JI.ReadOnly = True
        Me.MZ_JI.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.MZ_JI.ToolTipText = ResourceStrings.Lookup(-418946275)
        Me.MZ_JI.Width = 50
        '
        'Esbeltez_J
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.LightGray
        Me.Esbeltez_J.DefaultCellStyle = DataGridViewCellStyle2
        Me.Esbeltez_J.HeaderText = ResourceStrings.Lookup(-418946057)
        Me.Esbeltez_J.Name = ResourceStrings.Lookup(-418946057)
        Me.Esbeltez_J.ReadOnly = True
        Me.Esbeltez_J.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Esbeltez_J.ToolTipText = ResourceStrings.Lookup(-418946069)
        Me.Esbeltez_J.Width = 50
        '
        'Fij
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.LightGray
        Me.Fij.DefaultCellStyle = DataGridViewCellStyle3
        Me.Fij.HeaderText = ResourceStrings.Lookup(-418946116)
        Me.Fij.Name = ResourceStrings.Lookup(-418946116)
        Me.Fij.ReadOnly = True
        Me.Fij.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Fij.ToolTipText = ResourceStrings.Lookup(-418946127)
        Me.Fij.Width = 50
        '
        'FiD
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.LightGray
        Me.FiD.DefaultCellStyle = DataGridViewCellStyle4
        Me.FiD.HeaderText = ResourceStrings.Lookup(-418946165)
        Me.FiD.Name = ResourceStrings.Lookup(-418946165)
        Me.FiD.ReadOnly = True
        Me.FiD.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.FiD.ToolTipText = ResourceStrings.Lookup(-418943874)
        Me.FiD.Width = 50
        '
        'cmenuEndElement
        '
        Me.cmenuEndElement.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EndElementToolStripMenuItem, Me.SeparatorToolStripMenuItem})
        Me.cmenuEndElement.Name = ResourceStrings.Lookup(-418952104)
        Me.cmenuEndElement.Size = New System.Drawing.Size(154, 48)
        '
        'EndElementToolStripMenuItem
        '
        Me.EndElementToolStripMenuItem.Name = ResourceStrings.Lookup(-418950072)
        Me.EndElementToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.EndElementToolStripMenuItem.Text = ResourceStrings.Lookup(-418952146)
        '
        'SeparatorToolStripMenuItem
        '
        Me.SeparatorToolStripMenuItem.Name = ResourceStrings.Lookup(-418950095)
        Me.SeparatorToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.SeparatorToolStripMenuItem.Text = ResourceStrings.Lookup(-418950132)
        '
        'LblCommentElement
        '
        Me.LblCommentElement.AutoSize = True
        Me.LblCommentElement.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!)
        Me.LblCommentElement.Location = New System.Drawing.Point(20, 58)
        Me.LblCommentElement.Name = ResourceStrings.Lookup(-418943914)
        Me.LblCommentElement.Size = New System.Drawing.Size(45, 13)
        Me.LblCommentElement.TabIndex = 33
        Me.LblCommentElement.Text = ResourceStrings.Lookup(-418946310)
        '
        'LblIndexElement
        '
        Me.LblIndexElement.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!)
        Me.LblIndexElement.Location = New System.Drawing.Point(230, 59)
        Me.LblIndexElement.Name = ResourceStrings.Lookup(-418943929)
        Me.LblIndexElement.Size = New System.Drawing.Size(46, 13)
        Me.LblIndexElement.TabIndex = 27
        Me.LblIndexElement.Text = ResourceStrings.Lookup(-418943945)
        Me.LblIndexElement.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LblTypeElement
        '
        Me.LblTypeElement.AutoSize = True
        Me.LblTypeElement.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!)
        Me.LblTypeElement.Location = New System.Drawing.Point(21, 35)
        Me.LblTypeElement.Name = ResourceStrings.Lookup(-418943964)
        Me.LblTypeElement.Size = New System.Drawing.Size(49, 13)
        Me.LblTypeElement.TabIndex = 31
        Me.LblTypeElement.Text = ResourceStrings.Lookup(-418946523)
        '
        'LblVariousElement
        '
        Me.LblVariousElement.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblVariousElement.BackColor = System.Drawing.Color.Yellow
        Me.LblVariousElement.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 9.0!, System.Drawing.FontStyle.Bold)
        Me.LblVariousElement.Location = New System.Drawing.Point(0, 288)
        Me.LblVariousElement.Name = ResourceStrings.Lookup(-418951643)
        Me.LblVariousElement.Size = New System.Drawing.Size(713, 15)
        Me.LblVariousElement.TabIndex = 27
        Me.LblVariousElement.Text = ResourceStrings.Lookup(-418951662)
        Me.LblVariousElement.Visible = False
        '
        'TabControlElements
        '
        Me.TabControlElements.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlElements.ContextMenuStrip = Me.cmenuEndElement
        Me.TabControlElements.Controls.Add(Me.TabElements)
        Me.TabControlElements.Controls.Add(Me.tabPageMaterialProperties)
        Me.TabControlElements.Controls.Add(Me.TabPageVarious)
        Me.TabControlElements.Controls.Add(Me.TabPageGeometry)
        Me.TabControlElements.Controls.Add(Me.tabPageSTFS)
        Me.TabControlElements.Controls.Add(Me.TabPageConstraints)
        Me.TabControlElements.Location = New System.Drawing.Point(0, 306)
        Me.TabControlElements.Name = ResourceStrings.Lookup(-418950379)
        Me.TabControlElements.SelectedIndex = 0
        Me.TabControlElements.Size = New System.Drawing.Size(624, 114)
        Me.TabControlElements.TabIndex = 32
        '
        'TabElements
        '
        Me.TabElements.Controls.Add(Me.ChkDY_JI)
        Me.TabElements.Controls.Add(Me.LblSymmetricElements)
        Me.TabElements.Controls.Add(Me.ChkDX_JI)
        Me.TabElements.Controls.Add(Me.BtnDeleteElement)
        Me.TabElements.Controls.Add(Me.CmbMaterials)
        Me.TabElements.Controls.Add(Me.CmbLimitsI)
        Me.TabElements.Controls.Add(Me.TxtXi)
        Me.TabElements.Controls.Add(Me.TxtYi)
        Me.TabElements.Controls.Add(Me.LblCommentElement)
        Me.TabElements.Controls.Add(Me.LblTypeElement)
        Me.TabElements.Controls.Add(Me.LblIndexElement)
        Me.TabElements.Controls.Add(Me.LblDescription)
        Me.TabElements.Controls.Add(Me.ChkDescription)
        Me.TabElements.Location = New System.Drawing.Point(4, 22)
        Me.TabElements.Name = ResourceStrings.Lookup(-418943978)
        Me.TabElements.Padding = New System.Windows.Forms.Padding(3)
        Me.TabElements.Size = New System.Drawing.Size(616, 88)
        Me.TabElements.TabIndex = 0
        Me.TabElements.Text = ResourceStrings.Lookup(-418943994)
        Me.TabElements.UseVisualStyleBackColor = True
        '
        'LblSymmetricElements
        '
        Me.LblSymmetricElements.AutoSize = True
        Me.LblSymmetricElements.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!, System.Drawing.FontStyle.Bold)
        Me.LblSymmetricElements.Location = New System.Drawing.Point(8, 7)
        Me.LblSymmetricElements.Name = ResourceStrings.Lookup(-418950243)
        Me.LblSymmetricElements.Size = New System.Drawing.Size(132, 13)
        Me.LblSymmetricElements.TabIndex = 33
        Me.LblSymmetricElements.Text = ResourceStrings.Lookup(-418943764)
        '
        'tabPageMaterialProperties
        '
        Me.tabPageMaterialProperties.Controls.Add(Me.BtnAddLimitsI)
        Me.tabPageMaterialProperties.Controls.Add(Me.BtnAddLimitsJ)
        Me.tabPageMaterialProperties.Controls.Add(Me.lblIndexDescription_Material)
        Me.tabPageMaterialProperties.Controls.Add(Me.ChkDY_I)
        Me.tabPageMaterialProperties.Controls.Add(Me.BtnAddProfile)
        Me.tabPageMaterialProperties.Controls.Add(Me.ChkMZ_JI)
        Me.tabPageMaterialProperties.Controls.Add(Me.CmbLimitsJ)
        Me.tabPageMaterialProperties.Controls.Add(Me.BtnDeleteProfile)
        Me.tabPageMaterialProperties.Controls.Add(Me.CmbProfiles)
        Me.tabPageMaterialProperties.Controls.Add(Me.LineShape9)
        Me.tabPageMaterialProperties.Location = New System.Drawing.Point(4, 22)
        Me.tabPageMaterialProperties.Name = ResourceStrings.Lookup(-418943791)
        Me.tabPageMaterialProperties.Size = New System.Drawing.Size(616, 88)
        Me.tabPageMaterialProperties.TabIndex = 2
        Me.tabPageMaterialProperties.Text = ResourceStrings.Lookup(-418948058)
        Me.tabPageMaterialProperties.UseVisualStyleBackColor = True
        '
        'lblIndexDescription_Material
        '
        Me.lblIndexDescription_Material.AutoSize = True
        Me.lblIndexDescription_Material.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblIndexDescription_Material.Location = New System.Drawing.Point(8, 5)
        Me.lblIndexDescription_Material.Name = ResourceStrings.Lookup(-418943815)
        Me.lblIndexDescription_Material.Size = New System.Drawing.Size(173, 13)
        Me.lblIndexDescription_Material.TabIndex = 28
        Me.lblIndexDescription_Material.Text = ResourceStrings.Lookup(-418943826)
        '
        'LineShape9
        '
        Me.LineShape9.Location = New System.Drawing.Point(0, 0)
        Me.LineShape9.Margin = New System.Windows.Forms.Padding(0)
        Me.LineShape9.Name = ResourceStrings.Lookup(-418943861)
        Me.LineShape9.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape14})
        Me.LineShape9.Size = New System.Drawing.Size(616, 88)
        Me.LineShape9.TabIndex = 29
        Me.LineShape9.TabStop = False
        '
        'LineShape14
        '
        Me.LineShape14.Name = ResourceStrings.Lookup(-418943631)
        Me.LineShape14.X1 = 393
        Me.LineShape14.X2 = 393
        Me.LineShape14.Y1 = 1
        Me.LineShape14.Y2 = 87
        '
        'TabPageVarious
        '
        Me.TabPageVarious.Controls.Add(Me.lblMemberStress)
        Me.TabPageVarious.Controls.Add(Me.LblRotationOrder)
        Me.TabPageVarious.Controls.Add(Me.BtnDeleteLimitsJ)
        Me.TabPageVarious.Controls.Add(Me.LblRotationMode)
        Me.TabPageVarious.Controls.Add(Me.RdbGirado)
        Me.TabPageVarious.Controls.Add(Me.ChkAlphaElement)
        Me.TabPageVarious.Controls.Add(Me.TabElementsGirados)
        Me.TabPageVarious.Location = New System.Drawing.Point(4, 22)
        Me.TabPageVarious.Name = ResourceStrings.Lookup(-418943646)
        Me.TabPageVarious.Size = New System.Drawing.Size(616, 88)
        Me.TabPageVarious.TabIndex = 3
        Me.TabPageVarious.Text = ResourceStrings.Lookup(-418946892)
        Me.TabPageVarious.UseVisualStyleBackColor = True
        '
        'lblMemberStress
        '
        Me.lblMemberStress.AutoSize = True
        Me.lblMemberStress.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblMemberStress.Location = New System.Drawing.Point(8, 7)
        Me.lblMemberStress.Name = ResourceStrings.Lookup(-418943668)
        Me.lblMemberStress.Size = New System.Drawing.Size(156, 13)
        Me.lblMemberStress.TabIndex = 119
        Me.lblMemberStress.Text = ResourceStrings.Lookup(-418943679)
        '
        'LblRotationOrder
        '
        Me.LblRotationOrder.Location = New System.Drawing.Point(38, 25)
        Me.LblRotationOrder.Name = ResourceStrings.Lookup(-418943710)
        Me.LblRotationOrder.Size = New System.Drawing.Size(43, 13)
        Me.LblRotationOrder.TabIndex = 117
        Me.LblRotationOrder.Text = ResourceStrings.Lookup(-418943728)
        '
        'LblRotationMode
        '
        Me.LblRotationMode.Location = New System.Drawing.Point(205, 20)
        Me.LblRotationMode.Name = ResourceStrings.Lookup(-418948030)
        Me.LblRotationMode.Size = New System.Drawing.Size(77, 13)
        Me.LblRotationMode.TabIndex = 116
        Me.LblRotationMode.Text = ResourceStrings.Lookup(-418943738)
        '
        'RdbGirado
        '
        Me.RdbGirado.AutoSize = True
        Me.RdbGirado.Checked = True
        Me.RdbGirado.Location = New System.Drawing.Point(205, 37)
        Me.RdbGirado.Name = ResourceStrings.Lookup(-418943497)
        Me.RdbGirado.Size = New System.Drawing.Size(79, 17)
        Me.RdbGirado.TabIndex = 113
        Me.RdbGirado.TabStop = True
        Me.RdbGirado.Text = ResourceStrings.Lookup(-418943527)
        Me.RdbGirado.UseVisualStyleBackColor = True
        '
        'ChkAlphaElement
        '
        Me.ChkAlphaElement.AutoSize = True
        Me.ChkAlphaElement.Location = New System.Drawing.Point(205, 56)
        Me.ChkAlphaElement.Name = ResourceStrings.Lookup(-418943543)
        Me.ChkAlphaElement.Size = New System.Drawing.Size(86, 17)
        Me.ChkAlphaElement.TabIndex = 114
        Me.ChkAlphaElement.TabStop = True
        Me.ChkAlphaElement.Text = ResourceStrings.Lookup(-418943572)
        Me.ChkAlphaElement.UseVisualStyleBackColor = True
        '
        'TabElementsGirados
        '
        Me.TabElementsGirados.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TabElementsGirados.FormattingEnabled = True
        Me.TabElementsGirados.Items.AddRange(New Object() {ResourceStrings.Lookup(-418943587), ResourceStrings.Lookup(-418943612), ResourceStrings.Lookup(-418943373), ResourceStrings.Lookup(-418943399), ResourceStrings.Lookup(-418943423), ResourceStrings.Lookup(-418943449), ResourceStrings.Lookup(-418943483), ResourceStrings.Lookup(-418943245), ResourceStrings.Lookup(-418943273)})
        Me.TabElementsGirados.Location = New System.Drawing.Point(41, 45)
        Me.TabElementsGirados.Name = ResourceStrings.Lookup(-418943301)
        Me.TabElementsGirados.Size = New System.Drawing.Size(142, 21)
        Me.TabElementsGirados.TabIndex = 115
        '
        'TabPageGeometry
        '
        Me.TabPageGeometry.Controls.Add(Me.LblRightJoint)
        Me.TabPageGeometry.Controls.Add(Me.LblLeftJoint)
        Me.TabPageGeometry.Controls.Add(Me.TxtJi)
        Me.TabPageGeometry.Controls.Add(Me.BtnDeleteLimitsI)
        Me.TabPageGeometry.Controls.Add(Me.LblSectionLengthElement)
        Me.TabPageGeometry.Controls.Add(Me.LblIndexMaterial)
        Me.TabPageGeometry.Controls.Add(Me.LblElement_d)
        Me.TabPageGeometry.Controls.Add(Me.BtnAddMaterial)
        Me.TabPageGeometry.Controls.Add(Me.TxtRotation)
        Me.TabPageGeometry.Controls.Add(Me.RdbLinear)
        Me.TabPageGeometry.Controls.Add(Me.LblElement_i)
        Me.TabPageGeometry.Controls.Add(Me.TxtCommentElement)
        Me.TabPageGeometry.Controls.Add(Me.Rb0)
        Me.TabPageGeometry.Location = New System.Drawing.Point(4, 22)
        Me.TabPageGeometry.Name = ResourceStrings.Lookup(-418943325)
        Me.TabPageGeometry.Size = New System.Drawing.Size(616, 88)
        Me.TabPageGeometry.TabIndex = 4
        Me.TabPageGeometry.Text = ResourceStrings.Lookup(-418943347)
        Me.TabPageGeometry.UseVisualStyleBackColor = True
        '
        'LblSectionLengthElement
        '
        Me.LblSectionLengthElement.AutoSize = True
        Me.LblSectionLengthElement.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LblSectionLengthElement.Location = New System.Drawing.Point(8, 7)
        Me.LblSectionLengthElement.Name = ResourceStrings.Lookup(-418943107)
        Me.LblSectionLengthElement.Size = New System.Drawing.Size(170, 13)
        Me.LblSectionLengthElement.TabIndex = 32
        Me.LblSectionLengthElement.Text = ResourceStrings.Lookup(-418943129)
        '
        'LblIndexMaterial
        '
        Me.LblIndexMaterial.AutoSize = True
        Me.LblIndexMaterial.Location = New System.Drawing.Point(244, 45)
        Me.LblIndexMaterial.Name = ResourceStrings.Lookup(-418952404)
        Me.LblIndexMaterial.Size = New System.Drawing.Size(66, 13)
        Me.LblIndexMaterial.TabIndex = 40
        Me.LblIndexMaterial.Text = ResourceStrings.Lookup(-418943165)
        Me.LblIndexMaterial.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblElement_d
        '
        Me.LblElement_d.AutoSize = True
        Me.LblElement_d.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LblElement_d.Location = New System.Drawing.Point(60, 57)
        Me.LblElement_d.Name = ResourceStrings.Lookup(-418943187)
        Me.LblElement_d.Size = New System.Drawing.Size(27, 13)
        Me.LblElement_d.TabIndex = 29
        Me.LblElement_d.Text = ResourceStrings.Lookup(-418943199)
        '
        'LblElement_i
        '
        Me.LblElement_i.AutoSize = True
        Me.LblElement_i.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LblElement_i.Location = New System.Drawing.Point(60, 31)
        Me.LblElement_i.Name = ResourceStrings.Lookup(-418943205)
        Me.LblElement_i.Size = New System.Drawing.Size(28, 13)
        Me.LblElement_i.TabIndex = 27
        Me.LblElement_i.Text = ResourceStrings.Lookup(-418943217)
        '
        'tabPageSTFS
        '
        Me.tabPageSTFS.Controls.Add(Me.LblTraction_Material)
        Me.tabPageSTFS.Controls.Add(Me.BtnPreviousElement)
        Me.tabPageSTFS.Controls.Add(Me.TxtLengthElement)
        Me.tabPageSTFS.Controls.Add(Me.LblCompression_Material)
        Me.tabPageSTFS.Location = New System.Drawing.Point(4, 22)
        Me.tabPageSTFS.Name = ResourceStrings.Lookup(-418943231)
        Me.tabPageSTFS.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageSTFS.Size = New System.Drawing.Size(616, 88)
        Me.tabPageSTFS.TabIndex = 1
        Me.tabPageSTFS.Text = ResourceStrings.Lookup(-418945180)
        Me.tabPageSTFS.UseVisualStyleBackColor = True
        '
        'LblTraction_Material
        '
        Me.LblTraction_Material.AutoSize = True
        Me.LblTraction_Material.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!, System.Drawing.FontStyle.Bold)
        Me.LblTraction_Material.Location = New System.Drawing.Point(8, 7)
        Me.LblTraction_Material.Name = ResourceStrings.Lookup(-418951414)
        Me.LblTraction_Material.Size = New System.Drawing.Size(135, 13)
        Me.LblTraction_Material.TabIndex = 33
        Me.LblTraction_Material.Text = ResourceStrings.Lookup(-418942991)
        '
        'LblCompression_Material
        '
        Me.LblCompression_Material.AutoSize = True
        Me.LblCompression_Material.Location = New System.Drawing.Point(60, 47)
        Me.LblCompression_Material.Name = ResourceStrings.Lookup(-418943024)
        Me.LblCompression_Material.Size = New System.Drawing.Size(89, 13)
        Me.LblCompression_Material.TabIndex = 38
        Me.LblCompression_Material.Text = ResourceStrings.Lookup(-418943038)
        Me.LblCompression_Material.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabPageConstraints
        '
        Me.TabPageConstraints.Controls.Add(Me.LblJoints_Restrict)
        Me.TabPageConstraints.Controls.Add(Me.BtnAddElement)
        Me.TabPageConstraints.Location = New System.Drawing.Point(4, 22)
        Me.TabPageConstraints.Name = ResourceStrings.Lookup(-418943057)
        Me.TabPageConstraints.Size = New System.Drawing.Size(616, 88)
        Me.TabPageConstraints.TabIndex = 5
        Me.TabPageConstraints.Text = ResourceStrings.Lookup(-418951816)
        Me.TabPageConstraints.UseVisualStyleBackColor = True
        '
        'LblJoints_Restrict
        '
        Me.LblJoints_Restrict.AutoSize = True
        Me.LblJoints_Restrict.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!, System.Drawing.FontStyle.Bold)
        Me.LblJoints_Restrict.Location = New System.Drawing.Point(8, 7)
        Me.LblJoints_Restrict.Name = ResourceStrings.Lookup(-418950323)
        Me.LblJoints_Restrict.Size = New System.Drawing.Size(135, 13)
        Me.LblJoints_Restrict.TabIndex = 32
        Me.LblJoints_Restrict.Text = ResourceStrings.Lookup(-418943073)
        '
        'ErrorProviderElements
        '
        Me.ErrorProviderElements.ContainerControl = Me
        '
        'HelpProviderElements
        '
        Me.HelpProviderElements.HelpNamespace = ResourceStrings.Lookup(-418951361)
        '
        'FrmElements
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(715, 425)
        Me.Controls.Add(Me.BtnDeleteMaterial)
        Me.Controls.Add(Me.BtnCopyElement)
        Me.Controls.Add(Me.BtnNextElement)
        Me.Controls.Add(Me.TabControlElements)
        Me.Controls.Add(Me.LblVariousElement)
        Me.Controls.Add(Me.BtnCancelElement)
        Me.Controls.Add(Me.GridElements)
        Me.Font = New System.Drawing.Font(ResourceStrings.Lookup(-418952039), 8.25!)
        Me.HelpProviderElements.SetHelpKeyword(Me, ResourceStrings.Lookup(-418944898))
        Me.HelpProviderElements.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProviderElements.SetHelpString(Me, "")
        Me.Icon = CType(resources.GetObject(ResourceStrings.Lookup(-418952928)), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(585, 280)
        Me.Name = ResourceStrings.Lookup(-418944919)
        Me.HelpProviderElements.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ResourceStrings.Lookup(-418944933)
        CType(Me.TxtLengthElement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnDeleteLimitsI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridElements, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmenuEndElement.ResumeLayout(False)
        Me.TabControlElements.ResumeLayout(False)
        Me.TabElements.ResumeLayout(False)
        Me.TabElements.PerformLayout()
        Me.tabPageMaterialProperties.ResumeLayout(False)
        Me.tabPageMaterialProperties.PerformLayout()
        Me.TabPageVarious.ResumeLayout(False)
        Me.TabPageVarious.PerformLayout()
        Me.TabPageGeometry.ResumeLayout(False)
        Me.TabPageGeometry.PerformLayout()
        Me.tabPageSTFS.ResumeLayout(False)
        Me.tabPageSTFS.PerformLayout()
        Me.TabPageConstraints.ResumeLayout(False)
        Me.TabPageConstraints.PerformLayout()
        CType(Me.ErrorProviderElements, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BotonToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents BtnCancelElement As System.Windows.Forms.Button
    Friend WithEvents BtnAddElement As System.Windows.Forms.Button
    Friend WithEvents BtnDeleteElement As System.Windows.Forms.Button
    Friend WithEvents TxtYi As System.Windows.Forms.TextBox
    Friend WithEvents TxtXi As System.Windows.Forms.TextBox
    Friend WithEvents CmbMaterials As System.Windows.Forms.ComboBox
    Friend WithEvents CmbLimitsI As System.Windows.Forms.ComboBox
    Friend WithEvents ChkDX_JI As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDY_JI As System.Windows.Forms.CheckBox
    Friend WithEvents CmbLimitsJ As System.Windows.Forms.ComboBox
    Friend WithEvents CmbProfiles As System.Windows.Forms.ComboBox
    Friend WithEvents ChkMZ_JI As System.Windows.Forms.CheckBox
    Friend WithEvents BtnDeleteProfile As System.Windows.Forms.Button
    Friend WithEvents BtnAddProfile As System.Windows.Forms.Button
    Friend WithEvents ChkDY_I As System.Windows.Forms.CheckBox
    Friend WithEvents BtnAddLimitsJ As System.Windows.Forms.Button
    Friend WithEvents BtnAddLimitsI As System.Windows.Forms.Button
    Friend WithEvents TxtLengthElement As System.Windows.Forms.NumericUpDown
    Friend WithEvents BtnPreviousElement As System.Windows.Forms.Button
    Friend WithEvents BtnNextElement As System.Windows.Forms.Button
    Friend WithEvents Rb0 As System.Windows.Forms.RadioButton
    Friend WithEvents TxtCommentElement As System.Windows.Forms.TextBox
    Friend WithEvents RdbLinear As System.Windows.Forms.RadioButton
    Friend WithEvents TxtRotation As System.Windows.Forms.TextBox
    Friend WithEvents BtnAddMaterial As System.Windows.Forms.Button
    Friend WithEvents BtnDeleteMaterial As System.Windows.Forms.Button
    Friend WithEvents BtnCopyElement As System.Windows.Forms.Button
    Friend WithEvents BtnDeleteLimitsJ As System.Windows.Forms.Button
    Friend WithEvents BtnDeleteLimitsI As System.Windows.Forms.NumericUpDown
    Friend WithEvents TxtJi As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDescription As System.Windows.Forms.Label
    Friend WithEvents LblDescription As System.Windows.Forms.Label
    Friend WithEvents LblRightJoint As System.Windows.Forms.Label
    Friend WithEvents LblLeftJoint As System.Windows.Forms.Label
    Friend WithEvents GridElements As System.Windows.Forms.DataGridView
    Friend WithEvents LimitsJ As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents LimitsI As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Yi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Xi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DY_JI As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DX_JI As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents MZ_JI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Esbeltez_J As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fij As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FiD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmenuEndElement As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EndElementToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LblCommentElement As System.Windows.Forms.Label
    Friend WithEvents LblIndexElement As System.Windows.Forms.Label
    Friend WithEvents LblTypeElement As System.Windows.Forms.Label
    Friend WithEvents LblVariousElement As System.Windows.Forms.Label
    Friend WithEvents TabControlElements As System.Windows.Forms.TabControl
    Friend WithEvents TabElements As System.Windows.Forms.TabPage
    Friend WithEvents LblSymmetricElements As System.Windows.Forms.Label
    Friend WithEvents tabPageMaterialProperties As System.Windows.Forms.TabPage
    Friend WithEvents lblIndexDescription_Material As System.Windows.Forms.Label
    Friend WithEvents LineShape9 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape14 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents TabPageVarious As System.Windows.Forms.TabPage
    Friend WithEvents lblMemberStress As System.Windows.Forms.Label
    Friend WithEvents LblRotationOrder As System.Windows.Forms.Label
    Friend WithEvents LblRotationMode As System.Windows.Forms.Label
    Friend WithEvents RdbGirado As System.Windows.Forms.RadioButton
    Friend WithEvents ChkAlphaElement As System.Windows.Forms.RadioButton
    Friend WithEvents TabElementsGirados As System.Windows.Forms.ComboBox
    Friend WithEvents TabPageGeometry As System.Windows.Forms.TabPage
    Friend WithEvents LblSectionLengthElement As System.Windows.Forms.Label
    Friend WithEvents LblIndexMaterial As System.Windows.Forms.Label
    Friend WithEvents LblElement_d As System.Windows.Forms.Label
    Friend WithEvents LblElement_i As System.Windows.Forms.Label
    Friend WithEvents tabPageSTFS As System.Windows.Forms.TabPage
    Friend WithEvents LblTraction_Material As System.Windows.Forms.Label
    Friend WithEvents LblCompression_Material As System.Windows.Forms.Label
    Friend WithEvents TabPageConstraints As System.Windows.Forms.TabPage
    Friend WithEvents LblJoints_Restrict As System.Windows.Forms.Label
    Friend WithEvents ErrorProviderElements As System.Windows.Forms.ErrorProvider
    Friend WithEvents HelpProviderElements As System.Windows.Forms.HelpProvider

End Class

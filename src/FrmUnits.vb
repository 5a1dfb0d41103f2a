#Region " Imports "

Imports PelsaNex.UnitSystemModule

#End Region ' Imports

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmUnits
    Inherits System.Windows.Forms.Form

#Region " Fields "

    ' ** Declarations
    Private _components As System.ComponentModel.IContainer

#Region " Controls Fields "

    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

    Friend WithEvents txtDensity As System.Windows.Forms.ComboBox
    Friend WithEvents txtElasticModulus As System.Windows.Forms.ComboBox
    Friend WithEvents txtArea As System.Windows.Forms.ComboBox
    Friend WithEvents txtCoordinates As System.Windows.Forms.ComboBox
    Friend WithEvents txtMomentOfInertia As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtAcceleration As System.Windows.Forms.ComboBox
    Friend WithEvents TxT_dposy As System.Windows.Forms.Label
    Friend WithEvents txtDistributedLoad As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtStiffness As System.Windows.Forms.ComboBox
    Friend WithEvents label_h As System.Windows.Forms.Label
    Friend WithEvents txtMoment As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAngle As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDeformation As System.Windows.Forms.ComboBox

    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents nudMoment As System.Windows.Forms.NumericUpDown

    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents nudMass As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents nudVolume As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudCoordinates As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDeformation As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtSectionDimensions As System.Windows.Forms.ComboBox

    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtForce As System.Windows.Forms.ComboBox
    Friend WithEvents nudForce As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtLength As System.Windows.Forms.ComboBox
    Friend WithEvents Label61 As System.Windows.Forms.Label

    Friend WithEvents nudLength As System.Windows.Forms.NumericUpDown

    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents txtVolume As System.Windows.Forms.ComboBox
    Friend WithEvents txtMass As System.Windows.Forms.ComboBox
    Friend WithEvents nudAcceleration As System.Windows.Forms.NumericUpDown

#End Region ' Controls Fields

#Region " Nested Structures Controls Fields "

    ' * Nested Structures' controls
    Friend WithEvents nudAngle As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDistributedLoad As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudStiffness As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudSectionDimensions As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMomentOfInertia As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudArea As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudElasticModulus As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDensity As System.Windows.Forms.NumericUpDown

#End Region ' Nested Structures Controls Fields

#Region " Current Work Mode - Display Options Controls Fields "

    ' * Current Work Mode, its components and Display Options
    Friend WithEvents Radio_step As System.Windows.Forms.GroupBox
    ' Current Mode
    Friend WithEvents Custom_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents MetricoImperial_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents rdDefaultUnits As System.Windows.Forms.RadioButton
    Friend WithEvents rdImperialUnits As System.Windows.Forms.RadioButton
    ' Display Options
    Friend WithEvents Pannello_basso As System.Windows.Forms.Panel
    Friend WithEvents rdSIUnits As System.Windows.Forms.RadioButton
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label

#End Region ' Current Work Mode - Display Options Controls Fields

    ' * OK Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    ' * To show info of each displayed object
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ' * Cancel Settings Button
    Friend WithEvents btn_UnitDelete As System.Windows.Forms.Button
    ' * Save Settings CheckBox
    Friend WithEvents rdAlwaysDisplay As System.Windows.Forms.CheckBox
    Friend WithEvents btn_UnitAdd As System.Windows.Forms.Button
    Friend WithEvents nudRotation As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtRotation As System.Windows.Forms.ComboBox
    Friend WithEvents nudRotationalStiffness As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtRotationalStiffness As System.Windows.Forms.ComboBox

    ' * Help
    Friend WithEvents UnitsHelpProvider As System.Windows.Forms.HelpProvider

    ''' <summary>
    ''' Starts True before any control exists. The constructor shown here does not change it.
    ''' </summary>
    Private _initializing As Boolean = True

    ''' <summary>
    ''' Public, so code outside the form can raise it around its own changes to control values. The
    ''' constructor always leaves it False once the form is built.
    ''' </summary>
    Public DoNotUpdateSettingsFromControls As Boolean
    ''' <summary>
    ''' Starts True and is not changed by the constructor. It is still True when the form first
    ''' appears unless other code resets it.
    ''' </summary>
    Public JustLoadedForm As Boolean = True

#End Region ' Fields

#Region " Constructors "

    ''' <summary>
    ''' Controls are built and the lists are filled while DoNotUpdateSettingsFromControls is True,
    ''' so any code that checks the flag sees True for that whole time. Events raised by setting
    ''' initial values and items are then not meant to write back into the settings.
    ''' </summary>
    Public Sub New()

        ' ** This call is required by the designer
        DoNotUpdateSettingsFromControls = True

        InitializeComponent()

        ' ** Add any initialization after the InitializeComponent() call.
        ' * Populate ComboBoxes from implemented units
        PopulateComboBoxes()

        ' Cleared only after PopulateComboBoxes has returned, so the filled lists and initial
        ' control values are in place before updates from the controls are allowed. Moving this
        ' above PopulateComboBoxes would let the filling count as user edits.
        DoNotUpdateSettingsFromControls = False

    End Sub

#End Region ' Constructors

End Class ' FrmUnits

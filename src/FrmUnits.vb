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

    Private _captionLabel1 As System.Windows.Forms.Label
    Private _captionLabel2 As System.Windows.Forms.Label
    Private _captionLabel3 As System.Windows.Forms.Label
    Private _captionLabel4 As System.Windows.Forms.Label

    Private _comboBox1 As System.Windows.Forms.ComboBox
    Private _comboBox2 As System.Windows.Forms.ComboBox
    Private _comboBox3 As System.Windows.Forms.ComboBox
    Private _comboBox4 As System.Windows.Forms.ComboBox
    Private _comboBox5 As System.Windows.Forms.ComboBox
    Private _captionLabel5 As System.Windows.Forms.Label
    Private _comboBox6 As System.Windows.Forms.ComboBox
    Private _captionLabel6 As System.Windows.Forms.Label
    Private _comboBox7 As System.Windows.Forms.ComboBox
    Private _captionLabel7 As System.Windows.Forms.Label
    Private _comboBox8 As System.Windows.Forms.ComboBox
    Private _captionLabel8 As System.Windows.Forms.Label
    Private _comboBox9 As System.Windows.Forms.ComboBox
    Private _captionLabel9 As System.Windows.Forms.Label
    Private _comboBox10 As System.Windows.Forms.ComboBox
    Private _captionLabel10 As System.Windows.Forms.Label
    Private _comboBox11 As System.Windows.Forms.ComboBox

    Private _captionLabel11 As System.Windows.Forms.Label
    Private _numericUpDown1 As System.Windows.Forms.NumericUpDown

    Private _captionLabel12 As System.Windows.Forms.Label
    Private _numericUpDown2 As System.Windows.Forms.NumericUpDown
    Private _captionLabel13 As System.Windows.Forms.Label
    Private _numericUpDown3 As System.Windows.Forms.NumericUpDown
    Private _numericUpDown4 As System.Windows.Forms.NumericUpDown
    Private _numericUpDown5 As System.Windows.Forms.NumericUpDown
    Private _comboBox12 As System.Windows.Forms.ComboBox

    Private _captionLabel14 As System.Windows.Forms.Label
    Private _comboBox13 As System.Windows.Forms.ComboBox
    Private _numericUpDown6 As System.Windows.Forms.NumericUpDown
    Private _captionLabel15 As System.Windows.Forms.Label
    Private _comboBox14 As System.Windows.Forms.ComboBox
    Private _captionLabel16 As System.Windows.Forms.Label

    Private _numericUpDown7 As System.Windows.Forms.NumericUpDown

    Private _captionLabel17 As System.Windows.Forms.Label
    Private _captionLabel18 As System.Windows.Forms.Label
    Private _captionLabel19 As System.Windows.Forms.Label
    Private _comboBox15 As System.Windows.Forms.ComboBox
    Private _comboBox16 As System.Windows.Forms.ComboBox
    Private _numericUpDown8 As System.Windows.Forms.NumericUpDown

#End Region ' Controls Fields

#Region " Nested Structures Controls Fields "

    ' * Nested Structures' controls
    Private _numericUpDown9 As System.Windows.Forms.NumericUpDown
    Private _numericUpDown10 As System.Windows.Forms.NumericUpDown
    Private _numericUpDown11 As System.Windows.Forms.NumericUpDown
    Private _numericUpDown12 As System.Windows.Forms.NumericUpDown
    Private _numericUpDown13 As System.Windows.Forms.NumericUpDown
    Private _numericUpDown14 As System.Windows.Forms.NumericUpDown
    Private _numericUpDown15 As System.Windows.Forms.NumericUpDown
    Private _numericUpDown16 As System.Windows.Forms.NumericUpDown

#End Region ' Nested Structures Controls Fields

#Region " Current Work Mode - Display Options Controls Fields "

    ' * Current Work Mode, its components and Display Options
    Private _optionGroupBox As System.Windows.Forms.GroupBox
    ' Current Mode
    Private _optionRadioButton1 As System.Windows.Forms.RadioButton
    Private _optionRadioButton2 As System.Windows.Forms.RadioButton
    Private _optionRadioButton3 As System.Windows.Forms.RadioButton
    Private _optionRadioButton4 As System.Windows.Forms.RadioButton
    ' Display Options
    Private _optionPanel As System.Windows.Forms.Panel
    Private _optionRadioButton5 As System.Windows.Forms.RadioButton
    Private _captionLabel20 As System.Windows.Forms.Label
    Private _captionLabel21 As System.Windows.Forms.Label
    Private _captionLabel22 As System.Windows.Forms.Label

#End Region ' Current Work Mode - Display Options Controls Fields

    ' * OK Button
    Private _button1 As System.Windows.Forms.Button
    ' * To show info of each displayed object
    Private _toolTip As System.Windows.Forms.ToolTip
    ' * Cancel Settings Button
    Private _button2 As System.Windows.Forms.Button
    ' * Save Settings CheckBox
    Private _checkBox As System.Windows.Forms.CheckBox
    Private _button3 As System.Windows.Forms.Button
    Private _numericUpDown17 As System.Windows.Forms.NumericUpDown
    Private _captionLabel23 As System.Windows.Forms.Label
    Private _comboBox17 As System.Windows.Forms.ComboBox
    Private _numericUpDown18 As System.Windows.Forms.NumericUpDown
    Private _captionLabel24 As System.Windows.Forms.Label
    Private _comboBox18 As System.Windows.Forms.ComboBox

    ' * Help
    Private _helpProvider As System.Windows.Forms.HelpProvider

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

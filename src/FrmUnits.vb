' Defines a Windows Forms dialog made of labels, combo boxes, numeric up-downs, radio buttons,
' buttons, a tooltip and a help provider, along with a constructor that builds and fills them. The
' constructor raises the public DoNotUpdateSettingsFromControls flag, calls InitializeComponent to
' create the controls, fills the combo boxes through PopulateComboBoxes, and then lowers the flag.
' Importing PelsaNex.UnitSystemModule lets that module's members be used here without
' qualification.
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

    ''' <summary>
    ''' WithEvents on each control field lets methods with Handles clauses attach to that control's
    ''' events, and Friend lets other code in the same assembly reach the controls directly.
    ''' </summary>
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

    ''' <summary>
    ''' These ComboBox fields are the kind of control the constructor's PopulateComboBoxes step
    ''' fills, so their item lists exist only after construction finishes.
    ''' </summary>
    Friend WithEvents TxT_ninch As System.Windows.Forms.ComboBox
    Friend WithEvents TxT_osp As System.Windows.Forms.ComboBox
    Friend WithEvents TxT_disp As System.Windows.Forms.ComboBox
    Friend WithEvents TxT_gdl As System.Windows.Forms.ComboBox
    Friend WithEvents TxT_ccls As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TxT_dposx As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Unlike the TxT_ fields around it, TxT_dposy is declared as a Label, so it carries display
    ''' text rather than a selectable list.
    ''' </summary>
    Friend WithEvents TxT_dposy As System.Windows.Forms.Label
    Friend WithEvents TxT_l As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxT_h As System.Windows.Forms.ComboBox
    Friend WithEvents label_h As System.Windows.Forms.Label
    Friend WithEvents TxT_b As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxT_t As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxT_tw As System.Windows.Forms.ComboBox

    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown fields keep their value clamped between their Minimum and Maximum properties.
    ''' </summary>
    Friend WithEvents TxT_div As System.Windows.Forms.NumericUpDown

    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents TxT_nstiff As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents TxT_h_sx As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumStep As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumRight8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TxT_lbw As System.Windows.Forms.ComboBox

    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Txt_Dir_x As System.Windows.Forms.ComboBox
    Friend WithEvents TxT_dposy_sx As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Txt_Dir_y As System.Windows.Forms.ComboBox
    Friend WithEvents Label61 As System.Windows.Forms.Label

    Friend WithEvents NumRight5 As System.Windows.Forms.NumericUpDown

    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents TxT_dposy_a1 As System.Windows.Forms.ComboBox
    Friend WithEvents TxT_dposy_a2 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Label88 is declared as a NumericUpDown, not a Label, and the same holds for Label90 and
    ''' Label92 below, so code must use Value rather than Text for them.
    ''' </summary>
    Friend WithEvents Label88 As System.Windows.Forms.NumericUpDown

#End Region ' Controls Fields

#Region " Nested Structures Controls Fields "

    ' * Nested Structures' controls
    Friend WithEvents Label90 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TxT_dposy_sx_inf As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label92 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TxT_dposy_sx_inf2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TxT_dposy_a1_inf As System.Windows.Forms.NumericUpDown
    Friend WithEvents TxT_dposy_sx_inf3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TxT_dposy_a1_inf2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TxT_dposy_a1_inf3 As System.Windows.Forms.NumericUpDown

#End Region ' Nested Structures Controls Fields

#Region " Current Work Mode - Display Options Controls Fields "

    ' * Current Work Mode, its components and Display Options
    Friend WithEvents Radio_step As System.Windows.Forms.GroupBox
    ' Current Mode
    Friend WithEvents Radio_symm As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' RadioButtons that share a container are mutually exclusive in Windows Forms, so checking one
    ''' of these clears the others in the same container.
    ''' </summary>
    Friend WithEvents Radio_el_center As System.Windows.Forms.RadioButton
    Friend WithEvents Radio_el_top_right As System.Windows.Forms.RadioButton
    Friend WithEvents Radio_el_bottom_right As System.Windows.Forms.RadioButton
    ' Display Options
    Friend WithEvents Pannello_basso As System.Windows.Forms.Panel
    Friend WithEvents Radio_el_bottom_left As System.Windows.Forms.RadioButton
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label

#End Region ' Current Work Mode - Display Options Controls Fields

    ' * OK Button
    Friend WithEvents btn_UnitApply As System.Windows.Forms.Button
    ' * To show info of each displayed object
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ' * Cancel Settings Button
    Friend WithEvents btn_UnitDelete As System.Windows.Forms.Button
    ' * Save Settings CheckBox
    Friend WithEvents Check_symm As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' btn_UnitAdd joins the apply and delete buttons declared above, and each raises Click through
    ''' its WithEvents field.
    ''' </summary>
    Friend WithEvents btn_UnitAdd As System.Windows.Forms.Button
    Friend WithEvents txt_nchunks As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Txt_Dir_y_stiff As System.Windows.Forms.ComboBox
    Friend WithEvents TxT_dposy_sx_inf_sx As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Txt_Dir_z As System.Windows.Forms.ComboBox

    ' * Help
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    ''' <summary>
    ''' _initializing starts True, and nothing shown here sets it to False.
    ''' </summary>
    Private _initializing As Boolean = True

    ''' <summary>
    ''' This flag defaults to False and is Public, so other code can raise it too; the constructor
    ''' holds it True only while controls are created and filled.
    ''' </summary>
    Public DoNotUpdateSettingsFromControls As Boolean
    ''' <summary>
    ''' JustLoadedForm starts True, and the constructor leaves it unchanged, so clearing it falls to
    ''' other code.
    ''' </summary>
    Public JustLoadedForm As Boolean = True

#End Region ' Fields

#Region " Constructors "

    ''' <summary>
    ''' InitializeComponent must run before PopulateComboBoxes, because the combo box fields are
    ''' Nothing until it creates them.
    ''' </summary>
    Public Sub New()

        ' ** This call is required by the designer
        DoNotUpdateSettingsFromControls = True

        InitializeComponent()

        ' ** Add any initialization after the InitializeComponent() call.
        ' * Populate ComboBoxes from implemented units
        PopulateComboBoxes()

        ' Lowering the flag only after both steps means any code that checks it sees True for the
        ' whole build-and-fill sequence.
        DoNotUpdateSettingsFromControls = False

    End Sub

#End Region ' Constructors

End Class ' FrmUnits

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmElements
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' None of these controls is declared WithEvents, so no Handles clause can name them; their
    ''' events have to be wired with AddHandler.
    ''' </summary>
    Private _toolTip As System.Windows.Forms.ToolTip
    Private _firstButton As System.Windows.Forms.Button
    ''' <summary>
    ''' _elementGrid is the DataGridView declared here; the DataGridView*Column fields at the end of
    ''' the list show only once they are added to a grid's Columns collection, in the order they
    ''' were added.
    ''' </summary>
    Private _elementGrid As System.Windows.Forms.DataGridView
    Private _secondButton As System.Windows.Forms.Button
    Private _thirdButton As System.Windows.Forms.Button
    Private _firstLabel As System.Windows.Forms.Label
    Private _secondLabel As System.Windows.Forms.Label
    Private _firstTextBox As System.Windows.Forms.TextBox
    Private _thirdLabel As System.Windows.Forms.Label
    Private _secondTextBox As System.Windows.Forms.TextBox
    Private _fourthLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' A ComboBox's SelectedIndex is -1 while nothing is selected, so code reading SelectedItem has
    ''' to allow for Nothing.
    ''' </summary>
    Private _firstComboBox As System.Windows.Forms.ComboBox
    Private _secondComboBox As System.Windows.Forms.ComboBox
    Private _fifthLabel As System.Windows.Forms.Label
    Private _firstCheckBox As System.Windows.Forms.CheckBox
    Private _secondCheckBox As System.Windows.Forms.CheckBox
    Private _sixthLabel As System.Windows.Forms.Label
    Private _thirdComboBox As System.Windows.Forms.ComboBox
    Private _fourthComboBox As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A ContextMenuStrip opens only when it is assigned to a control's ContextMenuStrip property
    ''' or shown explicitly, and a ToolStripMenuItem such as _contextMenuItem or _secondMenuItem
    ''' appears only while it sits in a strip's Items collection.
    ''' </summary>
    Private _contextMenu As System.Windows.Forms.ContextMenuStrip
    Private _contextMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private _thirdCheckBox As System.Windows.Forms.CheckBox
    Private _fourthButton As System.Windows.Forms.Button
    Private _fifthButton As System.Windows.Forms.Button
    Private _fourthCheckBox As System.Windows.Forms.CheckBox
    Private _sixthButton As System.Windows.Forms.Button
    ''' <summary>
    ''' The six TabPage fields appear as tabs only after they are added to _tabControl.TabPages, and
    ''' the tab order follows that collection's order.
    ''' </summary>
    Private _tabControl As System.Windows.Forms.TabControl
    Private _firstTabPage As System.Windows.Forms.TabPage
    Private _seventhLabel As System.Windows.Forms.Label
    Private _secondTabPage As System.Windows.Forms.TabPage
    Private _eighthLabel As System.Windows.Forms.Label
    Private _thirdTabPage As System.Windows.Forms.TabPage
    Private _seventhButton As System.Windows.Forms.Button
    Private _ninthLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' The ErrorProvider shows its icon beside a control only after SetError is called for that
    ''' control.
    ''' </summary>
    Private _errorProvider As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' A NumericUpDown's Value is a Decimal kept between Minimum and Maximum; assigning a value
    ''' outside that range in code throws ArgumentOutOfRangeException.
    ''' </summary>
    Private _firstNumericUpDown As System.Windows.Forms.NumericUpDown
    Private _tenthLabel As System.Windows.Forms.Label
    Private _eighthButton As System.Windows.Forms.Button
    Private _eleventhLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' The HelpProvider supplies help for a control only after that control is registered with it,
    ''' for example through SetHelpString.
    ''' </summary>
    Private _helpProvider As System.Windows.Forms.HelpProvider
    Private _ninthButton As System.Windows.Forms.Button
    Private _secondMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private _twelfthLabel As System.Windows.Forms.Label
    Private _thirteenthLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Radio buttons in the same parent container exclude each other automatically, so this pair
    ''' behaves as one choice only while both share a container.
    ''' </summary>
    Private _firstRadioButton As System.Windows.Forms.RadioButton
    Private _fifthTextBox As System.Windows.Forms.TextBox
    Private _secondRadioButton As System.Windows.Forms.RadioButton
    Private _sixthTextBox As System.Windows.Forms.TextBox
    Private _tenthButton As System.Windows.Forms.Button
    Private _fourteenthLabel As System.Windows.Forms.Label
    Private _secondNumericUpDown As System.Windows.Forms.NumericUpDown
    Private _fifteenthLabel As System.Windows.Forms.Label
    Private _fourthTabPage As System.Windows.Forms.TabPage
    Private _fifthTabPage As System.Windows.Forms.TabPage
    Private _sixthTabPage As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A LineShape only draws while it sits in a ShapeContainer's Shapes collection, so the two
    ''' fields go together.
    ''' </summary>
    Private _shapeContainer As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    ''' <summary>
    ''' The ShapeContainer is itself a control, so the line appears only while the container sits in
    ''' the form's or a panel's Controls collection.
    ''' </summary>
    Private _lineShape As Microsoft.VisualBasic.PowerPacks.LineShape
    ''' <summary>
    ''' From here on the types are written unqualified, which compiles only while
    ''' System.Windows.Forms is imported for the project.
    ''' </summary>
    Private _eleventhButton As Button
    Private _twelfthButton As Button
    Private _sixteenthLabel As Label
    Private _thirteenthButton As Button
    Private _seventeenthLabel As Label
    ''' <summary>
    ''' Like the earlier pair, these two radio buttons exclude each other only while they share a
    ''' parent container.
    ''' </summary>
    Private _thirdRadioButton As RadioButton
    Private _fourthRadioButton As RadioButton
    Private _fifthComboBox As ComboBox
    Private _eighteenthLabel As Label
    Private _fifthCheckBox As CheckBox
    Private _nineteenthLabel As Label
    Private _twentiethLabel As Label
    ''' <summary>
    ''' A DataGridViewComboBoxColumn raises the grid's DataError event when a cell holds a value
    ''' missing from the column's Items or DataSource.
    ''' </summary>
    Private _firstComboColumn As DataGridViewComboBoxColumn
    Private _secondComboColumn As DataGridViewComboBoxColumn
    Private _firstTextColumn As DataGridViewTextBoxColumn
    Private _secondTextColumn As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Cells in a DataGridViewCheckBoxColumn hold Boolean values unless the column's ThreeState
    ''' property is set.
    ''' </summary>
    Private _firstCheckColumn As DataGridViewCheckBoxColumn
    Private _secondCheckColumn As DataGridViewCheckBoxColumn
    Private _thirdTextColumn As DataGridViewTextBoxColumn
    Private _fourthTextColumn As DataGridViewTextBoxColumn
    Private _fifthTextColumn As DataGridViewTextBoxColumn
    Private _sixthTextColumn As DataGridViewTextBoxColumn

    ''' <summary>
    ''' This field starts as Nothing and is set only by assignment, so any code that reads it must
    ''' allow for Nothing.
    ''' </summary>
    Private _cellTextBeforeEdit As String

    ''' <summary>
    ''' Every control field above stays Nothing until InitializeComponent runs, so any setup that
    ''' touches them must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class

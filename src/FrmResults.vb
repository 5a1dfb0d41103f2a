' Declares a results window as a Windows Forms form that holds fields for its tabs, grids, grid
' columns, labels, buttons, check boxes, radio buttons and picture boxes, plus public fields other
' code can read or write. The constructor raises the JustLoadedForm flag and then calls
' InitializeComponent, so the flag is already True while that call runs. Column text, the
' validated integer and the error flag are plain public fields with no checks, so whatever code
' sets them decides their meaning and order.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmResults
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds an IContainer, the type the forms designer uses to group components that need
    ''' disposing along with the form.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

    Private _tabNodes As TabPage
    Private _nodesGrid As DataGridView
    Private _tabElements As TabPage
    Private _elementsGrid As DataGridView
    Private _resultsTabs As TabControl

    Private _tabReactions As TabPage

    Private _reactionsGrid As DataGridView

    Private _gridContextMenu As ContextMenuStrip
    Private _copyMenuItem As ToolStripMenuItem
    Private _headerLabel As Label

    Private _tabNotes As TabPage
    Private _notesBox As RichTextBox
    Private _printButton As Button
    Private _exportButton As Button

    Private _resultsToolTip As ToolTip
    Private _nodesLabel As Label
    Private _elementsLabel As Label
    Private _reactionsLabel As Label
    Private _equilibriumLabel As Label
    Private _stepLabel As Label
    Private _valueLabel As Label
    Private _unitLabel As Label

    Private _okButton As Button
    Private _cancelButton As Button
    Private _showNodesRadio As RadioButton
    Private _showElementsRadio As RadioButton

    Private _displayOption1Check As CheckBox
    Private _displayOption2Check As CheckBox
    Private _displayOption3Check As CheckBox

    Private _logoPictureBox As PictureBox

    Private _statusLabel As Label
    Private _headerPictureBox As PictureBox
    Private _footerPictureBox As PictureBox

    Private _infoPictureBox As PictureBox
    Private _radioAllResults As RadioButton
    Private _radioSelectedResults As RadioButton

    Private _leftPanel As Panel
    Private _rightPanel As Panel
    Private _iconList As ImageList

    Private _zoomInButton As Button
    Private _zoomOutButton As Button
    Private _fitButton As Button
    Private _resetViewButton As Button

    Private _showLoadsCheck As CheckBox
    Private _showSupportsCheck As CheckBox
    Private _showMembersCheck As CheckBox
    Private _showLabelsCheck As CheckBox
    Private _showGridCheck As CheckBox
    Private _showAxesCheck As CheckBox
    Private _inputLabel As Label
    Private _valueTextBox As TextBox
    Private _errorProvider As System.Windows.Forms.ErrorProvider
    Private _helpProvider As HelpProvider
    Private _applyButton As Button
    Private _scaleLabel As System.Windows.Forms.Label
    Private _scalePictureBox As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' The node grid's three text columns, one field per column.
    ''' </summary>
    Private _nodeIdColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private _nodeXColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private _nodeYColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private _pictureBox As System.Windows.Forms.PictureBox
    Private _footerLabel As System.Windows.Forms.Label
    Private _captionLabel As System.Windows.Forms.Label
    Private _unitsLabel As System.Windows.Forms.Label
    Private _totalLabel As System.Windows.Forms.Label
    Private _summaryLabel As System.Windows.Forms.Label
    Private _refreshButton As System.Windows.Forms.Button
    ''' <summary>
    ''' The element grid's four text columns, one field per column.
    ''' </summary>
    Private _elemIdColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private _elemStartColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private _elemEndColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private _elemPropertyColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Private _reactionTotalLabel As Label
    Private _copyButton As Button
    Private _closeButton As Button
    ''' <summary>
    ''' The reaction grid's three text columns, one field per column.
    ''' </summary>
    Private _reactionNodeColumn As DataGridViewTextBoxColumn
    Private _reactionFxColumn As DataGridViewTextBoxColumn
    Private _reactionFyColumn As DataGridViewTextBoxColumn

    ''' <summary>
    ''' Public and left False until the constructor sets it True before InitializeComponent; nothing
    ''' shown clears it again.
    ''' </summary>
    Public JustLoadedForm As Boolean
    ''' <summary>
    ''' Twelve public strings in four groups of three, numbered by column, for the node, element,
    ''' reaction and global equilibrium views; they start as Nothing until other code assigns them.
    ''' </summary>
    Public NodeDisplCol0Text As String
    Public NodeDisplCol1Text As String
    Public NodeDisplCol2Text As String
    Public ElemCol1Text As String
    Public ElemCol2Text As String
    Public ElemCol3Text As String
    Public ReactionsCol0Text As String
    Public ReactionsCol1Text As String
    Public ReactionsCol2Text As String
    Public GlobalEquilCol0Text As String
    Public GlobalEquilCol1Text As String
    Public GlobalEquilCol2Text As String

    ''' <summary>
    ''' Paired with ErrorInTxt; both start at their defaults, 0 and False, and nothing shown sets
    ''' them.
    ''' </summary>
    Public ValidatedTxtValue As Integer
    Public ErrorInTxt As Boolean


    Public Sub New()

        ' Set before InitializeComponent so the flag is already True during component setup, not
        ' only after it.
        JustLoadedForm = True
        ' This call is required by the designer.
        InitializeComponent()

    End Sub

End Class

' Declares the form's canvas, toolbar, option, layer and status controls as WithEvents fields, so
' any Handles clause in FrmMain can bind to their events, and adds a private parameterless
' delegate type.
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field here is WithEvents, so assigning a new control to it detaches Handles-bound
    ''' handlers from the previous instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents CanvasPanel As System.Windows.Forms.Panel
    Friend WithEvents ActionButton As System.Windows.Forms.Button
    Friend WithEvents CanvasXLabel As System.Windows.Forms.Label
    Friend WithEvents CanvasYLabel As System.Windows.Forms.Label
    Friend WithEvents CanvasZoomLabel As System.Windows.Forms.Label
    Friend WithEvents FitButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FullScreenButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ExitFullScreenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowGridCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SnapCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ShowBoundsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents HintLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown exposes its Value as a Decimal, so reading the tolerance as an Integer or
    ''' Double needs an explicit conversion.
    ''' </summary>
    Friend WithEvents SnapToleranceNumeric As System.Windows.Forms.NumericUpDown
    Friend WithEvents LoopCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PauseCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents LayersGroup As System.Windows.Forms.GroupBox
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DebugCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents OptionCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents StatusLabelExtra As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PreviousButton As System.Windows.Forms.Button
    Friend WithEvents ClearSelectionButton As System.Windows.Forms.Button
    Friend WithEvents HighlightCheck As System.Windows.Forms.CheckBox
    Friend WithEvents GridLabelsCheck As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Takes no arguments and returns nothing; being Private, it can be named only inside FrmMain.
    ''' </summary>
    Private Delegate Sub DisposeCallback()
End Class

Partial Public Class FrmMain
    Inherits Form

    ''' <summary>
    ''' WithEvents lets methods with a Handles clause naming these fields receive their controls'
    ''' events; assigning a different control to a field moves those handlers to the new instance,
    ''' and setting it to Nothing detaches them.
    ''' </summary>
    Friend WithEvents landscapeIconPicture As PictureBox
    Friend WithEvents paperSizeIconPicture As PictureBox
    Friend WithEvents printPreviewPicture As PictureBox
    Friend WithEvents headerFooterGroup As GroupBox
    Friend WithEvents headerIconPicture As PictureBox
    Friend WithEvents headerTextLabel As Label
    Friend WithEvents footerTextLabel As Label
    Friend WithEvents pageNumberLabel As Label
    Friend WithEvents footerIconPicture As PictureBox
    Friend WithEvents pageNumberIconPicture As PictureBox
    Friend WithEvents printApplyButton As Button
    Friend WithEvents printNowButton As Button
    Friend WithEvents zoomTabPage As TabPage
    Friend WithEvents zoomLimitsGroup As GroupBox
    Friend WithEvents zoomMinLabel As Label
    Friend WithEvents zoomMaxLabel As Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal kept within Minimum and Maximum, so handlers reading these
    ''' settings must convert it explicitly.
    ''' </summary>
    Friend WithEvents zoomMinNumeric As NumericUpDown
    ''' <summary>
    ''' These declarations do not tie this control's range to zoomMinNumeric, so any ordering
    ''' between the two limits has to be kept where their values are set or read.
    ''' </summary>
    Friend WithEvents zoomMaxNumeric As NumericUpDown
    Friend WithEvents zoomStepGroup As GroupBox
    Friend WithEvents zoomStepNumeric As NumericUpDown
    Friend WithEvents zoomStepLabel As Label
    Friend WithEvents zoomWheelGroup As GroupBox
    Friend WithEvents zoomWheelNumeric As NumericUpDown
    Friend WithEvents zoomWheelLabel As Label
    Friend WithEvents zoomAnimLabel As Label
    Friend WithEvents zoomAnimNumeric As NumericUpDown
    Friend WithEvents zoomPanNumeric As NumericUpDown
    Friend WithEvents panLabel As Label
    Friend WithEvents panStepNumeric As NumericUpDown
    Friend WithEvents rotateLabel As Label
    Friend WithEvents mirrorLabel As Label
    Friend WithEvents rotateStepNumeric As NumericUpDown
    Friend WithEvents zoomResetButton As Button
    Friend WithEvents advancedTabPage As TabPage
    Friend WithEvents advancedResetButton As Button
    Friend WithEvents advancedApplyButton As Button
    Friend WithEvents toleranceGroup As GroupBox
    ''' <summary>
    ''' In Windows Forms, radio buttons in the same container uncheck each other automatically, so
    ''' if both sit in toleranceGroup, only one of the absolute and relative modes can be checked at
    ''' a time.
    ''' </summary>
    Friend WithEvents toleranceAbsoluteRadio As RadioButton
    Friend WithEvents toleranceRelativeRadio As RadioButton
End Class

Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents backgroundSolidRadio As RadioButton
    Friend WithEvents backgroundGradientRadio As RadioButton
    Friend WithEvents gridColorGroup As GroupBox
    Friend WithEvents gridColorPreview As PictureBox
    Friend WithEvents gridSolidRadio As RadioButton
    Friend WithEvents gridDashedRadio As RadioButton
    Friend WithEvents selectionColorGroup As GroupBox
    Friend WithEvents selectionColorPreview As PictureBox
    Friend WithEvents selectionSolidRadio As RadioButton
    Friend WithEvents selectionOutlineRadio As RadioButton
    Friend WithEvents labelColorGroup As GroupBox
    Friend WithEvents labelColorPreview As PictureBox
    Friend WithEvents labelSolidRadio As RadioButton
    Friend WithEvents labelOutlineRadio As RadioButton
    Friend WithEvents printOptionsGroup As GroupBox
    Friend WithEvents printBorderCheck As CheckBox
    Friend WithEvents printHeaderCheck As CheckBox
    Friend WithEvents printFooterCheck As CheckBox
    Friend WithEvents printGridCheck As CheckBox
    Friend WithEvents printTabPage As TabPage
    Friend WithEvents printResetButton As Button
    Friend WithEvents pageMarginsGroup As GroupBox
    Friend WithEvents marginTopNumeric As NumericUpDown
    Friend WithEvents marginTopLabel As Label
    Friend WithEvents marginBottomNumeric As NumericUpDown
    Friend WithEvents marginBottomLabel As Label
    Friend WithEvents marginLeftNumeric As NumericUpDown
    Friend WithEvents marginPreviewPicture As PictureBox
    Friend WithEvents marginLeftLabel As Label
    Friend WithEvents marginRightLabel As Label
    Friend WithEvents paperSizeLabel As Label
    Friend WithEvents orientationLabel As Label
    Friend WithEvents orientationPicture As PictureBox
    Friend WithEvents paperPreviewPicture As PictureBox
    Friend WithEvents paperGroup As GroupBox
    Friend WithEvents paperWidthLabel As Label
    Friend WithEvents paperIconPicture As PictureBox
    Friend WithEvents portraitIconPicture As PictureBox
    Friend WithEvents paperNameLabel As Label
    Friend WithEvents paperHeightLabel As Label
    Friend WithEvents paperInfoLabel As Label
    Friend WithEvents unitsLabel As Label
End Class

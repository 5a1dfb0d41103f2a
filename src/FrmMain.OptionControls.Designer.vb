Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents groupMode As System.Windows.Forms.GroupBox
    Friend WithEvents labelMode As System.Windows.Forms.Label
    Friend WithEvents precisionFixedRadio As System.Windows.Forms.RadioButton
    Friend WithEvents precisionFloatRadio As System.Windows.Forms.RadioButton
    Friend WithEvents decimalPlacesNumeric As System.Windows.Forms.NumericUpDown
    Friend WithEvents decimalPlacesLabel As System.Windows.Forms.Label
    Friend WithEvents numericSecond As System.Windows.Forms.NumericUpDown
    Friend WithEvents labelSecond As System.Windows.Forms.Label
    Friend WithEvents angleToleranceNumeric As System.Windows.Forms.NumericUpDown
    Friend WithEvents angleToleranceLabel As System.Windows.Forms.Label
    Friend WithEvents gridSizeNumeric As System.Windows.Forms.NumericUpDown
    Friend WithEvents gridSizeLabel As System.Windows.Forms.Label
    Friend WithEvents autoSaveIntervalNumeric As System.Windows.Forms.NumericUpDown
    Friend WithEvents autoSaveLabel As System.Windows.Forms.Label
    Friend WithEvents numericSixth As System.Windows.Forms.NumericUpDown
    Friend WithEvents labelSixth As System.Windows.Forms.Label
    Friend WithEvents buttonApply As System.Windows.Forms.Button
    Friend WithEvents autoSaveCheck As System.Windows.Forms.CheckBox
    Friend WithEvents backupCheck As System.Windows.Forms.CheckBox
    Friend WithEvents imageListSmall As System.Windows.Forms.ImageList
    Friend WithEvents imageListLarge As System.Windows.Forms.ImageList
    Friend WithEvents groupImages As System.Windows.Forms.GroupBox
    Friend WithEvents iconPreview As System.Windows.Forms.PictureBox
    Friend WithEvents iconLabel As System.Windows.Forms.Label
    Friend WithEvents groupPreview As System.Windows.Forms.GroupBox
    Friend WithEvents pictureImageTwo As System.Windows.Forms.PictureBox
    Friend WithEvents labelImageTwo As System.Windows.Forms.Label
    Friend WithEvents menuIconPreview As System.Windows.Forms.PictureBox
    Friend WithEvents labelImageThree As System.Windows.Forms.Label
    Friend WithEvents pictureImageFour As System.Windows.Forms.PictureBox
    Friend WithEvents labelImageFour As System.Windows.Forms.Label
    Friend WithEvents groupTiles As System.Windows.Forms.GroupBox
    Friend WithEvents nodeIconPicture As System.Windows.Forms.PictureBox
    Friend WithEvents labelTileOne As System.Windows.Forms.Label
    Friend WithEvents elementIconPicture As System.Windows.Forms.PictureBox
    Friend WithEvents elementIconLabel As System.Windows.Forms.Label
    Friend WithEvents loadIconPicture As System.Windows.Forms.PictureBox
    Friend WithEvents labelTileThree As System.Windows.Forms.Label
    Friend WithEvents pictureTileFour As System.Windows.Forms.PictureBox
    Friend WithEvents labelTileFour As System.Windows.Forms.Label
    Friend WithEvents dimensionIconPicture As System.Windows.Forms.PictureBox
End Class

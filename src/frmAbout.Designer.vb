<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.VersionLabel = New System.Windows.Forms.Label()
        Me.CopyrightLabel = New System.Windows.Forms.Label()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.BuildDateLabel = New System.Windows.Forms.Label()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.WebsiteLogo = New System.Windows.Forms.PictureBox()
        Me.ProductLabel = New System.Windows.Forms.Label()
        Me.AppIcon = New System.Windows.Forms.PictureBox()
        Me.CompanyLink = New System.Windows.Forms.LinkLabel()
        Me.InfoTextBox = New System.Windows.Forms.RichTextBox()
        Me.StatusIcon = New System.Windows.Forms.PictureBox()
        Me.StatusImages = New System.Windows.Forms.ImageList(Me.components)
        Me.SupportLink = New System.Windows.Forms.LinkLabel()
        Me.UpdateNote = New System.Windows.Forms.Label()
        Me.UpdateStatusLabel = New System.Windows.Forms.Label()
        Me.NewVersionLabel = New System.Windows.Forms.Label()
        Me.UpdatesHeading = New System.Windows.Forms.Label()
        Me.UpdateButton = New System.Windows.Forms.Button()
        Me.ToolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.HeaderLogo = New System.Windows.Forms.PictureBox()
        CType(Me.WebsiteLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AppIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HeaderLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.Control
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(396, 225)
        Me.CloseButton.Name = "btnOK"
        Me.CloseButton.Size = New System.Drawing.Size(60, 23)
        Me.CloseButton.TabIndex = 1
        Me.CloseButton.Text = "&OK"
        Me.ToolTips.SetToolTip(Me.CloseButton, "Close The Window")
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'VersionLabel
        '
        Me.VersionLabel.AutoSize = True
        Me.VersionLabel.BackColor = System.Drawing.Color.Transparent
        Me.VersionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.VersionLabel.Location = New System.Drawing.Point(250, 24)
        Me.VersionLabel.Name = "lblTitle"
        Me.VersionLabel.Size = New System.Drawing.Size(45, 15)
        Me.VersionLabel.TabIndex = 11
        Me.VersionLabel.Text = "Version"
        '
        'CopyrightLabel
        '
        Me.CopyrightLabel.AutoSize = True
        Me.CopyrightLabel.BackColor = System.Drawing.Color.Transparent
        Me.CopyrightLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.CopyrightLabel.Location = New System.Drawing.Point(251, 54)
        Me.CopyrightLabel.Name = "lblCopyright"
        Me.CopyrightLabel.Size = New System.Drawing.Size(59, 15)
        Me.CopyrightLabel.TabIndex = 10
        Me.CopyrightLabel.Text = "Copyright"
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.DescriptionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.DescriptionLabel.Location = New System.Drawing.Point(249, 9)
        Me.DescriptionLabel.Name = "lblDescription"
        Me.DescriptionLabel.Size = New System.Drawing.Size(66, 15)
        Me.DescriptionLabel.TabIndex = 15
        Me.DescriptionLabel.Text = "Description"
        '
        'BuildDateLabel
        '
        Me.BuildDateLabel.AutoSize = True
        Me.BuildDateLabel.BackColor = System.Drawing.Color.Transparent
        Me.BuildDateLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.BuildDateLabel.Location = New System.Drawing.Point(250, 39)
        Me.BuildDateLabel.Name = "lblVersion"
        Me.BuildDateLabel.Size = New System.Drawing.Size(60, 15)
        Me.BuildDateLabel.TabIndex = 16
        Me.BuildDateLabel.Text = "Version"
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = Nothing
        '
        'WebsiteLogo
        '
        Me.WebsiteLogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.WebsiteLogo.Image = LocalizedResources.GetBitmap1()
        Me.WebsiteLogo.Location = New System.Drawing.Point(15, 140)
        Me.WebsiteLogo.Name = "pbAppIcon"
        Me.WebsiteLogo.Size = New System.Drawing.Size(150, 93)
        Me.WebsiteLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.WebsiteLogo.TabIndex = 18
        Me.WebsiteLogo.TabStop = False
        '
        'ProductLabel
        '
        Me.ProductLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.ProductLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ProductLabel.Location = New System.Drawing.Point(15, 70)
        Me.ProductLabel.Name = "lblProductName"
        Me.ProductLabel.Size = New System.Drawing.Size(150, 24)
        Me.ProductLabel.TabIndex = 19
        Me.ProductLabel.Text = "Title"
        Me.ProductLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'AppIcon
        '
        Me.AppIcon.Image = LocalizedResources.GetBitmap4()
        Me.AppIcon.Location = New System.Drawing.Point(180, 12)
        Me.AppIcon.Name = "picAppLogo"
        Me.AppIcon.Size = New System.Drawing.Size(60, 60)
        Me.AppIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.AppIcon.TabIndex = 22
        Me.AppIcon.TabStop = False
        '
        'CompanyLink
        '
        Me.CompanyLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.CompanyLink.Location = New System.Drawing.Point(5, 235)
        Me.CompanyLink.Name = "CompanyLink"
        Me.CompanyLink.Size = New System.Drawing.Size(169, 23)
        Me.CompanyLink.TabIndex = 23
        Me.CompanyLink.TabStop = True
        Me.CompanyLink.Text = ""
        Me.CompanyLink.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTips.SetToolTip(Me.CompanyLink, "")
        '
        'InfoTextBox
        '
        Me.InfoTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.InfoTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.InfoTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.InfoTextBox.Location = New System.Drawing.Point(180, 123)
        Me.InfoTextBox.Name = "txtLicense"
        Me.InfoTextBox.Size = New System.Drawing.Size(274, 85)
        Me.InfoTextBox.TabIndex = 24
        Me.InfoTextBox.Text = resources.GetString("txtLicense.Text")
        '
        'StatusIcon
        '
        Me.StatusIcon.Image = CType(resources.GetObject("pbWarning.Image"), System.Drawing.Image)
        Me.StatusIcon.Location = New System.Drawing.Point(181, 87)
        Me.StatusIcon.Name = "pbWarning"
        Me.StatusIcon.Size = New System.Drawing.Size(24, 24)
        Me.StatusIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.StatusIcon.TabIndex = 26
        Me.StatusIcon.TabStop = False
        '
        'StatusImages
        '
        Me.StatusImages.ImageStream = CType(resources.GetObject("ImgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.StatusImages.TransparentColor = System.Drawing.Color.Transparent
        Me.StatusImages.Images.SetKeyName(0, "Check.jpg")
        Me.StatusImages.Images.SetKeyName(1, "Warning.jpg")
        Me.StatusImages.Images.SetKeyName(2, "Info.jpg")
        Me.StatusImages.Images.SetKeyName(3, "Error.jpg")
        '
        'SupportLink
        '
        Me.SupportLink.AutoSize = True
        Me.SupportLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.SupportLink.Location = New System.Drawing.Point(180, 229)
        Me.SupportLink.Name = "lnkWarning"
        Me.SupportLink.Size = New System.Drawing.Size(123, 15)
        Me.SupportLink.TabIndex = 27
        Me.SupportLink.TabStop = True
        Me.SupportLink.Text = "For More Info Click Here"
        Me.ToolTips.SetToolTip(Me.SupportLink, "Check for more information")
        '
        'UpdateNote
        '
        Me.UpdateNote.AutoSize = True
        Me.UpdateNote.BackColor = System.Drawing.Color.Transparent
        Me.UpdateNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.UpdateNote.Location = New System.Drawing.Point(180, 214)
        Me.UpdateNote.Name = "lblWarningText"
        Me.UpdateNote.Size = New System.Drawing.Size(135, 13)
        Me.UpdateNote.TabIndex = 25
        Me.UpdateNote.Text = "This Is A Warning/Error Text."
        '
        'UpdateStatusLabel
        '
        Me.UpdateStatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.UpdateStatusLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UpdateStatusLabel.Location = New System.Drawing.Point(211, 84)
        Me.UpdateStatusLabel.Name = "lbl_DevelopedBy"
        Me.UpdateStatusLabel.Size = New System.Drawing.Size(245, 33)
        Me.UpdateStatusLabel.TabIndex = 30
        Me.UpdateStatusLabel.Text = "Current Version: Checking"
        Me.UpdateStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NewVersionLabel
        '
        Me.NewVersionLabel.BackColor = System.Drawing.Color.Transparent
        Me.NewVersionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.NewVersionLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.NewVersionLabel.Location = New System.Drawing.Point(5, 115)
        Me.NewVersionLabel.Name = "lblLabraryName"
        Me.NewVersionLabel.Size = New System.Drawing.Size(169, 15)
        Me.NewVersionLabel.TabIndex = 32
        Me.NewVersionLabel.Text = "This Is A License Text"
        Me.NewVersionLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'UpdatesHeading
        '
        Me.UpdatesHeading.BackColor = System.Drawing.Color.Transparent
        Me.UpdatesHeading.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.UpdatesHeading.ForeColor = System.Drawing.Color.MidnightBlue
        Me.UpdatesHeading.Location = New System.Drawing.Point(15, 100)
        Me.UpdatesHeading.Name = "cmdLicense"
        Me.UpdatesHeading.Size = New System.Drawing.Size(150, 15)
        Me.UpdatesHeading.TabIndex = 31
        Me.UpdatesHeading.Text = "License Text"
        Me.UpdatesHeading.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'UpdateButton
        '
        Me.UpdateButton.Location = New System.Drawing.Point(321, 225)
        Me.UpdateButton.Name = "picProjectLogo"
        Me.UpdateButton.Size = New System.Drawing.Size(69, 23)
        Me.UpdateButton.TabIndex = 33
        Me.UpdateButton.Text = "Clicki"
        Me.ToolTips.SetToolTip(Me.UpdateButton, "Click Here For More Information")
        Me.UpdateButton.UseVisualStyleBackColor = True
        '
        'HeaderLogo
        '
        Me.HeaderLogo.Cursor = System.Windows.Forms.Cursors.Default
        Me.HeaderLogo.Image = LocalizedResources.GetBitmap2()
        Me.HeaderLogo.Location = New System.Drawing.Point(15, 9)
        Me.HeaderLogo.Name = "pbCompIcon"
        Me.HeaderLogo.Size = New System.Drawing.Size(150, 43)
        Me.HeaderLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.HeaderLogo.TabIndex = 37
        Me.HeaderLogo.TabStop = False
        '
        'frmAbout
        '
        Me.AcceptButton = Me.CloseButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(466, 259)
        Me.Controls.Add(Me.HeaderLogo)
        Me.Controls.Add(Me.UpdateButton)
        Me.Controls.Add(Me.NewVersionLabel)
        Me.Controls.Add(Me.UpdatesHeading)
        Me.Controls.Add(Me.UpdateStatusLabel)
        Me.Controls.Add(Me.SupportLink)
        Me.Controls.Add(Me.StatusIcon)
        Me.Controls.Add(Me.UpdateNote)
        Me.Controls.Add(Me.InfoTextBox)
        Me.Controls.Add(Me.CompanyLink)
        Me.Controls.Add(Me.AppIcon)
        Me.Controls.Add(Me.ProductLabel)
        Me.Controls.Add(Me.WebsiteLogo)
        Me.Controls.Add(Me.BuildDateLabel)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.Controls.Add(Me.VersionLabel)
        Me.Controls.Add(Me.CopyrightLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.HelpProvider.SetHelpKeyword(Me, "")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAboutC3"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About Frame 2D"
        CType(Me.WebsiteLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AppIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HeaderLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents CopyrightLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents BuildDateLabel As System.Windows.Forms.Label
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents WebsiteLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ProductLabel As System.Windows.Forms.Label
    Friend WithEvents AppIcon As System.Windows.Forms.PictureBox
    Friend WithEvents CompanyLink As System.Windows.Forms.LinkLabel
    Friend WithEvents InfoTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents StatusIcon As System.Windows.Forms.PictureBox
    Friend WithEvents StatusImages As System.Windows.Forms.ImageList
    Friend WithEvents SupportLink As System.Windows.Forms.LinkLabel
    Friend WithEvents UpdateNote As System.Windows.Forms.Label
    Friend WithEvents UpdateStatusLabel As System.Windows.Forms.Label
    Friend WithEvents NewVersionLabel As System.Windows.Forms.Label
    Friend WithEvents UpdatesHeading As System.Windows.Forms.Label
    Friend WithEvents UpdateButton As System.Windows.Forms.Button
    Friend WithEvents ToolTips As System.Windows.Forms.ToolTip
    Friend WithEvents HeaderLogo As System.Windows.Forms.PictureBox

End Class

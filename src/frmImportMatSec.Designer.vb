Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportMatSec
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportMatSec))
        Me.cmsList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.MyToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.OkButton = New System.Windows.Forms.Button()
        Me.chkMaterials = New System.Windows.Forms.CheckBox()
        Me.chkSections = New System.Windows.Forms.CheckBox()
        Me.chkMaterialOverwrite = New System.Windows.Forms.CheckBox()
        Me.BrowseFileBtn = New System.Windows.Forms.Button()
        Me.chkSectionsOverwrite = New System.Windows.Forms.CheckBox()
        Me.txtMaterialSectionFilePath = New System.Windows.Forms.TextBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.gbMaterialData = New System.Windows.Forms.GroupBox()
        Me.gbSectionData = New System.Windows.Forms.GroupBox()
        Me.cmsList.SuspendLayout()
        Me.gbMaterialData.SuspendLayout()
        Me.gbSectionData.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmsList
        '
        Me.cmsList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem})
        Me.cmsList.Name = "cmsList"
        Me.cmsList.Size = New System.Drawing.Size(103, 26)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(352, 178)
        Me.btnCancel.Name = "CancelButton"
        Me.btnCancel.Size = New System.Drawing.Size(79, 27)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.MyToolTip.SetToolTip(Me.btnCancel, "Cancel and close import window")
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.OkButton.Location = New System.Drawing.Point(352, 145)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(79, 27)
        Me.OkButton.TabIndex = 22
        Me.OkButton.Text = "OK"
        Me.MyToolTip.SetToolTip(Me.OkButton, "Import selected materials and/or sections into frame model")
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'chkMaterials
        '
        Me.chkMaterials.AutoSize = True
        Me.chkMaterials.Checked = True
        Me.chkMaterials.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMaterials.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMaterials.Location = New System.Drawing.Point(6, 18)
        Me.chkMaterials.Name = "chkMaterials"
        Me.chkMaterials.Size = New System.Drawing.Size(110, 17)
        Me.chkMaterials.TabIndex = 18
        Me.chkMaterials.Text = "Import materials"
        Me.MyToolTip.SetToolTip(Me.chkMaterials, "Import materials as listed on file")
        Me.chkMaterials.UseVisualStyleBackColor = True
        '
        'chkSections
        '
        Me.chkSections.AutoSize = True
        Me.chkSections.Checked = True
        Me.chkSections.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSections.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkSections.Location = New System.Drawing.Point(6, 18)
        Me.chkSections.Name = "chkSections"
        Me.chkSections.Size = New System.Drawing.Size(106, 17)
        Me.chkSections.TabIndex = 19
        Me.chkSections.Text = "Import sections"
        Me.MyToolTip.SetToolTip(Me.chkSections, "Import sections as listed on file")
        Me.chkSections.UseVisualStyleBackColor = True
        '
        'chkMaterialOverwrite
        '
        Me.chkMaterialOverwrite.AutoSize = True
        Me.chkMaterialOverwrite.Checked = True
        Me.chkMaterialOverwrite.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMaterialOverwrite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMaterialOverwrite.Location = New System.Drawing.Point(6, 38)
        Me.chkMaterialOverwrite.Name = "chkMaterialOverwrite"
        Me.chkMaterialOverwrite.Size = New System.Drawing.Size(161, 17)
        Me.chkMaterialOverwrite.TabIndex = 20
        Me.chkMaterialOverwrite.Text = "Overwrite with duplicate"
        Me.MyToolTip.SetToolTip(Me.chkMaterialOverwrite, "Imports duplicate materials even if already exists in database")
        Me.chkMaterialOverwrite.UseVisualStyleBackColor = True
        '
        'BrowseFileBtn
        '
        Me.BrowseFileBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseFileBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.BrowseFileBtn.Image = CType(resources.GetObject("BrowseFileBtn.Image"), System.Drawing.Image)
        Me.BrowseFileBtn.Location = New System.Drawing.Point(352, 117)
        Me.BrowseFileBtn.Name = "BrowseFileBtn"
        Me.BrowseFileBtn.Size = New System.Drawing.Size(22, 22)
        Me.BrowseFileBtn.TabIndex = 102
        Me.MyToolTip.SetToolTip(Me.BrowseFileBtn, "Select File")
        Me.BrowseFileBtn.UseVisualStyleBackColor = True
        '
        'chkSectionsOverwrite
        '
        Me.chkSectionsOverwrite.AutoSize = True
        Me.chkSectionsOverwrite.Checked = True
        Me.chkSectionsOverwrite.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSectionsOverwrite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkSectionsOverwrite.Location = New System.Drawing.Point(6, 38)
        Me.chkSectionsOverwrite.Name = "chkSectionsOverwrite"
        Me.chkSectionsOverwrite.Size = New System.Drawing.Size(157, 17)
        Me.chkSectionsOverwrite.TabIndex = 20
        Me.chkSectionsOverwrite.Text = "Overwrite with duplicate"
        Me.MyToolTip.SetToolTip(Me.chkSectionsOverwrite, "Imports duplicate sections even if already exists in database")
        Me.chkSectionsOverwrite.UseVisualStyleBackColor = True
        '
        'txtMaterialSectionFilePath
        '
        Me.txtMaterialSectionFilePath.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaterialSectionFilePath.Location = New System.Drawing.Point(6, 145)
        Me.txtMaterialSectionFilePath.Multiline = True
        Me.txtMaterialSectionFilePath.Name = "txtMaterialSectionFilePath"
        Me.txtMaterialSectionFilePath.Size = New System.Drawing.Size(340, 60)
        Me.txtMaterialSectionFilePath.TabIndex = 18
        Me.txtMaterialSectionFilePath.Text = resources.GetString("txtMaterialSectionFilePath.Text")
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "..\HelpFiles\ObmeVexFramesHelp.chm"
        '
        'gbMaterialData
        '
        Me.gbMaterialData.Controls.Add(Me.chkMaterials)
        Me.gbMaterialData.Controls.Add(Me.chkMaterialOverwrite)
        Me.gbMaterialData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.gbMaterialData.Location = New System.Drawing.Point(6, 12)
        Me.gbMaterialData.Name = "gbMaterialData"
        Me.gbMaterialData.Size = New System.Drawing.Size(340, 60)
        Me.gbMaterialData.TabIndex = 103
        Me.gbMaterialData.TabStop = False
        Me.gbMaterialData.Text = "Material Data"
        '
        'gbSectionData
        '
        Me.gbSectionData.Controls.Add(Me.chkSectionsOverwrite)
        Me.gbSectionData.Controls.Add(Me.chkSections)
        Me.gbSectionData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.gbSectionData.Location = New System.Drawing.Point(6, 78)
        Me.gbSectionData.Name = "gbSectionData"
        Me.gbSectionData.Size = New System.Drawing.Size(340, 60)
        Me.gbSectionData.TabIndex = 103
        Me.gbSectionData.TabStop = False
        Me.gbSectionData.Text = "Section Data"
        '
        'frmImportMatSec
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(436, 210)
        Me.Controls.Add(Me.gbSectionData)
        Me.Controls.Add(Me.gbMaterialData)
        Me.Controls.Add(Me.BrowseFileBtn)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.txtMaterialSectionFilePath)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.HelpProvider1.SetHelpKeyword(Me, "Data_Entry.htm")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 100)
        Me.Name = "frmImportMatSec"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Multiple Materials and/or Cross-Section Data Import"
        Me.cmsList.ResumeLayout(False)
        Me.gbMaterialData.ResumeLayout(False)
        Me.gbMaterialData.PerformLayout()
        Me.gbSectionData.ResumeLayout(False)
        Me.gbSectionData.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents MyToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents txtMaterialSectionFilePath As System.Windows.Forms.TextBox
    Friend WithEvents cmsList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkMaterials As System.Windows.Forms.CheckBox
    Friend WithEvents chkSections As System.Windows.Forms.CheckBox
    Friend WithEvents chkMaterialOverwrite As System.Windows.Forms.CheckBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents BrowseFileBtn As System.Windows.Forms.Button
    Friend WithEvents gbMaterialData As System.Windows.Forms.GroupBox
    Friend WithEvents gbSectionData As System.Windows.Forms.GroupBox
    Friend WithEvents chkSectionsOverwrite As System.Windows.Forms.CheckBox
End Class

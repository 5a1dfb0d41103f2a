''' <summary>The settings panel of the main window: its handlers write the settings, and each group's defaults come back.</summary>
Public Class SettingsPanelTests

    <Fact>
    Public Sub HandlersWriteTheirSettingsAndDefaultsComeBack()
        Dim settings = AppSettings.Current2
        CurrentModel = New ModelStructure
        CurrentModel.Reset()
        Using main As New FrmMain
            main.ApplySettingsToControls(0)
            ' A check box and a numeric box each write the setting their name stands for.
            main.Chk_ShowNodeNumber.Checked = Not settings.DrawModel_NodShowNum
            Assert.Equal(main.Chk_ShowNodeNumber.Checked, settings.DrawModel_NodShowNum)
            main.Num_ColorsFillTransparencyFa.Value = 35
            Assert.Equal(35D, settings.ColorsNVM_FillTransparencyAxialForce)

            ' Restoring a group brings its settings back to their declared defaults, and the controls follow.
            settings.ColorsModel_Elements = Color.Orange
            main.RestoreDefaultSettings(2)
            main.RestoreDefaultSettings(4)
            Assert.True(settings.DrawModel_NodShowNum)
            Assert.True(main.Chk_ShowNodeNumber.Checked)
            Assert.Equal(Color.Black.ToArgb(), settings.ColorsModel_Elements.ToArgb())
            Assert.Equal(80D, settings.ColorsNVM_FillTransparencyAxialForce)
        End Using
    End Sub

End Class

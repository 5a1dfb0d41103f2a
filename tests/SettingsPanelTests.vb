''' <summary>The settings panel of the main window: its handlers write the settings.</summary>
Public Class SettingsPanelTests

    <Fact>
    Public Sub HandlersWriteTheirSettings()
        Dim settings = AppSettings.Current2
        CurrentModel = New ModelStructure
        CurrentModel.Reset()
        Dim transparency = settings.ColorsNVM_FillTransparencyAxialForce
        Using main As New FrmMain
            main.ApplySettingsToControls(0)
            ' A check box and a numeric box each write the setting their name stands for.
            main.Chk_ShowNodeNumber.Checked = Not settings.DrawModel_NodShowNum
            Assert.Equal(main.Chk_ShowNodeNumber.Checked, settings.DrawModel_NodShowNum)
            main.Num_ColorsFillTransparencyFa.Value = 35
            Assert.Equal(35D, settings.ColorsNVM_FillTransparencyAxialForce)
            main.Chk_ShowNodeNumber.Checked = Not main.Chk_ShowNodeNumber.Checked
            main.Num_ColorsFillTransparencyFa.Value = transparency
        End Using
    End Sub

End Class

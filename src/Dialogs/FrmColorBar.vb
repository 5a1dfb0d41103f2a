''' <summary>
''' The colour legend of the drawing: one swatch per kind of thing drawn, in the colour the settings
''' give it. The swatches are coloured again each time the form is shown.
''' </summary>
Public Class FrmColorBar
    Inherits Form

    ' Caption and the name of the colour setting, one pair per swatch.
    Private ReadOnly _entries(,) As String = {
        {"Axial force", "ColorsNVM_AxialForce"}, {"Shear force", "ColorsNVM_ShearForce"},
        {"Bending moment", "ColorsNVM_BendingMoment"}, {"Deformed shape", "ColorsD_DeformedModel"},
        {"Support reactions", "ColorsF_SupportReactions"}, {"Element end forces", "ColorsF_ElementEndForces"},
        {"Nodes", "ColorsModel_Nodes"}, {"Elements", "ColorsModel_Elements"},
        {"Nodal loads", "ColorsModel_NodalLoads"}, {"Element loads", "ColorsModel_ElementalLoads"},
        {"Constrained DOF", "App_ColorConstrainedDOF"}, {"Hinges", "App_ColorHingeDOF"},
        {"Springs", "App_ColorSpringDOF"}}
    Friend Swatches() As Panel
    Friend WithEvents BtnClose As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Dim count As Integer = _entries.GetLength(0)
        DialogLayout.SetupDialog(Me, "Colours", count + 1, 1)
        ReDim Swatches(count - 1)
        For i As Integer = 0 To count - 1
            Swatches(i) = New Panel With {.Left = 12, .Top = 12 + i * DialogLayout.RowHeight, .Width = 40, .Height = 18, .BorderStyle = BorderStyle.FixedSingle}
            Controls.Add(Swatches(i))
            Controls.Add(New Label With {.Text = _entries(i, 0), .AutoSize = True, .Left = 62, .Top = 14 + i * DialogLayout.RowHeight})
        Next
        BtnClose = DialogLayout.AddButton(Me, "Close", count, 0)
        CancelButton = BtnClose
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Not Visible Then Exit Sub
        For i As Integer = 0 To Swatches.Length - 1
            Swatches(i).BackColor = CType(My.Settings(_entries(i, 1)), Color)
        Next
    End Sub

    Private Sub OnCloseClick(ByVal sender As Object, ByVal e As EventArgs) Handles BtnClose.Click
        Close()
    End Sub

End Class

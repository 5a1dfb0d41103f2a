''' <summary>
''' The materials editor: the list of the model's materials, and a name, modulus of elasticity E and
''' density for adding a material or changing the one picked in the list. Values are in the model's
''' units, as the model stores them (GivenValue). Each change redraws and clears the results.
''' </summary>
Public Class FrmAddMaterialProperty
    Inherits Form

    Friend WithEvents LstMaterials As ListBox
    Friend TxtName, TxtE, TxtDensity As TextBox
    Friend WithEvents BtnAdd, BtnUpdate, BtnClose As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        DialogLayout.SetupDialog(Me, "Materials", 6, 2)
        LstMaterials = New ListBox With {.Left = 12, .Top = 12, .Width = DialogLayout.ColumnWidth - 20, .Height = 5 * DialogLayout.RowHeight - 8, .IntegralHeight = False}
        Controls.Add(LstMaterials)
        TxtName = DialogLayout.AddField(Me, 0, 1, "Name")
        TxtE = DialogLayout.AddField(Me, 1, 1)
        TxtDensity = DialogLayout.AddField(Me, 2, 1)
        BtnClose = DialogLayout.AddButton(Me, "Close", 5, 0)
        BtnUpdate = DialogLayout.AddButton(Me, "Change", 5, 1)
        BtnAdd = DialogLayout.AddButton(Me, "Add", 5, 2)
        CancelButton = BtnClose
    End Sub

    ''' <summary>Lists the materials and shows the units of the fields.</summary>
    Public Sub FillList()
        DialogLayout.SetCaption(TxtE, "E" & AlphabetLabel.UnitSuffix(CurrentModel.Units.ElasticModulus))
        DialogLayout.SetCaption(TxtDensity, "Density" & AlphabetLabel.UnitSuffix(CurrentModel.Units.Density))
        LstMaterials.Items.Clear()
        For i As Integer = 1 To CInt(CurrentModel.NumMATERIALS)
            LstMaterials.Items.Add(i.ToString() & ": " & CurrentModel.Material(i - 1).Name)
        Next
    End Sub

    ''' <summary>Adds a material from the fields and picks it. False when a field holds no number.</summary>
    Public Function AddMaterial() As Boolean
        Dim v() As Double = DialogLayout.ReadNumbers(TxtE, TxtDensity)
        If v Is Nothing Then Return False
        CurrentModel.AddNewMaterial(TxtName.Text.Trim, v(0), v(1))
        FillList()
        LstMaterials.SelectedIndex = LstMaterials.Items.Count - 1
        Return True
    End Function

    ''' <summary>Writes the fields to the material picked in the list. False when none is picked or a field holds no number.</summary>
    Public Function UpdateMaterial() As Boolean
        Dim i As Integer = LstMaterials.SelectedIndex
        If i < 0 Then Return False
        Dim v() As Double = DialogLayout.ReadNumbers(TxtE, TxtDensity)
        If v Is Nothing Then Return False
        CurrentModel.Material(i).Name = TxtName.Text.Trim
        CurrentModel.Material(i).E.GivenValue = v(0)
        CurrentModel.Material(i).d.GivenValue = v(1)
        CurrentModel.Analyzed = False
        FillList()
        LstMaterials.SelectedIndex = i
        Return True
    End Function

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Visible Then
            FillList()
            If LstMaterials.Items.Count > 0 Then LstMaterials.SelectedIndex = 0
        End If
    End Sub

    Private Sub OnMaterialPicked(ByVal sender As Object, ByVal e As EventArgs) Handles LstMaterials.SelectedIndexChanged
        Dim i As Integer = LstMaterials.SelectedIndex
        If i < 0 Then Exit Sub
        TxtName.Text = CurrentModel.Material(i).Name
        TxtE.Text = CurrentModel.Material(i).E.GivenValue.ToString()
        TxtDensity.Text = CurrentModel.Material(i).d.GivenValue.ToString()
    End Sub

    Private Sub OnAddClick(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAdd.Click
        If AddMaterial() Then DialogLayout.AfterModelEdit()
    End Sub

    Private Sub OnUpdateClick(ByVal sender As Object, ByVal e As EventArgs) Handles BtnUpdate.Click
        If UpdateMaterial() Then DialogLayout.AfterModelEdit()
    End Sub

    Private Sub OnCloseClick(ByVal sender As Object, ByVal e As EventArgs) Handles BtnClose.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class

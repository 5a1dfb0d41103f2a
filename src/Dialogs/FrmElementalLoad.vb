''' <summary>
''' The distributed load of one element: qX and qY (global directions, as the model stores them) at
''' its start (node I) and at its end (node J). The element is picked in the number field; on
''' showing, it starts at ElementNumber, or at AppState.SelectedElement when ElementNumber is not an
''' element (element 1 when neither is). Values are in the model's units. Apply and OK write the load
''' through SetElementalLoad, redraw and clear the results.
''' </summary>
Public Class FrmElementalLoad
    Inherits Form

    Public ElementNumber As Integer
    Friend WithEvents NudElement As NumericUpDown
    Friend LblNodes As Label
    Friend TxtXi, TxtXj, TxtYi, TxtYj As TextBox
    Friend WithEvents BtnOk, BtnApply, BtnCancel As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        DialogLayout.SetupDialog(Me, "Element load", 4, 2)
        NudElement = DialogLayout.AddNumber(Me, "Element", 0)
        LblNodes = New Label With {.AutoSize = True, .Left = 12 + DialogLayout.ColumnWidth, .Top = 15}
        Controls.Add(LblNodes)
        TxtXi = DialogLayout.AddField(Me, 1, 0)
        TxtYi = DialogLayout.AddField(Me, 2, 0)
        TxtXj = DialogLayout.AddField(Me, 1, 1)
        TxtYj = DialogLayout.AddField(Me, 2, 1)
        BtnCancel = DialogLayout.AddButton(Me, "Cancel", 3, 0)
        BtnOk = DialogLayout.AddButton(Me, "OK", 3, 1)
        BtnApply = DialogLayout.AddButton(Me, "Apply", 3, 2)
        AcceptButton = BtnOk
        CancelButton = BtnCancel
    End Sub

    ''' <summary>Fills the fields from element n (1-based).</summary>
    Public Sub LoadElement(ByVal n As Integer)
        Dim unit As String = AlphabetLabel.UnitSuffix(CurrentModel.Units.DistributedLoad)
        ElementNumber = n
        NudElement.Maximum = Math.Max(1, CurrentModel.NumELEMENTS)
        NudElement.Value = n
        LblNodes.Text = "From node " & FormatNodeNumber(CurrentModel.Element(n - 1).NodeI) & " to node " & FormatNodeNumber(CurrentModel.Element(n - 1).NodeJ)
        DialogLayout.SetCaption(TxtXi, "qX at start" & unit)
        DialogLayout.SetCaption(TxtYi, "qY at start" & unit)
        DialogLayout.SetCaption(TxtXj, "qX at end" & unit)
        DialogLayout.SetCaption(TxtYj, "qY at end" & unit)
        TxtXi.Text = CurrentModel.ElementalLoad(n - 1).fXi.GivenValue.ToString()
        TxtXj.Text = CurrentModel.ElementalLoad(n - 1).fXj.GivenValue.ToString()
        TxtYi.Text = CurrentModel.ElementalLoad(n - 1).fYi.GivenValue.ToString()
        TxtYj.Text = CurrentModel.ElementalLoad(n - 1).fYj.GivenValue.ToString()
    End Sub

    ''' <summary>Writes the fields to element ElementNumber. False (and nothing written) when a field holds no number.</summary>
    Public Function ApplyChanges() As Boolean
        Dim v() As Double = DialogLayout.ReadNumbers(TxtXi, TxtXj, TxtYi, TxtYj)
        If v Is Nothing Then Return False
        CurrentModel.SetElementalLoad(ElementNumber, v(0), v(1), v(2), v(3))
        Return True
    End Function

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Visible Then
            If ElementNumber < 1 OrElse ElementNumber > CurrentModel.NumELEMENTS Then ElementNumber = AppState.SelectedElement
            If ElementNumber < 1 OrElse ElementNumber > CurrentModel.NumELEMENTS Then ElementNumber = 1
            LoadElement(ElementNumber)
        Else
            ' The next showing starts again from AppState.SelectedElement.
            ElementNumber = 0
        End If
    End Sub

    Private Sub OnElementChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NudElement.ValueChanged
        If CInt(NudElement.Value) <> ElementNumber Then LoadElement(CInt(NudElement.Value))
    End Sub

    Private Sub OnApplyClick(ByVal sender As Object, ByVal e As EventArgs) Handles BtnApply.Click
        If ApplyChanges() Then DialogLayout.AfterModelEdit()
    End Sub

    Private Sub OnOkClick(ByVal sender As Object, ByVal e As EventArgs) Handles BtnOk.Click
        If Not ApplyChanges() Then Exit Sub
        DialogLayout.AfterModelEdit()
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub OnCancelClick(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

End Class

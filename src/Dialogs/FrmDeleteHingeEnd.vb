''' <summary>
''' The hinges at the two ends of one element: clearing a box deletes the hinge at that end, ticking
''' it adds one. The element is picked in the number field; on showing, it starts at ElementNumber,
''' or at AppState.SelectedElement when ElementNumber is not an element (element 1 when neither is).
''' OK writes the hinges, redraws and clears the results.
''' </summary>
Public Class FrmDeleteHingeEnd
    Inherits Form

    Public ElementNumber As Integer
    Friend WithEvents NudElement As NumericUpDown
    Friend ChkHingeI, ChkHingeJ As CheckBox
    Friend WithEvents BtnOk, BtnCancel As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        DialogLayout.SetupDialog(Me, "Element end hinges", 4, 1)
        NudElement = DialogLayout.AddNumber(Me, "Element", 0)
        ChkHingeI = DialogLayout.AddCheck(Me, "Hinge at start (node I)", 1, 0)
        ChkHingeJ = DialogLayout.AddCheck(Me, "Hinge at end (node J)", 2, 0)
        BtnCancel = DialogLayout.AddButton(Me, "Cancel", 3, 0)
        BtnOk = DialogLayout.AddButton(Me, "OK", 3, 1)
        AcceptButton = BtnOk
        CancelButton = BtnCancel
    End Sub

    ''' <summary>Shows the hinges of element n (1-based).</summary>
    Public Sub LoadElement(ByVal n As Integer)
        ElementNumber = n
        NudElement.Maximum = Math.Max(1, CurrentModel.NumELEMENTS)
        NudElement.Value = n
        ChkHingeI.Checked = CurrentModel.Element(n - 1).HingeI
        ChkHingeJ.Checked = CurrentModel.Element(n - 1).HingeJ
    End Sub

    ''' <summary>Writes the boxes to element ElementNumber.</summary>
    Public Sub ApplyChanges()
        CurrentModel.Element(ElementNumber - 1).HingeI = ChkHingeI.Checked
        CurrentModel.Element(ElementNumber - 1).HingeJ = ChkHingeJ.Checked
        CurrentModel.Analyzed = False
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Visible Then
            If ElementNumber < 1 OrElse ElementNumber > CurrentModel.NumELEMENTS Then ElementNumber = AppState.SelectedElement
            If ElementNumber < 1 OrElse ElementNumber > CurrentModel.NumELEMENTS Then ElementNumber = 1
            LoadElement(ElementNumber)
        Else
            ElementNumber = 0
        End If
    End Sub

    Private Sub OnElementChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NudElement.ValueChanged
        If CInt(NudElement.Value) <> ElementNumber Then LoadElement(CInt(NudElement.Value))
    End Sub

    Private Sub OnOkClick(ByVal sender As Object, ByVal e As EventArgs) Handles BtnOk.Click
        ApplyChanges()
        DialogLayout.AfterModelEdit()
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub OnCancelClick(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

End Class

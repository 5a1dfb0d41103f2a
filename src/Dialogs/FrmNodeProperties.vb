''' <summary>
''' One node: its coordinates, supports (fixed X, fixed Y, fixed rotation), springs and nodal load.
''' The node is picked in the number field; on showing, it starts at NodeNumber, or at
''' AppState.SelectedNode when NodeNumber is not a node (node 1 when neither is). Values are in the
''' model's units, as the model stores them (GivenValue). Apply and OK write the node, redraw and
''' clear the results.
''' </summary>
Public Class FrmNodeProperties
    Inherits Form

    Public NodeNumber As Integer
    Friend WithEvents NudNode As NumericUpDown
    Friend TxtX, TxtY, TxtKX, TxtKY, TxtKZ, TxtFX, TxtFY, TxtMZ As TextBox
    Friend ChkDX, ChkDY, ChkRZ As CheckBox
    Friend WithEvents BtnOk, BtnApply, BtnCancel As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        DialogLayout.SetupDialog(Me, "Node properties", 8, 2)
        NudNode = DialogLayout.AddNumber(Me, "Node", 0)
        TxtX = DialogLayout.AddField(Me, 1, 0)
        TxtY = DialogLayout.AddField(Me, 2, 0)
        ChkDX = DialogLayout.AddCheck(Me, "Support: fixed X", 4, 0)
        ChkDY = DialogLayout.AddCheck(Me, "Support: fixed Y", 5, 0)
        ChkRZ = DialogLayout.AddCheck(Me, "Support: fixed rotation", 6, 0)
        TxtKX = DialogLayout.AddField(Me, 1, 1)
        TxtKY = DialogLayout.AddField(Me, 2, 1)
        TxtKZ = DialogLayout.AddField(Me, 3, 1)
        TxtFX = DialogLayout.AddField(Me, 4, 1)
        TxtFY = DialogLayout.AddField(Me, 5, 1)
        TxtMZ = DialogLayout.AddField(Me, 6, 1)
        BtnCancel = DialogLayout.AddButton(Me, "Cancel", 7, 0)
        BtnOk = DialogLayout.AddButton(Me, "OK", 7, 1)
        BtnApply = DialogLayout.AddButton(Me, "Apply", 7, 2)
        AcceptButton = BtnOk
        CancelButton = BtnCancel
    End Sub

    ''' <summary>Fills the fields from node n (1-based).</summary>
    Public Sub LoadNode(ByVal n As Integer)
        Dim u As UnitsStructure = CurrentModel.Units
        NodeNumber = n
        ' Maximum is kept at least 1 so that setting Value to 1 stays in range even when the model
        ' has no nodes; a NumericUpDown throws on a Value outside Minimum..Maximum.
        NudNode.Maximum = Math.Max(1, CurrentModel.NodeCount())
        ' NodeNumber is set first, so the ValueChanged event raised here finds NudNode equal to
        ' NodeNumber and OnNodeChanged does not call LoadNode again.
        NudNode.Value = n
        DialogLayout.SetCaption(TxtX, "X" & AlphabetLabel.UnitSuffix(u.Coordinates))
        DialogLayout.SetCaption(TxtY, "Y" & AlphabetLabel.UnitSuffix(u.Coordinates))
        DialogLayout.SetCaption(TxtKX, "Spring KX" & AlphabetLabel.UnitSuffix(u.Stiffness))
        DialogLayout.SetCaption(TxtKY, "Spring KY" & AlphabetLabel.UnitSuffix(u.Stiffness))
        DialogLayout.SetCaption(TxtKZ, "Spring KZ" & AlphabetLabel.UnitSuffix(u.RotationalStiffness))
        DialogLayout.SetCaption(TxtFX, "Load FX" & AlphabetLabel.UnitSuffix(u.Force))
        DialogLayout.SetCaption(TxtFY, "Load FY" & AlphabetLabel.UnitSuffix(u.Force))
        DialogLayout.SetCaption(TxtMZ, "Load MZ" & AlphabetLabel.UnitSuffix(u.Moment))
        ' Model arrays are 0-based, so node n is read at index n - 1; node 3, for example, comes
        ' from Node(2), Constraint(2), Spring(2) and NodalLoad(2).
        TxtX.Text = CurrentModel.Node(n - 1).X.GivenValue.ToString()
        TxtY.Text = CurrentModel.Node(n - 1).Y.GivenValue.ToString()
        ChkDX.Checked = CurrentModel.Constraint(n - 1).DXCon
        ChkDY.Checked = CurrentModel.Constraint(n - 1).DYCon
        ChkRZ.Checked = CurrentModel.Constraint(n - 1).RZCon
        TxtKX.Text = CurrentModel.Spring(n - 1).KXStif.GivenValue.ToString()
        TxtKY.Text = CurrentModel.Spring(n - 1).KYStif.GivenValue.ToString()
        TxtKZ.Text = CurrentModel.Spring(n - 1).KZStif.GivenValue.ToString()
        TxtFX.Text = CurrentModel.NodalLoad(n - 1).FX.GivenValue.ToString()
        TxtFY.Text = CurrentModel.NodalLoad(n - 1).FY.GivenValue.ToString()
        TxtMZ.Text = CurrentModel.NodalLoad(n - 1).MZ.GivenValue.ToString()
    End Sub

    ''' <summary>Writes the fields to node NodeNumber. False (and nothing written) when a field holds no number.</summary>
    Public Function ApplyChanges() As Boolean
        ' The values come back in argument order: v(0) to v(7) are X, Y, KX, KY, KZ, FX, FY and
        ' MZ.
        Dim v() As Double = DialogLayout.ReadNumbers(TxtX, TxtY, TxtKX, TxtKY, TxtKZ, TxtFX, TxtFY, TxtMZ)
        If v Is Nothing Then Return False
        Dim i As Integer = NodeNumber - 1
        CurrentModel.Node(i).X.GivenValue = v(0)
        CurrentModel.Node(i).Y.GivenValue = v(1)
        CurrentModel.Constraint(i).DXCon = ChkDX.Checked
        CurrentModel.Constraint(i).DYCon = ChkDY.Checked
        CurrentModel.Constraint(i).RZCon = ChkRZ.Checked
        CurrentModel.Spring(i).KXStif.GivenValue = v(2)
        CurrentModel.Spring(i).KYStif.GivenValue = v(3)
        CurrentModel.Spring(i).KZStif.GivenValue = v(4)
        ' SetNodalLoad is given the 1-based NodeNumber, unlike the 0-based index i used by the
        ' lines above.
        CurrentModel.SetNodalLoad(NodeNumber, v(5), v(6), v(7))
        ' Marks the stored results as out of date, since the node has changed.
        CurrentModel.Analyzed = False
        Return True
    End Function

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Visible Then
            ' With NodeNumber 0, SelectedNode 5 and four nodes, this line gives 5, which is still
            ' out of range, so the next line picks node 1.
            If NodeNumber < 1 OrElse NodeNumber > CurrentModel.NodeCount() Then NodeNumber = AppState.SelectedNode
            If NodeNumber < 1 OrElse NodeNumber > CurrentModel.NodeCount() Then NodeNumber = 1
            LoadNode(NodeNumber)
        Else
            ' The next showing starts again from AppState.SelectedNode.
            NodeNumber = 0
        End If
    End Sub

    Private Sub OnNodeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NudNode.ValueChanged
        ' The check skips the reload when LoadNode itself moved the number field, so a node is
        ' loaded once per change.
        If CInt(NudNode.Value) <> NodeNumber Then LoadNode(CInt(NudNode.Value))
    End Sub

    Private Sub OnApplyClick(ByVal sender As Object, ByVal e As EventArgs) Handles BtnApply.Click
        ' AfterModelEdit runs only after a successful write, so a field holding no number leaves
        ' both the model and the drawing unchanged.
        If ApplyChanges() Then DialogLayout.AfterModelEdit()
    End Sub

    Private Sub OnOkClick(ByVal sender As Object, ByVal e As EventArgs) Handles BtnOk.Click
        ' On a field holding no number, the dialog stays open and nothing is written.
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

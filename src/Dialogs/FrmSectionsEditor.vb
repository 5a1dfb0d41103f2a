''' <summary>
''' The sections editor: the list of the model's sections, and a name, area (txt_A) and moment of
''' inertia (txt_I) for adding a section or changing the one picked in the list. Values are in the
''' model's units, as the model stores them (GivenValue). Each change redraws and clears the results.
''' The Calculator button opens frmSectionPropertiesCalculator, whose Apply buttons fill txt_A and
''' txt_I of this form's default instance (My.Forms.FrmSectionsEditor).
''' </summary>
Public Class FrmSectionsEditor
    Inherits Form

    Friend WithEvents LstSections As ListBox
    Friend TxtName, txt_A, txt_I As TextBox
    Friend WithEvents BtnAdd, BtnUpdate, BtnClose, BtnCalculator As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        DialogLayout.SetupDialog(Me, "Sections", 6, 2)
        LstSections = New ListBox With {.Left = 12, .Top = 12, .Width = DialogLayout.ColumnWidth - 20, .Height = 5 * DialogLayout.RowHeight - 8, .IntegralHeight = False}
        Controls.Add(LstSections)
        TxtName = DialogLayout.AddField(Me, 0, 1, "Name")
        txt_A = DialogLayout.AddField(Me, 1, 1)
        txt_I = DialogLayout.AddField(Me, 2, 1)
        BtnClose = DialogLayout.AddButton(Me, "Close", 5, 0)
        BtnUpdate = DialogLayout.AddButton(Me, "Change", 5, 1)
        BtnAdd = DialogLayout.AddButton(Me, "Add", 5, 2)
        BtnCalculator = DialogLayout.AddButton(Me, "Calculator...", 3, 0)
        CancelButton = BtnClose
    End Sub

    ''' <summary>Lists the sections and shows the units of the fields.</summary>
    Public Sub FillList()
        DialogLayout.SetCaption(txt_A, "Area" & AlphabetLabel.UnitSuffix(CurrentModel.Units.Area))
        DialogLayout.SetCaption(txt_I, "Inertia" & AlphabetLabel.UnitSuffix(CurrentModel.Units.MomentOfInertia))
        LstSections.Items.Clear()
        For i As Integer = 1 To CInt(CurrentModel.NumSECTIONS)
            LstSections.Items.Add(i.ToString() & ": " & CurrentModel.Section(i - 1).Name)
        Next
    End Sub

    ''' <summary>Adds a section from the fields and picks it. False when a field holds no number.</summary>
    Public Function AddSection() As Boolean
        Dim v() As Double = DialogLayout.ReadNumbers(txt_A, txt_I)
        If v Is Nothing Then Return False
        CurrentModel.AddNewSection(TxtName.Text.Trim, v(0), v(1))
        FillList()
        LstSections.SelectedIndex = LstSections.Items.Count - 1
        Return True
    End Function

    ''' <summary>Writes the fields to the section picked in the list. False when none is picked or a field holds no number.</summary>
    Public Function UpdateSection() As Boolean
        Dim i As Integer = LstSections.SelectedIndex
        If i < 0 Then Return False
        Dim v() As Double = DialogLayout.ReadNumbers(txt_A, txt_I)
        If v Is Nothing Then Return False
        CurrentModel.Section(i).Name = TxtName.Text.Trim
        CurrentModel.Section(i).Area.GivenValue = v(0)
        CurrentModel.Section(i).I.GivenValue = v(1)
        CurrentModel.Analyzed = False
        FillList()
        LstSections.SelectedIndex = i
        Return True
    End Function

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Visible Then
            FillList()
            If LstSections.Items.Count > 0 Then LstSections.SelectedIndex = 0
        End If
    End Sub

    Private Sub OnSectionPicked(ByVal sender As Object, ByVal e As EventArgs) Handles LstSections.SelectedIndexChanged
        Dim i As Integer = LstSections.SelectedIndex
        If i < 0 Then Exit Sub
        TxtName.Text = CurrentModel.Section(i).Name
        txt_A.Text = CurrentModel.Section(i).Area.GivenValue.ToString()
        txt_I.Text = CurrentModel.Section(i).I.GivenValue.ToString()
    End Sub

    Private Sub OnAddClick(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAdd.Click
        If AddSection() Then DialogLayout.AfterModelEdit()
    End Sub

    Private Sub OnUpdateClick(ByVal sender As Object, ByVal e As EventArgs) Handles BtnUpdate.Click
        If UpdateSection() Then DialogLayout.AfterModelEdit()
    End Sub

    Private Sub OnCalculatorClick(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCalculator.Click
        Using calculator As New frmSectionPropertiesCalculator
            calculator.ShowDialog(Me)
        End Using
    End Sub

    Private Sub OnCloseClick(ByVal sender As Object, ByVal e As EventArgs) Handles BtnClose.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class

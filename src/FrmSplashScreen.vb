''' <summary>
''' Lets the user drag this borderless splash form by its body: MouseDown stores the cursor's offset
''' from the form's corner and sets a flag, MouseMove keeps that offset while the flag is set, and
''' MouseUp clears it.
''' </summary>
Public NotInheritable Class FrmSplashScreen
    Private _drag As Boolean
    Private _mouse_x As Integer
    Private _mouse_y As Integer

    Sub New()

        ' Esta chamada é necessária para o designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    ' Formulário sem bordas e com suporte a mover

    Private Sub FrmSplashScreen_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        _drag = True
        ' The offset uses screen coordinates, so a cursor at X 300 over a form at Left 250 stores
        ' 50, keeping the grab point under the cursor.
        _mouse_x = Cursor.Position.X - Left
        _mouse_y = Cursor.Position.Y - Top
    End Sub

    Private Sub FrmSplashScreen_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        If _drag Then
            Top = Cursor.Position.Y - _mouse_y
            Left = Cursor.Position.X - _mouse_x
        End If
    End Sub

    Private Sub FrmSplashScreen_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        _drag = False
    End Sub

    Private Sub FrmSplashScreen_Load(sender As Object, e As EventArgs) Handles Me.Load

        ControlBox = False
        Text = String.Empty
        TitleLabel.Text = "v4.2.8183"
        TitleLabel.Font = New Font(TitleLabel.Font, FontStyle.Regular)

    End Sub


    Private Sub FrmSplashScreen_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        ' Pixels matching the background colour become see-through once the form is shown.
        Me.TransparencyKey = Me.BackColor

    End Sub
End Class

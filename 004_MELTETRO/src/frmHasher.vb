Public Class frmHasher

    Dim Hasher As SecurePasswordHasher

    Public Sub New()

        ' One hasher instance serves every click.
        Hasher = New SecurePasswordHasher()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie InitializeComponent-Aufrufe nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        TextBox2.Text = Hasher.DoHash(TextBox1.Text)

    End Sub
End Class

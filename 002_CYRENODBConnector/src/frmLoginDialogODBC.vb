''' <summary>
''' Login dialog for ODBC data sources. DBConnector reads only its result.
''' </summary>
Public Class frmLoginDialogODBC
    Inherits Form

    Public Sub New()
        ' The buttons are local because nothing else reads them: their DialogResult closes the
        ' form with OK or Cancel, the only result it gives.
        Dim btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Bounds = New Rectangle(120, 20, 85, 26)}
        Dim btnCancel As New Button With {.Text = "Abbrechen", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(215, 20, 85, 26)}
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(310, 60)
        Me.Controls.AddRange(New Control() {btnOK, btnCancel})
        ' Enter and Esc click them.
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub
End Class

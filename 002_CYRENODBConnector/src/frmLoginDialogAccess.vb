''' <summary>
''' Login dialog for Access databases: the file (typed or chosen with the browse button) and its
''' password. DBConnector reads Filename and Password after OK.
''' </summary>
Public Class frmLoginDialogAccess
    Inherits Form

    Private txtFilename As New TextBox
    ''' <summary>
    ''' Shows the system's mask character instead of what is typed.
    ''' </summary>
    Private txtPassword As New TextBox With {.UseSystemPasswordChar = True}
    Private WithEvents btnBrowse As New Button With {.Text = "..."}
    ''' <summary>
    ''' Each button's DialogResult closes the dialog with that result when clicked, so neither
    ''' button needs a Click handler.
    ''' </summary>
    Private btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
    Private btnCancel As New Button With {.Text = "Abbrechen", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(420, 120)
        Me.Controls.Add(New Label With {.Text = "Datei:", .Location = New Point(10, 13), .AutoSize = True})
        txtFilename.SetBounds(90, 10, 280, 22)
        btnBrowse.SetBounds(375, 9, 35, 24)
        Me.Controls.Add(New Label With {.Text = "Passwort:", .Location = New Point(10, 45), .AutoSize = True})
        txtPassword.SetBounds(90, 42, 280, 22)
        btnOK.SetBounds(230, 85, 85, 26)
        btnCancel.SetBounds(325, 85, 85, 26)
        Me.Controls.AddRange(New Control() {txtFilename, btnBrowse, txtPassword, btnOK, btnCancel})
        ' Enter clicks OK and Esc clicks Abbrechen.
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    ''' <summary>
    ''' Returns the box's text as it stands, whether typed or set by the browse button; it is not
    ''' checked and may be empty.
    ''' </summary>
    Public ReadOnly Property Filename As String
        Get
            Return txtFilename.Text
        End Get
    End Property

    Public ReadOnly Property Password As String
        Get
            Return txtPassword.Text
        End Get
    End Property

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowse.Click
        ' The picker opens on the name already in the box and lists Access files (.mdb, .accdb)
        ' first, with all files as the second choice.
        Using dlg As New OpenFileDialog With {.Filter = "Access|*.mdb;*.accdb|alle Dateien|*.*", .FileName = txtFilename.Text}
            ' Cancelling the picker leaves the box as it was.
            If dlg.ShowDialog(Me) = DialogResult.OK Then txtFilename.Text = dlg.FileName
        End Using
    End Sub
End Class

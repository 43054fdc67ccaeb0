''' <summary>
''' Login dialog for SQL Server: server, database, authentication, user name and password.
''' DBConnector reads them after OK.
''' </summary>
Public Class frmLoginDialogSQLServer
    Inherits Form

    Private txtServername As New TextBox
    Private txtDatabasename As New TextBox
    ''' <summary>
    ''' DropDownList lets the user only pick one of the two entries, so SelectedIndex is the one
    ''' thing Authentication reads.
    ''' </summary>
    Private cbxAuthentication As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Private txtUserName As New TextBox
    Private txtPassword As New TextBox With {.UseSystemPasswordChar = True}
    Private btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
    Private btnCancel As New Button With {.Text = "Abbrechen", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(400, 215)
        cbxAuthentication.Items.AddRange(New Object() {"Windows", "SQL Server"})
        ' Preselecting Windows means the box never starts with no choice.
        cbxAuthentication.SelectedIndex = 0
        ' Labels and fields are parallel arrays, and entry idx gets the row at 10 + idx * 32; for
        ' example, Anmeldung (idx 2) gets its combo at y 74 and its label 3 pixels lower at 77.
        Dim arrLabels() As String = {"Server:", "Datenbank:", "Anmeldung:", "Benutzer:", "Passwort:"}
        Dim arrFields() As Control = {txtServername, txtDatabasename, cbxAuthentication, txtUserName, txtPassword}
        For idx As Integer = 0 To arrFields.Length - 1
            Me.Controls.Add(New Label With {.Text = arrLabels(idx), .Location = New Point(10, 13 + idx * 32), .AutoSize = True})
            arrFields(idx).SetBounds(100, 10 + idx * 32, 290, 22)
        Next
        btnOK.SetBounds(210, 180, 85, 26)
        btnCancel.SetBounds(305, 180, 85, 26)
        ' The fields join the form only after the loop has placed them; the labels were added
        ' inside the loop.
        Me.Controls.AddRange(arrFields)
        Me.Controls.AddRange(New Control() {btnOK, btnCancel})
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    Public ReadOnly Property Servername As String
        Get
            Return txtServername.Text
        End Get
    End Property

    Public ReadOnly Property Databasename As String
        Get
            Return txtDatabasename.Text
        End Get
    End Property

    Public ReadOnly Property Authentication As AuthenticationEnum
        Get
            ' Index 1 is the "SQL Server" entry; every other index, including 0, gives Windows.
            If cbxAuthentication.SelectedIndex = 1 Then Return AuthenticationEnum.SQLServer
            Return AuthenticationEnum.Windows
        End Get
    End Property

    ''' <summary>
    ''' User name and password are returned whatever authentication is chosen.
    ''' </summary>
    Public ReadOnly Property UserName As String
        Get
            Return txtUserName.Text
        End Get
    End Property

    Public ReadOnly Property Password As String
        Get
            Return txtPassword.Text
        End Get
    End Property
End Class

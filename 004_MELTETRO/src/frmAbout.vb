' Fills in an about dialog whose title and window caption depend on the program variant reported
' by My.Application.Attendant, with the assembly version appended to the title label. One button
' closes the form, and another opens a frmHasher dialog modally.
Option Explicit On
Option Strict On

Public Class frmAbout

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        With My.Application
            ' Only three variants are matched. For any other value, both texts keep whatever the
            ' designer set.
            Select Case .Attendant.Programm
                Case Attendant.Programmtyp.Dokument016
                    Me.lblAppTitle.Text = "SOLMEVIO Dokument 016 - Version " & .Info.Version.ToString
                    Me.Text = "SOLMEVIO Dokument 016 01/2025"
                Case Attendant.Programmtyp.Dokument017
                    Me.lblAppTitle.Text = "SOLMEVIO Dokument 017 - Version " & .Info.Version.ToString
                    Me.Text = "SOLMEVIO Dokument 017 01/2025"
                Case Attendant.Programmtyp.Dokument018
                    Me.lblAppTitle.Text = "SOLMEVIO Dokument 018 - Version " & .Info.Version.ToString
                    Me.Text = "SOLMEVIO Dokument 018 01/2025"
            End Select

            Me.lblCopyright.Text = "Copyright © 2002 - 2025 Muster Medien GmbH"
            ' A WinForms label treats a single ampersand as a mnemonic prefix, so the doubled one
            ' displays as one literal ampersand.
            Me.lblEntwickler.Text = "Max Mustermann && Erika Beispiel"
        End With
    End Sub

    Private Sub btnSchliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSchliessen.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dlg As New frmHasher()
        ' ShowDialog keeps this about form blocked until the hasher dialog is closed.
        dlg.ShowDialog()
    End Sub
End Class

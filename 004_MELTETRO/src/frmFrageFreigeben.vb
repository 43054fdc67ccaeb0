''' <summary>
''' Dialog that asks the user to pick one locked question by its Kuerzel. Assigning GesperrteFragen
''' fills the combo box. OK requires a selection, stores its text in Input and sets DialogResult to
''' OK. Cancel clears Input and closes.
''' </summary>
Public Class frmFrageFreigeben

    Private m_Input As String
    Public ReadOnly Property Input As String
        Get
            Return m_Input
        End Get
    End Property

    Private m_GesperrteFragen As IListFragen
    ''' <summary>
    ''' The setter adds items without clearing the combo box first, so assigning the property twice
    ''' lists the entries twice.
    ''' </summary>
    Public Property GesperrteFragen As IListFragen
        Set(ByVal value As IListFragen)
            m_GesperrteFragen = value

            For Each Frage As Frage In m_GesperrteFragen
                cbxGesperrteFragen.Items.Add(Frage.Kuerzel)
            Next
        End Set
        Get
            Return m_GesperrteFragen
        End Get
    End Property

    Public Sub New()


        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie InitializeComponent-Aufrufe nach dem InitializeComponent()-Aufruf hinzu.
        m_GesperrteFragen = New ListFragen

    End Sub

    Private Sub frmFrageFreigeben_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        If cbxGesperrteFragen.SelectedIndex < 0 Then
            MessageBox.Show("Bitte wählen Sie eine Frage aus der Liste.", "Hinweis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        Else
            ' Input receives the Kuerzel text rather than the Frage object, so the caller has to
            ' match it back against GesperrteFragen.
            m_Input = cbxGesperrteFragen.SelectedItem.ToString
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Cancel does not set DialogResult here; callers can test Input for Nothing instead.
        m_Input = Nothing
        Me.Close()
    End Sub

    Private Sub frmFrageFreigeben_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

    End Sub


End Class

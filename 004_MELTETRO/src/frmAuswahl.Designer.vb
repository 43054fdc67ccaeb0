<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAuswahl
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.btnZufall = New System.Windows.Forms.ToolStripButton()
        Me.btnAuswahlAufheben = New System.Windows.Forms.ToolStripButton()
        Me.btnInfo = New System.Windows.Forms.ToolStripButton()
        Me.btnBeenden = New System.Windows.Forms.ToolStripButton()
        Me.edtAufgabenheft = New MELTETRO.EditorAufgabenheft()
        Me.txtAnzeige = New System.Windows.Forms.TextBox()
        Me.tsMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnZufall, Me.btnAuswahlAufheben, Me.btnInfo, Me.btnBeenden})
        Me.tsMain.Name = "tsMain"
        '
        'btnZufall
        '
        Me.btnZufall.Image = Global.MELTETRO.My.Resources.Resources.Zufall
        Me.btnZufall.Name = "btnZufall"
        Me.btnZufall.Text = "Zufallsauswahl"
        Me.btnZufall.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnAuswahlAufheben
        '
        Me.btnAuswahlAufheben.Image = Global.MELTETRO.My.Resources.Resources.auswahl_aufheben
        Me.btnAuswahlAufheben.Name = "btnAuswahlAufheben"
        Me.btnAuswahlAufheben.Text = "Auswahl aufheben"
        Me.btnAuswahlAufheben.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnInfo
        '
        Me.btnInfo.Image = Global.MELTETRO.My.Resources.Resources.hilfe
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Text = "Info"
        Me.btnInfo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnBeenden
        '
        Me.btnBeenden.Image = Global.MELTETRO.My.Resources.Resources.beenden
        Me.btnBeenden.Name = "btnBeenden"
        Me.btnBeenden.Text = "Beenden"
        Me.btnBeenden.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'edtAufgabenheft
        '
        Me.edtAufgabenheft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.edtAufgabenheft.Name = "edtAufgabenheft"
        '
        'txtAnzeige
        '
        Me.txtAnzeige.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtAnzeige.Multiline = True
        Me.txtAnzeige.Name = "txtAnzeige"
        Me.txtAnzeige.ReadOnly = True
        Me.txtAnzeige.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAnzeige.Size = New System.Drawing.Size(1000, 170)
        '
        'frmAuswahl
        '
        Me.ClientSize = New System.Drawing.Size(1100, 720)
        Me.Controls.Add(Me.edtAufgabenheft)
        Me.Controls.Add(Me.txtAnzeige)
        Me.Controls.Add(Me.tsMain)
        Me.Name = "frmAuswahl"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents btnZufall As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAuswahlAufheben As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnInfo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBeenden As System.Windows.Forms.ToolStripButton
    Friend WithEvents edtAufgabenheft As MELTETRO.EditorAufgabenheft
    Friend WithEvents txtAnzeige As System.Windows.Forms.TextBox

End Class

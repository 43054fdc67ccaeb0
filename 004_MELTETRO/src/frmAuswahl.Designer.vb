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
        Me.btnAufgabenheftErstellen = New System.Windows.Forms.ToolStripButton()
        Me.btnVorschau = New System.Windows.Forms.ToolStripButton()
        Me.btnAufgabenheftLaden = New System.Windows.Forms.ToolStripButton()
        Me.lblOrt = New System.Windows.Forms.Label()
        Me.txtOrt = New System.Windows.Forms.TextBox()
        Me.lblDatum = New System.Windows.Forms.Label()
        Me.txtDatum = New System.Windows.Forms.TextBox()
        Me.lblPruefer = New System.Windows.Forms.Label()
        Me.txtPruefer = New System.Windows.Forms.TextBox()
        Me.lblHeftNr = New System.Windows.Forms.Label()
        Me.txtHeftNr = New System.Windows.Forms.TextBox()
        Me.btnErgebnisseUebermitteln = New System.Windows.Forms.ToolStripButton()
        Me.btnFrageSperren = New System.Windows.Forms.ToolStripButton()
        Me.btnFrageFreigeben = New System.Windows.Forms.ToolStripButton()
        Me.btnLoesung = New System.Windows.Forms.ToolStripButton()
        Me.btnFreigabe = New System.Windows.Forms.ToolStripButton()
        Me.btnDrucken = New System.Windows.Forms.ToolStripButton()
        Me.btnGesamtkatalog = New System.Windows.Forms.ToolStripButton()
        Me.btnInfo = New System.Windows.Forms.ToolStripButton()
        Me.btnBeenden = New System.Windows.Forms.ToolStripButton()
        Me.edtAufgabenheft = New MELTETRO.EditorAufgabenheft()
        Me.txtAnzeige = New System.Windows.Forms.TextBox()
        Me.pnlAufgabenheft = New System.Windows.Forms.FlowLayoutPanel()
        Me.tsMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsMain
        '
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnZufall, Me.btnAuswahlAufheben, Me.btnAufgabenheftErstellen, Me.btnVorschau, Me.btnDrucken, Me.btnAufgabenheftLaden, Me.btnGesamtkatalog, Me.btnErgebnisseUebermitteln, Me.btnFrageSperren, Me.btnFrageFreigeben, Me.btnLoesung, Me.btnFreigabe, Me.btnInfo, Me.btnBeenden})
        Me.tsMain.Name = "tsMain"
        Me.tsMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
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
        'btnAufgabenheftErstellen
        '
        Me.btnAufgabenheftErstellen.Image = Global.MELTETRO.My.Resources.Resources.generieren
        Me.btnAufgabenheftErstellen.Name = "btnAufgabenheftErstellen"
        Me.btnAufgabenheftErstellen.Text = "Aufgabenheft erstellen"
        Me.btnAufgabenheftErstellen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnVorschau
        '
        Me.btnVorschau.Image = Global.MELTETRO.My.Resources.Resources.PrintHS
        Me.btnVorschau.Name = "btnVorschau"
        Me.btnVorschau.Text = "Druckvorschau"
        Me.btnVorschau.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnAufgabenheftLaden
        '
        Me.btnAufgabenheftLaden.Image = Global.MELTETRO.My.Resources.Resources.aufgabenheft_laden
        Me.btnAufgabenheftLaden.Name = "btnAufgabenheftLaden"
        Me.btnAufgabenheftLaden.Text = "Aufgabenheft laden"
        Me.btnAufgabenheftLaden.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'lblOrt
        '
        Me.lblOrt.Name = "lblOrt"
        Me.lblOrt.AutoSize = True
        Me.lblOrt.Margin = New System.Windows.Forms.Padding(6, 6, 0, 0)
        Me.lblOrt.Text = "Ort"
        '
        'txtOrt
        '
        Me.txtOrt.Name = "txtOrt"
        Me.txtOrt.Size = New System.Drawing.Size(160, 23)
        '
        'lblDatum
        '
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.AutoSize = True
        Me.lblDatum.Margin = New System.Windows.Forms.Padding(6, 6, 0, 0)
        Me.lblDatum.Text = "Datum"
        '
        'txtDatum
        '
        Me.txtDatum.Name = "txtDatum"
        Me.txtDatum.Size = New System.Drawing.Size(100, 23)
        '
        'lblPruefer
        '
        Me.lblPruefer.Name = "lblPruefer"
        Me.lblPruefer.AutoSize = True
        Me.lblPruefer.Margin = New System.Windows.Forms.Padding(6, 6, 0, 0)
        Me.lblPruefer.Text = "Prüfer"
        '
        'txtPruefer
        '
        Me.txtPruefer.Name = "txtPruefer"
        Me.txtPruefer.Size = New System.Drawing.Size(160, 23)
        '
        'lblHeftNr
        '
        Me.lblHeftNr.Name = "lblHeftNr"
        Me.lblHeftNr.AutoSize = True
        Me.lblHeftNr.Margin = New System.Windows.Forms.Padding(6, 6, 0, 0)
        Me.lblHeftNr.Text = "Heft-Nr."
        '
        'txtHeftNr
        '
        Me.txtHeftNr.Name = "txtHeftNr"
        Me.txtHeftNr.Size = New System.Drawing.Size(60, 23)
        '
        'btnErgebnisseUebermitteln
        '
        Me.btnErgebnisseUebermitteln.Image = Global.MELTETRO.My.Resources.Resources.ergebnisse_uebermitteln
        Me.btnErgebnisseUebermitteln.Name = "btnErgebnisseUebermitteln"
        Me.btnErgebnisseUebermitteln.Text = "Ergebnisse übermitteln"
        Me.btnErgebnisseUebermitteln.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnFrageSperren
        '
        Me.btnFrageSperren.Name = "btnFrageSperren"
        Me.btnFrageSperren.Text = "Frage sperren"
        Me.btnFrageSperren.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnFrageFreigeben
        '
        Me.btnFrageFreigeben.Name = "btnFrageFreigeben"
        Me.btnFrageFreigeben.Text = "Frage freigeben"
        Me.btnFrageFreigeben.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnLoesung
        '
        Me.btnLoesung.Image = Global.MELTETRO.My.Resources.Resources.loesung_anzeigen_disabled
        Me.btnLoesung.Name = "btnLoesung"
        Me.btnLoesung.Text = "Lösung anzeigen"
        Me.btnLoesung.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnFreigabe
        '
        Me.btnFreigabe.Image = Global.MELTETRO.My.Resources.Resources.loesungsanzeige_freigeben
        Me.btnFreigabe.Name = "btnFreigabe"
        Me.btnFreigabe.Text = "Lösungsanzeige freigeben"
        Me.btnFreigabe.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnDrucken
        '
        Me.btnDrucken.Image = Global.MELTETRO.My.Resources.Resources.Print
        Me.btnDrucken.Name = "btnDrucken"
        Me.btnDrucken.Text = "Aufgabenheft drucken"
        Me.btnDrucken.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnGesamtkatalog
        '
        Me.btnGesamtkatalog.Image = Global.MELTETRO.My.Resources.Resources.gesamtkatalog
        Me.btnGesamtkatalog.Name = "btnGesamtkatalog"
        Me.btnGesamtkatalog.Text = "Gesamtkatalog"
        Me.btnGesamtkatalog.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        'pnlAufgabenheft
        '
        Me.pnlAufgabenheft.AutoSize = True
        Me.pnlAufgabenheft.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblOrt, Me.txtOrt, Me.lblDatum, Me.txtDatum, Me.lblPruefer, Me.txtPruefer, Me.lblHeftNr, Me.txtHeftNr})
        Me.pnlAufgabenheft.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAufgabenheft.Name = "pnlAufgabenheft"
        '
        'frmAuswahl
        '
        Me.ClientSize = New System.Drawing.Size(1260, 720)
        Me.Controls.Add(Me.edtAufgabenheft)
        Me.Controls.Add(Me.txtAnzeige)
        Me.Controls.Add(Me.pnlAufgabenheft)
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
    Friend WithEvents btnAufgabenheftErstellen As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnVorschau As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAufgabenheftLaden As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblOrt As System.Windows.Forms.Label
    Friend WithEvents txtOrt As System.Windows.Forms.TextBox
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents txtDatum As System.Windows.Forms.TextBox
    Friend WithEvents lblPruefer As System.Windows.Forms.Label
    Friend WithEvents txtPruefer As System.Windows.Forms.TextBox
    Friend WithEvents lblHeftNr As System.Windows.Forms.Label
    Friend WithEvents txtHeftNr As System.Windows.Forms.TextBox
    Friend WithEvents btnErgebnisseUebermitteln As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFrageSperren As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFrageFreigeben As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLoesung As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFreigabe As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDrucken As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnGesamtkatalog As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnInfo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBeenden As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlAufgabenheft As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents edtAufgabenheft As MELTETRO.EditorAufgabenheft
    Friend WithEvents txtAnzeige As System.Windows.Forms.TextBox

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDruckenAufgabenheftLL3
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDruckenAufgabenheftLL3))
        Me.ListLabelPreviewControl1 = New evrilix.ListLabel18.ListLabelPreviewControl(Me.components)
        Me.SuspendLayout()
        '
        'ListLabelPreviewControl1
        '
        Me.ListLabelPreviewControl1.AllowRbuttonUsage = True
        Me.ListLabelPreviewControl1.BackColor = System.Drawing.SystemColors.Control
        Me.ListLabelPreviewControl1.CurrentPage = 0
        Me.ListLabelPreviewControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListLabelPreviewControl1.ForceReadOnly = False
        Me.ListLabelPreviewControl1.Location = New System.Drawing.Point(0, 0)
        Me.ListLabelPreviewControl1.Name = "ListLabelPreviewControl1"
        Me.ListLabelPreviewControl1.Size = New System.Drawing.Size(1055, 714)
        Me.ListLabelPreviewControl1.SlideshowMode = False
        Me.ListLabelPreviewControl1.TabIndex = 0
        Me.ListLabelPreviewControl1.Text = "ListLabelPreviewControl1"
        Me.ListLabelPreviewControl1.ToolbarButtons.Exit = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.GotoFirst = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.GotoLast = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.GotoNext = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.GotoPrev = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.NextFile = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.PageRange = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.PreviousFile = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.PrintAllPages = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.PrintCurrentPage = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.PrintToFax = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.SaveAs = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.SearchNext = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.SearchOptions = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.SearchStart = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.SearchText = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.SendTo = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.SlideshowMode = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.ZoomCombo = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.ZoomReset = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.ZoomRevert = evrilix.ListLabel18.LlButtonState.Show
        Me.ListLabelPreviewControl1.ToolbarButtons.ZoomTimes2 = evrilix.ListLabel18.LlButtonState.Show
        '
        'frmDruckenAufgabenheftLL3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1055, 714)
        Me.Controls.Add(Me.ListLabelPreviewControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDruckenAufgabenheftLL3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "#Titel"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListLabelPreviewControl1 As evrilix.ListLabel18.ListLabelPreviewControl
End Class

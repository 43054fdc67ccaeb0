<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditorAufgabenheft
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlContent = New System.Windows.Forms.Panel()
        Me.btnScale = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'pnlContent
        '
        Me.pnlContent.AutoScroll = True
        Me.pnlContent.AutoSize = True
        Me.pnlContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContent.Location = New System.Drawing.Point(0, 0)
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.Size = New System.Drawing.Size(227, 151)
        Me.pnlContent.TabIndex = 0
        '
        'btnScale
        '
        Me.btnScale.Location = New System.Drawing.Point(0, 0)
        Me.btnScale.Name = "btnScale"
        Me.btnScale.Size = New System.Drawing.Size(75, 23)
        Me.btnScale.TabIndex = 1
        Me.btnScale.Text = "Button1"
        Me.btnScale.UseVisualStyleBackColor = True
        Me.btnScale.Visible = False
        '
        'EditorAufgabenheft
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.Controls.Add(Me.btnScale)
        Me.Controls.Add(Me.pnlContent)
        Me.Name = "EditorAufgabenheft"
        Me.Size = New System.Drawing.Size(227, 151)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlContent As System.Windows.Forms.Panel
    Friend WithEvents btnScale As System.Windows.Forms.Button

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HelpRichTextBox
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.richtextboxHelp = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'richtextboxHelp
        '
        Me.richtextboxHelp.BackColor = System.Drawing.Color.Honeydew
        Me.richtextboxHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.richtextboxHelp.Name = "richtextboxHelp"
        Me.richtextboxHelp.ReadOnly = True
        Me.richtextboxHelp.TabIndex = 0
        Me.richtextboxHelp.Text = Global.TRaNGen2.My.Resources.Resources.TRaNGen2Help
        '
        'HelpRichTextBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 400)
        Me.Controls.Add(Me.richtextboxHelp)
        Me.MinimizeBox = False
        Me.Name = "HelpRichTextBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TRaNGen2 Help"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents richtextboxHelp As System.Windows.Forms.RichTextBox

End Class

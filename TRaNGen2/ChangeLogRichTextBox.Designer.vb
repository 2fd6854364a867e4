<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChangeLogRichTextBox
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
        Me.richtextboxChangeLog = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'richtextboxChangeLog
        '
        Me.richtextboxChangeLog.BackColor = System.Drawing.Color.Honeydew
        Me.richtextboxChangeLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.richtextboxChangeLog.Name = "richtextboxChangeLog"
        Me.richtextboxChangeLog.ReadOnly = True
        Me.richtextboxChangeLog.TabIndex = 0
        Me.richtextboxChangeLog.Text = Global.TRaNGen2.My.Resources.Resources.TRaNGen2ChangeLog
        '
        'ChangeLogRichTextBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 400)
        Me.Controls.Add(Me.richtextboxChangeLog)
        Me.MinimizeBox = False
        Me.Name = "ChangeLogRichTextBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TRaNGen2 Change Log"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents richtextboxChangeLog As System.Windows.Forms.RichTextBox

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TRaNGen2Splash
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                My.Application.SplashScreen = Nothing
            End If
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TRaNGen2Splash))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.labelVersion = New System.Windows.Forms.Label
        Me.labelCopyright = New System.Windows.Forms.Label
        Me.ColourProgressBar1 = New ProgressBars.ColourProgressBar
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(256, 256)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Green
        Me.Label1.Location = New System.Drawing.Point(256, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(240, 48)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "TRaNGen2™"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelVersion
        '
        Me.labelVersion.Location = New System.Drawing.Point(272, 176)
        Me.labelVersion.Name = "labelVersion"
        Me.labelVersion.Size = New System.Drawing.Size(224, 15)
        Me.labelVersion.TabIndex = 3
        Me.labelVersion.Text = "XXXX"
        '
        'labelCopyright
        '
        Me.labelCopyright.Location = New System.Drawing.Point(272, 200)
        Me.labelCopyright.Name = "labelCopyright"
        Me.labelCopyright.Size = New System.Drawing.Size(224, 15)
        Me.labelCopyright.TabIndex = 4
        Me.labelCopyright.Text = "XXXX"
        '
        'ColourProgressBar1
        '
        Me.ColourProgressBar1.BackColor = System.Drawing.Color.Yellow
        Me.ColourProgressBar1.BarColor = System.Drawing.Color.Green
        Me.ColourProgressBar1.BorderColor = System.Drawing.Color.Yellow
        Me.ColourProgressBar1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColourProgressBar1.EmptyColor = System.Drawing.Color.Yellow
        Me.ColourProgressBar1.Location = New System.Drawing.Point(272, 224)
        Me.ColourProgressBar1.Name = "ColourProgressBar1"
        Me.ColourProgressBar1.Padding = New System.Windows.Forms.Padding(1)
        Me.ColourProgressBar1.ProgressMaximumValue = 100
        Me.ColourProgressBar1.Size = New System.Drawing.Size(208, 16)
        Me.ColourProgressBar1.TabIndex = 5
        Me.ColourProgressBar1.TabStop = False
        Me.ColourProgressBar1.Value = 0
        '
        'TRaNGen2Splash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Honeydew
        Me.ClientSize = New System.Drawing.Size(496, 255)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColourProgressBar1)
        Me.Controls.Add(Me.labelCopyright)
        Me.Controls.Add(Me.labelVersion)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TRaNGen2Splash"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents labelVersion As System.Windows.Forms.Label
    Friend WithEvents labelCopyright As System.Windows.Forms.Label
    Friend WithEvents ColourProgressBar1 As ProgressBars.ColourProgressBar

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TRaNGen2Reg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TRaNGen2Reg))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.textboxLicensee = New System.Windows.Forms.TextBox()
        Me.textboxSerial = New System.Windows.Forms.TextBox()
        Me.buttonRegister = New System.Windows.Forms.Button()
        Me.buttonClose = New System.Windows.Forms.Button()
        Me.textboxRegKey1 = New System.Windows.Forms.TextBox()
        Me.textboxRegKey2 = New System.Windows.Forms.TextBox()
        Me.textboxRegKey3 = New System.Windows.Forms.TextBox()
        Me.textboxRegKey4 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(16, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(96, 96)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(112, 48)
        Me.Label1.MinimumSize = New System.Drawing.Size(288, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(288, 25)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "TRaNGen2™ Registration"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'textboxLicensee
        '
        Me.textboxLicensee.Location = New System.Drawing.Point(96, 120)
        Me.textboxLicensee.Name = "textboxLicensee"
        Me.textboxLicensee.Size = New System.Drawing.Size(288, 20)
        Me.textboxLicensee.TabIndex = 1
        '
        'textboxSerial
        '
        Me.textboxSerial.Location = New System.Drawing.Point(96, 152)
        Me.textboxSerial.Name = "textboxSerial"
        Me.textboxSerial.Size = New System.Drawing.Size(288, 20)
        Me.textboxSerial.TabIndex = 2
        '
        'buttonRegister
        '
        Me.buttonRegister.Location = New System.Drawing.Point(216, 216)
        Me.buttonRegister.Name = "buttonRegister"
        Me.buttonRegister.Size = New System.Drawing.Size(75, 23)
        Me.buttonRegister.TabIndex = 7
        Me.buttonRegister.Text = "Register"
        Me.buttonRegister.UseVisualStyleBackColor = True
        '
        'buttonClose
        '
        Me.buttonClose.Location = New System.Drawing.Point(312, 216)
        Me.buttonClose.Name = "buttonClose"
        Me.buttonClose.Size = New System.Drawing.Size(75, 23)
        Me.buttonClose.TabIndex = 8
        Me.buttonClose.Text = "Close"
        Me.buttonClose.UseVisualStyleBackColor = True
        '
        'textboxRegKey1
        '
        Me.textboxRegKey1.Location = New System.Drawing.Point(96, 184)
        Me.textboxRegKey1.Name = "textboxRegKey1"
        Me.textboxRegKey1.Size = New System.Drawing.Size(48, 20)
        Me.textboxRegKey1.TabIndex = 3
        Me.textboxRegKey1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'textboxRegKey2
        '
        Me.textboxRegKey2.Location = New System.Drawing.Point(176, 184)
        Me.textboxRegKey2.Name = "textboxRegKey2"
        Me.textboxRegKey2.Size = New System.Drawing.Size(48, 20)
        Me.textboxRegKey2.TabIndex = 4
        Me.textboxRegKey2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'textboxRegKey3
        '
        Me.textboxRegKey3.Location = New System.Drawing.Point(256, 184)
        Me.textboxRegKey3.Name = "textboxRegKey3"
        Me.textboxRegKey3.Size = New System.Drawing.Size(48, 20)
        Me.textboxRegKey3.TabIndex = 5
        Me.textboxRegKey3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'textboxRegKey4
        '
        Me.textboxRegKey4.Location = New System.Drawing.Point(336, 184)
        Me.textboxRegKey4.Name = "textboxRegKey4"
        Me.textboxRegKey4.Size = New System.Drawing.Size(48, 20)
        Me.textboxRegKey4.TabIndex = 6
        Me.textboxRegKey4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 120)
        Me.Label2.MinimumSize = New System.Drawing.Size(60, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 20)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Licensee:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 152)
        Me.Label3.MinimumSize = New System.Drawing.Size(60, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 20)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Serial #:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 184)
        Me.Label4.MinimumSize = New System.Drawing.Size(60, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 20)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Reg. Key:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TRaNGen2Reg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Honeydew
        Me.ClientSize = New System.Drawing.Size(400, 251)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.textboxRegKey4)
        Me.Controls.Add(Me.textboxRegKey3)
        Me.Controls.Add(Me.textboxRegKey2)
        Me.Controls.Add(Me.textboxRegKey1)
        Me.Controls.Add(Me.buttonClose)
        Me.Controls.Add(Me.buttonRegister)
        Me.Controls.Add(Me.textboxSerial)
        Me.Controls.Add(Me.textboxLicensee)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(408, 285)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(408, 285)
        Me.Name = "TRaNGen2Reg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TRaNGen2 Registration"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents textboxLicensee As System.Windows.Forms.TextBox
    Friend WithEvents textboxSerial As System.Windows.Forms.TextBox
    Friend WithEvents buttonRegister As System.Windows.Forms.Button
    Friend WithEvents buttonClose As System.Windows.Forms.Button
    Friend WithEvents textboxRegKey1 As System.Windows.Forms.TextBox
    Friend WithEvents textboxRegKey2 As System.Windows.Forms.TextBox
    Friend WithEvents textboxRegKey3 As System.Windows.Forms.TextBox
    Friend WithEvents textboxRegKey4 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class

Public NotInheritable Class TRaNGen2Splash

    Private Sub Trangen2Splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Show the version and copyright information.
        Me.labelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        Me.labelCopyright.Text = My.Application.Info.Copyright & " " & My.Application.Info.CompanyName
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Private Sub TRaNGenSplash_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim i As Integer

        Refresh()

        ' Overrides the designer's maximum of 100, so 200 steps of 15 ms fill the bar in about 3
        ' seconds.
        ColourProgressBar1.ProgressMaximumValue = 200
        ColourProgressBar1.Value = 0
        For i = 1 To 200
            ColourProgressBar1.Value = i
            ' Sleep for a short period of time.
            Threading.Thread.Sleep(15)
            ' The loop blocks the UI thread, so queued paint messages are pumped here.
            System.Windows.Forms.Application.DoEvents()
        Next i

        System.Threading.Thread.Sleep(500)
    End Sub
End Class

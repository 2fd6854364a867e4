Imports System.IO
Imports System.Reflection

Public Class StartTests
    Inherits ProgramTest

    ''' <summary>
    ''' The resolver that the shared constructor registers must answer only for ProgressBars. A load
    ''' of any other missing assembly still has to fail with FileNotFoundException.
    ''' </summary>
    <Fact>
    Public Sub ResolverAnswersNoLookupButProgressBars()
        ' Mono asks for UIAutomationWinforms at every start of a Windows Forms program.
        Assert.Throws(Of FileNotFoundException)(Function() Assembly.Load("UIAutomationWinforms"))
    End Sub

    <Fact>
    Public Sub SplashShowsVersionAndCompanyAndFillsItsBar()
        ' subShowSplash leaves the splash in frmSplash, where its labels and bar are read. A value
        ' of 200 is the bar once filled.
        Global.TRaNGen2.TRaNGen2Module.subShowSplash()
        Dim splash As Global.TRaNGen2.TRaNGen2Splash = Global.TRaNGen2.TRaNGen2Module.frmSplash
        Assert.Equal("Version 1.0.0.0", splash.labelVersion.Text)
        Assert.EndsWith(" ALRORIO Software", splash.labelCopyright.Text)
        Assert.Equal(200, splash.ColourProgressBar1.Value)
    End Sub

    <Fact>
    Public Sub MainWindowLoadFillsTheChoicesAndReadsTheRegistration()
        Using form As New Global.TRaNGen2.TRaNGen2()
            form.Show()
            ' The registry starts empty in the run's own folder, so the window shows the default
            ' generator and reads no registration.
            Assert.Equal(3, form.comboboxGenType.Items.Count)
            Assert.Equal("PRNG Microsoft", form.comboboxGenType.Text)
            Assert.Equal(3, form.comboboxFileType.Items.Count)
            Assert.Equal("Unregistered", form.statuslabelRegistration.Text)
        End Using
    End Sub

End Class

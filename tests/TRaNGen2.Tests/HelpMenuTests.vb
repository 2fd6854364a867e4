''' <summary>
''' Clicks each Help menu item on the main window and checks the modal window that opens. WhileModal
''' catches that window, closes it with OK and hands it back so its controls can be read.
''' </summary>
Public Class HelpMenuTests
    Inherits MainWindowTest

    <Fact>
    Public Sub ViewHelpShowsTheHelpText()
        ' DirectCast throws if the first new modal window is not the help box, so this test also
        ' fails when another dialog opens first.
        Dim help = DirectCast(WhileModal(Sub() form.HelpMenuItem.PerformClick()), Global.TRaNGen2.HelpRichTextBox)
        Assert.StartsWith("TRaNGen2 Help", help.richtextboxHelp.Text)
        Assert.True(help.richtextboxHelp.ReadOnly)
    End Sub

    <Fact>
    Public Sub ViewChangeLogShowsTheChangeLog()
        Dim log = DirectCast(WhileModal(Sub() form.ViewChangeLogToolStripMenuItem.PerformClick()), Global.TRaNGen2.ChangeLogRichTextBox)
        Assert.StartsWith("TRaNGen2 Change Log", log.richtextboxChangeLog.Text)
    End Sub

    <Fact>
    Public Sub AboutShowsProductVersionCopyrightAndCompany()
        Dim about = DirectCast(WhileModal(Sub() form.AboutToolStripMenuItem.PerformClick()), Global.TRaNGen2.TRaNGen2About)
        Assert.Equal("TRaNGen2", about.labelProductName.Text)
        ' This tracks the assembly version, so it must change whenever the project version
        ' changes.
        Assert.Equal("Version 1.0.0.0", about.labelVersion.Text)
        Assert.Equal("ALRORIO Software", about.labelCompanyName.Text)
        Assert.StartsWith("Copyright", about.labelCopyright.Text)
    End Sub

End Class

Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests of the program share: its start as My.MyApplication makes it, settings and
''' registry kept in a folder of the test run's own, and answers to the modal windows it opens.
''' </summary>
Public MustInherit Class ProgramTest

    ''' <summary>The test run's own folder, for settings, registry and written files.</summary>
    Protected Shared ReadOnly RunFolder As String = Path.Combine(Path.GetTempPath(), "TRaNGen2.Tests." & Guid.NewGuid().ToString("N"))

    Shared Sub New()
        Directory.CreateDirectory(RunFolder)
        AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() Directory.Delete(RunFolder, True)
        ' Mono keeps My.Settings under XDG_DATA_HOME and the registry under MONO_REGISTRY_PATH.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(RunFolder, "settings"))
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(RunFolder, "registry"))
        ' Creating My.Application registers its Resolver, which loads ProgressBars.dll from the
        ' exe's resource, as at the program's start.
        Dim application As Object = Global.TRaNGen2.My.MyProject.Application
    End Sub

    ''' <summary>
    ''' Runs action, which opens a modal window; a timer that the window's loop runs hands the window
    ''' to choose, if given, closes it with answer and hands it back.
    ''' </summary>
    Protected Shared Function WhileModal(ByVal action As Action, Optional ByVal answer As DialogResult = DialogResult.OK, Optional ByVal choose As Action(Of Form) = Nothing) As Form
        Dim before As New List(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim shown As Form = Nothing
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each open As Form In Application.OpenForms
                        If open.Modal AndAlso Not before.Contains(open) Then
                            timer.Stop()
                            shown = open
                            If choose IsNot Nothing Then choose(open)
                            open.DialogResult = answer
                            Exit For
                        End If
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Assert.NotNull(shown)
        Return shown
    End Function

    ''' <summary>The text of the message box that action shows, answered with answer.</summary>
    Protected Shared Function MessageOf(ByVal action As Action, Optional ByVal answer As DialogResult = DialogResult.OK) As String
        Dim box As Form = WhileModal(action, answer)
        Return CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box))
    End Function

    ''' <summary>Presses key in box; gives the character that the box takes, or Nothing.</summary>
    Protected Shared Function Press(ByVal box As TextBox, ByVal key As Char) As Char?
        Dim e As New KeyPressEventArgs(key)
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(box, {e})
        Return If(e.Handled, CType(Nothing, Char?), e.KeyChar)
    End Function

    ''' <summary>Types text into control as a user would: focus in, the text, focus out.</summary>
    Protected Shared Sub Enter(ByVal control As Control, ByVal text As String)
        control.Focus()
        control.Text = text
        control.Parent.SelectNextControl(control, True, True, True, True)
    End Sub

End Class

''' <summary>Tests that work the main window, shown as at the start.</summary>
Public MustInherit Class MainWindowTest
    Inherits ProgramTest
    Implements IDisposable

    Protected ReadOnly form As New Global.TRaNGen2.TRaNGen2()

    Protected Sub New()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

End Class

''' <summary>File > Register and the registration that the start reads.</summary>
Public Class RegisterTests
    Inherits ProgramTest
    Implements IDisposable

    ''' <summary>
    ''' Registry path that the registration window writes and the main window reads at load. Dispose
    ''' removes the whole parent tree, so every test starts with nothing stored.
    ''' </summary>
    Private Const RegistrationKey As String = "HKEY_CURRENT_USER\Software\ALRORIO Software\TRaNGen2"

    ''' <summary>
    ''' Each test gets a new registration window with the licensee and serial filled in, so only the
    ''' key boxes vary between tests.
    ''' </summary>
    Private ReadOnly registration As New Global.TRaNGen2.TRaNGen2Reg()

    Public Sub New()
        registration.Show()
        registration.textboxLicensee.Text = "Test Licensee"
        registration.textboxSerial.Text = "1"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        registration.Dispose()
        ' Passing False makes the delete succeed even when a test stored nothing and the tree does
        ' not exist.
        My.Computer.Registry.CurrentUser.DeleteSubKeyTree("Software\ALRORIO Software", False)
    End Sub

    ''' <summary>
    ''' Needs at least four parts, one per key box in order; fewer throws an
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Sub TypeKey(ParamArray ByVal parts As String())
        registration.textboxRegKey1.Text = parts(0)
        registration.textboxRegKey2.Text = parts(1)
        registration.textboxRegKey3.Text = parts(2)
        registration.textboxRegKey4.Text = parts(3)
    End Sub

    <Fact>
    Public Sub KeyBoxesTakeOnlyTheKeySymbolsAndRaiseLowerCase()
        ' The 32 accepted symbols are the hex digits plus $ H J K L M N P R T ? V W X Y Z.
        ' Lower-case letters come back raised. G I O Q S U in either case, punctuation and space
        ' are refused, which Press reports as Nothing.
        For Each box As TextBox In {registration.textboxRegKey1, registration.textboxRegKey2, registration.textboxRegKey3, registration.textboxRegKey4}
            For Each symbol As Char In "0123456789ABCDEF$HJKLMNPRT?VWXYZ"
                Assert.Equal(symbol, Press(box, symbol))
            Next
            Assert.Equal("Z"c, Press(box, "z"c))
            Assert.Equal("A"c, Press(box, "a"c))
            For Each other As Char In "GIOQSUgioqsu-! "
                Assert.Null(Press(box, other))
            Next
        Next
    End Sub

    <Fact>
    Public Sub AShortKeyIsInvalidAndEmptiesTheBoxes()
        ' Six characters in all, well short of the sixteen the four boxes hold.
        TypeKey("ABCD", "EF", "", "")
        Assert.Equal("The key you entered is invalid.  Please re-enter.", MessageOf(Sub() registration.buttonRegister.PerformClick()))
        Assert.All({registration.textboxRegKey1, registration.textboxRegKey2, registration.textboxRegKey3, registration.textboxRegKey4}, Sub(box) Assert.Equal("", box.Text))
    End Sub

    <Fact>
    Public Sub AWrongKeyIsNotValidAndWritesNothing()
        ' Sixteen characters is a full-length key, so it gets past the length check that the
        ' short-key test trips and is rejected as a wrong key instead.
        TypeKey("0000", "0000", "0000", "0000")
        Assert.StartsWith("Key not valid.", MessageOf(Sub() registration.buttonRegister.PerformClick()))
        ' GetValue returns the given default, Nothing, when the value is absent, which shows the
        ' click wrote no code.
        Assert.Null(My.Computer.Registry.GetValue(RegistrationKey, "keyRegCode", Nothing))
        Assert.False(Global.TRaNGen2.TRaNGen2Module.booleanRegistered)
    End Sub

    <Fact>
    Public Sub AStoredRegistrationThatDoesNotMatchStartsUnregistered()
        ' Stores a registration in the same three values the program reads, with a code that does
        ' not fit this licensee and serial.
        My.Computer.Registry.SetValue(RegistrationKey, "keyRegName", "Test Licensee")
        My.Computer.Registry.SetValue(RegistrationKey, "keySerial", "1")
        My.Computer.Registry.SetValue(RegistrationKey, "keyRegCode", "0000000000000000")
        Using form As New Global.TRaNGen2.TRaNGen2()
            form.Show()
            Assert.Equal("Unregistered", form.statuslabelRegistration.Text)
            Assert.True(form.RegisterToolStripMenuItem.Enabled)
        End Using
        Assert.False(Global.TRaNGen2.TRaNGen2Module.booleanRegistered)
    End Sub

End Class

Imports System.Text
Imports System.Security.Cryptography


''' <summary>
''' Registration dialog: four key boxes collect a 16-character key, and the key is checked against
''' one derived from the licensee name and serial number before the registration is stored in the
''' current user's registry.
''' </summary>
Public Class TRaNGen2Reg

    ''' <summary>
    ''' Holds the four key boxes joined together, refreshed on each Register click; it is public, so
    ''' it stays readable after the dialog closes.
    ''' </summary>
    Public stringRegistrationKey As String

    Private Sub buttonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClose.Click

        Close()

    End Sub

    Private Sub textboxRegKey1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textboxRegKey1.KeyPress

        Select Case e.KeyChar

            ' These are exactly the characters of stringSourceKey in buttonRegister_Click, so any
            ' character that click can produce can be typed; G, I, O, Q, S and U are refused.
            Case "$", "?", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "A", "B", "C", "D", "E", "F", "H", "J", "K", "L", "M", "N", "P", "R", "T", "V", "W", "X", "Y", "Z"

                'Okay...allow this keypress characters...
                e.Handled = False

                ' Text does not yet include the character being pressed, so a length of three or
                ' more means this keypress completes a four-character group and focus moves on.
                If textboxRegKey1.Text.Length >= 3 Then

                    textboxRegKey2.Focus()

                End If

            Case "a", "b", "c", "d", "e", "f", "h", "j", "k", "l", "m", "n", "p", "r", "t", "v", "w", "x", "y", "z"

                'Make caps, allow characters.
                Dim stringTempKeyChar As String = e.KeyChar

                ' Lowercase input is turned into its capital before it is inserted, so the joined
                ' key compares equal to the uppercase calculated key.
                e.KeyChar = CChar(stringTempKeyChar.ToUpper)
                e.Handled = False

                If textboxRegKey1.Text.Length >= 3 Then

                    textboxRegKey2.Focus()

                End If

            ' Setting Handled stops every other character, including Backspace, from reaching the
            ' box.
            Case Else

                e.Handled = True

        End Select

    End Sub

    ''' <summary>
    ''' Same filter as textboxRegKey1_KeyPress, passing focus to the third box.
    ''' </summary>
    Private Sub textboxRegKey2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textboxRegKey2.KeyPress

        Select Case e.KeyChar

            Case "$", "?", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "A", "B", "C", "D", "E", "F", "H", "J", "K", "L", "M", "N", "P", "R", "T", "V", "W", "X", "Y", "Z"

                'Okay...allow this keypress characters...
                e.Handled = False

                If textboxRegKey2.Text.Length >= 3 Then

                    textboxRegKey3.Focus()

                End If

            Case "a", "b", "c", "d", "e", "f", "h", "j", "k", "l", "m", "n", "p", "r", "t", "v", "w", "x", "y", "z"

                'Make caps, allow characters.
                Dim stringTempKeyChar As String = e.KeyChar

                e.KeyChar = CChar(stringTempKeyChar.ToUpper)
                e.Handled = False

                If textboxRegKey2.Text.Length >= 3 Then

                    textboxRegKey3.Focus()

                End If

            Case Else

                e.Handled = True

        End Select

    End Sub

    ''' <summary>
    ''' Same filter again, passing focus to the fourth box.
    ''' </summary>
    Private Sub textboxRegKey3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textboxRegKey3.KeyPress

        Select Case e.KeyChar

            Case "$", "?", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "A", "B", "C", "D", "E", "F", "H", "J", "K", "L", "M", "N", "P", "R", "T", "V", "W", "X", "Y", "Z"

                'Okay...allow this keypress characters...
                e.Handled = False

                If textboxRegKey3.Text.Length >= 3 Then

                    textboxRegKey4.Focus()

                End If

            Case "a", "b", "c", "d", "e", "f", "h", "j", "k", "l", "m", "n", "p", "r", "t", "v", "w", "x", "y", "z"

                'Make caps, allow characters.
                Dim stringTempKeyChar As String = e.KeyChar

                e.KeyChar = CChar(stringTempKeyChar.ToUpper)
                e.Handled = False

                If textboxRegKey3.Text.Length >= 3 Then

                    textboxRegKey4.Focus()

                End If

            Case Else

                e.Handled = True

        End Select

    End Sub

    ''' <summary>
    ''' Same filter for the last group, except that a full group moves focus to the Register button.
    ''' </summary>
    Private Sub textboxRegKey4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textboxRegKey4.KeyPress

        Select Case e.KeyChar

            Case "$", "?", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "A", "B", "C", "D", "E", "F", "H", "J", "K", "L", "M", "N", "P", "R", "T", "V", "W", "X", "Y", "Z"

                'Okay...allow this keypress characters...
                e.Handled = False

                If textboxRegKey4.Text.Length >= 3 Then

                    buttonRegister.Focus()

                End If

            Case "a", "b", "c", "d", "e", "f", "h", "j", "k", "l", "m", "n", "p", "r", "t", "v", "w", "x", "y", "z"

                'Make caps, allow characters.
                Dim stringTempKeyChar As String = e.KeyChar

                e.KeyChar = CChar(stringTempKeyChar.ToUpper)
                e.Handled = False

                If textboxRegKey4.Text.Length >= 3 Then

                    buttonRegister.Focus()

                End If

            Case Else

                e.Handled = True

        End Select

    End Sub

    ''' <summary>
    ''' Derives the expected key from the name and serial, checks the entered key's length and then
    ''' its value, and only on an exact match writes the registry values and disables the button.
    ''' </summary>
    Private Sub buttonRegister_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonRegister.Click

        Dim intX As Integer
        Dim intZ As Integer
        Dim stringMD5 As String
        Dim stringReverse As String = ""
        Dim stringNewHash As String
        Dim stringCalculatedKey As String = ""
        ' Hex digits must be uppercase here, because IndexOf is case-sensitive and the hash is
        ' uppercased first.
        Const stringHexDigits As String = "0123456789ABCDEF"
        ' Thirty-two symbols, but a pair of hex digits sums to at most 15 + 15 = 30, so only
        ' indexes 0 to 30 are ever picked.
        Const stringSourceKey As String = "0123456789ABCDEF$HJKLMNPRT?VWXYZ"
        Dim stringTempKey As String = ""
        Dim intHashPointer As Integer = 0
        Dim intTemp1 As Integer = 0
        Dim intTemp2 As Integer = 0

        Dim stringLicensee As String = textboxLicensee.Text.Trim
        ' The serial is uppercased but the licensee is not, so the name's letter case changes the
        ' key while the serial's does not.
        Dim stringSerialNumber As String = textboxSerial.Text.ToUpper.Trim
        Dim stringTempString As String = "TRaNGen2" & stringLicensee & stringSerialNumber

        stringRegistrationKey = textboxRegKey1.Text & textboxRegKey2.Text & textboxRegKey3.Text & textboxRegKey4.Text

        ' funcGetMd5Hash returns lowercase hex; uppercasing is needed so every character is found
        ' in stringHexDigits.
        stringMD5 = funcGetMd5Hash(stringTempString).ToUpper

        ' Builds the 32-character hash string in reverse order.
        For intZ = stringMD5.Length - 1 To 0 Step -1

            stringReverse = stringReverse & stringMD5.Substring(intZ, 1)

        Next

        ' Swaps the two 16-character halves of the reversed string, still giving 32 characters.
        stringNewHash = stringReverse.Substring(16, 16) & stringReverse.Substring(0, 16)

        ' Walks the string in pairs, so 32 hex characters give a 16-character key, four per box.
        For intX = 0 To stringNewHash.Length - 1 Step 2

            intTemp1 = stringHexDigits.IndexOf(stringNewHash.Substring(intX, 1))
            intTemp2 = stringHexDigits.IndexOf(stringNewHash.Substring(intX + 1, 1))
            ' The two digit values are added, not combined as a byte; for example "3A" gives 3 +
            ' 10 = 13, which picks "D", and "A3" gives the same.
            intHashPointer = intTemp1 + intTemp2
            stringTempKey = stringTempKey & stringSourceKey.Substring(intHashPointer, 1)

        Next

        stringCalculatedKey = stringTempKey

        'First, check to see if the registration key is 16 characters in length.

        If stringRegistrationKey.Length <> 16 Then

            ' A wrong length clears all four boxes and returns focus to the first, while a wrong
            ' key of the right length leaves the entry in place.
            MessageBox.Show("The key you entered is invalid.  Please re-enter.", "Registration Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            textboxRegKey1.Text = ""
            textboxRegKey2.Text = ""
            textboxRegKey3.Text = ""
            textboxRegKey4.Text = ""
            textboxRegKey1.Focus()

            Exit Sub

        End If

        'If it is 16 characters long, compare it to key that we've generated.

        If stringRegistrationKey = stringCalculatedKey Then

            'Test the registry writing function.

            Dim stringTestValue As String = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\ALRORIO Software\TRaNGen2", "keyRegName", ""))
            ' Each value is written under the current user's key; the saved code is the calculated
            ' key, which here equals the entered one.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\ALRORIO Software\TRaNGen2", "keyRegName", stringLicensee)

            stringTestValue = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\ALRORIO Software\TRaNGen2", "keySerial", ""))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\ALRORIO Software\TRaNGen2", "keySerial", stringSerialNumber)

            stringTestValue = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\ALRORIO Software\TRaNGen2", "keyRegCode", ""))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\ALRORIO Software\TRaNGen2", "keyRegCode", stringCalculatedKey)

            ' The flag is set only after all three registry writes have succeeded.
            booleanRegistered = True
            buttonRegister.Enabled = False

            MessageBox.Show("TRaNGen2 has been successfully registered.", "Registration Successful", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Else

            MessageBox.Show("Key not valid.  Make sure you've entered the data correctly.", "Registration Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End If

    End Sub

    ''' <summary>
    ''' Returns the MD5 of the input as 32 lowercase hex characters; Encoding.Default is the system
    ''' ANSI code page, so names outside it may hash differently on machines set to other code
    ''' pages.
    ''' </summary>
    Function funcGetMd5Hash(ByVal input As String) As String

        ' Create a new instance of the MD5 object.
        Dim md5Hasher As MD5 = MD5.Create()

        ' Convert the input string to a byte array and compute the hash.
        Dim data() As Byte = md5Hasher.ComputeHash(Encoding.Default.GetBytes(input))

        ' Create a new Stringbuilder to collect the bytes 
        ' and create a string.
        Dim sBuilder As New StringBuilder()

        ' Loop through each byte of the hashed data  
        ' and format each one as a hexadecimal string.
        Dim i As Integer
        For i = 0 To data.Length - 1
            ' "x2" pads each byte to two digits, so a byte of 10 gives "0a" and the output length
            ' stays fixed at 32.
            sBuilder.Append(data(i).ToString("x2"))
        Next i

        ' Return the hexadecimal string.
        Return sBuilder.ToString()

    End Function

End Class

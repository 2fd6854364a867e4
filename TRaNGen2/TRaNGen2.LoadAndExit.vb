Option Strict On

Imports System.Text
Imports System.Management
Imports System.IO.Ports
Imports TRaNGen2.TRaNGen2Module
Imports System.Net.Sockets
Imports System.Runtime.InteropServices

Partial Public Class TRaNGen2
    Inherits System.Windows.Forms.Form

    Private Sub TRaNGen2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim intCount As Int32
        Dim strPhraseToHash As String
        Dim strHashedPhraseHex As String
        Dim strHexLicenseCode As String = ""
        Dim strRegistrationNumber As String = ""
        Dim int1, int16, int256 As Int32
        Dim strTempHash As String
        Dim strFinal As String = ""
        Dim strRegisteredNumber As String = ""


        Me.ClientSize = New System.Drawing.Size(648, 486)


        int1 = 0
        int16 = 0
        int256 = 0

        ' try to open registry

        Try
            ' GetValue returns Nothing when the key is missing and "" when only the value is
            ' missing. Both leave strRegisteredNumber empty, so the licence check below is
            ' skipped.
            stringLicensee = CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\ALRORIO Software\TRaNGen2", "keyRegName", ""), String)
            stringSerial = CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\ALRORIO Software\TRaNGen2", "keySerial", ""), String)
            strRegisteredNumber = CType(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\ALRORIO Software\TRaNGen2", "keyRegCode", ""), String)
        Catch ex As Exception
            MessageBox.Show("Error accessing registry" & Environment.NewLine & ex.Message)
        End Try

        ' We have stored our encoded license number in the registry
        ' Lets decode it
        If Not String.IsNullOrEmpty(strRegisteredNumber) Then
            ' The code built below is always 16 characters, so a stored value of any other length
            ' can never match. In that case the registration flag and status label are not touched
            ' here at all.
            If strRegisteredNumber.Length = 16 Then
                strPhraseToHash = "TRaNGen2" & stringLicensee & stringSerial
                ' Substring(16, 16) below needs at least 32 characters, so this hash string must
                ' be that long or an exception is raised.
                strHashedPhraseHex = funcGetMd5Hash(strPhraseToHash).ToUpper
                ' The hex string is reversed one character at a time before it is split.
                For intCount = strHashedPhraseHex.Length - 1 To 0 Step -1
                    strHexLicenseCode &= strHashedPhraseHex.Substring(intCount, 1)
                Next

                ' The two 16-character halves of the reversed string are swapped, giving 32 hex
                ' digits.
                strTempHash = strHexLicenseCode.Substring(16, 16)
                strTempHash = strTempHash & strHexLicenseCode.Substring(0, 16)
                ' Each pair of hex digits becomes one output character, so 32 digits give 16
                ' characters, matching the stored length.
                For intCount = 0 To strTempHash.Length - 1 Step 2
                    int16 = "0123456789ABCDEF".IndexOf(strTempHash.Substring(intCount, 1))
                    int1 = "0123456789ABCDEF".IndexOf(strTempHash.Substring(intCount + 1, 1))
                    ' The sum ranges from 0 to 30, which always falls inside the 32-character
                    ' lookup string. For example, the pair "3A" gives 3 + 10 = 13, which selects
                    ' "D".
                    int256 = int16 + int1
                    strFinal &= "0123456789ABCDEF$HJKLMNPRT?VWXYZ".Substring(int256, 1)
                Next
                strRegistrationNumber = strFinal


                ' one registered user here


                If strRegisteredNumber = strRegistrationNumber Then
                    booleanRegistered = True
                    RegisterToolStripMenuItem.Enabled = False
                    StatusStrip.BackColor = SystemColors.GradientInactiveCaption
                    statuslabelRegistration.Text = "Registered to " & stringLicensee
                    RegisterToolStripMenuItem.Enabled = False
                Else
                    booleanRegistered = False
                    statuslabelRegistration.Text = "Unregistered"
                    RegisterToolStripMenuItem.Enabled = True
                End If
            End If
        End If

        booleanSkipIndexChange = True ' This prevents the initial loading of the combobox from executing the setup feature
        comboboxGenType.Items.Add(stringconstGeneratorPRNGMS)
        comboboxGenType.Items.Add(stringconstGeneratorTRNGAlea1)
        comboboxGenType.Items.Add(stringconstGeneratorTrueRNG)
        ' Check settings for generator type saved
        ' Set the combobox at startup
        int32SelectedGenerator = My.Settings.savedGenIndex

        ' Index 2 is the TrueRNG entry. The port label is set before the selection below, and
        ' DoEvents repaints the status strip first.
        If int32SelectedGenerator = int32constGeneratorTrueRNG Then
            statuslabelComPort.Text = "COMPORT: " & stringUseThisComPort
            Application.DoEvents()
        End If
        ' Setting SelectedIndex raises SelectedIndexChanged while the skip flag is still True. A
        ' saved index outside 0 to 2 throws ArgumentOutOfRangeException.
        comboboxGenType.SelectedIndex = My.Settings.savedGenIndex
        comboboxGenType.BackColor = Color.Yellow
        ' Moved this lower down to the end of loading procedure
        ' We were getting an imediate skipindexchange = false and
        ' this created a situation where the combobox wasn't disabled.
        ' This only occurred when starting TRNG Aleai because there were
        ' no other actions previous to checking for changes in the combobox index;
        booleanSkipIndexChange = False

        ' File Type combobox
        comboboxFileType.Items.Add(stringconstFileTypeASCII)
        comboboxFileType.Items.Add(stringconstFileTypeBinary)
        comboboxFileType.Items.Add(stringconstFileTypeCSV)
        ' Set the combobox at start to the saved settings value
        comboboxFileType.SelectedIndex = My.Settings.savedFileTypeIndex
        ' This forces ASCII for now; the saved file type is applied again near the end of this
        ' method.
        comboboxFileType.SelectedIndex = int32constFileTypeASCII

        ' Number Type combobox
        comboboxNumType.Items.Clear()
        comboboxNumType.Items.Add(stringconstNumTypeByte) ' Bytes randomly select a number between 0 and 255 inclusive
        comboboxNumType.Items.Add(stringconstNumType32bitInt) ' Integers randomly select a number between -2147483648 and 2147483647
        comboboxNumType.Items.Add(stringconstNumTypeFloatDouble) ' Doubles randomly select a number between -1.7E+308 and 1.7E+308
        ' Set the combobox at start to the saved settings value
        comboboxNumType.SelectedIndex = My.Settings.savedNumTypeIndex

        ' combobox for range of values 2-256
        For intCount = 2 To 256
            comboboxCSVcolumns.Items.Add(intCount.ToString)
            comboboxCSVcolumns.DropDownStyle = ComboBoxStyle.DropDownList
            comboboxCSVcolumns.SelectedIndex = 0
        Next

        ' combobox for range of values 1-999
        For intCount = 1 To 999
            comboboxCSVrows.Items.Add(intCount.ToString)
            comboboxCSVrows.DropDownStyle = ComboBoxStyle.DropDownList
            comboboxCSVrows.SelectedIndex = 0
        Next

        ' A restored location is not checked against the current screen bounds.
        Me.Location = My.Settings.savedFormLocation

        ' textboxes, get them saved upon exit TrangenII program
        textboxBaseFileName.Text = My.Settings.savedFileBaseName
        textboxFileSequenceNum.Text = My.Settings.savedFileSequenceNum
        ' SelectedText writes into the editable text area of the combobox rather than choosing a
        ' list item.
        comboboxLowerRange.SelectedText = My.Settings.savedLowRange
        comboboxUpperRange.SelectedText = My.Settings.savedUpperRange

        ' combobox with number values 2-256
        comboboxCSVcolumns.SelectedIndex = My.Settings.savedCSVcols

        ' combobox with number values 1-999
        comboboxCSVrows.SelectedIndex = My.Settings.savedCSVrows
        textboxNumOfNums.Text = My.Settings.savedNumOfNums

        ' Set the output directory text box
        textboxOutputDirectory.Text = My.Settings.savedOutputDirectory

        ' check box
        checkboxSaveSeq.Checked = My.Settings.savedSaveSeq

        ' textboxes
        textboxNumOfFiles.Text = My.Settings.savedNumOfFiles

        ' two combobox
        comboboxFileType.SelectedIndex = My.Settings.savedFileTypeIndex
        ' These selections are made last, after all other controls have been filled from settings.
        comboboxNumType.SelectedIndex = My.Settings.savedNumTypeIndex

    End Sub
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ButtonExit_Click(sender, e)
    End Sub

    Private Sub TRaNGen2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Settings are saved before the minimized check, so they are written even when the close
        ' is cancelled.
        My.Settings.savedFormLocation = Me.Location
        My.Settings.savedGenIndex = int32SelectedGenerator
        My.Settings.savedFileTypeIndex = int32SelectedFileType
        My.Settings.savedNumTypeIndex = int32NumType
        ' This saves the numeric field int32NumOfNums, not the current textbox text.
        My.Settings.savedNumOfNums = int32NumOfNums.ToString
        My.Settings.savedCSVcols = comboboxCSVcolumns.SelectedIndex
        My.Settings.savedCSVrows = comboboxCSVrows.SelectedIndex
        My.Settings.savedOutputDirectory = stringOutputDirectory
        My.Settings.savedFileBaseName = textboxBaseFileName.Text
        My.Settings.savedSaveSeq = checkboxSaveSeq.Checked
        If (checkboxSaveSeq.Checked) Then
            My.Settings.savedFileSequenceNum = textboxFileSequenceNum.Text
        Else
            ' Without the keep-sequence option, the next session starts numbering at "0000".
            My.Settings.savedFileSequenceNum = "0000"
        End If
        My.Settings.savedNumOfFiles = textboxNumOfFiles.Text
        My.Settings.Save()

        If Me.WindowState = FormWindowState.Minimized Then
            MessageBox.Show("Please use the Exit button to exit.", "Use Exit button.")
            e.Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' This repeats the save from FormClosing. End stops the process abruptly, so this save must
    ''' complete before it.
    ''' </summary>
    Private Sub ButtonExit_Click(sender As System.Object, e As System.EventArgs) Handles buttonExit.Click
        My.Settings.savedFormLocation = Me.Location
        My.Settings.savedGenIndex = int32SelectedGenerator
        My.Settings.savedFileTypeIndex = int32SelectedFileType
        My.Settings.savedNumTypeIndex = int32NumType
        My.Settings.savedNumOfNums = int32NumOfNums.ToString
        My.Settings.savedCSVcols = comboboxCSVcolumns.SelectedIndex
        My.Settings.savedCSVrows = comboboxCSVrows.SelectedIndex
        My.Settings.savedOutputDirectory = stringOutputDirectory
        My.Settings.savedFileBaseName = textboxBaseFileName.Text
        My.Settings.savedSaveSeq = checkboxSaveSeq.Checked
        If (checkboxSaveSeq.Checked) Then
            My.Settings.savedFileSequenceNum = textboxFileSequenceNum.Text
        Else
            My.Settings.savedFileSequenceNum = "0000"
        End If
        My.Settings.savedNumOfFiles = textboxNumOfFiles.Text
        My.Settings.Save()
        End
    End Sub
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        TRaNGen2About.ShowDialog()
    End Sub

End Class

Imports System.IO
Imports System.ComponentModel
Imports System.Security.Permissions
Imports System.Timers
Imports System.Management

Partial Public Class TRaNGen2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The two generators are seeded from the millisecond part of the clock, a value from 0 to 999,
    ''' when the form instance is built.
    ''' </summary>
    Private int32MSRndNum As New Random(System.DateTime.Now.Millisecond)
    Private doubleMSRndNum As New Random(System.DateTime.Now.Millisecond)

    ''' <summary>
    ''' InitializeComponent builds the designer-made controls that every handler in this partial
    ''' class reads and writes, so it runs before any of them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Regular Methods"

    ''' <summary>
    ''' Downloads a version file, reads its first line and, if it differs from currentVersion,
    ''' offers to download and start the setup program and then end the process. All five parameters
    ''' are ByRef, but none is assigned here.
    ''' </summary>
    Private Sub subCheckForNewVersion(ByRef currentVersion As String, ByRef newVersionDownloadLink As String, ByRef versionInfoLink As String, ByRef versionInfoDownloadDestinationFile As String, ByRef NewVersionDownloadDestination As String)

        Dim newVersion As String

        ' Old copies of the version file and the setup program are removed first; any delete
        ' failure, including a missing file, is swallowed.
        Try
            My.Computer.FileSystem.DeleteFile(versionInfoDownloadDestinationFile)
        Catch ex As Exception
            'File probably didn't exist or couldn't delete, so don't worry.
        End Try

        Try
            My.Computer.FileSystem.DeleteFile(NewVersionDownloadDestination & "trangen2setup.exe")
        Catch ex As Exception
            'File probably didn't exist or couldn't delete, so don't worry.
        End Try

        Try
            Me.Cursor = Cursors.WaitCursor
        Catch ex As Exception
            'Don't worry.
        End Try

        ' The arguments are empty credentials, no progress dialog, a 15000 millisecond timeout and
        ' overwrite set to True. Any failure restores the cursor and leaves before the file is
        ' read.
        Try
            'Download the file.
            My.Computer.Network.DownloadFile(versionInfoLink, versionInfoDownloadDestinationFile, "", "", False, 15000, True)
        Catch ex As Exception
            'Connection problem.
            'Probably could not reach the URL.
            MessageBox.Show("Make sure that you have internet access." & Environment.NewLine & Environment.NewLine & "Error:  " & ex.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Me.Cursor = Cursors.Default

            Return
        End Try

        'Compare downloaded version info with the version info of the program.

        Using versionInfoFile As New StreamReader(versionInfoDownloadDestinationFile)

            'Read the first line of the file.
            newVersion = versionInfoFile.ReadLine()

            ' The reader is closed here, ahead of the Using block's own disposal, because the file
            ' could not be deleted on the next line while still open.
            versionInfoFile.Close()

            My.Computer.FileSystem.DeleteFile(versionInfoDownloadDestinationFile)

            ' This is plain string inequality, so any non-empty first line that differs counts as
            ' a new version. An empty file makes ReadLine return Nothing, which VB compares as an
            ' empty string, so it ends at the up-to-date message.
            If newVersion <> currentVersion And newVersion <> "" Then
                'Newer version found.
                Dim intAnswer As Windows.Forms.DialogResult = MessageBox.Show("New version available." & Environment.NewLine & Environment.NewLine & "The version that you are using:  " & currentVersion & Environment.NewLine & "The latest available version is:  " & newVersion & Environment.NewLine & Environment.NewLine & "Do you wish to download and install the latest version?" & Environment.NewLine, "Check for Updates", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                ' The dialog's default button is No, so pressing Enter declines the download.
                If intAnswer = Windows.Forms.DialogResult.Yes Then
                    'Download the new version
                    Try
                        ' The setup program is saved into the directory passed in, started, and
                        ' then End stops this process at once. FormClosing is not raised, so
                        ' settings from this session are not saved on this path.
                        My.Computer.Network.DownloadFile(newVersionDownloadLink, NewVersionDownloadDestination & "trangen2setup.exe", "", "", False, 10000, True)
                        'Run the new version setup program.
                        System.Diagnostics.Process.Start(NewVersionDownloadDestination & "trangen2setup.exe")
                        End

                    Catch ex As Exception
                        MessageBox.Show("Can't reach web site.  Please try again later." & Environment.NewLine & Environment.NewLine & "Error:  " & ex.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                        ' The wait cursor is left in place on this return; subCheckForUpdates
                        ' restores it after the call.
                        Return
                    End Try
                End If
            Else
                MessageBox.Show("You are using the latest version.", "Check for Updates", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Using

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub subCheckForUpdates(ByVal sender As Object, ByVal e As EventArgs) Handles UpdatesMenuItem.Click
        ' GetTempPath returns a path ending in a separator, so the file name TVI.txt and the setup
        ' name can be appended by plain concatenation.
        Dim tempDirectory As String = System.IO.Path.GetTempPath


        'Start the check for updates process.

        Me.Refresh()
        ' The repaint above and the wait cursor come before the downloads, which run on the UI
        ' thread and block it until they finish.
        Me.Cursor = Cursors.WaitCursor

        Call subCheckForNewVersion(stringTrangen2CurrentVersion, stringTrangen2SetupURL, stringTrangen2VersionInfoURL, tempDirectory & "TVI.txt", tempDirectory)

        Me.Cursor = Cursors.Default


    End Sub

    ''' <summary>
    ''' Both CSV handlers recompute the same product. Columns range from 2 to 256 and rows from 1 to
    ''' 999, so the largest total is 256 * 999 = 255744; for example 4 columns and 10 rows give 40.
    ''' </summary>
    Private Sub subComboboxCSVcolumns_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles comboboxCSVcolumns.SelectedIndexChanged

        textboxNumOfNums.Text = (Convert.ToInt64(comboboxCSVcolumns.Text) * Convert.ToInt64(comboboxCSVrows.Text)).ToString

    End Sub

    Private Sub subComboboxCSVrows_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles comboboxCSVrows.SelectedIndexChanged

        textboxNumOfNums.Text = (Convert.ToInt64(comboboxCSVcolumns.Text) * Convert.ToInt64(comboboxCSVrows.Text)).ToString

    End Sub

    ''' <summary>
    ''' Applies a fixed byte-file preset for the generator selected on the next line: bytes 0 to
    ''' 255, binary output, base name R90U, a preset count, and locked range and CSV controls.
    ''' </summary>
    Private Sub CryptraOTPFileSetupToolStripMenuItemAlea_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CryptraOTPFileSetupToolStripMenuItemAlea.Click
        'Setup for making R90U files from the Alea device.

        comboboxGenType.SelectedIndex = int32constGeneratorTRNGAlea1

        ' FormClosing saves int32NumType as the number type index, so this value is what the next
        ' session starts with.
        int32NumType = int32constNumTypeByte

        ' The range is set twice: once as editable text here, then again below after each range
        ' combobox becomes a one-item drop-down list.
        int32LowerRangeMin = 0
        comboboxLowerRange.Text = "0"

        int64UpperRangeMax = 255
        comboboxUpperRange.Text = "255"

        textboxBaseFileName.Text = "R90U"

        int64QuantityMax = int64_4Gigabytes

        ' Field and combobox are set together; FormClosing saves int32SelectedFileType, not the
        ' combobox index.
        int32SelectedFileType = int32constFileTypeBinary
        comboboxFileType.SelectedIndex = int32constFileTypeBinary
        comboboxFileType.BackColor = Color.Yellow

        ' The list is cut down to the byte entry alone, so selecting int32constNumTypeByte
        ' succeeds only while that constant is 0.
        comboboxNumType.Items.Clear()
        comboboxNumType.Items.Add(stringconstNumTypeByte)
        comboboxNumType.SelectedIndex = int32constNumTypeByte
        int32SelectedNumType = int32constNumType32bitInt

        int32LowerRangeMin = 0
        ' DropDownList blocks typing, so the single inserted item at index 0 is the only value the
        ' user can choose.
        comboboxLowerRange.DropDownStyle = ComboBoxStyle.DropDownList
        comboboxLowerRange.Items.Clear()
        comboboxLowerRange.BackColor = Color.Yellow
        comboboxLowerRange.Items.Insert(0, int32LowerRangeMin.ToString)
        comboboxLowerRange.SelectedIndex = 0

        int64UpperRangeMax = 255
        comboboxUpperRange.DropDownStyle = ComboBoxStyle.DropDownList
        comboboxUpperRange.Items.Clear()
        comboboxUpperRange.BackColor = Color.Yellow
        comboboxUpperRange.Items.Insert(0, int64UpperRangeMax.ToString)
        comboboxUpperRange.SelectedIndex = 0

        ' The count field and its textbox are set together, and the textbox stays editable with a
        ' white background, unlike the yellow locked fields.
        int32NumOfNums = int32_2BillionBytes
        textboxNumOfNums.Text = CStr(int32NumOfNums)
        textboxNumOfNums.ReadOnly = False
        textboxNumOfNums.BackColor = Color.White

        comboboxCSVcolumns.Enabled = False
        labelColumns.Enabled = False

        comboboxCSVrows.Enabled = False
        labelRows.Enabled = False

    End Sub

    ''' <summary>
    ''' Same preset as the previous handler except for the generator selected on the next line; a
    ''' change to one preset usually needs the same change in the other.
    ''' </summary>
    Private Sub CryptraOTPFileSetupToolStripMenuItemTrueRNG_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CryptraOTPFileSetupToolStripMenuItemTrueRNG.Click
        'Setup for making R90U files from the TrueRNG device.

        comboboxGenType.SelectedIndex = int32constGeneratorTrueRNG

        int32NumType = int32constNumTypeByte

        int32LowerRangeMin = 0
        comboboxLowerRange.Text = "0"

        int64UpperRangeMax = 255
        comboboxUpperRange.Text = "255"

        textboxBaseFileName.Text = "R90U"

        int64QuantityMax = int64_4Gigabytes

        int32SelectedFileType = int32constFileTypeBinary
        comboboxFileType.SelectedIndex = int32constFileTypeBinary
        comboboxFileType.BackColor = Color.Yellow

        comboboxNumType.Items.Clear()
        comboboxNumType.Items.Add(stringconstNumTypeByte)
        comboboxNumType.SelectedIndex = int32constNumTypeByte
        int32SelectedNumType = int32constNumType32bitInt

        int32LowerRangeMin = 0
        comboboxLowerRange.DropDownStyle = ComboBoxStyle.DropDownList
        comboboxLowerRange.Items.Clear()
        comboboxLowerRange.BackColor = Color.Yellow
        comboboxLowerRange.Items.Insert(0, int32LowerRangeMin.ToString)
        comboboxLowerRange.SelectedIndex = 0

        int64UpperRangeMax = 255
        comboboxUpperRange.DropDownStyle = ComboBoxStyle.DropDownList
        comboboxUpperRange.Items.Clear()
        comboboxUpperRange.BackColor = Color.Yellow
        comboboxUpperRange.Items.Insert(0, int64UpperRangeMax.ToString)
        comboboxUpperRange.SelectedIndex = 0

        int32NumOfNums = int32_2BillionBytes
        textboxNumOfNums.Text = CStr(int32NumOfNums)
        textboxNumOfNums.ReadOnly = False
        textboxNumOfNums.BackColor = Color.White

        comboboxCSVcolumns.Enabled = False
        labelColumns.Enabled = False

        comboboxCSVrows.Enabled = False
        labelRows.Enabled = False

    End Sub

    ''' <summary>
    ''' Both buttons in the Handles clause run this. It merges two WMI queries into one list of
    ''' device descriptions keyed by the port number without its COM prefix.
    ''' </summary>
    Private Sub buttonFindPorts_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonFindPorts.Click, buttonFindComPor.Click

        Dim comPortToFind As New Dictionary(Of String, String)

        Dim comPortsPresent As New Dictionary(Of String, String)

        Dim comPort As String

        Dim deviceName As String

        comboboxPorts.Items.Clear()

        Try
            ' Plug and Play names carry the port in brackets, for example "USB Serial Device
            ' (COM3)"; the text after "(COM", without the closing bracket, gives the key "3".
            Dim searchComPortToFind As New ManagementObjectSearcher("\root\CIMV2", "Select Name from Win32_PnPEntity")
            For Each queryObjectFORcomPortToFind As ManagementObject In searchComPortToFind.Get()
                ' A device with no name, or a second entry with the same port number, throws, and
                ' the empty Catch ends this whole query with only the entries gathered so far.
                If queryObjectFORcomPortToFind("Name").ToString.ToUpper.Contains("(COM") Then
                    deviceName = queryObjectFORcomPortToFind("Name").ToString
                    comPort = queryObjectFORcomPortToFind("Name").ToString.Substring((queryObjectFORcomPortToFind("Name").ToString.IndexOf("(COM") + 4))
                    comPort = comPort.TrimEnd(")"c)
                    comPortToFind.Add(comPort, deviceName)
                End If
            Next
        Catch ex As Exception

        End Try

        Try
            Dim searchComPortsPresent As New ManagementObjectSearcher("\root\CIMV2", "Select DeviceID, Name, ProviderType from win32_SerialPort")
            For Each queryObjectFORcomPortsPresent As ManagementObject In searchComPortsPresent.Get()
                deviceName = queryObjectFORcomPortsPresent("ProviderType").ToString & " - " & queryObjectFORcomPortsPresent("Name").ToString
                ' DeviceID has the form "COM3", so Substring(3) leaves "3", the same key form the
                ' first query produces.
                comPort = queryObjectFORcomPortsPresent("DeviceID").ToString.Substring(3)
                comPortsPresent.Add(comPort, deviceName)
            Next
        Catch ex As Exception

        End Try

        'Compare the ports present with the ports to find.
        For Each kvp As KeyValuePair(Of String, String) In comPortToFind
            ' On a shared port number the serial-port description is kept; the Plug and Play name
            ' is added only for ports the second query did not return.
            If Not comPortsPresent.ContainsKey(kvp.Key) Then
                comPortsPresent.Add(kvp.Key, kvp.Value)
            End If
        Next

        ' Only the descriptions are listed; the port keys are not placed in the combobox.
        For Each kvp As KeyValuePair(Of String, String) In comPortsPresent
            comboboxPorts.Items.Add(kvp.Value)
        Next

        ' The placeholder keeps the list non-empty so that index 0 below always exists.
        If comboboxPorts.Items.Count <= 0 Then
            comboboxPorts.Items.Add("No COM ports found")
        End If
        comboboxPorts.SelectedIndex = 0
    End Sub

    Private Sub ViewChangeLogToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewChangeLogToolStripMenuItem.Click
        ChangeLogRichTextBox.ShowDialog()
    End Sub

    Private Sub HelpMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpMenuItem.Click
        HelpRichTextBox.ShowDialog()
    End Sub

    ''' <summary>
    ''' Shown runs after Load, so the textboxes already hold the saved settings. For example base
    ''' "R90U" and sequence "7" give "R90U0007" followed by stringSelectedFileType; PadLeft never
    ''' shortens a longer sequence.
    ''' </summary>
    Private Sub TRaNGen2_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        'Setup initial values.
        stringOutputBaseFilename = textboxBaseFileName.Text
        stringOutputFileSequenceNum = textboxFileSequenceNum.Text

        textboxOutputFilename.Text = textboxBaseFileName.Text.Trim & stringOutputFileSequenceNum.PadLeft(4, "0"c) & stringSelectedFileType
    End Sub

    ''' <summary>
    ''' Load's assignment from settings raises this too, before Shown repeats the same build of the
    ''' output name.
    ''' </summary>
    Private Sub textboxFileSequenceNum_TextChanged_1(ByVal sender As Object, ByVal e As EventArgs) Handles textboxFileSequenceNum.TextChanged
        stringOutputBaseFilename = textboxBaseFileName.Text
        stringOutputFileSequenceNum = textboxFileSequenceNum.Text

        textboxOutputFilename.Text = textboxBaseFileName.Text.Trim & stringOutputFileSequenceNum.PadLeft(4, "0"c) & stringSelectedFileType
    End Sub

    ''' <summary>
    ''' Shows the time since mDate as days, hours, minutes and seconds, two digits each; 1 day, 2
    ''' hours, 3 minutes and 4 seconds give "ET: 01:02:03:04". It has no Handles clause, so it runs
    ''' only where it is attached as a handler.
    ''' </summary>
    Private Sub OnTimedEvent(ByVal source As Object, ByVal e As ElapsedEventArgs)
        Dim timeSinceStart As TimeSpan = System.DateTime.Now.Subtract(mDate)
        statuslabelET.Text = String.Format("ET: {0:00}:{1:00}:{2:00}:{3:00}", timeSinceStart.Days, timeSinceStart.Hours, timeSinceStart.Minutes, timeSinceStart.Seconds)
    End Sub
    ''' <summary>
    ''' Stores the port of a serial device whose name contains "RNG"; when several match, the last
    ''' one returned wins, and a name ending "(COM5)" gives "COM5".
    ''' </summary>
    Private Sub subFindComPorts()
        Dim comPort As String
        Dim isFound As Boolean = False

        Try
            Dim searcher As New ManagementObjectSearcher(
                "root\cimv2", "SELECT * FROM Win32_SerialPort")

            For Each queryObj As ManagementObject In searcher.Get()

                Dim nameValue As Object = queryObj("Name")
                If nameValue.ToString.Contains("RNG") Then
                    isFound = True
                    comPort = nameValue.ToString.Substring((nameValue.ToString.IndexOf("(COM") + 4))
                    comPort = comPort.TrimEnd(")"c)
                    stringUseThisComPort = "COM" & comPort

                End If
            Next

        Catch err As ManagementException
            MessageBox.Show("An error occurred while querying for WMI data: " & err.Message)
        End Try

        ' Clearing the field when nothing matched keeps a port found by an earlier call from being
        ' reused.
        If isFound = False Then
            stringUseThisComPort = ""
        End If

    End Sub

    Public Sub subOpenTrueRNGport()

        If TrueRNGport.IsOpen Then

            Dim TrueRNGportOBJ As IO.Ports.SerialPort

            Try
                ' The port uses 9600 baud, 8 data bits, no parity, one stop bit and no handshake,
                ' with a 500 millisecond read timeout and both DTR and RTS raised.
                TrueRNGportOBJ = New IO.Ports.SerialPort
                With TrueRNGportOBJ
                    .PortName = stringUseThisComPort
                    .BaudRate = 9600
                    .Parity = IO.Ports.Parity.None
                    .DataBits = 8
                    .StopBits = IO.Ports.StopBits.One
                    .Handshake = IO.Ports.Handshake.None
                    .ReadTimeout = 500
                    .RtsEnable = True
                    .ReceivedBytesThreshold = 1
                    .DtrEnable = True
                End With
                TrueRNGportOBJ.Open()

            Catch ex As Exception
                ' An open failure, such as an empty port name when no device was found, is shown
                ' in a message box instead of being thrown to the caller.
                MessageBox.Show("Error:  " & ex.Message, "No TrueRNG device found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try

        End If

    End Sub


#End Region

End Class

' Handles the form's input controls: the generator, output file type, number type, value range,
' quantity, file count, output directory, file name and the stop button. Each handler stores the
' user's choice in class-level fields such as int32SelectedGenerator, int32SelectedFileType, the
' range and count fields and the file-name pieces, which the rest of the class shares. A choice
' change cascades down the controls. The generator handler resets the file and number types and
' calls the file-type handler. That handler refills the number-type list, rebuilds the file name
' and calls the number-type handler, which sets the range boxes and quantity limits. Fields locked
' to fixed values are shown as yellow single-item drop-down lists.
Imports System
Imports System.IO
Imports System.IO.Ports
Imports System.Management
Imports System.Array

Partial Public Class TRaNGen2
    Inherits System.Windows.Forms.Form

    'Form
    Private Sub RegisterMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem.Click
        ' Shown modally, so this form waits until the registration dialog closes.
        TRaNGen2Reg.ShowDialog()
    End Sub

    Private Sub labelGenerator_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles labelGenerator.Click
        Return
    End Sub

    'ACTIVE FORM AND GROUPBOX EVENTS

    ' textboxOutputDirectory
    Private Sub buttonBrowseDirectories_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonBrowseDirectories.Click
        'this uses the WinForm FolderBrowserDialog component     
        Dim FolderBrowseDialog As New FolderBrowserDialog
        ' The dialog opens on the desktop root with the C: drive preselected; cancelling leaves
        ' textboxOutputDirectory unchanged.
        With FolderBrowseDialog 'sets things up so we can use WITH and remove repeating 'FolderBrowseDialog. specifiers 
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = "c:\"
            .Description = "Select the output directory"
            If .ShowDialog <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
        End With
        'Below is kludge, hmmm....
        If FolderBrowseDialog.SelectedPath.Substring(FolderBrowseDialog.SelectedPath.Length - 1, 1) <> "\" Then
            ' Setting the Text also raises textboxOutputDirectory_TextChanged, which copies the
            ' path into stringOutputDirectory.
            textboxOutputDirectory.Text = FolderBrowseDialog.SelectedPath + "\"
        Else
            textboxOutputDirectory.Text = FolderBrowseDialog.SelectedPath
        End If
    End Sub

    '(1) COMBOBOX: SELECT GENERATOR TYPE
    Private Sub comboboxGenType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboboxGenType.SelectedIndexChanged
        ' Lets code that changes comboboxGenType itself suppress the whole reset cascade below.
        If booleanSkipIndexChange Then Exit Sub
        With comboboxGenType
            ' Each generator sets int32SelectedGenerator, which the file-type and number-type
            ' handlers branch on; only the TrueRNG choice puts the "COMPORT: " prefix in the
            ' status bar, the others clear it.
            Select Case .SelectedItem.ToString
                Case stringconstGeneratorPRNGMS
                    int32SelectedGenerator = int32constGeneratorPRNGMS
                    statuslabelComPort.Text = ""
                Case stringconstGeneratorTRNGAlea1
                    int32SelectedGenerator = int32constGeneratorTRNGAlea1
                    statuslabelComPort.Text = ""
                Case stringconstGeneratorTrueRNG
                    int32SelectedGenerator = int32constGeneratorTrueRNG
                    statuslabelComPort.Text = "COMPORT: "

            End Select
        End With
        ' Processes pending window messages before the dependent combo boxes are reset.
        Application.DoEvents()
        ' Every generator change returns to ASCII output with byte numbers. If the index actually
        ' changes, the file-type handler runs from its event as well as from the explicit call
        ' below, so it must give the same result when run twice.
        comboboxFileType.SelectedIndex = int32constFileTypeASCII
        comboboxNumType.SelectedIndex = int32constNumTypeByte
        comboboxFileType_SelectedIndexChanged(sender, e)
    End Sub

    '(2)COMBOBOX: SELECT OUTPUT FILETYPE
    Private Sub comboboxFileType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboboxFileType.SelectedIndexChanged
        With comboboxFileType
            ' SelectedItem is Nothing when no item is selected, so an item must be selected before
            ' this runs.
            Select Case .SelectedItem.ToString
                Case stringconstFileTypeASCII
                    int32SelectedFileType = int32constFileTypeASCII
                    stringSelectedFileType = stringconstFileTypeASCIIext
                    ' Gives the output name a provisional value; textboxFileSequenceNum_LostFocus,
                    ' called at the end of this case, rebuilds it from the base name, padded
                    ' sequence number and extension.
                    textboxOutputFilename.Text = stringOutputBaseFilename & stringSequenceNum & stringSequenceNum
                    textboxNumOfNums.ReadOnly = False
                    textboxNumOfNums.BackColor = Color.White
                    ' The number types offered depend on the generator: the two non-TrueRNG
                    ' generators allow byte, 32-bit integer and double, while TrueRNG allows bytes
                    ' only.
                    Select Case int32SelectedGenerator
                        Case int32constGeneratorPRNGMS
                            comboboxNumType.Items.Clear()
                            comboboxNumType.Items.Add(stringconstNumTypeByte)
                            comboboxNumType.Items.Add(stringconstNumType32bitInt)
                            comboboxNumType.Items.Add(stringconstNumTypeFloatDouble)
                            ' Selecting an index after Items.Clear moves it from -1 to 0, which
                            ' can raise comboboxNumType_SelectedIndexChanged; that handler is also
                            ' called explicitly at the end of this method.
                            comboboxNumType.SelectedIndex = int32constNumTypeByte
                            comboboxLowerRange.DropDownStyle = ComboBoxStyle.DropDown
                            comboboxLowerRange.Items.Clear()
                            comboboxLowerRange.BackColor = Color.White
                            ' Editable ranges for this generator, with an upper bound of 256
                            ' stored in int64UpperRangeMax; the Alea1 branch below stores 255
                            ' instead.
                            int64UpperRangeMax = 256
                            comboboxUpperRange.DropDownStyle = ComboBoxStyle.DropDown
                            comboboxUpperRange.Items.Clear()
                            comboboxUpperRange.BackColor = Color.White
                        Case int32constGeneratorTRNGAlea1
                            comboboxNumType.Items.Clear()
                            comboboxNumType.Items.Add(stringconstNumTypeByte)
                            comboboxNumType.Items.Add(stringconstNumType32bitInt)
                            comboboxNumType.Items.Add(stringconstNumTypeFloatDouble)
                            comboboxNumType.SelectedIndex = int32constNumTypeByte
                            comboboxLowerRange.DropDownStyle = ComboBoxStyle.DropDown
                            comboboxLowerRange.Items.Clear()
                            comboboxLowerRange.BackColor = Color.White
                            int64UpperRangeMax = 255
                            comboboxUpperRange.DropDownStyle = ComboBoxStyle.DropDown
                            comboboxUpperRange.Items.Clear()
                            comboboxUpperRange.BackColor = Color.White
                        Case int32constGeneratorTrueRNG
                            comboboxNumType.Items.Clear()
                            comboboxNumType.Items.Add(stringconstNumTypeByte)
                            comboboxNumType.SelectedIndex = int32constNumTypeByte
                            ' TrueRNG output in ASCII is locked to a single lower and upper value:
                            ' a DropDownList with one item cannot be typed into, and yellow marks
                            ' it as fixed.
                            int32LowerRangeMin = 0   'set minimum lower quantity to 0
                            comboboxLowerRange.DropDownStyle = ComboBoxStyle.DropDownList
                            comboboxLowerRange.Items.Clear()
                            comboboxLowerRange.BackColor = Color.Yellow
                            comboboxLowerRange.Items.Insert(0, int32LowerRangeMin.ToString)
                            comboboxLowerRange.SelectedIndex = 0
                            int32UpperRange = 255
                            comboboxUpperRange.DropDownStyle = ComboBoxStyle.DropDownList
                            comboboxUpperRange.Items.Clear()
                            comboboxUpperRange.BackColor = Color.Yellow
                            ' The upper list is filled from whatever int64UpperRangeMax currently
                            ' holds, not from the 255 assigned just above.
                            comboboxUpperRange.Items.Insert(0, int64UpperRangeMax.ToString)
                            comboboxUpperRange.SelectedIndex = 0
                    End Select
                    textboxNumOfNums.ReadOnly = False    'make sure textboxNumberOfNumbers is editable
                    If textboxNumOfNums.SelectedText.Length > 0 Then int32NumOfNums = textboxNumOfNums.Text.Trim
                    ' Clamps the count to int32_2BillionBytes and warns the user, so the count can
                    ' never exceed that constant here.
                    If int32NumOfNums > int32_2BillionBytes Then
                        MessageBox.Show("Maximum quantity of numbers is: " & int32_2BillionBytes.ToString, "Maximum exceeded", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        int32NumOfNums = int32_2BillionBytes
                    End If
                    ' Rows and columns apply only to CSV output, so they are disabled for ASCII.
                    comboboxCSVcolumns.Enabled = False
                    labelColumns.Enabled = False
                    comboboxCSVrows.Enabled = False
                    labelRows.Enabled = False
                    ' Rebuilds the file sequence number and output file name so the name picks up
                    ' the newly chosen extension.
                    textboxFileSequenceNum_LostFocus(sender, e)
                ' Binary output is bytes only, whatever the generator, so the number type and both
                ' ranges are locked to single values.
                Case stringconstFileTypeBinary
                    int32SelectedFileType = int32constFileTypeBinary
                    stringSelectedFileType = stringconstFileTypeBinaryExt
                    comboboxNumType.Items.Clear()
                    comboboxNumType.Items.Add(stringconstNumTypeByte)
                    comboboxNumType.SelectedIndex = int32constNumTypeByte
                    int32LowerRangeMin = 0                  'set minimum lower quantity to 0
                    comboboxLowerRange.DropDownStyle = ComboBoxStyle.DropDownList
                    comboboxLowerRange.Items.Clear()
                    comboboxLowerRange.BackColor = Color.Yellow
                    comboboxLowerRange.Items.Insert(0, int32LowerRangeMin.ToString)
                    comboboxLowerRange.SelectedIndex = 0
                    int32UpperRange = 255
                    comboboxUpperRange.DropDownStyle = ComboBoxStyle.DropDownList
                    comboboxUpperRange.Items.Clear()
                    comboboxUpperRange.BackColor = Color.Yellow
                    comboboxUpperRange.Items.Insert(0, int64UpperRangeMax.ToString)
                    comboboxUpperRange.SelectedIndex = 0
                    labelColumns.Enabled = False
                    comboboxCSVcolumns.Enabled = False
                    comboboxCSVcolumns.BackColor = Color.Yellow
                    labelRows.Enabled = False
                    comboboxCSVrows.Enabled = False
                    comboboxCSVrows.BackColor = Color.Yellow
                    textboxNumOfNums.ReadOnly = False
                    textboxNumOfNums.BackColor = Color.White
                    ' An empty box leaves the previous count in place.
                    If textboxNumOfNums.Text.Length > 0 Then int32NumOfNums = textboxNumOfNums.Text.Trim
                    If int32NumOfNums > int32_2BillionBytes Then
                        MessageBox.Show("Maximum quantity of numbers is: " & int32_2BillionBytes.ToString, "Maximum exceeded", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        int32NumOfNums = int32_2BillionBytes
                    End If
                    textboxFileSequenceNum_LostFocus(sender, e)
                ' CSV keeps the generator-dependent number types but makes the count read-only;
                ' the columns handler called below runs with the row and column controls already
                ' enabled.
                Case stringconstFileTypeCSV
                    int32SelectedFileType = int32constFileTypeCSV
                    stringSelectedFileType = stringconstFileTypeCSVext
                    Select Case int32SelectedGenerator
                        Case int32constGeneratorPRNGMS, int32constGeneratorTRNGAlea1
                            comboboxNumType.Items.Clear()
                            comboboxNumType.Items.Add(stringconstNumTypeByte)
                            comboboxNumType.Items.Add(stringconstNumType32bitInt)
                            comboboxNumType.Items.Add(stringconstNumTypeFloatDouble)
                            comboboxNumType.SelectedIndex = int32constNumTypeByte
                        Case int32constGeneratorTrueRNG
                            comboboxNumType.Items.Clear()
                            comboboxNumType.Items.Add(stringconstNumTypeByte)
                            comboboxNumType.SelectedIndex = int32constNumTypeByte
                    End Select
                    labelColumns.Enabled = True
                    comboboxCSVcolumns.Enabled = True
                    comboboxCSVcolumns.BackColor = Color.White
                    labelRows.Enabled = True
                    comboboxCSVrows.Enabled = True
                    comboboxCSVrows.BackColor = Color.White
                    'make number of nums READONLY
                    textboxNumOfNums.ReadOnly = True
                    textboxNumOfNums.BackColor = Color.Yellow
                    subComboboxCSVcolumns_SelectedIndexChanged(sender, e)
                    textboxFileSequenceNum_LostFocus(sender, e)
            End Select
        End With
        ' Runs last so the range boxes and limits match the number-type list refilled above.
        comboboxNumType_SelectedIndexChanged(sender, e)
    End Sub

    ' COMBOBOX: SELECT NUMBER TYPE
    Private Sub comboboxNumType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboboxNumType.SelectedIndexChanged
        With comboboxNumType
            Select Case .SelectedItem.ToString
                ' Bytes always use the fixed range 0 to 255 inclusive; the lower value is shown
                ' padded to three digits, "000".
                Case stringconstNumTypeByte
                    int32NumType = int32constNumTypeByte
                    comboboxLowerRange.DropDownStyle = ComboBoxStyle.DropDownList
                    comboboxLowerRange.Items.Clear()
                    comboboxLowerRange.BackColor = Color.Yellow
                    comboboxLowerRange.Items.Insert(0, "0".PadLeft(3, "0"c))
                    comboboxLowerRange.SelectedIndex = 0
                    labelLowRange.Text = "Lower Range" + Environment.NewLine + "(Inclusive)"
                    comboboxUpperRange.DropDownStyle = ComboBoxStyle.DropDownList
                    comboboxUpperRange.Items.Clear()
                    comboboxUpperRange.BackColor = Color.Yellow
                    comboboxUpperRange.Items.Insert(0, "255")
                    comboboxUpperRange.SelectedIndex = 0
                    labelHighRange.Text = "Upper Range" + Environment.NewLine + "(Inclusive)"
                    int32LowerRangeMin = 0                  'set minimum lower range to 0
                    int64UpperRangeMax = 255
                    ' The quantity limit for bytes is int32_2BillionBytes.
                    int32QuantityMax = int32_2BillionBytes

                Case stringconstNumType32bitInt
                    int32NumType = int32constNumType32bitInt
                    Select Case int32SelectedGenerator
                        ' Only this generator lets the user type a 32-bit range; it starts at
                        ' int32_LowerRangeSmallest up to Integer.MaxValue, and the LostFocus
                        ' handlers below check typed values.
                        Case int32constGeneratorPRNGMS
                            comboboxLowerRange.DropDownStyle = ComboBoxStyle.DropDown
                            comboboxLowerRange.Items.Clear()
                            comboboxLowerRange.BackColor = Color.White
                            comboboxLowerRange.Items.Insert(0, int32_LowerRangeSmallest.ToString)
                            comboboxLowerRange.SelectedIndex = 0
                            labelLowRange.Text = "Lower Range" & Environment.NewLine & "(Inclusive)"
                            comboboxUpperRange.DropDownStyle = ComboBoxStyle.DropDown
                            comboboxUpperRange.Items.Clear()
                            comboboxUpperRange.BackColor = Color.White
                            comboboxUpperRange.Items.Insert(0, Integer.MaxValue.ToString)
                            comboboxUpperRange.SelectedIndex = 0
                            labelHighRange.Text = "Upper Range" & Environment.NewLine & "(Inclusive)"
                            int32LowerRange = int32_LowerRangeSmallest
                            int32UpperRange = Integer.MaxValue
                            int32QuantityMax = int32_2BillionBytes
                        ' Alea1 gives unsigned 32-bit values, so the range is fixed at 0 to
                        ' UInteger.MaxValue (4294967295) and the quantity limit goes into the
                        ' 64-bit field int64QuantityMax.
                        Case int32constGeneratorTRNGAlea1
                            comboboxLowerRange.DropDownStyle = ComboBoxStyle.DropDownList
                            comboboxLowerRange.Items.Clear()
                            comboboxLowerRange.BackColor = Color.Yellow
                            comboboxLowerRange.Items.Insert(0, 0.ToString)
                            comboboxLowerRange.SelectedIndex = 0
                            labelLowRange.Text = "Lower Range" & Environment.NewLine & "(Inclusive)"
                            comboboxUpperRange.DropDownStyle = ComboBoxStyle.DropDownList
                            comboboxUpperRange.Items.Clear()
                            comboboxUpperRange.BackColor = Color.Yellow
                            comboboxUpperRange.Items.Insert(0, UInteger.MaxValue.ToString)
                            comboboxUpperRange.SelectedIndex = 0
                            labelHighRange.Text = "Upper Range" & Environment.NewLine & "(Inclusive)"
                            comboboxUpperRange.Text = Integer.MaxValue.ToString
                            int64QuantityMax = int64_4Gigabytes 'largest 32-bit unsigned integer
                        ' TrueRNG is handled the same as Alea1 for 32-bit numbers.
                        Case int32constGeneratorTrueRNG
                            comboboxLowerRange.DropDownStyle = ComboBoxStyle.DropDownList
                            comboboxLowerRange.Items.Clear()
                            comboboxLowerRange.BackColor = Color.Yellow
                            comboboxLowerRange.Items.Insert(0, 0.ToString)
                            comboboxLowerRange.SelectedIndex = 0
                            labelLowRange.Text = "Lower Range" & Environment.NewLine & "(Inclusive)"
                            comboboxUpperRange.DropDownStyle = ComboBoxStyle.DropDownList
                            comboboxUpperRange.Items.Clear()
                            comboboxUpperRange.BackColor = Color.Yellow
                            comboboxUpperRange.Items.Insert(0, UInteger.MaxValue.ToString)
                            comboboxUpperRange.SelectedIndex = 0
                            labelHighRange.Text = "Upper Range" & Environment.NewLine & "(Inclusive)"
                            comboboxUpperRange.Text = Integer.MaxValue.ToString
                            int64QuantityMax = int64_4Gigabytes 'larget 32-bit unsigned integer
                    End Select

                ' Doubles use the fixed range 0.0 to 1.0, labelled exclusive at both ends, unlike
                ' the inclusive integer ranges.
                Case stringconstNumTypeFloatDouble
                    int32NumType = int32constNumTypeFloatDouble
                    doubleLowerRangeMin = 0.0
                    comboboxLowerRange.Text = "0.0"
                    doubleUpperRangeMax = 1.0
                    comboboxUpperRange.Text = "1.0"
                    If stringconstNumTypeFloatDouble = comboboxNumType.Text Then
                        comboboxLowerRange.DropDownStyle = ComboBoxStyle.DropDownList
                        comboboxLowerRange.Items.Clear()
                        comboboxLowerRange.BackColor = Color.Yellow
                        comboboxLowerRange.Items.Insert(0, "0.0")
                        comboboxLowerRange.SelectedIndex = 0
                        labelLowRange.Text = "Lower Range" & Environment.NewLine & "(Exclusive)"
                        comboboxUpperRange.DropDownStyle = ComboBoxStyle.DropDownList
                        comboboxUpperRange.Items.Clear()
                        comboboxUpperRange.BackColor = Color.Yellow
                        comboboxUpperRange.Items.Insert(0, "1.0")
                        labelHighRange.Text = "Upper Range" & Environment.NewLine & "(Exclusive)"
                        comboboxUpperRange.SelectedIndex = 0
                    End If
            End Select
        End With
    End Sub

    'LOWER RANGE  (INCLUSIVE)
    Private Sub comboboxLowerRange_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles comboboxLowerRange.KeyPress
        ' Only digits, minus and backspace get through, and minus is accepted at any position; a
        ' text like "5-" can still be typed, and LostFocus then resets it.
        Dim NumberTest As String = "-0123456789" & vbBack
        If NumberTest.IndexOf(e.KeyChar) = -1 Then e.Handled = True
    End Sub

    Private Sub comboboxLowerRange_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboboxLowerRange.LostFocus
        ' The KeyPress filter only blocks typed characters, not pasted text.
        ' The accepted lower range is -2147483647 to 2147483646. Anything outside it, for example
        ' 3000000000, and text that is not a number, such as a lone "-", reset both the field and
        ' int32LowerRange to -2147483647.
        If Long.TryParse(comboboxLowerRange.Text, int64LowerRange) AndAlso (int64LowerRange >= int64_LowerRangeSmallest And int64LowerRange <= int64_LowerRangeBiggest) Then
            int32LowerRange = CInt(int64LowerRange)
        Else
            int32LowerRange = int32_LowerRangeSmallest
            comboboxLowerRange.Text = int32_LowerRangeSmallest.ToString
        End If
    End Sub
    Private Sub comboboxLowerRange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboboxLowerRange.SelectedIndexChanged
        ' The implicit string-to-Integer conversion turns the fixed item "000" into 0.
        int32LowerRange = comboboxLowerRange.Text
    End Sub

    'UPPER RANGE (INCLUSIVE)
    Private Sub comboboxUpperRange_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboboxUpperRange.LostFocus
        ' Upper values from -2147483646 to 2147483647 are kept. Anything else, for example
        ' 5000000000 or text that is not a number, is replaced by Integer.MaxValue.
        If Long.TryParse(comboboxUpperRange.Text, int64UpperRange) AndAlso (int64UpperRange <= int64_UpperRangeBiggest And int64UpperRange > int64_LowerRangeSmallest) Then
            int32UpperRange = CInt(int64UpperRange)
        Else
            int32UpperRange = Integer.MaxValue
            comboboxUpperRange.Text = Integer.MaxValue.ToString
        End If
    End Sub
    Private Sub comboboxUpperRange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboboxUpperRange.SelectedIndexChanged
        ' Values too large for Integer, such as "4294967295" from the fixed unsigned list, go to
        ' UInt32UpperRange and leave int32UpperRange unchanged.
        If CLng(comboboxUpperRange.Text) > Integer.MaxValue Then
            UInt32UpperRange = CLng(comboboxUpperRange.Text)
            Exit Sub
        End If
        int32UpperRange = CLng(comboboxUpperRange.Text)
    End Sub

    ' NUMBER OF NUMBERS TO GENERATE
    Private Sub textboxNumOfNums_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textboxNumOfNums.TextChanged
        If textboxNumOfNums.Text.Length > 0 Then
            ' Parsed as a 64-bit value first so that counts beyond the Integer range can be
            ' compared against the limit.
            int64NumOfNums = textboxNumOfNums.Text
            If int64NumOfNums > int32_2BillionBytes Then
                MessageBox.Show("Number quantity exceeded maximum of " & int32_2BillionBytes.ToString("#,##0"), "Quantity exceeded", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                int32NumOfNums = int32_2BillionBytes
                ' Rewriting Text raises this handler again; that second pass sees text already
                ' within the limit.
                textboxNumOfNums.Text = int32_2BillionBytes.ToString
            Else
                int32NumOfNums = CInt(textboxNumOfNums.Text)
                ' Writes the parsed value back, which drops leading zeros: "007" becomes "7".
                textboxNumOfNums.Text = int32NumOfNums.ToString
            End If
        Else
            ' The box is never left empty: deleting every digit puts back a count of 1.
            int32NumOfNums = 1
            textboxNumOfNums.Text = "1"
        End If

    End Sub

    Private Sub textboxNumOfNums_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textboxNumOfNums.KeyPress
        ' Only digits and backspace may be typed, so the count cannot be negative when typed.
        Dim NumberTest As String = "0123456789" & vbBack
        If NumberTest.IndexOf(e.KeyChar) = -1 Then e.Handled = True
    End Sub

    'NUMBER OF FILES TO GENERATE
    Private Sub textboxNumOfFiles_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles textboxNumOfFiles.LostFocus
        ' Empty text becomes 1 and is then parsed again by the TryParse below.
        If textboxNumOfFiles.Text.Length > 0 Then
            int32NumOfFiles = textboxNumOfFiles.Text
        Else
            int32NumOfFiles = 1
            textboxNumOfFiles.Text = "1"
        End If
        Int32.TryParse(textboxNumOfFiles.Text, int32NumOfFiles)
        ' At least one file is always produced: "0" or "0000" becomes 1.
        If int32NumOfFiles = 0 Then int32NumOfFiles = 1
        textboxNumOfFiles.Text = int32NumOfFiles.ToString.Trim
    End Sub

    Private Sub textboxNumberOfFiles_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textboxNumOfFiles.TextChanged
        ' Updates the count on every keystroke; a failed parse such as an empty box sets
        ' int32NumOfFiles to 0 until LostFocus turns it into 1.
        Int32.TryParse(textboxNumOfFiles.Text, int32NumOfFiles)
    End Sub

    Private Sub textboxNumOfFiles_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textboxNumOfFiles.KeyPress
        Dim NumberTest As String = "0123456789" & vbBack
        If NumberTest.IndexOf(e.KeyChar) = -1 Then e.Handled = True
    End Sub

    Private Sub textboxOutputDirectory_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles textboxOutputDirectory.TextChanged
        ' Keeps stringOutputDirectory in step with the box, including text set by the browse
        ' button.
        stringOutputDirectory = textboxOutputDirectory.Text
    End Sub
    ' This is kludgey, but the keyup and keydown events while occur AFTER the textbox.text has been changed (and the textbox.text.length gets longer)
    Private Sub textboxBaseFileName_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textboxBaseFileName.KeyUp
        ' Uses the sequence text as typed, without padding. Since KeyUp comes after TextChanged,
        ' this result replaces the padded name that TextChanged produced for the same key. An
        ' empty base name leaves only the sequence number, with no extension.
        If textboxBaseFileName.TextLength > 0 Then
            textboxOutputFilename.Text = textboxBaseFileName.Text.Trim & textboxFileSequenceNum.Text & stringSelectedFileType
        Else
            textboxOutputFilename.Text = textboxFileSequenceNum.Text
        End If
    End Sub

    Private Sub textboxBaseFileName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textboxBaseFileName.TextChanged
        stringOutputBaseFilename = textboxBaseFileName.Text
        stringOutputFileSequenceNum = textboxFileSequenceNum.Text
        ' The sequence number is padded to four digits: base "run" with sequence "7" gives
        ' "run0007" followed by the selected extension.
        textboxOutputFilename.Text = textboxBaseFileName.Text.Trim & stringOutputFileSequenceNum.PadLeft(4, "0"c) & stringSelectedFileType
    End Sub

    Private Sub textboxFileSequenceNum_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textboxFileSequenceNum.KeyUp
        stringOutputFileSequenceNum = textboxFileSequenceNum.Text
        If stringOutputFileSequenceNum.Length > 0 Then
            textboxOutputFilename.Text = textboxBaseFileName.Text.Trim & stringOutputFileSequenceNum.PadLeft(4, "0"c) & stringSelectedFileType
        Else
            ' An emptied sequence box is refilled with "0000", which raises TextChanged and sets
            ' int32FileSequenceNum to 0.
            textboxFileSequenceNum.Text = "0000"
        End If
    End Sub

    Private Sub textboxFileSequenceNum_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles textboxFileSequenceNum.LostFocus
        stringOutputFileSequenceNum = textboxFileSequenceNum.Text.Trim
        ' Val drops leading zeros and spaces, then PadLeft restores four digits: " 0042 " becomes
        ' "42", then "0042". Longer numbers are not cut: "12345" stays "12345". Val reads only the
        ' leading digits, and empty text counts as 0, so it becomes "0000". The file-type handler
        ' calls this directly, so this rule also applies when the file type changes.
        stringOutputFileSequenceNum = CStr(CInt(Val(stringOutputFileSequenceNum))).PadLeft(4, "0"c)
        ' Writing the normalized value back raises textboxFileSequenceNum_TextChanged, which keeps
        ' int32FileSequenceNum in step.
        textboxFileSequenceNum.Text = stringOutputFileSequenceNum
        If textboxFileSequenceNum.TextLength > 0 Then
            textboxOutputFilename.Text = textboxBaseFileName.Text.Trim & stringOutputFileSequenceNum & stringSelectedFileType
        End If
    End Sub

    Private Sub textboxFileSequenceNum_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textboxFileSequenceNum.KeyPress
        ' Only digits and backspace may be typed, so the sequence number cannot be negative when
        ' typed.
        Dim NumberTest As String = "0123456789" & vbBack
        If NumberTest.IndexOf(e.KeyChar) = -1 Then e.Handled = True
    End Sub

    Private Sub textboxFileSequenceNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textboxFileSequenceNum.TextChanged
        ' Empty text counts as sequence 0; otherwise the text is converted implicitly to Integer,
        ' so "0042" gives 42.
        If textboxFileSequenceNum.Text.Length > 0 Then int32FileSequenceNum = textboxFileSequenceNum.Text Else int32FileSequenceNum = 0
    End Sub

    ' Stop Button
    Private Sub buttonStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonStop.Click
        ' Raises the class-level booleanStop flag and stops aTimer so its ticks end.
        booleanStop = True
        aTimer.Stop()
    End Sub

End Class

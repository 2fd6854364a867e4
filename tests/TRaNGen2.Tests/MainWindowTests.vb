Imports System.Reflection

''' <summary>The main window's field rules, the Options presets and Browse.</summary>
Public Class MainWindowTests
    Inherits MainWindowTest

    <Fact>
    Public Sub CryptraPresetsSetUpR90UFilesForTheirGenerator()
        ' Each Cryptra OTP preset must switch to its own generator (1 Alea, 2 TrueRNG) and set
        ' Binary bytes from 0 to 255, base name R90U and quantity 2000000000, the cap that
        ' QuantityIsCappedAtTwoBillion checks.
        Dim presets As New Dictionary(Of ToolStripMenuItem, Integer) From {
            {form.CryptraOTPFileSetupToolStripMenuItemAlea, 1},
            {form.CryptraOTPFileSetupToolStripMenuItemTrueRNG, 2}}
        For Each preset In presets
            ' The generator is reset to 0 each time, so the check shows that the preset itself
            ' chose the generator.
            form.comboboxGenType.SelectedIndex = 0
            preset.Key.PerformClick()
            Assert.Equal(preset.Value, form.comboboxGenType.SelectedIndex)
            Assert.Equal("Binary  [.BIN]", form.comboboxFileType.Text)
            Assert.Equal("Byte", form.comboboxNumType.Text)
            Assert.Equal("0", form.comboboxLowerRange.Text)
            Assert.Equal("255", form.comboboxUpperRange.Text)
            Assert.Equal("R90U", form.textboxBaseFileName.Text)
            Assert.Equal("2000000000", form.textboxNumOfNums.Text)
        Next
    End Sub

    <Fact>
    Public Sub ChoicesRebuildTheRangeLists()
        ' With ASCII and 32-bit integers, the ranges default to the widest bounds, -2147483647
        ' (one above Integer.MinValue) to 2147483647, and accept typing (DropDown). Doubles show
        ' 0.0 to 1.0 with an Exclusive upper label. Binary, and also generator 2, leave only Byte.
        form.comboboxGenType.SelectedIndex = 0
        form.comboboxFileType.SelectedIndex = 0
        form.comboboxNumType.SelectedIndex = 1
        Assert.Equal("-2147483647", form.comboboxLowerRange.Text)
        Assert.Equal("2147483647", form.comboboxUpperRange.Text)
        Assert.Equal(ComboBoxStyle.DropDown, form.comboboxLowerRange.DropDownStyle)
        form.comboboxNumType.SelectedIndex = 2
        Assert.Equal("0.0", form.comboboxLowerRange.Text)
        Assert.Equal("1.0", form.comboboxUpperRange.Text)
        Assert.EndsWith("(Exclusive)", form.labelHighRange.Text)
        form.comboboxFileType.SelectedIndex = 1
        Assert.Equal({"Byte"}, form.comboboxNumType.Items.Cast(Of String)())
        Assert.Equal("255", form.comboboxUpperRange.Text)
        form.comboboxGenType.SelectedIndex = 2
        Assert.Equal({"Byte"}, form.comboboxNumType.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub RangesResetTextThatIsNotANumber()
        form.comboboxFileType.SelectedIndex = 0
        form.comboboxNumType.SelectedIndex = 1
        ' A lone minus sign is not a number, so leaving the box puts back the widest bound for
        ' that side.
        Enter(form.comboboxLowerRange, "-")
        Assert.Equal("-2147483647", form.comboboxLowerRange.Text)
        Enter(form.comboboxUpperRange, "-")
        Assert.Equal("2147483647", form.comboboxUpperRange.Text)
    End Sub

    <Fact>
    Public Sub QuantityIsCappedAtTwoBillion()
        ' 3000000000 is over the 2000000000 cap, so setting the text shows a message that
        ' MessageOf returns, and the text falls back to the cap.
        Assert.StartsWith("Number quantity exceeded maximum of ", MessageOf(Sub() form.textboxNumOfNums.Text = "3000000000"))
        Assert.Equal("2000000000", form.textboxNumOfNums.Text)
    End Sub

    <Fact>
    Public Sub FileCountIsAtLeastOne()
        ' Both 0 and an empty box fall back to one file.
        Enter(form.textboxNumOfFiles, "0")
        Assert.Equal("1", form.textboxNumOfFiles.Text)
        Enter(form.textboxNumOfFiles, "")
        Assert.Equal("1", form.textboxNumOfFiles.Text)
    End Sub

    <Fact>
    Public Sub OutputFilenameIsBaseAndFourDigitSequenceAndExtension()
        form.comboboxFileType.SelectedIndex = 0
        form.textboxBaseFileName.Text = "ABC"
        ' " 42 " is trimmed and padded to 0042. The output name is base plus sequence plus the
        ' extension of the file type, and it is rebuilt when the type changes to Binary.
        Enter(form.textboxFileSequenceNum, " 42 ")
        Assert.Equal("0042", form.textboxFileSequenceNum.Text)
        Assert.Equal("ABC0042.ASC", form.textboxOutputFilename.Text)
        form.comboboxFileType.SelectedIndex = 1
        Assert.Equal("ABC0042.BIN", form.textboxOutputFilename.Text)
    End Sub

    <Fact>
    Public Sub SequenceTakesDigitsOnlyAndEmptyBecomesZeros()
        ' Press returns the character the key press let through, or null when it was refused:
        ' digits pass and letters do not.
        Assert.Equal("7"c, Press(form.textboxFileSequenceNum, "7"c))
        Assert.Null(Press(form.textboxFileSequenceNum, "x"c))
        form.textboxFileSequenceNum.Text = ""
        ' OnKeyUp is protected, so reflection raises Backspace's KeyUp. An emptied box becomes
        ' 0000 then, and also when it is left empty.
        GetType(Control).GetMethod("OnKeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form.textboxFileSequenceNum, {New KeyEventArgs(Keys.Back)})
        Assert.Equal("0000", form.textboxFileSequenceNum.Text)
        Enter(form.textboxFileSequenceNum, "")
        Assert.Equal("0000", form.textboxFileSequenceNum.Text)
    End Sub

    <Fact>
    Public Sub CsvQuantityIsRowsTimesColumns()
        ' Column index 8 gives 10 columns and row index 2 gives 3 rows, so the quantity is 10 × 3
        ' = 30. The box is read-only because CSV computes it.
        form.comboboxFileType.SelectedIndex = 2
        form.comboboxCSVcolumns.SelectedIndex = 8
        form.comboboxCSVrows.SelectedIndex = 2
        Assert.Equal("30", form.textboxNumOfNums.Text)
        Assert.True(form.textboxNumOfNums.ReadOnly)
    End Sub

    <Fact>
    Public Sub BrowseMakesTheChosenFolderTheDestination()
        ' On OK, the FolderBrowserDialog is reached through the private owner field of the dialog
        ' object so that its path can be set to RunFolder. The destination then ends in a
        ' backslash, and Cancel leaves it unchanged.
        WhileModal(Sub() form.buttonBrowseDirectories.PerformClick(), DialogResult.OK,
                   Sub(dialog)
                       Dim browser = DirectCast(dialog.GetType().GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialog), FolderBrowserDialog)
                       browser.SelectedPath = RunFolder
                   End Sub)
        Assert.Equal(RunFolder & "\", form.textboxOutputDirectory.Text)
        WhileModal(Sub() form.buttonBrowseDirectories.PerformClick(), DialogResult.Cancel)
        Assert.Equal(RunFolder & "\", form.textboxOutputDirectory.Text)
    End Sub

End Class

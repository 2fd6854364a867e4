Imports System.Globalization
Imports System.IO

''' <summary>Start and Stop with each generator, writing to a folder of the test's own.</summary>
Public Class GenerateTests
    Inherits MainWindowTest

    ''' <summary>
    ''' Each test instance writes into a new folder under RunFolder named by a GUID, so no run sees
    ''' another run's files. The path ends in a separator, as the directory text that Browse sets
    ''' does.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(RunFolder, Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar

    ''' <summary>
    ''' This is the baseline for every test: generator 0 (the last test shows that 1 and 2 need
    ''' registration), base name RAND, sequence 0001 and one file.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(folder)
        form.textboxOutputDirectory.Text = folder
        form.comboboxGenType.SelectedIndex = 0
        form.textboxBaseFileName.Text = "RAND"
        form.textboxFileSequenceNum.Text = "0001"
        form.textboxNumOfFiles.Text = "1"
    End Sub

    ''' <summary>Chooses the file and number type and the quantity.</summary>
    Private Sub Choose(ByVal fileType As Integer, ByVal numType As Integer, ByVal quantity As String)
        ' The file type is set first because changing it rebuilds the number type list (Binary
        ' leaves only Byte), which could undo a number type chosen before it.
        form.comboboxFileType.SelectedIndex = fileType
        form.comboboxNumType.SelectedIndex = numType
        form.textboxNumOfNums.Text = quantity
    End Sub

    ''' <summary>Clicks Start and gives the files written, in name order.</summary>
    Private Function Start() As String()
        ' The tests rely on the click returning only after the run has ended, so the folder can be
        ' listed at once. Name order puts RAND0001 before RAND0002.
        form.buttonStart.PerformClick()
        Return Directory.GetFiles(folder).OrderBy(Function(name) name).ToArray()
    End Function

    <Fact>
    Public Sub AsciiBytesFillTheFilesNumberedFromTheSequence()
        ' Two files of 8 bytes each. The names count up from 0001, and each line is a three-digit
        ' value from 000 to 255. Afterwards the sequence box has moved on to 0003, the next unused
        ' number.
        Choose(0, 0, "8")
        form.textboxNumOfFiles.Text = "2"
        Dim files As String() = Start()
        Assert.Equal({"RAND0001.ASC", "RAND0002.ASC"}, files.Select(Function(name) Path.GetFileName(name)))
        For Each name As String In files
            Dim lines As String() = File.ReadAllLines(name)
            Assert.Equal(8, lines.Length)
            Assert.All(lines, Sub(line) Assert.Matches("^(2[0-4][0-9]|25[0-5]|[01][0-9][0-9])$", line))
        Next
        Assert.Equal("0003", form.textboxFileSequenceNum.Text)
        Assert.True(form.buttonStart.Enabled)
    End Sub

    <Fact>
    Public Sub AsciiIntegersStayWithinTheTypedInclusiveBounds()
        ' Number type 1 is 32-bit integers. With bounds -5 and 5, 400 draws are expected to hit
        ' all 11 values from -5 to 5 and nothing else, which shows that both ends are inclusive.
        Choose(0, 1, "400")
        Enter(form.comboboxLowerRange, "-5")
        Enter(form.comboboxUpperRange, "5")
        Dim numbers As Integer() = File.ReadAllLines(Start().Single()).Select(Function(line) Integer.Parse(line)).ToArray()
        Assert.Equal(400, numbers.Length)
        Assert.Equal(Enumerable.Range(-5, 11), numbers.Distinct().OrderBy(Function(n) n))
    End Sub

    <Fact>
    Public Sub AsciiDoublesLieBetweenZeroAndOne()
        ' InRange includes both ends, so this check is looser than the Exclusive upper bound that
        ' the form labels.
        Choose(0, 2, "50")
        Dim lines As String() = File.ReadAllLines(Start().Single())
        Assert.Equal(50, lines.Length)
        Assert.All(lines, Sub(line) Assert.InRange(Double.Parse(line), 0.0, 1.0))
    End Sub

    <Fact>
    Public Sub BinaryWritesTheQuantityInBytesFromZeroTo255()
        ' Binary writes raw bytes: 5000 numbers give exactly 5000 bytes. With that many draws,
        ' both 0 and 255 are expected to appear, which shows that the whole byte range is used.
        Choose(1, 0, "5000")
        Dim name As String = Start().Single()
        Assert.Equal("RAND0001.BIN", Path.GetFileName(name))
        Dim bytes As Byte() = File.ReadAllBytes(name)
        Assert.Equal(5000, bytes.Length)
        Assert.Contains(CByte(0), bytes)
        Assert.Contains(CByte(255), bytes)
    End Sub

    ''' <summary>Clicks Start and gives the numbers of the newest file's rows.</summary>
    Private Function CsvRows() As Long()()
        ' Last is used because each Start adds one more file to the same folder under the next
        ' sequence number, and name order puts the newest file last.
        Return File.ReadAllLines(Start().Last()).Select(Function(row) row.Split(","c).Select(Function(value) Long.Parse(value)).ToArray()).ToArray()
    End Function

    <Fact>
    Public Sub CsvWritesRowsOfColumnsUpToTheInclusiveUpperValue()
        ' Column index 98 gives 100 columns and row index 49 gives 50 rows, so the column list
        ' starts at 2 and the row list starts at 1.
        form.comboboxFileType.SelectedIndex = 2
        form.comboboxCSVcolumns.SelectedIndex = 98
        form.comboboxCSVrows.SelectedIndex = 49
        Dim rows As Long()() = CsvRows()
        Assert.Equal(50, rows.Length)
        Assert.All(rows, Sub(row) Assert.Equal(100, row.Length))
        Dim bytes As Long() = rows.SelectMany(Function(row) row).ToArray()
        Assert.All(bytes, Sub(value) Assert.InRange(value, 0, 255))
        Assert.Contains(255L, bytes)
        ' The second run has 10 columns by 9 rows of 32-bit integers from -1 to 1, and all three
        ' values must appear among the 90.
        form.comboboxCSVcolumns.SelectedIndex = 8
        form.comboboxCSVrows.SelectedIndex = 8
        form.comboboxNumType.SelectedIndex = 1
        Enter(form.comboboxLowerRange, "-1")
        Enter(form.comboboxUpperRange, "1")
        Assert.Equal({-1L, 0L, 1L}, CsvRows().SelectMany(Function(row) row).Distinct().OrderBy(Function(n) n))
        ' The values are parsed as Long, so a number beyond the Integer range would still parse
        ' and then fail InRange instead of throwing, which makes an overflow at the top bound
        ' visible.
        Enter(form.comboboxUpperRange, Integer.MaxValue.ToString)
        Assert.All(CsvRows().SelectMany(Function(row) row), Sub(value) Assert.InRange(value, -1, Integer.MaxValue))
    End Sub

    <Fact>
    Public Sub CsvDoublesKeepTheirColumnsWhereTheDecimalSeparatorIsAComma()
        form.comboboxFileType.SelectedIndex = 2
        form.comboboxNumType.SelectedIndex = 2
        form.comboboxCSVcolumns.SelectedIndex = 8
        Dim culture As CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' Under de-DE the decimal separator is a comma. Exactly 10 fields per row therefore means
        ' the doubles were written without a comma inside them. The culture is restored in Finally
        ' so that later tests are not affected.
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Dim rows As String()
        Try
            rows = File.ReadAllLines(Start().Single())
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Dim values As String()() = rows.Select(Function(row) row.Split(","c)).ToArray()
        Assert.All(values, Sub(row) Assert.Equal(10, row.Length))
        Assert.All(values.SelectMany(Function(row) row), Sub(value) Assert.InRange(Double.Parse(value, CultureInfo.InvariantCulture), 0.0, 1.0))
    End Sub

    <Fact>
    Public Sub RefusesRootDirectoriesAndRangesNotRising()
        ' C:\ is refused first. Then lower 10 above upper 5 is refused with the range message, and
        ' neither attempt may write a file.
        Choose(0, 1, "10")
        form.textboxOutputDirectory.Text = "C:\"
        Assert.Equal("Writing to root directories is not allowed.", MessageOf(Sub() form.buttonStart.PerformClick()))
        form.textboxOutputDirectory.Text = folder
        Enter(form.comboboxLowerRange, "10")
        Enter(form.comboboxUpperRange, "5")
        Assert.StartsWith("upper range must be greater than lower range ", MessageOf(Sub() form.buttonStart.PerformClick()))
        Assert.Empty(Directory.GetFiles(folder))
    End Sub

    <Fact>
    Public Sub StopEndsTheRunAndClosesTheFile()
        Choose(0, 0, "2000000")
        ' Tick is handled only while messages are pumped, so the 1 ms timer clicks Stop during the
        ' two-million-number run that Start is performing.
        Using clicker As New Timer With {.Interval = 1}
            AddHandler clicker.Tick, Sub()
                                         clicker.Stop()
                                         form.buttonStop.PerformClick()
                                     End Sub
            clicker.Start()
            Dim name As String = Start().Single()
            ' FileShare.None fails if the writer still holds the file open, so opening it proves
            ' that Stop closed it. The length bounds show the run wrote something before it
            ' stopped.
            Using written As New FileStream(name, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                Assert.InRange(written.Length, 4L, 4L * 2000000 - 4)
            End Using
        End Using
        Assert.True(form.buttonStart.Enabled)
        Assert.False(form.buttonStop.Enabled)
    End Sub

    <Fact>
    Public Sub HardwareGeneratorsRefuseUnregisteredAndStopTheClock()
        ' Generators 1 and 2 refused while unregistered must show their exact message, leave the
        ' module's aTimer stopped and Start enabled, and write no file.
        Dim refusals As New Dictionary(Of Integer, String) From {
            {1, "TRaNGen2 must be registered to use the Alea I"},
            {2, "TRaNGen2 must be registered to use the this device"}}
        For Each refusal In refusals
            form.comboboxGenType.SelectedIndex = refusal.Key
            Assert.Equal(refusal.Value, MessageOf(Sub() form.buttonStart.PerformClick()))
            Assert.False(Global.TRaNGen2.TRaNGen2Module.aTimer.Enabled)
            Assert.True(form.buttonStart.Enabled)
        Next
        Assert.Empty(Directory.GetFiles(folder))
    End Sub

End Class

' Writes one or more numbered files of random numbers when Start is clicked, drawing them from
' System.Random, from an Alea device through AleaLib, or from a TrueRNG device read over a serial
' port. Three combo boxes pick the generator, the file layout (one number per text line, raw
' bytes, or a CSV grid) and the kind of number, and together they select one nested branch of the
' handler. Every branch loops over the files, builds each name from the output directory, the
' trimmed filename, a four-digit sequence number and the selected extension, and writes
' int32NumOfNums values while advancing two progress bars. The work runs on the UI thread, so the
' loops call Application.DoEvents to let the Stop button set booleanStop, which they then check
' before closing their writer and device and returning. A System.Timers.Timer is started before
' the loops so OnTimedEvent can update the elapsed-time label, and the sequence number in the
' textbox is advanced once a run completes.
Imports System.Threading
Imports System.IO
Imports System.IO.Ports
Imports System.Security.Permissions
Imports AleaLib
Imports System.Timers


Partial Public Class TRaNGen2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The handler doesn't return until every file is written or Stop is seen. A Stop exit skips
    ''' the sequence-number update at the end, so textboxFileSequenceNum still holds the number of
    ''' the file that was being written, and the next run starts from that number and overwrites
    ''' that file. Every exit taken after Start is disabled turns Start back on, so the operator can
    ''' always run again.
    ''' </summary>
    Private Sub buttonStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonStart.Click
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' initialize the elapseed time timer
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        aTimer = New System.Timers.Timer(10000)     ' trigger an event every 10 seconds
        ' This replaces the interval given to the constructor, so Elapsed is raised every 1000 ms
        ' and the 10000 passed above never takes effect.
        aTimer.Interval = 1000                      ' 1 second
        ' The start time is kept in a field for the Elapsed handler. It is taken before
        ' aTimer.Start further down, so elapsed time counts from the click, including the checks
        ' below.
        mDate = System.DateTime.Now                 ' start the timer now
        ' Zeros are shown before the first Elapsed event arrives. Refresh repaints at once because
        ' the form gets no other chance to paint until the first DoEvents inside the loops.
        statuslabelET.Text = "ET: " & "000" & "." & "00" & "." & "00"   ' initialize the ET label to 0
        Refresh()                                   ' refresh of screen with new information as it becomes available
        ' System.Timers.Timer raises Elapsed on a thread-pool thread unless SynchronizingObject is
        ' set, so OnTimedEvent runs alongside the generating loops and doesn't wait for DoEvents.
        ' A new Timer object is built on every click, so each run attaches its handler to a fresh
        ' timer.
        AddHandler aTimer.Elapsed, AddressOf OnTimedEvent   ' create the timer procedure
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' determine the start random number from here....this selected from combo boxes on the GUI
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        If textboxOutputDirectory.Text.Length < 4 Then  ' the path should be longer than just the root directory c:\
            MessageBox.Show("Writing to root directories is not allowed.", "Bad Directory", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            buttonBrowseDirectories.Focus()
            Exit Sub
        End If
        ' These three indices drive every Select Case below, so the int32const values must match
        ' the item order of the combo boxes. A combination with no matching Case writes nothing
        ' and falls through to the closing steps. Binary output with doubles is one such case,
        ' because the Binary branches handle bytes only.
        int32SelectedGenerator = comboboxGenType.SelectedIndex
        int32SelectedFileType = comboboxFileType.SelectedIndex
        int32SelectedNumType = comboboxNumType.SelectedIndex
        If int32SelectedFileType = int32constFileTypeCSV Then
            ' Integer.TryParse sets its output to 0 when the text isn't a whole number, so bad
            ' text gives a zero count rather than an exception. A zero row count makes the CSV
            ' loops below create each file without writing anything into it.
            Int32.TryParse(comboboxCSVcolumns.Text, int32CSVcolumns)
            Int32.TryParse(comboboxCSVrows.Text, int32CSVrows)
            ' For the CSV layout the number count is derived rather than typed. For example, 10
            ' columns by 25 rows gives 250 numbers, and that product is also the value the file
            ' progress bar counts up to.
            int32NumOfNums = int32CSVcolumns * int32CSVrows
            progressbarFile.Maximum = int32CSVcolumns * int32CSVrows
        End If

        ' The range fields are compared as they stand, before any branch re-reads the combo boxes,
        ' so they must already hold the current combo values. On failure both are reset to
        ' int32_LowerRangeSmallest and Integer.MaxValue, and the combo boxes are rewritten to
        ' match. The run never starts, and Start is still enabled because it hasn't been disabled
        ' yet.
        If int32LowerRange >= int32UpperRange Then
            MessageBox.Show("upper range must be greater than lower range " & int32UpperRange.ToString & "  " & int32LowerRange.ToString)
            int32LowerRange = int32_LowerRangeSmallest
            int32UpperRange = Integer.MaxValue
            comboboxLowerRange.Text = int32_LowerRangeSmallest.ToString
            comboboxUpperRange.Text = Integer.MaxValue.ToString
            comboboxLowerRange.Focus()
            Exit Sub
        End If
        ' Start is disabled before any loop calls DoEvents. Otherwise a second Start click
        ' processed inside DoEvents would re-enter this handler in the middle of a run.
        buttonStart.Enabled = False
        buttonStop.Enabled = True
        buttonStop.Focus()
        ' With zero files, every For 1 To int32NumOfFiles loop below runs no times, so no file is
        ' written and control reaches the closing steps. The Alea probe and the TrueRNG port
        ' search still run first.
        If int32NumOfFiles = 0 Then
            textboxNumOfFiles.Text = int32NumOfFiles
        End If
        Dim speedfactor As Integer
        ' speedfactor is the batch size: numbers are produced in runs of this many between
        ' progress updates, DoEvents calls and Stop checks. It is 100000 for System.Random, 10000
        ' for the Alea and 1 otherwise. The TrueRNG branches read whatever the port holds and
        ' never consult it.
        Select Case int32SelectedGenerator
            Case int32constGeneratorPRNGMS
                speedfactor = 100000
            Case int32constGeneratorTRNGAlea1
                speedfactor = 10000
            Case Else
                speedfactor = 1
        End Select
        ' Both bars go back to zero before their maxima are set. progressbarFile always counts
        ' numbers within the current file.
        progressbarFile.Minimum = 0        ' set minimum progressbar values
        progressbarJob.Minimum = 0
        progressbarFile.Value = progressbarFile.Minimum
        progressbarJob.Value = progressbarJob.Minimum
        progressbarFile.Maximum = int32NumOfNums
        ' With a single file, the job bar counts numbers just like the file bar, so the loops add
        ' each batch to both bars. With several files it counts finished files instead, so 4 files
        ' give a job maximum of 4, and the bar is set to the file index after each one.
        If int32NumOfFiles = 1 Then
            progressbarJob.Maximum = int32NumOfNums
        Else
            progressbarJob.Maximum = int32NumOfFiles
        End If

        ' The starting number is read once here, and each file's number is computed from it and
        ' the loop index. The textbox updates shown during the run therefore never feed back into
        ' later names.
        stringFileSequenceNumStart = textboxFileSequenceNum.Text
        ' The timer starts only after the checks above, so those exits leave it idle. The Alea and
        ' TrueRNG device checks below come after this point and stop the timer themselves before
        ' returning.
        aTimer.Start()
        ''
        ''
        '' MS SEQUENTIAL GENERATOR FILE CREATION LOOPS
        ''
        ''
        Select Case int32SelectedGenerator
            ' These are the System.Random branches. The integer cases draw from the form-level
            ' int32MSRndNum, while the two double cases each create their own generator seeded
            ' from Environment.TickCount.
            Case int32constGeneratorPRNGMS
                Select Case int32SelectedFileType
                    Case int32constFileTypeASCII
                        Select Case int32SelectedNumType
                            Case int32constNumTypeByte
                                Dim int32LoopFile As Integer
                                Dim int32InnerLoop As Integer
                                Dim int32LoopRndNum As Integer
                                Dim StreamWrite0000 As StreamWriter
                                ' There is one pass per output file, and each pass opens, fills
                                ' and closes its own writer. A Stop exit therefore leaves the
                                ' earlier files complete and only the current one partial.
                                For int32LoopFile = 1 To int32NumOfFiles
                                    ' The range is re-read from the combo boxes for every file
                                    ' through implicit string-to-Integer conversion, so the text
                                    ' has to be a whole number. One is added to the upper bound
                                    ' because Random.Next excludes its upper argument. For
                                    ' example, 0 and 255 become Next(0, 256), which yields 0
                                    ' through 255.
                                    int32LowerRange = comboboxLowerRange.Text
                                    int32UpperRange = CInt(comboboxUpperRange.Text) + 1
                                    ' For example, a start of "0007" gives 7, 8 and 9 for three
                                    ' files, which are padded back to "0007", "0008" and "0009".
                                    int32FileSequenceNum = CInt(stringFileSequenceNumStart) + int32LoopFile - 1
                                    stringFileSequenceNum = CStr(int32FileSequenceNum).PadLeft(4, "0")
                                    ' The number is written back so the operator can see which
                                    ' file is in progress. It only appears on screen at the next
                                    ' DoEvents or Refresh.
                                    textboxFileSequenceNum.Text = stringFileSequenceNum
                                    ' The last eight characters of the filename box are dropped,
                                    ' so "rand0001.txt" leaves "rand", which then gets the new
                                    ' digits and the extension appended. A name shorter than eight
                                    ' characters makes Substring throw
                                    ' ArgumentOutOfRangeException.
                                    stringOutputFileNameNoExt = textboxOutputFilename.Text.Substring(0, textboxOutputFilename.Text.Length - 8)
                                    ' The parts are joined with no separator added, so the
                                    ' directory text must end with a path separator for the file
                                    ' to land inside that directory.
                                    stringOutputFileName = textboxOutputDirectory.Text & stringOutputFileNameNoExt & stringFileSequenceNum & stringSelectedFileType
                                    ' StreamWriter(path) creates the file or overwrites an
                                    ' existing one, so rerunning with the same start number
                                    ' replaces earlier output.
                                    StreamWrite0000 = New StreamWriter(stringOutputFileName)
                                    int32NumsLooper = int32NumOfNums
                                    ' int32NumsLooper counts what is still to be written. With
                                    ' 250000 numbers and a speedfactor of 100000, the loop writes
                                    ' 100000, then 100000, and then the final 50000 in the Else
                                    ' part once the remainder no longer exceeds the batch. A
                                    ' remainder exactly equal to speedfactor also goes to the Else
                                    ' part.
                                    While int32NumsLooper > 0             'controls looping so memory fills only 1/X the time (X=speedfactor) it will help to reduce page file swaps
                                        If speedfactor < int32NumsLooper Then             ' should we fill the memory buffer first?
                                            For int32InnerLoop = 1 To speedfactor         ' fill the memory buffer now
                                                ' The bounds are the values just set for this file,
                                                ' so every number lies from the lower combo value to
                                                ' the upper combo value inclusive.
                                                int32LoopRndNum = int32MSRndNum.Next(int32LowerRange, int32UpperRange)
                                                ' PadLeft(3, "0") gives fixed-width lines for values
                                                ' below 1000, so 7 becomes "007". Wider values are
                                                ' written as they are.
                                                StreamWrite0000.Write(int32LoopRndNum.ToString.PadLeft(3, "0") & Environment.NewLine)  ' write number to file
                                            Next int32InnerLoop
                                            ' After For 1 To speedfactor finishes, int32InnerLoop
                                            ' is one past the last value. That makes
                                            ' int32InnerLoop - 1 the count just written, which
                                            ' here is speedfactor.
                                            int32NumsLooper = int32NumsLooper - (int32InnerLoop - 1)                                   ' update the numloop counter
                                            ' The file bar advances by the batch just written, so
                                            ' after two full batches of 100000 it reads 200000.
                                            progressbarFile.Value = progressbarFile.Value + (int32InnerLoop - 1)  ' update the progress bars
                                            ' The job bar follows numbers only when there is a
                                            ' single file, matching the maximum chosen before the
                                            ' loops. With several files it moves once per file
                                            ' instead.
                                            If int32NumOfFiles = 1 Then                                                                ' update the progress bars
                                                progressbarJob.Value = progressbarJob.Value + (int32InnerLoop - 1)                     ' update the progress bars
                                            End If
                                        Else                                        ' yes
                                            ' This is the final batch. int32NumsLooper is at most
                                            ' speedfactor here, so the loop writes exactly what
                                            ' remains, and the subtraction below brings the
                                            ' counter to zero, which ends the While.
                                            For int32InnerLoop = 1 To int32NumsLooper     ' yes
                                                int32LoopRndNum = int32MSRndNum.Next(int32LowerRange, int32UpperRange)
                                                StreamWrite0000.Write(int32LoopRndNum.ToString.PadLeft(3, "0") & Environment.NewLine)  ' write number to file
                                            Next int32InnerLoop
                                            int32NumsLooper = int32NumsLooper - (int32InnerLoop - 1)                                   ' update the numloop counter
                                            progressbarFile.Value = progressbarFile.Value + (int32InnerLoop - 1)  ' update the progress bars
                                            ' Only the last batch forces an immediate repaint of
                                            ' the file bar. The fuller batches wait for the
                                            ' DoEvents call below.
                                            progressbarFile.Refresh()
                                            If int32NumOfFiles = 1 Then
                                                progressbarJob.Value = progressbarJob.Value + (int32InnerLoop - 1)
                                            End If
                                        End If
                                        ' Everything runs on the UI thread, so this call is where
                                        ' button clicks, including Stop, and repaints are
                                        ' processed. Stop therefore takes effect at most one batch
                                        ' after it is pressed.
                                        Application.DoEvents()                 'GUI Controls
                                        ' On Stop the writer is closed so that what was written
                                        ' reaches the file, and the flag is cleared for the next
                                        ' run. The handler then returns without advancing the
                                        ' sequence number.
                                        If booleanStop = True Then             ' if the operator hits the stop button...then
                                            buttonStart.Enabled = True
                                            buttonStop.Enabled = False
                                            buttonStart.Focus()
                                            booleanStop = False                 ' reset the stop condition
                                            StreamWrite0000.Close()
                                            Exit Sub
                                        End If
                                    End While
                                    ' The full file bar stays on screen for half a second before
                                    ' it is reset for the next file. The form doesn't respond
                                    ' during the pause.
                                    Thread.Sleep(500)
                                    progressbarFile.Value = progressbarFile.Minimum
                                    If int32NumOfFiles > 1 Then
                                        ' With several files the job bar counts completed files,
                                        ' so after the third file it shows 3.
                                        progressbarJob.Value = int32LoopFile
                                        progressbarJob.Refresh()
                                    End If
                                    ' Closing flushes the writer's buffer, so the file is complete
                                    ' only after this call.
                                    StreamWrite0000.Close()
                                Next int32LoopFile
                            ' The 32-bit text case repeats the byte case's batching but derives
                            ' its range differently and writes numbers without padding.
                            Case int32constNumType32bitInt
                                Dim int32LoopFile As Integer
                                Dim int32InnerLoop As Integer
                                Dim int32LoopRndNum As Integer
                                Dim StreamWrite0100 As StreamWriter
                                For int32LoopFile = 1 To int32NumOfFiles
                                    ' Next(lower - 1, upper) + 1 yields lower through upper
                                    ' inclusive. For example, combo values 1 and 10 give Next(0,
                                    ' 10) + 1, which runs from 1 to 10.
                                    int32LowerRange = CInt(comboboxLowerRange.Text) - 1
                                    int32UpperRange = comboboxUpperRange.Text
                                    ' When the upper value is Integer.MaxValue it is lowered by
                                    ' one. Next(lower - 1, Integer.MaxValue - 1) + 1 then tops out
                                    ' at Integer.MaxValue - 1.
                                    If int32UpperRange = Integer.MaxValue Then
                                        int32UpperRange = CInt(comboboxUpperRange.Text) - 1
                                    End If
                                    int32FileSequenceNum = CInt(stringFileSequenceNumStart) + int32LoopFile - 1
                                    stringFileSequenceNum = CStr(int32FileSequenceNum).PadLeft(4, "0")
                                    textboxFileSequenceNum.Text = stringFileSequenceNum
                                    stringOutputFileNameNoExt = textboxOutputFilename.Text.Substring(0, textboxOutputFilename.Text.Length - 8)
                                    stringOutputFileName = textboxOutputDirectory.Text & stringOutputFileNameNoExt & stringFileSequenceNum & stringSelectedFileType
                                    StreamWrite0100 = New StreamWriter(stringOutputFileName)
                                    int32NumsLooper = int32NumOfNums                      ' set initial loop counter
                                    While int32NumsLooper > 0                             ' controls looping so memory fills only 1/X the time
                                        If speedfactor < int32NumsLooper Then             ' should we fill the memory buffer first?
                                            For int32InnerLoop = 1 To speedfactor   ' yes
                                                ' The + 1 shifts the result back up from the lowered
                                                ' bounds set above.
                                                int32LoopRndNum = int32MSRndNum.Next(int32LowerRange, int32UpperRange) + 1
                                                ' Numbers are written unpadded, one per line, so
                                                ' line widths vary.
                                                StreamWrite0100.Write(int32LoopRndNum.ToString & Environment.NewLine)  ' write number to file
                                            Next int32InnerLoop
                                            int32NumsLooper = int32NumsLooper - (int32InnerLoop - 1)                                   ' update the numloop counter
                                            progressbarFile.Value = progressbarFile.Value + (int32InnerLoop - 1)  ' update the progress bars
                                            If int32NumOfFiles = 1 Then
                                                progressbarJob.Value = progressbarJob.Value + (int32InnerLoop - 1)
                                            End If
                                        Else
                                            For int32InnerLoop = 1 To int32NumsLooper
                                                int32LoopRndNum = int32MSRndNum.Next(int32LowerRange, int32UpperRange) + 1
                                                StreamWrite0100.Write(int32LoopRndNum.ToString & Environment.NewLine)  ' write number to file
                                            Next int32InnerLoop
                                            int32NumsLooper = int32NumsLooper - (int32InnerLoop - 1)                                   ' update the numloop counter
                                            progressbarFile.Value = progressbarFile.Value + (int32InnerLoop - 1)  ' update the progress bars
                                            progressbarFile.Refresh()
                                            If int32NumOfFiles = 1 Then
                                                progressbarJob.Value = progressbarJob.Value + (int32InnerLoop - 1)
                                            End If
                                        End If
                                        Application.DoEvents()                 'GUI Controls
                                        If booleanStop = True Then             ' if the operator hits the stop button...then
                                            buttonStart.Enabled = True
                                            buttonStop.Enabled = False
                                            buttonStart.Focus()
                                            booleanStop = False                 ' reset the stop condition
                                            StreamWrite0100.Close()
                                            Exit Sub
                                        End If
                                    End While
                                    Thread.Sleep(500)
                                    progressbarFile.Value = progressbarFile.Minimum
                                    If int32NumOfFiles > 1 Then
                                        progressbarJob.Value = int32LoopFile
                                        progressbarJob.Refresh()
                                    End If
                                    StreamWrite0100.Close()
                                Next int32LoopFile
                            ' The range combo boxes play no part in this double case.
                            Case int32constNumTypeFloatDouble
                                ' This generator belongs to this branch alone, is seeded from
                                ' Environment.TickCount and is created once, so all files of the
                                ' run continue one sequence.
                                Dim msRNG As New System.Random(System.Environment.TickCount)
                                Dim doubleMSRndNum As Double
                                Dim int32LoopFile As Integer
                                Dim int32InnerLoop As Integer
                                Dim StreamWrite0200 As StreamWriter
                                For int32LoopFile = 1 To int32NumOfFiles        'performed for each file
                                    int32FileSequenceNum = CInt(stringFileSequenceNumStart) + int32LoopFile - 1
                                    stringFileSequenceNum = CStr(int32FileSequenceNum).PadLeft(4, "0")
                                    textboxFileSequenceNum.Text = stringFileSequenceNum
                                    stringOutputFileNameNoExt = textboxOutputFilename.Text.Substring(0, textboxOutputFilename.Text.Length - 8)
                                    stringOutputFileName = textboxOutputDirectory.Text & stringOutputFileNameNoExt & stringFileSequenceNum & stringSelectedFileType
                                    StreamWrite0200 = New StreamWriter(stringOutputFileName)
                                    int32NumsLooper = int32NumOfNums                    ' set initail loop counter
                                    While int32NumsLooper > 0             'controls looping so memory fills only 1/X the time (X=speedfactor) it will help to reduce page file swaps
                                        If speedfactor < int32NumsLooper Then             ' should we fill the memory buffer first?
                                            For int32InnerLoop = 1 To speedfactor         ' fill the memory buffer now
                                                ' NextDouble returns a value from 0.0 up to but not
                                                ' including 1.0.
                                                doubleMSRndNum = msRNG.NextDouble()
                                                ' ToString uses the current culture, so the decimal
                                                ' separator follows the machine's regional settings.
                                                StreamWrite0200.Write(doubleMSRndNum.ToString & Environment.NewLine)           ' write to harddrive
                                            Next int32InnerLoop
                                            int32NumsLooper = int32NumsLooper - (int32InnerLoop - 1)                                  ' update the numloop counter
                                            progressbarFile.Value = progressbarFile.Value + (int32InnerLoop - 1) ' update the progress bars
                                            If int32NumOfFiles = 1 Then
                                                progressbarJob.Value = progressbarJob.Value + (int32InnerLoop - 1)
                                            End If
                                        Else                                                             'yes, write out just a portion file to hard drive
                                            For int32InnerLoop = 1 To int32NumsLooper     ' yes
                                                doubleMSRndNum = msRNG.NextDouble()
                                                StreamWrite0200.Write(doubleMSRndNum.ToString & Environment.NewLine)            ' write to harddrive
                                            Next int32InnerLoop
                                            int32NumsLooper = int32NumsLooper - (int32InnerLoop - 1)                                     ' update the numloop counter
                                            progressbarFile.Value = progressbarFile.Value + (int32InnerLoop - 1) ' update the progress bars
                                            progressbarFile.Refresh()
                                            If int32NumOfFiles = 1 Then
                                                progressbarJob.Value = progressbarJob.Value + (int32InnerLoop - 1)
                                            End If
                                        End If
                                        Application.DoEvents()                 'GUI Controls
                                        If booleanStop = True Then             ' if the operator hits the stop button...then
                                            buttonStart.Enabled = True
                                            buttonStop.Enabled = False
                                            buttonStart.Focus()
                                            booleanStop = False                 ' reset the stop condition
                                            StreamWrite0200.Close()
                                            Exit Sub
                                        End If
                                    End While
                                    Thread.Sleep(500)
                                    progressbarFile.Value = progressbarFile.Minimum
                                    If int32NumOfFiles > 1 Then
                                        progressbarJob.Value = int32LoopFile
                                        progressbarJob.Refresh()
                                    End If
                                    StreamWrite0200.Close()
                                Next int32LoopFile
                        End Select
                    ' Raw bytes are staged in a byte buffer that is written to the FileStream in
                    ' one call per batch.
                    Case int32constFileTypeBinary
                        Select Case int32SelectedNumType
                            Case int32constNumTypeByte
                                Dim int32LoopFile As Integer
                                Dim int32InnerLoop As Integer
                                Dim FileStream0000 As FileStream
                                Dim BinaryWrite0000() As Byte
                                For int32LoopFile = 1 To int32NumOfFiles
                                    int32FileSequenceNum = CInt(stringFileSequenceNumStart) + int32LoopFile - 1
                                    stringFileSequenceNum = CStr(int32FileSequenceNum).PadLeft(4, "0")
                                    textboxFileSequenceNum.Text = stringFileSequenceNum
                                    stringOutputFileNameNoExt = textboxOutputFilename.Text.Substring(0, textboxOutputFilename.Text.Length - 8)
                                    stringOutputFileName = textboxOutputDirectory.Text & stringOutputFileNameNoExt & stringFileSequenceNum & stringSelectedFileType
                                    ' FileMode.Create overwrites an existing file of the same
                                    ' name.
                                    FileStream0000 = New FileStream(stringOutputFileName, FileMode.Create, FileAccess.Write)
                                    ' ReDim takes an upper bound, so the buffer has
                                    ' int32_100ThousandBytes + 1 elements. Batches index it up to
                                    ' speedfactor - 1, so it must be at least that large.
                                    ReDim BinaryWrite0000(int32_100ThousandBytes)
                                    int32NumsLooper = int32NumOfNums
                                    While int32NumsLooper > 0
                                        If speedfactor < int32NumsLooper Then             ' should we fill the memory buffer first?
                                            For int32InnerLoop = 1 To speedfactor            ' fill the memory buffer now
                                                ' The Integer from Next is narrowed to Byte on
                                                ' assignment. In Visual Basic that throws
                                                ' OverflowException for values outside 0 to 255, so
                                                ' the two range constants used here must stay within
                                                ' that span. This case ignores the range combo
                                                ' boxes.
                                                BinaryWrite0000(int32InnerLoop - 1) = int32MSRndNum.Next(int32LowerRangeMin, int64UpperRangeMax + 1)
                                            Next int32InnerLoop
                                            ' Only the filled part of the buffer is written:
                                            ' int32InnerLoop - 1 bytes, which is speedfactor for
                                            ' full batches and the remainder for the last one.
                                            FileStream0000.Write(BinaryWrite0000, 0, int32InnerLoop - 1)            ' write to harddrive
                                            int32NumsLooper = int32NumsLooper - (int32InnerLoop - 1)
                                            progressbarFile.Value = progressbarFile.Value + (int32InnerLoop - 1)
                                            If int32NumOfFiles = 1 Then
                                                progressbarJob.Value = progressbarJob.Value + (int32InnerLoop - 1)
                                            End If
                                        Else                                              'yes, write out just a portion file to hard drive
                                            For int32InnerLoop = 1 To int32NumsLooper
                                                BinaryWrite0000(int32InnerLoop - 1) = int32MSRndNum.Next(int32LowerRangeMin, int64UpperRangeMax + 1)
                                            Next int32InnerLoop
                                            FileStream0000.Write(BinaryWrite0000, 0, int32InnerLoop - 1)           ' write to harddrive
                                            int32NumsLooper = int32NumsLooper - (int32InnerLoop - 1)
                                            progressbarFile.Value = progressbarFile.Value + (int32InnerLoop - 1)
                                            progressbarFile.Refresh()
                                            If int32NumOfFiles = 1 Then
                                                progressbarJob.Value = progressbarJob.Value + (int32InnerLoop - 1)
                                            End If
                                        End If
                                        Application.DoEvents()
                                        If booleanStop = True Then
                                            buttonStart.Enabled = True
                                            buttonStop.Enabled = False
                                            buttonStart.Focus()
                                            booleanStop = False                           ' reset the stop condition
                                            FileStream0000.Close()
                                            Exit Sub
                                        End If
                                    End While
                                    Thread.Sleep(500)
                                    progressbarFile.Value = progressbarFile.Minimum
                                    If int32NumOfFiles > 1 Then
                                        progressbarJob.Value = int32LoopFile
                                        progressbarJob.Refresh()
                                    End If
                                    FileStream0000.Close()
                                Next int32LoopFile
                        End Select
                    ' In the CSV grids each number is written as soon as it is drawn, commas
                    ' separate the cells within a row, and each row goes on its own line. Stop is
                    ' checked after every cell rather than after a batch.
                    Case int32constFileTypeCSV
                        Select Case int32SelectedNumType
                            Case int32constNumTypeByte
                                Dim int32LoopFile As Integer
                                Dim int32OuterLoop As Integer
                                Dim int32InnerLoop As Integer
                                Dim int32LoopRndNum As Integer
                                Dim StreamWrite0000 As StreamWriter
                                Dim int32ColumnRows As Integer
                                For int32LoopFile = 1 To int32NumOfFiles
                                    int32FileSequenceNum = CInt(stringFileSequenceNumStart) + int32LoopFile - 1
                                    stringFileSequenceNum = CStr(int32FileSequenceNum).PadLeft(4, "0")
                                    textboxFileSequenceNum.Text = stringFileSequenceNum
                                    stringOutputFileNameNoExt = textboxOutputFilename.Text.Substring(0, textboxOutputFilename.Text.Length - 8)
                                    stringOutputFileName = textboxOutputDirectory.Text & stringOutputFileNameNoExt & stringFileSequenceNum & stringSelectedFileType
                                    StreamWrite0000 = New StreamWriter(stringOutputFileName)
                                    ' Rows form the outer loop and columns the inner one, so a
                                    ' 3-column by 2-row file reads a,b,c then d,e,f.
                                    For int32OuterLoop = 0 To int32CSVrows - 1
                                        For int32InnerLoop = 0 To int32CSVcolumns - 1
                                            ' Unlike the TXT branches, the CSV integer branches
                                            ' use int32LowerRange and int32UpperRange as they
                                            ' stand and do not re-read the combo boxes.
                                            ' Random.Next excludes its upper bound, so one is added.
                                            int32LoopRndNum = int32MSRndNum.Next(int32LowerRange, int32UpperRange + 1)
                                            ' Write(Integer) writes the decimal text of the
                                            ' number, with no padding.
                                            StreamWrite0000.Write(int32LoopRndNum)
                                            ' The comma is skipped after the last column, so no
                                            ' row ends with a separator.
                                            If int32InnerLoop < int32CSVcolumns - 1 Then
                                                StreamWrite0000.Write(",")
                                            End If      ' write the coma if not the last entry in the CSV file
                                            Application.DoEvents()
                                            If booleanStop = True Then
                                                buttonStart.Enabled = True
                                                buttonStop.Enabled = False
                                                buttonStart.Focus()
                                                booleanStop = False                           ' reset the stop condition
                                                StreamWrite0000.Close()
                                                Exit Sub
                                            End If                      'int32InnerLoop
                                            int32ColumnRows = int32OuterLoop * int32InnerLoop
                                        Next
                                        Application.DoEvents()
                                        ' Each row ends with a line break, including the final
                                        ' row, so the file ends with one.
                                        StreamWrite0000.Write(Environment.NewLine)            ' write the end of line character sequence to put the random numbers in rows
                                        progressbarFile.Value = int32ColumnRows
                                        If int32NumOfFiles > 1 Then
                                            ' During a multi-file run, the job bar shows how many
                                            ' files are already finished, one less than the
                                            ' current index. With a single file it is set to 1.
                                            progressbarJob.Value = int32LoopFile - 1
                                        Else
                                            progressbarJob.Value = int32LoopFile
                                        End If
                                    Next
                                    StreamWrite0000.Close()
                                    ' The file bar is marked full once the file is closed,
                                    ' whatever the per-row updates reached.
                                    progressbarFile.Value = progressbarFile.Maximum
                                    Thread.Sleep(500)
                                Next
                                ' After the last file the job bar is set to its end. With several
                                ' files that is the file count. With one file it takes the file
                                ' bar's value, which equals the number count used as both maxima.
                                If int32NumOfFiles > 1 Then
                                    progressbarJob.Value = int32NumOfFiles
                                Else
                                    progressbarJob.Value = progressbarFile.Value
                                End If
                            Case int32constNumType32bitInt
                                Dim int32LoopFile As Integer
                                Dim int32OuterLoop As Integer
                                Dim int32InnerLoop As Integer
                                Dim int32LoopRndNum As Integer
                                Dim StreamWrite0000 As StreamWriter
                                Dim int32ColumnRows As Integer
                                For int32LoopFile = 1 To int32NumOfFiles
                                    int32FileSequenceNum = CInt(stringFileSequenceNumStart) + int32LoopFile - 1
                                    stringFileSequenceNum = CStr(int32FileSequenceNum).PadLeft(4, "0")
                                    textboxFileSequenceNum.Text = stringFileSequenceNum
                                    stringOutputFileNameNoExt = textboxOutputFilename.Text.Substring(0, textboxOutputFilename.Text.Length - 8)
                                    stringOutputFileName = textboxOutputDirectory.Text & stringOutputFileNameNoExt & stringFileSequenceNum & stringSelectedFileType
                                    StreamWrite0000 = New StreamWriter(stringOutputFileName)
                                    For int32OuterLoop = 0 To int32CSVrows - 1
                                        For int32InnerLoop = 0 To int32CSVcolumns - 1
                                            ' Next(lower - 1, upper) + 1 gives lower through upper
                                            ' inclusive, so combo values 1 and 6 make Next(0, 6) +
                                            ' 1, from 1 to 6. The bounds come from the fields as
                                            ' they stand and are not re-read from the combo boxes.
                                            int32LoopRndNum = int32MSRndNum.Next(int32LowerRange - 1, int32UpperRange) + 1
                                            StreamWrite0000.Write(int32LoopRndNum)
                                            If int32InnerLoop < int32CSVcolumns - 1 Then
                                                StreamWrite0000.Write(",")
                                            End If      ' write the coma if not the last entry in the CSV file
                                            Application.DoEvents()
                                            If booleanStop = True Then
                                                buttonStart.Enabled = True
                                                buttonStop.Enabled = False
                                                buttonStart.Focus()
                                                booleanStop = False                           ' reset the stop condition
                                                StreamWrite0000.Close()
                                                Exit Sub
                                            End If                      'int32InnerLoop
                                            int32ColumnRows = int32OuterLoop * int32InnerLoop
                                        Next
                                        StreamWrite0000.Write(Environment.NewLine)            ' write the end of line character sequence to put the random numbers in rows
                                        progressbarFile.Value = int32ColumnRows
                                        If int32NumOfFiles > 1 Then
                                            progressbarJob.Value = int32LoopFile - 1
                                        Else
                                            progressbarJob.Value = int32LoopFile
                                        End If
                                    Next
                                    StreamWrite0000.Close()
                                    progressbarFile.Value = progressbarFile.Maximum
                                    Thread.Sleep(500)
                                Next
                                If int32NumOfFiles > 1 Then
                                    progressbarJob.Value = int32NumOfFiles
                                Else
                                    progressbarJob.Value = progressbarFile.Value
                                End If
                            Case int32constNumTypeFloatDouble
                                Dim int32LoopFile As Integer
                                Dim int32OuterLoop As Integer
                                Dim int32InnerLoop As Integer
                                Dim doubleMSRndNum As Double
                                ' The generator is seeded from TickCount once for the whole
                                ' branch, as in the text-file double case.
                                Dim msRNG As New System.Random(System.Environment.TickCount())
                                Dim StreamWrite0000 As StreamWriter
                                Dim int32ColumnRows As Integer
                                If int32SelectedNumType = int32constNumTypeFloatDouble Then  ' real numbers 0.0 to 1.0
                                    For int32LoopFile = 1 To int32NumOfFiles
                                        int32FileSequenceNum = CInt(stringFileSequenceNumStart) + int32LoopFile - 1
                                        stringFileSequenceNum = CStr(int32FileSequenceNum).PadLeft(4, "0")
                                        textboxFileSequenceNum.Text = stringFileSequenceNum
                                        stringOutputFileNameNoExt = textboxOutputFilename.Text.Substring(0, textboxOutputFilename.Text.Length - 8)
                                        stringOutputFileName = textboxOutputDirectory.Text & stringOutputFileNameNoExt & stringFileSequenceNum & stringSelectedFileType
                                        StreamWrite0000 = New StreamWriter(stringOutputFileName)
                                        For int32OuterLoop = 0 To int32CSVrows - 1
                                            For int32InnerLoop = 0 To int32CSVcolumns - 1
                                                ' NextDouble gives values from 0.0 up to but not
                                                ' including 1.0, and the range combo boxes are not
                                                ' used.
                                                doubleMSRndNum = msRNG.NextDouble()
                                                ' Formatted with the invariant culture, so the
                                                ' decimal point can't be taken for the comma that
                                                ' separates the columns.
                                                StreamWrite0000.Write(doubleMSRndNum.ToString(Globalization.CultureInfo.InvariantCulture))
                                                If int32InnerLoop < int32CSVcolumns - 1 Then
                                                    StreamWrite0000.Write(",")
                                                End If      ' write the coma if not the last entry in the CSV file
                                                Application.DoEvents()
                                                If booleanStop = True Then
                                                    buttonStart.Enabled = True
                                                    buttonStop.Enabled = False
                                                    buttonStart.Focus()
                                                    booleanStop = False                           ' reset the stop condition
                                                    StreamWrite0000.Close()
                                                    Exit Sub
                                                End If                      'int32InnerLoop
                                                int32ColumnRows = int32OuterLoop * int32InnerLoop
                                            Next
                                            StreamWrite0000.Write(Environment.NewLine)            ' write the end of line character sequence to put the random numbers in rows
                                            progressbarFile.Value = int32ColumnRows
                                            If int32NumOfFiles > 1 Then
                                                progressbarJob.Value = int32LoopFile - 1
                                            Else
                                                progressbarJob.Value = int32LoopFile
                                            End If
                                        Next
                                        StreamWrite0000.Close()
                                        progressbarFile.Value = progressbarFile.Maximum
                                        Thread.Sleep(500)

                                    Next
                                    If int32NumOfFiles > 1 Then
                                        progressbarJob.Value = int32NumOfFiles
                                    Else
                                        progressbarJob.Value = progressbarFile.Value
                                    End If
                                End If

                        End Select
                End Select
            ' This is the Alea branch. A registration flag gates it, and a trial open and close
            ' confirms the device responds before any file is created.
            Case int32constGeneratorTRNGAlea1
                If booleanRegistered = True Then         ' the alea1 device is only available if TRaNGen2 is registered....invoked below if unregistered
                    Try
                        ' Any exception from AleaLib during this trial Open and Close is shown
                        ' with its own message, and the run ends before a file is written.
                        Dim Alea1 As Alea = New Alea()
                        Alea1.Open()
                        Alea1.Close()
                    Catch alexcp As System.Exception
                        MessageBox.Show("Error:  " & alexcp.Message, "No Alea device found", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        buttonStart.Enabled = True
                        buttonStop.Enabled = False
                        ' The timer was started above, so each of these exits stops it before
                        ' returning.
                        aTimer.Stop()
                        Exit Sub
                    End Try
                Else
                    aTimer.Stop()
                    MessageBox.Show("TRaNGen2 must be registered to use the Alea I", "Error:  ", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    buttonStart.Enabled = True
                    buttonStop.Enabled = False
                    Exit Sub
                End If
                ' The Alea branches follow the System.Random ones, but they open the device at the
                ' start of every file and close it when the file is done or Stop is seen.
                Select Case int32SelectedFileType
                    Case int32constFileTypeBinary
                        Select Case int32SelectedNumType
                            Case int32constNumTypeByte
                                Dim int32LoopFile0000 As Integer
                                Dim int32InnerLoop0000 As Integer
                                Dim FileStream0000 As FileStream
                                Dim BinaryWrite0000() As Byte                                   ' byte array
                                For int32LoopFile0000 = 1 To int32NumOfFiles
                                    Alea1.Open()
                                    int32FileSequenceNum = CInt(stringFileSequenceNumStart) + int32LoopFile0000 - 1
                                    stringFileSequenceNum = CStr(int32FileSequenceNum).PadLeft(4, "0")
                                    textboxFileSequenceNum.Text = stringFileSequenceNum
                                    stringOutputFileNameNoExt = textboxOutputFilename.Text.Substring(0, textboxOutputFilename.Text.Length - 8)
                                    stringOutputFileName = textboxOutputDirectory.Text & stringOutputFileNameNoExt & stringFileSequenceNum & stringSelectedFileType
                                    FileStream0000 = New FileStream(stringOutputFileName, FileMode.Create, FileAccess.Write)
                                    ' ReDim takes an upper bound, giving int32_100ThousandBytes +
                                    ' 1 elements. That has to cover the Alea speedfactor of 10000
                                    ' indexes.
                                    ReDim BinaryWrite0000(int32_100ThousandBytes)                               ' create a 100KB buffer
                                    int32NumsLooper = int32NumOfNums                            ' Number of file message size preset in int32 NumOfNums integer
                                    While int32NumsLooper > 0                                       ' loop until preset
                                        If speedfactor < int32NumsLooper Then                       ' speedfactor is the buffer size?
                                            For int32InnerLoop0000 = 1 To speedfactor                   'write to buffer
                                                ' GetRandomByte is called once per byte to fill the
                                                ' buffer, and the batch then goes to the file in a
                                                ' single FileStream write.
                                                BinaryWrite0000(int32InnerLoop0000 - 1) = Alea1.GetRandomByte()
                                            Next int32InnerLoop0000
                                            FileStream0000.Write(BinaryWrite0000, 0, int32InnerLoop0000 - 1)            ' write to harddrive
                                            int32NumsLooper = int32NumsLooper - (int32InnerLoop0000 - 1)
                                            progressbarFile.Value = progressbarFile.Value + (int32InnerLoop0000 - 1)
                                            If int32NumOfFiles = 1 Then
                                                progressbarJob.Value = progressbarJob.Value + (int32InnerLoop0000 - 1)
                                            End If
                                        Else                                                            'yes, write out just a portion file to hard drive
                                            For int32InnerLoop0000 = 1 To int32NumsLooper
                                                BinaryWrite0000(int32InnerLoop0000 - 1) = Alea1.GetRandomByte()
                                            Next int32InnerLoop0000
                                            FileStream0000.Write(BinaryWrite0000, 0, int32InnerLoop0000 - 1)           ' write to harddrive
                                            int32NumsLooper = int32NumsLooper - (int32InnerLoop0000 - 1)
                                            progressbarFile.Value = progressbarFile.Value + (int32InnerLoop0000 - 1)
                                            progressbarFile.Refresh()
                                            If int32NumOfFiles = 1 Then
                                                progressbarJob.Value = progressbarJob.Value + (int32InnerLoop0000 - 1)
                                            End If
                                        End If
                                        Application.DoEvents()
                                        If booleanStop = True Then
                                            buttonStart.Enabled = True
                                            buttonStop.Enabled = False
                                            buttonStart.Focus()
                                            booleanStop = False                           ' reset the stop condition
                                            FileStream0000.Close()
                                            ' On Stop both the partial file and the device are
                                            ' released before returning.
                                            Alea1.Close()
                                            Exit Sub
                                        End If
                                    End While
                                    Thread.Sleep(500)
                                    progressbarFile.Value = progressbarFile.Minimum
                                    If int32NumOfFiles > 1 Then
                                        progressbarJob.Value = int32LoopFile0000
                                        progressbarJob.Refresh()
                                    End If
                                    ' The device is closed after each file and reopened at the top
                                    ' of the next, so every file pairs one Open with one Close.
                                    Alea1.Close()
                                    FileStream0000.Close()
                                Next int32LoopFile0000
                        End Select
                    Case int32constFileTypeASCII
                        Select Case int32SelectedNumType
                            Case int32constNumTypeByte
                                Dim int32LoopFile0000 As Integer
                                Dim int32InnerLoop0000 As Integer
                                Dim int32LoopRndNum0000 As Integer
                                Dim StreamWrite0000 As StreamWriter
                                For int32LoopFile0000 = 1 To int32NumOfFiles
                                    Alea1.Open()
                                    int32FileSequenceNum = CInt(stringFileSequenceNumStart) + int32LoopFile0000 - 1
                                    stringFileSequenceNum = CStr(int32FileSequenceNum).PadLeft(4, "0")
                                    textboxFileSequenceNum.Text = stringFileSequenceNum
                                    stringOutputFileNameNoExt = textboxOutputFilename.Text.Substring(0, textboxOutputFilename.Text.Length - 8)
                                    stringOutputFileName = textboxOutputDirectory.Text & stringOutputFileNameNoExt & stringFileSequenceNum & stringSelectedFileType
                                    StreamWrite0000 = New StreamWriter(stringOutputFileName)
                                    int32NumsLooper = int32NumOfNums
                                    While int32NumsLooper > 0
                                        If speedfactor < int32NumsLooper Then   ' should we fill the memory buffer first?
                                            For int32InnerLoop0000 = 1 To speedfactor   ' yes
                                                ' The byte is held in an Integer so ToString gives
                                                ' its decimal value, padded to three digits as in
                                                ' the System.Random text files, so 9 becomes "009".
                                                int32LoopRndNum0000 = Alea1.GetRandomByte()
                                                StreamWrite0000.Write(int32LoopRndNum0000.ToString.PadLeft(3, "0") & Environment.NewLine)  ' write number to file
                                            Next int32InnerLoop0000
                                            int32NumsLooper = int32NumsLooper - (int32InnerLoop0000 - 1)                                   ' update the numloop counter
                                            progressbarFile.Value = progressbarFile.Value + (int32InnerLoop0000 - 1)  ' update the progress bars
                                            If int32NumOfFiles = 1 Then                                                                ' update the progress bars
                                                progressbarJob.Value = progressbarJob.Value + (int32InnerLoop0000 - 1)                     ' update the progress bars
                                            End If
                                        Else                               '   the number of iterations a less than the speedfactor so no need to fill the memory
                                            ' Only the final partial batch is guarded. If a read
                                            ' fails on iteration k, then k - 1 numbers were
                                            ' written. The counter drops and the bars rise by that
                                            ' many, and the run then ends as Stop ends it.
                                            Try
                                                For int32InnerLoop0000 = 1 To int32NumsLooper
                                                    int32LoopRndNum0000 = Alea1.GetRandomByte()
                                                    StreamWrite0000.Write(int32LoopRndNum0000.ToString.PadLeft(3, "0") & Environment.NewLine)  ' write number to file
                                                Next int32InnerLoop0000
                                            Catch StreamWrite0000Cxp As System.Exception
                                                MessageBox.Show("Could not read from the Alea device" & Environment.NewLine & StreamWrite0000Cxp.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                                buttonStop_Click(sender, e)
                                                Exit Try
                                            End Try

                                            int32NumsLooper = int32NumsLooper - (int32InnerLoop0000 - 1)                                   ' update the numloop counter
                                            progressbarFile.Value = progressbarFile.Value + (int32InnerLoop0000 - 1)  ' update the progress bars
                                            progressbarFile.Refresh()
                                            If int32NumOfFiles = 1 Then
                                                progressbarJob.Value = progressbarJob.Value + (int32InnerLoop0000 - 1)
                                            End If
                                        End If
                                        Application.DoEvents()                 'GUI Controls
                                        If booleanStop = True Then             ' if the operator hits the stop button...then
                                            buttonStart.Enabled = True
                                            buttonStop.Enabled = False
                                            buttonStart.Focus()
                                            booleanStop = False                 ' reset the stop condition
                                            StreamWrite0000.Close()
                                            Alea1.Close()
                                            Exit Sub
                                        End If
                                    End While
                                    Thread.Sleep(500)
                                    progressbarFile.Value = progressbarFile.Minimum
                                    If int32NumOfFiles > 1 Then
                                        progressbarJob.Value = int32LoopFile0000
                                        progressbarJob.Refresh()
                                    End If
                                    Alea1.Close()
                                    StreamWrite0000.Close()
                                Next int32LoopFile0000
                            ' The range combo boxes play no part here: whatever the device returns
                            ' is written.
                            Case int32constNumType32bitInt
                                Dim int32LoopFile0000 As Integer
                                Dim int32InnerLoop0000 As Integer
                                Dim StreamWrite0100 As StreamWriter
                                For int32LoopFile0000 = 1 To int32NumOfFiles
                                    Alea1.Open()
                                    int32FileSequenceNum = CInt(stringFileSequenceNumStart) + int32LoopFile0000 - 1
                                    stringFileSequenceNum = CStr(int32FileSequenceNum).PadLeft(4, "0")
                                    textboxFileSequenceNum.Text = stringFileSequenceNum
                                    stringOutputFileNameNoExt = textboxOutputFilename.Text.Substring(0, textboxOutputFilename.Text.Length - 8)
                                    stringOutputFileName = textboxOutputDirectory.Text & stringOutputFileNameNoExt & stringFileSequenceNum & stringSelectedFileType
                                    StreamWrite0100 = New StreamWriter(stringOutputFileName)
                                    int32NumsLooper = int32NumOfNums                      ' set initial loop counter
                                    While int32NumsLooper > 0                             ' controls looping so memory fills only 1/X the time
                                        If speedfactor < int32NumsLooper Then             ' should we fill the memory buffer first?
                                            For int32InnerLoop0000 = 1 To speedfactor   ' yes
                                                ' GetRandomWord's result is stored in the form-level
                                                ' int64RandomNumber and written in decimal, one per
                                                ' line.
                                                int64RandomNumber = Alea1.GetRandomWord()
                                                StreamWrite0100.Write(int64RandomNumber.ToString & Environment.NewLine)  ' write number to file
                                            Next int32InnerLoop0000
                                            int32NumsLooper = int32NumsLooper - (int32InnerLoop0000 - 1)                                   ' update the numloop counter
                                            progressbarFile.Value = progressbarFile.Value + (int32InnerLoop0000 - 1)  ' update the progress bars
                                            If int32NumOfFiles = 1 Then
                                                progressbarJob.Value = progressbarJob.Value + (int32InnerLoop0000 - 1)
                                            End If
                                        Else
                                            For int32InnerLoop0000 = 1 To int32NumsLooper
                                                int64RandomNumber = Alea1.GetRandomWord()
                                                StreamWrite0100.Write(int64RandomNumber.ToString & Environment.NewLine)  ' write number to file
                                            Next int32InnerLoop0000
                                            int32NumsLooper = int32NumsLooper - (int32InnerLoop0000 - 1)                                   ' update the numloop counter
                                            progressbarFile.Value = progressbarFile.Value + (int32InnerLoop0000 - 1)  ' update the progress bars
                                            progressbarFile.Refresh()
                                            If int32NumOfFiles = 1 Then
                                                progressbarJob.Value = progressbarJob.Value + (int32InnerLoop0000 - 1)
                                            End If
                                        End If
                                        Application.DoEvents()                 'GUI Controls
                                        If booleanStop = True Then             ' if the operator hits the stop button...then
                                            buttonStart.Enabled = True
                                            buttonStop.Enabled = False
                                            buttonStart.Focus()
                                            booleanStop = False                 ' reset the stop condition
                                            Alea1.Close()
                                            StreamWrite0100.Close()
                                            Exit Sub
                                        End If
                                    End While
                                    Thread.Sleep(500)
                                    progressbarFile.Value = progressbarFile.Minimum
                                    If int32NumOfFiles > 1 Then
                                        progressbarJob.Value = int32LoopFile0000
                                        progressbarJob.Refresh()
                                    End If
                                    Alea1.Close()
                                    StreamWrite0100.Close()
                                Next int32LoopFile0000
                            Case int32constNumTypeFloatDouble
                                Dim doubleAleaDoubleRndNum As Double
                                Dim int32LoopFile As Integer
                                Dim int32InnerLoop As Integer
                                Dim StreamWrite0200 As StreamWriter
                                For int32LoopFile = 1 To int32NumOfFiles        'performed for each file
                                    Alea1.Open()                                ' open Alea device
                                    int32FileSequenceNum = CInt(stringFileSequenceNumStart) + int32LoopFile - 1
                                    stringFileSequenceNum = CStr(int32FileSequenceNum).PadLeft(4, "0")
                                    textboxFileSequenceNum.Text = stringFileSequenceNum
                                    stringOutputFileNameNoExt = textboxOutputFilename.Text.Substring(0, textboxOutputFilename.Text.Length - 8)
                                    stringOutputFileName = textboxOutputDirectory.Text & stringOutputFileNameNoExt & stringFileSequenceNum & stringSelectedFileType
                                    StreamWrite0200 = New StreamWriter(stringOutputFileName)
                                    int32NumsLooper = int32NumOfNums                    ' set initail loop counter
                                    While int32NumsLooper > 0             'controls looping so memory fills only 1/X the time (X=speedfactor) it will help to reduce page file swaps
                                        If speedfactor < int32NumsLooper Then             ' should we fill the memory buffer first?
                                            For int32InnerLoop = 1 To speedfactor         ' fill the memory buffer now
                                                ' GetRandomDouble supplies each value directly, and
                                                ' no range is applied.
                                                doubleAleaDoubleRndNum = Alea1.GetRandomDouble()
                                                StreamWrite0200.Write(doubleAleaDoubleRndNum.ToString & Environment.NewLine)           ' write to harddrive
                                            Next int32InnerLoop
                                            int32NumsLooper = int32NumsLooper - (int32InnerLoop - 1)                                  ' update the numloop counter
                                            progressbarFile.Value = progressbarFile.Value + (int32InnerLoop - 1) ' update the progress bars
                                            If int32NumOfFiles = 1 Then
                                                progressbarJob.Value = progressbarJob.Value + (int32InnerLoop - 1)
                                            End If
                                        Else                                                             'yes, write out just a portion file to hard drive
                                            For int32InnerLoop = 1 To int32NumsLooper     ' yes
                                                doubleAleaDoubleRndNum = Alea1.GetRandomDouble()
                                                ' The value is formatted with the current culture,
                                                ' as in the System.Random text-file doubles.
                                                StreamWrite0200.Write(doubleAleaDoubleRndNum.ToString & Environment.NewLine)            ' write to harddrive
                                            Next int32InnerLoop
                                            int32NumsLooper = int32NumsLooper - (int32InnerLoop - 1)                                     ' update the numloop counter
                                            progressbarFile.Value = progressbarFile.Value + (int32InnerLoop - 1) ' update the progress bars
                                            progressbarFile.Refresh()
                                            If int32NumOfFiles = 1 Then
                                                progressbarJob.Value = progressbarJob.Value + (int32InnerLoop - 1)
                                            End If
                                        End If
                                        Application.DoEvents()                 'GUI Controls
                                        If booleanStop = True Then             ' if the operator hits the stop button...then
                                            buttonStart.Enabled = True
                                            buttonStop.Enabled = False
                                            buttonStart.Focus()
                                            booleanStop = False                 ' reset the stop condition
                                            StreamWrite0200.Close()
                                            Alea1.Close()
                                            Exit Sub
                                        End If
                                    End While
                                    Thread.Sleep(500)
                                    progressbarFile.Value = progressbarFile.Minimum
                                    If int32NumOfFiles > 1 Then
                                        progressbarJob.Value = int32LoopFile
                                        progressbarJob.Refresh()
                                    End If
                                    Alea1.Close()
                                    StreamWrite0200.Close()
                                Next int32LoopFile
                        End Select
                    ' In the Alea CSV grids there is one device call per cell, and the device
                    ' stays open for the whole file.
                    Case int32constFileTypeCSV
                        Select Case int32SelectedNumType
                            Case int32constNumTypeByte
                                Dim int32LoopFile As Integer
                                Dim int32OuterLoop As Integer
                                Dim int32InnerLoop As Integer
                                Dim byteLoopRndNum As Byte
                                Dim StreamWrite0000 As StreamWriter
                                Dim int32ColumnRows As Integer
                                For int32LoopFile = 1 To int32NumOfFiles
                                    Alea1.Open()
                                    int32FileSequenceNum = CInt(stringFileSequenceNumStart) + int32LoopFile - 1
                                    stringFileSequenceNum = CStr(int32FileSequenceNum).PadLeft(4, "0")
                                    textboxFileSequenceNum.Text = stringFileSequenceNum
                                    stringOutputFileNameNoExt = textboxOutputFilename.Text.Substring(0, textboxOutputFilename.Text.Length - 8)
                                    stringOutputFileName = textboxOutputDirectory.Text & stringOutputFileNameNoExt & stringFileSequenceNum & stringSelectedFileType
                                    StreamWrite0000 = New StreamWriter(stringOutputFileName)
                                    For int32OuterLoop = 0 To int32CSVrows - 1
                                        For int32InnerLoop = 0 To int32CSVcolumns - 1
                                            byteLoopRndNum = Alea1.GetRandomByte()
                                            ' CInt selects the Integer overload, so the byte's
                                            ' decimal value is written.
                                            StreamWrite0000.Write(CInt(byteLoopRndNum))
                                            If int32InnerLoop < int32CSVcolumns - 1 Then
                                                StreamWrite0000.Write(",")
                                            End If      ' write the coma if not the last entry in the CSV file
                                            Application.DoEvents()
                                            If booleanStop = True Then
                                                buttonStart.Enabled = True
                                                buttonStop.Enabled = False
                                                buttonStart.Focus()
                                                booleanStop = False                           ' reset the stop condition
                                                StreamWrite0000.Close()
                                                Alea1.Close()
                                                Exit Sub
                                            End If                      'int32InnerLoop
                                            int32ColumnRows = int32OuterLoop * int32InnerLoop
                                        Next
                                        StreamWrite0000.Write(Environment.NewLine)            ' write the end of line character sequence to put the random numbers in rows
                                        progressbarFile.Value = int32ColumnRows
                                        If int32NumOfFiles > 1 Then
                                            progressbarJob.Value = int32LoopFile - 1
                                        Else
                                            progressbarJob.Value = int32LoopFile
                                        End If
                                    Next
                                    StreamWrite0000.Close()
                                    Alea1.Close()
                                    progressbarFile.Value = progressbarFile.Maximum
                                    Thread.Sleep(500)
                                Next
                                If int32NumOfFiles > 1 Then
                                    progressbarJob.Value = int32NumOfFiles
                                Else
                                    progressbarJob.Value = progressbarFile.Value
                                End If
                            Case int32constNumType32bitInt
                                Dim int32LoopFile As Integer
                                Dim int32OuterLoop As Integer
                                Dim int32InnerLoop As Integer
                                Dim StreamWrite0000 As StreamWriter
                                Dim int32ColumnRows As Integer
                                For int32LoopFile = 1 To int32NumOfFiles
                                    Alea1.Open()
                                    int32FileSequenceNum = CInt(stringFileSequenceNumStart) + int32LoopFile - 1
                                    stringFileSequenceNum = CStr(int32FileSequenceNum).PadLeft(4, "0")
                                    textboxFileSequenceNum.Text = stringFileSequenceNum
                                    stringOutputFileNameNoExt = textboxOutputFilename.Text.Substring(0, textboxOutputFilename.Text.Length - 8)
                                    stringOutputFileName = textboxOutputDirectory.Text & stringOutputFileNameNoExt & stringFileSequenceNum & stringSelectedFileType
                                    StreamWrite0000 = New StreamWriter(stringOutputFileName)
                                    For int32OuterLoop = 0 To int32CSVrows - 1
                                        For int32InnerLoop = 0 To int32CSVcolumns - 1
                                            int64RandomNumber = Alea1.GetRandomWord()
                                            ' The Long overload writes the value in decimal, with
                                            ' no padding.
                                            StreamWrite0000.Write(int64RandomNumber)
                                            If int32InnerLoop < int32CSVcolumns - 1 Then
                                                StreamWrite0000.Write(",")
                                            End If      ' write the coma if not the last entry in the CSV file
                                            Application.DoEvents()
                                            If booleanStop = True Then
                                                buttonStart.Enabled = True
                                                buttonStop.Enabled = False
                                                buttonStart.Focus()
                                                booleanStop = False                           ' reset the stop condition
                                                StreamWrite0000.Close()
                                                Alea1.Close()
                                                Exit Sub
                                            End If                      'int32InnerLoop
                                            int32ColumnRows = int32OuterLoop * int32InnerLoop
                                        Next
                                        StreamWrite0000.Write(Environment.NewLine)            ' write the end of line character sequence to put the random numbers in rows
                                        progressbarFile.Value = int32ColumnRows
                                        If int32NumOfFiles > 1 Then
                                            progressbarJob.Value = int32LoopFile - 1
                                        Else
                                            progressbarJob.Value = int32LoopFile
                                        End If
                                    Next
                                    StreamWrite0000.Close()
                                    Alea1.Close()
                                    progressbarFile.Value = progressbarFile.Maximum
                                    Thread.Sleep(500)
                                Next
                                If int32NumOfFiles > 1 Then
                                    progressbarJob.Value = int32NumOfFiles
                                Else
                                    progressbarJob.Value = progressbarFile.Value
                                End If
                            Case int32constNumTypeFloatDouble
                                Dim AleaDoubleRandomNum As Double
                                Dim int32LoopFile As Integer
                                Dim int32InnerLoop As Integer
                                Dim int32OuterLoop As Integer
                                Dim StreamWrite0200 As StreamWriter
                                Dim int32ColumnRows As Integer
                                For int32LoopFile = 1 To int32NumOfFiles        'performed for each file
                                    Alea1.Open()                                ' open Alea device
                                    int32FileSequenceNum = CInt(stringFileSequenceNumStart) + int32LoopFile - 1
                                    stringFileSequenceNum = CStr(int32FileSequenceNum).PadLeft(4, "0")
                                    textboxFileSequenceNum.Text = stringFileSequenceNum
                                    stringOutputFileNameNoExt = textboxOutputFilename.Text.Substring(0, textboxOutputFilename.Text.Length - 8)
                                    stringOutputFileName = textboxOutputDirectory.Text & stringOutputFileNameNoExt & stringFileSequenceNum & stringSelectedFileType
                                    StreamWrite0200 = New StreamWriter(stringOutputFileName)
                                    For int32OuterLoop = 0 To int32CSVrows - 1
                                        For int32InnerLoop = 0 To int32CSVcolumns - 1
                                            AleaDoubleRandomNum = Alea1.GetRandomDouble()
                                            ' Formatted with the invariant culture, as in the
                                            ' other CSV real-number branch.
                                            StreamWrite0200.Write(AleaDoubleRandomNum.ToString(Globalization.CultureInfo.InvariantCulture))           ' write to harddrive
                                            If int32InnerLoop < int32CSVcolumns - 1 Then
                                                StreamWrite0200.Write(",")
                                            End If      ' write the coma if not the last entry in the CSV file
                                            Application.DoEvents()
                                            If booleanStop = True Then
                                                buttonStart.Enabled = True
                                                buttonStop.Enabled = False
                                                buttonStart.Focus()
                                                booleanStop = False                           ' reset the stop condition
                                                StreamWrite0200.Close()
                                                Alea1.Close()
                                                Exit Sub
                                            End If                      'int32InnerLoop
                                            int32ColumnRows = int32OuterLoop * int32InnerLoop
                                        Next
                                        StreamWrite0200.Write(Environment.NewLine)            ' write the end of line character.Sequence to put the random numbers in rows
                                        progressbarFile.Value = int32ColumnRows
                                        If int32NumOfFiles > 1 Then
                                            progressbarJob.Value = int32LoopFile - 1
                                        Else
                                            progressbarJob.Value = int32LoopFile
                                        End If
                                    Next
                                    StreamWrite0200.Close()
                                    progressbarFile.Value = progressbarFile.Maximum
                                    Alea1.Close()
                                    Thread.Sleep(500)

                                Next
                                If int32NumOfFiles > 1 Then
                                    progressbarJob.Value = int32NumOfFiles
                                Else
                                    progressbarJob.Value = progressbarFile.Value
                                End If
                        End Select
                End Select
                Alea1.Close()
            ' This is the TrueRNG branch. After the registration check, subFindComPorts leaves the
            ' port to use in stringUseThisComPort. An empty string there means no device, which
            ' ends the run.
            Case int32constGeneratorTrueRNG
                If booleanRegistered = True Then
                    subFindComPorts()
                    If stringUseThisComPort.Length <> 0 Then
                        ' The port is shown in the status bar, and DoEvents lets the label repaint
                        ' before reading starts.
                        statuslabelComPort.Text = "COMPORT: " & stringUseThisComPort
                        Application.DoEvents()
                        buttonStart.Enabled = False
                        buttonStop.Enabled = True
                    Else
                        ' The timer was started before this branch, so both failure paths stop it.
                        aTimer.Stop()
                        MessageBox.Show("TrueRNG device not found", "Error:  ", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        buttonStart.Enabled = True
                        buttonStop.Enabled = False
                        Exit Sub
                    End If
                Else
                    aTimer.Stop()
                    MessageBox.Show("TRaNGen2 must be registered to use the this device", "Not Registered", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    buttonStart.Enabled = True
                    buttonStop.Enabled = False
                    Exit Sub
                End If
                Select Case int32SelectedFileType
                    Case int32constFileTypeBinary
                        Select Case int32SelectedNumType
                            Case int32constNumTypeByte
                                Dim int32LoopFile As Integer
                                Dim FileStream0000 As FileStream
                                Dim BinaryWrite0000() As Byte
                                For int32LoopFile = 1 To int32NumOfFiles
                                    TrueRNGport.PortName = stringUseThisComPort
                                    subOpenTrueRNGport()
                                    int32FileSequenceNum = CInt(stringFileSequenceNumStart) + int32LoopFile - 1
                                    stringFileSequenceNum = CStr(int32FileSequenceNum).PadLeft(4, "0")
                                    textboxFileSequenceNum.Text = stringFileSequenceNum
                                    stringOutputFileNameNoExt = textboxOutputFilename.Text.Substring(0, textboxOutputFilename.Text.Length - 8)
                                    stringOutputFileName = textboxOutputDirectory.Text & stringOutputFileNameNoExt & stringFileSequenceNum & stringSelectedFileType
                                    ' FileMode.Create overwrites an existing file of the same
                                    ' name.
                                    FileStream0000 = New FileStream(stringOutputFileName, FileMode.Create, FileAccess.Write)
                                    ' ReDim takes an upper bound, so the buffer holds
                                    ' int32_100ThousandBytes + 1 bytes. Each read puts its bytes
                                    ' at the start of the buffer.
                                    ReDim BinaryWrite0000(int32_100ThousandBytes)
                                    ' The byte counters are form-level fields reset for every
                                    ' file. int32TotalBytesRead is what the current file has
                                    ' received so far.
                                    int32ExcessBytes = 0
                                    int32TotalBytesRead = 0
                                    int32BytesToRead = 0
                                    TrueRNGport.PortName = stringUseThisComPort
                                    TrueRNGport.Open()
                                    ' Reading continues until exactly int32NumOfNums bytes are in
                                    ' the file. The port hands over whatever it has buffered, so
                                    ' chunk sizes vary from read to read.
                                    While int32NumOfNums > int32TotalBytesRead
                                        ' The port is polled every 50 ms while its receive buffer
                                        ' reports nothing. DoEvents is not called here, so the
                                        ' form doesn't respond during this wait.
                                        While int32BytesToRead = 0
                                            int32BytesToRead = TrueRNGport.BytesToRead
                                            Thread.Sleep(50)
                                        End While
                                        ' BytesToRead is read again after the wait, so bytes that
                                        ' arrived during the last sleep are included in this read.
                                        int32BytesToRead = TrueRNGport.BytesToRead
                                        TrueRNGport.Read(BinaryWrite0000, 0, int32BytesToRead)
                                        ' The last chunk can overshoot, so only the part still
                                        ' needed is written. For example, with 1000 wanted, 900
                                        ' already written and 250 read, the excess is 150. Then
                                        ' 100 bytes are written and the total becomes exactly
                                        ' 1000, which ends the loop.
                                        If int32TotalBytesRead + int32BytesToRead > int32NumOfNums Then
                                            int32ExcessBytes = int32TotalBytesRead + int32BytesToRead - int32NumOfNums
                                            int32TotalBytesRead = int32TotalBytesRead + (int32BytesToRead - int32ExcessBytes)
                                            FileStream0000.Write(BinaryWrite0000, 0, int32BytesToRead - int32ExcessBytes)            ' write to harddrive
                                        Else
                                            int32TotalBytesRead = int32TotalBytesRead + int32BytesToRead
                                            FileStream0000.Write(BinaryWrite0000, 0, int32BytesToRead)
                                        End If

                                        ' Both bars count bytes here, and the job bar follows only
                                        ' when there is a single file.
                                        progressbarFile.Value = int32TotalBytesRead
                                        If int32NumOfFiles = 1 Then
                                            progressbarJob.Value = int32TotalBytesRead
                                        End If
                                        Application.DoEvents()
                                        If booleanStop = True Then
                                            buttonStart.Enabled = True
                                            buttonStop.Enabled = False
                                            buttonStart.Focus()
                                            booleanStop = False                           ' reset the stop condition
                                            ' On Stop the file and the port are both closed, and
                                            ' the partial file stays on disk.
                                            FileStream0000.Close()
                                            TrueRNGport.Close()
                                            Exit Sub
                                        End If
                                    End While
                                    Thread.Sleep(500)
                                    progressbarFile.Value = progressbarFile.Minimum
                                    If int32NumOfFiles > 1 Then
                                        progressbarJob.Value = int32LoopFile
                                        progressbarJob.Refresh()
                                    End If
                                    TrueRNGport.Close()
                                    FileStream0000.Close()
                                Next int32LoopFile
                        End Select
                    Case int32constFileTypeASCII
                        Select Case int32SelectedNumType
                            Case int32constNumTypeByte
                                Dim int32LoopFile As Integer
                                Dim StreamWrite0000 As StreamWriter
                                ' Raw bytes from the port land here before each one is formatted
                                ' as a text line.
                                Dim ByteWrite0000() As Byte
                                For int32LoopFile = 1 To int32NumOfFiles
                                    TrueRNGport.PortName = stringUseThisComPort
                                    subOpenTrueRNGport()
                                    int32FileSequenceNum = CInt(stringFileSequenceNumStart) + int32LoopFile - 1
                                    stringFileSequenceNum = CStr(int32FileSequenceNum).PadLeft(4, "0")
                                    textboxFileSequenceNum.Text = stringFileSequenceNum
                                    stringOutputFileNameNoExt = textboxOutputFilename.Text.Substring(0, textboxOutputFilename.Text.Length - 8)
                                    stringOutputFileName = textboxOutputDirectory.Text & stringOutputFileNameNoExt & stringFileSequenceNum & stringSelectedFileType
                                    StreamWrite0000 = New StreamWriter(stringOutputFileName)
                                    Dim intIterator As Integer
                                    ReDim ByteWrite0000(int32_100ThousandBytes)
                                    int32ExcessBytes = 0
                                    int32TotalBytesRead = 0
                                    int32BytesToRead = 0
                                    TrueRNGport.PortName = stringUseThisComPort
                                    TrueRNGport.Open()
                                    While int32NumOfNums > int32TotalBytesRead
                                        While int32BytesToRead = 0
                                            int32BytesToRead = TrueRNGport.BytesToRead
                                            Thread.Sleep(50)
                                        End While
                                        int32BytesToRead = TrueRNGport.BytesToRead
                                        TrueRNGport.Read(ByteWrite0000, 0, int32BytesToRead)
                                        ' The same trimming as in the binary case keeps the line
                                        ' count at exactly int32NumOfNums.
                                        If int32TotalBytesRead + int32BytesToRead > int32NumOfNums Then
                                            int32ExcessBytes = int32TotalBytesRead + int32BytesToRead - int32NumOfNums
                                            int32TotalBytesRead = int32TotalBytesRead + (int32BytesToRead - int32ExcessBytes)
                                            For intIterator = 0 To int32BytesToRead - int32ExcessBytes - 1
                                                ' Byte.ToString gives the decimal value, padded to
                                                ' three digits, so 5 becomes "005".
                                                StreamWrite0000.Write(ByteWrite0000(intIterator).ToString.PadLeft(3, "0") & Environment.NewLine)
                                            Next intIterator
                                        Else
                                            int32TotalBytesRead = int32TotalBytesRead + int32BytesToRead
                                            For intIterator = 0 To int32BytesToRead - 1
                                                StreamWrite0000.Write(ByteWrite0000(intIterator).ToString.PadLeft(3, "0") & Environment.NewLine)
                                            Next intIterator
                                        End If
                                        progressbarFile.Value = int32TotalBytesRead
                                        If int32NumOfFiles = 1 Then
                                            progressbarJob.Value = int32TotalBytesRead
                                        End If
                                        Application.DoEvents()
                                        If booleanStop = True Then
                                            buttonStart.Enabled = True
                                            buttonStop.Enabled = False
                                            buttonStart.Focus()
                                            booleanStop = False                           ' reset the stop condition
                                            StreamWrite0000.Close()
                                            TrueRNGport.Close()
                                            Exit Sub
                                        End If
                                    End While
                                    Thread.Sleep(500)
                                    progressbarFile.Value = progressbarFile.Minimum
                                    If int32NumOfFiles > 1 Then
                                        progressbarJob.Value = int32LoopFile
                                        progressbarJob.Refresh()
                                    End If
                                    TrueRNGport.Close()
                                    StreamWrite0000.Close()
                                Next int32LoopFile
                        End Select
                    Case int32constFileTypeCSV
                        Select Case int32SelectedNumType
                            Case int32constNumTypeByte
                                Dim int32LoopFile As Integer
                                Dim int32OuterLoop As Integer
                                Dim int32InnerLoop As Integer
                                ' The TrueRNG CSV case collects the whole grid's bytes first and
                                ' writes the rows afterwards.
                                Dim CSVbuffer() As Byte
                                Dim StreamWrite0000 As StreamWriter
                                Dim intColumnRows As Integer
                                For int32LoopFile = 1 To int32NumOfFiles   ' process each designated file
                                    subOpenTrueRNGport()
                                    int32FileSequenceNum = CInt(stringFileSequenceNumStart) + int32LoopFile - 1
                                    stringFileSequenceNum = CStr(int32FileSequenceNum).PadLeft(4, "0")
                                    textboxFileSequenceNum.Text = stringFileSequenceNum
                                    stringOutputFileNameNoExt = textboxOutputFilename.Text.Substring(0, textboxOutputFilename.Text.Length - 8)
                                    stringOutputFileName = textboxOutputDirectory.Text & stringOutputFileNameNoExt & stringFileSequenceNum & stringSelectedFileType
                                    StreamWrite0000 = New StreamWriter(stringOutputFileName)
                                    ' int32_CSVarray is the upper bound. Reads land at increasing
                                    ' offsets, so the buffer must hold the grid's bytes plus
                                    ' whatever extra the last read brings.
                                    ReDim CSVbuffer(int32_CSVarray)
                                    int32ExcessBytes = 0
                                    int32TotalBytesRead = 0
                                    int32BytesToRead = 0
                                    int32CSVbufferIndex = 0
                                    TrueRNGport.PortName = stringUseThisComPort
                                    TrueRNGport.Open()
                                    ' A wait cursor is shown during collection because DoEvents
                                    ' and the Stop flag are not used until the buffer is full.
                                    Cursor = Cursors.WaitCursor
                                    ' Collection continues until at least rows times columns bytes
                                    ' are held. The last read may add more than needed, and those
                                    ' extra bytes are never written.
                                    While int32NumOfNums > int32CSVbufferIndex
                                        While int32BytesToRead = 0
                                            int32BytesToRead = TrueRNGport.BytesToRead
                                            Thread.Sleep(50)
                                        End While
                                        int32BytesToRead = TrueRNGport.BytesToRead
                                        ' Each read appends after the previous one, so reads of 64
                                        ' and then 40 bytes fill offsets 0 to 63 and then 64 to
                                        ' 103.
                                        TrueRNGport.Read(CSVbuffer, int32CSVbufferIndex, int32BytesToRead)
                                        int32CSVbufferIndex = int32CSVbufferIndex + int32BytesToRead
                                    End While
                                    Cursor = Cursors.Default
                                    For int32OuterLoop = 0 To int32CSVrows - 1
                                        For int32InnerLoop = 0 To int32CSVcolumns - 1
                                            ' The cell index is row times columns plus column, so
                                            ' with 4 columns, row 2 column 1 uses byte 9. Each
                                            ' byte is written as a decimal number.
                                            StreamWrite0000.Write(CSVbuffer(int32OuterLoop * int32CSVcolumns + int32InnerLoop).ToString)
                                            If int32InnerLoop < int32CSVcolumns - 1 Then
                                                StreamWrite0000.Write(",")
                                            End If      ' write the coma if not the last entry in the CSV file
                                            Application.DoEvents()
                                            If booleanStop = True Then
                                                buttonStart.Enabled = True
                                                buttonStop.Enabled = False
                                                buttonStart.Focus()
                                                booleanStop = False ' reset the stop condition
                                                StreamWrite0000.Close()
                                                TrueRNGport.Close()
                                                Exit Sub
                                            End If
                                            intColumnRows = int32OuterLoop * int32InnerLoop
                                        Next
                                        StreamWrite0000.Write(Environment.NewLine)            ' write the end of line character sequence to put the random numbers in rows
                                        progressbarFile.Value = intColumnRows    ' advance the file progressbar
                                        If int32NumOfFiles > 1 Then                 ' advance the job progressbar
                                            progressbarJob.Value = int32LoopFile - 1
                                        Else
                                            progressbarJob.Value = intColumnRows
                                        End If
                                    Next
                                    progressbarFile.Value = int32TotalBytesRead
                                    If int32NumOfFiles = 1 Then
                                        ' With a single file the job bar is filled to its maximum
                                        ' once all rows are written.
                                        progressbarJob.Value = progressbarJob.Maximum
                                    Else
                                        progressbarJob.Value = int32LoopFile
                                    End If
                                    Application.DoEvents()
                                    ' This second DoEvents and check catch a Stop clicked after
                                    ' the last cell was checked, before the half-second pause.
                                    If booleanStop = True Then
                                        buttonStart.Enabled = True
                                        buttonStop.Enabled = False
                                        buttonStart.Focus()
                                        booleanStop = False ' reset the stop condition
                                        StreamWrite0000.Close()
                                        TrueRNGport.Close()
                                        Exit Sub
                                    End If
                                    Thread.Sleep(500)
                                    If int32NumOfFiles > 1 Then
                                        progressbarJob.Value = int32LoopFile
                                        progressbarJob.Refresh()
                                    End If
                                    ' The port and writer are closed per file, and the next file
                                    ' opens the port again.
                                    TrueRNGport.Close()
                                    StreamWrite0000.Close()
                                Next int32LoopFile
                        End Select
                End Select
        End Select
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Reset the filename seequence number to the next number and place on the GUI
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        stringFileSequenceNum = CStr(int32FileSequenceNum + 1).PadLeft(4, "0")
        ' The box is set to one past the last file written, so after files 0007 to 0009 it shows
        ' 0010 and the next run continues the numbering.
        textboxFileSequenceNum.Text = stringFileSequenceNum
        ' This line runs whichever generator was used, so the serial port is closed at the end of
        ' every completed run.
        TrueRNGport.Close()
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' stop the elapsed time event timer and the start stop buttons
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        aTimer.Stop()
        ' Start is re-armed for another run and Stop is disabled, matching the state before the
        ' click.
        buttonStart.Enabled = True
        buttonStop.Enabled = False
    End Sub

End Class

Imports System.IO

''' <summary>Closing the window saves the settings; the next window restores them.</summary>
Public Class SettingsTests
    Inherits ProgramTest

    ''' <summary>
    ''' Reload drops the values held in memory and reads the saved file again. Without it, the next
    ''' window could pass while reading unsaved values.
    ''' </summary>
    Private Shared Function Reopen() As Global.TRaNGen2.TRaNGen2
        Global.TRaNGen2.My.MySettings.Default.Reload()
        Dim form As New Global.TRaNGen2.TRaNGen2()
        form.Show()
        Return form
    End Function

    <Fact>
    Public Sub ClosingSavesTheFieldsAndANewWindowRestoresThem()
        ' Keeps the trailing separator so the restored text must match character for character.
        Dim folder As String = Path.Combine(RunFolder, "saved") & Path.DirectorySeparatorChar
        Using form As Global.TRaNGen2.TRaNGen2 = Reopen()
            form.comboboxGenType.SelectedIndex = 0
            ' Index 1 is the entry whose text reads "Binary  [.BIN]", as the check after reopening
            ' expects.
            form.comboboxFileType.SelectedIndex = 1
            form.textboxOutputDirectory.Text = folder
            form.textboxBaseFileName.Text = "SAVED"
            form.textboxNumOfNums.Text = "77"
            form.textboxNumOfFiles.Text = "3"
            form.textboxFileSequenceNum.Text = "0042"
            form.checkboxSaveSeq.Checked = True
            form.Close()
        End Using
        Using form As Global.TRaNGen2.TRaNGen2 = Reopen()
            Assert.Equal("Binary  [.BIN]", form.comboboxFileType.Text)
            Assert.Equal(folder, form.textboxOutputDirectory.Text)
            Assert.Equal("SAVED", form.textboxBaseFileName.Text)
            Assert.Equal("77", form.textboxNumOfNums.Text)
            Assert.Equal("3", form.textboxNumOfFiles.Text)
            Assert.Equal("0042", form.textboxFileSequenceNum.Text)
            Assert.True(form.checkboxSaveSeq.Checked)
            ' With the box cleared before closing, the third window shows "0000" instead of
            ' "0042". So the sequence number comes back only while the save box is checked.
            form.checkboxSaveSeq.Checked = False
            form.Close()
        End Using
        Using form As Global.TRaNGen2.TRaNGen2 = Reopen()
            Assert.Equal("0000", form.textboxFileSequenceNum.Text)
        End Using
    End Sub

End Class

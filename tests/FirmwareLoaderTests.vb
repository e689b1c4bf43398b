''' <summary>
''' The jobs of Form1 and MidiModule, with the winmm stand-in (stubs/winmm.c) as the MIDI device.
''' </summary>
Public Class FirmwareLoaderTests
    Implements IDisposable

    ''' <summary>
    ''' The tests read this file back as the exact bytes that went out on the MIDI port, which is
    ''' why its path is passed as MIDI_STUB_OUT.
    ''' </summary>
    Private ReadOnly SentFile As String = Path.GetTempFileName()
    Private ReadOnly FirmwareFile As String = Path.GetTempFileName()
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets a fresh Form1; the MidiModule
    ''' fields such as FirmwareLine and MidiOutCnt are shared module state and carry over between
    ''' tests.
    ''' </summary>
    Private ReadOnly Loader As New Form1

    Public Sub New()
        ' Both variables are set before Show so they are in place when the form loads;
        ' SearchListsEveryDeviceAfterNone expects these two names after "None".
        Environment.SetEnvironmentVariable("MIDI_STUB_PORTS", "Port A;Port B")
        Environment.SetEnvironmentVariable("MIDI_STUB_OUT", SentFile)
        Loader.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Loader.Dispose()
        File.Delete(SentFile)
        File.Delete(FirmwareFile)
    End Sub

    ' A firmware message: a 13-byte header, the two command characters at bytes 13 and 14, data, 0xF7.
    Private Shared Function Message(ByVal Command As String, ByVal Data As Byte) As Byte()
        ' The header is 13 bytes, so the command characters land at bytes 13 and 14, where
        ' ArrangeFirmware looks; each message is 13 + 2 + 3 = 18 bytes.
        Dim Header As Byte() = {&HF0, 0, &H21, &H10, &H7F, 1, 2, 3, 4, 5, 6, 7, 8}
        Return Header.Concat(Text.Encoding.ASCII.GetBytes(Command)).Concat({Data, Data, &HF7}).ToArray()
    End Function

    ' Three messages, the end message "01", then one more that must be neither read nor sent.
    Private Shared ReadOnly Sent As Byte() = Message("02", 10).Concat(Message("02", 11)).Concat(Message("02", 12)).Concat(Message("01", 13)).ToArray()

    Private Sub LoadFirmware(ByVal Firmware As Byte())
        ' An extra "02" message after the firmware makes any send past the end message show up in
        ' SentFile.
        File.WriteAllBytes(FirmwareFile, Firmware.Concat(Message("02", 14)).ToArray())
        Loader.Search_Btn.PerformClick()
        ' Index 0 is "None", so index 1 is "Port A", output device 0; choosing it opens that
        ' device.
        Loader.MOUTComboBox.SelectedIndex = 1
        ' What OPEN does once its file dialog returns the file.
        Loader.ArrangeFirmware(FirmwareFile)
        Loader.Update_Btn.Enabled = True
    End Sub

    Private Shared Sub PumpUntil(ByVal Done As Func(Of Boolean))
        ' The ten-second cap makes a stalled transfer fail on the asserts instead of hanging, and
        ' DoEvents lets the form's handlers and timers run on this thread meanwhile.
        Dim Deadline As DateTime = DateTime.Now.AddSeconds(10)
        Do Until Done() OrElse DateTime.Now > Deadline
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub

    <Fact>
    Public Sub StartLeavesOnlySearchEnabled()
        Assert.Equal("Parallelizer Firmware Loader v1.00", Loader.Text)
        Assert.True(Loader.Search_Btn.Enabled)
        Assert.False(Loader.MOUTComboBox.Enabled)
        Assert.False(Loader.Open_Btn.Enabled)
        Assert.False(Loader.Update_Btn.Enabled)
        Assert.False(Loader.Cancel_Btn.Enabled)
    End Sub

    <Fact>
    Public Sub SearchListsEveryDeviceAfterNone()
        Loader.Search_Btn.PerformClick()

        Assert.Equal({"None", "Port A", "Port B"}, Loader.MOUTComboBox.Items.Cast(Of String)())
        Assert.Equal({"None", "Port A", "Port B"}, Loader.MINComboBox.Items.Cast(Of String)())
        Assert.True(Loader.MOUTComboBox.Enabled)
        Assert.False(Loader.Open_Btn.Enabled)
    End Sub

    <Fact>
    Public Sub ChoosingAnOutputOpensItAndEnablesOpen()
        Dim hMidi As IntPtr
        Loader.Search_Btn.PerformClick()
        Loader.MOUTComboBox.SelectedIndex = 2

        Assert.True(Loader.Open_Btn.Enabled)
        ' Port B is device 1 because "None" shifts the combo entries one place past the device
        ' numbers.
        Assert.Equal(4, midiOutOpen(hMidi, 1, IntPtr.Zero, IntPtr.Zero, 0)) ' MMSYSERR_ALLOCATED: Port B is open

        ' SEARCH again closes it.
        Loader.Search_Btn.PerformClick()
        ' A result of 0 shows that SEARCH closed the handle it had opened.
        Assert.Equal(0, midiOutOpen(hMidi, 1, IntPtr.Zero, IntPtr.Zero, 0))
        midiOutClose(hMidi)

        Dim Typed As New KeyPressEventArgs("x"c)
        ' OnKeyPress is protected, so it is called through reflection to act like a typed key;
        ' Handled being true means the box refuses typed text.
        GetType(ComboBox).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Loader.MOUTComboBox, {Typed})
        Assert.True(Typed.Handled)
    End Sub

    <Fact>
    Public Sub ArrangeFirmwareSplitsMessagesUpToTheEndMessage()
        File.WriteAllBytes(FirmwareFile, Sent.Concat(Message("02", 14)).ToArray())

        Loader.ArrangeFirmware(FirmwareFile)

        ' FirmwareLine is the index of the last row, so four messages give 3; each FirmwareRow
        ' entry is 17, the last index of an 18-byte message.
        Assert.Equal(3, FirmwareLine)
        Assert.Equal({17, 17, 17, 17}, FirmwareRow.Take(4))
        Assert.Equal(Message("02", 11), Enumerable.Range(0, 18).Select(Function(i) FirmwareBuffer(1, i)))
        Assert.Equal(Message("01", 13), Enumerable.Range(0, 18).Select(Function(i) FirmwareBuffer(3, i)))

        ' A file without the end message is read up to its last byte.
        File.WriteAllBytes(FirmwareFile, Sent.Take(54).ToArray())
        Loader.ArrangeFirmware(FirmwareFile)
        Assert.Equal(2, FirmwareLine)
    End Sub

    ' The last Messages messages of Sent; a single message leaves FirmwareLine at 0.
    <Theory>
    <InlineData(4)>
    <InlineData(1)>
    Public Sub UpdateSendsEveryMessageInOrder(ByVal Messages As Integer)
        ' The skip drops (4 - Messages) × 18 bytes; with Messages = 1, only the 18-byte "01"
        ' message remains.
        Dim Firmware As Byte() = Sent.Skip((4 - Messages) * 18).ToArray()
        Dim Dialogs As Integer = 0
        ' The timer closes every form but Loader and counts them; it also ticks inside a modal
        ' dialog's loop.
        Dim Closer As New Timer With {.Interval = 50}
        AddHandler Closer.Tick, Sub()
                                    For Each Dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot Loader).ToList()
                                        Dialogs += 1
                                        Dialog.Close()
                                    Next
                                End Sub
        LoadFirmware(Firmware)

        Closer.Start()
        Loader.Update_Btn.PerformClick()
        PumpUntil(Function() Loader.Update_Btn.Enabled)
        Closer.Dispose()

        ' An exact match shows that the "02" appended after the end message was never sent.
        Assert.Equal(Firmware, File.ReadAllBytes(SentFile))
        Assert.Equal(1, Dialogs)
        Assert.Equal(0, Loader.ProgressBar1.Value)
        Assert.False(Loader.Cancel_Btn.Enabled)
    End Sub

    <Fact>
    Public Sub CancelStopsTheTransferAndResets()
        LoadFirmware(Sent)

        Loader.Update_Btn.PerformClick()
        ' Cancelling once two messages have gone out should leave exactly 2 × 18 = 36 bytes in
        ' SentFile.
        PumpUntil(Function() MidiOutCnt = 2)
        Loader.Cancel_Btn.PerformClick()
        PumpUntil(Function() Loader.Update_Btn.Enabled)

        Assert.Equal(Sent.Take(36), File.ReadAllBytes(SentFile))
        Assert.Equal(0, MidiOutCnt)
        Assert.Equal(0, Loader.ProgressBar1.Value)
        Assert.False(Loader.Cancel_Btn.Enabled)
    End Sub

    <Fact>
    Public Sub SendMidiMessageLongSendsOnTheHandle()
        Dim hMidi As IntPtr
        Assert.Equal(0, midiOutOpen(hMidi, 1, IntPtr.Zero, IntPtr.Zero, 0))

        ' The handle is passed as an Integer.
        Loader.SendMidiMessageLong(hMidi.ToInt32(), Message("01", 9))
        midiOutClose(hMidi)

        Assert.Equal(Message("01", 9), File.ReadAllBytes(SentFile))
    End Sub

    <Fact>
    Public Sub ExitToolClosesTheWindow()
        Loader.ExitTool()

        Assert.True(Loader.IsDisposed)
    End Sub

End Class

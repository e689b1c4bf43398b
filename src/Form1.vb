''' <summary>
''' Sends a SysEx file to a chosen MIDI output device, one message at a time, with progress shown
''' and a way to cancel. Search fills the input and output lists, and picking an output enables
''' Open. Open loads the file into the shared FirmwareBuffer, FirmwareRow and FirmwareLine tables.
''' Update starts Timer1, and each tick sends the row at MidiOutCnt. Cancel only sets ProcessCancel,
''' which the next tick checks, so a row already being sent always finishes first.
''' </summary>
Public Class Form1

    Private NameInputDevice As String = ""
    Private NameOutputDevice As String = ""

    ''' <summary>
    ''' Every action control starts disabled, so the user must run Search before anything else
    ''' becomes usable.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MOUTComboBox.Enabled = False
        MINComboBox.Enabled = False
        Open_Btn.Enabled = False
        Update_Btn.Enabled = False
        Cancel_Btn.Enabled = False
        ProgressBar1.Value = 0

        ProcessCancel = 0

    End Sub

    ''' <summary>
    ''' Index 0 is the "None" entry added by Search, so only a real device locks this list. Open is
    ''' enabled only if an output has already been chosen as well.
    ''' </summary>
    Private Sub MINComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MINComboBox.SelectedIndexChanged

        Call MidiInDeviceNameSet(MINComboBox.Text)

        If MINComboBox.SelectedIndex >= 1 Then
            MINComboBox.Enabled = False

            If MOUTComboBox.SelectedIndex >= 1 Then
                Open_Btn.Enabled = True
                Open_Btn.Text = "OPEN"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Choosing an output alone enables Open, and no input device is required for that.
    ''' </summary>
    Private Sub MOUTComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MOUTComboBox.SelectedIndexChanged

        Call MidiOutDeviceNameSet(MOUTComboBox.Text)

        If MOUTComboBox.SelectedIndex >= 1 Then
            MOUTComboBox.Enabled = False

            Open_Btn.Enabled = True
            Open_Btn.Text = "OPEN"
        End If

    End Sub

    ''' <summary>
    ''' The device handle is passed as an Integer and wrapped in an IntPtr before the send.
    ''' </summary>
    Public Sub SendMidiMessageLong(ByVal hMidi As Integer, ByVal bArr() As Byte)
        Call MidiOutLongMsgSend(New IntPtr(hMidi), bArr)
    End Sub


    Public Sub ExitTool()
        Me.Close()
    End Sub

    Private Sub UpdateFirmwareToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Reads the file one byte at a time into FirmwareBuffer(row, column). A byte of 247 (0xF7)
    ''' ends a row, and FirmwareRow keeps the index of that byte. For example, a 10-byte message
    ''' gets a FirmwareRow value of 9. Reading stops after a row whose bytes 13 and 14 are &amp;H30
    ''' and &amp;H31, or after at most 1,000,001 bytes. Any trailing bytes without a closing 0xF7
    ''' are stored but never counted.
    ''' </summary>
    Public Sub ArrangeFirmware(ByVal S_FirmwareFileName As String)

        Dim i As Integer
        Dim Line As Integer = 0
        Dim ColumnCnt As Integer = 0
        Dim Tmp_Data As Byte
        Dim EndFlag As Integer = 0

        ' File number 1 is closed in the Finally block, even when a read throws an exception.
        FileOpen(1, S_FirmwareFileName, OpenMode.Binary)
        Try

            ' An empty file makes the upper bound -1, so the loop is skipped. FirmwareLine then
            ' becomes -1 and Timer1 sends nothing.
            For i = 0 To Math.Min(1000000, LOF(1) - 1)

                FileGet(1, Tmp_Data)
                FirmwareBuffer(Line, ColumnCnt) = Tmp_Data

                If Tmp_Data = 247 Then
                    If FirmwareBuffer(Line, 13) = &H30 And FirmwareBuffer(Line, 14) = &H31 Then
                        EndFlag = 1
                    End If

                    FirmwareRow(Line) = ColumnCnt
                    Line = Line + 1
                    ColumnCnt = 0
                Else
                    ColumnCnt = ColumnCnt + 1
                End If

                If EndFlag = 1 Then
                    Exit For
                End If

            Next i

            ' FirmwareLine is the index of the last complete row. For example, three rows give
            ' Line = 3 and FirmwareLine = 2.
            FirmwareLine = Line - 1
        Finally
            FileClose(1)
        End Try

    End Sub

    ''' <summary>
    ''' Marking every key press as handled blocks typing, so a device can only be picked from the
    ''' list.
    ''' </summary>
    Private Sub MINComboBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MINComboBox.KeyPress, MOUTComboBox.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Clears the name tables and rebuilds both lists with "None" at index 0. It then adds only
    ''' non-blank entries from slots 0 to 10, so at most 11 devices appear per list.
    ''' </summary>
    Private Sub Search_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Search_Btn.Click

        Dim i As Integer = 0

        For i = 0 To 100
            GB_MIDI_Input(i) = ""
            GB_MIDI_Output(i) = ""
        Next

        MINComboBox.Items.Clear()
        MOUTComboBox.Items.Clear()

        Call MidiInputDeviceComboSet(Me.MINComboBox)
        Call MidiOutputDeviceComboSet(Me.MINComboBox)

        MINComboBox.Items.Clear()
        MOUTComboBox.Items.Clear()

        MINComboBox.Items.Add("None")
        MOUTComboBox.Items.Add("None")

        For i = 0 To 10

            If Not Trim(GB_MIDI_Input(i)) = "" Then MINComboBox.Items.Add(GB_MIDI_Input(i))
            If Not Trim(GB_MIDI_Output(i)) = "" Then MOUTComboBox.Items.Add(GB_MIDI_Output(i))

        Next

        If MINComboBox.Items.Count > 1 And MOUTComboBox.Items.Count > 1 Then
            Call MidiInDeviceNameSet(MINComboBox.Items(1))
            Call MidiOutDeviceNameSet(MOUTComboBox.Items(1))

        ElseIf MINComboBox.Items.Count > 1 Then
            Call MidiInDeviceNameSet(MINComboBox.Items(1))
            Call MidiOutDeviceNameSet(MOUTComboBox.Items(0))

        Else

        End If

        MOUTComboBox.Text = NameOutputDevice
        MINComboBox.Text = NameInputDevice

        Call MidiInDeviceNameSet(NameInputDevice)
        Call MidiOutDeviceNameSet(NameOutputDevice)

        ' Both lists end up showing "None", so Open stays disabled until the user picks a device.
        MINComboBox.Text = "None"
        MOUTComboBox.Text = "None"

        MOUTComboBox.Enabled = True
        MINComboBox.Enabled = True
        Open_Btn.Text = "OPEN"
        Open_Btn.Enabled = False
        Update_Btn.Enabled = False

    End Sub

    Private Sub Open_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Open_Btn.Click

        Dim OpenFileDialog1 As New OpenFileDialog()

        ' Catches the case where the output was set back to "None" after Open became enabled.
        If MOUTComboBox.SelectedIndex = 0 Then
            MessageBox.Show("    Select a MIDI OUT device !!!", "ERROR")
            Exit Sub
        End If

        OpenFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath
        OpenFileDialog1.Filter = "Syx Files|*.syx"
        OpenFileDialog1.Title = "Open SysEx File"
        OpenFileDialog1.RestoreDirectory = True

        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            OpenFirmwareFileName = OpenFileDialog1.FileName

            Call ArrangeFirmware(OpenFirmwareFileName)

            Update_Btn.Enabled = True
            Open_Btn.Text = "LOADED"
            Open_Btn.Enabled = False
            ProcessCancel = 0
        End If

    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    ''' <summary>
    ''' Sending runs on Timer1 ticks instead of in a loop, so the form stays responsive and Cancel
    ''' can be clicked.
    ''' </summary>
    Private Sub Update_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Update_Btn.Click

        Label2.Visible = True

        MidiOutCnt = 0
        ProcessCancel = 0
        Update_Btn.Enabled = False
        Cancel_Btn.Enabled = True
        Label2.Text = "0 %"

        Label2.Visible = True

        Timer1.Start()

    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim LastByteIndex As Integer
        Dim MessageBytes() As Byte
        Dim Tmp_I As Integer = 0

        Label2.Visible = True

        ' Cancel is checked before any send, and all state is reset so Update can start again from
        ' row 0.
        If ProcessCancel = 1 Then

            Timer1.Stop()

            MidiOutCnt = 0
            Cancel_Btn.Enabled = False
            Update_Btn.Enabled = True
            ProgressBar1.Value = 0
            Label2.Visible = False

            ProcessCancel = 0

            Exit Sub
        End If

        If MidiOutCnt <= FirmwareLine Then

            Dim Percent_Val As Integer = 0
            ' Multiplying by 101 lets the last row reach 100. With FirmwareLine = 99 and
            ' MidiOutCnt = 99, the result is 9999 \ 99 = 101, which is then clamped. Math.Max
            ' avoids division by zero when there is a single row (FirmwareLine = 0).
            Percent_Val = (MidiOutCnt * 101) \ Math.Max(FirmwareLine, 1)

            If Percent_Val >= 100 Then
                Percent_Val = 100
            End If

            ProgressBar1.Value = Percent_Val
            Label2.Text = Percent_Val & " %"

            LastByteIndex = FirmwareRow(MidiOutCnt)
            ' ReDim with the upper bound LastByteIndex gives LastByteIndex + 1 bytes, so the closing
            ' 0xF7 is included.
            ReDim MessageBytes(LastByteIndex)

            ' Copies the row up to and including its 0xF7, so each message is sent as one complete
            ' SysEx packet.
            For Tmp_I = 0 To LastByteIndex

                MessageBytes(Tmp_I) = FirmwareBuffer(MidiOutCnt, Tmp_I)

            Next

            Call MidiWriteEx(MessageBytes)

            ' Moves to the next row, which the next tick will send.
            MidiOutCnt = MidiOutCnt + 1

        Else
            ' Reached once MidiOutCnt passes FirmwareLine, meaning every complete row has been
            ' sent.
            Timer1.Stop()

            MessageBox.Show("The firmware has been successfully sent.")

            MidiOutCnt = 0
            Cancel_Btn.Enabled = False
            Update_Btn.Enabled = True
            ProgressBar1.Value = 0
            Label2.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Only sets the flag. Timer1 stops on its next tick, not right away.
    ''' </summary>
    Private Sub Cancel_Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Btn.Click
        ProcessCancel = 1
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class

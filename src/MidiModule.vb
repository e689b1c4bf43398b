''' <summary>
''' The MIDI devices through winmm: lists them, opens the chosen output and sends SysEx messages on it,
''' and holds the firmware that Form1 loads and sends.
''' </summary>
Module MidiModule

    Public ProcessCancel As Integer = 0
    Public MidiOutCnt As Integer = 0
    Public FirmwareLine As Integer = 0
    Public OpenFirmwareFileName As String = ""

    ' ArrangeFirmware reads at most 1,000,001 bytes and looks at bytes 13 and 14 of every message, so a
    ' firmware file of messages of 16 to 1,024 bytes has at most 62,501 of them.
    Public FirmwareBuffer(62500, 1023) As Byte
    Public FirmwareRow(62500) As Integer

    Public GB_MIDI_Input(100) As String
    Public GB_MIDI_Output(100) As String

    Private hMidiOut As IntPtr = IntPtr.Zero
    Private MidiInDeviceID As Integer = -1

    Private Const MIDIERR_STILLPLAYING As Integer = 65

    Friend Structure MIDIINCAPS
        Dim wMid As Short
        Dim wPid As Short
        Dim vDriverVersion As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Dim szPname As String
        Dim dwSupport As Integer
    End Structure

    Friend Structure MIDIOUTCAPS
        Dim wMid As Short
        Dim wPid As Short
        Dim vDriverVersion As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Dim szPname As String
        Dim wTechnology As Short
        Dim wVoices As Short
        Dim wNotes As Short
        Dim wChannelMask As Short
        Dim dwSupport As Integer
    End Structure

    Friend Structure MIDIHDR
        Dim lpData As IntPtr
        Dim dwBufferLength As Integer
        Dim dwBytesRecorded As Integer
        Dim dwUser As IntPtr
        Dim dwFlags As Integer
        Dim lpNext As IntPtr
        Dim reserved As IntPtr
        Dim dwOffset As Integer
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=8)> Dim dwReserved() As IntPtr
    End Structure

    Friend Declare Function midiInGetNumDevs Lib "winmm.dll" () As Integer
    Friend Declare Ansi Function midiInGetDevCaps Lib "winmm.dll" Alias "midiInGetDevCapsA" (ByVal uDeviceID As IntPtr, ByRef lpCaps As MIDIINCAPS, ByVal uSize As Integer) As Integer
    Friend Declare Function midiOutGetNumDevs Lib "winmm.dll" () As Integer
    Friend Declare Ansi Function midiOutGetDevCaps Lib "winmm.dll" Alias "midiOutGetDevCapsA" (ByVal uDeviceID As IntPtr, ByRef lpCaps As MIDIOUTCAPS, ByVal uSize As Integer) As Integer
    Friend Declare Function midiOutOpen Lib "winmm.dll" (ByRef lphMidiOut As IntPtr, ByVal uDeviceID As Integer, ByVal dwCallback As IntPtr, ByVal dwInstance As IntPtr, ByVal dwFlags As Integer) As Integer
    Friend Declare Function midiOutClose Lib "winmm.dll" (ByVal hMidiOut As IntPtr) As Integer
    Friend Declare Function midiOutPrepareHeader Lib "winmm.dll" (ByVal hMidiOut As IntPtr, ByVal lpMidiOutHdr As IntPtr, ByVal uSize As Integer) As Integer
    Friend Declare Function midiOutUnprepareHeader Lib "winmm.dll" (ByVal hMidiOut As IntPtr, ByVal lpMidiOutHdr As IntPtr, ByVal uSize As Integer) As Integer
    Friend Declare Function midiOutLongMsg Lib "winmm.dll" (ByVal hMidiOut As IntPtr, ByVal lpMidiOutHdr As IntPtr, ByVal uSize As Integer) As Integer

    ''' <summary>
    ''' Puts the name of MIDI input device i into GB_MIDI_Input(i) and into the box.
    ''' </summary>
    Public Sub MidiInputDeviceComboSet(ByVal DeviceBox As ComboBox)
        Dim Caps As New MIDIINCAPS

        For i As Integer = 0 To midiInGetNumDevs() - 1
            If midiInGetDevCaps(New IntPtr(i), Caps, Marshal.SizeOf(Caps)) = 0 Then
                GB_MIDI_Input(i) = Caps.szPname
                DeviceBox.Items.Add(Caps.szPname)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Puts the name of MIDI output device i into GB_MIDI_Output(i) and into the box.
    ''' </summary>
    Public Sub MidiOutputDeviceComboSet(ByVal DeviceBox As ComboBox)
        Dim Caps As New MIDIOUTCAPS

        For i As Integer = 0 To midiOutGetNumDevs() - 1
            If midiOutGetDevCaps(New IntPtr(i), Caps, Marshal.SizeOf(Caps)) = 0 Then
                GB_MIDI_Output(i) = Caps.szPname
                DeviceBox.Items.Add(Caps.szPname)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Records the input device of that name; nothing reads MIDI input, so none is opened.
    ''' </summary>
    Public Sub MidiInDeviceNameSet(ByVal DeviceName As String)
        MidiInDeviceID = DeviceIndex(GB_MIDI_Input, DeviceName)
    End Sub

    ''' <summary>
    ''' Closes the open output, then opens the output device of that name ("None" opens none).
    ''' </summary>
    Public Sub MidiOutDeviceNameSet(ByVal DeviceName As String)
        Dim DeviceID As Integer = DeviceIndex(GB_MIDI_Output, DeviceName)

        If hMidiOut <> IntPtr.Zero Then
            midiOutClose(hMidiOut)
            hMidiOut = IntPtr.Zero
        End If

        If DeviceID >= 0 Then midiOutOpen(hMidiOut, DeviceID, IntPtr.Zero, IntPtr.Zero, 0)
    End Sub

    ''' <summary>
    ''' The number of the listed device of that name, or -1 for "None", an empty name or an unknown one.
    ''' </summary>
    Private Function DeviceIndex(ByVal Names() As String, ByVal DeviceName As String) As Integer
        If Trim(DeviceName) = "" Or DeviceName = "None" Then Return -1
        Return Array.IndexOf(Names, DeviceName)
    End Function

    ''' <summary>
    ''' Sends the bytes as one SysEx message on the open output.
    ''' </summary>
    Public Sub MidiWriteEx(ByVal bArr() As Byte)
        Call MidiOutLongMsgSend(hMidiOut, bArr)
    End Sub

    ''' <summary>
    ''' Sends the bytes as one long message on the output handle hMidi.
    ''' </summary>
    Public Sub MidiOutLongMsgSend(ByVal hMidi As IntPtr, ByVal bArr() As Byte)
        Dim Hdr As New MIDIHDR
        Dim HdrSize As Integer = Marshal.SizeOf(Hdr.GetType())
        Dim pHdr As IntPtr = Marshal.AllocHGlobal(HdrSize)

        Hdr.lpData = Marshal.AllocHGlobal(bArr.Length)
        Hdr.dwBufferLength = bArr.Length
        Hdr.dwReserved = New IntPtr(7) {}
        Marshal.Copy(bArr, 0, Hdr.lpData, bArr.Length)
        Marshal.StructureToPtr(Hdr, pHdr, False)

        If midiOutPrepareHeader(hMidi, pHdr, HdrSize) = 0 Then
            midiOutLongMsg(hMidi, pHdr, HdrSize)

            ' The driver may still be sending from the buffer; it is freed only once it is done.
            Do While midiOutUnprepareHeader(hMidi, pHdr, HdrSize) = MIDIERR_STILLPLAYING
                Threading.Thread.Sleep(1)
            Loop
        End If

        Marshal.FreeHGlobal(Hdr.lpData)
        Marshal.FreeHGlobal(pHdr)
    End Sub

End Module

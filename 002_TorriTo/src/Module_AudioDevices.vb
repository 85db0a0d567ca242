Imports System.Runtime.InteropServices

' ==============================================================================
'   The machine's audio input and output devices, from winmm
' ==============================================================================
Friend Module Module_AudioDevices

    ''' <summary>
    ''' Sequential layout with ANSI strings matches the ANSI form of the capabilities call declared
    ''' below. szPname arrives as a fixed 32-character field and is read back as a String.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)> _
    Private Structure WAVEINCAPS
        Dim wMid As Short
        Dim wPid As Short
        Dim vDriverVersion As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Dim szPname As String
        Dim dwFormats As Integer
        Dim wChannels As Short
        Dim wReserved1 As Short
    End Structure

    ''' <summary>
    ''' Same fields as WAVEINCAPS plus a trailing dwSupport. Marshal.SizeOf of this structure is the
    ''' uSize that tells waveOutGetDevCaps how much it may fill.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)> _
    Private Structure WAVEOUTCAPS
        Dim wMid As Short
        Dim wPid As Short
        Dim vDriverVersion As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Dim szPname As String
        Dim dwFormats As Integer
        Dim wChannels As Short
        Dim wReserved1 As Short
        Dim dwSupport As Integer
    End Structure

    ''' <summary>
    ''' Device IDs used by the capability calls run from 0 to this count minus one.
    ''' </summary>
    Private Declare Function waveInGetNumDevs Lib "winmm.dll" () As Integer
    Private Declare Function waveInGetDevCaps Lib "winmm.dll" Alias "waveInGetDevCapsA" (ByVal uDeviceID As Integer, ByRef lpCaps As WAVEINCAPS, ByVal uSize As Integer) As Integer
    Private Declare Function waveOutGetNumDevs Lib "winmm.dll" () As Integer
    Private Declare Function waveOutGetDevCaps Lib "winmm.dll" Alias "waveOutGetDevCapsA" (ByVal uDeviceID As Integer, ByRef lpCaps As WAVEOUTCAPS, ByVal uSize As Integer) As Integer

    ''' <summary>
    ''' The array is sized from the device count, so with no input devices the upper bound is -1 and
    ''' an empty array comes back. Entry i holds the name of device ID i, queried one at a time.
    ''' </summary>
    Friend Function AudioInDevices() As String()
        Dim names(waveInGetNumDevs() - 1) As String
        For i As Integer = 0 To names.Length - 1
            Dim caps As New WAVEINCAPS
            waveInGetDevCaps(i, caps, Marshal.SizeOf(caps))
            names(i) = caps.szPname
        Next
        Return names
    End Function

    ''' <summary>
    ''' Works like AudioInDevices, over the output devices, so the index of a name is the device ID
    ''' to pass back to winmm.
    ''' </summary>
    Friend Function AudioOutDevices() As String()
        Dim names(waveOutGetNumDevs() - 1) As String
        For i As Integer = 0 To names.Length - 1
            Dim caps As New WAVEOUTCAPS
            waveOutGetDevCaps(i, caps, Marshal.SizeOf(caps))
            names(i) = caps.szPname
        Next
        Return names
    End Function

End Module

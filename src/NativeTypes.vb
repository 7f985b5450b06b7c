Imports System.Runtime.InteropServices

' The Windows CE structures and enums that Form1's coredll and aygshell declarations name, in their
' Windows CE layouts, with the members MusicFlo uses.

''' <summary>SND_EVENT: which sound SndSetSound changes; All is the phone's whole sound profile.</summary>
Public Enum SoundEvent
    All = 0
End Enum

''' <summary>SND_SOUNDTYPE: sound on, vibrate or off.</summary>
Public Enum SoundType
    [On] = 0
    Vibrate = 2
    None = 3
End Enum

''' <summary>SNDFILEINFO: the sound's file and display name (MAX_PATH each) and its type.</summary>
<StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> _
Public Structure SNDFILEINFO
    <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public szPathName As String
    <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public szDisplayName As String
    Public sstType As SoundType
End Structure

<StructLayout(LayoutKind.Sequential)> _
Public Class SYSTEMTIME
End Class

<StructLayout(LayoutKind.Sequential)> _
Public Class Time_Zone_Information
End Class

<StructLayout(LayoutKind.Sequential)> _
Public Class BlendFunction
End Class

<StructLayout(LayoutKind.Sequential)> _
Public Class SYSTEM_POWER_STATUS_EX
End Class

''' <summary>
''' Plays sound through the Windows CE PlaySound function in CoreDll.dll, either from a file path or
''' from bytes copied out of a stream. The constructor you call picks the path. A file name gives
''' looping asynchronous playback. Stream bytes are pinned on the first Play and played once from
''' memory. Both loading from a stream and each Play call depend on CTD_Options.soundState equalling
''' 1.
''' </summary>
Public Class Sound

    ''' <summary>
    ''' PlaySound flag bits, combined with Or; this class uses only the filename, loop, async and
    ''' memory bits.
    ''' </summary>
    Private Enum Flags
        SND_ASYNC = &H1
        SND_SYNC = &H1
        SND_NODEFAULT = &H2
        SND_MEMORY = &H4
        SND_LOOP = &H8
        SND_NOSTOP = &H10
        SND_NOWAIT = &H2000
        SND_ALIAS = &H10000
        SND_ALIAS_ID = &H110000
        SND_FILENAME = &H20000
        SND_RESOURCE = &H40004
    End Enum

    Private m_soundBytes() As Byte
    Private m_fileName As String
    ''' <summary>
    ''' A default GCHandle reports IsAllocated as False, which is how Play knows to pin the array
    ''' only once.
    ''' </summary>
    Private m_soundHandle As System.Runtime.InteropServices.GCHandle

    ''' <summary>
    ''' Both declarations bind the same native PlaySound; this one marshals a path string, and the
    ''' next passes raw wave bytes for SND_MEMORY.
    ''' </summary>
    Declare Function WCE_PlaySound Lib "CoreDll.dll" Alias "PlaySound" (ByVal szSound As String, ByVal hMod As IntPtr, ByVal flags As Integer) As Integer

    Declare Function WCE_PlaySoundBytes Lib "CoreDll.dll" Alias "PlaySound" (ByVal szSound() As Byte, ByVal hMod As IntPtr, ByVal flags As Integer) As Integer

    Public Sub New(ByVal fileName As String)
        m_fileName = fileName
    End Sub

    Public Sub New(ByVal stream As System.IO.Stream)
        If CTD_Options.soundState = 1 Then
            ' ReDim takes an upper bound, so a 100-byte stream gives 101 elements with the last
            ' one left zero; when sound is off, m_soundBytes stays Nothing.
            ReDim m_soundBytes(stream.Length)
            stream.Read(m_soundBytes, 0, Fix(stream.Length))
        End If
    End Sub

    Public Sub Play()
        If CTD_Options.soundState = 1 Then
            If (Not m_fileName Is Nothing) Then
                ' Async with loop returns at once and repeats the file until another PlaySound
                ' call replaces it.
                WCE_PlaySound(m_fileName, IntPtr.Zero, Flags.SND_FILENAME Or Flags.SND_LOOP Or Flags.SND_ASYNC)
            Else
                If (Not m_soundBytes Is Nothing) AndAlso Not m_soundHandle.IsAllocated Then
                    ' Pinning keeps the array at a fixed address while asynchronous playback reads
                    ' it after the call has returned.
                    m_soundHandle = System.Runtime.InteropServices.GCHandle.Alloc(m_soundBytes, System.Runtime.InteropServices.GCHandleType.Pinned)
                End If
                ' When bytes were never loaded, Nothing is passed, and PlaySound given a null
                ' sound stops the current waveform.
                WCE_PlaySoundBytes(m_soundBytes, IntPtr.Zero, Flags.SND_MEMORY Or Flags.SND_ASYNC)
            End If
        End If
    End Sub

End Class

''' <summary>
''' Same shape as Sound, but file playback has no loop flag, so it plays once and cuts off a looping Sound.
''' SND_SYNC holds the asynchronous value, so the menu's music plays on while the menu shows.
''' </summary>
Public Class sound_stop

    Private Enum Flags
        SND_ASYNC = &H1
        SND_SYNC = &H1
        SND_NODEFAULT = &H2
        SND_MEMORY = &H4
        SND_LOOP = &H8
        SND_NOSTOP = &H10
        SND_NOWAIT = &H2000
        SND_ALIAS = &H10000
        SND_ALIAS_ID = &H110000
        SND_FILENAME = &H20000
        SND_RESOURCE = &H40004
    End Enum

    Private m_soundBytes() As Byte
    Private m_fileName As String
    Private m_soundHandle As System.Runtime.InteropServices.GCHandle

    Declare Function WCE_PlaySound Lib "CoreDll.dll" Alias "PlaySound" (ByVal szSound As String, ByVal hMod As IntPtr, ByVal flags As Integer) As Integer

    Declare Function WCE_PlaySoundBytes Lib "CoreDll.dll" Alias "PlaySound" (ByVal szSound() As Byte, ByVal hMod As IntPtr, ByVal flags As Integer) As Integer

    Public Sub New(ByVal fileName As String)
        m_fileName = fileName
    End Sub

    Public Sub New(ByVal stream As System.IO.Stream)
        If CTD_Options.soundState = 1 Then
            ReDim m_soundBytes(stream.Length)
            stream.Read(m_soundBytes, 0, Fix(stream.Length))
        End If
    End Sub

    Public Sub Play()
        If CTD_Options.soundState = 1 Then
            If (Not m_fileName Is Nothing) Then
                ' Without SND_LOOP, the file plays through once and then ends.
                WCE_PlaySound(m_fileName, IntPtr.Zero, Flags.SND_SYNC Or Flags.SND_FILENAME)
            Else
                If (Not m_soundBytes Is Nothing) AndAlso Not m_soundHandle.IsAllocated Then
                    m_soundHandle = System.Runtime.InteropServices.GCHandle.Alloc(m_soundBytes, System.Runtime.InteropServices.GCHandleType.Pinned)
                End If
                WCE_PlaySoundBytes(m_soundBytes, IntPtr.Zero, Flags.SND_MEMORY Or Flags.SND_ASYNC)
            End If
        End If
    End Sub

End Class

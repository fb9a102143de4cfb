Imports System.Runtime.InteropServices

''' <summary>
''' Per winmm, the volume DWORD holds the left channel in its low word and the right channel in its
''' high word. 0 is silent and &amp;HFFFF is full. Example: &amp;H8000FFFF is left full and right at
''' about half.
''' </summary>
Friend Module WaveOutRoutX

  'Get current wave out (speaker) volume LEFT and RIGHT settings (0-65535) = (lo,hi)
  '  Values (in DWORD) = |&hFFFF (lo)| &hFFFF (hi)  |
  '   passed:
  '     LeftVal4            Left (&hFFFF) packed in this 4 bytes 
  '     RightVal4           Right (&hFFFF0000) packed in this 4 bytes 
  Public Sub WaveOutVolumeGet(ByRef LeftVal4 As Integer, ByRef RightVal4 As Integer)

    Dim HiWord As Short, LoWord As Short, HiDWord As UInteger
    Dim ErrorCD As Integer

    ' Exceptions, such as a failed DLL load, reach the handler. A nonzero MMSYSERR return
    ' code is raised as an exception so it reaches the handler too.
    Try
      ' IntPtr.Zero selects the first waveform output device.
      ErrorCD = NativeMethods.waveOutGetVolume(IntPtr.Zero, HiDWord)
      If ErrorCD <> 0 Then Throw New InvalidOperationException("waveOutGetVolume returned " & ErrorCD.ToString())
      SNGLWORDX.SingleWordUInt(HiDWord, HiWord, LoWord)         '
      LeftVal4 = DoubleWordX.DoubleWord(0, LoWord)
      RightVal4 = DoubleWordX.DoubleWord(0, HiWord)
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try
  End Sub

  'Store current wave out (speaker) volume LEFT and RIGHT settings (0-65535) = (lo,hi)
  '  v DWORD (to) = |&hFFFF (lo)| &hFFFF (hi)  |
  '   passed:
  '     LeftVal4            Left (&hFFFF) packed in this 4 bytes 
  '     RightVal4           Right (&hFFFF0000) packed in this 4 bytes 
  Public Sub WaveOutVolumePut(ByVal LeftVal4 As Integer, ByVal RightVal4 As Integer)
    Dim HiWord As Short, LoWord As Short, DWord As Short, HiDWord As UInteger
    Dim ErrorCD As UInteger

    Try
      SNGLWORDX.SingleWord(LeftVal4, DWord, LoWord)          'move LEFT to LoWord
      SNGLWORDX.SingleWord(RightVal4, DWord, HiWord)         'Move RIGHT to HiWord
      HiDWord = DoubleWordX.DoubleWordUInt(HiWord, LoWord)      'Pack LEFT = RIGHT in HiDword
      ' The same device is used as in WaveOutVolumeGet, so a get followed by a put acts on one
      ' device.
      ErrorCD = NativeMethods.waveOutSetVolume(IntPtr.Zero, HiDWord)
      If ErrorCD <> 0UI Then Throw New InvalidOperationException("waveOutSetVolume returned " & ErrorCD.ToString())
    Catch ex As Exception When TypeOf ex Is DllNotFoundException OrElse TypeOf ex Is EntryPointNotFoundException
      ' no winmm here: no wave-out device, the players' own volume serves
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try
  End Sub

  'Collect dll calls to WinAPI into a sub-class of NativeMethods
  Friend NotInheritable Class NativeMethods
    ''' <summary>
    ''' The private constructor keeps this holder of Shared declarations from being instantiated.
    ''' </summary>
    Private Sub New()
    End Sub
    #Region "Sound card run time speaker (waveout device) volume"
    '           uDeviceId=0:       identifies the waveform-audio output device to set
    '           dwVolume           specifies the new HI and LO volume level of the device.
    '                 The low-order word contains the left-channel volume setting, and the high-order word 
    '                    contains the right-channel setting = 
    '                    --------  --------   -------- --------
    '                  |----high order word---|---low-order word-----|
    '           Normally:
    '              If (volume & 0xFFFF) == 0    then LEFT is SILENT
    '              If ((volume & 0xFFFF0000) >> 16) == 0x0000 then RIGHT is SILENT
    '              If (volume & 0xFFFF)        == 0xFFFF then LEFT is at MAXVOLUME
    '       Return value:
    '              MMSYSERR_NOERROR      (=0) success. 
    '              MMSYSERR_BADDEVICEID  Specified device identifier is out of range.
    '              MMSYSERR_INVALPARAM   Specified pointer or structure is invalid.
    '              MMSYSERR_NODRIVER     No device driver is present.
    '              MMSYSERR_NOTSUPPORTED Function is not supported. Use the waveOutGetNumDevs function to
    '                            determine the number of waveform-audio output devices present in the system.

    <DllImport("winmm.dll", CharSet:=CharSet.Auto, SetLastError:=True, EntryPoint:="waveOutSetVolume")> _
    Friend Shared Function waveOutSetVolume(ByVal uDeviceID As IntPtr, _
                                              ByVal dwVolume As UInt32) As UInt32
    End Function

    '           hwo=0:            identifies the waveform-audio output device to query
    '           dwVolume (address) receives current volume setting.  Same format as in waveOutSetVolume() above.
    '       Return value:
    '              MMSYSERR_NOERROR      (=0) success. 
    '              MMSYSERR_BADDEVICEID  Specified device identifier is out of range.
    '              MMSYSERR_NODRIVER     No device driver is present.
    '              MMSYSERR_NOTSUPPORTED Function is not supported. Use the waveOutGetNumDevs function to
    '                            determine the number of waveform-audio output devices present in the system.

    <DllImport("winmm.dll", CharSet:=CharSet.Ansi, EntryPoint:="waveOutGetVolume", _
    ExactSpelling:=True, SetLastError:=True)> _
    Friend Shared Function waveOutGetVolume(ByVal hwo As IntPtr, _
                                    ByRef dwVolume As UInt32) As Integer
    End Function
    #End Region
  End Class
End Module

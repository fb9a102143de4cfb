Imports System.Runtime.InteropServices

Friend Module DoEventsIfNecessaryX
  '--- QueueStatus Flags
  Private Const QS_HOTKEY As Integer = &H80
  Private Const QS_KEY As Integer = &H1
  Private Const QS_MOUSEBUTTON As Integer = &H4
  Private Const QS_PAINT As Integer = &H20

  ''' <summary>
  ''' Calls DoEvents only when paint, mouse-button, hotkey or keyboard input is waiting, so loops
  ''' stay responsive without pumping messages on every pass. Mouse moves and timers alone do not
  ''' trigger it.
  ''' </summary>
  Public Sub DoEventsIfNecessary()

    Try
      If NativeMethods.GetQueueStatus(QS_PAINT Or QS_MOUSEBUTTON Or QS_HOTKEY Or QS_KEY) <> 0 Then
        Call NetMisc.DoEvents()
      End If
    Catch ex As Exception When TypeOf ex Is DllNotFoundException OrElse TypeOf ex Is EntryPointNotFoundException
      Call NetMisc.DoEvents() ' no user32 here: pump every time
    Catch ex As Exception
      Call ExceptionRout.ExceptionMessage(ex, "")
    End Try

  End Sub       'End Sub - DoEventsIfNecessary

  Friend NotInheritable Class NativeMethods
    Private Sub New()
      MyBase.New()
    End Sub

    <DllImport("user32.dll", CharSet:=CharSet.Ansi, _
      SetLastError:=True, ExactSpelling:=True)> _
    Friend Shared Function GetQueueStatus(ByVal qsFlags As Integer) As Integer
    End Function
  End Class     'Friend NotInheritable Class NativeMethods
End Module

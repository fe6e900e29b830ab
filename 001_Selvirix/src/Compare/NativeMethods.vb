Imports System.Runtime.InteropServices

Namespace Compare
''' <summary>
''' The kernel32 timer-queue calls that ChangeNotifier uses (Windows only).
''' </summary>
Friend Delegate Sub TimerWaitCallback(ByVal parameter As IntPtr, ByVal timerOrWaitFired As Integer)

Friend NotInheritable Class NativeMethods
    Friend Shared ReadOnly ZeroHandle As IntPtr = IntPtr.Zero

    <DllImport("kernel32.dll", SetLastError:=True)> _
    Friend Shared Function CreateTimerQueueTimer(ByRef phNewTimer As IntPtr, ByVal TimerQueue As IntPtr, ByVal Callback As TimerWaitCallback, ByVal Parameter As IntPtr, ByVal DueTime As UInteger, ByVal Period As UInteger, ByVal Flags As UInteger) As Boolean
    End Function

    <DllImport("kernel32.dll", SetLastError:=True)> _
    Friend Shared Function DeleteTimerQueueTimer(ByVal TimerQueue As IntPtr, ByVal Timer As IntPtr, ByVal CompletionEvent As IntPtr) As Boolean
    End Function
End Class
End Namespace

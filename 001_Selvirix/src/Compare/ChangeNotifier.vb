' Runs a handler on a native timer-queue timer: the constructor starts it, each tick reaches
' OnTimer, which calls the handler, and Release or Dispose deletes it.
Namespace Compare
<System.Security.SuppressUnmanagedCodeSecurity()> _
Friend Class ChangeNotifier
    Implements IDisposable
    Private timerHandle As IntPtr
    Private timerCallback As TimerWaitCallback

    Friend Sub New(ByVal dueTime As UInteger, ByVal period As UInteger, ByVal handler As EventHandler)
        ' The delegate is kept in a field so it cannot be collected while the native timer still
        ' calls it.
        timerCallback = New TimerWaitCallback(AddressOf OnTimer)
        Me.handler = handler
        If (NativeMethods.CreateTimerQueueTimer(timerHandle, NativeMethods.ZeroHandle, timerCallback, _
            IntPtr.Zero, dueTime, period, 32UI) = False) Then
            ' A failed create throws, so no instance exists without a timer.
            Throw New Exception
        End If
    End Sub
    Private handler As EventHandler

    Private Sub OnTimer(ByVal parameter As IntPtr, ByVal timerOrWaitFired As Integer)
        If handler IsNot Nothing Then
            handler(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub IDisposable_Dispose() Implements IDisposable.Dispose
        Release()
    End Sub

    Friend Sub Release()
        ' Zeroing the handle makes repeated Release or Dispose calls do nothing.
        If timerHandle <> IntPtr.Zero Then
            NativeMethods.DeleteTimerQueueTimer(IntPtr.Zero, timerHandle, IntPtr.Zero)
            timerHandle = IntPtr.Zero
        End If
    End Sub

End Class
End Namespace

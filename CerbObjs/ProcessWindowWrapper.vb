'-------------------------------------------------------------------------------
' The launching process's main window, as the owner of a dialog
'-------------------------------------------------------------------------------
Public Class ProcessWindowWrapper
    Implements IWin32Window

    Public ReadOnly Property Handle As IntPtr Implements IWin32Window.Handle
        Get
            Return Process.GetCurrentProcess().MainWindowHandle
        End Get
    End Property
End Class

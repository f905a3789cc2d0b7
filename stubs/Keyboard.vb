' Stand-in for two members of Visual Basic's runtime that Mono answers with a constant:
' My.Computer.Keyboard.CapsLock and My.Computer.Keyboard.NumLock. They read the X server's lock
' indicators through libX11's XKB. src/EeeHelper.vbproj compiles this file in only where the OS
' is not Windows, so that on Windows the real runtime serves.
Namespace My

    Partial Friend Class MyComputer
        Private ReadOnly m_Keyboard As New X11Keyboard

        Public Shadows ReadOnly Property Keyboard() As X11Keyboard
            Get
                Return m_Keyboard
            End Get
        End Property
    End Class

    Friend Class X11Keyboard
        Private Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal name As IntPtr) As IntPtr
        Private Declare Function XInternAtom Lib "libX11.so.6" (ByVal display As IntPtr, ByVal name As String, ByVal onlyIfExists As Boolean) As IntPtr
        Private Declare Function XkbGetNamedIndicator Lib "libX11.so.6" (ByVal display As IntPtr, ByVal name As IntPtr, ByVal index As IntPtr, ByRef state As Integer, ByVal map As IntPtr, ByVal real As IntPtr) As Boolean
        Private Shared ReadOnly display As IntPtr = XOpenDisplay(IntPtr.Zero)

        Public ReadOnly Property CapsLock() As Boolean
            Get
                Return IndicatorOn("Caps Lock")
            End Get
        End Property

        Public ReadOnly Property NumLock() As Boolean
            Get
                Return IndicatorOn("Num Lock")
            End Get
        End Property

        Private Shared Function IndicatorOn(ByVal name As String) As Boolean
            Dim state As Integer
            Return XkbGetNamedIndicator(display, XInternAtom(display, name, False), IntPtr.Zero, state, IntPtr.Zero, IntPtr.Zero) AndAlso state <> 0
        End Function
    End Class
End Namespace

' SysTray: a stand-in for the desktop's system tray (its notification area), written for this project. It shows a
' window named "System Tray" at the top left of the display and takes in the icons that programs dock to it through
' the freedesktop.org system tray protocol (as Mono's NotifyIcon does), side by side, 24 pixels each; a click on an
' icon then reaches its program (a right click opens the icon's menu).
' Usage: SysTray (on the display that DISPLAY names)
Module SysTray
    Declare Function XOpenDisplay Lib "libX11.so.6" (name As IntPtr) As IntPtr
    Declare Function XDefaultScreen Lib "libX11.so.6" (display As IntPtr) As Integer
    Declare Function XRootWindow Lib "libX11.so.6" (display As IntPtr, screen As Integer) As IntPtr
    Declare Function XInternAtom Lib "libX11.so.6" (display As IntPtr, name As String, onlyIfExists As Boolean) As IntPtr
    Declare Function XCreateSimpleWindow Lib "libX11.so.6" (display As IntPtr, parent As IntPtr, x As Integer, y As Integer, width As Integer,
        height As Integer, borderWidth As Integer, border As IntPtr, background As IntPtr) As IntPtr
    Declare Function XStoreName Lib "libX11.so.6" (display As IntPtr, window As IntPtr, name As String) As Integer
    Declare Function XSetSelectionOwner Lib "libX11.so.6" (display As IntPtr, selection As IntPtr, owner As IntPtr, time As IntPtr) As Integer
    Declare Function XMapWindow Lib "libX11.so.6" (display As IntPtr, window As IntPtr) As Integer
    Declare Function XNextEvent Lib "libX11.so.6" (display As IntPtr, <[In], Out> ev As IntPtr()) As Integer
    Declare Function XReparentWindow Lib "libX11.so.6" (display As IntPtr, window As IntPtr, parent As IntPtr, x As Integer, y As Integer) As Integer
    Declare Function XResizeWindow Lib "libX11.so.6" (display As IntPtr, window As IntPtr, width As Integer, height As Integer) As Integer

    Function Main() As Integer
        Dim d = XOpenDisplay(IntPtr.Zero)
        If d = IntPtr.Zero Then
            Console.Error.WriteLine("SysTray: cannot open the display")
            Return 1
        End If
        Dim screen = XDefaultScreen(d)
        Dim tray = XCreateSimpleWindow(d, XRootWindow(d, screen), 0, 0, 240, 24, 0, IntPtr.Zero, New IntPtr(&HC0C0C0))
        XStoreName(d, tray, "System Tray")
        ' The tray of a screen is the owner of its _NET_SYSTEM_TRAY_S<screen> selection.
        XSetSelectionOwner(d, XInternAtom(d, "_NET_SYSTEM_TRAY_S" & screen, False), tray, IntPtr.Zero)
        XMapWindow(d, tray)
        Dim opcode = XInternAtom(d, "_NET_SYSTEM_TRAY_OPCODE", False)
        Dim ev(23) As IntPtr, icons = 0
        Do
            XNextEvent(d, ev)
            ' A ClientMessage (33) holds type, serial, send_event, display, window, message_type, format, data(0..4); a
            ' dock request is the opcode with data(1) = 0 (SYSTEM_TRAY_REQUEST_DOCK) and the icon's window in data(2).
            If (ev(0).ToInt64 And &HFFFFFFFFL) = 33 AndAlso ev(5) = opcode AndAlso ev(8) = IntPtr.Zero Then
                XReparentWindow(d, ev(9), tray, 24 * icons, 0)
                XResizeWindow(d, ev(9), 24, 24)
                XMapWindow(d, ev(9))
                icons += 1
            End If
        Loop
    End Function
End Module

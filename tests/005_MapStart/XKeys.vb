Imports System.Runtime.InteropServices

' Test helper for the paths that end MapStart (End): the program runs as a child process ("mono MapStart.exe") and gets its keys
' as X11 key events sent to its window on the test's display (Xvfb).
Friend Module XKeys

    <StructLayout(LayoutKind.Sequential)>
    Private Structure XKeyEvent
        Public type As Integer
        Public serial As IntPtr
        Public send_event As Integer
        Public display As IntPtr
        Public window As IntPtr
        Public root As IntPtr
        Public subwindow As IntPtr
        Public time As IntPtr
        Public x, y, x_root, y_root As Integer
        Public state As UInteger
        Public keycode As UInteger
        Public same_screen As Integer
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=24)> Public pad() As IntPtr     ' an XEvent is 24 longs
    End Structure

    Private Declare Function XOpenDisplay Lib "libX11.so.6" (name As IntPtr) As IntPtr
    Private Declare Function XDefaultRootWindow Lib "libX11.so.6" (d As IntPtr) As IntPtr
    Private Declare Function XQueryTree Lib "libX11.so.6" (d As IntPtr, w As IntPtr, ByRef root As IntPtr, ByRef parent As IntPtr, ByRef children As IntPtr, ByRef n As Integer) As Integer
    Private Declare Function XFetchName Lib "libX11.so.6" (d As IntPtr, w As IntPtr, ByRef name As IntPtr) As Integer
    Private Declare Function XKeysymToKeycode Lib "libX11.so.6" (d As IntPtr, keysym As IntPtr) As Integer
    Private Declare Function XSendEvent Lib "libX11.so.6" (d As IntPtr, w As IntPtr, propagate As Boolean, mask As IntPtr, ByRef ev As XKeyEvent) As Integer
    Private Declare Function XFlush Lib "libX11.so.6" (d As IntPtr) As Integer

    Private ReadOnly oDisplay As IntPtr = XOpenDisplay(IntPtr.Zero)

    Public Const Escape As Integer = &HFF1B
    Public Const Alt As UInteger = 8

    ''' <summary>The window whose title starts with sTitle, waited for up to 10 s (Zero if none); with wOf: one of the same
    ''' program (X client: the same resource id base).</summary>
    Public Function FindWindow(sTitle As String, Optional wOf As Long = -1) As IntPtr
        For i As Integer = 1 To 100
            Dim w As IntPtr = Find(XDefaultRootWindow(oDisplay), sTitle, wOf)
            If w <> IntPtr.Zero Then Threading.Thread.Sleep(500) : Return w
            Threading.Thread.Sleep(100)
        Next
        Return IntPtr.Zero
    End Function

    Private Function Find(w As IntPtr, sTitle As String, wOf As Long) As IntPtr
        Dim pName, pRoot, pParent, pKids As IntPtr, n As Integer
        If XFetchName(oDisplay, w, pName) <> 0 AndAlso pName <> IntPtr.Zero AndAlso Marshal.PtrToStringAnsi(pName).StartsWith(sTitle) AndAlso
           (wOf < 0 OrElse w.ToInt64 >> 21 = wOf >> 21) Then Return w
        XQueryTree(oDisplay, w, pRoot, pParent, pKids, n)
        For i As Integer = 0 To n - 1
            Dim c As IntPtr = Find(Marshal.ReadIntPtr(pKids, i * IntPtr.Size), sTitle, wOf)
            If c <> IntPtr.Zero Then Return c
        Next
        Return IntPtr.Zero
    End Function

    ''' <summary>Press and release of a key (X keysym, e.g. AscW("d") or Escape) with the modifier state (e.g. Alt) in window w.</summary>
    Public Sub Press(w As IntPtr, iKeysym As Integer, Optional iState As UInteger = 0)
        Dim ev As New XKeyEvent With {.type = 2, .send_event = 1, .display = oDisplay, .window = w, .root = XDefaultRootWindow(oDisplay),
                                      .same_screen = 1, .state = iState, .keycode = CUInt(XKeysymToKeycode(oDisplay, New IntPtr(iKeysym))), .pad = New IntPtr(23) {}}
        XSendEvent(oDisplay, w, True, New IntPtr(1), ev)
        ev.type = 3
        XSendEvent(oDisplay, w, True, New IntPtr(2), ev)
        XFlush(oDisplay)
    End Sub

End Module

Imports System.Runtime.InteropServices
Imports System.Text

' Test helpers for the programs run as child processes ("mono X.exe") on the test's X display (Xvfb): their windows,
' a mouse click on a button (libXtst) and key events sent to a window (libX11).
Public Module XDisplay

    Private Const ClientMask As Long = &H1FFFFFL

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

    <DllImport("libX11.so.6")> Private Function XOpenDisplay(sName As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Function XDefaultRootWindow(d As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Function XQueryTree(d As IntPtr, w As IntPtr, ByRef root As IntPtr, ByRef parent As IntPtr, ByRef children As IntPtr, ByRef n As Integer) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Function XFetchName(d As IntPtr, w As IntPtr, ByRef sName As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Function XFree(p As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Function XTranslateCoordinates(d As IntPtr, src As IntPtr, dst As IntPtr, x As Integer, y As Integer, ByRef rx As Integer, ByRef ry As Integer, ByRef child As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Function XRaiseWindow(d As IntPtr, w As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Function XSync(d As IntPtr, discard As Boolean) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Function XKeysymToKeycode(d As IntPtr, keysym As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Function XSendEvent(d As IntPtr, w As IntPtr, propagate As Boolean, mask As IntPtr, ByRef ev As XKeyEvent) As Integer
    End Function
    <DllImport("libXtst.so.6")> Private Function XTestFakeMotionEvent(d As IntPtr, screen As Integer, x As Integer, y As Integer, delay As IntPtr) As Integer
    End Function
    <DllImport("libXtst.so.6")> Private Function XTestFakeButtonEvent(d As IntPtr, button As UInteger, press As Boolean, delay As IntPtr) As Integer
    End Function

    <UnmanagedFunctionPointer(CallingConvention.Cdecl)> Private Delegate Function XErrorHandler(d As IntPtr, e As IntPtr) As Integer
    <DllImport("libX11.so.6")> Private Function XSetErrorHandler(h As XErrorHandler) As IntPtr
    End Function
    <DllImport("libX11.so.6", EntryPoint:="XSetErrorHandler")> Private Function XSetErrorHandlerPtr(h As IntPtr) As IntPtr
    End Function
    ' A window that closes while it is looked at gives BadWindow; Xlib's default handler would end the test host.
    Private ReadOnly IgnoreErrors As XErrorHandler = Function(d, e) 0

    Private dpy As IntPtr

    Public Const Escape As Integer = &HFF1B
    Public Const Alt As UInteger = 8

    ''' <summary>Runs act on the test's own display connection (opened once), ignoring X errors meanwhile.</summary>
    Private Sub OnDisplay(act As Action(Of IntPtr))
        If dpy = IntPtr.Zero Then dpy = XOpenDisplay(IntPtr.Zero)
        If dpy = IntPtr.Zero Then Throw New InvalidOperationException("no X display")
        Dim prev As IntPtr = XSetErrorHandler(IgnoreErrors)
        Try
            act(dpy)
            XSync(dpy, False)
        Finally
            XSetErrorHandlerPtr(prev)
        End Try
    End Sub

    Private Function Children(d As IntPtr, w As IntPtr) As List(Of IntPtr)
        Dim r, p, c As IntPtr, n As Integer
        Dim l As New List(Of IntPtr)
        If XQueryTree(d, w, r, p, c, n) <> 0 AndAlso c <> IntPtr.Zero Then
            For i As Integer = 0 To n - 1
                l.Add(Marshal.ReadIntPtr(c, i * IntPtr.Size))
            Next
            XFree(c)
        End If
        Return l
    End Function

    Private Function WinName(d As IntPtr, w As IntPtr) As String
        Dim p As IntPtr
        If XFetchName(d, w, p) = 0 OrElse p = IntPtr.Zero Then Return ""
        Dim b As New List(Of Byte)
        Do While Marshal.ReadByte(p, b.Count) <> 0
            b.Add(Marshal.ReadByte(p, b.Count))
        Loop
        XFree(p)
        Return Encoding.UTF8.GetString(b.ToArray)
    End Function

    ''' <summary>Top-level windows on the display: id and title.</summary>
    Public Function TopWindows() As Dictionary(Of Long, String)
        Dim res As New Dictionary(Of Long, String)
        OnDisplay(Sub(d)
                      For Each w As IntPtr In Children(d, XDefaultRootWindow(d))
                          res(w.ToInt64) = WinName(d, w)
                      Next
                  End Sub)
        Return res
    End Function

    ''' <summary>Waits for a top-level window whose id and title fit; 0 after the timeout.</summary>
    Public Function WaitWindow(fits As Func(Of Long, String, Boolean), dSec As Double) As Long
        Dim tEnd As Date = Now.AddSeconds(dSec)
        Do
            For Each kv In TopWindows()
                If fits(kv.Key, kv.Value) Then Return kv.Key
            Next
            Threading.Thread.Sleep(100)
        Loop While Now < tEnd
        Return 0
    End Function

    ''' <summary>True when both windows belong to the same X client (the same program: the same resource id base).</summary>
    Public Function SameClient(w1 As Long, w2 As Long) As Boolean
        Return (w1 And Not ClientMask) = (w2 And Not ClientMask)
    End Function

    ''' <summary>The window (at any depth) whose title starts with sTitle, waited for up to 10 s (Zero if none); with wOf: one of
    ''' the same program as window wOf.</summary>
    Public Function FindWindow(sTitle As String, Optional wOf As Long = -1) As IntPtr
        For i As Integer = 1 To 100
            Dim w As IntPtr = IntPtr.Zero
            OnDisplay(Sub(d) w = Find(d, XDefaultRootWindow(d), sTitle, wOf))
            If w <> IntPtr.Zero Then Threading.Thread.Sleep(500) : Return w
            Threading.Thread.Sleep(100)
        Next
        Return IntPtr.Zero
    End Function

    Private Function Find(d As IntPtr, w As IntPtr, sTitle As String, wOf As Long) As IntPtr
        If WinName(d, w).StartsWith(sTitle) AndAlso (wOf < 0 OrElse SameClient(w.ToInt64, wOf)) Then Return w
        For Each c As IntPtr In Children(d, w)
            Dim r As IntPtr = Find(d, c, sTitle, wOf)
            If r <> IntPtr.Zero Then Return r
        Next
        Return IntPtr.Zero
    End Function

    ''' <summary>Titles of all windows inside a top-level window (under Mono each control is a window named by its text).</summary>
    Public Function InnerTexts(w As Long) As List(Of String)
        Dim l As New List(Of String)
        OnDisplay(Sub(d)
                      Dim todo As New Queue(Of IntPtr)(Children(d, New IntPtr(w)))
                      Do While todo.Count > 0
                          Dim c As IntPtr = todo.Dequeue()
                          l.Add(WinName(d, c))
                          todo = New Queue(Of IntPtr)(todo.Concat(Children(d, c)))
                      Loop
                  End Sub)
        Return l
    End Function

    ''' <summary>Raises the window and clicks its button with the given text, as a user does with the mouse.</summary>
    Public Function ClickButton(w As Long, sButton As String) As Boolean
        Dim boDone As Boolean = False
        OnDisplay(Sub(d)
                      Dim todo As New Queue(Of IntPtr)(Children(d, New IntPtr(w)))
                      Do While todo.Count > 0 AndAlso Not boDone
                          Dim c As IntPtr = todo.Dequeue()
                          If WinName(d, c) = sButton Then
                              Dim x, y As Integer, ch As IntPtr
                              XRaiseWindow(d, New IntPtr(w))
                              XTranslateCoordinates(d, c, XDefaultRootWindow(d), 8, 8, x, y, ch)
                              XTestFakeMotionEvent(d, -1, x, y, IntPtr.Zero)
                              XTestFakeButtonEvent(d, 1, True, IntPtr.Zero)
                              XTestFakeButtonEvent(d, 1, False, IntPtr.Zero)
                              boDone = True
                          End If
                          todo = New Queue(Of IntPtr)(todo.Concat(Children(d, c)))
                      Loop
                  End Sub)
        Return boDone
    End Function

    ''' <summary>Press and release of a key (X keysym, e.g. AscW("d") or Escape) with the modifier state (e.g. Alt) in window w.</summary>
    Public Sub Press(w As IntPtr, iKeysym As Integer, Optional iState As UInteger = 0)
        OnDisplay(Sub(d)
                      Dim ev As New XKeyEvent With {.type = 2, .send_event = 1, .display = d, .window = w, .root = XDefaultRootWindow(d),
                                                    .same_screen = 1, .state = iState, .keycode = CUInt(XKeysymToKeycode(d, New IntPtr(iKeysym))), .pad = New IntPtr(23) {}}
                      XSendEvent(d, w, True, New IntPtr(1), ev)
                      ev.type = 3
                      XSendEvent(d, w, True, New IntPtr(2), ev)
                  End Sub)
    End Sub

End Module

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Namespace GedShow003
    ' Helpers of the GedShow tests: the program's start (default instance, trial message answered), the small GEDCOM,
    ' modal dialogs with input fields, and a mouse click on a message box of a child program on the X display.
    Public Module GedShowHelp

        ''' <summary>Writes the test GEDCOM: 40 persons (I3 without NAME), one family with 38 children, one record of each other type.</summary>
        Public Sub WriteGed(sFile As String)
            Dim l As New List(Of String) From {
                "0 HEAD", "1 SOUR Test", "1 GEDC", "2 VERS 5.5.1", "1 CHAR UTF-8",
                "0 @I1@ INDI", "1 NAME Johann /Meier/", "1 BIRT", "2 DATE 12 MAR 1850", "1 DEAT", "2 DATE 1901", "1 FAMS @F1@", "1 NOTE @N1@",
                "0 @I2@ INDI", "1 NAME Anna /Schulz/", "1 BIRT", "2 DATE 1855", "1 FAMS @F1@", "1 SOUR @S1@",
                "0 @I3@ INDI", "1 SEX M", "1 FAMC @F1@"}
            For i As Integer = 4 To 40
                l.AddRange({"0 @I" & i & "@ INDI", "1 NAME Kind" & i & " /Meier/", "1 FAMC @F1@"})
            Next
            l.AddRange({"0 @F1@ FAM", "1 HUSB @I1@", "1 WIFE @I2@"})
            For i As Integer = 3 To 40
                l.Add("1 CHIL @I" & i & "@")
            Next
            l.AddRange({"1 OBJE @O1@", "0 @N1@ NOTE Erste Notiz", "1 CONT zweite Zeile",
                        "0 @S1@ SOUR", "1 TITL Kirchenbuch Neustadt", "1 AUTH Pfarramt", "1 REPO @R1@",
                        "0 @O1@ OBJE", "1 FILE bild.jpg", "0 @L1@ _LOC", "1 NAME Neustadt", "0 @R1@ REPO", "1 NAME Archiv Neustadt", "0 TRLR"})
            File.WriteAllLines(sFile, l)
        End Sub

        ''' <summary>Starts GedShow's main form as the program does (default instance, Load) and answers the trial message;
        ''' returns the texts of the windows answered.</summary>
        Public Function StartGedShow(ByRef seen As List(Of String)) As GedShow.frmGedShow
            Dim f As GedShow.frmGedShow = GedShow.My.MyProject.Forms.frmGedShow
            seen = Answer(Sub() f.Show(), DialogResult.OK)
            Application.DoEvents()
            Return f
        End Function

        ''' <summary>Runs act; each modal form that opens meanwhile goes in turn to the next handler, which fills and closes it.</summary>
        Public Sub Modal(act As Action, ParamArray handlers() As Action(Of Form))
            Dim iNext As Integer = 0
            Dim last As Form = Nothing
            Dim t As New Timer With {.Interval = 50}
            AddHandler t.Tick,
                Sub()
                    If last IsNot Nothing AndAlso Not last.IsDisposed AndAlso last.Visible Then Return
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If f.Modal AndAlso f.Visible Then
                            last = f
                            If iNext < handlers.Length Then handlers(iNext)(f) Else f.DialogResult = DialogResult.Cancel
                            iNext += 1
                            Exit For
                        End If
                    Next
                End Sub
            t.Start()
            Try
                act()
            Finally
                t.Stop()
                t.Dispose()
            End Try
        End Sub

        ''' <summary>Raises a control's own event (DoubleClick, MouseDown) as a user's action does.</summary>
        Public Sub RaiseOn(c As Control, sOn As String, e As EventArgs)
            GetType(Control).GetMethod(sOn, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
        End Sub

        ''' <summary>Right-click on row i of a ListBox.</summary>
        Public Sub RightClick(l As ListBox, i As Integer)
            Dim r As Rectangle = l.GetItemRectangle(i)
            RaiseOn(l, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, r.X + 5, r.Y + r.Height \ 2, 0))
        End Sub

        ''' <summary>Double-click on row i of a ListBox.</summary>
        Public Sub DoubleClick(l As ListBox, i As Integer)
            l.SelectedIndex = i
            RaiseOn(l, "OnDoubleClick", EventArgs.Empty)
        End Sub

        ''' <summary>The record windows (frmShowRec) open now, oldest first.</summary>
        Public Function RecWindows() As List(Of GedShow.frmShowRec)
            Return Application.OpenForms.OfType(Of GedShow.frmShowRec)().ToList()
        End Function

        ' ---- X display: top-level windows of other programs and a mouse click on them (libX11, libXtst) ----

        Private Const ClientMask As Long = &H1FFFFFL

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

        ''' <summary>True when both windows belong to the same X client (the same program).</summary>
        Public Function SameClient(w1 As Long, w2 As Long) As Boolean
            Return (w1 And Not ClientMask) = (w2 And Not ClientMask)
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

    End Module

End Namespace

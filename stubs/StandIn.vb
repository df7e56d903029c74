' Stand-in for the GOV gazetteer web service (gov.genealogy.net, SOAP "ComplexService") and for the program-update server.
' Not part of the product: a small local HTTP server on 127.0.0.1 (port 8765, or the first command-line argument),
' reached by the programs through http_proxy=http://127.0.0.1:8765 (proxy form: the request line carries the whole URL).
' - POST with a SOAP envelope: getObject / searchByName / searchByBoundingBox, answered from places.tsv beside the exe.
' - any other GET: the file www/<url path> beside the exe if it exists (update lists, PDFs, setup), otherwise a plain 200.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.Xml
Imports System.Globalization

Public Module StandIn

    Private Const NsWs As String = "http://gov.genealogy.net/ws"
    Private Const NsData As String = "http://gov.genealogy.net/data"
    Private ReadOnly oLock As New Object
    Private oListener As TcpListener
    Private lPlaces As List(Of Place)
    Private sBaseDir As String

    ''' <summary>One line of places.tsv: id, names "lang=name;...", types "a;b", part-of ids "a;b", lat, lon (lat/lon may be empty).</summary>
    Private Class Place
        Public Id As String
        Public Names As New List(Of String())
        Public Types As String()
        Public PartOf As String()
        Public Lat As String
        Public Lon As String
    End Class

    Public Sub Main(args() As String)
        Dim iPort As Integer = If(args.Length > 0, CInt(args(0)), 8765)
        Start(iPort)
        Console.WriteLine("Stand-in (GOV + update server) on 127.0.0.1:" & iPort & " - Ctrl+C ends it")
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ''' <summary>Starts the listener on a background thread; a second call does nothing. If the port is already taken
    ''' (another stand-in is running), that one answers.</summary>
    Public Sub Start(Optional iPort As Integer = 8765)
        SyncLock oLock
            If oListener IsNot Nothing Then Exit Sub
            sBaseDir = Path.GetDirectoryName(New Uri(GetType(StandIn).Assembly.CodeBase).LocalPath)   ' not the shadow copy of a test host
            lPlaces = ReadPlaces(Path.Combine(sBaseDir, "places.tsv"))
            oListener = New TcpListener(IPAddress.Loopback, iPort)
            Try
                oListener.Start()
            Catch ex As SocketException
                Console.WriteLine("Stand-in: port " & iPort & " in use (" & ex.Message & ")")
                Exit Sub
            End Try
            Dim t As New Thread(AddressOf AcceptLoop) With {.IsBackground = True}
            t.Start()
        End SyncLock
    End Sub

    Private Sub AcceptLoop()
        Do
            Dim c As TcpClient = oListener.AcceptTcpClient()
            ThreadPool.QueueUserWorkItem(Sub() Serve(c))
        Loop
    End Sub

    Private Function ReadPlaces(sFile As String) As List(Of Place)
        Dim l As New List(Of Place)
        For Each sLine As String In File.ReadAllLines(sFile, Encoding.UTF8)
            If sLine.Trim = "" OrElse sLine.StartsWith("#") Then Continue For
            Dim a() As String = (sLine & vbTab & vbTab & vbTab & vbTab & vbTab).Split(CChar(vbTab))
            Dim p As New Place With {.Id = a(0), .Types = Split2(a(2)), .PartOf = Split2(a(3)), .Lat = a(4), .Lon = a(5)}
            For Each s As String In Split2(a(1))
                p.Names.Add(s.Split("="c))
            Next
            l.Add(p)
        Next
        Return l
    End Function

    Private Function Split2(s As String) As String()
        Return s.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ' ===== HTTP =====

    Private Sub Serve(c As TcpClient)
        Try
            Using c
                Dim st As NetworkStream = c.GetStream()
                Dim sReq As String = ReadLine(st)
                If String.IsNullOrEmpty(sReq) Then Exit Sub
                Dim hd As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                Do
                    Dim h As String = ReadLine(st)
                    If String.IsNullOrEmpty(h) Then Exit Do
                    Dim i As Integer = h.IndexOf(":"c)
                    If i > 0 Then hd(h.Substring(0, i).Trim) = h.Substring(i + 1).Trim
                Loop
                Dim sParts() As String = sReq.Split(" "c)
                Dim sMethod As String = sParts(0).ToUpperInvariant
                Dim sPath As String = If(sParts.Length > 1, sParts(1), "/")
                If sPath.Contains("://") Then sPath = New Uri(sPath).AbsolutePath
                Dim body() As Byte = {}
                If hd.ContainsKey("Expect") AndAlso hd("Expect").ToLowerInvariant.Contains("100-continue") Then
                    Dim b100() As Byte = Encoding.ASCII.GetBytes("HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
                    st.Write(b100, 0, b100.Length)
                End If
                If hd.ContainsKey("Content-Length") Then
                    body = ReadBytes(st, CInt(hd("Content-Length")))
                ElseIf hd.ContainsKey("Transfer-Encoding") AndAlso hd("Transfer-Encoding").ToLowerInvariant.Contains("chunked") Then
                    body = ReadChunked(st)
                End If

                Dim sType As String = "text/html; charset=utf-8"
                Dim answer() As Byte
                If sMethod = "POST" AndAlso body.Length > 0 AndAlso Encoding.UTF8.GetString(body).Contains("Envelope") Then
                    answer = Encoding.UTF8.GetBytes(AnswerSoap(Encoding.UTF8.GetString(body)))
                    sType = "text/xml; charset=utf-8"
                Else
                    Dim sFile As String = Path.Combine(sBaseDir, "www" & Uri.UnescapeDataString(sPath).Replace("\"c, "/"c))
                    If Not sPath.Contains("..") AndAlso File.Exists(sFile) Then
                        answer = File.ReadAllBytes(sFile)
                        sType = ContentType(sFile)
                    Else
                        ' Any path with no file under www still gets 200 with this small
                        ' placeholder page, where an ordinary web server answers a missing file
                        ' with 404 Not Found.
                        answer = Encoding.UTF8.GetBytes("<html><body>Stand-in</body></html>")
                    End If
                End If
                Dim sHead As String = "HTTP/1.1 200 OK" & vbCrLf & "Content-Type: " & sType & vbCrLf &
                    "Content-Length: " & answer.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf
                Dim bh() As Byte = Encoding.ASCII.GetBytes(sHead)
                st.Write(bh, 0, bh.Length)
                If sMethod <> "HEAD" Then st.Write(answer, 0, answer.Length)
                st.Flush()
            End Using
        Catch ex As Exception
            Console.WriteLine("Stand-in: " & ex.Message)
        End Try
    End Sub

    Private Function ContentType(sFile As String) As String
        Select Case Path.GetExtension(sFile).ToLowerInvariant
            Case ".pdf" : Return "application/pdf"
            Case ".txt", ".ini", ".lng", ".csv", ".tsv" : Return "text/plain; charset=utf-8"
            Case ".htm", ".html" : Return "text/html; charset=utf-8"
            Case Else : Return "application/octet-stream"
        End Select
    End Function

    Private Function ReadLine(st As Stream) As String
        Dim sb As New StringBuilder
        Do
            Dim b As Integer = st.ReadByte()
            If b < 0 Then Return If(sb.Length = 0, Nothing, sb.ToString)
            If b = 10 Then Return sb.ToString.TrimEnd(ChrW(13))
            sb.Append(ChrW(b))
        Loop
    End Function

    Private Function ReadBytes(st As Stream, n As Integer) As Byte()
        Dim buf(n - 1) As Byte
        Dim iRead As Integer = 0
        Do While iRead < n
            Dim k As Integer = st.Read(buf, iRead, n - iRead)
            If k <= 0 Then Exit Do
            iRead += k
        Loop
        Return buf
    End Function

    Private Function ReadChunked(st As Stream) As Byte()
        Dim ms As New MemoryStream
        Do
            Dim n As Integer = Convert.ToInt32(ReadLine(st).Split(";"c)(0).Trim, 16)
            If n = 0 Then ReadLine(st) : Exit Do
            Dim b() As Byte = ReadBytes(st, n)
            ms.Write(b, 0, b.Length)
            ReadLine(st)
        Loop
        Return ms.ToArray
    End Function

    ' ===== SOAP (RPC/literal, as the generated GovCheck proxy sends and reads it) =====

    Private Function AnswerSoap(sBody As String) As String
        Dim doc As New XmlDocument
        doc.LoadXml(sBody)
        Dim op As XmlElement = Nothing
        For Each n As XmlNode In doc.DocumentElement.ChildNodes
            If n.LocalName = "Body" Then
                For Each m As XmlNode In n.ChildNodes
                    If TypeOf m Is XmlElement Then op = CType(m, XmlElement) : Exit For
                Next
            End If
        Next
        Dim sOp As String = op.LocalName
        Dim sOut As String = ""
        Select Case sOp
            Case "getObject"
                Dim p As Place = lPlaces.Find(Function(x) x.Id = Arg(op, "itemId"))
                If p IsNot Nothing Then sOut = "<out xmlns="""" xmlns:d=""" & NsData & """ id=""" & Esc(p.Id) & """>" & Content(p, "d:") & "</out>"
            Case "searchByName"
                sOut = Objects(lPlaces.FindAll(Function(x) x.Names.Exists(Function(nm) NameMatches(nm(1), Arg(op, "placename")))))
            Case "searchByBoundingBox"
                Dim la0 As Double = Num(Arg(op, "latitude0")), la1 As Double = Num(Arg(op, "latitude1"))
                Dim lo0 As Double = Num(Arg(op, "longitude0")), lo1 As Double = Num(Arg(op, "longitude1"))
                sOut = Objects(lPlaces.FindAll(Function(x) x.Lat <> "" AndAlso Num(x.Lat) >= la0 AndAlso Num(x.Lat) <= la1 AndAlso
                                                   Num(x.Lon) >= lo0 AndAlso Num(x.Lon) <= lo1))
        End Select
        Return "<?xml version=""1.0"" encoding=""utf-8""?>" &
            "<soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" &
            "<ns:" & sOp & "Response xmlns:ns=""" & NsWs & """>" & sOut & "</ns:" & sOp & "Response>" &
            "</soap:Body></soap:Envelope>"
    End Function

    ''' <summary>Name search: equal ignoring case; a "*" in the search text stands for any characters.</summary>
    Private Function NameMatches(sName As String, sSearch As String) As Boolean
        If sSearch.Contains("*") Then Return sName.ToLowerInvariant Like sSearch.ToLowerInvariant
        Return String.Equals(sName, sSearch, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Function Objects(l As List(Of Place)) As String
        Dim sb As New StringBuilder("<out xmlns="""">")
        For Each p As Place In l
            sb.Append("<object xmlns=""" & NsData & """ id=""" & Esc(p.Id) & """>" & Content(p, "") & "</object>")
        Next
        Return sb.Append("</out>").ToString
    End Function

    Private Function Content(p As Place, pf As String) As String
        Dim sb As New StringBuilder
        For Each nm As String() In p.Names
            sb.Append("<" & pf & "name lang=""" & Esc(nm(0)) & """ value=""" & Esc(nm(1)) & """/>")
        Next
        For Each t As String In p.Types
            sb.Append("<" & pf & "type value=""" & Esc(t) & """/>")
        Next
        For Each r As String In p.PartOf
            sb.Append("<" & pf & "part-of ref=""" & Esc(r) & """/>")
        Next
        If p.Lat <> "" Then sb.Append("<" & pf & "position lat=""" & p.Lat & """ lon=""" & p.Lon & """/>")
        Return sb.ToString
    End Function

    Private Function Arg(op As XmlElement, sName As String) As String
        For Each n As XmlNode In op.ChildNodes
            If n.LocalName = sName Then Return n.InnerText.Trim
        Next
        Return ""
    End Function

    Private Function Num(s As String) As Double
        Return Double.Parse(s, CultureInfo.InvariantCulture)
    End Function

    Private Function Esc(s As String) As String
        Return Global.System.Security.SecurityElement.Escape(s)
    End Function

End Module

' Stands in for the web: the wallpaper site, the image hosts, the program's own site with its version file, the proxy test page and the analytics host.
' Serves stubs/www/<host>/<path> on 127.0.0.1:PORT, for proxy-form and origin-form GET/HEAD. Usage: WebStub.exe PORT [WWW_ROOT]

Module WebStub

    Private WWW_Root As String
    Private ReadOnly LOG_Lock As New Object

    Function Main(args As String()) As Integer
        If args.Length < 1 Then
            Console.Error.WriteLine("usage: WebStub.exe PORT [WWW_ROOT]")
            Return 2
        End If
        Dim my_Exe_Dir As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
        WWW_Root = Path.GetFullPath(If(args.Length > 1, args(1), Path.Combine(my_Exe_Dir, "../../../../www")))
        Dim my_Listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        my_Listener.Start()
        Log("WebStub on 127.0.0.1:" & args(0) & " serving " & WWW_Root)
        Do
            Dim my_Client As TcpClient = my_Listener.AcceptTcpClient()
            Dim my_Thread As New Thread(Sub() Serve(my_Client))
            my_Thread.IsBackground = True
            my_Thread.Start()
        Loop
    End Function

    Private Sub Log(my_Text As String)
        SyncLock LOG_Lock
            Console.WriteLine(my_Text)
            Console.Out.Flush()
        End SyncLock
    End Sub

    Private Sub Serve(my_Client As TcpClient)
        Try
            Using my_Client
                Dim my_Stream As NetworkStream = my_Client.GetStream()
                Dim my_Reader As New StreamReader(my_Stream, Encoding.ASCII)
                Dim my_Request As String = my_Reader.ReadLine()
                If String.IsNullOrEmpty(my_Request) Then Exit Sub
                Dim my_Host As String = ""
                Dim my_Line As String = my_Reader.ReadLine()
                Do While Not String.IsNullOrEmpty(my_Line)
                    If my_Line.ToLowerInvariant().StartsWith("host:") Then my_Host = my_Line.Substring(5).Trim()
                    my_Line = my_Reader.ReadLine()
                Loop
                Dim my_Parts As String() = my_Request.Split(" "c)
                Dim my_Method As String = my_Parts(0).ToUpperInvariant()
                Dim my_Target As String = If(my_Parts.Length > 1, my_Parts(1), "/")
                Dim my_Asked As String = my_Target
                If my_Target.StartsWith("http://", StringComparison.OrdinalIgnoreCase) Then
                    my_Target = my_Target.Substring(7)
                    Dim my_Slash As Integer = my_Target.IndexOf("/"c)
                    my_Host = If(my_Slash < 0, my_Target, my_Target.Substring(0, my_Slash))
                    my_Target = If(my_Slash < 0, "/", my_Target.Substring(my_Slash))
                End If
                If my_Host.Contains(":") Then my_Host = my_Host.Substring(0, my_Host.IndexOf(":"c))
                my_Host = my_Host.ToLowerInvariant()
                Dim my_Path As String = Uri.UnescapeDataString(my_Target.Split("?"c, "#"c)(0))
                Dim my_Status As Integer = 200
                Dim my_Body As Byte() = New Byte() {}
                Dim my_Type As String = "text/plain"
                If my_Method <> "GET" AndAlso my_Method <> "HEAD" Then
                    my_Status = 405
                Else
                    Dim my_File As String = Path.GetFullPath(Path.Combine(WWW_Root, my_Host, my_Path.TrimStart("/"c)))
                    If Directory.Exists(my_File) Then my_File = Path.Combine(my_File, "index.html")
                    If my_Host = "" OrElse Not my_File.StartsWith(Path.Combine(WWW_Root, my_Host) & Path.DirectorySeparatorChar) OrElse Not File.Exists(my_File) Then
                        my_Status = 404
                    Else
                        my_Body = File.ReadAllBytes(my_File)
                        my_Type = ContentType(Path.GetExtension(my_File))
                    End If
                End If
                Dim my_Reason As String = If(my_Status = 200, " OK", If(my_Status = 404, " Not Found", " Method Not Allowed"))
                If my_Status <> 200 Then my_Body = Encoding.ASCII.GetBytes(my_Status & my_Reason & vbLf)
                ' Each response carries Connection: close, and the connection is closed after this
                ' one request, whereas an HTTP/1.1 server by default keeps it open for further
                ' requests.
                Dim my_Head As String = "HTTP/1.1 " & my_Status & my_Reason & vbCrLf &
                    "Content-Type: " & my_Type & vbCrLf & "Content-Length: " & my_Body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf
                Dim my_Bytes As Byte() = Encoding.ASCII.GetBytes(my_Head)
                my_Stream.Write(my_Bytes, 0, my_Bytes.Length)
                If my_Method <> "HEAD" Then my_Stream.Write(my_Body, 0, my_Body.Length)
                my_Stream.Flush()
                Log(my_Method & " " & If(my_Status = 405, my_Asked, my_Host & my_Path) & " -> " & my_Status)
            End Using
        Catch ex As Exception
            Log("ERROR " & ex.Message)
        End Try
    End Sub

    Private Function ContentType(my_Ext As String) As String
        Select Case my_Ext.ToLowerInvariant()
            Case ".html", ".htm" : Return "text/html"
            Case ".jpg", ".jpeg" : Return "image/jpeg"
            Case ".png" : Return "image/png"
            Case Else : Return "text/plain"
        End Select
    End Function

End Module

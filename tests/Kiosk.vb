''' <summary>
''' Starts Form1 as the program does: settings.txt is written beside MTCE.exe and Show runs Form1_Load.
''' </summary>
Friend Module Kiosk
    Public Function Start(ByVal ParamArray lines() As String) As Form1
        File.WriteAllLines(Path.Combine(Path.GetDirectoryName(GetType(Form1).Assembly.Location), "settings.txt"), lines)
        Dim form As New Form1
        form.Show()
        Return form
    End Function

    ''' <summary>Closes the form without the modal question of the Closing handler.</summary>
    Public Sub Quit(ByVal form As Form1)
        form.Errore = True
        form.Close()
    End Sub

    ''' <summary>Types a code on the keypad and presses OK.</summary>
    Public Sub Type(ByVal form As Form1, ByVal code As String)
        For Each digit As Char In code
            CType(form.p_Control.Controls("b_" & digit), Button).PerformClick()
        Next
        form.b_OK.PerformClick()
    End Sub
End Module

''' <summary>
''' A web server on a free port of 127.0.0.1: it answers 404 to a path that holds "missing" and 200
''' with the given body to any other, and keeps the paths that it was asked for.
''' </summary>
Friend Class PageServer
    Implements IDisposable

    Public ReadOnly Url As String
    Public ReadOnly Paths As New List(Of String)
    Private ReadOnly listener As New HttpListener
    Private ReadOnly contentType, body As String

    Public Sub New(Optional ByVal contentType As String = "text/html", Optional ByVal body As String = "")
        Me.contentType = contentType
        Me.body = body
        Url = "http://127.0.0.1:" & FreePort() & "/"
        listener.Prefixes.Add(Url)
        listener.Start()
        listener.BeginGetContext(AddressOf Answer, Nothing)
    End Sub

    Public Shared Function FreePort() As Integer
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    Private Sub Answer(ByVal result As IAsyncResult)
        Dim context As HttpListenerContext
        Try
            context = listener.EndGetContext(result)
        Catch ex As Exception
            Exit Sub
        End Try
        listener.BeginGetContext(AddressOf Answer, Nothing)
        SyncLock Paths
            Paths.Add(context.Request.RawUrl)
        End SyncLock
        Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(body)
        context.Response.StatusCode = If(context.Request.RawUrl.Contains("missing"), 404, 200)
        context.Response.ContentType = contentType
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Close()
    End Sub
End Class

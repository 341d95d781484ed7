' Hosts a web page in an embedded browser whose address, window layout and keypad codes come from
' settings.txt beside the executable, with the machine's host name added to the query string.
' Before each navigation, the Navigating handler probes the configured address without its query
' through CheckPage. It keeps offering Abort/Retry/Ignore until the probe reports HTTP 200, and
' choosing Abort sets a flag that Form1_Load reads right after assigning the URL. In fullscreen
' mode a keypad panel covers the browser until the unlock code is typed, and a second code closes
' the form. CheckPage and GetPage share one scheme: transport failures and HTTP replies both
' become integers, pass through MapWebExceptionStatusToHttpException, and are then narrowed to
' HTTP_STATUS by IsSupportedStatusCode.
Imports System.Net
Imports System.IO
Public Class Form1

    ''' <summary>
    ''' Result codes returned by GetPage and CheckPage. The negative and small values are local
    ''' outcomes, while the rest reuse the HttpStatusCode numbers so a received reply can be cast
    ''' straight in. Any value outside these members is reported as NOT_SUPPORTED.
    ''' </summary>
    Public Enum HTTP_STATUS As Integer
        FAILED = -2
        NOT_SUPPORTED = -1
        UNKNOWN = 0

        ''' <summary>
        ''' Values 1 to 4 are reached only through MapWebExceptionStatusToHttpException, because the
        ''' raw WebExceptionStatus numbers 1 to 4 are all remapped there.
        ''' </summary>
        APP_TIMED_OUT = 1
        NAME_RESOLUTION_FAILURE = 2
        TRUST_FAILURE = 3
        CONNECTION_CLOSED = 4

        OK = HttpStatusCode.OK
        MOVED = HttpStatusCode.MovedPermanently
        REDIRECT = HttpStatusCode.Redirect
        BAD_REQUEST = HttpStatusCode.BadRequest
        FORBIDDEN = HttpStatusCode.Forbidden
        PAGE_NOT_FOUND = HttpStatusCode.NotFound
        REQUEST_TIMEOUT = HttpStatusCode.RequestTimeout
        INTERNAL_SERVER_ERROR = HttpStatusCode.InternalServerError
    End Enum
    ''' <summary>
    ''' Set when the settings fail to load or when Abort is seen after the connection check;
    ''' Form1_Closing skips its confirmation prompt while it is True.
    ''' </summary>
    Public Errore As Boolean = False
    ''' <summary>
    ''' Configured start address including the added HN parameter; WebBrowser1_Navigating strips its
    ''' query to get the address it probes.
    ''' </summary>
    Public uri As String
    ''' <summary>
    ''' Set only by WebBrowser1_Navigating when the user picks Abort, and read once in Form1_Load.
    ''' </summary>
    Public Abort As Boolean = False
    ''' <summary>
    ''' Keypad codes read from the two settings lines after the mode character; they are assigned
    ''' only in fullscreen mode and compared in b_OK_Click.
    ''' </summary>
    Public UnLockCode, ClosingCode As String
    ''' <summary>
    ''' The settings are read in order: the start address, then a mode character, then in fullscreen
    ''' mode the unlock and closing codes. Any exception in this block, such as a missing file or an
    ''' invalid address, shows the error box and closes the form with Errore set, so no confirmation
    ''' is asked.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim leggi As TextReader = File.OpenText(Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) & "\settings.txt")
            uri = leggi.ReadLine()

            If InStr(uri, "?") <> 0 Then
                uri = uri & "&HN=" & Dns.GetHostName
            Else
                uri = uri & "?HN=" & Dns.GetHostName
            End If
            ' Assigning Url starts navigation, which raises WebBrowser1_Navigating and its
            ' connection check.
            WebBrowser1.Url = New Uri(uri)
            ' Abort is seen here only if the Navigating handler has already run by the time Url
            ' has been assigned.
            If Abort Then
                Errore = True
                Me.Close()
                Exit Sub
            End If
            ' CChar keeps only the first character of the second line, so "Portable" and "p" both
            ' choose the portable layout.
            Select Case CChar(leggi.ReadLine())
                Case "p"c, "P"c
                    'portable
                    Me.ClientSize = New System.Drawing.Size(240, 294)
                    Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
                    ControlBox = True
                    TopMost = False
                    WebBrowser1.Size = New Size(238, 269)
                    p_Control.Visible = False
                    b_Lock.Visible = False
                    Me.WindowState = FormWindowState.Maximized
                ' Fullscreen hides the border and stays on top. p_Control is sized to the whole
                ' 320x240 client area, so it covers the browser until unlocked, and b_Lock stays
                ' visible beside the 295-pixel-wide browser to bring the keypad back.
                Case "f"c, "F"c
                    'fullscreen
                    Me.ClientSize = New System.Drawing.Size(320, 240)
                    FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    ControlBox = False
                    TopMost = True
                    WebBrowser1.Size = New Size(295, 240)
                    p_Control.Visible = True
                    b_Lock.Visible = True
                    p_Control.Size = New Size(320, 240)
                    UnLockCode = leggi.ReadLine()
                    ClosingCode = leggi.ReadLine()
                ' Any other mode character gives a maximized window with the browser filling it
                ' and no keypad, and the codes stay unset.
                Case Else
                    'default
                    Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
                    ControlBox = True
                    Me.WindowState = FormWindowState.Maximized
                    WebBrowser1.Dock = DockStyle.Fill
                    p_Control.Visible = False
                    b_Lock.Visible = False
            End Select
            leggi.Close()
        Catch ex As Exception
            Errore = True
            MessageBox.Show("Errore nel file di configurazione settings.txt", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Me.Close()
        End Try
  End Sub

    ''' <summary>
    ''' The default button is No, so pressing Enter keeps the form open. The prompt also follows a
    ''' close requested through the closing code, but not a close made with Errore set.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If Not Errore Then
            If MessageBox.Show("Chiudere il programma?", "Chiudi", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' While the browser shows a page whose address contains MT_Portable.aspx, any change of the
    ''' input panel's enabled state ends with it disabled. IndexOf &gt; 0 excludes only a match at
    ''' position 0, which a full address starting with its scheme cannot have.
    ''' </summary>
    Private Sub InputPanel1_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InputPanel1.EnabledChanged
        If WebBrowser1.Url.ToString.IndexOf("MT_Portable.aspx") > 0 Then
            InputPanel1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Probes the configured address, not e.Url, so every navigation, including links followed
    ''' inside the page, repeats the same check. Each CheckPage call runs on the UI thread and can
    ''' block it for up to the 20-second request timeout.
    ''' </summary>
    Private Sub WebBrowser1_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        Dim tempUrl As String
        Dim i As Integer = InStr(uri, "?")
        Dim PageHtml, CharSet As String
        Dim Status As HTTP_STATUS
        If i <> 0 Then
            tempUrl = uri.Substring(0, i - 1)
        Else
            tempUrl = uri
        End If
        PageHtml = ""
        CharSet = ""
        ' Retry, the default button, repeats the probe; only a 200 result or the Abort and Ignore
        ' choices leave the loop. No branch touches e, so the browser's navigation goes ahead
        ' whatever is chosen.
        Do
            CheckPage(tempUrl, PageHtml, Status, CharSet)
            If Status <> HTTP_STATUS.OK Then
                Select Case MessageBox.Show("Connessione in corso...", "MTCE - Caricamento", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    ' Abort only records the choice here; its effect comes from the check in
                    ' Form1_Load.
                    Case DialogResult.Abort
                        Abort = True
                        Exit Sub
                    Case DialogResult.Ignore
                        Exit Sub
                End Select
            End If
        Loop Until Status = HTTP_STATUS.OK

    End Sub

    Private Sub b_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_1.Click
        tb_Code.Text &= "1"
    End Sub

    Private Sub b_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_2.Click
        tb_Code.Text &= "2"
    End Sub

    Private Sub b_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_3.Click
        tb_Code.Text &= "3"
    End Sub

    Private Sub b_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_4.Click
        tb_Code.Text &= "4"
    End Sub

    Private Sub b_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_5.Click
        tb_Code.Text &= "5"
    End Sub

    Private Sub b_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_6.Click
        tb_Code.Text &= "6"
    End Sub

    Private Sub b_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_7.Click
        tb_Code.Text &= "7"
    End Sub

    Private Sub b_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_8.Click
        tb_Code.Text &= "8"
    End Sub

    Private Sub b_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_9.Click
        tb_Code.Text &= "9"
    End Sub

    ''' <summary>
    ''' UnLockCode is tested first, so if both codes are equal the entry unlocks rather than closes.
    ''' The typed entry is cleared on every outcome, so a wrong code starts over.
    ''' </summary>
    Private Sub b_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_OK.Click
        Dim codeTry As String = tb_Code.Text
        If codeTry = UnLockCode Then
            tb_Code.Text = ""
            p_Control.Visible = False
            WebBrowser1.Focus()
        Else
            If codeTry = ClosingCode Then
                tb_Code.Text = ""
                Me.Close()
            Else
                tb_Code.Text = ""
            End If
        End If
    End Sub

    Private Sub b_Reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_Reset.Click
        tb_Code.Text = ""
    End Sub

    ''' <summary>
    ''' Shows the keypad over the browser again; only entering UnLockCode in b_OK_Click hides it.
    ''' </summary>
    Private Sub b_Lock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_Lock.Click
        p_Control.Visible = True
    End Sub

    ''' <summary>
    ''' Fetches URL and returns the page text, the received charset name and an HTTP_STATUS through
    ''' its ByRef parameters. The outputs are reset first, so a caller sees NOT_SUPPORTED and empty
    ''' strings on any path that leaves early.
    ''' </summary>
    Public Sub GetPage(ByVal URL As String, _
    ByRef PageHTML As String, _
    ByRef StatusCode As HTTP_STATUS, _
    ByRef CharSet As String)

        PageHTML = ""
        StatusCode = HTTP_STATUS.NOT_SUPPORTED

        Dim HttpWRQ As System.Net.HttpWebRequest
        Dim HttpWRS As System.Net.HttpWebResponse = Nothing
        Dim StatusCodeValue As Integer = HTTP_STATUS.NOT_SUPPORTED
        Dim Stream As Stream
        Dim Reader As StreamReader

        CharSet = ""

        Dim OK As Boolean = True

        Try
            ' A malformed address, or one whose scheme does not yield an HttpWebRequest, makes
            ' this Try fail. The Exit Sub then leaves StatusCode at the NOT_SUPPORTED set above,
            ' since FAILED goes only into the local StatusCodeValue.
            HttpWRQ = HttpWebRequest.Create(URL)
            HttpWRQ.Timeout = 20000 '20 sek
        Catch ex As Exception
            'URL-Formatfehler
            HttpWRQ = Nothing
            OK = False
            StatusCodeValue = HTTP_STATUS.FAILED
            Exit Sub
        End Try

        If OK Then

            Try

                'Response Status Code lesen
                HttpWRS = HttpWRQ.GetResponse

            Catch WEx As WebException

                ' Both branches store the raw WebExceptionStatus number. A 4xx or 5xx reply
                ' arrives as ProtocolError, which the mapping later turns into BAD_REQUEST, so a
                ' 404 is reported as 400.
                If WEx.Status = WebExceptionStatus.Timeout Then
                    StatusCodeValue = WEx.Status  'APP-TIMED-OUT
                Else
                    StatusCodeValue = WEx.Status  'z.B.: NAME_RESOLUTION_FAILURE
                End If

                ' A 4xx or 5xx reply comes in WEx.Response and holds its connection until closed.
                If WEx.Response IsNot Nothing Then WEx.Response.Close()
                HttpWRS = Nothing
                OK = False

            Catch ex As Exception
                ' HttpWRS is still Nothing here because the failed GetResponse never assigned it,
                ' so this path yields NOT_SUPPORTED.
                If (HttpWRS IsNot Nothing) Then
                    StatusCodeValue = HttpWRS.StatusCode
                Else
                    StatusCodeValue = HTTP_STATUS.NOT_SUPPORTED
                End If
                HttpWRS = Nothing
                OK = False
            End Try

            If OK Then

                Try

                    'existieren Binary Daten? 
                    StatusCodeValue = HttpWRS.StatusCode
                    ' The HTTP code read just above, for example 200, later passes the mapping
                    ' unchanged, because every WebExceptionStatus value is far below 100.
                    Stream = HttpWRS.GetResponseStream

                    If Stream IsNot Stream.Null Then
                        'Encoding der WebResponse prüfen...!
                        Dim CharSetName As String = HttpWRS.CharacterSet.ToUpper.Trim()
                        ' Only a charset reported as UTF-8, in any letter case and with
                        ' surrounding spaces, gets UTF8; every other name, including an empty one,
                        ' falls back to Encoding.Default.
                        Select Case CharSetName
                            Case "UTF-8"
                                Reader = New StreamReader(Stream, System.Text.Encoding.UTF8)

                            Case Else
                                Reader = New StreamReader(Stream, System.Text.Encoding.Default)

                        End Select

                        If Not Reader.BaseStream Is Nothing Then
                            ' CharSet returns the name as the server sent it, not the trimmed
                            ' upper-case copy used for the choice above.
                            CharSet = HttpWRS.CharacterSet
                            'Der Live Stream wird in den Reader geladen
                            'und hier dann ins PageHTML ausgelesen, ggf. kann man auch 
                            'mittels Reader.BaseStream.Position den Pointer beeinflussen
                            'etc. 
                            PageHTML = Reader.ReadToEnd()

                        Else
                            PageHTML = ""
                            StatusCodeValue = HTTP_STATUS.NOT_SUPPORTED
                        End If
                    Else
                        PageHTML = ""
                        StatusCodeValue = HTTP_STATUS.NOT_SUPPORTED
                    End If

                Catch ex As Exception
                    ' A failure while reading drops any partial text and reports NOT_SUPPORTED,
                    ' even though the HTTP code was already received; the Finally still closes the
                    ' response.
                    PageHTML = ""
                    StatusCodeValue = HTTP_STATUS.NOT_SUPPORTED
                Finally
                    'Schließe immer die WebReponse
                    HttpWRS.Close()
                End Try

            End If

            'zu oft bekommt man einen WebExceptionStatus-CODE -> die Webexception
            'wird dann ausgelöst, trotz HTTP-Statuscode 200 -> also 200 erkannt durch Content,
            'aber WebExceptionStatusCode ist nicht 200, quasi zweispurig...
            'also mappt man den Web-Exception-Status-Code auf einen HTTPStatusCode leider lassen
            'sich nicht alle mappen

            StatusCodeValue = MapWebExceptionStatusToHttpException(StatusCodeValue)

            'Den StatusCode als HTTP_STATUS zurückgeben
            If IsSupportedStatusCode(StatusCodeValue) Then
                'Es ist ein bekannter StatusCode...
                StatusCode = CType(StatusCodeValue, HTTP_STATUS)
            Else
                'Der Statuscode ist nicht Member der HTTP_STATUS Enumeration
                StatusCode = HTTP_STATUS.NOT_SUPPORTED
            End If

        End If

    End Sub


    ''' <summary>
    ''' True exactly for the integer values of the HTTP_STATUS members, so the mapped value may be
    ''' cast safely only when this passes. A leftover raw WebExceptionStatus, such as
    ''' ServerProtocolViolation (11), is not among them and becomes NOT_SUPPORTED.
    ''' </summary>
    Public Function IsSupportedStatusCode(ByVal value As Integer) As Boolean

        Try
            Select Case value
                Case HTTP_STATUS.FAILED
                    Return True
                Case HTTP_STATUS.NOT_SUPPORTED
                    Return True
                Case HTTP_STATUS.UNKNOWN
                    Return True
                Case HTTP_STATUS.OK
                    Return True
                Case HTTP_STATUS.APP_TIMED_OUT
                    Return True
                Case HTTP_STATUS.NAME_RESOLUTION_FAILURE
                    Return True
                Case HTTP_STATUS.TRUST_FAILURE
                    Return True
                Case HTTP_STATUS.CONNECTION_CLOSED
                    Return True
                Case HTTP_STATUS.MOVED
                    Return True
                Case HTTP_STATUS.REDIRECT
                    Return True
                Case HTTP_STATUS.BAD_REQUEST
                    Return True
                Case HTTP_STATUS.FORBIDDEN
                    Return True
                Case HTTP_STATUS.PAGE_NOT_FOUND
                    Return True
                Case HTTP_STATUS.REQUEST_TIMEOUT
                    Return True
                Case HTTP_STATUS.INTERNAL_SERVER_ERROR
                    Return True

            End Select

            Return False

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' nicht jeder WebException-Status kann auf einen 
    ''' HTTP_Exception-Status abgebildet werden...
    ''' </summary>
    ''' <param name="WebExceptionStatusValue">WebException Status-Code</param>
    ''' <returns>HTTP_STATUS Statuscode</returns>
    ''' <remarks></remarks>
    Public Function MapWebExceptionStatusToHttpException _
     (ByVal WebExceptionStatusValue As Integer) As Integer

        ' Receives WebExceptionStatus numbers and HTTP codes through the same variable. HTTP codes
        ' and the local -1 fall through Case Else unchanged because no WebExceptionStatus value
        ' reaches them. For example, a timeout arrives as 14 (WebExceptionStatus.Timeout) and
        ' leaves as 1, APP_TIMED_OUT.
        Try

            Select Case WebExceptionStatusValue
                Case WebExceptionStatus.NameResolutionFailure
                    Return HTTP_STATUS.NAME_RESOLUTION_FAILURE
                Case WebExceptionStatus.ProtocolError
                    ' Every HTTP error reply, not only 400, arrives as ProtocolError, so all of
                    ' them are reported as BAD_REQUEST.
                    Return HTTP_STATUS.BAD_REQUEST
                Case WebExceptionStatus.ConnectionClosed
                    Return HTTP_STATUS.CONNECTION_CLOSED
                Case WebExceptionStatus.TrustFailure
                    Return HTTP_STATUS.TRUST_FAILURE
                Case WebExceptionStatus.Timeout
                    Return HTTP_STATUS.APP_TIMED_OUT
                Case WebExceptionStatus.ConnectFailure, WebExceptionStatus.SendFailure, _
                     WebExceptionStatus.PipelineFailure, WebExceptionStatus.RequestCanceled, _
                     WebExceptionStatus.SecureChannelFailure, WebExceptionStatus.KeepAliveFailure, _
                     WebExceptionStatus.Pending, WebExceptionStatus.ReceiveFailure
                    ' Status values without an HTTP_STATUS member; the raw numbers 2 to 4 would
                    ' read as the local codes.
                    Return HTTP_STATUS.NOT_SUPPORTED
                ' Success passes as 0, which is UNKNOWN; other unlisted statuses keep their raw
                ' number and are rejected later by IsSupportedStatusCode.
                Case Else
                    Return WebExceptionStatusValue

            End Select

        Catch ex As Exception
            Return WebExceptionStatusValue
        End Try

    End Function


    ''' <summary>
    ''' reduzierte Text-Mappings vom HttpStatusCode...
    ''' </summary>
    ''' <param name="StatusCode">Instanz des HTTP_Exceptions</param>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public Function MapStatusCodeToString(ByVal StatusCode As Integer) As String

        ' Gives display text for each HTTP_STATUS member. UNKNOWN (0) and any non-member value
        ' both fall to Case Else and read "Unknown". The HttpStatusCode cases match the same
        ' numbers as the corresponding HTTP_STATUS members, since those members take their values
        ' from HttpStatusCode.
        Try

            Select Case StatusCode
                Case HTTP_STATUS.FORBIDDEN
                    Return "Forbidden"
                Case HTTP_STATUS.INTERNAL_SERVER_ERROR
                    Return "Internal Server Error"

                Case HttpStatusCode.MovedPermanently
                    Return "Moved"
                Case HttpStatusCode.NotFound
                    Return "Page Not Found"
                Case HTTP_STATUS.OK
                    Return "OK"
                Case HttpStatusCode.Redirect
                    Return "Redirect"
                Case HttpStatusCode.BadRequest
                    Return "Bad Request"
                Case HttpStatusCode.RequestTimeout
                    Return "Request Timeout"
                Case HTTP_STATUS.NOT_SUPPORTED
                    Return "Not Supported Error"
                Case HTTP_STATUS.FAILED
                    Return "Failed"

                Case HTTP_STATUS.APP_TIMED_OUT
                    Return "Application Timeout"
                Case HTTP_STATUS.NAME_RESOLUTION_FAILURE
                    Return "The Remote Name Could Not Be Resolved"
                Case HTTP_STATUS.TRUST_FAILURE
                    Return "The underlying connection was closed: Could not establish " & _
                           "trust relationship for the SSL/TLS secure channel"
                Case HTTP_STATUS.CONNECTION_CLOSED
                    Return "Connection Closed"

                Case Else
                    Return "Unknown"
            End Select

        Catch ex As Exception
            Return "N/A"
        End Try

    End Function

    ''' <summary>
    ''' liefert nur den HTTP-StatusCode, die URL wird gecheckt ob
    ''' sie überhaupt erreichbar ist...
    ''' </summary>
    ''' <param name="URL">Die URL</param>
    ''' <param name="PageHTML">String Funktion: Passiert sie, ist der HTML-Text leer</param>
    ''' <param name="StatusCode">HTTP_STATUS Enumerator</param>
    ''' <param name="CharSet">empfangener Charset der WebRequest</param>
    ''' <remarks>http-Statuscode</remarks>
    Public Sub CheckPage(ByVal URL As String, _
      ByRef PageHTML As String, _
      ByRef StatusCode As HTTP_STATUS, _
      ByRef CharSet As String)

        ' Uses the same request and status mapping as GetPage, but the body is never read, so
        ' PageHTML and CharSet always come back empty. Only the status matters to
        ' WebBrowser1_Navigating, which loops until it is OK.
        PageHTML = ""
        StatusCode = HTTP_STATUS.NOT_SUPPORTED

        Dim HttpWRQ As System.Net.HttpWebRequest
        Dim HttpWRS As System.Net.HttpWebResponse = Nothing
        Dim StatusCodeValue As Integer = HTTP_STATUS.NOT_SUPPORTED

        CharSet = ""
        Dim OK As Boolean = True

        Try
            ' As in GetPage, a failed Create returns NOT_SUPPORTED rather than FAILED, so the
            ' Navigating loop treats a bad address like any other failure and offers a retry.
            HttpWRQ = HttpWebRequest.Create(URL)
            HttpWRQ.Timeout = 20000 '20 sek
        Catch ex As Exception
            'URL-Formatfehler
            HttpWRQ = Nothing
            OK = False
            StatusCodeValue = HTTP_STATUS.FAILED
            Exit Sub
        End Try

        If OK Then

            Try

                'Response Status Code lesen
                HttpWRS = HttpWRQ.GetResponse

            Catch WEx As WebException

                ' A 4xx or 5xx reply surfaces here as ProtocolError rather than through HttpWRS,
                ' which is why the Navigating loop sees BAD_REQUEST for it.
                If WEx.Status = WebExceptionStatus.Timeout Then
                    StatusCodeValue = WEx.Status  'APP-TIMED-OUT
                Else
                    StatusCodeValue = WEx.Status  'z.B.: NAME_RESOLUTION_FAILURE
                End If

                ' A 4xx or 5xx reply comes in WEx.Response and holds its connection until closed.
                If WEx.Response IsNot Nothing Then WEx.Response.Close()
                HttpWRS = Nothing
                OK = False

            Catch ex As Exception
                If (HttpWRS IsNot Nothing) Then
                    StatusCodeValue = HttpWRS.StatusCode
                Else
                    StatusCodeValue = HTTP_STATUS.NOT_SUPPORTED
                End If
                HttpWRS = Nothing
                OK = False
            End Try

            If OK Then

                Try
                    ' Exit Try still runs the Finally, so the response is closed on the success
                    ' path too.
                    StatusCodeValue = HttpWRS.StatusCode
                    Exit Try

                Catch ex As Exception
                    PageHTML = ""
                Finally
                    HttpWRS.Close()
                End Try

            End If

            'zu oft bekommt man einen WebExceptionStatus-CODE -> die Webexception
            'wird dann ausgelöst, trotz HTTP-Statuscode 200 -> also 200 erkannt durch Content,
            'aber WebExceptionStatusCode ist nicht 200, quasi zweispurig...
            'also mappt man den Web-Exception-Status-Code auf einen HTTPStatusCode leider lassen
            'sich nicht alle mappen

            StatusCodeValue = MapWebExceptionStatusToHttpException(StatusCodeValue)

            'Den StatusCode als HTTP_STATUS zurückgeben
            If IsSupportedStatusCode(StatusCodeValue) Then
                'Es ist ein bekannter StatusCode...
                StatusCode = CType(StatusCodeValue, HTTP_STATUS)
            Else
                'Der Statuscode ist nicht Member der HTTP_STATUS Enumeration
                StatusCode = HTTP_STATUS.NOT_SUPPORTED
            End If

        End If

    End Sub
End Class

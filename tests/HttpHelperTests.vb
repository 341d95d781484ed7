''' <summary>
''' Checks Form1's HTTP helpers against a local PageServer and against addresses that cannot answer.
''' CheckPage reuses the same by-reference html, status and charSet variables across calls. A 200
''' for MT_Portable.aspx must map to OK and a 404 for a path holding "missing" to BAD_REQUEST. A
''' port that FreePort found free and then released must give anything but OK, and a string that is
''' no URL gives NOT_SUPPORTED. GetPage must decode the UTF-8 body "Perché" and report "utf-8". Code
''' 404 is named "Page Not Found" and 999 "Unknown"; 404 is supported but 401 is not.
''' </summary>
Public Class HttpHelperTests
    Private ReadOnly form As New Form1

    <Fact>
    Public Sub CheckPageMapsTheAnswerToAStatus()
        Dim html As String = Nothing, charSet As String = Nothing
        Dim status As Form1.HTTP_STATUS
        Using server As New PageServer
            form.CheckPage(server.Url & "MT_Portable.aspx", html, status, charSet)
            Assert.Equal(Form1.HTTP_STATUS.OK, status)
            form.CheckPage(server.Url & "missing.aspx", html, status, charSet)
            Assert.Equal(Form1.HTTP_STATUS.BAD_REQUEST, status)
        End Using
        form.CheckPage("http://127.0.0.1:" & PageServer.FreePort() & "/", html, status, charSet)
        Assert.NotEqual(Form1.HTTP_STATUS.OK, status)
        form.CheckPage("no url", html, status, charSet)
        Assert.Equal(Form1.HTTP_STATUS.NOT_SUPPORTED, status)
    End Sub

    <Fact>
    Public Sub GetPageReadsTheBodyInItsCharSet()
        Dim html As String = Nothing, charSet As String = Nothing
        Dim status As Form1.HTTP_STATUS
        Using server As New PageServer("text/html; charset=utf-8", "<p>Perché</p>")
            form.GetPage(server.Url & "MT_Portable.aspx", html, status, charSet)
        End Using
        Assert.Equal(Form1.HTTP_STATUS.OK, status)
        Assert.Equal("<p>Perché</p>", html)
        Assert.Equal("utf-8", charSet)
    End Sub

    <Fact>
    Public Sub MapStatusCodeToStringNamesKnownCodes()
        Assert.Equal("Page Not Found", form.MapStatusCodeToString(404))
        Assert.Equal("Unknown", form.MapStatusCodeToString(999))
    End Sub

    <Fact>
    Public Sub IsSupportedStatusCodeRefusesCodesOutsideTheEnum()
        Assert.True(form.IsSupportedStatusCode(404))
        Assert.False(form.IsSupportedStatusCode(401))
    End Sub
End Class

Public Class StartTests
    <Fact>
    Public Sub FullscreenShowsKeypadAndLockAndAddsHostName()
        Dim form As Form1 = Kiosk.Start("http://localhost:8080/MT_Portable.aspx", "f", "1234", "9876")
        Try
            Assert.True(form.p_Control.Visible)
            Assert.True(form.b_Lock.Visible)
            Assert.Equal("http://localhost:8080/MT_Portable.aspx?HN=" & Dns.GetHostName, form.uri)
        Finally
            Kiosk.Quit(form)
        End Try
    End Sub

    <Fact>
    Public Sub PortableHidesKeypadAndLockAndAppendsHostNameToQuery()
        Dim form As Form1 = Kiosk.Start("http://localhost:8080/MT_Portable.aspx?id=1", "p")
        Try
            Assert.False(form.p_Control.Visible)
            Assert.False(form.b_Lock.Visible)
            Assert.Equal("http://localhost:8080/MT_Portable.aspx?id=1&HN=" & Dns.GetHostName, form.uri)
        Finally
            Kiosk.Quit(form)
        End Try
    End Sub

    <Fact>
    Public Sub OtherLetterDocksBrowserToFill()
        Dim form As Form1 = Kiosk.Start("http://localhost:8080/MT_Portable.aspx", "x")
        Try
            Assert.Equal(DockStyle.Fill, form.WebBrowser1.Dock)
            Assert.False(form.p_Control.Visible)
        Finally
            Kiosk.Quit(form)
        End Try
    End Sub
End Class

''' <summary>
''' Form1_Load reads the layout letter from settings.txt. With "f" the keypad panel and Lock button
''' are shown, with "p" both are hidden, and with "x" WebBrowser1 fills the form with no keypad. For
''' "f" and "p" the uri gains HN= and the host name, after "?" or, when the URL already has a query,
''' "&amp;".
''' </summary>
Public Class StartTests
    <Theory>
    <InlineData("http://localhost:8080/MT_Portable.aspx", "f", True, "?")>
    <InlineData("http://localhost:8080/MT_Portable.aspx?id=1", "p", False, "&")>
    Public Sub LayoutSetsKeypadAndLockAndAddsHostName(ByVal url As String, ByVal letter As String, ByVal keypad As Boolean, ByVal separator As String)
        Dim form As Form1 = Kiosk.Start(url, letter, "1234", "9876")
        Try
            Assert.Equal(keypad, form.p_Control.Visible)
            Assert.Equal(keypad, form.b_Lock.Visible)
            Assert.Equal(url & separator & "HN=" & Dns.GetHostName, form.uri)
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

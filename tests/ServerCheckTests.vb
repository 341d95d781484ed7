''' <summary>
''' Invokes WebBrowser's non-public OnNavigating by reflection with the form's uri, as a starting
''' page load would. Form1 must then not abort, and the server must have recorded exactly one
''' request, for the path without the HN query that Form1 appended.
''' </summary>
Public Class ServerCheckTests
    <Fact>
    Public Sub NavigatingChecksThePageWithoutItsQuery()
        Using server As New PageServer
            Dim form As Form1 = Kiosk.Start(server.Url & "MT_Portable.aspx", "f", "1234", "9876")
            Try
                ' What a browser engine does when it starts to load the page.
                GetType(WebBrowser).GetMethod("OnNavigating", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
                    .Invoke(form.WebBrowser1, New Object() {New WebBrowserNavigatingEventArgs(New Uri(form.uri), "")})
                Assert.False(form.Abort)
                Assert.Equal(New String() {"/MT_Portable.aspx"}, server.Paths.ToArray())
            Finally
                Kiosk.Quit(form)
            End Try
        End Using
    End Sub
End Class

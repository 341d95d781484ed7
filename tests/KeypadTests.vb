''' <summary>
''' Drives Form1's keypad through Kiosk, which writes the URL, the letter "f", 1234 and 9876 to
''' settings.txt before showing the form. Digit buttons append to tb_Code and Reset clears it. OK
''' clears the field whether the code is right or wrong: 4321 leaves p_Control visible, 1234 hides
''' it, and Lock shows it again. The closing test sets Errore first so closing skips the modal
''' question, then expects 9876 to dispose the form, so it calls no Quit.
''' </summary>
Public Class KeypadTests
    <Fact>
    Public Sub DigitsResetAndOkUnlockOnlyWithTheUnlockCode()
        Dim form As Form1 = Kiosk.Start("http://localhost:8080/MT_Portable.aspx", "f", "1234", "9876")
        Try
            For Each button As Button In New Button() {form.b_1, form.b_2, form.b_3, form.b_4, form.b_5, form.b_6, form.b_7, form.b_8, form.b_9}
                button.PerformClick()
            Next
            Assert.Equal("123456789", form.tb_Code.Text)
            form.b_Reset.PerformClick()
            Assert.Equal("", form.tb_Code.Text)

            Kiosk.Type(form, "4321")
            Assert.Equal("", form.tb_Code.Text)
            Assert.True(form.p_Control.Visible)

            Kiosk.Type(form, "1234")
            Assert.Equal("", form.tb_Code.Text)
            Assert.False(form.p_Control.Visible)
        Finally
            Kiosk.Quit(form)
        End Try
    End Sub

    <Fact>
    Public Sub LockButtonShowsTheKeypadAgain()
        Dim form As Form1 = Kiosk.Start("http://localhost:8080/MT_Portable.aspx", "f", "1234", "9876")
        Try
            Kiosk.Type(form, "1234")
            form.b_Lock.PerformClick()
            Assert.True(form.p_Control.Visible)
        Finally
            Kiosk.Quit(form)
        End Try
    End Sub

    <Fact>
    Public Sub ClosingCodeClosesTheForm()
        Dim form As Form1 = Kiosk.Start("http://localhost:8080/MT_Portable.aspx", "f", "1234", "9876")
        form.Errore = True
        Kiosk.Type(form, "9876")
        Assert.True(form.IsDisposed)
    End Sub
End Class

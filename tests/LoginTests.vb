''' <summary>
''' J2 log in, J3 not registered and database error.
''' </summary>
Public Class LoginTests

    ''' <summary>
    ''' C1001 is expected to log in fully: the greeting carries the client's name, the last-update
    ''' label is stamped, the progress panel shows and the login button is usable again.
    ''' </summary>
    <Fact>
    Public Sub Login_KnownCode_GreetsAndShowsProgress()
        Using s As New ClientSession()
            s.Launch()
            s.Login("C1001")
            ' The greeting is polled, not read once, and the other labels are read only after it
            ' appears, so they see the finished login rather than a half-done one.
            Assert.True(s.WaitFor("prop lblHiClient Text", "Hi Asha Rao!"))
            Assert.StartsWith("Last Updated - ", s.Cmd("prop lblLastUpd Text"))
            Assert.Equal("True", s.Cmd("prop pnlProgress Visible"))
            Assert.Equal("True", s.Cmd("prop btnLogin Enabled"))
        End Using
    End Sub

    <Fact>
    Public Sub Login_EmptyCode_IsRefused()
        Using s As New ClientSession()
            s.Launch()
            ' A code of only spaces must count as empty, so the check has to trim before it tests
            ' for emptiness.
            s.Login("   ")
            ' The refusal box's text is compared and the box dismissed with OK; only then can the
            ' button come back, which is polled.
            Assert.Equal("Clientcode cannot be empty", s.Answer("OK"))
            Assert.True(s.WaitFor("prop btnLogin Enabled", "True"))
            Assert.Equal("False", s.Cmd("prop pnlProgress Visible"))
        End Using
    End Sub

    <Fact>
    Public Sub Login_ServerDown_ReportsAndReenablesButton()
        Using s As New ClientSession()
            ' Stopping the server before launch makes the very first connection attempt fail, so
            ' the error box answers this login.
            s.StopServer()
            s.Launch()
            s.Login("C1001")
            Assert.Equal("Server not available. Could not establish connection", s.Answer("OK"))
            Assert.True(s.WaitFor("prop btnLogin Enabled", "True"))
        End Using
    End Sub

    <Fact>
    Public Sub Login_NotRegistered_OffersRegistrationAndBackReturns()
        Using s As New ClientSession()
            s.Launch()
            s.Login("C1002")
            ' C1002 is a known client who is not registered: Yes opens the registration panel,
            ' which still greets by name, and Back hides it again.
            Assert.Contains("Do you want to Register now?", s.Answer("Yes"))
            Assert.True(s.WaitFor("prop pnlReg Visible", "True"))
            Assert.Equal("Hi Ravi Kumar!", s.Cmd("prop lblHiClient Text"))
            s.Cmd("click btnBack")
            Assert.True(s.WaitFor("prop pnlReg Visible", "False"))
            s.Login("C9999")
            ' The unknown C9999 gets the same question; No must leave both the registration and
            ' progress panels hidden.
            Assert.Contains("Do you want to Register now?", s.Answer("No"))
            Assert.Equal("False", s.Cmd("prop pnlReg Visible"))
            Assert.Equal("False", s.Cmd("prop pnlProgress Visible"))
        End Using
    End Sub

    <Fact>
    Public Sub Login_ClientsUnreadable_ReportsDatabaseError()
        Using s As New ClientSession()
            ' Deleting clients.txt from the data folder makes the lookup itself fail, which must
            ' surface as the database-error box and not as the not-registered prompt.
            IO.File.Delete(IO.Path.Combine(s.Data, "clients.txt"))
            s.Launch()
            s.Login("C1001")
            Assert.Equal("Database error during login process. Please try again or contact administrator", s.Answer("OK"))
            Assert.Equal("False", s.Cmd("prop pnlProgress Visible"))
        End Using
    End Sub
End Class

''' <summary>
''' J1 start and J9 the window.
''' </summary>
Public Class StartAndWindowTests

    <Fact>
    Public Sub Start_LoadsPicturesFillsRememberedCodeAndCompatibility()
        ' The config given to the session sets RememberMe=Y, so the saved code must be in the text
        ' box at start.
        Using s As New ClientSession("RememberMe=Y" & vbCrLf & "ClientCode=C1001")
            s.Launch()
            ' The prop command returns the value's ToString, so a loaded picture reads as its type
            ' name and an empty one would read as "".
            Assert.Equal("System.Drawing.Bitmap", s.Cmd("prop picProdLogo Image"))
            Assert.Equal("System.Drawing.Bitmap", s.Cmd("prop picQuickLinks Image"))
            Assert.Equal("C1001", s.Cmd("prop txtClientCode Text"))
            Assert.Equal("True", s.Cmd("prop chkRem Checked"))
            ' The .NET label is polled because it may fill after the window is already answering.
            Assert.True(s.WaitFor("prop lblNet Text", "4"), "the .NET version was not read from the registry")
            Assert.Equal("Unix", s.Cmd("prop lblOS Text"))
            Assert.EndsWith(" MB", s.Cmd("prop lblRAM Text"))
        End Using
    End Sub

    <Fact>
    Public Sub Start_WithoutRememberMe_LeavesCodeEmpty()
        ' Only an upper-case Y counts: a lower-case y must leave the code empty and the box
        ' unchecked.
        Using s As New ClientSession("RememberMe=y" & vbCrLf & "ClientCode=C1001")
            s.Launch()
            Assert.Equal("", s.Cmd("prop txtClientCode Text"))
            Assert.Equal("False", s.Cmd("prop chkRem Checked"))
        End Using
    End Sub

    <Fact>
    Public Sub Close_WithRememberMe_SavesCodeForNextStart()
        Using s As New ClientSession()
            s.Launch()
            s.Cmd("set txtClientCode Text C2002")
            s.Cmd("set chkRem Checked True")
            ' The harness queues Close without waiting, so the config is read only after Exited,
            ' since the values are written as the window closes.
            s.Cmd("call Close")
            Assert.True(s.Exited)
            Assert.Contains("RememberMe=Y", s.ReadCfg())
            Assert.Contains("ClientCode=C2002", s.ReadCfg())
            ' Launching again in the same session reads the saved config back into the text box.
            s.Launch()
            Assert.Equal("C2002", s.Cmd("prop txtClientCode Text"))
        End Using
    End Sub

    <Fact>
    Public Sub Close_WithoutRememberMe_KeepsSavedCode()
        Using s As New ClientSession("RememberMe=Y" & vbCrLf & "ClientCode=C1001")
            s.Launch()
            s.Cmd("set txtClientCode Text C3003")
            s.Cmd("set chkRem Checked False")
            s.Cmd("call Close")
            Assert.True(s.Exited)
            ' With Remember Me unchecked, N is recorded but the earlier saved code is kept, not
            ' the newly typed C3003.
            Assert.Contains("RememberMe=N", s.ReadCfg())
            Assert.Contains("ClientCode=C1001", s.ReadCfg())
        End Using
    End Sub
End Class

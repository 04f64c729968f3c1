Imports System.Reflection
Imports TerminalMgrClient

''' <summary>
''' Runs the client on its UI thread as clsProgram.Main does, then answers one command a line:
'''   prop NAME PROPERTY, set NAME PROPERTY VALUE   of the main window or a control on it
'''   click NAME, call METHOD        a click on a control, a call of the main window's method
'''   msgbox Yes|No|OK|peek          the open message box's text, answered with that button
'''   exit
''' </summary>
Module mdlHarness
    Sub Main()
        Dim oUI As New Threading.Thread(AddressOf clsProgram.Main)
        oUI.SetApartmentState(Threading.ApartmentState.STA)
        oUI.Start()
        ' The harness ends with the program: when its main window has closed.
        Dim oWatch As New Threading.Thread(Sub()
                                               oUI.Join()
                                               Environment.Exit(0)
                                           End Sub)
        oWatch.IsBackground = True
        oWatch.Start()
        Do
            Dim sLine As String = Console.ReadLine()
            If sLine Is Nothing OrElse sLine = "exit" Then Exit Do
            Dim sReply As String
            Try
                sReply = Run(sLine.Split(New Char() {" "c}, 4))
            Catch ex As Exception
                sReply = "ERR " & ex.GetBaseException.Message
            End Try
            Console.WriteLine(Conv(sReply).Replace(vbCr, "").Replace(vbLf, "\n"))
        Loop
        Environment.Exit(0)
    End Sub

    Private Function Conv(ByVal o As Object) As String
        Return If(o Is Nothing, "", o.ToString)
    End Function

    Private Function OnUI(ByVal fn As Func(Of Object)) As String
        Do While g_ofrmMainWnd Is Nothing OrElse Not g_ofrmMainWnd.IsHandleCreated
            Threading.Thread.Sleep(50)
        Loop
        Return Conv(g_ofrmMainWnd.Invoke(fn))
    End Function

    Private Function Find(ByVal sName As String) As Control
        If sName = g_ofrmMainWnd.Name Then Return g_ofrmMainWnd
        Return g_ofrmMainWnd.Controls.Find(sName, True)(0)
    End Function

    Private Function Run(ByVal asArg() As String) As String
        Select Case asArg(0)
            Case "prop"
                Return OnUI(Function() CallByName(Find(asArg(1)), asArg(2), CallType.Get))
            Case "set"
                Return OnUI(Function() CallByName(Find(asArg(1)), asArg(2), CallType.Let, If(asArg.Length > 3, asArg(3), "")))
            Case "click"
                ' Asynchronous: a click may open a modal box, which "msgbox" then answers.
                Return OnUI(Function() g_ofrmMainWnd.BeginInvoke(New Action(Sub() Click(Find(asArg(1))))))
            Case "call"
                Return OnUI(Function() g_ofrmMainWnd.BeginInvoke(New Action(Sub() CallByName(g_ofrmMainWnd, asArg(1), CallType.Method))))
            Case "msgbox"
                Return OnUI(Function() AnswerMsgBox(asArg(1)))
        End Select
        Return "ERR unknown command"
    End Function

    Private Sub Click(ByVal ctl As Control)
        If TypeOf ctl Is Button Then
            CType(ctl, Button).PerformClick()
        Else
            GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, New Object() {EventArgs.Empty})
        End If
    End Sub

    Private Function AnswerMsgBox(ByVal sAnswer As String) As String
        For Each ofrm As Form In Application.OpenForms
            If ofrm.GetType.Name = "MessageBoxForm" Then
                Dim sText As String = Conv(ofrm.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(ofrm))
                If sAnswer <> "peek" Then ofrm.DialogResult = CType([Enum].Parse(GetType(DialogResult), sAnswer), DialogResult)
                Return sText
            End If
        Next
        Return "none"
    End Function
End Module

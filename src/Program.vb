Friend NotInheritable Class clsProgram

    Private Sub New()
    End Sub

    '<-----------------------------------Start of Function Main()----------------------------------->
    '<Class: clsProgram()                                                                   >
    '<Return: None                                                                          >
    '<Descr: The Main Loop                                                                  >
    '<--------------------------------------------------------------------------------------->
    <STAThread()> _
    Public Shared Sub Main()
        Try
            ' These two calls must come before any window is created;
            ' SetCompatibleTextRenderingDefault throws after that.
            System.Windows.Forms.Application.EnableVisualStyles()
            System.Windows.Forms.Application.SetCompatibleTextRenderingDefault(False)
            ' The global main window is reused when it still exists, and a new one is created only
            ' if it is missing or disposed.
            If g_ofrmMainWnd Is Nothing OrElse g_ofrmMainWnd.IsDisposed Then
                g_ofrmMainWnd = New frmMainWnd()
            End If
            ' Run is skipped for a form that is already disposed, because Run cannot show a
            ' disposed form.
            If Not g_ofrmMainWnd.IsDisposed Then
                System.Windows.Forms.Application.Run(g_ofrmMainWnd)
            End If
        Catch ex As Exception
            ClassLibrary.mdlCommon.ErrorLog(ex)
            If g_ofrmMainWnd Is Nothing OrElse g_ofrmMainWnd.IsDisposed Then
                Exit Sub 'IF the Exception due to closure of Form then No Issue
            End If
        End Try
    End Sub
    '<------------------------------ End of Function Main() -------------------------------------->

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBrowser
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.wbBrowser = New System.Windows.Forms.WebBrowser
        Me.SuspendLayout()
        '
        'wbBrowser
        '
        Me.wbBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbBrowser.Name = "wbBrowser"
        '
        'frmBrowser
        '
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.wbBrowser)
        Me.Name = "frmBrowser"
        Me.Text = "frmBrowser"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wbBrowser As System.Windows.Forms.WebBrowser
End Class

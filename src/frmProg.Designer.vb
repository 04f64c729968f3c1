<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProg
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblProg = New System.Windows.Forms.Label
        Me.pgb = New System.Windows.Forms.ProgressBar
        Me.txtFileList = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'lblProg
        '
        Me.lblProg.Location = New System.Drawing.Point(0, 253)
        Me.lblProg.Name = "lblProg"
        Me.lblProg.Size = New System.Drawing.Size(66, 13)
        Me.lblProg.TabIndex = 1
        Me.lblProg.Text = "LabelControl1"
        '
        'pgb
        '
        Me.pgb.Location = New System.Drawing.Point(0, -4)
        Me.pgb.Name = "pgb"
        Me.pgb.Size = New System.Drawing.Size(292, 18)
        Me.pgb.TabIndex = 2
        '
        'txtFileList
        '
        Me.txtFileList.Location = New System.Drawing.Point(0, 12)
        Me.txtFileList.Name = "txtFileList"
        Me.txtFileList.Size = New System.Drawing.Size(292, 242)
        Me.txtFileList.TabIndex = 3
        Me.txtFileList.Text = ""
        '
        'frmProg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.txtFileList)
        Me.Controls.Add(Me.pgb)
        Me.Controls.Add(Me.lblProg)
        Me.Name = "frmProg"
        Me.Text = "frmProg"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblProg As System.Windows.Forms.Label
    Friend WithEvents pgb As System.Windows.Forms.ProgressBar
    Friend WithEvents txtFileList As System.Windows.Forms.RichTextBox
End Class

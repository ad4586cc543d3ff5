Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkWikipedia As CheckBox
    Friend WithEvents chkKillIE As CheckBox
    Friend WithEvents lblChange As Label
    Friend WithEvents nudChange As NumericUpDown
    Friend WithEvents lblStop As Label
    Friend WithEvents nudStop As NumericUpDown
    Friend WithEvents lblKillOthers As Label
    Friend WithEvents txtKillOthers As TextBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.chkWikipedia = New CheckBox With {.AutoSize = True, .Location = New Point(12, 12), .Text = "Show Wikipedia articles"}
        Me.chkKillIE = New CheckBox With {.AutoSize = True, .Location = New Point(12, 40), .Text = "Close Internet Explorer and Firefox when the saver starts"}
        Me.lblChange = New Label With {.AutoSize = True, .Location = New Point(12, 74), .Text = "Seconds between articles"}
        Me.nudChange = New NumericUpDown With {.Location = New Point(270, 72), .Width = 72, .Minimum = 1, .Maximum = 3600}
        Me.lblStop = New Label With {.AutoSize = True, .Location = New Point(12, 102), .Text = "Stop changing articles after (minutes)"}
        Me.nudStop = New NumericUpDown With {.Location = New Point(270, 100), .Width = 72, .Minimum = 1, .Maximum = 1440}
        Me.lblKillOthers = New Label With {.AutoSize = True, .Location = New Point(12, 130), .Text = "Other programs to close (comma separated)"}
        Me.txtKillOthers = New TextBox With {.Location = New Point(12, 152), .Width = 330}
        Me.btnOK = New Button With {.Location = New Point(186, 186), .Text = "OK"}
        Me.btnCancel = New Button With {.Location = New Point(267, 186), .Text = "Cancel"}
        Me.SuspendLayout()
        '
        'frmOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New Size(380, 221)
        Me.Controls.AddRange(New Control() {Me.chkWikipedia, Me.chkKillIE, Me.lblChange, Me.nudChange, Me.lblStop, Me.nudStop, Me.lblKillOthers, Me.txtKillOthers, Me.btnOK, Me.btnCancel})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "Wikipedia Screen Saver Settings"
        Me.ResumeLayout(False)

    End Sub

End Class

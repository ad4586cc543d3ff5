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
        Me.chkWikipedia = New CheckBox
        Me.chkKillIE = New CheckBox
        Me.lblChange = New Label
        Me.nudChange = New NumericUpDown
        Me.lblStop = New Label
        Me.nudStop = New NumericUpDown
        Me.lblKillOthers = New Label
        Me.txtKillOthers = New TextBox
        Me.btnOK = New Button
        Me.btnCancel = New Button
        Me.SuspendLayout()
        Me.chkWikipedia.AutoSize = True
        Me.chkWikipedia.Location = New Point(12, 12)
        Me.chkWikipedia.Text = "Show Wikipedia articles"
        Me.chkKillIE.AutoSize = True
        Me.chkKillIE.Location = New Point(12, 40)
        Me.chkKillIE.Text = "Close Internet Explorer and Firefox when the saver starts"
        Me.lblChange.AutoSize = True
        Me.lblChange.Location = New Point(12, 74)
        Me.lblChange.Text = "Seconds between articles"
        Me.nudChange.Location = New Point(250, 72)
        Me.nudChange.Minimum = 1
        Me.nudChange.Maximum = 3600
        Me.lblStop.AutoSize = True
        Me.lblStop.Location = New Point(12, 102)
        Me.lblStop.Text = "Stop changing articles after (minutes)"
        Me.nudStop.Location = New Point(250, 100)
        Me.nudStop.Minimum = 1
        Me.nudStop.Maximum = 1440
        Me.lblKillOthers.AutoSize = True
        Me.lblKillOthers.Location = New Point(12, 130)
        Me.lblKillOthers.Text = "Other programs to close (comma separated)"
        Me.txtKillOthers.Location = New Point(12, 152)
        Me.txtKillOthers.Width = 330
        Me.btnOK.Location = New Point(186, 186)
        Me.btnOK.Text = "OK"
        Me.btnCancel.Location = New Point(267, 186)
        Me.btnCancel.Text = "Cancel"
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

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblArticle As Label
    Friend WithEvents tmrChange As Timer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblArticle = New Label
        Me.tmrChange = New Timer(Me.components)
        Me.SuspendLayout()
        '
        'lblArticle
        '
        Me.lblArticle.ForeColor = Color.White
        Me.lblArticle.Font = New Font("Microsoft Sans Serif", 14.0!)
        '
        'frmMain
        '
        Me.BackColor = Color.Black
        Me.Controls.Add(Me.lblArticle)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.Manual
        Me.Text = "frmMain"
        Me.ResumeLayout(False)

    End Sub

End Class

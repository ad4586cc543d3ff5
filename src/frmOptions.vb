Partial Public Class frmOptions

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmOptions_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Reloads the stored settings so the controls start from them.
        utils.InitApp()
        chkWikipedia.Checked = utils.doWikipedia
        chkKillIE.Checked = utils.killIE
        ' Assigning a value outside the control's Minimum and Maximum throws.
        nudChange.Value = utils.changeHowOften
        nudStop.Value = utils.stopAfter
        txtKillOthers.Text = utils.killOthers
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' Flags are stored as "Y" or "N", and numbers as their decimal text.
        utils.WriteToReg("doWikipedia", IIf(chkWikipedia.Checked, "Y", "N"))
        utils.WriteToReg("killIE", IIf(chkKillIE.Checked, "Y", "N"))
        utils.WriteToReg("changeHowOften", nudChange.Value.ToString())
        utils.WriteToReg("stopAfter", nudStop.Value.ToString())
        utils.WriteToReg("killOthers", txtKillOthers.Text)
        Close()
    End Sub

    ''' <summary>
    ''' Closes without writing anything, so the stored settings stay as they were.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class

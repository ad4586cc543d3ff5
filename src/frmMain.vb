Partial Public Class frmMain

    ''' <summary>
    ''' The command line, set by Main.
    ''' </summary>
    Public sDisplay() As String

    Private Shared rnd As New Random
    ''' <summary>
    ''' Nothing until the first mouse move, which only records a starting point; later moves are
    ''' measured from it.
    ''' </summary>
    Private mouseStart As Point?

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        utils.InitApp()
        utils.KillThings()
        Me.Bounds = Screen.PrimaryScreen.Bounds
        lblArticle.Size = New Size(utils.scrwidth \ 2, utils.scrheight \ 2)
        ShowArticle()
        ' changeHowOften is in seconds, so a value of 30 gives 30000 ms.
        tmrChange.Interval = utils.changeHowOften * 1000
        tmrChange.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows a random article's title and introduction at a random spot inside the borders.
    ''' </summary>
    Private Sub ShowArticle()
        ' When disabled, the label keeps its current text and place.
        If Not utils.doWikipedia Then Return
        Try
            Dim web As New System.Net.WebClient
            web.Headers.Add("User-Agent", "WikipediaScr screen saver")
            Dim doc As New System.Xml.XmlDocument
            doc.LoadXml(web.DownloadString("http://en.wikipedia.org/w/api.php?action=query&generator=random&grnnamespace=0&prop=extracts&exintro=1&explaintext=1&format=xml"))
            lblArticle.Text = doc.SelectSingleNode("//page/@title").Value & vbCrLf & vbCrLf & doc.SelectSingleNode("//page/extract").InnerText
        Catch ex As Exception
            ' Any failure, such as no network, bad XML or a missing node, puts the exception
            ' message on the label instead.
            lblArticle.Text = ex.Message
        End Try
        ' Random.Next excludes its upper bound, so the left edge falls between the left border and
        ' the point where the label's right edge would reach the right border.
        utils.curposx = rnd.Next(utils.scrleft + utils.borderleft, utils.scrleft + utils.scrwidth - utils.borderright - lblArticle.Width)
        ' The screen's top is scrbottom minus scrheight; y is picked the same way between the top
        ' and bottom borders.
        utils.curposy = rnd.Next(utils.scrbottom - utils.scrheight + utils.bordertop, utils.scrbottom - utils.borderbottom - lblArticle.Height)
        lblArticle.Location = New Point(utils.curposx, utils.curposy)
    End Sub

    Private Sub tmrChange_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrChange.Tick
        ' howlong counts seconds: with changeHowOften 30 and stopAfter 5, the tenth tick reaches
        ' 300 and stops the timer, leaving the last article shown.
        utils.howlong += utils.changeHowOften
        If utils.howlong >= utils.stopAfter * 60 Then
            tmrChange.Enabled = False
        Else
            ShowArticle()
        End If
    End Sub

    Private Sub frmMain_Input(ByVal sender As Object, ByVal e As EventArgs) Handles Me.KeyDown, Me.MouseDown, lblArticle.MouseDown
        Close()
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseMove, lblArticle.MouseMove
        Dim p As Point = Cursor.Position
        If Not mouseStart.HasValue Then
            mouseStart = p
        ElseIf Math.Abs(p.X - mouseStart.Value.X) + Math.Abs(p.Y - mouseStart.Value.Y) > 10 Then
            Close()
        End If
    End Sub

End Class

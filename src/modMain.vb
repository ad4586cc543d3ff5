' Starts the screen saver: it exits at once if another process with the same name is already
' running, then picks a form from the first command-line argument and runs it with
' Application.Run. A "/p" argument followed by a window handle embeds frmPreview inside that
' window through SetForm, and "/c" runs the options form. "/s", no argument, or anything
' unrecognised runs frmMain, and all of these except "/s" first hand frmMain.sDisplay the full
' argument array. Any exception raised inside the Try, including a handle string that is not a
' number, is shown in an error message box.
Option Explicit On 

Module modMain

    <STAThread()> _
    Public Sub Main(ByVal args() As String)

        Dim frmMain As New WikipediaScr.frmMain
        Dim frmOptions As New WikipediaScr.frmOptions
        Dim frmPreview As New WikipediaScr.frmPreview
        Dim argview As String

        Try
            ' Only allow one instance of the screen saver
            If System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName).Length > 1 Then
                Application.Exit()
                Return
            End If

            ' Parse command line
            Dim sCmd() As String = System.Environment.GetCommandLineArgs()
            ' GetCommandLineArgs puts the executable path in element 0, so a length below 2 means
            ' no arguments were given.
            Select Case sCmd.Length
                Case Is < 2
                    'No args ala right-click display properties | screen saver preview box
                    frmMain.sDisplay = sCmd
                    Application.Run(frmMain)
                Case Else
                    ' Only the first two characters are compared, lowercased, so "/P", "/p:123"
                    ' and "/preview" all select the "/p" case.
                    argview = Mid(sCmd(1).ToLower, 1, 2)
                    Select Case argview
                        Case "/p" 'Display properties screen saver preview box
                            ' The parent window handle must arrive as a separate third element, as
                            ' in "/p 1234"; without it frmMain runs instead.
                            If sCmd.Length > 2 Then 'preview box
                                SetForm(frmPreview, sCmd(2))
                                Application.Run(frmPreview)
                            Else
                                frmMain.sDisplay = sCmd
                                Application.Run(frmMain)
                            End If
                        Case "/c" 'Display properties screen saver show settings 
                            Application.Run(frmOptions)
                        Case "/s" 'Display properties screen saver show screen saver
                            Application.Run(frmMain)
                        Case Else
                            'No specific args picked up
                            frmMain.sDisplay = sCmd
                            Application.Run(frmMain)
                    End Select
                    Return
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Error Loading Screen Saver", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#Region " SetForm "
    Private Sub SetForm(ByRef frm As Form, ByRef arg As String)
        ' Integer.Parse throws on a non-numeric handle, and that exception reaches the message box
        ' in Main.
        Dim hWndParent As Integer = Integer.Parse(arg)
        Dim PrevWindow As New clsWinAPI.RECT
        clsWinAPI.GetClientRect(hWndParent, PrevWindow)
        With frm
            .WindowState = FormWindowState.Normal
            .FormBorderStyle = FormBorderStyle.None
            ' GetClientRect reports a rectangle whose left and top are zero, so right and bottom
            ' are the client width and height.
            .Width = PrevWindow.right
            .Height = PrevWindow.bottom
        End With
        ' Reading Handle forces the form's window to be created, so the API calls below have a
        ' window to act on.
        Dim hWnd As IntPtr = frm.Handle
        Dim flags As Integer = clsWinAPI.GetWindowLong(hWnd.ToInt32, -16)
        ' The bit is ORed into the value read at index -16 and written back before SetParent runs.
        flags = flags Or 1073741824
        clsWinAPI.SetWindowLong(hWnd.ToInt32, -16, flags)
        clsWinAPI.SetParent(hWnd.ToInt32, hWndParent)
        clsWinAPI.SetWindowLong(hWnd.ToInt32, -8, hWndParent)
        clsWinAPI.SetWindowPos(hWnd.ToInt32, 0, PrevWindow.left, 0, PrevWindow.right, PrevWindow.bottom, 84)
    End Sub
#End Region
End Module

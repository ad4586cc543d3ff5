''' <summary>
''' Holds the screen saver's settings as shared fields, loads them from a registry key under
''' HKEY_LOCAL_MACHINE, and ends running processes by name. InitApp must run before the fields
''' reflect stored values: it calls CreateReg so the key exists, then reads each setting through
''' ReadReg and records the primary screen's working area. KillThings acts on the killIE and
''' killOthers values that InitApp loaded.
''' </summary>
Public Class utils

    Public Shared killIE As Boolean = False, killOthers As String = "", doWikipedia As Boolean = True

    Public Shared scrwidth As Integer = 1024, scrheight As Integer = 768, scrleft As Integer = 0, scrbottom As Integer = 0
    Public Shared curposx As Integer = 0, curposy As Integer = 0, changeHowOften As Integer = 60, stopAfter As Integer = 60, howlong As Integer = 0
    Public Shared borderleft As Integer = 10, borderright As Integer = 10, bordertop As Integer = 10, borderbottom As Integer = 10

    Public Shared Function RegRoot() As String
        Return "SOFTWARE\GalleRa\Wikipedia Scr"
    End Function
    Public Shared Sub WriteToReg(ByVal key As String, ByVal value As String)
        ' OpenSubKey returns Nothing when the key is absent, so CreateReg must have run before
        ' this or ReadReg is called.
        Dim rkRoot As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(RegRoot(), True)
        rkRoot.SetValue(key, value)
        rkRoot.Close()
    End Sub
    Public Shared Function ReadReg(ByVal key As String, ByVal default_value As String) As String
        Dim rkRoot As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(RegRoot())
        ' GetValue returns default_value when the named value does not exist.
        ReadReg = CStr(rkRoot.GetValue(key, default_value))
        rkRoot.Close()
    End Function
    Public Shared Sub CreateReg()
        ' CreateSubKey opens an existing key instead of failing, so running this on every start is
        ' harmless; each level is created in turn.
        Dim rkRoot As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
        rkRoot.CreateSubKey("GalleRa")
        rkRoot.Close()
        rkRoot = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\GalleRa", True)
        rkRoot.CreateSubKey("Wikipedia Scr")
        rkRoot.Close()
    End Sub
    Public Shared Sub InitApp()
        CreateReg()
        ' Flags are true only for an exact uppercase "Y"; "y" or "yes" read as false.
        doWikipedia = (ReadReg("doWikipedia", "Y") = "Y")
        killIE = (ReadReg("killIE", "N") = "Y")
        ' CInt throws if the stored text is not numeric.
        changeHowOften = CInt(Trim(ReadReg("changeHowOften", "60")))
        stopAfter = CInt(Trim(ReadReg("stopAfter", "20")))
        killOthers = Trim(ReadReg("killOthers", ""))
        scrwidth = Screen.PrimaryScreen.WorkingArea.Width()
        scrheight = Screen.PrimaryScreen.WorkingArea.Height()
        scrleft = Screen.PrimaryScreen.WorkingArea.Left()
        scrbottom = Screen.PrimaryScreen.WorkingArea.Bottom()

    End Sub
    Public Shared Sub KillThings()
        Dim p As Process, procnm As String, killit As String, allchecks() As String
        If killOthers <> "" Then
            ' For example, "Notepad.EXE, calc" becomes "notepad.exe" and " calc". Each item is
            ' then trimmed and stripped of ".exe" below, giving "notepad" and "calc".
            allchecks = Split(killOthers.ToLower(), ",")
        End If

        For Each p In Process.GetProcesses()
            ' ProcessName carries no extension, which is why list entries lose ".exe" before they
            ' are compared with it.
            procnm = LCase(p.ProcessName)
            If killIE Then
                If procnm = "iexplore" Or procnm = "firefox" Then
                    p.Kill()
                End If
            End If
            If killOthers <> "" Then
                For Each killit In allchecks
                    If killit <> "" Then
                        killit = Trim(killit)
                        If Right(killit, 4).ToLower() = ".exe" Then
                            killit = Replace(killit, ".exe", "")
                        End If
                        If procnm = killit Then
                            p.Kill()
                        End If
                    End If
                Next
            End If
        Next

    End Sub
End Class

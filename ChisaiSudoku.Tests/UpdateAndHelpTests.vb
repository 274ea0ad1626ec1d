Imports System.Net

''' <summary>
''' Shares the xUnit collection named Windows, so these tests do not run in parallel with the others
''' in it; they change the process-wide default proxy and the saved UpdateCheck setting.
''' </summary>
<Collection("Windows")>
Public Class UpdateAndHelpTests
    ''' <summary>
    ''' The server gets this port as its fourth argument and the proxy below points at it, so the
    ''' two must match.
    ''' </summary>
    Private Const Port As Integer = 8091

    ''' <summary>Runs the check against the update server stand-in serving this version.</summary>
    Private Shared Function Check(ByVal latest As String) As frmUpdate
        Dim server As Process = Nothing
        ' With no version, no server is started, so nothing listens on the port and the check has
        ' to fail.
        If latest IsNot Nothing Then
            server = Process.Start(New ProcessStartInfo("mono", String.Format("UpdateServer.exe chisaisudoku1 {0} http://127.0.0.1/download {1}", latest, Port)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            ' Blocks until the server prints its "Serving" line, which it writes only after its
            ' listener has started; the form's check therefore cannot race ahead of it.
            server.StandardOutput.ReadLine()
        End If
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & Port)
        Dim f As New frmUpdate
        f.Show()
        ' The status leaves its initial text once the check ends, whether it succeeded or failed;
        ' only then is the server stopped.
        WaitFor(Function() f.lblStatus.Text <> "Checking for updates...")
        If server IsNot Nothing Then server.Kill()
        Return f
    End Function

    <Fact>
    Public Sub NewerVersionOffersTheDownload()
        Dim f As frmUpdate = Check("99.0.0.0")
        Assert.True(f.btnOK.Visible)
        Assert.Equal("99.0.0.0", f.Version)
        Assert.Equal("http://127.0.0.1/download", f.URL)
        Assert.StartsWith("Version 99.0.0.0 is now available.", f.lblStatus.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SameVersionIsUpToDateAndNoServerShowsTheError()
        Dim f As frmUpdate = Check(GetType(frmUpdate).Assembly.GetName().Version.ToString())
        Assert.Equal("Your version is up-to-date.", f.lblStatus.Text)
        Assert.False(f.btnOK.Visible)
        f.Dispose()
        f = Check(Nothing)
        Assert.Equal("An error occurred while getting the latest version", f.lblStatus.Text)
        Assert.Equal("Close", f.btnCancel.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AnOldCheckOpensTheUpdateDialogAtStartAndIsRenewed()
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & Port)
        ' An UpdateCheck eleven days old is expected to make the shown main window open the update
        ' dialog, which Cancel then closes.
        Settings.SetValue("UpdateCheck", Now.AddDays(-11))
        Dim f As New frmMain
        Dim seen As List(Of String) = Answering(Sub() f.Show(), Reply(DialogResult.Cancel))
        Assert.Equal("Chisai Sudoku: Checking for Updates", seen.Single())
        ' The saved check time must have been renewed, so it is now less than a minute old.
        Assert.True(Now.Subtract(CDate(Settings.GetValue("UpdateCheck", ""))).TotalMinutes < 1)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub HowToPlayOpensTheShippedHelpFileAtItsTopic()
        Dim record As String = IO.Path.GetTempFileName()
        Dim viewer As String = record & ".sh"
        ' The script writes its arguments into the record file, which the help request is expected
        ' to run as its viewer.
        IO.File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$@"" > " & record & vbLf)
        Process.Start("chmod", "+x " & viewer).WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        Dim f As frmMain = NewMain()
        f.mnuHowToPlay.PerformClick()
        ' GetTempFileName creates the record empty, so non-empty text means the script has run.
        WaitFor(Function() IO.File.ReadAllText(record) <> "")
        Dim shown As String = IO.File.ReadAllText(record).Trim()
        Assert.EndsWith("::/HowToPlay.htm", shown)
        Dim chm As String = shown.Substring(0, shown.Length - "::/HowToPlay.htm".Length)
        Assert.Equal("ChisaiSudoku.chm", IO.Path.GetFileName(chm))
        ' The shipped help file must actually hold the topic page, not merely be named correctly.
        Assert.Contains("/HowToPlay.htm", Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(chm)))
        f.Dispose()
    End Sub
End Class

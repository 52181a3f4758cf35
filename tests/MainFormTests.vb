Imports Com_Prob

' Each test shows the MainForm default instance, as the program's start does, over a probs.txt
' it writes beside the running program, clicks its buttons and reads the form, tray and file.
' With no window manager Mono shows the window Normal and loads it twice, so the issues in
' memory then carry "* ".
Public Class MainFormTests
    Implements IDisposable

    ' Application.StartupPath is the test host's folder here, and the form takes it as its own.
    Shared ReadOnly ConfigFile As String = Path.Combine(Application.StartupPath, "probs.txt")
    ''' <summary>
    ''' The form under test; Dispose closes it, and a test that closes it itself clears this first.
    ''' </summary>
    Dim Form As MainForm
    ''' <summary>
    ''' The modal form the last Answer call closed, kept so a test can check which dialog a click
    ''' raised.
    ''' </summary>
    Dim Answered As Form

    ''' <summary>
    ''' Builds one issue as the form's file holds it: a bracketed ID line, key=value lines joined by
    ''' vbLf, and a blank line ending the section; an Updated later than the default marks the issue
    ''' changed.
    ''' </summary>
    Private Shared Function Section(ID As String, Summary As String, Optional Updated As String = "2026-01-12 10:00:00") As String
        Return "[" & ID & "]" & vbLf & "Summary=" & Summary & vbLf & "Message=m" & vbLf & "CreatedBy=ann" & vbLf &
            "CreatedAt=2026-01-12 10:00:00" & vbLf & "Duration=1h" & vbLf & "Updated=" & Updated & vbLf & vbLf
    End Function

    Private Function Open(Text As String) As MainForm
        ' The file is written before the form is fetched and shown, so the form reads this text
        ' when it loads.
        File.WriteAllText(ConfigFile, Text)
        ' Closing a shown form disposes it, so after the previous test's Dispose this default
        ' instance is a new form.
        Form = My.MyProject.Forms.MainForm
        ' The hidden FC and SD buttons do at once what the timers do; shown, they take a click.
        Form.B_CheckFile.Visible = True
        Form.B_Notify.Visible = True
        Form.Show()
        Application.DoEvents()
        Return Form
    End Function

    ' The tray balloons still open, the newest last.
    Private Function Balloons() As List(Of Form)
        Balloons = New List(Of Form)
        For Each f As Form In Application.OpenForms
            ' Modal forms are left out so an open MsgBox or About box is not counted as a balloon.
            If f IsNot Form AndAlso Not f.Modal Then Balloons.Add(f)
        Next
    End Function

    ' Answers the next dialog (a MsgBox or the About box) with the given result.
    Private Sub Answer(Result As DialogResult)
        ' PerformClick does not return while a modal dialog is open, so the answer is armed first;
        ' this timer ticks inside the dialog's message loop every 100 ms until it finds one.
        Dim t As New Timer With {.Interval = 100}
        ' Cleared so a dialog from an earlier call is not answered again and the timer does not
        ' stop before the new one opens.
        Answered = Nothing
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal Then Answered = f
                               Next
                               If Answered IsNot Nothing Then
                                   ' Stopped first so each Answer call answers one dialog only;
                                   ' setting DialogResult on a modal form closes it.
                                   t.Stop()
                                   Answered.DialogResult = Result
                               End If
                           End Sub
        t.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing Then Form.Close()
        ' Removes the file so the next test starts from what its own Open writes.
        File.Delete(ConfigFile)
    End Sub

    <Fact>
    Public Sub StartCreatesTheFileOrShowsTheFirstUnacknowledgedIssue()
        Dim beside = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "probs.txt")
        File.Delete(beside)
        ' Runs the built program as its own Mono process, its path quoted so a folder with spaces
        ' stays one argument, then waits up to 300 × 100 ms, 30 seconds, for the file.
        Using p = Process.Start("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ComProb.exe") & """")
            For i = 1 To 300
                If File.Exists(beside) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            p.Kill()
        End Using
        ' With no file at start, the program creates an empty one.
        Assert.Equal(0, New FileInfo(beside).Length)
        File.Delete(beside)

        Dim f = Open(Section("a", "Mail down") & Section("b", "Printer jam"))
        Assert.Equal("Mail down", f.TB_Summary.Text)
        Assert.True(f.B_Ack.Enabled)
        Assert.Equal("Com Prob, Issues:2", f.NI_Notify.Text)
        ' Contains and EndsWith leave room for the "* " mark; each summary ends its own line, in
        ' file order.
        Assert.Contains("Mail down" & vbCrLf, Balloons.Last.Text)
        Assert.EndsWith("Printer jam" & vbCrLf, Balloons.Last.Text)
    End Sub

    ' Only a window manager minimizes a window, so one is started here. The window is taken back
    ' to its start state, out of the taskbar, before it is minimized: Mono recreates a window
    ' whose ShowInTaskbar flips, and the new one comes up Normal. Mono raises no Resize when the
    ' window is restored.
    <Fact>
    Public Sub TrayClickRestoresTheMinimizedWindow()
        Dim f = Open(Section("a", "Mail down"))
        Assert.True(f.ShowInTaskbar)
        Dim wm = Process.Start("openbox")
        Try
            Settle(30)
            f.ShowInTaskbar = False
            Settle(10)
            f.WindowState = FormWindowState.Minimized
            Settle(10)
            Assert.Equal(FormWindowState.Minimized, f.WindowState)
            Assert.False(f.ShowInTaskbar)
            ' NotifyIcon has no public way to raise a click, so its non-public OnMouseClick is
            ' called by reflection with one left click.
            GetType(NotifyIcon).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                Invoke(f.NI_Notify, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
            Settle(10)
            Assert.Equal(FormWindowState.Normal, f.WindowState)
        Finally
            wm.Kill()
        End Try
    End Sub

    ''' <summary>
    ''' Sleeping alone would leave the form's messages unhandled, so each tenth of a second also
    ''' pumps them; Settle(10) waits about one second.
    ''' </summary>
    Private Shared Sub Settle(Tenths As Integer)
        For i = 1 To Tenths
            Threading.Thread.Sleep(100)
            Application.DoEvents()
        Next
    End Sub

    <Fact>
    Public Sub NewIssueIsAppendedOnlyWithEveryField()
        Dim f = Open(Section("a", "Mail down"))
        f.B_New.PerformClick()
        Assert.True(IsDate(f.TB_CreatedAt.Text))
        Assert.Equal("", f.TB_Summary.Text)
        f.TB_Summary.Text = "Disk full"
        f.TB_Message.Text = "m"
        f.TB_CreatedBy.Text = "bob"
        f.TB_Duration.Text = "1h"
        ' With every field filled, Save adds the issue after the existing one.
        f.B_Save.PerformClick()
        Dim saved = File.ReadAllText(ConfigFile)
        Assert.StartsWith("[a]", saved)
        Assert.Contains("Summary=Disk full", saved)

        f.B_New.PerformClick()
        f.TB_Summary.Text = "Fan noise"
        ' A new issue with only a summary raises a "More Information" message, answered OK, and
        ' the file stays exactly as before.
        Answer(DialogResult.OK)
        f.B_Save.PerformClick()
        Assert.Equal("More Information", Answered.Text)
        Assert.Equal(saved, File.ReadAllText(ConfigFile))
    End Sub

    <Fact>
    Public Sub EditWritesTheNewValuesAndUpdatedTime()
        Dim f = Open(Section("a", "Mail down"))
        f.TB_Duration.Text = "3h"
        f.B_Save.PerformClick()
        Dim saved = File.ReadAllText(ConfigFile)
        Assert.Contains("Duration=3h", saved)
        ' The original time, as CStr formats it, must be gone, so Save wrote a new Updated.
        Assert.DoesNotContain("Updated=" & CStr(#1/12/2026 10:00:00 AM#), saved)
    End Sub

    <Fact>
    Public Sub NextCyclesAndWraps()
        Dim f = Open(Section("a", "Mail down") & Section("b", "Printer jam"))
        f.B_Next.PerformClick()
        Assert.EndsWith("Printer jam", f.TB_Summary.Text)
        f.B_Next.PerformClick()
        Assert.EndsWith("Mail down", f.TB_Summary.Text)
    End Sub

    <Fact>
    Public Sub AcknowledgeDropsTheIssueFromTheBalloonOnly()
        Dim text = Section("a", "Mail down") & Section("b", "Printer jam")
        Dim f = Open(text)
        f.B_Ack.PerformClick()
        Assert.False(f.B_Ack.Enabled)
        ' The B_Notify click reminds at once; the acknowledged issue leaves the count and balloon
        ' while the file is untouched.
        f.B_Notify.PerformClick()
        Assert.Equal("Com Prob, Issues:1", f.NI_Notify.Text)
        Assert.DoesNotContain("Mail down", Balloons.Last.Text)
        Assert.Equal(text, File.ReadAllText(ConfigFile))
    End Sub

    <Fact>
    Public Sub DeleteAsksThenRewritesTheFile()
        Dim text = Section("a", "Mail down") & Section("b", "Printer jam")
        Dim f = Open(text)
        Answer(DialogResult.No)
        f.B_Delete.PerformClick()
        Assert.Equal(text, File.ReadAllText(ConfigFile))

        Answer(DialogResult.Yes)
        f.B_Delete.PerformClick()
        Assert.StartsWith("[b]", File.ReadAllText(ConfigFile))
        ' After the shown issue is deleted, the remaining one is shown and Next is off with
        ' nothing to move to.
        Assert.EndsWith("Printer jam", f.TB_Summary.Text)
        Assert.False(f.B_Next.Enabled)

        Answer(DialogResult.Yes)
        f.B_Delete.PerformClick()
        ' Deleting the last issue leaves an empty file, blank fields and the group box disabled.
        Assert.Equal("", File.ReadAllText(ConfigFile))
        Assert.Equal("", f.TB_Summary.Text)
        Assert.False(f.GroupBox.Enabled)
    End Sub

    <Fact>
    Public Sub AboutNamesTheProgramAndItsVersion()
        Dim f = Open("")
        Answer(DialogResult.OK)
        f.B_About.PerformClick()
        ' The About box is read after it has closed, through Answered; the version is the
        ' assembly's.
        Assert.Equal("Com Prob" & vbCrLf & "Version 1.0.0.0", CType(Answered, AboutBox).L_Product.Text)
    End Sub

    <Fact>
    Public Sub FileCheckShowsNewIssues()
        Dim f = Open(Section("a", "Mail down"))
        f.B_Ack.PerformClick()
        File.AppendAllText(ConfigFile, Section("b", "Printer jam"))
        ' "Mail down" is acknowledged, so the balloon and count hold only the appended issue.
        f.B_CheckFile.PerformClick()
        Assert.Equal("Printer jam" & vbCrLf, Balloons.Last.Text)
        Assert.Equal("Com Prob, Issues:1", f.NI_Notify.Text)
    End Sub

    <Fact>
    Public Sub FileCheckFlagsUpdatedIssuesDropsGoneOnesAndRetriesAfterAReadError()
        Dim f = Open(Section("a", "Mail down") & Section("b", "Printer jam") & Section("c", "Fan noise"))
        f.B_Next.PerformClick()
        f.B_Next.PerformClick()
        f.B_Ack.PerformClick()
        ' Drops "a" and gives "c" an Updated an hour ahead, in the format Section uses, so "c"
        ' counts as changed.
        File.WriteAllText(ConfigFile, Section("b", "Printer jam") & Section("c", "Fan noise", Now.AddHours(1).ToString("yyyy-MM-dd HH:mm:ss")))
        f.B_CheckFile.PerformClick()
        ' The changed issue is shown again, marked "* ", though it was acknowledged.
        Assert.EndsWith("* Fan noise" & vbCrLf, Balloons.Last.Text)
        ' The shown issue stays the current one when one before it is gone.
        Answer(DialogResult.Yes)
        f.B_Delete.PerformClick()
        Assert.StartsWith("[b]", File.ReadAllText(ConfigFile))
        Assert.DoesNotContain("[c]", File.ReadAllText(ConfigFile))

        ' A failed read keeps every issue.
        File.WriteAllText(ConfigFile, "[d]" & vbLf & "Summary" & vbLf)
        f.B_CheckFile.PerformClick()
        f.B_Notify.PerformClick()
        Assert.Equal("Com Prob, Issues:1", f.NI_Notify.Text)
        ' Giving the good file the bad one's write time shows the read is retried even when that
        ' time has not changed.
        Dim failed = File.GetLastWriteTime(ConfigFile)
        File.WriteAllText(ConfigFile, Section("d", "Disk full"))
        File.SetLastWriteTime(ConfigFile, failed)
        f.B_CheckFile.PerformClick()
        Assert.Equal("Disk full" & vbCrLf, Balloons.Last.Text)
    End Sub

    <Fact>
    Public Sub ReminderRepeatsUntilAllAreAcknowledged()
        Dim f = Open(Section("a", "Mail down"))
        ' Closing the start balloon makes Single count only the one this reminder opens.
        Balloons.ForEach(Sub(b) b.Close())
        f.B_Notify.PerformClick()
        Assert.Single(Balloons)
        f.B_Ack.PerformClick()
        ' Once all are acknowledged the reminder leaves the tray text without a count.
        f.B_Notify.PerformClick()
        Assert.Equal("Com Prob", f.NI_Notify.Text)
    End Sub

    <Fact>
    Public Sub CloseRemovesTheTrayIcon()
        Dim f = Open("")
        f.Close()
        Assert.Null(f.NI_Notify)
        Assert.True(f.IsDisposed)
        ' Cleared so Dispose does not close the disposed form again.
        Form = Nothing
    End Sub
End Class

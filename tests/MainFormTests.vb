Imports Com_Prob

' Each test shows the MainForm default instance, as the program's start does, over a probs.txt
' it writes beside the running program, clicks its buttons and reads the form, tray and file.
' With no window manager Mono shows the window Normal and loads it twice, so the issues in
' memory then carry "* ".
Public Class MainFormTests
    Implements IDisposable

    ' Application.StartupPath is the test host's folder here, and the form takes it as its own.
    Shared ReadOnly ConfigFile As String = Path.Combine(Application.StartupPath, "probs.txt")
    Dim Form As MainForm

    Private Shared Function Section(ID As String, Summary As String, Optional Updated As String = "2026-01-12 10:00:00") As String
        Return "[" & ID & "]" & vbLf & "Summary=" & Summary & vbLf & "Message=m" & vbLf & "CreatedBy=ann" & vbLf &
            "CreatedAt=2026-01-12 10:00:00" & vbLf & "Duration=1h" & vbLf & "Updated=" & Updated & vbLf & vbLf
    End Function

    Private Function Open(Text As String) As MainForm
        File.WriteAllText(ConfigFile, Text)
        Form = My.MyProject.Forms.MainForm
        Form.Show()
        Application.DoEvents()
        Return Form
    End Function

    ' The tray balloons still open, the newest last.
    Private Function Balloons() As List(Of Form)
        Balloons = New List(Of Form)
        For Each f As Form In Application.OpenForms
            If f IsNot Form AndAlso Not f.Modal Then Balloons.Add(f)
        Next
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing Then Form.Close()
        File.Delete(ConfigFile)
    End Sub

    <Fact>
    Public Sub J1_StartCreatesTheFileOrShowsTheFirstUnacknowledgedIssue()
        Dim beside = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "probs.txt")
        File.Delete(beside)
        Using p = Process.Start("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ComProb.exe") & """")
            For i = 1 To 300
                If File.Exists(beside) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            p.Kill()
        End Using
        Assert.Equal(0, New FileInfo(beside).Length)
        File.Delete(beside)

        Dim f = Open(Section("a", "Mail down") & Section("b", "Printer jam"))
        Assert.Equal("Mail down", f.TB_Summary.Text)
        Assert.True(f.B_Ack.Enabled)
        Assert.Equal("Com Prob, Issues:2", f.NI_Notify.Text)
        Assert.Contains("Mail down" & vbCrLf, Balloons.Last.Text)
        Assert.EndsWith("Printer jam" & vbCrLf, Balloons.Last.Text)
    End Sub
End Class

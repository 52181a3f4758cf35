''' <summary>
''' Keeps a list of issues in a text file next to the executable, shows one at a time in the form's
''' fields, and announces unacknowledged ones through a tray balloon. LoadProblems merges the file
''' into the in-memory list, matching entries by their bracketed ID, and SaveFile rewrites the whole
''' file from that list. ProblemIndex is the shared cursor: -1 means no issue is shown or a new one
''' is being typed. ClearFormOrSetIndexToFirst must run before UpdateFormWithProblem whenever the
''' list may have shrunk. A timer reloads the file whenever its write time differs from LastModify,
''' so changes written elsewhere appear.
''' </summary>
Public Class MainForm

    Dim Problems As New List(Of Problem)
    ''' <summary>
    ''' Position of the shown issue in Problems; -1 means none is shown, and B_Save_Click treats -1
    ''' as a new issue.
    ''' </summary>
    Dim ProblemIndex As Integer = -1
    Dim ConfigFile As String = Application.StartupPath & "\probs.txt"
    ''' <summary>
    ''' Write time of the file as of the last successful load or creation, which TimerCheckFile
    ''' compares against. SaveFile leaves it unchanged, so the next check reloads the file just
    ''' written.
    ''' </summary>
    Dim LastModify As DateTime
    ''' <summary>
    ''' Count of consecutive failed reads; a successful read resets it, and at 10 LoadProblems ends
    ''' the program.
    ''' </summary>
    Dim ReadError As Integer

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadProblems()

        If Problems.Count > 0 Then
            DisplayProblemBaloon()
        End If
    End Sub

    Private Sub MainForm_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Resize can fire while the form is still being built, and the taskbar setting is skipped
        ' then.
        If Me.Created = False Then
            Exit Sub
        End If
        ' While minimized the form is reachable only through the tray icon; NI_Notify_MouseClick
        ' restores it.
        Me.ShowInTaskbar = Me.WindowState <> FormWindowState.Minimized
    End Sub

    Private Sub B_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_New.Click
        ClearForm()
        ' -1 tells B_Save_Click to add a new issue instead of overwriting the shown one.
        ProblemIndex = -1
        GroupBox.Enabled = True
        TB_CreatedAt.Text = Now().ToString
        TB_Summary.Focus()
        B_Delete.Enabled = False
        B_Save.Enabled = True
    End Sub

    Private Sub B_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Next.Click
        ' Wraps to the first issue after the last, e.g. with 3 issues index 2 goes to 0.
        If ProblemIndex + 1 >= Problems.Count Then
            ProblemIndex = 0
        Else
            ProblemIndex += 1
        End If
        UpdateFormWithProblem()
    End Sub

    Private Sub B_Ack_Click( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) _
            Handles B_Ack.Click
        Problems(ProblemIndex).Acknowledge = Now()
        B_Ack.Enabled = False
    End Sub

    Private Sub B_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Save.Click
        If TB_CreatedAt.Text = "" _
                    Or TB_CreatedBy.Text = "" _
                    Or TB_Duration.Text = "" _
                    Or TB_Message.Text = "" _
                    Or TB_Summary.Text = "" Then
            MsgBox("Please fill all fields", MsgBoxStyle.Information, "More Information")
            Exit Sub
        End If

        Dim p As Problem
        If ProblemIndex = -1 Then
            'New 
            p = New Problem
            ' The creation time as text becomes the ID, which LoadProblems later uses to match
            ' file entries to list items.
            p.ID = Now().ToString
            p.FillValues()
            Problems.Add(p)
            ProblemIndex = Problems.Count - 1
        Else
            Problems(ProblemIndex).FillValues()
        End If
        ' Saving counts as acknowledging, so the issue just edited is not announced again by
        ' DisplayProblemBaloon.
        Problems(ProblemIndex).Acknowledge = Now()
        SaveFile()

        UpdateFormWithProblem()
    End Sub

    Private Sub B_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Delete.Click
        If MsgBox("Please update the issue with a resolution before deletion." & vbCrLf & _
                  "Confirm Delete", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Problems.RemoveAt(ProblemIndex)
            SaveFile()
            ' After removal the index may point past the end, e.g. deleting the last of 3 leaves
            ' index 2 with 2 issues; this moves it to the first issue, or clears the form when
            ' none are left.
            ClearFormOrSetIndexToFirst()
            UpdateFormWithProblem()
        End If
    End Sub

    Private Sub B_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_About.Click
        AboutBox.ShowDialog(Me)
    End Sub

    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposing the NotifyIcon takes its icon out of the tray as the program closes.
        NI_Notify.Dispose()
        NI_Notify = Nothing
    End Sub

    Private Sub TimerCheckFile_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerCheckFile.Tick
        ' Any change of write time, earlier or later, triggers a reload.
        If LastModify <> System.IO.File.GetLastWriteTime(ConfigFile) Then
            LoadProblems()
        End If
    End Sub

    Private Sub TimerNotify_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerNotify.Tick
        DisplayProblemBaloon()
    End Sub

    Private Sub NI_Notify_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NI_Notify.MouseClick
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
            Exit Sub
        End If
    End Sub

    Private Sub SaveFile()
        Dim sw As IO.StreamWriter = Nothing
        Try
            ' False overwrites the file, so it holds just the current list, each issue writing its
            ' own lines.
            sw = New IO.StreamWriter(ConfigFile, False)
            Problems.ForEach(Sub(x As Problem)
                                 x.Save(sw)
                             End Sub)
            sw.Close()
        Catch ex As Exception
            MsgBox("Error writting file, Please try again", MsgBoxStyle.Information, "Error")
        Finally
            If (sw IsNot Nothing) Then
                sw.Dispose()
            End If
            sw = Nothing
        End Try
    End Sub

    Private Sub LoadProblems()
        ' A missing file is created empty and its time recorded, so the timer does not reload it
        ' straight away; if creation fails, the file is still missing and the next check tries
        ' again.
        If System.IO.File.Exists(ConfigFile) = False Then
            Dim sw As IO.StreamWriter = Nothing
            Try
                sw = System.IO.File.CreateText(ConfigFile)
                sw.Close()
                LastModify = System.IO.File.GetLastWriteTime(ConfigFile)
            Catch ex As Exception
                'No file ? Someone else do it
            Finally
                If (sw IsNot Nothing) Then
                    sw.Dispose()
                End If
                sw = Nothing
            End Try
        Else
            Dim sr As IO.StreamReader = Nothing
            Dim bDisplayNewIssues As Boolean
            Try
                sr = New System.IO.StreamReader(ConfigFile)
                ' Every known issue starts marked removed and each one found in the file is
                ' unmarked below, so after a clean read those still marked are gone from the file.
                Problems.ForEach(Sub(x As Problem)
                                     x.Removed = True
                                 End Sub)
                Do While Not (sr.EndOfStream)
                    Dim Line As String = sr.ReadLine.Trim
                    If Line = "" Then
                        'Nothing
                    ElseIf Line.StartsWith("[") Then
                        ' A header such as [ID] starts an entry; the brackets are stripped to get
                        ' the ID.
                        Line = Line.Replace("[", "")
                        Line = Line.Replace("]", "")
                        Dim ID As String = Line.Trim
                        Dim Old As Problem = Problems.Find(Function(x As Problem) x.ID = ID)
                        If Old Is Nothing Then
                            Dim NewP As New Problem
                            ' The reader is passed on, so the lines Load consumes are not seen by
                            ' this loop.
                            NewP.Load(sr, ID)
                            Problems.Add(NewP)
                            bDisplayNewIssues = True
                        Else
                            'Exists it has not been processed, (reason), mark as unprocessed by acknoledge time<updated
                            Old.Removed = False
                            Old.Load(sr, ID)
                            ' An issue updated after it was acknowledged gets a leading * and
                            ' loses its acknowledgment, so it is announced again and its Ack
                            ' button is re-enabled.
                            If Old.Acknowledge < Old.Updated Then
                                Old.Summary = "* " & Old.Summary
                                Old.Acknowledge = Nothing
                                bDisplayNewIssues = True
                            End If
                        End If
                    End If
                Loop
                sr.Close()
                LastModify = System.IO.File.GetLastWriteTime(ConfigFile)
                ReadError = 0
            Catch ex As Exception
                ' A failed read leaves LastModify unchanged, so the next timer tick tries again.
                ReadError += 1
            Finally
                If (sr IsNot Nothing) Then
                    sr.Dispose()
                End If
                sr = Nothing
            End Try
            ' Ten failures in a row end the program after the message.
            If ReadError >= 10 Then
                MsgBox("Error reading message file, delete or fix ""Probs.txt"" in """ & vbCrLf & Application.StartupPath & vbCrLf & """ to reset", MsgBoxStyle.Critical, "Error")
                End
            End If
            ' Nothing is dropped after a failed read, whose Removed flags are incomplete. The index
            ' follows the shown issue, and if another copy removed it the first issue is shown.
            Dim Shown As Problem = Nothing
            If ProblemIndex <> -1 Then
                Shown = Problems(ProblemIndex)
            End If
            If ReadError = 0 Then
                Problems.RemoveAll(Function(x As Problem) x.Removed)
            End If
            If Shown IsNot Nothing Then
                ProblemIndex = Problems.IndexOf(Shown)
                If ProblemIndex = -1 Then
                    ClearFormOrSetIndexToFirst()
                    UpdateFormWithProblem()
                End If
            End If
            B_Next.Enabled = Problems.Count > 1
            If bDisplayNewIssues Then
                DisplayProblemBaloon()
            End If
            ' While minimized, the cursor moves to the first unacknowledged issue, if any, so
            ' restoring the window shows it.
            If Me.WindowState = FormWindowState.Minimized Then
                Dim Unacknowledged As Problem = Problems.Find(Function(x As Problem) x.Acknowledge = Nothing)
                If Unacknowledged IsNot Nothing Then
                    ProblemIndex = Problems.IndexOf(Unacknowledged)
                End If
                ClearFormOrSetIndexToFirst()
                UpdateFormWithProblem()
            End If

        End If
    End Sub

    Private Sub ClearFormOrSetIndexToFirst()
        ' Brings ProblemIndex back into range: past the end becomes -1, -1 becomes 0 when issues
        ' exist, and with none the fields are cleared and the group is disabled.
        If ProblemIndex >= Problems.Count Then
            ProblemIndex = -1
        End If
        GroupBox.Enabled = Problems.Count > 0
        If ProblemIndex = -1 Then
            If Problems.Count = 0 Then
                ClearForm()
            Else
                ProblemIndex = 0
            End If
        End If
    End Sub

    Private Sub UpdateFormWithProblem()
        ' With nothing shown only the buttons are disabled; the fields keep whatever ClearForm or
        ' the user left in them.
        If ProblemIndex = -1 Then
            B_Ack.Enabled = False
            B_Delete.Enabled = False
            B_Save.Enabled = False
            Exit Sub
        End If
        TB_CreatedAt.Text = Problems(ProblemIndex).CreatedAt
        TB_CreatedBy.Text = Problems(ProblemIndex).CreatedBy
        TB_Duration.Text = Problems(ProblemIndex).Duration
        TB_Message.Text = Problems(ProblemIndex).Message
        TB_Summary.Text = Problems(ProblemIndex).Summary

        B_Next.Enabled = Problems.Count > 1
        ' Ack is offered only while the issue has no acknowledgment time.
        B_Ack.Enabled = (Problems(ProblemIndex).Acknowledge = Nothing)

        B_Delete.Enabled = True
        B_Save.Enabled = True
    End Sub

    Private Sub ClearForm()
        TB_Message.Text = ""
        TB_CreatedBy.Text = ""
        TB_CreatedAt.Text = ""
        TB_Duration.Text = ""
        TB_Summary.Text = ""
    End Sub

    Private Sub DisplayProblemBaloon()
        ' Collects one line per unacknowledged issue for the tooltip count and the balloon text.
        Dim Summaries As String = ""
        For Each p As Problem In Problems
            If p.Acknowledge <> Nothing Then
                'Already acknowledged
            Else
                Summaries &= p.Summary
                Summaries &= vbCrLf
            End If
        Next
        If Summaries = "" Then
            NI_Notify.Text = "Com Prob"
        Else
            ' Each summary ends with a line break, so splitting yields one more piece than there
            ' are summaries: summaries A and B give the text A, break, B, break, which splits into
            ' 3 pieces and is shown as 2.
            NI_Notify.Text = "Com Prob, Issues:" & (Summaries.Split(vbCrLf).Length - 1).ToString
            NI_Notify.ShowBalloonTip(30000, "Current Issues", Summaries, ToolTipIcon.Info)
        End If

    End Sub

    Private Sub B_CheckFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_CheckFile.Click
        ' Runs the timer's check at once; the tick handlers do not use their arguments, so passing
        ' Nothing is harmless.
        TimerCheckFile_Tick(Nothing, Nothing)
    End Sub

    Private Sub B_Notify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Notify.Click
        TimerNotify_Tick(Nothing, Nothing)
    End Sub
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.B_Ack = New System.Windows.Forms.Button()
        Me.B_Next = New System.Windows.Forms.Button()
        Me.B_New = New System.Windows.Forms.Button()
        Me.B_Delete = New System.Windows.Forms.Button()
        Me.NI_Notify = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.B_Save = New System.Windows.Forms.Button()
        Me.B_CheckFile = New System.Windows.Forms.Button()
        Me.TimerNotify = New System.Windows.Forms.Timer(Me.components)
        Me.TimerCheckFile = New System.Windows.Forms.Timer(Me.components)
        Me.B_Notify = New System.Windows.Forms.Button()
        Me.GroupBox = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TB_Summary = New System.Windows.Forms.TextBox()
        Me.TB_Duration = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TB_CreatedAt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TB_CreatedBy = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TB_Message = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.B_About = New System.Windows.Forms.Button()
        Me.GroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'B_Ack
        '
        Me.B_Ack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.B_Ack.Enabled = False
        Me.B_Ack.Location = New System.Drawing.Point(15, 269)
        Me.B_Ack.Name = "B_Ack"
        Me.B_Ack.Size = New System.Drawing.Size(82, 23)
        Me.B_Ack.TabIndex = 8
        Me.B_Ack.Text = "Acknowledge"
        Me.B_Ack.UseVisualStyleBackColor = True
        '
        'B_Next
        '
        Me.B_Next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.B_Next.Enabled = False
        Me.B_Next.Location = New System.Drawing.Point(103, 269)
        Me.B_Next.Name = "B_Next"
        Me.B_Next.Size = New System.Drawing.Size(55, 23)
        Me.B_Next.TabIndex = 9
        Me.B_Next.Text = "Next"
        Me.B_Next.UseVisualStyleBackColor = True
        '
        'B_New
        '
        Me.B_New.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.B_New.Location = New System.Drawing.Point(164, 269)
        Me.B_New.Name = "B_New"
        Me.B_New.Size = New System.Drawing.Size(51, 23)
        Me.B_New.TabIndex = 10
        Me.B_New.Text = "New"
        Me.B_New.UseVisualStyleBackColor = True
        '
        'B_Delete
        '
        Me.B_Delete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.B_Delete.Enabled = False
        Me.B_Delete.Location = New System.Drawing.Point(278, 269)
        Me.B_Delete.Name = "B_Delete"
        Me.B_Delete.Size = New System.Drawing.Size(55, 23)
        Me.B_Delete.TabIndex = 12
        Me.B_Delete.Text = "Delete"
        Me.B_Delete.UseVisualStyleBackColor = True
        '
        'NI_Notify
        '
        Me.NI_Notify.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NI_Notify.BalloonTipTitle = "Current Issues"
        Me.NI_Notify.Icon = CType(resources.GetObject("NI_Notify.Icon"), System.Drawing.Icon)
        Me.NI_Notify.Text = "Com Prob"
        Me.NI_Notify.Visible = True
        '
        'B_Save
        '
        Me.B_Save.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.B_Save.Enabled = False
        Me.B_Save.Location = New System.Drawing.Point(221, 269)
        Me.B_Save.Name = "B_Save"
        Me.B_Save.Size = New System.Drawing.Size(51, 23)
        Me.B_Save.TabIndex = 11
        Me.B_Save.Text = "Save"
        Me.B_Save.UseVisualStyleBackColor = True
        '
        'B_CheckFile
        '
        Me.B_CheckFile.Location = New System.Drawing.Point(255, -1)
        Me.B_CheckFile.Name = "B_CheckFile"
        Me.B_CheckFile.Size = New System.Drawing.Size(56, 23)
        Me.B_CheckFile.TabIndex = 99
        Me.B_CheckFile.Text = "FC"
        Me.B_CheckFile.UseVisualStyleBackColor = True
        Me.B_CheckFile.Visible = False
        '
        'TimerNotify
        '
        Me.TimerNotify.Enabled = True
        Me.TimerNotify.Interval = 900000
        '
        'TimerCheckFile
        '
        Me.TimerCheckFile.Enabled = True
        Me.TimerCheckFile.Interval = 60000
        '
        'B_Notify
        '
        Me.B_Notify.Location = New System.Drawing.Point(317, -1)
        Me.B_Notify.Name = "B_Notify"
        Me.B_Notify.Size = New System.Drawing.Size(44, 23)
        Me.B_Notify.TabIndex = 100
        Me.B_Notify.Text = "SD"
        Me.B_Notify.UseVisualStyleBackColor = True
        Me.B_Notify.Visible = False
        '
        'GroupBox
        '
        Me.GroupBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox.Controls.Add(Me.Label5)
        Me.GroupBox.Controls.Add(Me.TB_Summary)
        Me.GroupBox.Controls.Add(Me.TB_Duration)
        Me.GroupBox.Controls.Add(Me.Label4)
        Me.GroupBox.Controls.Add(Me.TB_CreatedAt)
        Me.GroupBox.Controls.Add(Me.Label3)
        Me.GroupBox.Controls.Add(Me.TB_CreatedBy)
        Me.GroupBox.Controls.Add(Me.Label2)
        Me.GroupBox.Controls.Add(Me.TB_Message)
        Me.GroupBox.Controls.Add(Me.Label1)
        Me.GroupBox.Enabled = False
        Me.GroupBox.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox.Name = "GroupBox"
        Me.GroupBox.Size = New System.Drawing.Size(349, 251)
        Me.GroupBox.TabIndex = 17
        Me.GroupBox.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 13)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Summary"
        '
        'TB_Summary
        '
        Me.TB_Summary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Summary.Location = New System.Drawing.Point(6, 32)
        Me.TB_Summary.Name = "TB_Summary"
        Me.TB_Summary.Size = New System.Drawing.Size(337, 20)
        Me.TB_Summary.TabIndex = 16
        '
        'TB_Duration
        '
        Me.TB_Duration.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Duration.Location = New System.Drawing.Point(6, 220)
        Me.TB_Duration.Name = "TB_Duration"
        Me.TB_Duration.Size = New System.Drawing.Size(337, 20)
        Me.TB_Duration.TabIndex = 24
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 204)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Duration"
        '
        'TB_CreatedAt
        '
        Me.TB_CreatedAt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_CreatedAt.Location = New System.Drawing.Point(209, 181)
        Me.TB_CreatedAt.Name = "TB_CreatedAt"
        Me.TB_CreatedAt.ReadOnly = True
        Me.TB_CreatedAt.Size = New System.Drawing.Size(134, 20)
        Me.TB_CreatedAt.TabIndex = 22
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(206, 165)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Time"
        '
        'TB_CreatedBy
        '
        Me.TB_CreatedBy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_CreatedBy.Location = New System.Drawing.Point(6, 181)
        Me.TB_CreatedBy.Name = "TB_CreatedBy"
        Me.TB_CreatedBy.Size = New System.Drawing.Size(197, 20)
        Me.TB_CreatedBy.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 165)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Created By"
        '
        'TB_Message
        '
        Me.TB_Message.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_Message.Location = New System.Drawing.Point(6, 71)
        Me.TB_Message.Multiline = True
        Me.TB_Message.Name = "TB_Message"
        Me.TB_Message.Size = New System.Drawing.Size(337, 91)
        Me.TB_Message.TabIndex = 18
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(170, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Issue - Expected Calls - Resolution"
        '
        'B_About
        '
        Me.B_About.Location = New System.Drawing.Point(339, 269)
        Me.B_About.Name = "B_About"
        Me.B_About.Size = New System.Drawing.Size(22, 23)
        Me.B_About.TabIndex = 18
        Me.B_About.Text = "?"
        Me.B_About.UseVisualStyleBackColor = True
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(373, 304)
        Me.Controls.Add(Me.B_About)
        Me.Controls.Add(Me.GroupBox)
        Me.Controls.Add(Me.B_Notify)
        Me.Controls.Add(Me.B_CheckFile)
        Me.Controls.Add(Me.B_Save)
        Me.Controls.Add(Me.B_Delete)
        Me.Controls.Add(Me.B_New)
        Me.Controls.Add(Me.B_Next)
        Me.Controls.Add(Me.B_Ack)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(389, 342)
        Me.Name = "MainForm"
        Me.ShowInTaskbar = False
        Me.Text = "Northwind Com Prob"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.GroupBox.ResumeLayout(False)
        Me.GroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents B_Ack As System.Windows.Forms.Button
    Friend WithEvents B_Next As System.Windows.Forms.Button
    Friend WithEvents B_New As System.Windows.Forms.Button
    Friend WithEvents B_Delete As System.Windows.Forms.Button
    Friend WithEvents NI_Notify As System.Windows.Forms.NotifyIcon
    Friend WithEvents B_Save As System.Windows.Forms.Button
    Friend WithEvents B_CheckFile As System.Windows.Forms.Button
    Friend WithEvents TimerNotify As System.Windows.Forms.Timer
    Friend WithEvents TimerCheckFile As System.Windows.Forms.Timer
    Friend WithEvents B_Notify As System.Windows.Forms.Button
    Friend WithEvents GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TB_Summary As System.Windows.Forms.TextBox
    Friend WithEvents TB_Duration As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TB_CreatedAt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TB_CreatedBy As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TB_Message As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents B_About As System.Windows.Forms.Button

End Class

' Holds one problem record and moves it between form text boxes and a key=value text section. Save
' writes a "[ID]" header, the keys and a blank line, and Load reads those keys back until a blank
' line. Line breaks in Message are stored as "|".
Imports System.IO

Public Class Problem
    Public ID As String
    Public Summary As String
    Public Message As String
    Public CreatedBy As String
    Public CreatedAt As Date
    Public Duration As String
    Public Acknowledge As Date
    Public Removed As Boolean
    Public Updated As Date
    ''' <summary>
    ''' Expects the reader just past the "[ID]" header, whose ID the caller passes in. Unknown keys
    ''' are ignored, and Removed and Acknowledge are not read.
    ''' </summary>
    Public Sub Load(ByRef sr As StreamReader, ID As String)
        While Not sr.EndOfStream
            Dim line As String
            Dim parts() As String
            line = sr.ReadLine
            If line = "" Then
                Exit While
            End If
            ' The limit of 2 keeps later "=" signs in the value, so "Summary=a=b" gives "a=b".
            parts = line.Split(New Char() {"="c}, 2)
            If parts.Length < 2 Then
                Throw New MalformedConfigFile("Config file line contains no ""="" at " + line)
            Else
                Select Case parts(0)
                    Case "Summary"
                        Summary = parts(1)
                    Case "Message"
                        Message = parts(1).Replace("|", vbCrLf)
                    Case "CreatedBy"
                        CreatedBy = parts(1)
                    Case "CreatedAt"
                        CreatedAt = CDate(parts(1))
                    Case "Duration"
                        Duration = parts(1)
                    Case "Updated"
                        Updated = CDate(parts(1))
                    Case Else
                End Select
            End If
        End While
        Me.ID = ID
    End Sub
    Public Sub Save(ByRef sw As StreamWriter)
        sw.WriteLine("[" + ID + "]")
        sw.WriteLine("Summary=" + Summary)
        ' CRLF is replaced before LF so that each break becomes a single "|".
        sw.WriteLine("Message=" + Message.Replace(vbCrLf, "|").Replace(vbLf, "|"))
        sw.WriteLine("CreatedBy=" + CreatedBy)
        sw.WriteLine("CreatedAt=" + CStr(CreatedAt))
        sw.WriteLine("Duration=" + Duration)
        sw.WriteLine("Updated=" + CStr(Updated))
        sw.WriteLine()
    End Sub
    Public Sub FillValues()
        Summary = MainForm.TB_Summary.Text
        CreatedAt = CDate(MainForm.TB_CreatedAt.Text)
        CreatedBy = MainForm.TB_CreatedBy.Text
        Duration = MainForm.TB_Duration.Text
        Message = MainForm.TB_Message.Text
        ' The ID is the CreatedAt text as CStr formats it.
        ID = CStr(CreatedAt)
        Updated = Now

    End Sub
End Class
Public Class MalformedConfigFile
    Inherits Exception
    Public Sub New(Message As String)
        MyBase.New(Message)
    End Sub
End Class

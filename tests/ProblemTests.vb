Imports Com_Prob

Public Class ProblemTests

    <Fact>
    Public Sub SaveAndLoadKeepEveryFieldAndStopAtTheBlankLine()
        ' Summary holds "=" and Message holds both vbLf and vbCrLf breaks, which the round trip
        ' must keep.
        Dim a As New Problem With {.ID = "a", .Summary = "Quota = 5", .CreatedBy = "ann", .Duration = "1h",
            .Message = "line one" & vbLf & "line two = x" & vbCrLf & "three",
            .CreatedAt = #1/12/2026 10:00:00 AM#, .Updated = #1/12/2026 11:00:00 AM#}
        Dim ms As New MemoryStream
        Dim sw As New StreamWriter(ms)
        a.Save(sw)
        ' Saved twice so the test can see where Load stops.
        a.Save(sw)
        sw.Flush()
        ms.Position = 0
        Dim sr As New StreamReader(ms)
        Assert.Equal("[a]", sr.ReadLine())
        Dim b As New Problem
        ' The header line is read here, not by Load, which takes the ID as given.
        b.Load(sr, "a")
        ' The next line is the second header, so Load also consumed the blank line ending a
        ' section.
        Assert.Equal("[a]", sr.ReadLine())
        Assert.Equal("a", b.ID)
        Assert.Equal("Quota = 5", b.Summary)
        ' A bare vbLf comes back as vbCrLf.
        Assert.Equal("line one" & vbCrLf & "line two = x" & vbCrLf & "three", b.Message)
        Assert.Equal("ann", b.CreatedBy)
        Assert.Equal(a.CreatedAt, b.CreatedAt)
        Assert.Equal("1h", b.Duration)
        Assert.Equal(a.Updated, b.Updated)
    End Sub

    <Fact>
    Public Sub LoadSkipsUnknownKeysAndThrowsOnALineWithoutEquals()
        Dim p As New Problem
        Dim sr As New StreamReader(New MemoryStream(Text.Encoding.UTF8.GetBytes("Colour=red" & vbLf & "Summary=s" & vbLf & "oops" & vbLf)))
        Assert.Throws(Of MalformedConfigFile)(Sub() p.Load(sr, "x"))
        ' The Summary read before the bad line stays set.
        Assert.Equal("s", p.Summary)
    End Sub
End Class

''' <summary>
''' The settings string that every part reads and writes (mdlProperties).
''' </summary>
Public Class PropertiesTests
    Inherits ProgramTest

    <Fact>
    Public Sub SetPropertyAddsANewKeyAndReplacesOneInAnyCase()
        ' Keys sit on their own lines after a header line, stored in lower case.
        Dim s As String = "Settings" & vbCrLf & "laststep: 7" & vbCrLf & "speech: False"
        s = SetProperty(s, "LastStep", 9)
        s = SetProperty(s, "HourPrice", 50000)
        Assert.Equal("9", GetProperty(s, "LASTSTEP"))
        Assert.Equal("50000", GetProperty(s, "hourprice"))
        Assert.Equal("False", GetProperty(s, "Speech"))
        ' Splitting on the key yields one more piece than it has occurrences, so 1 means it was
        ' replaced, not added again.
        Assert.Equal(1, s.Split({"laststep:"}, StringSplitOptions.None).Length - 1)
        ' A name stored in capitals is replaced in place too.
        s = SetProperty("Settings" & vbCrLf & "LastPath: /a" & vbCrLf & "speech: False", "LastPath", "/b")
        ' The replaced key is written back in lower case.
        Assert.Equal("Settings" & vbCrLf & "lastpath: /b" & vbCrLf & "speech: False", s)
    End Sub

    <Fact>
    Public Sub AKeyIsFoundOnlyAfterALineBreak()
        Dim s As String = "speech: True" & vbCrLf & "m: Host"
        ' The first line has no line break before it, so speech is not found and an empty string
        ' comes back, as for a missing key.
        Assert.Equal("", GetProperty(s, "speech"))
        ' The key is matched without regard to case.
        Assert.Equal("Host", GetProperty(s, "M"))
        Assert.Equal("", GetProperty(s, "missing"))
    End Sub
End Class

Imports System.IO
Imports SL4_NavigationPageSlideIn
Imports Xunit

' The tests share the console and the current folder, so they stay in one class.
Public Class Tests

    ' Starts the App as stubs/Host does, in a new folder holding the given Contents.xml if any.
    Private Shared Function Run(ByVal contents As String, ByVal input As String) As String
        Dim folder = Directory.CreateTempSubdirectory().FullName
        If contents IsNot Nothing Then File.WriteAllText(Path.Combine(folder, "Contents.xml"), contents)
        ' The current folder is switched so that the Contents.xml written above is the one found
        ' by relative path. With contents Nothing, no file is there.
        Directory.SetCurrentDirectory(folder)
        Dim out As New StringWriter
        Console.SetOut(out)
        Call New App().Run(New StringReader(input))
        ' Carriage returns are stripped so that expected strings can use vbLf alone on any
        ' platform.
        Return out.ToString().Replace(vbCr, "")
    End Function

    <Fact>
    Public Sub StartShowsBothLinks()
        Assert.Equal("平家物語" & vbLf & "方丈記" & vbLf, Run(Nothing, ""))
    End Sub

    <Fact>
    Public Sub EachLinkSlidesInItsOwnEntry()
        Dim out = Run("<r><情報><内容>一</内容></情報><情報><内容>二</内容></情報></r>", "平家物語" & vbLf & "方丈記" & vbLf)
        Dim shown = "平家物語" & vbLf & "方丈記" & vbLf
        Dim begins = "Storyboard SlideInStoryboard begins" & vbLf
        ' The page is shown once at start. Each click prints the storyboard line and shows the
        ' page again. The first click shows the first entry's 内容 "一" and the second click shows
        ' "二", so each link reads its own entry.
        Assert.Equal(shown & begins & shown & "一" & vbLf & begins & shown & "二" & vbLf, out)
    End Sub

    <Fact>
    Public Sub ReadXmlGivesNothingWithoutContentAndThrowsPastTheLast()
        Run("<r><情報><題>x</題></情報></r>", "")
        Dim reader As New ContentXmlReader
        Assert.Null(reader.ReadXml(0))
        ' Contents.xml has only one 情報 element, so index 1 is past the end. Index 0 has 題 but no
        ' 内容 and gives Nothing.
        Assert.ThrowsAny(Of Exception)(Function() reader.ReadXml(1))
    End Sub

    <Fact>
    Public Sub UnhandledErrorIsReportedToThePage()
        Dim out = Run(Nothing, "方丈記" & vbLf & "x" & vbLf)
        Assert.Contains("script: throw new Error(""Unhandled Error in Silverlight Application Could not find file", out)
        Assert.Contains("Contents.xml", out)
        ' Run rethrows unless Handled is set, so reaching the "x" line shows that the App's
        ' handler marked the error handled.
        Assert.EndsWith("No link: x" & vbLf, out)
    End Sub
End Class

Imports System.IO
Imports System.Text.RegularExpressions

' The message texts (General/AppMessage.resx) as the program fetches them through g_ClsAppMessage.
Public Class MessageTests

    ' The folder holding src/Config9000.vbproj, found upwards from the test assembly's folder
    ' (CodeBase, since the runner may run a shadow copy).
    Private Shared Function SrcFolder() As String
        Dim dir As DirectoryInfo = New FileInfo(New Uri(GetType(MessageTests).Assembly.CodeBase).LocalPath).Directory
        Do Until dir Is Nothing OrElse File.Exists(Path.Combine(dir.FullName, "src", "Config9000.vbproj"))
            dir = dir.Parent
        Loop
        Assert.NotNull(dir)
        Return Path.Combine(dir.FullName, "src")
    End Function

    <Fact>
    Public Sub EveryKeyAskedForInSrcHasAText()
        Dim src As String = SrcFolder()
        Dim keys As New SortedSet(Of String)
        For Each f As String In Directory.GetFiles(src, "*.vb").Concat(Directory.GetFiles(Path.Combine(src, "General"), "*.vb"))
            For Each m As Match In Regex.Matches(File.ReadAllText(f), "GetMessage\(""([^""]+)""\)")
                keys.Add(m.Groups(1).Value)
            Next
        Next
        Assert.NotEmpty(keys)
        Dim msg As New General.AppMessage()
        Dim missing As List(Of String) = keys.Where(Function(k) String.IsNullOrEmpty(msg.GetMessage(k))).ToList()
        Assert.Empty(missing)
    End Sub

    ' FailCmdStr lists a failed command by the text of "COMMAND_" & its first two characters, and
    ' only the bare code when there is none.
    <Fact>
    Public Sub EveryTableCommandHasAFailureName()
        Dim dev As New cls9000()
        Dim msg As New General.AppMessage()
        Dim missing As List(Of String) = dev.Cmd.Concat(dev.WriteCmd) _
            .Where(Function(c) c.CmdSubCmd <> "") _
            .Select(Function(c) "COMMAND_" & Mid(c.CmdSubCmd, 1, 2)).Distinct() _
            .Where(Function(k) String.IsNullOrEmpty(msg.GetMessage(k))).ToList()
        Assert.Empty(missing)
    End Sub

    ' The R loader and Write All both ask through String17, filled by FormatMessage.
    <Fact>
    Public Sub WriteQuestionIsFilledByFormatMessage()
        Dim msg As New General.AppMessage()
        Assert.Equal("Write the R2 data to the instrument?", FormatMessage(msg.GetMessage("String17"), "R2", "", ""))
        Assert.Equal("Write the configuration data to the instrument?",
                     FormatMessage(msg.GetMessage("String17"), msg.GetMessage("String31"), "", ""))
        Assert.Contains("LK,R,03," & vbCrLf, FormatMessage(msg.GetMessage("String10"), "LK,R,03,", "", ""))
    End Sub
End Class

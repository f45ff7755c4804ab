''' <summary>The program started as a user starts it.</summary>
<Collection("UI")>
Public Class StartTests

    ''' <summary>Starts ManagePC.exe in a folder of its own, which is also its HOME.</summary>
    Private Shared Function Start(ByVal folder As String, ByVal arguments As String) As Process
        IO.Directory.CreateDirectory(folder)
        Dim exe = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(StartTests).Assembly.Location), "ManagePC.exe")
        Dim info As New ProcessStartInfo("mono", """" & exe & """ " & arguments) With {.WorkingDirectory = folder, .UseShellExecute = False, .RedirectStandardOutput = True}
        info.EnvironmentVariables("HOME") = folder
        Return Process.Start(info)
    End Function

    <Fact>
    Public Sub RunLocalStartsWithTheSplashAndTheSummaryOfThisMachine()
        Dim folder = Ui.Path("start")
        Dim saved = IO.Path.Combine(folder, "XML", "comp_" & Environment.MachineName.ToUpper & ".xml")
        Dim scan As String = String.Empty, dump As String = String.Empty
        Using program = Start(folder, "/runlocal")
            ' Not yet configured, the program then waits on its first-run question; the scan is saved before it.
            For i = 1 To 600
                Threading.Thread.Sleep(100)
                If IO.File.Exists(saved) Then scan = IO.File.ReadAllText(saved)
                If scan.Contains("<Startup>") OrElse program.HasExited Then Exit For
            Next
            ' By then the splash is gone: Mono dumps every thread's stack to the output on SIGQUIT.
            Threading.Thread.Sleep(2000)
            Process.Start("sh", "-c ""kill -QUIT " & program.Id & """").WaitForExit()
            Threading.Thread.Sleep(2000)
            If Not program.HasExited Then program.Kill()
            dump = program.StandardOutput.ReadToEnd()
        End Using
        ' Only the main window's message loop is left; the splash's would take its X events and hang it.
        Assert.Equal(1, Text.RegularExpressions.Regex.Matches(dump, "Application\.Run \(System\.Windows\.Forms\.ApplicationContext\)").Count)
        Assert.Contains("<Column1>Name</Column1>" & vbLf & "    <Column2>LOCALHOST</Column2>", scan.Replace(vbCrLf, vbLf))
        Assert.Contains("<Column2>Microsoft Windows 7 Professional</Column2>", scan)
    End Sub

    <Fact>
    Public Sub ASwitchWithoutItsValueShowsTheSyntaxInsteadOfCrashing()
        Using program = Start(Ui.Path("novalue"), "/name")
            ' The syntax box waits for OK.
            Dim ended = program.WaitForExit(10000)
            If Not ended Then program.Kill()
            Assert.False(ended)
        End Using
    End Sub

    <Fact>
    Public Sub ASilentScanSavesTheMachineAndEnds()
        Dim folder = Ui.Path("silent")
        Using program = Start(folder, "/name PC042 /silent")
            If Not program.WaitForExit(60000) Then program.Kill()
            Assert.True(program.HasExited AndAlso program.ExitCode = 0)
        End Using
        Assert.Contains("<Column2>PC042</Column2>", IO.File.ReadAllText(IO.Path.Combine(folder, "XML", "comp_PC042.xml")))
    End Sub

End Class

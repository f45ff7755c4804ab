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

    ''' <summary>
    ''' Counts the message loops of a running program, from the stacks that Mono writes to its output on
    ''' SIGQUIT, and ends it. Only the main window's loop should be left; the splash's would read its X events.
    ''' </summary>
    Private Shared Function MessageLoops(ByVal program As Process) As Integer
        Threading.Thread.Sleep(2000)
        Process.Start("sh", "-c ""kill -QUIT " & program.Id & """").WaitForExit()
        Threading.Thread.Sleep(2000)
        If Not program.HasExited Then program.Kill()
        Return Text.RegularExpressions.Regex.Matches(program.StandardOutput.ReadToEnd(), "Application\.Run \(System\.Windows\.Forms\.ApplicationContext\)").Count
    End Function

    <Fact>
    Public Sub RunLocalStartsWithTheSplashAndTheSummaryOfThisMachine()
        Dim folder = Ui.Path("start")
        Dim saved = IO.Path.Combine(folder, "XML", "comp_" & Environment.MachineName.ToUpper & ".xml")
        Dim scan As String = String.Empty, loops As Integer
        Using program = Start(folder, "/runlocal")
            ' Not yet configured, the program then waits on its first-run question; the scan is saved before it.
            For i = 1 To 600
                Threading.Thread.Sleep(100)
                If IO.File.Exists(saved) Then scan = IO.File.ReadAllText(saved)
                If scan.Contains("<Startup>") OrElse program.HasExited Then Exit For
            Next
            loops = MessageLoops(program)
        End Using
        Assert.Equal(1, loops)
        Assert.Contains("<Column1>Name</Column1>" & vbLf & "    <Column2>LOCALHOST</Column2>", scan.Replace(vbCrLf, vbLf))
        Assert.Contains("<Column2>Microsoft Windows 7 Professional</Column2>", scan)
    End Sub

    <Fact>
    Public Sub ADomainStartHidesTheSplashBeforeItsFirstRunQuestion()
        Dim folder = Ui.Path("domainstart")
        Dim loops As Integer
        Using program = Start(folder, String.Empty)
            ' The main window's Shown creates the XML folder, then asks to be configured and waits.
            For i = 1 To 600
                Threading.Thread.Sleep(100)
                If IO.Directory.Exists(IO.Path.Combine(folder, ".config", "ManagePC", "XML")) OrElse program.HasExited Then Exit For
            Next
            loops = MessageLoops(program)
        End Using
        Assert.Equal(1, loops)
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

''' <summary>The program started as a user starts it.</summary>
<Collection("UI")>
Public Class StartTests

    <Fact>
    Public Sub RunLocalStartsWithTheSummaryOfThisMachine()
        Dim folder = Ui.Path("start")
        IO.Directory.CreateDirectory(folder)
        Dim exe = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(StartTests).Assembly.Location), "ManagePC.exe")
        Dim start As New ProcessStartInfo("mono", """" & exe & """ /runlocal") With {.WorkingDirectory = folder, .UseShellExecute = False}
        start.EnvironmentVariables("HOME") = folder
        Dim saved = IO.Path.Combine(folder, "XML", "comp_" & Environment.MachineName.ToUpper & ".xml")
        Dim scan As String = String.Empty
        Using program = Process.Start(start)
            ' Not yet configured, the program then waits on its first-run question; the scan is saved before it.
            For i = 1 To 600
                Threading.Thread.Sleep(100)
                If IO.File.Exists(saved) Then scan = IO.File.ReadAllText(saved)
                If scan.Contains("<Startup>") OrElse program.HasExited Then Exit For
            Next
            If Not program.HasExited Then program.Kill()
        End Using
        Assert.Contains("<Column1>Name</Column1>" & vbLf & "    <Column2>LOCALHOST</Column2>", scan.Replace(vbCrLf, vbLf))
        Assert.Contains("<Column2>Microsoft Windows 7 Professional</Column2>", scan)
    End Sub

End Class

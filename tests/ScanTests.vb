''' <summary>Scanning a machine: the summary and every list, saved to comp_NAME.xml.</summary>
<Collection("UI")>
Public Class ScanTests

    <Fact>
    Public Sub LocalModeScanFillsEveryTabFromTheLocalMachine()
        Ui.Reset()
        OpenMainForm(True)
        ' Rows come back as pipe-joined columns. In local mode the summary must hold this
        ' machine's operating system and version, and the scan is saved as comp_ plus the
        ' upper-cased machine name.
        Dim summary = Rows(Function(f) f.lv_Summary)
        Assert.Contains("Operating System|Microsoft Windows 7 Professional", summary)
        Assert.Contains("Version|6.1.7601", summary)
        Assert.Contains("Spooler|Print Spooler|Running|Auto|LocalSystem|C:\Windows\System32\spoolsv.exe|Loads files to memory for later printing", Rows(Function(f) f.lv_Services))
        Assert.Contains("explorer.exe", Rows(Function(f) f.lv_Processes).Select(Function(r) r.Split("|"c)(0)))
        Assert.Contains("7-Zip 19.00 (x64 edition)", Rows(Function(f) f.lv_Software)(0))
        Assert.True(IO.File.Exists(Ui.Path("XML/comp_" & Environment.MachineName.ToUpper & ".xml")))
    End Sub

End Class

''' <summary>
''' Runs the whole program from start to finish. The splash must show and close on its own, and a
''' polling timer inspects and closes the main window. After Main returns, the test checks the
''' call-count report, the run counter setting and the backup copy of the seeded route file.
''' </summary>
Public Class StartupTests
    Inherits DataFiles

    <Fact>
    Public Sub Main_ShowsTheSplashThenTheMainWindow_AndOnExitWritesReportSettingsAndBackup()
        Dim started As String = Directory.GetCurrentDirectory()
        Dim data As String = "C:\Documents and Settings\" & Environment.UserName & "\My Documents\Jalveto-data\Dr_Gas_Mileage\"
        ' The stored run counter is read first so the test can expect exactly one more after the
        ' run.
        Dim counter As Double = CDbl(GetSetting("Jalveto", "Dr_Gas_Mileage", "Counter", "0"))
        Dim splashSeen, splashOpen As Boolean
        Dim mainIcon As Drawing.Size
        Dim mainRoutes As Integer
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Dim poll As New Timer With {.Interval = 100}
        ' Main returns only once its windows close, so each tick notes whether the splash is open,
        ' records the main window's icon size and route count, and closes that window.
        AddHandler poll.Tick, Sub()
                                  Dim forms As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
                                  splashOpen = forms.OfType(Of frmSplash)().Any()
                                  splashSeen = splashSeen Or splashOpen
                                  For Each main As frmMain In forms.OfType(Of frmMain)()
                                      mainIcon = main.Icon.Size
                                      mainRoutes = main.cboRoute.Items.Count
                                      main.Close()
                                  Next
                                  ' The splash must close by itself: past this, close it so the test ends.
                                  If watch.Elapsed.TotalSeconds > 20 Then forms.ForEach(Sub(f) f.Close())
                              End Sub
        Directory.SetCurrentDirectory(Folder)
        Try
            ' This one seeded route should appear as the combo's second item, after the
            ' placeholder.
            File.WriteAllText(data & "RTE_DIAG.dat", "Home|12|||")
            poll.Start()
            DefaultMain.Main()
        Finally
            poll.Dispose()
            Directory.SetCurrentDirectory(started)
        End Try

        Assert.True(splashSeen)
        Assert.True(watch.Elapsed.TotalSeconds < 20)
        Assert.Equal(New Drawing.Size(16, 16), mainIcon)
        Assert.Equal(2, mainRoutes)
        ' On exit a bu folder holds a copy of the route file, and the report wraps each module's
        ' counter block between BEGIN and END lines.
        Assert.True(Directory.Exists(Path.Combine(Folder, data & "bu\")))
        Dim report As String = File.ReadAllText(Path.Combine(Folder, data & "main_ProcCnt.txt"))
        Assert.StartsWith("BEGIN REPORT", report)
        Assert.Contains("Counter from CommonTasks Module", report)
        Assert.Contains("Counter from Route Module", report)
        Assert.Contains("Counter from MilesPerGallon Module", report)
        Assert.EndsWith("END REPORT", report)
        Assert.Equal(counter + 1, CDbl(GetSetting("Jalveto", "Dr_Gas_Mileage", "Counter", "0")))
        Assert.Equal("Home|12|||", File.ReadAllText(Path.Combine(Folder, data & "bu\RTE_DIAG.dat")))
    End Sub
End Class

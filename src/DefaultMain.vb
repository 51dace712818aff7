''' <summary>
''' Runs the program from start to finish. It builds per-user data and backup folders, raises a run
''' counter kept in saved settings, and points Route and MilesPerGallon at their data and backup
''' files. It then shows a splash dialog, loads both data sets and shows the main form modally. Once
''' that form closes, it writes a procedure-counter report, stores the settings and copies each
''' existing data file to the backup folder. LoadProgramData must run before LoadFileLocations,
''' because every file path is built from PROGRAM's directories.
''' </summary>
Module DefaultMain

    Public Const APP_NAME As String = "Jalveto"
    Public Const SEC_NAME As String = "Dr_Gas_Mileage"
    Public Const REC_DIV As String = "|"

    Public Structure ProgramData
        Public Const ID As String = "Dr_Gas_Mileage"
        Public File_ProcedureCounter As String
        Public Directory As String
        Public BackupDirectory As String
        Public OutputFile As String
        Public InitialRun_Date As String
        Public LastRun_Date As String
        Public Counter As Double
    End Structure
    ''' <summary>
    ''' Shared module state: LoadProgramData fills it, and the file-location, report and save steps
    ''' read it.
    ''' </summary>
    Public PROGRAM As ProgramData


    <STAThread()> _
    Sub Main()
        LoadProgramData()
        LoadFileLocations()

        Dim mainForm As frmMain
        Dim splashForm As New frmSplash

        splashForm.ShowDialog()

        ' Data loads only after the splash dialog has closed, and before the main form is built.
        LoadData()


        mainForm = New frmMain
        mainForm.ShowDialog()

        ' These run only after ShowDialog returns, so they happen once, when the main form closes.
        WriteProcedureCounters()
        SaveData()
        BackupData()

    End Sub

    Sub LoadData()
        Route.LoadData(False)
        MilesPerGallon.LoadData(False)

    End Sub


    Sub LoadProgramData()
        Dim user_name As String = CommonTasks.OSLoginUserName()

        PROGRAM.Directory = _
           "C:\Documents and Settings\" + user_name + _
          "\My Documents\Jalveto-data\Dr_Gas_Mileage\"
        PROGRAM.BackupDirectory = _
           "C:\Documents and Settings\" + user_name + _
          "\My Documents\Jalveto-data\Dr_Gas_Mileage\bu\"
        PROGRAM.File_ProcedureCounter = PROGRAM.Directory + "main_ProcCnt.txt"
        ' Today's date is used only when no setting exists yet, and SaveData stores it, so the
        ' first run's date is kept for later runs.
        PROGRAM.InitialRun_Date = GetSetting(APP_NAME, SEC_NAME, _
          "InitialRun_Date", CStr(Date.Today))
        PROGRAM.OutputFile = PROGRAM.Directory + "-BackupReport.txt"
        PROGRAM.LastRun_Date = CStr(Date.Today)
        ' The counter defaults to 0 and is incremented, so a first run gives 1 and a tenth run
        ' gives 10.
        PROGRAM.Counter = CDbl(GetSetting(APP_NAME, SEC_NAME, _
           "Counter", CStr(0)))
        PROGRAM.Counter = PROGRAM.Counter + 1

        ' Creating both folders up front gives the later saves and backup copies somewhere to
        ' write.
        If Not CommonTasks.DirectoryExists(PROGRAM.Directory) Then
            CommonTasks.CreateDirectory(PROGRAM.Directory)
        End If
        If Not CommonTasks.DirectoryExists(PROGRAM.BackupDirectory) Then
            CommonTasks.CreateDirectory(PROGRAM.BackupDirectory)
        End If
    End Sub

    Sub LoadFileLocations()
        Route.RTE_DIAG.File_01 = PROGRAM.Directory & "RTE_DIAG.dat"
        Route.RTE_DIAG.FileBackup = PROGRAM.BackupDirectory + "RTE_DIAG.dat"

        MilesPerGallon.MPG_DIAG.File_01 = PROGRAM.Directory & "MPG_DIAG.dat"
        MilesPerGallon.MPG_DIAG.FileBackup = PROGRAM.BackupDirectory + "MPG_DIAG.dat"

    End Sub


    Sub BackupData()
        ' On a first run there may be no data file yet, so its copy is skipped.
        If CommonTasks.FileExists(Route.RTE_DIAG.File_01) = True Then
            CommonTasks.FileCopy(Route.RTE_DIAG.File_01, Route.RTE_DIAG.FileBackup)
        End If
        If CommonTasks.FileExists(MilesPerGallon.MPG_DIAG.File_01) = True Then
            CommonTasks.FileCopy(MilesPerGallon.MPG_DIAG.File_01, MilesPerGallon.MPG_DIAG.FileBackup)
        End If
    End Sub

    Sub SaveData()
        SaveSetting(APP_NAME, SEC_NAME, "InitialRun_Date", PROGRAM.InitialRun_Date)
        SaveSetting(APP_NAME, SEC_NAME, "Counter", CStr(PROGRAM.Counter))
    End Sub


    Sub WriteProcedureCounters()
        Dim o_output As String

        ' The report opens with BEGIN REPORT and two dot lines, takes each module's counter text
        ' in turn, and then closes with dot lines and END REPORT.
        o_output = "BEGIN REPORT" + CommonTasks.rsvNL(1) + "." + CommonTasks.rsvNL(1) + "."

        o_output = o_output + CommonTasks.WriteCounters()

        o_output = o_output + Route.WriteCounters()
        o_output = o_output + MilesPerGallon.WriteCounters()
        o_output = o_output + "." + CommonTasks.rsvNL(1) + "." + CommonTasks.rsvNL(1) + "END REPORT"

        CommonTasks.Save_DataTextFile(PROGRAM.File_ProcedureCounter, o_output)

    End Sub


    Function GLOBALTESTINGPROC() As Object
    End Function

End Module

''' <summary>
''' Tests the shared field helpers and the route and vehicle data modules against files in the fresh
''' folder that DataFiles makes for each test. Each record is five fields: a name, a value and three
''' empty ones. A divider joins the records, so LoadData and SaveData round-trip exact strings.
''' </summary>
Public Class CommonTasksTests
    Inherits DataFiles

    <Fact>
    Public Sub Fields_KeepEmptyFieldsAndTheLastOne_AndAnEmptyBufferHasNone()
        ' Nine dividers make ten fields, which is two records of five with the trailing empty
        ' fields counted.
        Assert.Equal(10.0, CommonTasks.Get_FieldCount("A|30||||B|25|||"))
        Assert.Equal(0.0, CommonTasks.Get_FieldCount(""))

        ' InStr finds the divider at 2 and leaves "|30", then finds it at 1, so Left takes nothing
        ' and leaves "30", then finds none, so the rest is returned and the buffer is emptied.
        CommonTasks.Sequential_Get_Field_String = "A||30"
        Assert.Equal("A", CommonTasks.Sequential_Get_Field())
        Assert.Equal("", CommonTasks.Sequential_Get_Field())
        Assert.Equal("30", CommonTasks.Sequential_Get_Field())
    End Sub

    <Fact>
    Public Sub Read_DataTextFile_OfAnAbsentFile_IsEmpty()
        Assert.Equal("", CommonTasks.Read_DataTextFile(Path.Combine(Folder, "none.dat")))
    End Sub
End Class

Public Class DataModuleTests
    Inherits DataFiles

    <Fact>
    Public Sub Route_SaveThenLoad_RoundTripsInTheFiveFieldLayout()
        ' Record 2 is set by hand after one record is loaded, so SaveData is expected to write
        ' every record up to UBound, counting from 1.
        File.WriteAllText(Route.RTE_DIAG.File_01, "Home|12|||")
        Route.LoadData()
        Route.RTE_DIAG.UBound = 2
        Route.RTED(2).Name = "Work"
        Route.RTED(2).Miles = "30"
        Route.SaveData()
        Assert.Equal("Home|12||||Work|30|||", File.ReadAllText(Route.RTE_DIAG.File_01))

        Route.LoadData()
        Assert.Equal(2.0, Route.RTE_DIAG.UBound)
        Assert.Equal("Work", Route.RTED(2).Name)
        Assert.Equal("30", Route.RTED(2).Miles)
    End Sub

    <Fact>
    Public Sub MilesPerGallon_SaveThenLoad_RoundTripsFromTheBackupFile()
        ' LoadData(True) reads the backup file, while SaveData writes to File_01.
        File.WriteAllText(MilesPerGallon.MPG_DIAG.FileBackup, "A|30||||B|25|||")
        MilesPerGallon.LoadData(True)
        Assert.Equal(2.0, MilesPerGallon.MPG_DIAG.UBound)
        Assert.Equal("B", MilesPerGallon.MPGD(2).Vehicle)
        Assert.Equal("25", MilesPerGallon.MPGD(2).Value)

        MilesPerGallon.SaveData()
        Assert.Equal("A|30||||B|25|||", File.ReadAllText(MilesPerGallon.MPG_DIAG.File_01))
    End Sub

    <Fact>
    Public Sub DeleteRecord_ShiftsLaterRecordsDown()
        File.WriteAllText(Route.RTE_DIAG.File_01, "A|1||||B|2||||C|3|||")
        Route.LoadData()
        ' Deleting record 1 of three moves B and C down to slots 1 and 2 and lowers UBound to 2.
        Route.DeleteRecord(1)
        Assert.Equal(2.0, Route.RTE_DIAG.UBound)
        Assert.Equal("B", Route.RTED(1).Name)
        Assert.Equal("3", Route.RTED(2).Miles)

        File.WriteAllText(MilesPerGallon.MPG_DIAG.File_01, "A|30||||B|25|||")
        MilesPerGallon.LoadData()
        MilesPerGallon.DeleteRecord(2)
        Assert.Equal(1.0, MilesPerGallon.MPG_DIAG.UBound)
        Assert.Equal("A", MilesPerGallon.MPGD(1).Vehicle)
    End Sub

    <Fact>
    Public Sub DeleteData_BlocksSaving_UntilSaveNewDataDeletesTheFile()
        File.WriteAllText(Route.RTE_DIAG.File_01, "A|1|||")
        File.WriteAllText(MilesPerGallon.MPG_DIAG.File_01, "A|30|||")
        Route.DeleteData()
        MilesPerGallon.DeleteData()
        ' After DeleteData with no arguments, each SaveData only shows a reminder, which the
        ' helper closes, and both files stay as they were.
        Using answers As New Dialogs()
            Route.SaveData()
            MilesPerGallon.SaveData()
            Assert.Equal({"DEVELOPER REMINDER", "DEVELOPER REMINDER"}, answers.Titles)
        End Using
        Assert.Equal("A|1|||", File.ReadAllText(Route.RTE_DIAG.File_01))
        Assert.Equal("A|30|||", File.ReadAllText(MilesPerGallon.MPG_DIAG.File_01))

        ' With a second argument of True the files are deleted, and the next save writes an empty
        ' file.
        Route.DeleteData(False, True)
        MilesPerGallon.DeleteData(False, True)
        Assert.False(File.Exists(Route.RTE_DIAG.File_01))
        Assert.False(File.Exists(MilesPerGallon.MPG_DIAG.File_01))
        Route.SaveData()
        Assert.Equal("", File.ReadAllText(Route.RTE_DIAG.File_01))
    End Sub
End Class

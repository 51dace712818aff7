''' <summary>
''' Keeps a table of mileage records, each holding a vehicle text and a value text, in the public
''' array MPGD, with slots 1 to MPG_DIAG.UBound in use. LoadData fills the table from a
''' pipe-delimited text file where each record takes five fields: the two data fields, then empty
''' fillers. SaveData writes the table back in that same layout. DeleteData and DeleteRecord change
''' the table, and DeleteData also sets the ExecuteSave flag that controls whether SaveData runs at
''' all. Each public procedure except InitializeData and WriteCounters bumps a call counter, and
''' WriteCounters reports those counters.
''' </summary>
Module MilesPerGallon

    Enum BackupTypes
        Replicate
        Add
    End Enum

    Structure MilesPerGallonCounter
        Dim LoadData As Double
        Dim SaveData As Double
        Dim DeleteData As Double
        Dim DeleteRecord As Double
        Dim Buffer As String
    End Structure
    Public Counter As MilesPerGallonCounter

    Structure MilesPerGallonData
        Dim Vehicle As String
        Dim Value As String
    End Structure
    ''' <summary>
    ''' The array starts with 100 slots (0 to UBoundMax), but LoadData re-sizes it on every call, so
    ''' that starting size holds only until the first load.
    ''' </summary>
    Public MPGD(MilesPerGallonDiagnostics.UBoundMax) As MilesPerGallonData

    Structure MilesPerGallonDiagnostics
        Dim File_01 As String
        Dim FileBackup As String
        Dim Buffer As String
        Dim Index As Double
        Dim LBound As Double
        Dim UBound As Double
        Dim ProgBarLoadData As String
        Dim ProgBarSaveData As String
        Const LastDataField As Double = 2
        ''' <summary>
        ''' Fields per record in the file: positions 1 and 2 carry data, and positions 3 up to this
        ''' value are empty fillers that LoadData skips and SaveData writes back.
        ''' </summary>
        Const LastFillerField As Double = 5
        Const UBoundMax As Double = 99
    End Structure
    Public MPG_DIAG As MilesPerGallonDiagnostics

    Public BackupType As Integer
    Public Sub InitializeData(ByVal NewRecord As Boolean, Optional ByVal Index As Integer = 0)

    End Sub
    Public Sub LoadData(Optional ByVal BackupFile As Boolean = False)
        Counter.LoadData += 1
        If Not BackupFile Then
            MPG_DIAG.Buffer = Read_DataTextFile(MPG_DIAG.File_01)
        Else
            MPG_DIAG.Buffer = Read_DataTextFile(MPG_DIAG.FileBackup)
        End If
        Dim C As Double
        ' The whole buffer is split into Bound fields, which are read one at a time. DataArray is
        ' sized 0 to Bound and filled from index 1.
        Dim Bound As Double = Get_FieldCount(MPG_DIAG.Buffer)
        Dim FieldCount As Double
        Dim DataArray(Bound) As String
        ' With 10 fields, this sizes MPGD to CInt(10 / 5) + 9999 = 10001, so 10002 slots, which is
        ' far more than the records read.
        ReDim MPGD(CInt(Bound / MilesPerGallonDiagnostics.LastFillerField) + 9999)
        MPG_DIAG.LBound = 1
        MPG_DIAG.UBound = 0
        Sequential_Get_Field_String = MPG_DIAG.Buffer
        For C = 1 To Bound
            DataArray(C) = Sequential_Get_Field()
            FieldCount += 1
            ' The record count goes up only when a record starts and its first field has text. A
            ' record with an empty first field is written into the slot already in use, which is
            ' slot 0 if no record has been read yet.
            If FieldCount = 1 And DataArray(C) <> String.Empty Then MPG_DIAG.UBound += 1
            With MPGD(MPG_DIAG.UBound)
                Select Case FieldCount
                    Case 1 : .Vehicle = DataArray(C)
                    Case 2 : .Value = DataArray(C)
                    ' On the fifth field the position resets to 0, so the next field read starts a
                    ' new record.
                    Case MilesPerGallonDiagnostics.LastFillerField : FieldCount = 0
                End Select
            End With
        Next C
    End Sub
    Public ExecuteSave As Boolean = True
    Public Sub SaveData(Optional ByVal BackupFile As Boolean = False)
        Counter.SaveData += 1
        ' ExecuteSave is False after DeleteData is called without SaveNewData, so the file stays
        ' untouched until DeleteData(…, True) sets the flag again.
        If Not ExecuteSave Then
            MsgBox("Save not executed from procedure MilesPerGallon.SaveData." & rsvNL(2) & _
                   "Because" & rsvTab(2) & "MilesPerGallon.DeleteData.SaveNewData = False" & rsvNL(1) & _
                   "Explanation" & rsvTab(1) & "Application assumes you don't want to save over existing data!", _
                   MsgBoxStyle.Critical, "DEVELOPER REMINDER")
            Exit Sub
        End If
        MPG_DIAG.Buffer = String.Empty
        Dim A, B As Double
        ' LBound becomes 1 only in LoadData. Before any load it is 0, so slot 0 is written as
        ' well. Two records give "A|a||||B|b|||".
        For A = MPG_DIAG.LBound To MPG_DIAG.UBound
            MPG_DIAG.Buffer += MPGD(A).Vehicle & "|"
            MPG_DIAG.Buffer += MPGD(A).Value
            For B = 3 To MilesPerGallonDiagnostics.LastFillerField
                MPG_DIAG.Buffer += "|"
            Next B
            ' Records are joined by a single pipe, with no pipe after the last one, so the field
            ' count stays a multiple of five.
            If A < MPG_DIAG.UBound Then MPG_DIAG.Buffer += "|"
        Next A
        If Not BackupFile Then
            Save_DataTextFile(MPG_DIAG.File_01, MPG_DIAG.Buffer)
        Else
            Save_DataTextFile(MPG_DIAG.FileBackup, MPG_DIAG.Buffer)
        End If
    End Sub
    Public Sub DeleteData(Optional ByVal BackupFile As Boolean = False, Optional ByVal SaveNewData As Boolean = False)
        Counter.DeleteData += 1
        ' The caller's SaveNewData choice carries over to every later SaveData call.
        ExecuteSave = SaveNewData
        If SaveNewData = True Then
            If Not BackupFile Then
                DeleteFile(MPG_DIAG.File_01)
            Else
                DeleteFile(MPG_DIAG.FileBackup)
            End If
        End If
        ' Only the record count is reset, and the old values stay in MPGD until they are
        ' overwritten.
        MPG_DIAG.UBound = 0
    End Sub
    Public Sub DeleteRecord(ByVal RecordIndex As Double)
        Counter.DeleteRecord += 1
        ' With UBound 3, removing record 1 copies 2 into 1 and 3 into 2, and then UBound becomes
        ' 2. Removing the last record only shrinks the count.
        If Not RecordIndex = MPG_DIAG.UBound Then
            Dim A As Double
            For A = RecordIndex To MPG_DIAG.UBound - 1
                MPGD(A).Vehicle = MPGD(A + 1).Vehicle
                MPGD(A).Value = MPGD(A + 1).Value
            Next A
        End If
        MPG_DIAG.UBound -= 1
    End Sub
    Public Function WriteCounters() As String
        ' The report is built in Counter.Buffer and returned. The Double counters are turned into
        ' text by concatenation.
        Counter.Buffer = rsvNL(1)
        Counter.Buffer += "===============================" & rsvNL(1)
        Counter.Buffer += "Counter from MilesPerGallon Module" & rsvNL(1)
        Counter.Buffer += "-------------------------------" & rsvNL(2)
        Counter.Buffer += "LoadData.................. " & Counter.LoadData & rsvNL(1)
        Counter.Buffer += "SaveData.................. " & Counter.SaveData & rsvNL(1)
        Counter.Buffer += "DeleteData................ " & Counter.DeleteData & rsvNL(1)
        Counter.Buffer += "DeleteRecord.............. " & Counter.DeleteRecord & rsvNL(1)
        Return Counter.Buffer
    End Function

End Module

''' <summary>
''' Keeps a table of route records, each holding a name and a miles text, in the public array RTED,
''' with slots 1 to RTE_DIAG.UBound in use. LoadData reads a pipe-delimited text file, which is
''' either the main file or the backup, where each record takes five fields: two data fields and
''' then empty fillers. SaveData writes the table back in the same layout. DeleteData empties the
''' table, may delete the file, and sets ExecuteSave, which lets later saves run or makes them stop
''' with a message. DeleteRecord closes gaps by shifting records down. Each of these four calls is
''' counted for WriteCounters.
''' </summary>
Module Route

    Enum BackupTypes
        Replicate
        Add
    End Enum

    Structure RouteCounter
        Dim LoadData As Double
        Dim SaveData As Double
        Dim DeleteData As Double
        Dim DeleteRecord As Double
        Dim Buffer As String
    End Structure
    Public Counter As RouteCounter

    Structure RouteData
        Dim Name As String
        Dim Miles As String
    End Structure
    ''' <summary>
    ''' The starting 100 slots are replaced by LoadData's ReDim. Slot 0 only gets data when a record
    ''' with a blank name comes before any named record.
    ''' </summary>
    Public RTED(RouteDiagnostics.UBoundMax) As RouteData

    Structure RouteDiagnostics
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
        ''' Each record in the file has this many fields. Only the first two hold data, and the rest
        ''' are empty padding.
        ''' </summary>
        Const LastFillerField As Double = 5
        Const UBoundMax As Double = 99
    End Structure
    Public RTE_DIAG As RouteDiagnostics

    Public BackupType As Integer
    Public Sub InitializeData(ByVal NewRecord As Boolean, Optional ByVal Index As Integer = 0)

    End Sub
    Public Sub LoadData(Optional ByVal BackupFile As Boolean = False)
        Counter.LoadData += 1
        If Not BackupFile Then
            RTE_DIAG.Buffer = Read_DataTextFile(RTE_DIAG.File_01)
        Else
            RTE_DIAG.Buffer = Read_DataTextFile(RTE_DIAG.FileBackup)
        End If
        Dim C As Double
        ' DataArray runs from 0 to Bound, and only indexes 1 to Bound are filled from the
        ' sequential reader.
        Dim Bound As Double = Get_FieldCount(RTE_DIAG.Buffer)
        Dim FieldCount As Double
        Dim DataArray(Bound) As String
        ' For 25 fields this gives CInt(25 / 5) + 9999 = 10004 as the upper bound.
        ReDim RTED(CInt(Bound / RouteDiagnostics.LastFillerField) + 9999)
        RTE_DIAG.LBound = 1
        RTE_DIAG.UBound = 0
        Sequential_Get_Field_String = RTE_DIAG.Buffer
        For C = 1 To Bound
            DataArray(C) = Sequential_Get_Field()
            FieldCount += 1
            ' A new slot is taken only when a name field has text. A blank name makes the rest of
            ' that record overwrite the current slot.
            If FieldCount = 1 And DataArray(C) <> String.Empty Then RTE_DIAG.UBound += 1
            With RTED(RTE_DIAG.UBound)
                Select Case FieldCount
                    Case 1 : .Name = DataArray(C)
                    Case 2 : .Miles = DataArray(C)
                    ' After the fifth field the position goes back to 0, which lines the next
                    ' field up as a name.
                    Case RouteDiagnostics.LastFillerField : FieldCount = 0
                End Select
            End With
        Next C
    End Sub
    Public ExecuteSave As Boolean = True
    Public Sub SaveData(Optional ByVal BackupFile As Boolean = False)
        Counter.SaveData += 1
        ' Once DeleteData has run with SaveNewData False, every save is refused with this message
        ' until DeleteData is called again with True.
        If Not ExecuteSave Then
            MsgBox("Save not executed from procedure Route.SaveData." & rsvNL(2) & _
                   "Because" & rsvTab(2) & "Route.DeleteData.SaveNewData = False" & rsvNL(1) & _
                   "Explanation" & rsvTab(1) & "Application assumes you don't want to save over existing data!", _
                   MsgBoxStyle.Critical, "DEVELOPER REMINDER")
            Exit Sub
        End If
        RTE_DIAG.Buffer = String.Empty
        Dim A, B As Double
        ' For routes X (12) and Y (7), the buffer becomes "X|12||||Y|7|||". The range starts at 0
        ' if LoadData has never set LBound to 1.
        For A = RTE_DIAG.LBound To RTE_DIAG.UBound
            RTE_DIAG.Buffer += RTED(A).Name & "|"
            RTE_DIAG.Buffer += RTED(A).Miles
            For B = 3 To RouteDiagnostics.LastFillerField
                RTE_DIAG.Buffer += "|"
            Next B
            ' Adding a separator only between records keeps each record at exactly five fields.
            If A < RTE_DIAG.UBound Then RTE_DIAG.Buffer += "|"
        Next A
        If Not BackupFile Then
            Save_DataTextFile(RTE_DIAG.File_01, RTE_DIAG.Buffer)
        Else
            Save_DataTextFile(RTE_DIAG.FileBackup, RTE_DIAG.Buffer)
        End If
    End Sub
    Public Sub DeleteData(Optional ByVal BackupFile As Boolean = False, Optional ByVal SaveNewData As Boolean = False)
        Counter.DeleteData += 1
        ' The flag is left as chosen here and is read by each later SaveData call.
        ExecuteSave = SaveNewData
        If SaveNewData = True Then
            If Not BackupFile Then
                DeleteFile(RTE_DIAG.File_01)
            Else
                DeleteFile(RTE_DIAG.FileBackup)
            End If
        End If
        ' Setting the count to 0 hides the old records without clearing them from RTED.
        RTE_DIAG.UBound = 0
    End Sub
    Public Sub DeleteRecord(ByVal RecordIndex As Double)
        Counter.DeleteRecord += 1
        ' Deleting record 2 of 4 copies 3 into 2 and 4 into 3, and the count then drops to 3.
        If Not RecordIndex = RTE_DIAG.UBound Then
            Dim A As Double
            For A = RecordIndex To RTE_DIAG.UBound - 1
                RTED(A).Name = RTED(A + 1).Name
                RTED(A).Miles = RTED(A + 1).Miles
            Next A
        End If
        RTE_DIAG.UBound -= 1
    End Sub
    Public Function WriteCounters() As String
        ' The report is rebuilt on each call, so it always shows the current totals.
        Counter.Buffer = rsvNL(1)
        Counter.Buffer += "===============================" & rsvNL(1)
        Counter.Buffer += "Counter from Route Module" & rsvNL(1)
        Counter.Buffer += "-------------------------------" & rsvNL(2)
        Counter.Buffer += "LoadData.................. " & Counter.LoadData & rsvNL(1)
        Counter.Buffer += "SaveData.................. " & Counter.SaveData & rsvNL(1)
        Counter.Buffer += "DeleteData................ " & Counter.DeleteData & rsvNL(1)
        Counter.Buffer += "DeleteRecord.............. " & Counter.DeleteRecord & rsvNL(1)
        Return Counter.Buffer
    End Function

End Module

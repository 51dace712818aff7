''' <summary>
''' File, field and text helpers shared by the data modules and the forms.
''' </summary>
Module CommonTasks

    Structure CommonTasksCounter
        Dim Read_DataTextFile As Double
        Dim Save_DataTextFile As Double
        Dim FileCopy As Double
        Dim DeleteFile As Double
        Dim Buffer As String
    End Structure
    Public Counter As CommonTasksCounter

    ''' <summary>
    ''' The text that Sequential_Get_Field reads from. Each call removes the field it returns.
    ''' </summary>
    Public Sequential_Get_Field_String As String

    Public Function OSLoginUserName() As String
        Return Environment.UserName
    End Function

    Public Function DirectoryExists(ByVal Path As String) As Boolean
        Return IO.Directory.Exists(Path)
    End Function

    Public Sub CreateDirectory(ByVal Path As String)
        IO.Directory.CreateDirectory(Path)
    End Sub

    Public Function FileExists(ByVal Path As String) As Boolean
        Return IO.File.Exists(Path)
    End Function

    ''' <summary>
    ''' Replaces any earlier copy at Destination.
    ''' </summary>
    Public Sub FileCopy(ByVal Source As String, ByVal Destination As String)
        Counter.FileCopy += 1
        IO.File.Copy(Source, Destination, True)
    End Sub

    Public Sub DeleteFile(ByVal Path As String)
        Counter.DeleteFile += 1
        IO.File.Delete(Path)
    End Sub

    ''' <summary>
    ''' The whole text of the file, or an empty string when there is no file yet.
    ''' </summary>
    Public Function Read_DataTextFile(ByVal Path As String) As String
        Counter.Read_DataTextFile += 1
        If Not FileExists(Path) Then Return String.Empty
        Return IO.File.ReadAllText(Path)
    End Function

    Public Sub Save_DataTextFile(ByVal Path As String, ByVal Text As String)
        Counter.Save_DataTextFile += 1
        IO.File.WriteAllText(Path, Text)
    End Sub

    ''' <summary>
    ''' Fields are split on REC_DIV, so "A|30||||B|25|||" holds ten. An empty buffer holds none.
    ''' </summary>
    Public Function Get_FieldCount(ByVal Buffer As String) As Double
        If Buffer = String.Empty Then Return 0
        Return Split(Buffer, DefaultMain.REC_DIV).Length
    End Function

    ''' <summary>
    ''' Returns the next field of Sequential_Get_Field_String, which may be empty, and removes it
    ''' with its divider. The last field has no divider after it.
    ''' </summary>
    Public Function Sequential_Get_Field() As String
        Dim Field As String
        Dim Position As Integer = InStr(Sequential_Get_Field_String, DefaultMain.REC_DIV)
        If Position = 0 Then
            Field = Sequential_Get_Field_String
            Sequential_Get_Field_String = String.Empty
        Else
            Field = Left(Sequential_Get_Field_String, Position - 1)
            Sequential_Get_Field_String = Mid(Sequential_Get_Field_String, Position + Len(DefaultMain.REC_DIV))
        End If
        Return Field
    End Function

    Public Function rsvNL(ByVal Count As Integer) As String
        Dim Text As String = String.Empty
        Dim A As Integer
        For A = 1 To Count
            Text += vbCrLf
        Next A
        Return Text
    End Function

    Public Function rsvTab(ByVal Count As Integer) As String
        Return StrDup(Count, vbTab)
    End Function

    ''' <summary>
    ''' Focuses the box and selects all its text, so the next keystroke replaces it.
    ''' </summary>
    Public Sub Textbox_HighlightText(ByVal Box As TextBox)
        Box.Focus()
        Box.SelectAll()
    End Sub

    Public Function WriteCounters() As String
        Counter.Buffer = rsvNL(1)
        Counter.Buffer += "===============================" & rsvNL(1)
        Counter.Buffer += "Counter from CommonTasks Module" & rsvNL(1)
        Counter.Buffer += "-------------------------------" & rsvNL(2)
        Counter.Buffer += "Read_DataTextFile......... " & Counter.Read_DataTextFile & rsvNL(1)
        Counter.Buffer += "Save_DataTextFile......... " & Counter.Save_DataTextFile & rsvNL(1)
        Counter.Buffer += "FileCopy.................. " & Counter.FileCopy & rsvNL(1)
        Counter.Buffer += "DeleteFile................ " & Counter.DeleteFile & rsvNL(1)
        Return Counter.Buffer
    End Function

End Module

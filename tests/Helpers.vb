<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Points the route and vehicle files at a fresh folder, and lets saving run, for each test.
''' </summary>
Public MustInherit Class DataFiles
    Implements IDisposable

    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Protected Sub New()
        Directory.CreateDirectory(Folder)
        Route.RTE_DIAG.File_01 = Path.Combine(Folder, "RTE_DIAG.dat")
        Route.RTE_DIAG.FileBackup = Path.Combine(Folder, "RTE_DIAG.bu")
        MilesPerGallon.MPG_DIAG.File_01 = Path.Combine(Folder, "MPG_DIAG.dat")
        MilesPerGallon.MPG_DIAG.FileBackup = Path.Combine(Folder, "MPG_DIAG.bu")
        Route.ExecuteSave = True
        MilesPerGallon.ExecuteSave = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Folder, True)
    End Sub

    Protected Shared Sub Setting(ByVal Key As String, ByVal Value As String)
        SaveSetting("Jalveto", "Dr_Gas_Mileage", Key, Value)
    End Sub

    Protected Shared Function Setting(ByVal Key As String) As String
        Return GetSetting("Jalveto", "Dr_Gas_Mileage", Key, "")
    End Function

    ''' <summary>
    ''' Raises the link's LinkClicked event, as a click on it does.
    ''' </summary>
    Protected Shared Sub Click(ByVal Link As LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(Link, New Object() {New LinkLabelLinkClickedEventArgs(Link.Links(0))})
    End Sub
End Class

''' <summary>
''' Answers the modal dialogs that open while it lives: an InputBox takes the next reply (Nothing
''' cancels it), any other dialog is closed with OK. Titles lists each dialog answered.
''' </summary>
Friend NotInheritable Class Dialogs
    Implements IDisposable

    Public ReadOnly Titles As New List(Of String)
    Private ReadOnly Replies As Queue(Of String)
    Private ReadOnly Answered As New HashSet(Of Form)
    Private WithEvents Poll As New Timer With {.Interval = 50}

    Public Sub New(ByVal ParamArray Replies() As String)
        Me.Replies = New Queue(Of String)(Replies)
        Poll.Start()
    End Sub

    Private Sub Poll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Poll.Tick
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
            If Not Answered.Add(dialog) Then Continue For
            Titles.Add(dialog.Text)
            Dim box As TextBox = dialog.Controls.OfType(Of TextBox)().FirstOrDefault()
            If box IsNot Nothing Then
                Dim reply As String = Replies.Dequeue()
                If reply Is Nothing Then dialog.DialogResult = DialogResult.Cancel : Continue For
                box.Text = reply
            End If
            dialog.DialogResult = DialogResult.OK
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Poll.Dispose()
    End Sub
End Class

''' <summary>
''' Opens the dialogs modally (under Xvfb on Linux) with a start folder; a timer on the dialog's
''' message loop presses its buttons, and the returned path is checked.
''' </summary>
Public Class DialogsTests
    Implements IDisposable

    Private ReadOnly _dir As DirectoryInfo

    Public Sub New()
        _dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "dlgtest_" & Guid.NewGuid().ToString("N")))
        File.WriteAllText(Path.Combine(_dir.FullName, "a.txt"), "a")
        File.WriteAllText(Path.Combine(_dir.FullName, "b.csv"), "b")
        _dir.CreateSubdirectory("sub")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _dir.Delete(True)
    End Sub

    ''' <summary>
    ''' Runs show() while a timer hands the open dialog to each step in turn.
    ''' </summary>
    Private Shared Function RunDialog(Of T)(show As Func(Of T), ParamArray steps As Action(Of Form)()) As T
        Dim index As Integer = 0
        Using timer As New Timer With {.Interval = 300}
            AddHandler timer.Tick,
                Sub()
                    Dim dlg As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault()
                    If dlg Is Nothing Then Return
                    ' A dialog still open after the last step is closed, so a failing test ends.
                    If index >= steps.Length Then
                        dlg.Close()
                        Return
                    End If
                    steps(index)(dlg)
                    index += 1
                End Sub
            timer.Start()
            Return show()
        End Using
    End Function

    Private Shared Sub Accept(dlg As Form)
        DirectCast(dlg.AcceptButton, Button).PerformClick()
    End Sub

    Private Shared Sub Cancel(dlg As Form)
        DirectCast(dlg.CancelButton, Button).PerformClick()
    End Sub

    <Fact>
    Public Sub FileForOpening_ReturnsProposedFileInStartFolder()
        Dim result = RunDialog(Function() Renlarex.Shared.Dialogs.Dialogs.GetFileForOpening(Nothing, Nothing, "Text (*.txt)|*.txt", 1, _dir, "a.txt"), AddressOf Accept)
        Assert.Equal(Path.Combine(_dir.FullName, "a.txt"), result.FullName)
    End Sub

    <Fact>
    Public Sub FileForOpening_MissingFileKeepsDialogOpen_CancelReturnsNothing()
        Dim result = RunDialog(Function() Renlarex.Shared.Dialogs.Dialogs.GetFileForOpening(Nothing, "t", "", 0, _dir, "missing.txt"), AddressOf Accept, AddressOf Cancel)
        Assert.Null(result)
    End Sub

    <Fact>
    Public Sub FilesForOpening_ReturnsAllQuotedNames()
        Dim result = RunDialog(Function() Renlarex.Shared.Dialogs.Dialogs.GetFilesForOpening(Nothing, "t", "Alle|*.txt;*.csv", 1, _dir, """a.txt"" ""b.csv"""), AddressOf Accept)
        Assert.Equal({"a.txt", "b.csv"}, result.Select(Function(f) f.Name).ToArray())
    End Sub

    <Fact>
    Public Sub FileForSaving_AddsDefaultExtension()
        Dim result = RunDialog(Function() Renlarex.Shared.Dialogs.Dialogs.GetFileForSaving(Nothing, "", "CSV|*.csv", 1, _dir, "report", "csv"), AddressOf Accept)
        Assert.Equal(Path.Combine(_dir.FullName, "report.csv"), result.FullName)
    End Sub

    <Fact>
    Public Sub Drive_NoShare_ThrowsArgumentException_EvenWithBracesInPath()
        ' The error is logged before it is thrown; braces in its text must not break the logging.
        Dim dir As New DirectoryInfo(Path.Combine(_dir.FullName, "a{0}b"))
        Assert.Throws(Of ArgumentException)(Function() New Renlarex.Shared.Dialogs.Drive(dir))
    End Sub

    <Fact>
    Public Sub Directory_ReturnsStartFolder()
        Dim start As String = Path.Combine(_dir.FullName, "sub")
        Dim result = RunDialog(Function() Renlarex.Shared.Dialogs.Dialogs.GetDirectory(Nothing, "", "Ordner", start), AddressOf Accept)
        Assert.Equal(start, result.FullName.TrimEnd(Path.DirectorySeparatorChar))
    End Sub
End Class

''' <summary>
''' Opens the dialogs modally (under Xvfb on Linux) with a start folder; a timer on the dialog's
''' message loop presses its buttons, and the returned path is checked.
''' </summary>
Public Class DialogsTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own temp folder holding a.txt, b.csv and sub, since xUnit builds a new
    ''' instance per test. Dispose removes the folder with all its contents.
    ''' </summary>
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
        ' Counts the steps already run. Only the Tick handler, on the UI thread, reads or changes
        ' it.
        Dim index As Integer = 0
        ' The Forms timer ticks on the message loop the modal dialog runs, so the handler fires
        ' while show() is blocked. Each tick runs at most one step.
        Using timer As New Timer With {.Interval = 300}
            AddHandler timer.Tick,
                Sub()
                    ' The last open form is taken as the dialog. Before one is shown, the tick
                    ' does nothing and the step waits.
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
        ' Accept on a missing file is expected to leave the dialog open, so the next tick's Cancel
        ' closes it and Nothing comes back.
        Dim result = RunDialog(Function() Renlarex.Shared.Dialogs.Dialogs.GetFileForOpening(Nothing, "t", "", 0, _dir, "missing.txt"), AddressOf Accept, AddressOf Cancel)
        Assert.Null(result)
    End Sub

    <Fact>
    Public Sub FilesForOpening_ReturnsAllQuotedNames()
        ' Two quoted names in one file-name string are expected back as two files, in the order
        ' given.
        Dim result = RunDialog(Function() Renlarex.Shared.Dialogs.Dialogs.GetFilesForOpening(Nothing, "t", "Alle|*.txt;*.csv", 1, _dir, """a.txt"" ""b.csv"""), AddressOf Accept)
        Assert.Equal({"a.txt", "b.csv"}, result.Select(Function(f) f.Name).ToArray())
    End Sub

    <Fact>
    Public Sub FileForSaving_AddsDefaultExtension()
        ' The name has no extension, so csv, the default extension argument, is expected to be
        ' appended.
        Dim result = RunDialog(Function() Renlarex.Shared.Dialogs.Dialogs.GetFileForSaving(Nothing, "", "CSV|*.csv", 1, _dir, "report", "csv"), AddressOf Accept)
        Assert.Equal(Path.Combine(_dir.FullName, "report.csv"), result.FullName)
    End Sub

    <Fact>
    Public Sub SelectingTheComputerAfterAnErrorShowsTheDriveList()
        Dim hidden As Boolean, visible As Boolean, message As String = Nothing
        RunDialog(Function() Renlarex.Shared.Dialogs.Dialogs.GetFileForOpening(Nothing, "", "", 0, _dir, ""),
                  Sub(dlg)
                      ' Controls are found by name through all nested children; (0) throws if the
                      ' dialog has no such control.
                      Dim tree = DirectCast(dlg.Controls.Find("TreeDirectories", True)(0), TreeView)
                      Dim list = dlg.Controls.Find("ListFiles", True)(0)
                      ' A folder removed after the tree read it gives an error when it is opened.
                      tree.SelectedNode.Expand()
                      ' After Expand, the first child node is sub. Deleting that folder before
                      ' selecting the node produces the error, and the file list is expected to be
                      ' hidden.
                      Dim subNode = tree.SelectedNode.Nodes(0)
                      Directory.Delete(Path.Combine(_dir.FullName, "sub"))
                      tree.SelectedNode = subNode
                      hidden = Not list.Visible
                      ' Going back to the first root node, the computer, is expected to show the
                      ' list again and clear the error label.
                      tree.SelectedNode = tree.Nodes(0)
                      visible = list.Visible
                      message = dlg.Controls.Find("LabelError", True)(0).Text
                  End Sub,
                  AddressOf Cancel)
        Assert.True(hidden)
        Assert.True(visible)
        Assert.Equal("", message)
    End Sub

    <Fact>
    Public Sub Drive_NoShare_ThrowsArgumentException_EvenWithBracesInPath()
        ' The error is logged before it is thrown; braces in its text must not break the logging.
        Dim dir As New DirectoryInfo(Path.Combine(_dir.FullName, "a{0}b"))
        ' The constructor is expected to throw ArgumentException for a local folder with no share.
        Assert.Throws(Of ArgumentException)(Function() New Renlarex.Shared.Dialogs.Drive(dir))
    End Sub

    <Fact>
    Public Sub DrivesToExcludeInTheMachineSettingsAreNotListed()
        ' The ERP's machine config file (options/DrivesToExclude) is written here and put back as it was.
        Dim file As String = Renlarex.Settings.OfficeLine.ConfigurationService.GetConfigFileName(True)
        Dim existed As Boolean = IO.File.Exists(file)
        ' Content and write time are kept so the Finally block can put the file back.
        Dim content As String = If(existed, IO.File.ReadAllText(file), Nothing)
        Dim written As Date = If(existed, IO.File.GetLastWriteTime(file), Nothing)
        Dim created As String = Nothing
        Dim folder As String = Path.GetDirectoryName(file)
        ' Walks up to the first existing folder. created ends as the topmost missing folder, so
        ' one recursive delete removes every folder this test makes.
        Do While Not IO.Directory.Exists(folder)
            created = folder
            folder = Path.GetDirectoryName(folder)
        Loop
        Dim drive As String = DriveInfo.GetDrives()(0).Name
        Try
            IO.Directory.CreateDirectory(Path.GetDirectoryName(file))
            ' The drive is written upper-cased, padded with spaces and followed by ";". The assert
            ' expects it to be left out of the collection anyway.
            IO.File.WriteAllText(file, "<?xml version=""1.0""?><configuration><OfficeLine><options><add name=""DrivesToExclude"" value="" " & drive.ToUpper() & "; "" type=""string"" /></options></OfficeLine></configuration>")
            IO.File.SetLastWriteTime(file, New Date(2000, 1, 1))
            Assert.False(New Renlarex.Shared.Dialogs.DriveCollection().Contains(drive))
        Finally
            If existed Then
                IO.File.WriteAllText(file, content)
                IO.File.SetLastWriteTime(file, written)
            Else
                IO.File.Delete(file)
                If created IsNot Nothing Then IO.Directory.Delete(created, True)
            End If
        End Try
    End Sub

    <Fact>
    Public Sub Directory_ReturnsStartFolder()
        Dim start As String = Path.Combine(_dir.FullName, "sub")
        Dim result = RunDialog(Function() Renlarex.Shared.Dialogs.Dialogs.GetDirectory(Nothing, "", "Ordner", start), AddressOf Accept)
        ' Trailing separators are trimmed, since the returned path may end with one.
        Assert.Equal(start, result.FullName.TrimEnd(Path.DirectorySeparatorChar))
    End Sub
End Class

' Orders ListView rows for a file browser by the DriveInfo, DirectoryInfo or FileInfo held in each
' item's Tag. Compare first groups items by kind (untagged, drive, folder, file). It then compares
' items of the same kind on the column chosen by SortColumn, and finally applies SortOrder to the
' whole result. Compare only reads the two properties, so a change to either takes effect on the
' next sort.
Option Strict On
Imports System.Collections

''' <summary>
''' Objekt zum Sortieren der Einträge in einer <see cref="ListView"/>.
''' </summary>
''' 
Public Class ColumnSorter
    Implements IComparer

    ''' <summary>
    ''' Column index: 0 is the name, 1 the last write time, 2 the size; any other value leaves items
    ''' of the same kind equal.
    ''' </summary>
    Private _sortColumn As Integer
    ''' <summary>
    ''' None makes Compare return 0 for every pair.
    ''' </summary>
    Private _sortOrder As SortOrder

    Public Sub New()
        _sortColumn = 0
        _sortOrder = SortOrder.Ascending
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        ' Kind codes are 0 for an untagged or unknown Tag, 1 for a drive, 2 for a folder and 3 for
        ' a file; this numeric order puts drives before folders before files.
        Dim kind1, kind2 As Byte
        Dim result As Integer
        Dim tdir1, tdir2 As IO.DirectoryInfo
        Dim size1, size2 As Long
        Dim drive1, drive2 As IO.DriveInfo
        drive1 = Nothing : drive2 = Nothing : tdir1 = Nothing : tdir2 = Nothing
        Dim file1, file2 As IO.FileInfo
        file1 = Nothing : file2 = Nothing
        Dim li1, li2 As ListViewItem
        li1 = CType(x, ListViewItem) : li2 = CType(y, ListViewItem)

        If li1.Tag IsNot Nothing Then
            If TypeOf li1.Tag Is IO.DriveInfo Then
                drive1 = CType(li1.Tag, IO.DriveInfo) : kind1 = 1
            ElseIf TypeOf li1.Tag Is IO.DirectoryInfo Then
                tdir1 = CType(li1.Tag, IO.DirectoryInfo) : kind1 = 2
            ElseIf TypeOf li1.Tag Is IO.FileInfo Then
                file1 = CType(li1.Tag, IO.FileInfo) : kind1 = 3
            End If
        End If
        If li2.Tag IsNot Nothing Then
            If TypeOf li2.Tag Is IO.DriveInfo Then
                drive2 = CType(li2.Tag, IO.DriveInfo) : kind2 = 1
            ElseIf TypeOf li2.Tag Is IO.DirectoryInfo Then
                tdir2 = CType(li2.Tag, IO.DirectoryInfo) : kind2 = 2
            ElseIf TypeOf li2.Tag Is IO.FileInfo Then
                file2 = CType(li2.Tag, IO.FileInfo) : kind2 = 3
            End If
        End If

        ' Kinds are compared first: a drive (1) against a file (3) gives -1, so the drive sorts
        ' first, and only items of equal kind reach the column comparison below.
        result = kind1.CompareTo(kind2)
        If result = 0 Then
            Select Case kind1
                ' Two untagged items, or two with an unrecognised Tag, compare equal.
                Case 0
                    result = 0
                Case 3  'dateien
                    Select Case _sortColumn
                        Case 0
                            result = file1.Name.ToLower.CompareTo(file2.Name.ToLower)
                        Case 1
                            result = file1.LastWriteTime.CompareTo(file2.LastWriteTime)
                        Case 2
                            result = file1.Length.CompareTo(file2.Length)
                    End Select
                Case 2  'ordner
                    Select Case _sortColumn
                        Case 0
                            result = tdir1.Name.ToLower.CompareTo(tdir2.Name.ToLower)
                        Case 1
                            result = tdir1.LastWriteTime.CompareTo(tdir2.LastWriteTime)
                        Case 2
                            ' Folders carry no size here, so the size column leaves them equal.
                            result = 0
                    End Select
                Case 1  'drives
                    Select Case _sortColumn
                        Case 0
                            result = drive1.Name.ToLower.CompareTo(drive2.Name.ToLower)
                        Case 1
                            result = 0
                        Case 2
                            ' A drive that is not ready, such as an empty optical drive, counts as
                            ' size 0 because reading TotalSize on it throws.
                            size1 = If(drive1.IsReady, drive1.TotalSize, 0)
                            size2 = If(drive2.IsReady, drive2.TotalSize, 0)
                            result = size1.CompareTo(size2)
                    End Select
            End Select
        End If

        If _sortOrder = Windows.Forms.SortOrder.Ascending Then
            Return result
        ElseIf _sortOrder = Windows.Forms.SortOrder.Descending Then
            ' Negation also reverses the kind grouping, so descending order puts files before
            ' folders before drives.
            Return -result
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Gibt die Spalte an, nach der sortiert werden soll.
    ''' </summary>
    Public Property SortColumn() As Integer
        Get
            Return _sortColumn
        End Get
        Set(ByVal value As Integer)
            _sortColumn = value
        End Set
    End Property

    ''' <summary>
    ''' Gibt die zu verwendende Sortierreihenfolge an.
    ''' </summary>
    Public Property SortOrder() As SortOrder
        Get
            Return _sortOrder
        End Get
        Set(ByVal value As SortOrder)
            _sortOrder = value
        End Set
    End Property
End Class

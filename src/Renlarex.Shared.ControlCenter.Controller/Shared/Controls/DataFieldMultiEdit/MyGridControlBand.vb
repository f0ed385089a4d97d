' Builds a grid band whose columns are generated from a bound list of column view models, in the
' same way MyGridControl builds its bands. Assigning ColumnsSource moves the collection-change
' subscription and rebuilds every column. Each column is loaded from ColumnTemplate or, when that
' is unset, from the template that ColumnTemplateSelector picks. The column then gets its width,
' name and data context from its view model.
Imports System.Collections.Specialized
Imports DevExpress.Xpf.Grid
Imports System.Windows
Imports System.Windows.Controls
Imports Renlarex.Core.Logging

Namespace [Shared].Controls.DataFieldMultiEdit


Friend Class MyGridControlBand
    Inherits GridControlBand

    Public Shared ReadOnly ColumnsSourceProperty As DependencyProperty = DependencyProperty.Register("ColumnsSource", GetType(Global.System.Collections.Generic.IList(Of ColumnViewModel)), GetType(MyGridControlBand), New PropertyMetadata(Nothing, New PropertyChangedCallback(AddressOf OnColumnsSourcePropertyChanged)))
    Public Shared ReadOnly ColumnTemplateProperty As DependencyProperty = DependencyProperty.Register("ColumnTemplate", GetType(DataTemplate), GetType(MyGridControlBand), New PropertyMetadata(Nothing))

    Public Shared ReadOnly ColumnTemplateSelectorProperty As DependencyProperty = DependencyProperty.Register("ColumnTemplateSelector", GetType(ColumnDataTemplateSelector), GetType(MyGridControlBand), New PropertyMetadata(Nothing))
    Public Property ColumnsSource As Global.System.Collections.Generic.IList(Of ColumnViewModel)
        Get
            Return CType(GetValue(ColumnsSourceProperty), Global.System.Collections.Generic.IList(Of ColumnViewModel))
        End Get
        Set(ByVal value As Global.System.Collections.Generic.IList(Of ColumnViewModel))
            Me.SetValue(ColumnsSourceProperty, value)
        End Set
    End Property

    Public Sub New()
    End Sub

    Public Property ColumnTemplate As DataTemplate
        Get
            Return CType(GetValue(ColumnTemplateProperty), DataTemplate)
        End Get
        Set(ByVal value As DataTemplate)
            Me.SetValue(ColumnTemplateProperty, value)
        End Set
    End Property


    Public Property ColumnTemplateSelector As ColumnDataTemplateSelector
        Get
            Return CType(GetValue(ColumnTemplateSelectorProperty), ColumnDataTemplateSelector)
        End Get
        Set(ByVal value As ColumnDataTemplateSelector)
            Me.SetValue(ColumnTemplateSelectorProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' Unsubscribes from the old list, rebuilds the columns, then subscribes to the new list. A
    ''' list without change notification is used once and not watched.
    ''' </summary>
    Private Shared Sub OnColumnsSourcePropertyChanged(ByVal d As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)

        Dim que As MyGridControlBand = DirectCast(d, MyGridControlBand)

        If Not (e.OldValue Is Nothing) Then
            Dim o As INotifyCollectionChanged = TryCast(e.OldValue, INotifyCollectionChanged)
            If o IsNot Nothing Then
                RemoveHandler o.CollectionChanged, AddressOf que.OnColumnsSourceCollectionChanged
            End If
        End If
        DirectCast(d, MyGridControlBand).OnColumnsSourceChanged(e)

        If Not (e.NewValue Is Nothing) Then
            Dim n As INotifyCollectionChanged = TryCast(e.NewValue, INotifyCollectionChanged)
            If n IsNot Nothing Then
                AddHandler n.CollectionChanged, AddressOf que.OnColumnsSourceCollectionChanged
            End If
        End If

    End Sub

    ''' <summary>
    ''' Any change to the column list rebuilds all columns.
    ''' </summary>
    Private Overloads Sub OnColumnsSourceCollectionChanged(ByVal sender As Object, ByVal e As NotifyCollectionChangedEventArgs)
        Me.OnColumnsSourceChanged()
    End Sub

    Private Overloads Sub OnColumnsSourceChanged()

        ' BeginUpdate and EndUpdate combine the clear and the adds into one update, and Finally
        ' ends the update even when a template throws partway through.
        Columns.BeginUpdate()
        Try


            Columns.Clear()

            ' A null ColumnsSource is treated as an empty list, which leaves the band with no
            ' columns.
            For Each column In If(ColumnsSource, New Global.System.Collections.Generic.List(Of ColumnViewModel)())
                ' Select the template to load; ColumnTemplate takes precedence over ColumnTemplateSelector
                Dim columTemplate As DataTemplate = Nothing
                If (Me.ColumnTemplateSelector IsNot Nothing) Then
                    columTemplate = Me.ColumnTemplateSelector.SelectTemplate(column, Nothing)
                End If
                If (Me.ColumnTemplate IsNot Nothing) Then
                    columTemplate = Me.ColumnTemplate
                End If

                ' LoadContent creates a fresh element tree, so each column view model gets its own
                ' GridColumn.
                Dim GridColumnContentControl = TryCast(columTemplate.LoadContent(), ContentControl)
                If (GridColumnContentControl Is Nothing) Then
                    Dim x = New Exception("Ungültiges Template für Spalte: " & column.Name & "-" & column.Title)
                    TraceLog.Logger.LogError(x)
                    Throw x
                End If

                Dim colControl As GridColumn = TryCast(GridColumnContentControl.Content, GridColumn)
                ' Detaches the column from its template wrapper before it is added to Columns.
                GridColumnContentControl.Content = Nothing
                If (colControl Is Nothing) Then
                    Dim x = New Exception("Ungültiges Template für Spalte: " & column.Name & "-" & column.Title)
                    TraceLog.Logger.LogError(x)
                    Throw x
                End If

                ' A width of zero is raised to 1 in the shared metadata itself before
                ' WidthInPixels is read. Example: a metadata width of 0 becomes 1, and that value
                ' is kept for later reads.
                If (column.Metadata.Width = 0) Then
                    column.Metadata.Width = 1
                End If
                colControl.Width = column.Metadata.WidthInPixels
                ' The data context links the column to its view model; MyGridControl reads
                ' CurrentColumn.DataContext as a ColumnViewModel when handling navigation.
                colControl.DataContext = column
                colControl.Name = column.Name

                Columns.Add(colControl)
            Next

        Finally
            Columns.EndUpdate()
        End Try

    End Sub

    Private Overloads Sub OnColumnsSourceChanged(ByVal e As DependencyPropertyChangedEventArgs)
        Me.OnColumnsSourceChanged()
    End Sub

End Class

End Namespace

' Backs one field row of a data info group. Initialize picks a disabled check box for Boolean
' fields or a text block for any other type, and registers the field's view model in the part view
' model's DataFields. It then loads the current model into that view model and resolves either a
' referenced description or an indexed display string or image. Flags such as IsDataReference,
' IsIndexedString and IsImageValue choose what the view shows, and setting IsIndexedString flips
' IsContentControl. Widths follow the part view's TabHost: the title width and TabHost.ActualWidth
' set ItemContentWidth through the short, medium or long size class held in CurrentLength.
Imports System.Windows
Imports System.Windows.Media
Imports System.ComponentModel
Imports Renlarex.Core.Data
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.Presentation.Infrastructure
Imports System.Windows.Controls

Namespace PartControls.DataInfo.View

    Friend Class DataInfoFieldItem
        Inherits ViewModelBase

        ''' <summary>
        ''' Thickness order is left, top, right, bottom; the content margin has no left inset, so
        ''' the content sits right after the title column.
        ''' </summary>
        Private ReadOnly _defaultTitleMargin As New Thickness(50, 22, 50, 22)
        Private ReadOnly _defaultContentMargin As New Thickness(0, 22, 50, 22)

        ''' <summary>
        ''' Read only by Initialize for indexed image fields, where it maps an indexed value to an
        ''' image resource path, so it must be set before Initialize for those fields.
        ''' </summary>
        Private _host As IHost

        Private ReadOnly _metadata As DataInfoPartField
        Private _mainViewModel As DataInfoPartViewModel
        Private _groupViewModel As DataInfoGroupItem

        ''' <summary>
        ''' Size class that SetItemContentWidth and the end of Initialize turn into
        ''' ItemContentWidth.
        ''' </summary>
        Private _currentLength As FieldLength

        Private _dataField As [Shared].DataFieldViewModel

        Private _dataFieldControl As FrameworkElement
        Private _indexedString As String
        Private _isIndexedString As Boolean

        Private _imageSource As Object

        Private _isImageValue As Boolean

        Private _referenceDescription As String

        Private _isDataReference As Boolean
        Private _isContentControl As Boolean
        Private _isAdorned As Boolean
        Private _isEnabled As Boolean
        Private _position As Integer
        Private _tabOrder As Integer
        Private _alignmentVertical As VerticalAlignment

        Private _titleMargin As Thickness
        Private _contentMargin As Thickness

        Private _itemTextWidth As Double
        Private _itemContentWidth As Double

        ''' <summary>
        ''' One field of a group; Initialize builds its control later.
        ''' </summary>
        Public Sub New(metadata As DataInfoPartField, mainViewModel As DataInfoPartViewModel, groupViewModel As DataInfoGroupItem)
            _metadata = metadata
            _mainViewModel = mainViewModel
            _groupViewModel = groupViewModel
        End Sub

        Public Property Host As IHost
            Get
                Return _host
            End Get
            Set(value As IHost)
                _host = value
                OnPropertyChanged(NameOf(Host))
            End Set
        End Property

        Public ReadOnly Property Metadata As DataInfoPartField
            Get
                Return _metadata
            End Get
        End Property

        Public Property MainViewModel As DataInfoPartViewModel
            Get
                Return _mainViewModel
            End Get
            Set(value As DataInfoPartViewModel)
                _mainViewModel = value
                OnPropertyChanged(NameOf(MainViewModel))
            End Set
        End Property

        Public Property GroupViewModel As DataInfoGroupItem
            Get
                Return _groupViewModel
            End Get
            Set(value As DataInfoGroupItem)
                _groupViewModel = value
                OnPropertyChanged(NameOf(GroupViewModel))
            End Set
        End Property

        Public Property CurrentLength As FieldLength
            Get
                Return _currentLength
            End Get
            Set(value As FieldLength)
                _currentLength = value
                OnPropertyChanged(NameOf(CurrentLength))
            End Set
        End Property

        Public Property DataField As [Shared].DataFieldViewModel
            Get
                Return _dataField
            End Get
            Set(value As [Shared].DataFieldViewModel)
                _dataField = value
            End Set
        End Property

        Public Property DataFieldControl As FrameworkElement
            Get
                Return _dataFieldControl
            End Get
            Set(value As FrameworkElement)
                SetValue(_dataFieldControl, value, NameOf(DataFieldControl))
            End Set
        End Property

        Public Property IndexedString As String
            Get
                Return _indexedString
            End Get
            Set(value As String)
                _indexedString = value
                OnPropertyChanged("IndexedString")
            End Set
        End Property

        Public Property IsIndexedString As Boolean
            Get
                Return _isIndexedString
            End Get
            Set(value As Boolean)
                _isIndexedString = value
                ' Indexed text and the content control exclude each other: turning indexed text on
                ' hides the content control, and turning it off shows it again.
                IsContentControl = Not _isIndexedString
                OnPropertyChanged(NameOf(IsIndexedString))
            End Set
        End Property

        Public Property ImageSource As Object
            Get
                Return _imageSource
            End Get
            Set(value As Object)
                _imageSource = value
                OnPropertyChanged(NameOf(ImageSource))
            End Set
        End Property

        Public Property IsImageValue As Boolean
            Get
                Return _isImageValue
            End Get
            Set(value As Boolean)
                _isImageValue = value
                OnPropertyChanged(NameOf(IsImageValue))
            End Set
        End Property

        Public Property ReferenceDescription As String
            Get
                Return _referenceDescription
            End Get
            Set(value As String)
                _referenceDescription = value
                OnPropertyChanged(NameOf(ReferenceDescription))
            End Set
        End Property

        Public Property IsDataReference As Boolean
            Get
                Return _isDataReference
            End Get
            Set(value As Boolean)
                _isDataReference = value
                ' A reference display wins over indexed text, and clearing IsIndexedString here
                ' also sets IsContentControl back to True.
                If _isDataReference Then
                    IsIndexedString = False
                End If
                OnPropertyChanged(NameOf(IsDataReference))
            End Set
        End Property

        Public Property IsContentControl As Boolean
            Get
                Return _isContentControl
            End Get
            Set(value As Boolean)
                _isContentControl = value
                OnPropertyChanged(NameOf(IsContentControl))
            End Set
        End Property

        Public Property IsAdorned As Boolean
            Get
                Return _isAdorned
            End Get
            Set(value As Boolean)
                _isAdorned = value
                OnPropertyChanged(NameOf(IsAdorned))
            End Set
        End Property

        Public Property IsEnabled As Boolean
            Get
                Return _isEnabled
            End Get
            Set(value As Boolean)
                _isEnabled = value
                OnPropertyChanged(NameOf(IsEnabled))
            End Set
        End Property

        Public Property Position As Integer
            Get
                Return _position
            End Get
            Set(value As Integer)
                _position = value
                OnPropertyChanged(NameOf(Position))
            End Set
        End Property

        Public Property TabOrder As Integer
            Get
                Return _tabOrder
            End Get
            Set(value As Integer)
                SetValue(_tabOrder, value, NameOf(TabOrder))
            End Set
        End Property

        Public Property AlignmentVertical As VerticalAlignment
            Get
                Return _alignmentVertical
            End Get
            Set(value As VerticalAlignment)
                SetValue(_alignmentVertical, value, NameOf(AlignmentVertical))
            End Set
        End Property

        Public Property TitleMargin As Thickness
            Get
                Return _titleMargin
            End Get
            Set(value As Thickness)
                SetValue(_titleMargin, value, NameOf(TitleMargin))
            End Set
        End Property

        Public Property ContentMargin As Thickness
            Get
                Return _contentMargin
            End Get
            Set(value As Thickness)
                SetValue(_contentMargin, value, NameOf(ContentMargin))
            End Set
        End Property

        Public Property ItemTextWidth As Double
            Get
                Return _itemTextWidth
            End Get
            Set(value As Double)
                _itemTextWidth = value
                ' Each new title width re-fits the content, passing the TabHost width as the
                ' candidate. This needs MainViewModel.Presenter to be a ContentControl whose
                ' Content is a DataInfoPartView, or DirectCast throws.
                SetItemContentWidth(DirectCast(DirectCast(MainViewModel.Presenter, ContentControl).Content, DataInfoPartView).TabHost.ActualWidth)
                OnPropertyChanged(NameOf(ItemTextWidth))
            End Set
        End Property

        Public Property ItemContentWidth As Double
            Get
                Return _itemContentWidth
            End Get
            Set(value As Double)
                _itemContentWidth = value
                OnPropertyChanged(NameOf(ItemContentWidth))
            End Set
        End Property

        ''' <summary>
        ''' Maps the dialog state to the adorner flag: Layout gives True, while Read and any other
        ''' state give False.
        ''' </summary>
        Private Function SetState() As Boolean
            Dim adorned As Boolean = False
            Select Case _mainViewModel.State
                Case DataInfoPartViewModel.DialogState.Read
                    adorned = False
                    Exit Select
                Case DataInfoPartViewModel.DialogState.Layout
                    adorned = True
                    Exit Select
            End Select
            Return adorned
        End Function

        Private Sub ModelPropertyChanged(sender As Object, e As PropertyChangedEventArgs)
            ' Only a State change refreshes IsAdorned; all other property names are ignored.
            If e.PropertyName.Equals("State") Then
                IsAdorned = SetState()
            End If
        End Sub

        ''' <summary>
        ''' Builds the field's control and display state from the metadata. It does nothing when
        ''' metadata is Nothing, so such an item has no control and keeps position 0.
        ''' </summary>
        Public Sub Initialize()

            If _metadata Is Nothing Then
                Return
            End If

            AlignmentVertical = VerticalAlignment.Center

            TitleMargin = _defaultTitleMargin
            ContentMargin = _defaultContentMargin

            Position = _metadata.Position

            ' Boolean fields get a disabled check box and start as short content. Every other data
            ' type, Image included, gets a text block and starts as medium content.
            Select Case _metadata.DataType
                Case DataTypeDataRecord.Boolean
                    Dim checkBox As New [Shared].Controls.DataFieldCheckBox()
                    Dim checkBoxViewModel As New DataFieldCheckBoxViewModel(_metadata)
                    checkBoxViewModel.IsEnabled = False
                    checkBox.ViewModel = checkBoxViewModel
                    DataField = checkBox.ViewModel
                    DataFieldControl = checkBox
                    CurrentLength = FieldLength.ShortContent

                    ' Both branches add the new field view model to the part view model's
                    ' DataFields.
                    _mainViewModel.DataFields.Add(DataField)
                Case Else
                    Dim textBlock As New [Shared].Controls.DataFieldTextBlock()
                    Dim textBlockViewModel As New [Shared].Controls.DataFieldTextBlockViewModel(_metadata)
                    textBlock.ViewModel = textBlockViewModel

                    DataField = textBlock.ViewModel
                    DataFieldControl = textBlock
                    CurrentLength = FieldLength.MediumContent

                    _mainViewModel.DataFields.Add(DataField)

            End Select

            ' The content control is the default view; the indexed branch below can switch it off
            ' through IsIndexedString.
            IsContentControl = True

            If DataField IsNot Nothing AndAlso _mainViewModel.Model IsNot Nothing Then
                ' With a model present, every type becomes short content, so MediumContent lasts
                ' only while the part has no model. LoadData must run before ValueInvariant is
                ' read below.
                CurrentLength = FieldLength.ShortContent

                DataField.LoadData(_mainViewModel.Model)

                If _metadata.DataReference IsNot Nothing Then

                    Dim nameFieldReference As String = String.Empty
                    ' The first reference field with precedence 2 names the column whose value
                    ' becomes the description. Without such a field no lookup happens and
                    ' IsDataReference stays False.
                    For Each dataRefField As DataReferenceField In _metadata.DataReference.Fields
                        If dataRefField.Precedence = 2 Then
                            nameFieldReference = dataRefField.Name
                            Exit For
                        End If
                    Next

                    If Not String.IsNullOrEmpty(nameFieldReference) Then

                        Dim dataCore As IRealTimeDataCore = CoreFactory.GetCore()

                        ' The lookup runs only when the real-time data core is initialized and a
                        ' presenter exists to supply the application context.
                        If dataCore.IsInitialized AndAlso _mainViewModel IsNot Nothing AndAlso _mainViewModel.Presenter IsNot Nothing Then

                            IsDataReference = True
                            ' Cleared first, so an empty field value shows an empty description.
                            ReferenceDescription = ""

                            If Not String.IsNullOrEmpty(DataField.ValueInvariant) Then

                                Dim appContext As ApplicationContext = _mainViewModel.Presenter.GetSpecificAppContext()

                                Dim rowReference As Row =
                                    dataCore.GetDataItemFromDataReference(_metadata.DataReference.KeyValue,
                                                DataField.ValueInvariant, appContext)

                                ' TryCast leaves the description Nothing when the column value is
                                ' not a String.
                                ReferenceDescription = TryCast(rowReference(nameFieldReference), String)

                            End If

                        End If

                    End If

                ElseIf _metadata.DataTypeIndexedInfos IsNot Nothing AndAlso _
                        _metadata.DataTypeIndexedInfos.Count > 0 Then
                    ' Indexed infos apply only when there is no data reference. Only Index is
                    ' trimmed before the compare: an Index of " 2 " matches the value "2", but the
                    ' value " 2" matches nothing. With no match the field keeps its content
                    ' control.
                    Dim dataIndexedInfo As DataTypeIndexedInfo = _
                        _metadata.DataTypeIndexedInfos.FirstOrDefault(Function(f) f.Index.Trim() = DataField.ValueInvariant)

                    If dataIndexedInfo IsNot Nothing Then

                        CurrentLength = FieldLength.ShortContent

                        IsIndexedString = True

                        If _metadata.DataType = DataTypeDataRecord.Image Then
                            For Each indexedInfo As DataTypeIndexedInfo In _metadata.DataTypeIndexedInfos

                                'Set Value (Resource Path per DefaultInitialization)
                                If Not String.IsNullOrEmpty(dataIndexedInfo.Value) Then
                                    ' The image comes from the matched entry's value: Host turns
                                    ' it into a resource key and ImageCache supplies the image.
                                    Dim imageResourceKey As String = _host.GetImageResourcePath(dataIndexedInfo.Value)
                                    ImageSource = ImageCache.GetImage(imageResourceKey)
                                    IsImageValue = True
                                End If

                            Next
                        End If

                        ' A referenced value takes precedence over the entry's own value as the
                        ' displayed text.
                        If Not dataIndexedInfo.Reference Is Nothing Then
                            IndexedString = dataIndexedInfo.Reference.Value
                        Else
                            IndexedString = dataIndexedInfo.Value
                        End If

                    End If

                End If
            End If

            ' Derives a starting width from the current ItemContentWidth: one third with a floor
            ' of 60 for short content, two thirds with a floor of 155 for medium, and no change
            ' for long. From 0, short gives 60 and medium gives 155; from 600, short gives 200 and
            ' medium gives 400.
            If CurrentLength = FieldLength.ShortContent Then
                If ItemContentWidth / 3 < 60 Then
                    ItemContentWidth = 60
                Else
                    ItemContentWidth = ItemContentWidth / 3
                End If
            End If

            If CurrentLength = FieldLength.MediumContent Then
                If ItemContentWidth / 3 * 2 < 155 Then
                    ItemContentWidth = 155
                Else
                    ItemContentWidth = ItemContentWidth / 3 * 2
                End If
            End If

        End Sub

        ''' <summary>
        ''' Fits ItemContentWidth into the TabHost width minus the title width and 65. The cap is a
        ''' third (short), two thirds (medium) or all of it (long), with floors of 60, 155 and 200.
        ''' Example: a TabHost of 800 and a title of 200 leave 535, so short caps at about 178.3,
        ''' medium at about 356.7 and long takes 535. A short or medium candidate below its floor,
        ''' when space allows, leaves the old width unchanged.
        ''' </summary>
        Private Sub SetItemContentWidth(ByVal contentWidth As Double)
            Dim totalContentWidth As Double = DirectCast(DirectCast(MainViewModel.Presenter, ContentControl).Content, DataInfoPartView).TabHost.ActualWidth - ItemTextWidth - 65

            Select Case CurrentLength
                Case FieldLength.ShortContent
                    If totalContentWidth / 3 >= 60 Then
                        If contentWidth >= 60 And contentWidth <= totalContentWidth / 3 Then
                            ItemContentWidth = contentWidth
                        End If
                        If contentWidth > totalContentWidth / 3 Then
                            ItemContentWidth = totalContentWidth / 3
                        End If
                    Else
                        ItemContentWidth = 60
                    End If
                Case FieldLength.MediumContent
                    If totalContentWidth / 3 * 2 >= 155 Then
                        If contentWidth >= 155 And contentWidth <= totalContentWidth / 3 * 2 Then
                            ItemContentWidth = contentWidth
                        End If
                        If contentWidth > totalContentWidth / 3 * 2 Then
                            ItemContentWidth = totalContentWidth / 3 * 2
                        End If
                    Else
                        ItemContentWidth = 155
                    End If
                Case FieldLength.LongContent
                    If totalContentWidth >= 200 Then
                        If contentWidth >= 200 Then
                            ItemContentWidth = totalContentWidth
                        Else
                            ItemContentWidth = 200
                        End If
                    Else
                        ItemContentWidth = 200
                    End If
            End Select
        End Sub

        Private Sub OnTabHostSizeChanged(sender As Object, e As SizeChangedEventArgs)
            ' The first sizing, whose previous width is 0, is skipped; later TabHost resizes
            ' re-fit the content width.
            If e.PreviousSize.Width > 0 Then
                SetItemContentWidth(DirectCast(DirectCast(MainViewModel.Presenter, ContentControl).Content, DataInfoPartView).TabHost.ActualWidth)
            End If
        End Sub

        ''' <summary>
        ''' Initialize chooses only ShortContent or MediumContent; LongContent comes only from
        ''' setting CurrentLength directly.
        ''' </summary>
        Public Enum FieldLength
            ShortContent
            MediumContent
            LongContent
        End Enum

    End Class

End Namespace

' Turns an indexed field value into as many as five images with tooltips. Assigning Value clears
' every slot, then GetImageInfos finds the DataTypeIndexedInfo whose KeyValue matches. Its
' ';'-separated Value names PNG files under Bitmaps\UI in the shared path, and the matching ';'
' parts of Reference.Value become the tooltips. Each file is loaded through ImageCache into Image1
' to Image5, with the paired text in ToolTip1 to ToolTip5.
Imports System.Windows.Media.Imaging
Imports System.IO
Imports Renlarex.Shared.RealTimeData.Common

Namespace [Shared].Controls
Friend Class DataFieldImageStripViewModel
    Inherits DataFieldViewModel

    ''' <summary>
    ''' Relative to ApplicationContextProvider.PathShared; combined with it in GetImageInfos.
    ''' </summary>
    Private Const BitmapFolder As String = "Bitmaps\UI"
    Private Const BitmapExtension As String = ".png"

    Private _name As String

    Public Sub New(metadataField As Renlarex.Shared.RealTimeData.Common.DataPartField, parentViewModel As Renlarex.Shared.ControlCenter.Controller.PartControls.PartViewModelBase)
        MyBase.New(metadataField)
        Me.ParentViewModel = parentViewModel
        ' The displayed name is taken from the metadata field at construction.
        Me.Name = metadataField.Name
    End Sub


    Public Overrides Property Name As String
        Get
            Return _name
        End Get
        Set(value As String)
            SetValue(_name, value, "Name")
        End Set
    End Property

    Public Overrides Property Value As String
        Get
            Return MyBase.Value
        End Get
        Set(value As String)
            ' The base value is always stored as an empty string, so Value reads back empty; the
            ' assigned key only chooses images.
            MyBase.Value = ""
            ' Every slot is cleared first so that a value with fewer images leaves no images from
            ' an earlier value behind.
            Image1 = Nothing
            Image2 = Nothing
            Image3 = Nothing
            Image4 = Nothing
            Image5 = Nothing
            ToolTip1 = Nothing
            ToolTip2 = Nothing
            ToolTip3 = Nothing
            ToolTip4 = Nothing
            ToolTip5 = Nothing

            ' Nothing or an empty value leaves all five slots empty.
            If String.IsNullOrEmpty(value) Then
                Exit Property
            End If
            Dim imageInfos = GetImageInfos(value)

            ' Three infos fill Image1 to Image3 and ToolTip1 to ToolTip3 while slots 4 and 5 stay
            ' Nothing. A sixth or later info reaches Case Else and ends the loop.
            For i As Integer = 0 To imageInfos.Count - 1
                Select Case i
                    Case 0
                        Image1 = ImageCache.GetImage(imageInfos(i).Item1)
                        ToolTip1 = imageInfos(i).Item2
                    Case 1
                        Image2 = ImageCache.GetImage(imageInfos(i).Item1)
                        ToolTip2 = imageInfos(i).Item2
                    Case 2
                        Image3 = ImageCache.GetImage(imageInfos(i).Item1)
                        ToolTip3 = imageInfos(i).Item2
                    Case 3
                        Image4 = ImageCache.GetImage(imageInfos(i).Item1)
                        ToolTip4 = imageInfos(i).Item2
                    Case 4
                        Image5 = ImageCache.GetImage(imageInfos(i).Item1)
                        ToolTip5 = imageInfos(i).Item2
                    Case Else
                        Exit For
                End Select
            Next
        End Set
    End Property

    Private Function GetImageInfos(value As String) As List(Of Tuple(Of String, String))

        Dim RefInfo As String = Nothing

        Dim ImageInfos As New List(Of Tuple(Of String, String))
        ' Without metadata or indexed infos, the list comes back empty and no image is shown.
        If _metadataField Is Nothing OrElse _metadataField.DataTypeIndexedInfos Is Nothing Then Return ImageInfos
        ' Takes the first info whose KeyValue equals the value; with no match, the list is empty.
        Dim DataTypeIndexedInfo = _metadataField.DataTypeIndexedInfos.FirstOrDefault(Function(x) x.KeyValue = value) : If DataTypeIndexedInfo Is Nothing Then Return ImageInfos
        Dim BaseFolder As String = Renlarex.Shared.RealTimeData.Common.ApplicationContextProvider.PathShared
        Dim ImageFolder As String = IO.Path.Combine(BaseFolder, BitmapFolder)


        ' For Value "warn; lock" and Reference.Value "Warning;Locked", this yields
        ' <shared>\Bitmaps\UI\warn.png with "Warning" and <shared>\Bitmaps\UI\lock.png with
        ' "Locked". Trim applies to the image name only.
        Dim strValues() As String = DataTypeIndexedInfo.Value.Split(";"c)
        Dim RefValues() As String = DataTypeIndexedInfo.Reference.Value.Split(";"c)

        For i As Integer = 0 To strValues.Count - 1
            ' An empty segment is skipped while i still advances, so tooltips pair by position.
            ' With "a;;b" and "x;y;z", b gets z.
            If String.IsNullOrEmpty(strValues(i)) Then Continue For
            Dim ImageFile As String = IO.Path.Combine(ImageFolder, strValues(i).Trim() & BitmapExtension)
            ' When no reference part exists at index i, the tooltip is Nothing.
            If Not RefValues.TryGetValue(i, RefInfo) Then
                RefInfo = Nothing
            End If
            ImageInfos.Add(New Tuple(Of String, String)(ImageFile, RefInfo))
        Next
        Return ImageInfos
    End Function

    Public Property Image1 As BitmapImage
        Get
            Return _image1
        End Get
        Set(value As BitmapImage)
            SetValue(_image1, value, "Image1")
        End Set
    End Property
    Private _image1 As BitmapImage

    Public Property Image2 As BitmapImage
        Get
            Return _image2
        End Get
        Set(value As BitmapImage)
            SetValue(_image2, value, "Image2")
        End Set
    End Property
    Private _image2 As BitmapImage

    Public Property Image3 As BitmapImage
        Get
            Return _image3
        End Get
        Set(value As BitmapImage)
            SetValue(_image3, value, "Image3")
        End Set
    End Property
    Private _image3 As BitmapImage

    Public Property Image4 As BitmapImage
        Get
            Return _image4
        End Get
        Set(value As BitmapImage)
            SetValue(_image4, value, "Image4")
        End Set
    End Property
    Private _image4 As BitmapImage

    Public Property Image5 As BitmapImage
        Get
            Return _image5
        End Get
        Set(value As BitmapImage)
            SetValue(_image5, value, "Image5")
        End Set
    End Property
    Private _image5 As BitmapImage

    Public Property ToolTip1 As String
        Get
            Return _toolTip1
        End Get
        Set(value As String)
            SetValue(_toolTip1, value, "ToolTip1")
        End Set
    End Property
    Private _toolTip1 As String

    Public Property ToolTip2 As String
        Get
            Return _toolTip2
        End Get
        Set(value As String)
            SetValue(_toolTip2, value, "ToolTip2")
        End Set
    End Property
    Private _toolTip2 As String

    Public Property ToolTip3 As String
        Get
            Return _toolTip3
        End Get
        Set(value As String)
            SetValue(_toolTip3, value, "ToolTip3")
        End Set
    End Property
    Private _toolTip3 As String

    Public Property ToolTip4 As String
        Get
            Return _toolTip4
        End Get
        Set(value As String)
            SetValue(_toolTip4, value, "ToolTip4")
        End Set
    End Property
    Private _toolTip4 As String

    Public Property ToolTip5 As String
        Get
            Return _toolTip5
        End Get
        Set(value As String)
            SetValue(_toolTip5, value, "ToolTip5")
        End Set
    End Property
    Private _toolTip5 As String

End Class
End Namespace

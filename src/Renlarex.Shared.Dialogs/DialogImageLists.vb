''' <summary>
''' Builds one ImageList of small icons, each stored under a string key, and exposes it through
''' SmallImages. The drive keys match the names Drive.GetImageName returns, and folder, document,
''' network and arrow icons are added alongside them, so controls can look up icons by key.
''' </summary>
Public Class DialogImageLists
    Private _smallImages As ImageList

    Public Sub New()
        _smallImages = New ImageList
        _smallImages.TransparentColor = Color.Transparent
        _smallImages.Images.Add("imgUnknown", My.Resources.imgUnknown)
        _smallImages.Images.Add("imgComputer", My.Resources.imgComputer)
        _smallImages.Images.Add("imgRemovable", My.Resources.imgRemovable)
        _smallImages.Images.Add("imgFixed", My.Resources.imgFixed)
        _smallImages.Images.Add("imgNetworkShare", My.Resources.imgNetworkShare)
        _smallImages.Images.Add("imgRAM", My.Resources.imgRAM)
        _smallImages.Images.Add("imgCD", My.Resources.imgCD)
        _smallImages.Images.Add("imgFolder", My.Resources.imgFolder)
        _smallImages.Images.Add("imgDocument", My.Resources.imgDocument)
        _smallImages.Images.Add("imgNetwork", My.Resources.imgNetwork)
        _smallImages.Images.Add("imgArrowUp", My.Resources.imgArrowUp)
        _smallImages.Images.Add("imgArrowDown", My.Resources.imgArrowDown)
    End Sub

    ''' <summary>
    ''' Returns the same ImageList on every call, so controls given it from one DialogImageLists
    ''' share its images.
    ''' </summary>
    Public ReadOnly Property SmallImages As ImageList
        Get
            Return _smallImages
        End Get
    End Property
End Class

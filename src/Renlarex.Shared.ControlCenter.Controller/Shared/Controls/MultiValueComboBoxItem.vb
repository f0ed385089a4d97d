' Holds one selectable entry of a multi-value combo box: a checked flag, an identifier, a title,
' an optional image source, and two Boolean flags for image or text display.
Imports Renlarex.Shared.Presentation.Infrastructure

Namespace [Shared].Controls
Public Class MultiValueComboBoxItem
    Inherits ViewModelBase

    ''' <summary>
    ''' Each setter passes its backing field and the property name as a literal string to the
    ''' inherited SetValue, so renaming a property means updating that string too.
    ''' </summary>
    Public Property IsChecked As Boolean
        Get
            Return _isChecked
        End Get
        Set(value As Boolean)
            SetValue(_isChecked, value, "IsChecked")
        End Set
    End Property
    Dim _isChecked As Boolean

    ''' <summary>
    ''' Id and ImageSource are typed Object, so any key or image source is stored without
    ''' conversion.
    ''' </summary>
    Public Property Id As Object
        Get
            Return _id
        End Get
        Set(value As Object)
            SetValue(_id, value, "Id")
        End Set
    End Property
    Dim _id As Object

    Public Property Title As String
        Get
            Return _title
        End Get
        Set(value As String)
            SetValue(_title, value, "Title")
        End Set
    End Property
    Dim _title As String

    Public Property ImageSource As Object
        Get
            Return _imageSource
        End Get
        Set(value As Object)
            SetValue(_imageSource, value, "ImageSource")
        End Set
    End Property
    Dim _imageSource As Object

    ''' <summary>
    ''' IsImageValue and IsTextValue are set independently, and nothing here stops both being True
    ''' or both False.
    ''' </summary>
    Public Property IsImageValue As Boolean
        Get
            Return _isImageValue
        End Get
        Set(value As Boolean)
            SetValue(_isImageValue, value, "IsImageValue")
        End Set
    End Property
    Dim _isImageValue As Boolean


    Public Property IsTextValue As Boolean
        Get
            Return _isTextValue
        End Get
        Set(value As Boolean)
            SetValue(_isTextValue, value, "IsTextValue")
        End Set
    End Property
    Dim _isTextValue As Boolean
End Class

End Namespace

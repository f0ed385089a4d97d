' Holds one text cell of a list row: the raw value, its display string, a horizontal alignment and
' a brush. The platform alignment enum is mapped once in the constructor to the WPF
' HorizontalAlignment that the view reads.
Imports System.Windows
Imports Renlarex.Shared.Presentation.Infrastructure

Namespace PartControls.List.View

    Public Class ListPartTextItem
        Inherits ViewModelBase
        Implements IListPartItem

        Public Sub New(rawValue As Object, value As String, alignment As RealTimeData.Common.Enumerations.Alignment)
            MyBase.New()

            ' Backing fields are assigned directly, so construction raises no change
            ' notifications. A Nothing display value replaces the String.Empty default.
            Me._rawValue = rawValue
            Me._value = value

            ' Left, Right and Center map directly. Any other enum value becomes Stretch.
            Select Case alignment
                Case RealTimeData.Common.Enumerations.Alignment.Left
                    Me._alignment = Windows.HorizontalAlignment.Left
                Case RealTimeData.Common.Enumerations.Alignment.Right
                    Me._alignment = Windows.HorizontalAlignment.Right
                Case RealTimeData.Common.Enumerations.Alignment.Center
                    Me._alignment = Windows.HorizontalAlignment.Center
                Case Else
                    Me._alignment = Windows.HorizontalAlignment.Stretch
            End Select
        End Sub

        ''' <summary>
        ''' Used when the cell has a color. The three-argument constructor leaves Color at
        ''' Transparent.
        ''' </summary>
        Public Sub New(rawValue As Object, value As String, alignment As RealTimeData.Common.Enumerations.Alignment, color As Media.Brush)
            Me.New(rawValue, value, alignment)
            Me._color = color
        End Sub

        Private _alignment As Windows.HorizontalAlignment

        Public ReadOnly Property Alignment As Windows.HorizontalAlignment Implements IListPartItem.Alignment
            Get
                Return Me._alignment
            End Get
        End Property

        Public Property Color As Media.Brush Implements IListPartItem.Color
            Get
                Return Me._color
            End Get
            Set(value As Media.Brush)
                Me.SetValue(_color, value, "Color")
            End Set
        End Property

        Private _color As Media.Brush = Media.Brushes.Transparent

        Public Property Value As String Implements IListPartItem.Value
            Get
                Return Me._value
            End Get
            Set(ByVal value As String)
                Me.SetValue(_value, value, "Value")
            End Set
        End Property

        Private _value As String = String.Empty

        Public Property RawValue As Object Implements IListPartItem.RawValue
            Get
                Return Me._rawValue
            End Get
            Set(ByVal value As Object)
                Me.SetValue(_rawValue, value, "RawValue")
            End Set
        End Property

        Private _rawValue As Object = Nothing

        ''' <summary>
        ''' Returns the display string, not RawValue, so text rendering and sorting by ToString see
        ''' the formatted value.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me._value
        End Function


    End Class
End Namespace

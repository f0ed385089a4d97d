' Holds the main part control and a collection of drill-down parts for the part container view,
' which reads MainPartControl when it builds its master panel. Only MainPartControl raises a
' property-change notification; replacing DrilldownPartControls raises none.
Option Explicit On
Option Strict On

Imports System.Collections.ObjectModel

Imports Renlarex.Shared.Presentation.Infrastructure

Namespace PartControls.PartContainer.View

Public Class PartContainerViewModel
    Inherits ViewModelBase

    Private _mainPartControl As IPartControl
    Public Property MainPartControl As IPartControl
        Get
            Return _mainPartControl
        End Get
        Set(value As IPartControl)
            _mainPartControl = value
            OnPropertyChanged("MainPartControl")
        End Set
    End Property
    Private _drilldownPartControls As ObservableCollection(Of IPartControl)
    Public Property DrilldownPartControls As ObservableCollection(Of IPartControl)
        Get
            Return _drilldownPartControls
        End Get
        Set(value As ObservableCollection(Of IPartControl))
            _drilldownPartControls = value
        End Set
    End Property
End Class
End Namespace

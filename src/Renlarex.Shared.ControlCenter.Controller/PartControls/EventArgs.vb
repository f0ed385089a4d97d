Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls
  ''' <summary>
  ''' EventArgs for CanAcceptRowWithEnter Event
  ''' </summary>
  Public Class CanAcceptRowWithEnterEventArgs
    Inherits System.EventArgs
    ''' <summary>
    ''' Starts False, so Enter does not accept a row unless a handler sets it.
    ''' </summary>
    Public Property CanAcceptRow As Boolean
    Public Property Handled As Boolean
  End Class

  ''' <summary>
  '''    EventArgs for OnAcceptRowWithEnter of SearchPart 
  ''' </summary>
  Public Class AcceptSelectedRowEventArgs
    Inherits System.EventArgs
    Public Property Row As Core.Data.DataContainer
    ''' <summary>
    ''' Starts False; a handler sets it True to mark the accept as dealt with.
    ''' </summary>
    Public Property Handled As Boolean = False
    ' Wenn eine Selektion dennoch als ungültig gezählt werden soll.
  End Class

  ''' <summary>
  '''    EventArgs for GetDataPartField of DataEditPart 
  ''' </summary>
  Public Class GetDataPartFieldEventArgs
    Inherits System.EventArgs
    Public Property FieldName As String
    ''' <summary>
    ''' Friend, so only code in this assembly can fill in or read the resolved field.
    ''' </summary>
    Friend Property DataField As [Shared].DataFieldViewModel
  End Class

  ''' <summary>
  '''    EventArgs for GetDataPart
  ''' </summary>
  Public Class GetDataPartEventArgs
    Inherits System.EventArgs
    Friend Property DataPart As Renlarex.Shared.RealTimeData.Common.DataEditPart
    Friend Property DataPartView As DataEdit.View.DataEditPartView
    Friend Property DataPartViewModel As DataEdit.View.DataEditPartViewModel
  End Class

  ''' <summary>
  '''    EventArgs for SearchLocked and ReadOnly
  ''' </summary>
  Public Class VisibilityEventArgs
    Inherits System.EventArgs

    Public Property NewVisibility As Windows.Visibility
  End Class

  Public Class MacroCommandViaDataEditEventArgs
    Inherits System.EventArgs
    Public Args As RealTimeData.Common.MacroInterpreter.MacroCallbackArgs
    Public MacroFieldname As String
  End Class

End Namespace

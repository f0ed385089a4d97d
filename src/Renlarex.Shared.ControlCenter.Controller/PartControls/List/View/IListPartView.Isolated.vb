Imports System.ComponentModel
Imports Renlarex.Core.Data
Imports Renlarex.Shared.Core.Linq
Imports Renlarex.Shared.Core.ReportEngine
Imports Renlarex.Shared.Presentation.Core
Imports Renlarex.Shared.Presentation.Core.DragDrop
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.SData.Client
Imports Renlarex.Shared.SData.Interface.V2
Imports Renlarex.Shared.ControlCenter.Export
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataGrid
Imports Renlarex.Shared.ControlCenter.Controller.Shared.ContextMenuManager
Imports System.Windows.Data

Namespace PartControls.List.View
    ''' <summary>
    ''' Interface for ListPartView
    ''' </summary>
    ''' <remarks>
    ''' <para>ListPartView implements all levels of functionalities for different database tables</para>
    ''' </remarks>
    Friend Interface IListPartView
        Inherits IDisposable

        ''' <summary>
        ''' The IListPartView uses the <see cref="ListPartViewModel"/> as ViewModel
        ''' </summary>
        ''' <exception cref="ArgumentException">Thrown when ViewModel property is set to another type than <see cref="ListPartViewModel"/></exception>
        Property ViewModel As ListPartViewModel

        ''' <summary>
        ''' Access to the items source containing current data sent to the data grid
        ''' </summary>
        ReadOnly Property Items As CollectionView

        ''' <summary>
        ''' The selection unit used for the current LIP selection
        ''' </summary>
        ReadOnly Property SelectionState As SelectionUnit

        ''' <summary>
        ''' Checks whether the LIP can update its data in case of Database Refresh or in case the LIP currently is invisible.
        ''' </summary>
        ''' <returns><c>True</c> if the LIP can be updated.</returns>
        Function IsUpdatePossible() As Boolean

        ''' <summary>
        ''' Updates the selection to checks whether the entities of the LIP must be locked through redirection to exists-part-controls
        ''' </summary>
        Sub UpdatePartialBefore()

        ''' <summary>
        ''' Refreshes the LIP either only the data or the List part structure.
        ''' </summary>
        ''' <param name="refreshData">If true only the data is refreshed otherwise the LIP structure is refresehd too.</param>
        Sub Refresh(refreshData As Boolean)

        ''' <summary>
        ''' Applies the column width derived from some formatting parameters to the LIP
        ''' </summary>
        Sub ApplyColumnsWidth()

        ''' <summary>
        ''' Refreshes the data in the LIP through BL-Triggers for runtimes before version 6.0
        ''' through subscriptions through newer versions.
        ''' </summary>
        ''' <param name="data">The data to be refreshed into the LIP</param>
        ''' <param name="primKeySegments">The single segments of the primary key of the LIP the data are loaded for.</param>
        Sub UpdateSelectedItem(data As DataQueryResult, primKeySegments As NamedParameters)

        ''' <summary>
        ''' Starts a dialog for a new item in the LIP.
        ''' </summary>
        ''' <param name="data">Some initial field value to be used in the dialog.</param>
        Sub InsertNewItemManual(data As DataQueryResult)

        ''' <summary>
        ''' Deletes the currently selected items through starting the delete dialog
        ''' </summary>
        Sub DeleteItemManual()

        ''' <summary>
        ''' Selects an item in the LIP
        ''' </summary>
        ''' <param name="values">Values containing the record to be used for determination of the single record to be selected.</param>
        ''' <returns><c>True</c> if the record could be set as current record.</returns>
        Function SelectItemManual(values As Dictionary(Of String, String)) As Boolean

        ''' <summary>
        ''' Selects an Item in the LIP
        ''' </summary>
        ''' <param name="data">Data to be used for determination of the record to be set as current record.</param>
        ''' <returns><c>True</c> if the current record could be set.</returns>
        Function SelectItemManual(data As DataContainer, silent As Boolean) As Boolean

        ''' <summary>
        ''' Gets all currently selected rows in the LIP.  
        ''' </summary>
        ''' <returns>List of rows selected or checked</returns>
        Function GetSelectedRows() As List(Of Row)

        ''' <summary>
        ''' Resets the current selection, grid, pivot or card view.
        ''' </summary>
        Sub ResetSelection()

    End Interface

    ''' <summary>
    ''' The type of the summary to be shown in the status line of the LIP
    ''' </summary>
    Public Enum ListPartSummaryType
        ''' <summary>
        ''' Displays a check mark when the value exists
        ''' </summary>
        Exists

        ''' <summary>
        ''' Displays the count of the data rows on the bottom of the LIP
        ''' </summary>
        Count

        ''' <summary>
        ''' Displays the value for the maximum of the values in the column (aggregate function MAX)
        ''' </summary>
        Max

        ''' <summary>
        ''' Displays the value for the minimum of the values in the column (aggregate function MIN)
        ''' </summary>
        Min

        ''' <summary>
        ''' Displays the value for the avarage of the column (aggregate function AVG)
        ''' </summary>
        Avg

        ''' <summary>
        ''' Displays the value for the sum of the column (aggregate function SUM)
        ''' </summary>
        Sum

        ''' <summary>
        ''' Displays the one value of the LIP column
        ''' </summary>
        SingleValue

        ''' <summary>
        ''' Displays the sum of the values of a group. If the LIP is not grouped, it shows the sum of
        ''' all values of the column.
        ''' </summary>
        TotalSum

        ''' <summary>
        ''' Displays the sum of the selected cases in the LIP
        ''' </summary>
        SelectedSum
    End Enum
End Namespace

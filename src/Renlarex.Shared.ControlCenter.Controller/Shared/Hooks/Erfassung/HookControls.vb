' Adjusts how data-edit fields, groups and position templates are built when the edit part's
' metadata names a particular hook. Each method checks the hook name and then a field or group
' name. When nothing matches, it leaves its inputs alone or returns the default or False it was
' given, so callers can pass every field and group through it. Changes are written into the passed
' view models, metadata and layout groups. The template method also returns a replacement control
' through a ByRef parameter.
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.Docking
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace [Shared].Hooks.Erfassung

    Friend Class HookControls

        ''' <summary>
        ''' Only the Positionssumme field under the Erfassung hook changes. Its text box sits at the
        ''' left of the cell, its text is right-aligned inside the box, and the box is at least 120
        ''' wide.
        ''' </summary>
        Public Sub SetControlAppearance(metadata As DataEditPartField, mainViewModel As DataEditPartViewModel, viewModel As DataFieldTextBoxViewModel)
            If mainViewModel.Metadata.HookName = "Erfassung" Then
                Dim name = metadata.Name
                Select Case name
                    Case "Positionssumme"
                        viewModel.TextBoxAlignment = HorizontalAlignment.Left
                        viewModel.TextAlignment = HorizontalAlignment.Right
                        viewModel.MinWidth = 120
                End Select
            End If
        End Sub

        ''' <summary>
        ''' Returns the caller's default unchanged, except for the Positionssummengruppe group under
        ''' Erfassung, which always gets False whatever the default.
        ''' </summary>
        Public Function SetSingleFieldStyle(singleFieldStyleDefault As Boolean, [group] As DataEditGroup) As Boolean
            Dim singleFieldStyle = singleFieldStyleDefault
            If [group].MainViewModel.Metadata.HookName = "Erfassung" Then
                Dim name = [group].Name
                Select Case name
                    Case "Positionssummengruppe"
                        singleFieldStyle = False
                End Select
            End If
            Return singleFieldStyle
        End Function

        ''' <summary>
        ''' Shared, so no instance is needed. The Erfassung totals group is pinned right with a
        ''' maximum height of 40. The BenutzerZuordnung group under ErweiterteDruckersteuerung has
        ''' its title placeholders filled in. All other groups are left as they are.
        ''' </summary>
        Public Shared Sub SetLayoutGroupStyle(ByRef groupLayout As LayoutGroup, [group] As DataEditGroup)

            If [group].MainViewModel.Metadata.HookName = "Erfassung" And [group].Name = "Positionssummengruppe" Then
                groupLayout.HorizontalAlignment = HorizontalAlignment.Right
                groupLayout.MaxHeight = 40
            ElseIf [group].MainViewModel.Metadata.HookName = "ErweiterteDruckersteuerung" And [group].Name = "BenutzerZuordnung" Then
                ' The filled title is written back to the group, so later calls find no
                ' placeholders left. Title must not be Nothing here, because Replace is called on
                ' it.
                Dim title As String = [group].Title
                title = title.Replace("<ComputerName>", SystemInfoApi.ComputerName)
                title = title.Replace("<UserName>", [group].MainViewModel.Presenter.Host.AppInfo.CurrentUser)
                [group].Title = title
            End If
        End Sub

        ''' <summary>
        ''' For Erfassung header and footer rows, picks the control that shows each field and
        ''' returns it through _dataFieldControl, with DataField as its view model; True means a
        ''' control was supplied. For any other hook or template type it returns False and leaves
        ''' the ByRef arguments unchanged.
        ''' </summary>
        Public Function SetPosGroupHeaderOrFooter(ByVal _hookName As String,
                                                  ByVal _templateType As MultiDataEditTemplateType,
                                                  ByRef _metadata As MultiDataEditPartField,
                                                  ByVal DataField As DataFieldViewModel,
                                                  ByRef _dataFieldControl As UserControl) As Boolean

            Dim result As Boolean = False
            If _hookName = "Erfassung" AndAlso _templateType = MultiDataEditTemplateType.Header Then
                ' The position-number column shrinks to width 2, loses its label and shows a
                ' start-of-group image; the footer branch does the same with the end-of-group
                ' image.
                If _metadata.Name = "Positionsnummer" Then
                    _metadata.IsLabelVisible = False
                    _metadata.Width = 2
                    Dim dataFieldAsImage As New PositionFieldAsImage("StartGroupWhiteImage")
                    dataFieldAsImage.ViewModel = DataField
                    _dataFieldControl = dataFieldAsImage
                ElseIf _metadata.Name = "Gruppentext" Then
                    Dim dataFieldAsLabel As New PositionFieldWithoutBorder()
                    _metadata.IsLabelVisible = False
                    _metadata.Width = 0
                    dataFieldAsLabel.ViewModel = DataField
                    _dataFieldControl = dataFieldAsLabel
                Else
                    Dim dataFieldAsLabel As New PositionFieldAsLabel()
                    dataFieldAsLabel.ViewModel = DataField
                    _dataFieldControl = dataFieldAsLabel
                End If
                Return True
            ElseIf _hookName = "Erfassung" AndAlso _templateType = MultiDataEditTemplateType.Footer Then
                If _metadata.Name = "Positionsnummer" Then
                    _metadata.IsLabelVisible = False
                    _metadata.Width = 2
                    Dim dataFieldAsImage As New PositionFieldAsImage("EndGroupWhiteImage")
                    dataFieldAsImage.ViewModel = DataField
                    _dataFieldControl = dataFieldAsImage
                ElseIf _metadata.Name = "ZwischensummeRabattsatz" Then
                    Dim dataFieldAsLabel As New PositionFieldWithVerticalBorder()
                    dataFieldAsLabel.ViewModel = DataField
                    _dataFieldControl = dataFieldAsLabel
                ElseIf _metadata.Name = "Zwischensummentext" Then
                    Dim dataFieldAsLabel As New PositionFieldWithVerticalBorder()
                    dataFieldAsLabel.ViewModel = DataField
                    _dataFieldControl = dataFieldAsLabel
                Else
                    Dim dataFieldAsLabel As New PositionFieldAsLabel()
                    dataFieldAsLabel.ViewModel = DataField
                    _dataFieldControl = dataFieldAsLabel
                End If
                Return True
            End If
            Return False
        End Function

    End Class

End Namespace

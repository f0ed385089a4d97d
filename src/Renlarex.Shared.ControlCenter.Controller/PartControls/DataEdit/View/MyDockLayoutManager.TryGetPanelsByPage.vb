' Enumerates the document panels bound to a page object: first the panel in the main edit group,
' then one in the detail group if that group exists. When requested, it then also yields closed
' panels whose DataContext is that very instance.
#Region "Imports"

Imports System.Windows
Imports DevExpress.Xpf.Docking
Imports System.Collections.Generic

#End Region

Namespace PartControls.DataEdit.View

    Partial Friend Class MyDockLayoutManager
        Inherits DockLayoutManager

        Public Iterator Function TryGetPanelsByPage(page As Object, includeClosed As Boolean) As IEnumerable(Of DocumentPanel)

            ' As this is an iterator, the null check throws when enumeration starts, not when the
            ' method is called.
            If page Is Nothing Then
                Throw New ArgumentNullException("page")
            End If
            Dim panel = TryGetPanelByPage(LayoutMainEditGroup.Items, page)
            If panel IsNot Nothing Then
                Yield panel
            End If

            Dim layoutDetailGroup = TryGetLayoutDetailGroup()
            If layoutDetailGroup IsNot Nothing Then

                Dim panel2 = TryGetPanelByPage(layoutDetailGroup.Items, page)
                If panel2 IsNot Nothing Then
                    Yield panel2
                End If

            End If

            If includeClosed Then
                For Each closedPanel In ClosedPanels
                    ' The match uses reference identity, not Equals, and non-DocumentPanel entries
                    ' are skipped.
                    If TypeOf closedPanel Is DocumentPanel AndAlso ReferenceEquals(closedPanel.DataContext, page) Then
                        Yield DirectCast(closedPanel, DocumentPanel)
                    End If
                Next
            End If
        End Function

    End Class

End Namespace

' Fills two named in-memory caches with parts and part groups fetched from the core service, but
' only while each cache is empty. Callers load first and then read the entries back through the
' same cache name. The two loaders react differently to a failed fetch. The parts loader logs the
' error and returns. The groups loader logs the error and then rethrows it to the caller.
Imports Renlarex.Core.Data
Imports Renlarex.Core.Expressions
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.Presentation.Infrastructure


Namespace ControlCenter
    Friend Class ControlCenterListsLoader

        ''' <summary>
        ''' The private constructor stops the class from being created from outside it, since all of
        ''' its members are shared.
        ''' </summary>
        Private Sub New()
        End Sub

#Region "Load list functions, using cache for download support"

        Public Shared Sub LoadAvailablePartsList(ByVal host As IHost, ByVal expression As IExpression)
            ' The add-part presenter reads these entries back through the name "PartsList" after
            ' this call returns.
            Dim partsCache As NamedMemoryCache(Of Part) = NamedMemoryCache(Of Part).Create("PartsList")
            ' The cache is filled only when it is empty, so a different expression passed while
            ' entries already exist has no effect.
            If partsCache.Count = 0 Then
                Dim parts As Parts = Nothing
                Try
                    Dim core = CoreFactory.GetCore()
                    parts = core.GetParts(host.AppInfo, expression)
                Catch ex As Exception
                    ' A failure is logged and swallowed, so parts stays Nothing, nothing is
                    ' cached, and the next call tries again.
                    TraceLog.Logger.LogError(ex)
                End Try

                If parts IsNot Nothing Then
                    For Each [single] In parts
                        ' Each part is stored under its KeyValue.
                        partsCache.Set([single].KeyValue, [single])
                    Next
                End If
            End If
        End Sub

        Public Shared Sub LoadAvailablePartGroupsList(ByVal host As IHost)
            Dim groupsCache As NamedMemoryCache(Of [Group]) = NamedMemoryCache(Of [Group]).Create("PartGroups")
            ' The groups cache follows the same fill-only-when-empty rule, but the failure path
            ' below rethrows instead of swallowing the error.
            If groupsCache.Count = 0 Then
                Dim masterGroups As Groups = Nothing
                Try
                    Dim core = CoreFactory.GetCore()
                    masterGroups = core.GetPartGroups(host.AppInfo)
                Catch ex As Exception
                    TraceLog.Logger.LogError(ex)
                    Throw        ' forward exception to client, since client should handle Exception for showing the MessageBox in Master Group ComboBox (e.g. if cache is empty)
                End Try

                If masterGroups IsNot Nothing Then
                    For Each masterGroup In masterGroups
                        groupsCache.Set(masterGroup.KeyValue, masterGroup)
                    Next
                End If
            End If
        End Sub

#End Region

    End Class
End Namespace

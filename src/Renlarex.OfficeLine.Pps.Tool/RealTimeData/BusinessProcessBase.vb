Imports Renlarex.OfficeLine.Engine
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Core

Namespace Global.Renlarex.OfficeLine.Shared.RealTimeData.BusinessProcesses

    ''' <summary>
    ''' Basisklasse der Business-Prozesse (Kennzahlen): Der Host setzt Mandant und ConfigurationId und
    ''' ruft Execute mit den Zeilen der Anwendung auf.
    ''' </summary>
    Public MustInherit Class BusinessProcessBase

        Private _mandant As Mandant
        Private _configurationId As String = String.Empty

        Public Property Mandant As Mandant
            Get
                Return _mandant
            End Get
            Set(ByVal value As Mandant)
                _mandant = value
            End Set
        End Property

        ''' <summary>
        ''' Die Kennung der Konfiguration, deren Platzhalter der Prozess auswertet.
        ''' </summary>
        Public Property ConfigurationId As String
            Get
                Return _configurationId
            End Get
            Set(ByVal value As String)
                _configurationId = value
            End Set
        End Property

        ''' <summary>
        ''' Führt den Prozess aus: Prepare, GetData, GetTotalLine, dann ValidateResult.
        ''' </summary>
        Public Function Execute(ByVal rows As RowSet) As BusinessProcessResult
            Prepare()

            Dim handledData As RowSet = GetData(rows)
            Dim result As New BusinessProcessResult(Name, handledData, GetTotalLine(rows, handledData, New RowSet()))

            ValidateResult(result)

            Return result
        End Function

        Protected MustOverride Function GetData(ByVal rows As RowSet) As RowSet

        Protected MustOverride Function GetTotalLine(ByVal originalData As RowSet, ByVal handledData As RowSet, ByVal totalLineData As RowSet) As Row

        Protected MustOverride ReadOnly Property Name As String

        Protected MustOverride Sub Prepare()

        Protected MustOverride Sub ValidateResult(ByVal result As BusinessProcessResult)

    End Class

End Namespace

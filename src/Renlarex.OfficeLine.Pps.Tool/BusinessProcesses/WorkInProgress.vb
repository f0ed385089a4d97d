' Business process that appends two rows to the incoming set: the summed work-in-progress value of
' all started but unfinished production orders, and a stock value. After a license check, it reads
' the valuation basis and overhead surcharge type from the tenant properties. It then builds a
' Fertigungsauftragkosten for each matching order in KHKPpsFaBelege, calculates it and adds its
' WIP. Overhead rates and articles are cached in two collections that pass from order to order, so
' later orders reuse what earlier ones loaded. The stock value uses the same valuation basis.
Imports Renlarex.OfficeLine.Shared.RealTimeData.BusinessProcesses
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Core
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Wawi.Lager.Engine

Namespace BusinessProcesses
    Public Class WorkInProgress
        Inherits OfficeLine.Shared.RealTimeData.BusinessProcesses.BusinessProcessBase

        Private Function WorkInProgressCalculate(ByVal applicationData As RowSet) As RowSet
            Dim gemeinkostenSatzCollection As New GemeinkostenCollection
            Dim artikelCollection As New ArtikelCollection
            Dim bewertungsBasis As Konstanten.PreisBasis
            Dim gemeinkostenZuschlagsArt As Int16
            Dim fertigungsAuftrag As Fertigungsauftragkosten
            Dim sqlCmd As String
            Dim totalWip As Decimal
            Dim row As New Common.Row

            ' Checked before any query, so an unlicensed tenant gets a BusinessProcessException
            ' and no rows are added.
            If Not Licensing.OfficeLine.LicenseService.LicenseInfo.Validate(ApplicationToken.System, 4, Mandant.CountryId) Then
                Throw New BusinessProcessException(My.Resources.NoValidLicenceException, "WorkInProgressCalculate")
            End If

            ' The stored property is converted to Int16 and then used as the PreisBasis value for
            ' the components and for the stock value.
            bewertungsBasis = Core.Tools.ConversionHelper.ToInt16(Mandant.PropertyManager.PropertiesAllUsers.PpsKostenberechnungsBasis)
            gemeinkostenZuschlagsArt = Core.Tools.ConversionHelper.ToInt16(Mandant.PropertyManager.PropertiesAllUsers.PpsFaGemeinkostenZuschlagsArt)

            ' Started but unfinished orders: IstBeendet is compared with 0 and IstBegonnen with
            ' -1.
            sqlCmd = "SELECT KHKPpsFaBelege.BelID, KHKPpsFaBelege.Artikelnummer, KHKPpsFaBelege.Istmenge, KHKPpsFaBelege.AuspraegungID " &
                     "From KHKPpsFaBelege With(ReadUncommitted) " &
                     "WHERE KHKPpsFaBelege.Mandant = " & Mandant.Id & " And KHKPpsFaBelege.IstBeendet = 0 And KHKPpsFaBelege.IstBegonnen = -1"

            Using faReader As Data.IGenericReader = Mandant.MainDevice.GenericConnection.ExecuteReader(sqlCmd)
                While faReader.Read

                    fertigungsAuftrag = New Fertigungsauftragkosten(Mandant, faReader.GetInt32("BelID"), faReader.GetString("Artikelnummer"), faReader.GetDecimal("IstMenge"), gemeinkostenZuschlagsArt, faReader.GetInt32("AuspraegungID"))

                    ' The same cache instances are handed to each order before Calculate.
                    fertigungsAuftrag.GemeinkostenSatzColl = gemeinkostenSatzCollection
                    fertigungsAuftrag.ArtikelCollection = artikelCollection

                    ' Must be set before Calculate, which values the components on this basis.
                    fertigungsAuftrag.BewertungBasis = bewertungsBasis 'Bewertung der Komponenten

                    fertigungsAuftrag.Calculate()
                    totalWip += fertigungsAuftrag.WIP

                    ' Reads the caches back after Calculate, so anything the order added or
                    ' replaced carries over to the next order.
                    gemeinkostenSatzCollection = fertigungsAuftrag.GemeinkostenSatzColl
                    artikelCollection = fertigungsAuftrag.ArtikelCollection
                End While
            End Using
            ' The labels are fixed text, not resources like Name.
            row("Bezeichnung") = "Work In Progress"
            row("Wert") = totalWip
            ' Appended after any rows already present; existing rows are kept.
            applicationData.Add(row)

            row = New Common.Row
            row("Bezeichnung") = "Lagerwert"
            row("Wert") = BasicFunctions.GetLagerwert(Mandant, bewertungsBasis)
            applicationData.Add(row)

            Return applicationData
        End Function

        Protected Overrides Function GetData(ByVal rows As Common.RowSet) As Common.RowSet
            Return WorkInProgressCalculate(rows)
        End Function

        Protected Overrides Function GetTotalLine(ByVal originalData As Common.RowSet, ByVal handledData As Common.RowSet, ByVal totalLineData As Common.RowSet) As Common.Row
            ' No total line is produced for this process.
            Return Nothing
        End Function

        ''' <summary>Namen des Businessprocesses zuweisen</summary>
        Protected Overrides ReadOnly Property Name As String
            Get
                Return My.Resources.WorkInProgress.ToString
            End Get
        End Property

        Protected Overrides Sub Prepare()
        End Sub

        Protected Overrides Sub ValidateResult(ByVal result As Renlarex.Shared.RealTimeData.Core.BusinessProcessResult)
        End Sub

    End Class
End Namespace

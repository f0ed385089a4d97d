Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Engine

Namespace Global.Renlarex.OfficeLine.Wawi.Basic

    ''' <summary>
    ''' Fortschreibung des gleitenden mittleren Einkaufspreises (KHKArtikelVarianten.MittlererEK) nach einem Lagerzugang.
    ''' </summary>
    Public NotInheritable Class MittlererEKBerechnung

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Rechnet den mittleren EK der Variante neu, nachdem die Menge mit dem Wert eingebucht wurde.
        ''' </summary>
        ''' <param name="mandant">Der Mandant.</param>
        ''' <param name="artikelnummer">Die Artikelnummer.</param>
        ''' <param name="auspraegungId">Die Ausprägung (Variante).</param>
        ''' <param name="datum">Das Buchungsdatum des Zugangs.</param>
        ''' <param name="mengeBasis">Die zugegangene Menge in Basismengeneinheit.</param>
        ''' <param name="wert">Der Gesamtwert des Zugangs.</param>
        ''' <param name="istStorno">True: der Zugang wird zurückgenommen (Menge und Wert werden abgezogen).</param>
        ''' <param name="nurBerechnen">True: der neue mittlere EK wird nur zurückgegeben, nicht gespeichert.</param>
        ''' <returns>Der neue mittlere EK je Basismengeneinheit.</returns>
        ''' <remarks>
        ''' Der Lagerbestand (KHKLagerplatzbestaende) enthält den Zugang bereits. Der Bestand vor dem Zugang
        ''' wird mit dem bisherigen mittleren EK bewertet, der Zugang mit seinem Wert:
        ''' (Bestand - Menge) * MEK alt + Wert, geteilt durch den Bestand. Ohne positiven Bestand gilt Wert / Menge.
        ''' </remarks>
        Public Shared Function Calculate(ByVal mandant As Mandant,
                                         ByVal artikelnummer As String,
                                         ByVal auspraegungId As Int32,
                                         ByVal datum As Date,
                                         ByVal mengeBasis As Decimal,
                                         ByVal wert As Decimal,
                                         ByVal istStorno As Boolean,
                                         ByVal nurBerechnen As Boolean) As Decimal

            If mandant Is Nothing Then Throw New ArgumentNullException(NameOf(mandant))

            If istStorno Then
                mengeBasis = -mengeBasis
                wert = -wert
            End If

            Dim where As String = " WHERE Mandant = @Mandant AND Artikelnummer = @Artikelnummer AND AuspraegungID = @Auspraegung"

            Dim command As IGenericCommand = mandant.MainDevice.GenericConnection.CreateSqlStringCommand(
                "SELECT MittlererEK FROM KHKArtikelVarianten WITH(READUNCOMMITTED)" & where)
            AppendKey(command, mandant, artikelnummer, auspraegungId)
            Dim mittlererEkAlt As Decimal
            Using reader As IGenericReader = command.ExecuteReader()
                If Not reader.Read() Then Return 0
                mittlererEkAlt = reader.GetDecimal("MittlererEK")
            End Using

            command = mandant.MainDevice.GenericConnection.CreateSqlStringCommand(
                "SELECT SUM(Bestand) AS Bestand FROM KHKLagerplatzbestaende WITH(READUNCOMMITTED)" & where)
            AppendKey(command, mandant, artikelnummer, auspraegungId)
            Dim bestand As Decimal
            Using reader As IGenericReader = command.ExecuteReader()
                If reader.Read() Then bestand = reader.GetDecimal("Bestand")
            End Using

            Dim mittlererEk As Decimal
            If bestand > 0 Then
                mittlererEk = ((bestand - mengeBasis) * mittlererEkAlt + wert) / bestand
            ElseIf mengeBasis <> 0 Then
                mittlererEk = wert / mengeBasis
            Else
                mittlererEk = mittlererEkAlt
            End If
            If mittlererEk < 0 Then mittlererEk = 0
            mittlererEk = Math.Round(mittlererEk, 4)

            If Not nurBerechnen Then
                command = mandant.MainDevice.GenericConnection.CreateSqlStringCommand(
                    "UPDATE KHKArtikelVarianten SET MittlererEK = @MittlererEK" & where)
                command.AppendInParameter("MittlererEK", GetType(Decimal), mittlererEk)
                AppendKey(command, mandant, artikelnummer, auspraegungId)
                command.ExecuteNonQuery()
            End If

            Return mittlererEk
        End Function

        Private Shared Sub AppendKey(ByVal command As IGenericCommand, ByVal mandant As Mandant, ByVal artikelnummer As String, ByVal auspraegungId As Int32)
            command.AppendInParameter("Mandant", GetType(Int16), mandant.Id)
            command.AppendInParameter("Artikelnummer", GetType(String), artikelnummer)
            command.AppendInParameter("Auspraegung", GetType(Int32), auspraegungId)
        End Sub

    End Class

End Namespace

''' <summary>
''' Abgeleitet von List(OF): Kollektionsklasse für Fertigungs- bzw. Vertragspositionen des Fertigungsauftrags.
''' 
''' Kapselt die Methoden <see cref="Sort()">Sort</see> und <see cref="Renumber(PositionNummerierung)">Renumber</see>.
''' </summary>
Public Class BelegPositionenBaseCollection(Of T As BelegPositionBase)
    Inherits List(Of T)

#Region "Inner Classes"

    ''' <summary>
    ''' Compare-Klasse für Fertigungspositionen.
    ''' </summary>
    Private Class BelegPositionenCollectionBaseComparer
        Inherits Comparer(Of T)

#Region "Constructor"

        ''' <summary>
        ''' The order is fixed per comparer instance; Sort builds a new instance on every call.
        ''' </summary>
        Public Sub New(ByVal sortOrder As Enumerationen.SortOrderType)
            _sortOrder = sortOrder
        End Sub

#End Region

#Region "Membervariables"

        Private _sortOrder As Enumerationen.SortOrderType

#End Region

#Region "Overrides of Comparer<T>"

        ''' <summary>
        ''' Vergleicht zwei Fertigungspositionen anhand der relevanten Sortierungsfelder.
        ''' </summary>
        ''' <param name="belegPosition1">Eine Fertigungsposition.</param>
        ''' <param name="belegPosition2">Die andere Fertigungsposition.</param>
        ''' <returns>Negatives (Absteigend) oder positives (Aufsteigend) Ergebnis des ersten unterschiedlichen
        ''' Sortierungsfelds; sonst der Vergleich des Positionsfelds 'Position'.</returns>
        Public Overrides Function Compare(ByVal belegPosition1 As T, ByVal belegPosition2 As T) As Integer
            ' Keys in priority order: prefix, number, suffix, then the internal ordinal as the
            ' last tiebreak.
            Dim result As Integer = 0
            '01. anhand PraefixNr
            '02. anhand PositionNr
            '03. anhand Suffix
            '04. anhand Position

            result = [String].Compare(belegPosition1.PositionExternPraefix, belegPosition2.PositionExternPraefix, StringComparison.Ordinal)
            If result <> 0 Then Return SortValue(result)

            ' Example: both prefixes "A", numbers 10 and 20: CompareTo gives -1, so ascending
            ' order puts the 10 first, and descending turns it into 1.
            result = belegPosition1.PositionExtern.CompareTo(belegPosition2.PositionExtern)
            If result <> 0 Then Return SortValue(result)

            result = [String].Compare(belegPosition1.PositionExternSuffix, belegPosition2.PositionExternSuffix,
                                      StringComparison.Ordinal)
            If result <> 0 Then Return SortValue(result)

            result = belegPosition1.Position.CompareTo(belegPosition2.Position)
            Return SortValue(result)
        End Function

        ''' <summary>
        ''' Negates every key level the same way, so descending reverses the whole composite order,
        ''' including the ordinal tiebreak.
        ''' </summary>
        Private Function SortValue(ByVal compared As Integer) As Integer
            If _sortOrder = Enumerationen.SortOrderType.Descending Then
                Return compared * -1
            End If

            Return compared
        End Function

#End Region

    End Class

#End Region

#Region "Methods"

    Public Overloads Function Sort(ByVal sortOrder As Enumerationen.SortOrderType) As Boolean
        ' List.Sort with this comparer. The old Position values only break ties here, because
        ' RenumberIndex overwrites them right after.
        Call MyBase.Sort(New BelegPositionenCollectionBaseComparer(sortOrder))

        RenumberIndex()

        ' Always True; comparer exceptions propagate instead.
        Return True
    End Function

    Public Overloads Function Sort() As Boolean
        Return Sort(Enumerationen.SortOrderType.Ascending)
    End Function

    ''' <summary>
    ''' Works in current list order, so call Sort first if numbering should follow the sort keys. It
    ''' also changes the passed nummerierung: afterwards it holds the last item's number and display
    ''' string.
    ''' </summary>
    Public Function Renumber(ByVal nummerierung As PositionNummerierung) As Boolean
        If nummerierung Is Nothing Then Throw New ArgumentNullException("nummerierung")

        Dim index As Integer
        Dim indexOverflow As Boolean

        For Each item As T In Me
            item.PositionExternPraefix = nummerierung.PositionExternPraefix
            item.PositionExternSuffix = nummerierung.PositionExternSuffix

            ' Example: start 10, step 10, length 3. Index 0 gives 10, index 98 gives 990, index 99
            ' gives 1000 (4 digits).
            item.PositionExtern = nummerierung.PositionExternStartwert +
                                  (nummerierung.PositionExternStep * index)
            If item.PositionExtern.ToString().Length > nummerierung.PositionExternLaenge Then
                ' Clamps to the largest number of the allowed length (10^3 - 1 = 999 in the
                ' example). Every later item is clamped too, so several items can share 999.
                item.PositionExtern = Core.Tools.ConversionHelper.ToInt32(Math.Pow(10, nummerierung.PositionExternLaenge) - 1)
                indexOverflow = True
            End If

            nummerierung.PositionExtern = item.PositionExtern
            ' The Boolean result is ignored; the display string is taken as the call leaves it.
            nummerierung.PositionExternAssemble(False)

            item.PositionExternAnzeige = nummerierung.PositionExternAnzeige

            index += 1
        Next

        ' False when at least one item was clamped; the items are renumbered either way.
        Return Not indexOverflow
    End Function

    ''' <summary>
    ''' Numbers the items 1..n in list order, which gives Position a dense 1-based sequence after
    ''' sorting.
    ''' </summary>
    Private Sub RenumberIndex()
        Dim i As Integer

        For Each item As T In Me
            i += 1
            item.Position = i
        Next
    End Sub

#End Region

End Class

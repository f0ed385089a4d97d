' Holds RessourcenPosition items, with all behaviour inherited from BelegPositionenBaseCollection.
Imports Renlarex.OfficeLine.Pps.Tool

Public Class RessourcenPositionCollection
    Inherits BelegPositionenBaseCollection(Of RessourcenPosition)

End Class

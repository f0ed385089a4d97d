' A typed list of RessourcenStruktur that adds no members to List(Of T).
Imports System.Collections.Generic

Public Class RessourcenStrukturCollection
    Inherits List(Of RessourcenStruktur)

End Class

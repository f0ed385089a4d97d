''' <summary>
''' Keeps an ordered list of RessourcenArbeitsgangPosition items and raises CollectionChanged with
''' empty arguments after each Add, Insert, Remove or RemoveAt made through this class, so handlers
''' see the list already changed. If the base call throws, no event is raised. Remove raises the
''' event even when the item was absent. Inherited members such as Clear or AddRange, and calls made
''' through a List reference, raise nothing.
''' </summary>
Public Class RessourcenArbeitsgangPositionCollection
	Inherits List(Of RessourcenArbeitsgangPosition)

#Region "Delegates"

	Public Event CollectionChanged As EventHandler(Of CollectionChangedEventArgs)

	Public Overloads Sub RemoveAt(index As Integer)
		MyBase.RemoveAt(index)
		RaiseEvent CollectionChanged(Me, New CollectionChangedEventArgs())
	End Sub

	Public Overloads Sub Remove(item As RessourcenArbeitsgangPosition)
		MyBase.Remove(item)
		RaiseEvent CollectionChanged(Me, New CollectionChangedEventArgs())
	End Sub

	Public Overloads Sub Add(item As RessourcenArbeitsgangPosition)
		MyBase.Add(item)
		RaiseEvent CollectionChanged(Me, New CollectionChangedEventArgs())
	End Sub

	Public Overloads Sub Insert(index As Integer, item As RessourcenArbeitsgangPosition)
		MyBase.Insert(index, item)
		RaiseEvent CollectionChanged(Me, New CollectionChangedEventArgs())
	End Sub

#End Region

End Class

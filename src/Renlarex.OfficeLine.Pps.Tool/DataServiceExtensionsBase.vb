''' <summary>
''' Base for data service extensions that holds a parameter bag, a UUID string, a free-form tag and
''' two flags for whether an item may be edited or created. Bag is created on first read. Uuid
''' becomes a new GUID string on any read that finds the stored value Nothing or empty, so assigning
''' an empty string leads to a fresh GUID on the next read.
''' </summary>
Public MustInherit Class DataServiceExtensionsBase
  Private _bag As OfficeLine.Shared.ParameterBag

  Public ReadOnly Property Bag As OfficeLine.Shared.ParameterBag
    Get
      If _bag Is Nothing Then _bag = New OfficeLine.Shared.ParameterBag

      Return _bag
    End Get
  End Property

  Private _uuid As String

  Public Property Uuid As String
    Get
      If [String].IsNullOrEmpty(_uuid) Then _uuid = Guid.NewGuid().ToString()
      Return _uuid
    End Get
    Set(ByVal value As String)
      _uuid = value
    End Set
  End Property

  Private _Tag As String

  Public Property Tag() As String
    Get
      Return _Tag
    End Get
    Set(ByVal value As String)
      _Tag = value
    End Set
  End Property

  Private _IstBearbeitbar As Boolean
  Public Property IstBearbeitbar() As Boolean
    Get
      Return _IstBearbeitbar
    End Get
    Set(ByVal value As Boolean)
      _IstBearbeitbar = value
    End Set
  End Property

  Private _IstAnlegbar As Boolean
  Public Property IstAnlegbar() As Boolean
    Get
      Return _IstAnlegbar
    End Get
    Set(ByVal value As Boolean)
      _IstAnlegbar = value
    End Set
  End Property
End Class

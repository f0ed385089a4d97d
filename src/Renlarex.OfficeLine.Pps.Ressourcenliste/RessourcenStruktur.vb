''' <summary>
''' Holds one record as read-write properties, each backed by a private field and passing values
''' through without validation or side effects.
''' </summary>
Public Class RessourcenStruktur
    ''' <summary>
    ''' String fields start as String.Empty, so reading a property before it is set gives an empty
    ''' string rather than Nothing. The setters still accept and store Nothing.
    ''' </summary>
    Private _artikelnummer As String = String.Empty
    Private _variante As String = String.Empty

    Private _ressourceTyp As String = String.Empty
    Private _ressourceNummer As String = String.Empty

    ''' <summary>
    ''' Integer fields have no initializer, so they read as 0 until they are set.
    ''' </summary>
    Private _belegPositionsHandle As Integer
    Private _belegPositionsHandleVariante1 As Integer

    ''' <summary>
    ''' As a Short, Indent holds only -32768 through 32767. Converting a larger Integer into it
    ''' raises an overflow at the caller's conversion, before the setter runs.
    ''' </summary>
    Private _indent As Short

    Private _auspraegungsHandle As Integer
    Private _platzHandle As Integer

    Public Property Artikelnummer() As String
        Get
            Return _artikelnummer
        End Get
        Set(ByVal value As String)
            _artikelnummer = value
        End Set
    End Property

    Public Property Variante() As String
        Get
            Return _variante
        End Get
        Set(ByVal value As String)
            _variante = value
        End Set
    End Property

    Public Property RessourceTyp() As String
        Get
            Return _ressourceTyp
        End Get
        Set(ByVal value As String)
            _ressourceTyp = value
        End Set
    End Property

    Public Property RessourceNummer() As String
        Get
            Return _ressourceNummer
        End Get
        Set(ByVal value As String)
            _ressourceNummer = value
        End Set
    End Property

    Public Property BelegPositionsHandle() As Integer
        Get
            Return _belegPositionsHandle
        End Get
        Set(ByVal value As Integer)
            _belegPositionsHandle = value
        End Set
    End Property

    Public Property BelegPositionsHandleVariante1() As Integer
        Get
            Return _belegPositionsHandleVariante1
        End Get
        Set(ByVal value As Integer)
            _belegPositionsHandleVariante1 = value
        End Set
    End Property

    Public Property Indent() As Short
        Get
            Return _indent
        End Get
        Set(ByVal value As Short)
            _indent = value
        End Set
    End Property

    Public Property AuspraegungsHandle() As Integer
        Get
            Return _auspraegungsHandle
        End Get
        Set(ByVal value As Integer)
            _auspraegungsHandle = value
        End Set
    End Property

    ''' <summary>
    ''' Like the other handle properties, this stores any Integer, including zero or negative
    ''' values, unchecked.
    ''' </summary>
    Public Property PlatzHandle() As Integer
        Get
            Return _platzHandle
        End Get
        Set(ByVal value As Integer)
            _platzHandle = value
        End Set
    End Property

End Class

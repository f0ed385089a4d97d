''' <summary>
''' Serves as the base for cost entries. It holds a resource number, a position id and a feedback
''' id, all set by the constructor and writable afterwards, and derives a string key from the
''' feedback id alone.
''' </summary>
Public MustInherit Class KostenItemBase

#Region "Properties"

    Private _rueckmeldungId As Integer
    Private _belPosId As Integer
    Private _ressourceNummer As String

    Public Property Ressourcenummer As String
        Get
            Return Me._ressourceNummer
        End Get
        Set(value As String)
            Me._ressourceNummer = value
        End Set
    End Property

    Public Property BelPosId As Integer
        Get
            Return Me._belPosId
        End Get
        Set(value As Integer)
            Me._belPosId = value
        End Set
    End Property

    Public Property RueckmeldungID As Integer
        Get
            Return Me._rueckmeldungId
        End Get
        Set(value As Integer)
            Me._rueckmeldungId = value
        End Set
    End Property

    ''' <summary>
    ''' Uses only RueckmeldungID, so two items with the same feedback id but a different resource or
    ''' position get the same key.
    ''' </summary>
    Public ReadOnly Property ItemKey As String
        Get
            Return Core.Tools.ConversionHelper.ToString(Me.RueckmeldungID)
        End Get
    End Property

#End Region

#Region "Construction"

    Public Sub New(ressourceNummer As String, belPosID As Integer, rueckmeldungID As Integer)
        Me.Ressourcenummer = ressourceNummer
        Me.BelPosId = belPosID
        Me.RueckmeldungID = rueckmeldungID
    End Sub

#End Region

End Class

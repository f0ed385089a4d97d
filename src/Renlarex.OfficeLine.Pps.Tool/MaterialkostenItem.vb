Imports Renlarex.Core.Tools

''' <summary>
''' Extends the base cost entry with a variant id and with the material price before and after the
''' overhead surcharge.
''' </summary>
Public Class MaterialkostenItem : Inherits Renlarex.OfficeLine.Pps.Tool.KostenItemBase

#Region "Properties"

    Private _materialGmKZ As Decimal
    Private _istGesamtpreismitGmKZ As Decimal
    Private _istGesamtpreis As Decimal
    Private _auspraegungID As Integer

    Public Property AuspraegungID As Integer
        Get
            Return Me._auspraegungID
        End Get
        Set(value As Integer)
            Me._auspraegungID = value
        End Set
    End Property

    Public Property IstGesamtpreis As Decimal
        Get
            Return Me._istGesamtpreis
        End Get
        Set(value As Decimal)
            Me._istGesamtpreis = value
        End Set
    End Property

    Public Property IstGesamtpreismitGmKZ As Decimal
        Get
            Return Me._istGesamtpreismitGmKZ
        End Get
        Set(value As Decimal)
            Me._istGesamtpreismitGmKZ = value
        End Set
    End Property

    Public Property MaterialGmKZ As Decimal
        Get
            Return Me._materialGmKZ
        End Get
        Set(value As Decimal)
            Me._materialGmKZ = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Sets the surcharge-inclusive price from IstGesamtpreis and the percentage MaterialGmKZ; for
    ''' example, 200 with 15 gives 200 + 200 × 15 × 0.01 = 230. When Info.IsNullOrEmpty reports no
    ''' surcharge, the price is copied unchanged. The result is not refreshed when the inputs change
    ''' later, so call this after both are set and before totals are read.
    ''' </summary>
    Public Sub CalculateGmKZ()

        If Not Info.IsNullOrEmpty(Me.MaterialGmKZ) Then
            Me.IstGesamtpreismitGmKZ = Me.IstGesamtpreis + Me.IstGesamtpreis * Me.MaterialGmKZ * ConversionHelper.ToDecimal(0.01)
        Else
            Me.IstGesamtpreismitGmKZ = Me.IstGesamtpreis
        End If

    End Sub

#End Region

#Region "Construction"

    ''' <summary>
    ''' Passes the shared fields to the base constructor; both prices and the surcharge start at 0.
    ''' </summary>
    Public Sub New(ressourceNummer As String, belPosID As Integer, rueckmeldungID As Integer, auspraegungID As Integer)
        MyBase.New(ressourceNummer, belPosID, rueckmeldungID)
        Me.AuspraegungID = auspraegungID
    End Sub

#End Region

End Class

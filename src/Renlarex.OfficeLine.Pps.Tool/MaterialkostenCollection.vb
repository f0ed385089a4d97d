''' <summary>
''' Maps string keys to material cost items; its total is the sum of each item's surcharge-inclusive
''' price.
''' </summary>
Public Class MaterialkostenCollection : Inherits Dictionary(Of String, MaterialkostenItem)
    Implements IGesamtKosten

#Region "Construction"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Returns 0 when the dictionary is empty. An item whose CalculateGmKZ never ran adds whatever
    ''' IstGesamtpreismitGmKZ holds, which is 0 unless it was set directly.
    ''' </summary>
    Function GetGesamtkosten() As Decimal Implements IGesamtKosten.GetGesamtkosten

        Dim gesamtkostenMaterialmitGmKZ As Decimal = 0D
        For Each kostenItem As MaterialkostenItem In Me.Values
            gesamtkostenMaterialmitGmKZ += kostenItem.IstGesamtpreismitGmKZ
        Next

        Return gesamtkostenMaterialmitGmKZ

    End Function

#End Region

End Class

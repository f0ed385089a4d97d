' Exposes an engine period object to COM as a read-only wrapper. The constructor stores the engine
' object, and every property reads straight through to it, so each call reflects the engine
' object's current state. Nothing is cached, and the only method rejects every function code.
Imports System.Runtime.InteropServices

Imports Renlarex.OfficeLine.Shared

Namespace Interop80
''' <summary>
''' ClassInterfaceType.None stops an automatic class interface from being generated, so COM clients
''' bind to the _Periode default interface. The Guid and ProgId identify the class for COM
''' registration.
''' </summary>
<ClassInterface(ClassInterfaceType.None), Guid("9695c111-85a2-4e51-bb1f-2862ea17b242"), ComDefaultInterface(GetType(OLSysIInterop80._Periode)), ProgId("OLSysIInterop80.Periode")>
Public Class Periode
    Implements OLSysIInterop80.Periode


    Private _realPeriode As Renlarex.OfficeLine.Engine.Periode

    ''' <summary>
    ''' Friend, so only code in this assembly can wrap an engine period. Because there is no public
    ''' parameterless constructor, COM clients cannot create one themselves.
    ''' </summary>
    Friend Sub New(ByVal realPeriode As Renlarex.OfficeLine.Engine.Periode)
        Me._realPeriode = realPeriode
    End Sub

#Region "Schnittstelle OLSysIInterop80.Periode"
    ''' <summary>
    ''' Hidden from COM. It lets .NET code unwrap the engine object behind an interop reference.
    ''' </summary>
    <ComVisible(False)>
    Public ReadOnly Property GetRealObject() As Renlarex.OfficeLine.Engine.Periode
        Get
            Return Me._realPeriode
        End Get
    End Property

#Region "Eigenschaften"
    Public ReadOnly Property bBeginnIsValidDate As Boolean Implements OLSysIInterop80.Periode.bBeginnIsValidDate
        Get
            Return Me._realPeriode.BeginnIsValidDate
        End Get
    End Property

    Public ReadOnly Property bGesperrt() As Boolean Implements OLSysIInterop80.Periode.bGesperrt
        Get
            Return Me._realPeriode.IsGesperrt
        End Get
    End Property

    Public ReadOnly Property dtBeginn() As Date Implements OLSysIInterop80.Periode.dtBeginn
        Get
            Return Me._realPeriode.Beginn
        End Get
    End Property

    Public ReadOnly Property lPeriode() As Integer Implements OLSysIInterop80.Periode.lPeriode
        Get
            ' Returns the Integer held in the period's PeriodenWert, the same type that
            ' PeriodeCollection converts string keys into before lookup.
            Return Me._realPeriode.PeriodenWert.Value
        End Get
    End Property

    Public ReadOnly Property nJahr() As Short Implements OLSysIInterop80.Periode.nJahr
        Get
            Return Me._realPeriode.Jahr
        End Get
    End Property

    Public ReadOnly Property nPeriode() As Short Implements OLSysIInterop80.Periode.nPeriode
        Get
            Return Me._realPeriode.PeriodeImJahr
        End Get
    End Property

    Public ReadOnly Property sBezeichnungJahr() As String Implements OLSysIInterop80.Periode.sBezeichnungJahr
        Get
            Return Me._realPeriode.BezeichnungJahr
        End Get
    End Property

    Public ReadOnly Property sBezeichnungKurz() As String Implements OLSysIInterop80.Periode.sBezeichnungKurz
        Get
            Return Me._realPeriode.BezeichnungKurz
        End Get
    End Property

    Public ReadOnly Property sBezeichnungPeriode() As String Implements OLSysIInterop80.Periode.sBezeichnungPeriode
        Get
            Return Me._realPeriode.BezeichnungPeriode
        End Get
    End Property

#End Region

#End Region

#Region "Funktionen für die Kompatibilität"

    Public Function vntUniversal80(lFunction As Integer, ByRef vntParams As System.Array) As Object Implements OLSysIInterop80.Periode.vntUniversal80
        ' No function codes are handled. Every lFunction value falls to Case Else and raises VB
        ' error 5 with the code in the message, and the Return after Err.Raise is never reached.
        Select Case lFunction
            Case Else
                Err.Raise(5, "OLSysIInterop80.Periode(vntUniversal)", "Nicht unterstützte Funktion " & lFunction.ToString & "!")
                Return Nothing
        End Select
    End Function
#End Region

End Class
End Namespace

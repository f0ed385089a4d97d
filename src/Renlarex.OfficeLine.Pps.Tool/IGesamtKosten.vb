Option Explicit On
Option Strict On

''' <summary>
''' Ein Interface das es erlaubt Gesamtkosten von einem Objekt abzufragen
''' </summary>
Public Interface IGesamtKosten

   ''' <summary>
   ''' Decimal keeps cost totals free of binary floating-point rounding.
   ''' </summary>
   Function GetGesamtkosten() As Decimal

End Interface

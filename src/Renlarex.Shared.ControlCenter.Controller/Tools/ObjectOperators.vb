' Four extension functions compare two values passed as Object and return a Boolean. Each one
' checks the runtime types of both operands in the same fixed order: Int16, Integer, Int64,
' Single, Double, Decimal, DateTime, String. The first pair whose types both match is unboxed and
' compared with the built-in operator. A pair whose types differ, or whose type is not in that
' list, is logged as an error and gives False. The functions share no state, so they can be called
' in any order.
Namespace Tools

    ''' <summary>
    '''     Methodensammlung die Vergleichsoperatoren erweitert, um damit auch Objektwerte zu vergleichen.
    ''' </summary>
    Friend Module ObjectOperators

        ''' <param name="a">Erster Wert.</param>
        ''' <param name="b">Zweiter Wert.</param>
        ''' <returns>Überprüfungsergebnis.</returns>
        <System.Runtime.CompilerServices.Extension>
        Public Function LessThen(a As Object, b As Object) As Boolean
            ' False is the result for every pair that no branch handles, so a caller cannot tell
            ' "not less" apart from "not comparable".
            Dim value As Boolean = False

            ' Both operands must have exactly the same type. For example, a = CShort(2) and b = 5
            ' (an Integer) match no branch, so they fall through to the Else branch and the result
            ' is False. There is no widening between numeric types.
            If TypeOf (a) Is Int16 AndAlso TypeOf (b) Is Int16 Then
                ' The TypeOf checks above make this unboxing exact, so CType cannot fail or lose
                ' precision here.
                value = CType(a, Int16) < CType(b, Int16)
            ElseIf TypeOf (a) Is Integer AndAlso TypeOf (b) Is Integer Then
                value = CType(a, Integer) < CType(b, Integer)
            ElseIf TypeOf (a) Is Int64 AndAlso TypeOf (b) Is Int64 Then
                value = CType(a, Int64) < CType(b, Int64)
            ElseIf TypeOf (a) Is Single AndAlso TypeOf (b) Is Single Then
                ' For Single and Double, any comparison with NaN is False under IEEE rules, so NaN
                ' is never less than anything.
                value = CType(a, Single) < CType(b, Single)
            ElseIf TypeOf (a) Is Double AndAlso TypeOf (b) Is Double Then
                value = CType(a, Double) < CType(b, Double)
            ElseIf TypeOf (a) Is Decimal AndAlso TypeOf (b) Is Decimal Then
                value = CType(a, Decimal) < CType(b, Decimal)
            ElseIf TypeOf (a) Is DateTime AndAlso TypeOf (b) Is DateTime Then
                value = CType(a, DateTime) < CType(b, DateTime)
            ElseIf TypeOf (a) Is String AndAlso TypeOf (b) Is String Then
                ' String ordering with < follows the Option Compare setting in effect for the
                ' project, which is Binary unless it is changed. A Nothing operand fails TypeOf
                ' ... Is String and goes to the Else branch.
                value = CType(a, String) < CType(b, String)
            Else
                ' The error is logged, but no exception is thrown, so execution continues with the
                ' default False.
                TraceLog.Logger.Error("Der Datentyp wird nicht unterstützt.")
            End If

            ' Callers get only the Boolean; the log entry is the only sign of an unsupported pair.
            Return value
        End Function

        ''' <summary>
        '''     Prüft, ob ein Wert kleiner oder gleich eines Vergleichswertes ist.
        ''' </summary>
        ''' <param name="a">Erster Wert.</param>
        ''' <param name="b">Zweiter Wert.</param>
        ''' <returns>Überprüfungsergebnis.</returns>
        <System.Runtime.CompilerServices.Extension>
        Public Function LessThenOrEquals(a As Object, b As Object) As Boolean
            ' The pattern is the same as LessThen. Because unsupported pairs give False in every
            ' function, LessThenOrEquals and GreaterThen are not complements for such pairs.
            Dim value As Boolean = False

            If TypeOf (a) Is Int16 AndAlso TypeOf (b) Is Int16 Then
                value = CType(a, Int16) <= CType(b, Int16)
            ElseIf TypeOf (a) Is Integer AndAlso TypeOf (b) Is Integer Then
                value = CType(a, Integer) <= CType(b, Integer)
            ElseIf TypeOf (a) Is Int64 AndAlso TypeOf (b) Is Int64 Then
                value = CType(a, Int64) <= CType(b, Int64)
            ElseIf TypeOf (a) Is Single AndAlso TypeOf (b) Is Single Then
                value = CType(a, Single) <= CType(b, Single)
            ElseIf TypeOf (a) Is Double AndAlso TypeOf (b) Is Double Then
                ' With a NaN operand this is False too, so equality with NaN never holds.
                value = CType(a, Double) <= CType(b, Double)
            ElseIf TypeOf (a) Is Decimal AndAlso TypeOf (b) Is Decimal Then
                value = CType(a, Decimal) <= CType(b, Decimal)
            ElseIf TypeOf (a) Is DateTime AndAlso TypeOf (b) Is DateTime Then
                value = CType(a, DateTime) <= CType(b, DateTime)
            ElseIf TypeOf (a) Is String AndAlso TypeOf (b) Is String Then
                ' Two equal strings give True here, while they give False in LessThen.
                value = CType(a, String) <= CType(b, String)
            Else
                TraceLog.Logger.Error("Der Datentyp wird nicht unterstützt.")
            End If

            Return value
        End Function

        ''' <summary>
        '''     Prüft, ob ein Wert größer als ein Vergleichswert ist.
        ''' </summary>
        ''' <param name="a">Erster Wert.</param>
        ''' <param name="b">Zweiter Wert.</param>
        ''' <returns>Überprüfungsergebnis.</returns>
        <System.Runtime.CompilerServices.Extension>
        Public Function GreaterThen(a As Object, b As Object) As Boolean
            ' This is the same type dispatch as the other functions. Only the operator in each
            ' branch changes.
            Dim value As Boolean = False

            If TypeOf (a) Is Int16 AndAlso TypeOf (b) Is Int16 Then
                value = CType(a, Int16) > CType(b, Int16)
            ElseIf TypeOf (a) Is Integer AndAlso TypeOf (b) Is Integer Then
                value = CType(a, Integer) > CType(b, Integer)
            ElseIf TypeOf (a) Is Int64 AndAlso TypeOf (b) Is Int64 Then
                value = CType(a, Int64) > CType(b, Int64)
            ElseIf TypeOf (a) Is Single AndAlso TypeOf (b) Is Single Then
                value = CType(a, Single) > CType(b, Single)
            ElseIf TypeOf (a) Is Double AndAlso TypeOf (b) Is Double Then
                value = CType(a, Double) > CType(b, Double)
            ElseIf TypeOf (a) Is Decimal AndAlso TypeOf (b) Is Decimal Then
                value = CType(a, Decimal) > CType(b, Decimal)
            ElseIf TypeOf (a) Is DateTime AndAlso TypeOf (b) Is DateTime Then
                value = CType(a, DateTime) > CType(b, DateTime)
            ElseIf TypeOf (a) Is String AndAlso TypeOf (b) Is String Then
                value = CType(a, String) > CType(b, String)
            Else
                ' Mixed numeric types, such as Integer 3 against Double 3.0, end up here and
                ' return False.
                TraceLog.Logger.Error("Der Datentyp wird nicht unterstützt.")
            End If

            Return value
        End Function

        ''' <summary>
        '''     Prüft, ob ein Wert größer oder gleich eines Vergleichswertes ist.
        ''' </summary>
        ''' <param name="a">Erster Wert.</param>
        ''' <param name="b">Zweiter Wert.</param>
        ''' <returns>Überprüfungsergebnis.</returns>
        <System.Runtime.CompilerServices.Extension>
        Public Function GreaterThenOrEquals(a As Object, b As Object) As Boolean
            ' For example, two Decimal values 1.5D and 1.5D reach the Decimal branch and give
            ' True.
            Dim value As Boolean = False

            If TypeOf (a) Is Int16 AndAlso TypeOf (b) Is Int16 Then
                value = CType(a, Int16) >= CType(b, Int16)
            ElseIf TypeOf (a) Is Integer AndAlso TypeOf (b) Is Integer Then
                value = CType(a, Integer) >= CType(b, Integer)
            ElseIf TypeOf (a) Is Int64 AndAlso TypeOf (b) Is Int64 Then
                value = CType(a, Int64) >= CType(b, Int64)
            ElseIf TypeOf (a) Is Single AndAlso TypeOf (b) Is Single Then
                value = CType(a, Single) >= CType(b, Single)
            ElseIf TypeOf (a) Is Double AndAlso TypeOf (b) Is Double Then
                value = CType(a, Double) >= CType(b, Double)
            ElseIf TypeOf (a) Is Decimal AndAlso TypeOf (b) Is Decimal Then
                value = CType(a, Decimal) >= CType(b, Decimal)
            ElseIf TypeOf (a) Is DateTime AndAlso TypeOf (b) Is DateTime Then
                ' DateTime comparison uses the tick values only. The Kind property does not affect
                ' the result.
                value = CType(a, DateTime) >= CType(b, DateTime)
            ElseIf TypeOf (a) Is String AndAlso TypeOf (b) Is String Then
                value = CType(a, String) >= CType(b, String)
            Else
                TraceLog.Logger.Error("Der Datentyp wird nicht unterstützt.")
            End If

            ' Returns True only when a supported branch ran and its comparison held.
            Return value
        End Function

    End Module

End Namespace

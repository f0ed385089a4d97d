Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Engine

''' <summary>
''' Builds and splits external position numbers of the form prefix, separator, number, separator,
''' suffix, using tenant-wide settings loaded by Init. PositionExternAssemble writes
''' PositionExternAnzeige from the parts, and PositionExternDisassemble parses that text back into
''' the parts.
''' </summary>
Public Class PositionNummerierung

#Region "Variablen"

    ''' <summary>
    ''' Set only by Init; PositionExternDisassemble returns False while this is Nothing.
    ''' </summary>
    Dim _mandant As Mandant
    Dim _positionExternStep As Integer
    Dim _positionExternStartwert As Integer
    ''' <summary>
    ''' Maximum number of characters the counter may have; PositionExternAssemble clamps the counter
    ''' to it.
    ''' </summary>
    Dim _positionExternLaenge As Short
    Dim _positionExternTrennzeichen As String = String.Empty
    Dim _positionExternAutovergabe As Boolean
    Dim _positionExternPraefix As String = String.Empty
    Dim _positionExternSuffix As String = String.Empty
    ''' <summary>
    ''' Current counter, where 0 means no number has been assigned and none appears in the display
    ''' text.
    ''' </summary>
    Dim _positionExtern As Integer
    Dim _positionExternAnzeige As String = String.Empty

#End Region

#Region "Konstruktoren"

    Public Sub New()
        ' Empty
    End Sub

#End Region

#Region "Properties"

    Public Property PositionExternAnzeige() As String
        Get
            Return _positionExternAnzeige
        End Get
        Set(value As String)
            _positionExternAnzeige = value
        End Set
    End Property

    Public Property PositionExternPraefix() As String
        Get
            Return _positionExternPraefix
        End Get
        Set(value As String)
            _positionExternPraefix = value
        End Set
    End Property

    Public Property PositionExternSuffix() As String
        Get
            Return _positionExternSuffix
        End Get
        Set(value As String)
            _positionExternSuffix = value
        End Set
    End Property

    Public Property PositionExtern() As Integer
        Get
            Return _positionExtern
        End Get
        Set(value As Integer)
            _positionExtern = value
        End Set
    End Property

    Public Property PositionExternAutovergabe() As Boolean
        Get
            Return _positionExternAutovergabe
        End Get
        Set(value As Boolean)
            _positionExternAutovergabe = value
        End Set
    End Property

    Public Property PositionExternStartwert() As Integer
        Get
            Return _positionExternStartwert
        End Get
        Set(value As Integer)
            _positionExternStartwert = value
        End Set
    End Property

    Public Property PositionExternStep() As Integer
        Get
            Return _positionExternStep
        End Get
        Set(value As Integer)
            _positionExternStep = value
        End Set
    End Property

    Public Property PositionExternLaenge() As Short
        Get
            Return _positionExternLaenge
        End Get
        Set(value As Short)
            _positionExternLaenge = value
        End Set
    End Property

    Public Property PositionExternTrennzeichen() As String
        Get
            Return _positionExternTrennzeichen
        End Get
        Set(value As String)
            _positionExternTrennzeichen = value
        End Set
    End Property

#End Region

#Region "Methoden"

    ''' <summary>
    ''' Loads prefix, suffix, step, start value, separator, auto flag and length from the tenant's
    ''' all-users properties. It resets counter and display, so the next counting call to
    ''' PositionExternAssemble starts at the start value. Call it before PositionExternDisassemble;
    ''' it always returns True.
    ''' </summary>
    Public Function Init(mandant As Mandant) As Boolean

        _mandant = mandant

        PositionExternPraefix = ConversionHelper.ToString(_mandant.PropertyManager.PropertiesAllUsers.PpsPositionExternPraefix)
        PositionExternAnzeige = String.Empty
        PositionExtern = 0
        PositionExternSuffix = ConversionHelper.ToString(_mandant.PropertyManager.PropertiesAllUsers.PpsPositionExternSuffix)
        PositionExternStep = ConversionHelper.ToInt16(_mandant.PropertyManager.PropertiesAllUsers.PpsPositionExternStep)
        PositionExternStartwert = ConversionHelper.ToInt16(_mandant.PropertyManager.PropertiesAllUsers.PpsPositionExternStartwert)
        PositionExternTrennzeichen = ConversionHelper.ToString(_mandant.PropertyManager.PropertiesAllUsers.PpsPositionExternTrennzeichen)
        PositionExternAutovergabe = ConversionHelper.ToBoolean(_mandant.PropertyManager.PropertiesAllUsers.PpsPositionExternAuto)
        PositionExternLaenge = ConversionHelper.ToInt16(_mandant.PropertyManager.PropertiesAllUsers.PpsPositionExternLaenge)

        Return True

    End Function

    ''' <summary>
    ''' Optionally advances the counter, clamps it to PositionExternLaenge characters and rebuilds
    ''' PositionExternAnzeige; it always returns True. Example: with prefix "A", separator "-",
    ''' suffix "X", counter 0, start 10 and step 10, the first counting call gives "A-10-X" and the
    ''' next gives "A-20-X".
    ''' </summary>
    Public Function PositionExternAssemble(mitHochzaehlen As Boolean) As Boolean

        If mitHochzaehlen Then
            ' Die externe Positionsnummer erhöhen
            If PositionExtern = 0 Then
                ' A zero counter means nothing has been assigned yet, so counting begins at the
                ' start value rather than at the step.
                PositionExtern = PositionExternStartwert
            Else
                PositionExtern = PositionExtern + PositionExternStep
            End If
        End If
        ' Überlauf muss verhindert werden
        If PositionExtern.ToString().Length > PositionExternLaenge Then
            ' Clamps to the largest value with PositionExternLaenge digits: with length 3 and
            ' counter 1005 ("1005" has 4 characters), the result is 10^3 - 1 = 999. The minus sign
            ' of a negative counter counts as a character.
            PositionExtern = ConversionHelper.ToInt32((10 ^ PositionExternLaenge) - 1)
        End If

        ' Der Start mit dem Präfix
        PositionExternAnzeige = Trim(PositionExternPraefix)
        ' The separator follows the prefix only when there is both a prefix and a nonzero counter,
        ' and a zero counter is left out entirely; for example, prefix "A" with counter 0 gives
        ' "A".
        If PositionExternAnzeige <> String.Empty And PositionExtern <> 0 Then
            PositionExternAnzeige = PositionExternAnzeige & PositionExternTrennzeichen & ConversionHelper.ToString(PositionExtern)
        ElseIf PositionExtern <> 0 Then
            PositionExternAnzeige = PositionExternAnzeige & ConversionHelper.ToString(PositionExtern)
        End If

        ' Nun das Suffix
        If PositionExternSuffix <> String.Empty And PositionExternAnzeige <> String.Empty Then
            ' The suffix gets a separator only when something comes before it: with counter 0, an
            ' empty prefix and suffix "X" the result is "X", while prefix "A" gives "A-X".
            PositionExternAnzeige = PositionExternAnzeige & PositionExternTrennzeichen & PositionExternSuffix
        Else
            PositionExternAnzeige = PositionExternAnzeige & PositionExternSuffix
        End If

        Return True

    End Function

    ''' <summary>
    ''' Splits the trimmed PositionExternAnzeige back into prefix, counter and suffix, overwriting
    ''' all three. Returns False if Init has not run, or if the parts exceed the nine-character
    ''' limit checked at the end.
    ''' </summary>
    Public Function PositionExternDisassemble() As Boolean

        If _mandant Is Nothing Then Return False

        PositionExternAnzeige = Trim(PositionExternAnzeige)

        ' Each case below reads as many fields through Expression.Parse as its own number, so this
        ' count decides how many parts are taken; any other count keeps the whole text as prefix
        ' with counter 0.
        Dim anzahlTrennzeichen As Integer = Expression.Count(PositionExternAnzeige, PositionExternTrennzeichen)

        Select Case anzahlTrennzeichen
            Case 1
                ' A single part becomes the counter if it is numeric, for example "15"; otherwise
                ' it becomes the prefix.
                If IsNumeric(PositionExternAnzeige) Then
                    PositionExternPraefix = String.Empty
                    PositionExtern = ConversionHelper.ToInt32(PositionExternAnzeige)
                    PositionExternSuffix = String.Empty
                Else
                    PositionExternPraefix = PositionExternAnzeige
                    PositionExtern = 0
                    PositionExternSuffix = String.Empty
                End If
            Case 2
                ' With two parts, the numeric tests decide the roles. "12-34" gives prefix "12"
                ' and counter 34, and "10-X" gives counter 10 and suffix "X". "A-5" gives prefix
                ' "A" and counter 5, and "A-X" gives prefix "A", suffix "X" and counter 0.
                If IsNumeric(Expression.Parse(PositionExternAnzeige, 1, PositionExternTrennzeichen)) Then
                    If IsNumeric(Expression.Parse(PositionExternAnzeige, 2, PositionExternTrennzeichen)) Then
                        PositionExternPraefix = Expression.Parse(PositionExternAnzeige, 1, PositionExternTrennzeichen)
                        PositionExtern = ConversionHelper.ToInt32(Expression.Parse(PositionExternAnzeige, 2, PositionExternTrennzeichen))
                        PositionExternSuffix = String.Empty
                    Else
                        PositionExternPraefix = String.Empty
                        PositionExtern = ConversionHelper.ToInt32(Expression.Parse(PositionExternAnzeige, 1, PositionExternTrennzeichen))
                        PositionExternSuffix = Expression.Parse(PositionExternAnzeige, 2, PositionExternTrennzeichen)
                    End If
                Else
                    PositionExternPraefix = Expression.Parse(PositionExternAnzeige, 1, PositionExternTrennzeichen)
                    If IsNumeric(Expression.Parse(PositionExternAnzeige, 2, PositionExternTrennzeichen)) Then
                        PositionExtern = ConversionHelper.ToInt32(Expression.Parse(PositionExternAnzeige, 2, PositionExternTrennzeichen))
                        PositionExternSuffix = String.Empty
                    Else
                        PositionExtern = 0
                        PositionExternSuffix = Expression.Parse(PositionExternAnzeige, 2, PositionExternTrennzeichen)
                    End If
                End If
            Case 3
                ' Three parts are always prefix, counter and suffix; for example, "A-10-X" gives
                ' "A", 10 and "X". The middle part is converted without a numeric check.
                PositionExternPraefix = Expression.Parse(PositionExternAnzeige, 1, PositionExternTrennzeichen)
                PositionExtern = ConversionHelper.ToInt32(Expression.Parse(PositionExternAnzeige, 2, PositionExternTrennzeichen))
                PositionExternSuffix = Expression.Parse(PositionExternAnzeige, 3, PositionExternTrennzeichen)
            Case Else
                PositionExternPraefix = PositionExternAnzeige
                PositionExtern = 0
                PositionExternSuffix = String.Empty
        End Select

        ' wurden die in ELBELOR vorhandenen Feldlängen überschritten?
        If anzahlTrennzeichen = 1 AndAlso Len(PositionExternPraefix) > 9 Then
            ' With one part only the prefix is measured, so a numeric single part, which leaves
            ' the prefix empty, always passes. Otherwise prefix, counter digits and suffix
            ' together must fit in nine characters: "ABCDE-1234-X" totals 10 and returns False,
            ' although the parsed parts stay set.
            Return False

        ElseIf anzahlTrennzeichen <> 1 AndAlso Len(PositionExternPraefix & ConversionHelper.ToString(PositionExtern) & PositionExternSuffix) > 9 Then
            Return False

        Else
            Return True
        End If

    End Function

#End Region

End Class

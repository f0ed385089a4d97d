Imports Renlarex.Core.MultiUser
Imports Renlarex.OfficeLine.Engine
Imports Xunit

' The facade is used from the desktop client's one thread; Mono 6.8 crashes natively (SIGSEGV) now and then when
' its classes are made by CreateObject on several test threads at once: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The 8.0 facade as the desktop client uses it: classes made by CreateObject from their ProgIds,
''' on a machine with no database, no multi-user service and no licence.
''' </summary>
Public Class FacadeTests

    <Fact>
    Public Sub CreateObjectByProgIdMakesTheFacadeClasses()
        ' The ProgIds map to Interop80 classes whose names differ: CurrencyList gives
        ' VBDecimalList and StringCollection gives VBStringCollection.
        Assert.IsType(Of Interop80.Engine)(CreateObject("OLSysIInterop80.Engine"))
        Assert.IsType(Of Interop80.VBDecimalList)(CreateObject("OLSysIInterop80.CurrencyList"))
        Assert.IsType(Of Interop80.VBStringCollection)(CreateObject("OLSysIInterop80.StringCollection"))
    End Sub

    <Fact>
    Public Sub LoginIsPassedToTheEngineAndItsRefusalComesBackInOErrors()
        Dim oEngine As OLSysIInterop80.Engine = CType(CreateObject("OLSysIInterop80.Engine"), OLSysIInterop80.Engine)
        Dim oDataSource As OLSysIInterop80.OLDataSource = CType(CreateObject("OLSysIInterop80.OLDataSource"), OLSysIInterop80.OLDataSource)

        ' With no multi-user service the login is refused with MultiUserException; the engine's
        ' oErrors holds the same message, and no session stays registered in ApplicationEngine.
        Dim refusal = Assert.Throws(Of MultiUserException)(Function() oEngine.oCreateSession(oDataSource, "Abf", "user", "secret"))

        Dim oErrors = oEngine.oErrors
        ' Positions are one-based, so nErrors() is the position of the last error.
        Assert.Equal(refusal.Message, oErrors.oItemError(oErrors.nErrors()).sDescription)
        Assert.Empty(ApplicationEngine.CurrentSessions)
    End Sub

    <Fact>
    Public Sub LicenceIsRefusedWithItsReasonInTheErrors()
        Dim oErrors As OLSysIInterop80.ErrorCollection = New Interop80.ErrorCollection()
        Dim oLicense As OLSysIInterop80.License = CType(CreateObject("OLSysIInterop80.License"), OLSysIInterop80.License)

        ' Without a licence Create reports into the passed collection: exactly one error, number
        ' 1010, with a non-empty description, and bError is set.
        oLicense.Create(oErrors, "Abf")

        Assert.True(oLicense.bError)
        Assert.False(oLicense.bValid())
        Assert.Equal(1, oErrors.nErrors())
        Assert.Equal(1010, oErrors.oItemError(1).lNumber)
        Assert.False(String.IsNullOrEmpty(oErrors.oItemError(1).sDescription))
    End Sub

    <Fact>
    Public Sub ErrorCollectionKeepsErrorsAndWarningsApartAndMapsVbRuntimeErrors()
        Dim oErrors As New Interop80.ErrorCollection()
        ' The last argument sorts an entry: True goes to the warnings, False to the errors, and
        ' the two are counted apart (three errors, one warning).
        oErrors.oAdd2(4711, "Warnung", "Test", True)
        ' The trailing arguments are formatted into the description: "Fehler {0}" with "X" gives
        ' "Fehler X".
        oErrors.oAdd(4712, "Fehler {0}", False, "X")
        ' Runtime error 13 is not kept as 13 but stored as the number asserted below, with the Err
        ' object's Source; the negative -2147217900 is kept unchanged.
        oErrors.oAddErr(New VbError(13, "Typen unverträglich"))
        oErrors.oAddErr(New VbError(-2147217900, "Datenbankfehler"))

        Assert.Equal(3, oErrors.nErrors())
        Assert.Equal(1, oErrors.nWarnings())
        Assert.Equal(4711, oErrors.oItemWarning(1).lNumber)
        Assert.Equal("Fehler X", oErrors.oItemError(1).sDescription)
        Assert.Equal(-2147221504 + 1, oErrors.oItemError(2).lNumber)
        Assert.Equal("VBA", oErrors.oItemError(2).sSource)
        Assert.Equal(-2147217900, oErrors.oItemError(3).lNumber)
    End Sub

    <Fact>
    Public Sub ErrorCollectionReadsNumericTextAsTheSameOneBasedPositionAsANumber()
        Dim oErrors As New Interop80.ErrorCollection()
        oErrors.oAdd2(4711, "Erster", "Test", False)
        oErrors.oAdd2(4712, "Zweiter", "Test", False)

        ' Numeric text is read as a position, not as a key, so "2" and 2 give the same entry.
        Assert.Equal(4711, oErrors.Item("1").lNumber)
        Assert.Equal(oErrors.Item(2).lNumber, oErrors.Item("2").lNumber)
    End Sub

    <Fact>
    Public Sub ParameterBagGivesTheTypeOfAValueStoredUnderANullKey()
        Dim oBag As OLSysIInterop80.ParameterBag = New Interop80.ParameterBag()
        ' Nothing is accepted as a key, and the same Nothing key reads back the stored string's
        ' type code.
        oBag.sItem(Nothing) = "Wert"

        Assert.Equal(OLSysIInterop80.ParameterBagTypeCodes.olStringParameter, oBag.lGetParamterTypeCode(Nothing))
    End Sub

    ''' <summary>A VBA Err object as a VB6 client hands it over.</summary>
    Private Class VbError
        Implements VBA.ErrObject
        ''' <summary>
        ''' Number and Description come from the constructor, while Source is always "VBA"; that
        ''' fixed value is what oItemError(2).sSource reports.
        ''' </summary>
        Private ReadOnly _number As Integer
        Private ReadOnly _description As String
        Public Sub New(number As Integer, description As String)
            _number = number
            _description = description
        End Sub
        Public ReadOnly Property Number As Integer Implements VBA.ErrObject.Number
            Get
                Return _number
            End Get
        End Property
        Public ReadOnly Property Source As String Implements VBA.ErrObject.Source
            Get
                Return "VBA"
            End Get
        End Property
        Public ReadOnly Property Description As String Implements VBA.ErrObject.Description
            Get
                Return _description
            End Get
        End Property
    End Class

End Class

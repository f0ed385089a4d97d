' Holds match tests over resource-list positions. Each public function of the helper takes one
' RessourcenPosition and returns a Boolean, so it can serve as a predicate in a list search. The
' article number and identifier given to the constructor are the values compared against. The
' field names for the from-CAD and raw-part flags come from SageOLRessourceListHandler, and the
' identifier field comes from a setting. sageOLRessourceListToDelete only pairs an article number
' with an identifier.
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Pps.Tool
Imports Renlarex.OfficeLine.Pps.Ressourcenliste
Imports Renlarex.OfficeLine.Pps.Shared
Public Class sageOLRessourceListToDelete
    Public artNumber As String
    Public identifier As String

    Public Sub New(ArticleNumber As String, IdentifierValue As String)
        artNumber = ArticleNumber
        identifier = IdentifierValue
    End Sub
End Class

<Tracing()> _
Public Class sageOLRessourcenListPosFindAllHelper
    Inherits ContextBoundObject

    Private _ArtikelNumber As String
    Private _RessPossIdentifier As String

    Public Sub New(artNumber As String, identifier As String)
        ArtikelNumber = artNumber
        RessPossIdentifier = identifier
    End Sub

    Private Property ArtikelNumber As String
        Get
            Return _ArtikelNumber
        End Get
        Set(value As String)
            _ArtikelNumber = value
        End Set
    End Property

    Private Property RessPossIdentifier As String
        Get
            Return _RessPossIdentifier
        End Get
        Set(value As String)
            _RessPossIdentifier = value
        End Set
    End Property


    ''' <summary>
    ''' Compares RessourceNummer with the stored article number using plain string equality.
    ''' </summary>
    Public Function SameArticleNumber(ressPos As RessourcenPosition) As Boolean
        If _ArtikelNumber <> String.Empty Then
            If ressPos.RessourceNummer = _ArtikelNumber Then
                Return True
            Else
                Return False
            End If
        Else
            'ignore me'
        End If
    End Function

    Public Function SameArticleNumberAndFromCad(ressPos As RessourcenPosition) As Boolean
        Debug.Print(_ArtikelNumber)

        ' Requires a non-empty stored number and a non-null from-CAD field; the position then
        ' matches only if its number equals the stored one and the flag converts to True.
        If _ArtikelNumber <> String.Empty And Not IsDBNull(ressPos.UserDefinedProperty(RemotingLibrary.SageOLRessourceListHandler.BenutzerFeldNameAusCad)) Then
            If ressPos.RessourceNummer = _ArtikelNumber And Convert.ToBoolean(ressPos.UserDefinedProperty(RemotingLibrary.SageOLRessourceListHandler.BenutzerFeldNameAusCad)) Then
                Return True
            Else
                Return False
            End If
        Else
            'ignore me'
            Return False
        End If
    End Function

    Public Function SameArticleNumberAndFromCadAndSameIdentifier(ressPos As RessourcenPosition) As Boolean
        Debug.Print(_ArtikelNumber)

        ' The identifier field key is read from settings and cleaned on every call.
        Dim Identifieradressname As String = sageOLApplicationTools.GetCleanFieldKey(sageOLApplicationHandler.GetAppSetting("sageOLRessPosIdentifier"))
        If _ArtikelNumber <> String.Empty And Not IsDBNull(ressPos.UserDefinedProperty(RemotingLibrary.SageOLRessourceListHandler.BenutzerFeldNameAusCad)) Then
            ' The identifier is compared case-sensitively here, unlike
            ' SameArticleNumberAndSameRessPosID.
            If ressPos.RessourceNummer = _ArtikelNumber And Convert.ToBoolean(ressPos.UserDefinedProperty(RemotingLibrary.SageOLRessourceListHandler.BenutzerFeldNameAusCad)) And Convert.ToString(ressPos.UserDefinedProperty(Identifieradressname)) = RessPossIdentifier Then
                Return True
            Else
                Return False
            End If
        Else
            'ignore me'
            Return False
        End If
    End Function


    ''' <summary>
    ''' Ignores the from-CAD flag; it needs a non-null identifier field and matches the identifier
    ''' ignoring case.
    ''' </summary>
    Public Function SameArticleNumberAndSameRessPosID(ressPos As RessourcenPosition) As Boolean
        Dim Identifieradressname As String = sageOLApplicationTools.GetCleanFieldKey(sageOLApplicationHandler.GetAppSetting("sageOLRessPosIdentifier"))

        If _ArtikelNumber <> String.Empty And Not IsDBNull(ressPos.UserDefinedProperty(Identifieradressname)) Then
            If ressPos.RessourceNummer = _ArtikelNumber And String.Compare(ressPos.UserDefinedProperty(Identifieradressname).ToString, RessPossIdentifier, True) = 0 Then
                Return True
            Else
                Return False
            End If
        Else
            'ignore me'
            Return False
        End If
    End Function


    ''' <summary>
    ''' True only when the raw-part field is not DBNull and converts to True; a DBNull field counts
    ''' as not set.
    ''' </summary>
    Public Function WithRawPartFlag(ressPos As RessourcenPosition) As Boolean
        If Not IsDBNull(ressPos.UserDefinedProperty(RemotingLibrary.SageOLRessourceListHandler.BenutzerFeldNameRawPart)) Then
            If Convert.ToBoolean(ressPos.UserDefinedProperty(RemotingLibrary.SageOLRessourceListHandler.BenutzerFeldNameRawPart)) Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same rule as WithRawPartFlag, applied to the from-CAD field.
    ''' </summary>
    Public Function WithAusCADFlag(ressPos As RessourcenPosition) As Boolean
        If Not IsDBNull(ressPos.UserDefinedProperty(RemotingLibrary.SageOLRessourceListHandler.BenutzerFeldNameAusCad)) Then
            If Convert.ToBoolean(ressPos.UserDefinedProperty(RemotingLibrary.SageOLRessourceListHandler.BenutzerFeldNameAusCad)) Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function


End Class

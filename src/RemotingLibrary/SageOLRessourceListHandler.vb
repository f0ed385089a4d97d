' Imports the bom sections of an XML export file into the article master and its resource lists.
' parseXML drives the run: for each bom section it reads the header row and the component rows
' into hashtables through GetXMLValues, wraps them in ArticleInfo objects, and picks the target
' articles and resource list variants. Articles are created from a template or updated through
' CreateOrUpdateArticle and UpdateArticle, which also fill supplier, language and sub-item data.
' Positions are matched, created or updated in CreateOrUpdateRessListPosition and cleaned up in
' DeleteRessListPositions. Shared state is the mandator, the two log helpers rebuilt per section,
' the current file path and sageOLApplicationTools.FieldTypes, which must be filled before any
' article is updated. Only positions carrying the user field named by BenutzerFeldNameAusCad are
' ever removed.
Imports Renlarex.OfficeLine.Pps.Ressourcenliste
Imports Renlarex.OfficeLine.Pps.Ressourcenliste.Aggregates
Imports Renlarex.OfficeLine.Data.Entities.Main
Imports Renlarex.OfficeLine.Data.QueryParameter
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Data.Entities
Imports Renlarex.OfficeLine.Pps.Tool
Imports Renlarex.OfficeLine.Data.Entities.Main.DataFactories
Imports System.Reflection
Imports System.Collections.ObjectModel

''' <summary>
''' Every parseXML call and every bom section rewrites the instance fields _xmlFile,
''' _ressListLogHelper and _artikelLogHelper, and the position and delete methods read them when
''' they write history entries.
''' </summary>
<Tracing()>
Public Class SageOLRessourceListHandler

    Inherits ContextBoundObject

#Region "Declarations"
    ''' <summary>
    ''' Every entity query in this class filters by the mandator's Id. The constructor sets the
    ''' field, and GetTypeOfArticleField and GetArticleFieldTypes read it again from the login
    ''' handler.
    ''' </summary>
    Private _mandator As Mandant
    ''' <summary>
    ''' parseXML creates a new instance at the start of each bom section. CreateRessListPosition,
    ''' DeleteRessListPositions and WriteRessListPositionField use it to record changes to
    ''' positions.
    ''' </summary>
    Private _ressListLogHelper As sageOLRessListPosLogHelper
    ''' <summary>
    ''' parseXML creates a new instance per bom section, passing only the file name of _xmlFile. It
    ''' records article creation in CreateOrUpdateArticle and article updates in parseXML.
    ''' </summary>
    Private _artikelLogHelper As sageOLArticleLogHelper
    ''' <summary>
    ''' Holds the full path of the file being imported. Each position history entry carries it, so
    ''' it must be set before any position method runs.
    ''' </summary>
    Private _xmlFile As String
    ''' <summary>
    ''' Provides the login mandator, the article handler that clones template articles, and the
    ''' resource list handler that CreateEmptyArticle calls for CopyResslist.
    ''' </summary>
    Private _OLCore As sageOLApplicationHandler


    Private _typesOfArticleFields As Dictionary(Of String, Type)

    ' LOG-Informationen
    Private _sqlUserName As String
    Private _sqlPassword As String
    Private _sqlDatabase As String
    Private _sqlServerName As String
    Private _sqlLogTableName As String

    ' Database-cache
    Private _FieldInfo As Dictionary(Of String, Dictionary(Of String, Integer))


#End Region

#Region "Properties"

    ''' <summary>
    ''' The four SQL properties and SQLLogTableName only take effect if they are set before
    ''' parseXML, because the log helpers are built from the backing fields at the start of every
    ''' bom section.
    ''' </summary>
    Public Property SQLUserName() As String
        Get
            Return _sqlUserName
        End Get
        Set(ByVal value As String)
            _sqlUserName = value
        End Set
    End Property

    Public Property SQLPassword() As String
        Get
            Return _sqlPassword
        End Get
        Set(ByVal value As String)
            _sqlPassword = value
        End Set
    End Property

    Public Property SQLDatabase() As String
        Get
            Return _sqlDatabase
        End Get
        Set(ByVal value As String)
            _sqlDatabase = value
        End Set
    End Property

    Public Property SQLServerName() As String
        Get
            Return _sqlServerName
        End Get
        Set(ByVal value As String)
            _sqlServerName = value
        End Set
    End Property

    ''' <summary>
    ''' Gives the name of the user-defined field that marks positions as written by this import. The
    ''' name is read from the settings on every access. DeleteRessListPositions removes only
    ''' positions where this field is true, and UpdateArticle sets it to False on the article
    ''' itself.
    ''' </summary>
    Public Shared ReadOnly Property BenutzerFeldNameAusCad As String
        Get
            Return sageOLApplicationHandler.GetAppSetting("sageOLRessFieldCadMarker")
        End Get
    End Property

    ''' <summary>
    ''' Gives the setting name for the raw-part flag field. parseXML reads the same setting directly
    ''' to decide whether raw parts get replaced by finished parts.
    ''' </summary>
    Public Shared ReadOnly Property BenutzerFeldNameRawPart As String
        Get
            Return sageOLApplicationHandler.GetAppSetting("sageOLArticleRawPartFlag")
        End Get
    End Property

    Public Property SQLLogTableName() As String
        Get
            Return _sqlLogTableName
        End Get
        Set(ByVal value As String)
            _sqlLogTableName = value
        End Set
    End Property

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Captures the logged-in mandator once and copies the SQL connection and log table settings
    ''' into the fields that the log helpers are later built from.
    ''' </summary>
    Public Sub New(ByVal olCore As sageOLApplicationHandler)

        _OLCore = olCore
        _mandator = _OLCore.LoginHandler.Mandant

        _sqlServerName = sageOLApplicationHandler.GetAppSetting("SQLServerName")
        _sqlDatabase = sageOLApplicationHandler.GetAppSetting("SQLDatabase")
        _sqlUserName = sageOLApplicationHandler.GetAppSetting("SQLLoginName")
        _sqlPassword = sageOLApplicationHandler.GetAppSetting("SQLPassword")
        _sqlLogTableName = sageOLApplicationHandler.GetAppSetting("SQLLogTableName")

    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Returns True only after every bom section is processed. It returns False as soon as an
    ''' article or position step fails, and changes saved for earlier sections and rows stay in
    ''' place. Other exceptions are rethrown to the caller.
    ''' </summary>
    Public Function parseXML(ByVal FilePath As String) As Boolean

        Try
            'Hier wird die übergebene Xml-Datei in ein xml-dokument geladen
            Dim MyXMLDoc As New Xml.XmlDocument
            Dim MyXMLHeader As Xml.XmlNodeList
            Dim xmlHeader_noXpath As String

            Dim MyArticleNumber As String
            Dim myIdentifier As String
            Dim myXMLArtValues_noXpath As String
            Dim myXMLArtValues_noXpath_Ori As String
            Dim myXMLArtValues As Collections.Hashtable = New Collections.Hashtable(StringComparer.InvariantCultureIgnoreCase)

            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, FilePath)

            _xmlFile = FilePath
            ' The whole file is loaded into memory before any section is processed, so a malformed
            ' document fails before anything is written.
            Using xmlSR As New IO.StreamReader(_xmlFile)
                MyXMLDoc.Load(xmlSR)
                xmlSR.Close()
            End Using

            ' Runs once per file, before FieldTypes is assigned for the first section.
            sageOLApplicationTools.Reset()

            ' Es werden nur Transaces eingelesen, die einen "bom" Abschnitt haben.


            xmlHeader_noXpath = "//xml/transactions/transaction/bom" & "[@config_name="
            ' Each bom section that has a config_name is handled on its own. Its header, rows and
            ' cells are selected again through XPath built from the config_name value, which
            ' EncaseXpathString turns into a valid XPath literal.
            For Each xmlNode As Xml.XmlNode In MyXMLDoc.SelectNodes("//xml/transactions/transaction/bom")

                _ressListLogHelper = Nothing

                ' New helpers per section mean that each section's history entries use the current
                ' SQL settings and file name.
                _ressListLogHelper = New sageOLRessListPosLogHelper(_sqlServerName, _sqlDatabase, _sqlUserName, _sqlPassword, _sqlLogTableName)
                _artikelLogHelper = Nothing

                _artikelLogHelper = New sageOLArticleLogHelper(_sqlServerName, _sqlDatabase, _sqlUserName, _sqlPassword, IO.Path.GetFileName(_xmlFile))


                ' A bom element without a config_name attribute makes Attributes return Nothing,
                ' so the NullReferenceException ends the whole import.
                myIdentifier = xmlNode.Attributes("config_name").Value
                ' The quoted form is reused in every XPath below, so a config_name that contains
                ' quotes still matches.
                myXMLArtValues_noXpath_Ori = EncaseXpathString(myIdentifier)

                ' Nodes with data of RessList - entries for Finding Assemblies and RawtParts
                Dim _bomheaderRessNodes As Xml.XmlNodeList = MyXMLDoc.SelectNodes(xmlHeader_noXpath & EncaseXpathString(myIdentifier) & "]/bomrow[@row_no='0']")

                ' Nodes with data of RessList - entries for Finding Assemblies and RawtParts
                Dim _bomRessListeNodes As Xml.XmlNodeList = MyXMLDoc.SelectNodes(xmlHeader_noXpath & myXMLArtValues_noXpath_Ori & "]/bomrow[@row_no>'0']")

                ' In XPath 1.0, the row_no > '0' comparison converts both sides to numbers. For
                ' example, rows 0 to 3 make the section an assembly, while a section with only row
                ' 0 is not. Assemblies get their MA resource list maintained here, and SetSubItems
                ' leaves MA positions out of its own handling for them.
                Dim _isAssy As Boolean
                'Umkehrschluss
                If _bomRessListeNodes.Count > 0 Then
                    _isAssy = True
                Else
                    _isAssy = False
                End If


                ' Knoten der Stückliste
                Dim _bomNodes As Xml.XmlNodeList = MyXMLDoc.SelectNodes(xmlHeader_noXpath & myXMLArtValues_noXpath_Ori & "]/bomrow")

                'Kopfdaten selektieren:
                Dim myXMLHeaderNodes As Xml.XmlNodeList = MyXMLDoc.SelectNodes(xmlHeader_noXpath & myXMLArtValues_noXpath_Ori & "]/bomheader")

                ' Kopfdaten lesen:
                myXMLArtValues = GetXMLValues(MyXMLDoc, myXMLHeaderNodes, myIdentifier, 0)

                ' The header keys become the field list whose types GetArticleFieldTypes resolves
                ' for this section.
                Dim myFields As New List(Of String)
                For Each key As Object In myXMLArtValues.Keys
                    myFields.Add(key.ToString)
                Next

                ' The count includes the header row 0, so the component rows are expected to be
                ' numbered 1 to count-1 with no gaps.
                Dim intBomCount As Integer = _bomNodes.Count

                ' UpdateArticle reads FieldTypes to convert user-defined field values. It must
                ' therefore be assigned here before any article of this section is created or
                ' updated.
                sageOLApplicationTools.FieldTypes = GetArticleFieldTypes(myFields)

                'Hauptartikel erstellen: Anlage ggf. nur mit Ressourcenlistenposition ergänzen
                Dim mainArticle As New ArticleInfo(myXMLArtValues, ArticleInfo.ArticleSyncType.MainArticle)
                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, "Hauptartikelnummer" & mainArticle.ArticleNumber)

                ' The operator is a non-short-circuit Or, and either flag skips the entire
                ' section, including its children and resource lists.
                If mainArticle.Ignore Or mainArticle.IgnoreArticleUpdate Then

                    sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, "Artikel wird ignoriert.")

                Else
                    Dim myConsolidateRessPosition As Boolean = False

                    Dim targetArticles As List(Of ArticleInfo)

                    Dim myChildArticles As New List(Of ArticleInfo)

                    Dim myRessListXMLID As String = sageOLApplicationHandler.GetAppSetting("sageOLRessPosIdentifier")
                    ' If the header row already contains the column named by
                    ' sageOLRessPosIdentifier, consolidation also compares that column. Then two
                    ' rows with the same article number but different identifiers stay separate.
                    Dim myMainArticleContains_RessListXMLID As Boolean = mainArticle.MetaData.ContainsKey(myRessListXMLID)

                    ' For example, four bomrow nodes give intBomCount 4 and the loop reads rows 1,
                    ' 2 and 3.
                    For rowNumber As Integer = 1 To intBomCount - 1

                        Dim consFind As Boolean = False
                        Dim quantity As Double = 0.0F

                        sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, "Artikelknoten " & rowNumber)

                        Dim myXMLValues As Hashtable

                        ' GetXMLValues throws NullReferenceException when a cell of this row has
                        ' no value. Only that row is skipped, with a warning.
                        Try

                            myXMLValues = GetXMLValues(MyXMLDoc, myXMLHeaderNodes, myIdentifier, rowNumber)

                        Catch ex As System.NullReferenceException

                            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Warn, ex.ToString)

                            Continue For
                        End Try

                        Dim childArticle As New ArticleInfo(myXMLValues)

                        ' Rows flagged IgnoreArticleUpdate are dropped completely. Rows flagged
                        ' only Ignore stay in the child list and are skipped later, when articles
                        ' and positions are written.
                        If childArticle.IgnoreArticleUpdate Then
                            Continue For
                        End If

                        childArticle.ArticleType = ArticleInfo.ArticleSyncType.MainArticleChild

                        ' When the setting is "1", a row whose article (and identifier, see above)
                        ' matches an earlier kept row is folded into that row through
                        ' AddQuantityFromArticle and is not added again.
                        If sageOLApplicationHandler.GetAppSetting("sageOLConsolidateRessourcePositions") = "1" Then

                            For Each ressPos As ArticleInfo In myChildArticles

                                If myMainArticleContains_RessListXMLID Then

                                    If (childArticle.ArticleNumber = ressPos.ArticleNumber) And _
                                        childArticle.MetaData.Item(myRessListXMLID) = ressPos.MetaData.Item(myRessListXMLID) Then

                                        consFind = True
                                    End If

                                Else
                                    If childArticle.ArticleNumber = ressPos.ArticleNumber Then
                                        consFind = True

                                    End If

                                End If


                                ' consFind is checked inside the loop, so the search stops at the
                                ' first match and the quantity is added to that one entry only.
                                If consFind Then
                                    ressPos.AddQuantityFromArticle(childArticle)
                                    sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, _
                                                             String.Format("Ressourcenposition {0} konsolidiert auch Menge {1}", _
                                                                           ressPos.ArticleNumber, ressPos.MetaData.Item("Menge")))
                                    Exit For
                                End If
                            Next
                        End If

                        ' Kept rows stay in XML row order, which is the order in which positions
                        ' are later created.
                        If Not consFind Then
                            myChildArticles.Add(childArticle)
                        End If

                    Next

                    ' From here on, targets read their children from ChildArticles.
                    ' GetTargetArticles clones the main article, so the clones carry this list
                    ' too.
                    mainArticle.ChildArticles = myChildArticles

                    'Prüfen, ob und wie viele Artikel aktualisiert werden.
                    targetArticles = GetTargetArticles(mainArticle)

                    'Hauptartikel als Zielartikel hinzufügen
                    targetArticles.Add(mainArticle)

                    ' Clones from GetTargetArticles come first and the main article comes last, so
                    ' other articles' resource lists are built before the main article's own.
                    For Each targetArticle As ArticleInfo In targetArticles

                        'jeden ZielArtikel mit Variante durchlaufen
                        Dim varianten As List(Of String) = GetVariants(targetArticle.ArticleNumber)
                        ' Only variants matching the sageOLResslistVariantsFilter pattern are
                        ' written.
                        varianten = FilterRessListVariants(varianten)

                        For Each variante As String In varianten

                            Dim auspraegung As Integer = 0

                            ' Each variant works on fresh clones, so the raw-part substitution
                            ' below changes article numbers only for this variant and never in
                            ' targetArticle.ChildArticles.
                            Dim myClonedChildArticles = targetArticle.ChildArticles.Select(Function(x) x.Clone()).Cast(Of ArticleInfo).ToList

                            ' Raw parts are replaced by their finished parts only when the
                            ' raw-part flag setting is present and the section is an assembly.
                            If Not sageOLApplicationHandler.GetAppSetting("sageOLArticleRawPartFlag") = String.Empty Then


                                If _isAssy Then

                                    Dim myWatch As New Stopwatch
                                    myWatch.Start()


                                    UpdateArticleListWithRawPartResslistPositions(targetArticle.ArticleNumber, myClonedChildArticles, variante, auspraegung)


                                    myWatch.Stop()
                                    sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, "UpdateArticleListWithRawPartResslistPositions Dauer: " & myWatch.ElapsedMilliseconds.ToString & "ms")

                                End If

                            End If

                            ' An ignored target skips the whole variant: no article update and no
                            ' resource list work.
                            If targetArticle.Ignore Then
                                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, String.Format("Artikel '{0}' wird ignoriert.", targetArticle.ArticleNumber))
                                Continue For
                            End If


                            ' Articles of type TargetArticle are not created or updated as
                            ' articles here. Only their resource lists are built. The main article
                            ' goes through creation and update.
                            If Not targetArticle.ArticleType = ArticleInfo.ArticleSyncType.TargetArticle Then

                                ' A failure ends parseXML with False. Sections and rows saved
                                ' before this point stay saved.
                                If Not CreateOrUpdateArticle(_isAssy, targetArticle) Then
                                    parseXML = False
                                    Exit Function
                                End If


                                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, "Hauptartikelknoten")

                                Dim _quantity As String

                                ' Hashtable.Item returns Nothing for a missing key, so ToString
                                ' throws. A missing Menge column is therefore only logged.
                                Try
                                    _quantity = targetArticle.MetaData.Item("Menge").ToString

                                Catch ex As System.NullReferenceException

                                    sageOLApplicationHandler._logger.Error("Spalte Menge in XML nicht vorhanden.")

                                End Try

                                'Ist OL-Artikel bereits vorhanden, updaten
                                Dim myCheckUpdateArticlesIfExists As String = sageOLApplicationHandler.GetAppSetting("sageOLUpdateArticleIfExists")
                                ' An empty setting or "1" updates the article. Any other value,
                                ' for example "0", skips the update and its log entry.
                                If Not String.IsNullOrEmpty(myCheckUpdateArticlesIfExists) AndAlso myCheckUpdateArticlesIfExists <> "1" Then

                                    sageOLApplicationHandler._logger.Log(NLog.LogLevel.Info, "Artikel werden aufgrund der Einstellung 'sageOLUpdateArticleIfExists' nicht aktualisiert.")

                                Else

                                    ' UpdateArticle turns every internal error into False, which
                                    ' ends the import here.
                                    If Not UpdateArticle(targetArticle.ArticleNumber, targetArticle.MetaData, _isAssy) Then
                                        parseXML = False
                                        Exit Function

                                    Else

                                        _artikelLogHelper.WriteLogEntry(targetArticle.ArticleNumber, SageOLApplicationConsts.ChangeType_e.update)

                                    End If
                                End If
                            End If


                            'Ressourceneinträge finden
                            'Resslist müssen in einem extra Transaction_Aufruf angelegt werden
                            ' wird hier vorbereitet
                            Dim articleInfosRessListRelevante As List(Of String)
                            Dim ressKopfHaupt As RessourcenKopf
                            Dim ressPosListAfterSave As List(Of RessourcenPosition)


                            ' For assemblies, the variant's resource list header is loaded or
                            ' created and its header values saved. Its existing MA positions go
                            ' into ressPosListAfterSave as candidates for deletion.
                            If _isAssy Then

                                articleInfosRessListRelevante = New List(Of String)
                                articleInfosRessListRelevante.Add("MA")
                                ressKopfHaupt = GetOrCreateRessList(targetArticle.MetaData, targetArticle.ArticleNumber, variante, ressPosListAfterSave, articleInfosRessListRelevante)

                            End If


                            ' Children run in the consolidated order. The header is saved after
                            ' each child, so positions added for earlier children persist even if
                            ' a later child fails.
                            For Each childArticle As ArticleInfo In myClonedChildArticles
                                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, "Artikelnummer " & childArticle.ArticleNumber)

                                If childArticle.Ignore Then
                                    sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, "Artikel wird ignoriert.")
                                    Continue For
                                End If

                                ' Child articles missing from the master are created from a
                                ' template when sageOLCreateArticleIfNotExists is "1". Existing
                                ' child articles are not updated here.
                                If Not CreateOrUpdateArticle(_isAssy, childArticle) Then
                                    parseXML = False
                                    Exit Function
                                End If


                                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, "Komponentenartikelknoten")

                                Dim ressPosID As String

                                If Not childArticle.Ignore Then
                                    ' Returns Nothing when the row has no identifier column.
                                    ' Position matching then uses the article number only.
                                    ressPosID = GetRessPosIDValue(childArticle.MetaData)

                                    'Bei CAD-Files ressourcenPositionen vorhandenen Vorzeitig Löschen, dass man neue Ressourcenlistenpositionen anlegen kann

                                    If sageOLApplicationHandler.GetAppSetting("sageOLUpdateRessPossAusCad") = "1" Then

                                        ' Puts the import marker on an existing position for this
                                        ' article that lacks it. CreateOrUpdateRessListPosition
                                        ' matches only marked positions, so without this step a
                                        ' manually added position would get a duplicate instead of
                                        ' an update.
                                        If Not PreUpdateRessListPosition(ressKopfHaupt, childArticle.ArticleNumber, ressPosID) Then
                                            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, "PreUpdateRessListPosition gab False zurück")
                                            parseXML = False
                                            Exit Function
                                        End If

                                    End If

                                    ' The matched position is removed from ressPosListAfterSave
                                    ' through the ByRef argument, so only unmatched old positions
                                    ' remain as deletion candidates.
                                    If Not CreateOrUpdateRessListPosition(ressKopfHaupt, childArticle.ArticleNumber, childArticle.MetaData, _
                                                                          ressPosListAfterSave, ressPosID) Then
                                        sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, "UpdateRessListPosition gab False zurück")
                                        parseXML = False
                                        Exit Function

                                    End If

                                End If

                                ' A failed save after a child raises an exception with the summary
                                ' of the header's errors, rather than returning False.
                                If Not ressKopfHaupt.Save Then

                                    Throw New Exception(String.Format("Fehler beim Speichern der Ressourcenliste {0} nach dem Hinzufügen von Artikel {1}. Sage-Fehler: {2}",
                                                                        ressKopfHaupt.Artikelnummer, childArticle.ArticleNumber, ressKopfHaupt.Errors.GetDescriptionSummary))

                                End If

                            Next

                            ' After all children are written, the MA positions that no XML row
                            ' matched are removed, provided they carry the import marker.
                            If _isAssy Then

                                If Not DeleteRessListPositions(ressKopfHaupt, ressPosListAfterSave, True) Then
                                    sageOLApplicationHandler._logger.Log(NLog.LogLevel.Warn, "Fehler beim Löschen überflüssiger RessourcenListenPositionen.")
                                    Return False
                                End If

                                ' Errors collected on the header during the position writes end
                                ' the import with False before the final save.
                                If ressKopfHaupt.Errors.Count > 0 Then
                                    sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, "Fehler: ressKopf.Errors.Count = " & ressKopfHaupt.Errors.Count & "; " & ressKopfHaupt.Errors.GetDescriptionSummary)
                                    Return False
                                End If

                                Dim saved As Boolean
                                ' The error details of a failed save are joined into one log entry
                                ' and the method returns False.
                                saved = ressKopfHaupt.Save
                                If Not saved Then

                                    Dim strInfo As New System.Text.StringBuilder
                                    strInfo.Append("Fehler beim Speichern der Ressourcenliste " & ressKopfHaupt.Artikelnummer)
                                    For Each appStateInfo As Renlarex.OfficeLine.Shared.ApplicationStateInfoItem In ressKopfHaupt.Errors
                                        strInfo.AppendLine(String.Format("{0}; {1}", appStateInfo.Description, appStateInfo.Source))
                                    Next

                                    sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, strInfo.ToString)
                                    Return False
                                End If

                                ' Neue positionen sortieren, bevor sie am Ressourcenlistenkopf unwiderruflich gespeichert werden
                                If sageOLApplicationHandler.GetAppSetting("sageOLSortRessList") = "1" Then
                                    ' Sorting happens after the first save, so the new positions
                                    ' already exist. The header is then saved again, and a failure
                                    ' of that second save throws.
                                    ressKopfHaupt.Positionen.Sort(Enumerationen.SortOrderType.Ascending)

                                    saved = ressKopfHaupt.Save
                                    If Not saved Then
                                        Throw New Exception(String.Format("Fehler beim Speichern der Ressourcenliste {0} nach dem Sortieren.", ressKopfHaupt.Artikelnummer))
                                    End If

                                End If

                                ' Resets the header so that the next variant does not use this
                                ' header object.
                                ressKopfHaupt = Nothing
                            End If

                        Next

                    Next



                End If


            Next
        Catch ex As Exception
            Throw ex
        End Try

        ' Reached only when every section and variant finished without an early return.
        parseXML = True

    End Function


    ''' <summary>
    ''' Returns the extra articles whose resource lists are built from the same XML children. The
    ''' method never includes the main article itself; parseXML adds it afterwards.
    ''' </summary>
    Private Function GetTargetArticles(ByVal mainArticle As ArticleInfo) As List(Of ArticleInfo)

        Dim articlesToUpdate As New List(Of ArticleInfo)

        Dim sourceArticleNumber As String = sageOLApplicationHandler.GetAppSetting("sageOLSourceArticleNumber")


        ' An empty setting means that no other article receives the resource list.
        If sourceArticleNumber.Trim = String.Empty Then Return articlesToUpdate

        Dim artList As Renlarex.OfficeLine.Data.Entities.Main.ArtikelSet = New Renlarex.OfficeLine.Data.Entities.Main.ArtikelSet
        Dim qpl As New Renlarex.OfficeLine.Data.QueryParameterList
        ' The setting value is used as a field name and compared with the main article number. For
        ' a setting naming field F, every article of the mandator whose F equals the main article
        ' number becomes a target.
        qpl.AddClauseParameter("Mandant", _mandator.Id)


        ' Um Ressourcenlisten bei anderen Artikeln als dem Baugruppenartikel anzulegen.
        qpl.AddClauseParameter(sourceArticleNumber, mainArticle.ArticleNumber)

        sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, qpl.ToString)

        'Die Übergabe der HA, liefert die VA, Ausprägung 0 und umgekehrt
        artList = _mandator.MainDevice.Entities.Artikel.GetList(qpl)

        ' Each match is a clone of the main article under the found number, typed TargetArticle,
        ' so parseXML writes only its resource list.
        For Each artikel As ArtikelItem In artList

            Dim targetArticle As ArticleInfo = mainArticle.Clone(artikel.Artikelnummer)
            targetArticle.ArticleType = ArticleInfo.ArticleSyncType.TargetArticle
            articlesToUpdate.Add(targetArticle)

        Next

        Return articlesToUpdate

    End Function

    ''' <summary>
    ''' Creates a missing article only when sageOLCreateArticleIfNotExists is "1". The new article
    ''' is cloned from a template, filled with the XML values through UpdateArticle and logged as
    ''' created. It returns True when the article already exists or the setting is off, and False
    ''' when the update of a new article fails.
    ''' </summary>
    Private Function CreateOrUpdateArticle(ByVal xmlIsAssy As Boolean, ByVal currentArticle As ArticleInfo) As Boolean

        If sageOLApplicationHandler.GetAppSetting("sageOLCreateArticleIfNotExists") = "1" Then

            Dim item As ArtikelItem = _mandator.MainDevice.Entities.Artikel.GetItem(currentArticle.ArticleNumber, _mandator.Id)

            If item Is Nothing Then

                ' CreateEmptyArticle throws on failure, so only the update step can make this
                ' method return False.
                CreateEmptyArticle(currentArticle.ArticleNumber, currentArticle.MetaData)
                'Datensatz neu anlegen
                If Not UpdateArticle(currentArticle.ArticleNumber, currentArticle.MetaData, xmlIsAssy) Then
                    Return False
                Else
                    _artikelLogHelper.WriteLogEntry(currentArticle.ArticleNumber, SageOLApplicationConsts.ChangeType_e.create)

                End If
            End If
            'Clear to avoid dispose
            item = Nothing

        End If

        Return True

    End Function

    ''' <summary>
    ''' Reads the value of the column named by sageOLRessPosIdentifier from the row.
    ''' </summary>
    Private Function GetRessPosIDValue(ByVal xmlArtValues As System.Collections.Hashtable) As String

        Dim ressPosID As String = sageOLApplicationHandler.GetAppSetting("sageOLRessPosIdentifier").Trim

        Try

            ' Hashtable.Item returns Nothing for a missing key. The ToString call then throws, and
            ' the catch turns that into a Nothing result, which means "no identifier".
            GetRessPosIDValue = xmlArtValues.Item(ressPosID).ToString

        Catch ex As System.NullReferenceException

            GetRessPosIDValue = Nothing

        End Try

    End Function

    'Handeln von kopfdaten die an ressourcenen position ausmacht
    Private Function GetOrCreateRessList(ByVal xmlArtValues As System.Collections.Hashtable, _
                                         ByVal ArtNumber As String, _
                                         ByVal ressListVariant As String, _
                                         ByRef ressPosListToDelete As List(Of RessourcenPosition), _
                                         ByVal ressTypes As List(Of String)) As RessourcenKopf


        ' Loads the header for the article and variant, or creates it when none exists, then
        ' writes and saves the header values from the XML. It also collects the header's existing
        ' positions whose RessourceTyp is in ressTypes as deletion candidates, returned through
        ' the ByRef list.
        Dim ressKopf As RessourcenKopf = GetRessKopf(ArtNumber, ressListVariant)

        If ressKopf Is Nothing Then

            ressKopf = CreateRessKopf(ArtNumber, ressListVariant)

        End If

        ' UpdateRessKopf saves the header, so a new header exists in the database before any
        ' position is added.
        UpdateRessKopf(ressKopf, xmlArtValues)

        ' The caller may pass Nothing, so a list is created to keep the ByRef result usable.
        If ressPosListToDelete Is Nothing Then
            ressPosListToDelete = New List(Of RessourcenPosition)
        End If

        ' The count is used as a Boolean, so only a header with positions clears and refills the
        ' caller's list.
        If ressKopf.Positionen.Count Then
            ressPosListToDelete.Clear()

            Dim ressPos As New RessourcenPosition(_mandator)

            ressPosListToDelete.Clear()

            ' The RessourcenPosition created above is replaced by the loop variable on the first
            ' iteration.
            For Each ressPos In ressKopf.Positionen

                If ressTypes.Contains(ressPos.RessourceTyp) Then
                    ressPosListToDelete.Add(ressPos)
                End If

            Next
        End If

        Return ressKopf

    End Function

    ''' <summary>
    ''' Returns a header loaded through Init for the given article and variant, or Nothing when the
    ''' mandator has no such header.
    ''' </summary>
    Private Function GetRessKopf(ByVal ArtNumber As String, ByVal ressListVariant As String) As RessourcenKopf

        Dim ressKopf As RessourcenKopf

        ' An empty variant is treated as variant "1", both in the query and in Init.
        If ressListVariant = String.Empty Then ressListVariant = "1"

        Dim myResslistHeadSet = New Renlarex.OfficeLine.Data.Entities.Main.PpsRessourcenkopfSet

        Dim qpl As New Renlarex.OfficeLine.Data.QueryParameterList

        qpl.AddClauseParameter("Mandant", _mandator.Id)
        qpl.AddClauseParameter("Artikelnummer", ArtNumber)
        qpl.AddClauseParameter("Variante", ressListVariant)

        ' A KeyNotFoundException leaves the empty set created above, so the method returns
        ' Nothing.
        Try
            myResslistHeadSet = _mandator.MainDevice.Entities.PpsRessourcenkopf.GetList(qpl)
        Catch ex As KeyNotFoundException


        End Try

        ' The query only checks that the header exists. The returned object is built through Init
        ' with characteristic 0.
        If myResslistHeadSet.Count > 0 Then
            ressKopf = New RessourcenKopf

            ressKopf.Init(_mandator, ArtNumber, ressListVariant, 0)
        End If

        Return ressKopf

    End Function

    ''' <summary>
    ''' Builds a header object in memory for the article and variant. Unlike GetRessKopf, it does
    ''' not map an empty variant to "1". Nothing is stored until UpdateRessKopf or Save runs.
    ''' </summary>
    Private Function CreateRessKopf(ByVal ArtNumber As String, ByVal ressListVariant As String) As RessourcenKopf

        Dim ressKopf As New RessourcenKopf

        ressKopf.Init(_mandator, ArtNumber, ressListVariant, 0)

        Return ressKopf

    End Function

    ''' <summary>
    ''' The ressListVariant argument is replaced by the last existing variant before the header is
    ''' read, so only the article number and auspraegung decide which list is returned.
    ''' </summary>
    Private Function GetRessourcenListEntries(ByVal artNumber As String, ByVal ressListVariant As String, ByVal auspraegung As Integer) As List(Of RessourcenPosition)

        ressListVariant = GetLastResslistVariant(artNumber)


        Dim myKopf As New RessourcenKopf
        myKopf.Init(_mandator, artNumber, ressListVariant, auspraegung)

        GetRessourcenListEntries = myKopf.Positionen.ToList

    End Function

    ''' <summary>
    ''' Returns the last entry of the semicolon-separated variant list. For "1;2;3" the result is
    ''' "3". When the list is empty or ends in a separator, the method returns the next free variant
    ''' number from VarianteNaechste.
    ''' </summary>
    Private Function GetLastResslistVariant(ByVal ArticleNo As String) As String

        Try
            ' Debug.Print calls are compiled only into debug builds and have no effect on the
            ' result.
            Diagnostics.Debug.Print(_mandator.Id)
            Dim vString As String = RessourcenTools.VariantenAlle(_mandator, ArticleNo, 0, False)
            Diagnostics.Debug.Print(RessourcenTools.VarianteNaechste(_mandator, ArticleNo) - 1)

            Dim varArr As String() = Split(vString, ";")

            Dim lastVariant As String = varArr(varArr.GetUpperBound(0))

            ' Split on an empty string returns one empty element, so an article with no variants
            ' also reaches this branch.
            If lastVariant = String.Empty Then
                lastVariant = RessourcenTools.VarianteNaechste(_mandator, ArticleNo, 0).ToString
            End If

            Return lastVariant

        Catch ex As Exception

            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Works like GetLastResslistVariant but takes the first entry. For "1;2;3" the result is "1",
    ''' and an empty first entry falls back to the next free variant number.
    ''' </summary>
    Private Function GetFirstVariant(ByVal ArticleNo As String) As String

        Try


            Dim varArr As String() = Split(RessourcenTools.VariantenAlle(_mandator, ArticleNo, 0, False), ";")

            Dim firstVar As String = varArr(varArr.GetLowerBound(0))

            If firstVar = String.Empty Then
                firstVar = RessourcenTools.VarianteNaechste(_mandator, ArticleNo, 0).ToString
            End If

            Return firstVar

        Catch ex As Exception

            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Returns every variant of the article's resource lists, split on ";". If the article has
    ''' none, Split yields a single empty string, which FilterRessListVariants later turns into "1".
    ''' </summary>
    Private Function GetVariants(ByVal ArticleNo As String) As List(Of String)

        Try


            Dim ressListVariants As New List(Of String)

            ressListVariants.AddRange(Split(RessourcenTools.VariantenAlle(_mandator, ArticleNo, 0, False), ";"))

            If ressListVariants.Count = 0 Then
                ressListVariants.Add(RessourcenTools.VarianteNaechste(_mandator, ArticleNo, 0).ToString)
            End If

            Return ressListVariants

        Catch ex As Exception

            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Throw ex

        End Try

    End Function

    'Liest die XML Daten aus dem Header ins Hash
    Private Function GetXMLValues(ByVal XMLDoc As Xml.XmlDocument, _
                                  ByVal HeaderNodes As Xml.XmlNodeList, _
                                  ByVal Config As String, ByVal Entry As Integer) As System.Collections.Hashtable


        ' Builds a case-insensitive hashtable for one row of the bom section. The column names
        ' come from the first bomheader's child nodes, and each value comes from the bomcell in
        ' row Entry with the same col_no. Row 0 holds the main article and rows 1 and up hold the
        ' components.
        Dim HeaderRowdata As Xml.XmlNode

        Dim myKey As String
        Dim myValue As String
        Dim myNR As String
        Dim Nodes As Xml.XmlNodeList
        Dim xmlArt As System.Collections.Hashtable = New System.Collections.Hashtable(StringComparer.InvariantCultureIgnoreCase)

        Try
            Dim fieldSeperator As String

            ' The separator joins the values of several columns that share one header name.
            fieldSeperator = sageOLApplicationHandler.GetAppSetting("sageOLAddedFieldSeperator")

            ' If the section has no bomheader, Item(0) is Nothing and the resulting
            ' NullReferenceException reaches the caller.
            For Each HeaderRowdata In HeaderNodes.Item(0).ChildNodes

                'Lese Kopfinfos
                myNR = HeaderRowdata.Attributes("col_no").Value
                ' For example, Config "A", Entry 2 and col_no 5 select the bomcell with col_no '5'
                ' in bomrow '2' of the bom whose config_name is "A".
                Nodes = XMLDoc.SelectNodes("//xml/transactions/transaction/bom[@config_name=" & EncaseXpathString(Config) & "]/bomrow[@row_no='" & Entry & "']/bomcell[@col_no='" & myNR & "']")

                myKey = HeaderRowdata.Attributes("name").Value

                Try

                    myValue = Nodes.Item(0).Attributes("value").Value

                Catch ex As System.NullReferenceException

                    ' A missing value is allowed only for Menge in row 0, where it becomes an
                    ' empty string. Any other missing cell throws.
                    If Entry = 0 And (String.Compare("Menge", myKey, True) = 0) Then
                        myValue = ""
                    Else
                        ' The wrapped exception keeps the NullReferenceException type, and the
                        ' outer catch rethrows the same object. parseXML relies on that type to
                        ' skip just the affected component row.
                        Throw New System.NullReferenceException(String.Format("Value für col_no {0}; row_no {1} in config '{2}' nicht gesetzt.", myNR, Entry, Config), ex)
                    End If

                End Try

                ' Several columns may share a name. Artikelnummer parts are trimmed and joined
                ' without a separator, so "AB " and " 12" become "AB12". For other names, "x" and
                ' "y" become "x" & separator & "y".
                If xmlArt.ContainsKey(myKey) Then

                    If String.Compare(myKey, "Artikelnummer", True) = 0 Then

                        xmlArt.Item(myKey) = xmlArt.Item(myKey).ToString.Trim & myValue.Trim

                    Else

                        xmlArt.Item(myKey) = xmlArt.Item(myKey).ToString & fieldSeperator & myValue

                    End If

                Else

                    xmlArt.Add(myKey, myValue)

                End If

            Next
        Catch ex As Exception

            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Throw ex

        End Try


        Return xmlArt

    End Function

    ''' <summary>
    ''' Creates the article by cloning a template article under the new number and marking the clone
    ''' as not a template. When sageOLCopyResslistOfTemplateArticle is "1", it also copies the
    ''' template's resource list. Any error is logged and rethrown.
    ''' </summary>
    Public Sub CreateEmptyArticle(ByVal newArticleNumber As String, ByVal XMLValues As System.Collections.Hashtable)
        Dim templateArticle As String

        Try

            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, "Anlage des Artikels " & newArticleNumber)

            Dim myOAResXMLValues As Collections.Hashtable = New Collections.Hashtable(StringComparer.InvariantCultureIgnoreCase)
            Dim myOADataXMLValues As Collections.Hashtable = New Collections.Hashtable(StringComparer.InvariantCultureIgnoreCase)
            Dim myXMLValues As Collections.Hashtable = XMLValues

            ' Setze Pflichtfelder
            myOAResXMLValues.Add("Artikelnummer", newArticleNumber)
            ' The new record needs these two values. IstVorlage False keeps the clone from being a
            ' template itself.
            myOAResXMLValues.Add("IstVorlage", False)

            templateArticle = GetTemplateArticle(myXMLValues)
            ' ArticleClone is given only the new number, so the handler's Article property selects
            ' the template first.
            _OLCore.ArticleHandler.Article = templateArticle

            _OLCore.ArticleHandler.ArticleClone(newArticleNumber, myOAResXMLValues, myOADataXMLValues)


            ' A failed copy raises an ApplicationException, which the catch below logs and
            ' rethrows.
            If sageOLApplicationHandler.GetAppSetting("sageOLCopyResslistOfTemplateArticle") = "1" Then
                If Not _OLCore.RessourceListHandler.CopyResslist(templateArticle, newArticleNumber, XMLValues) Then
                    Throw New ApplicationException("Fehler beim Kopieren der Ressourcenliste des Vorlagenartikels.")
                End If
            End If

        Catch ex As Exception

            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Uses the XML column named by EPDMArticleTemplateFieldName when it is present and non-empty,
    ''' and otherwise falls back to sageOLDefaultArticleTemplate. A row whose column holds "" gets
    ''' the default.
    ''' </summary>
    Private Function GetTemplateArticle(ByVal myXMLValues As System.Collections.Hashtable) As String

        Dim _myTemplateArticle As String
        Dim _myTemplateArticleDefault As String
        Dim _myTemplateArticleFrom_XMLFieldName As String

        _myTemplateArticleDefault = sageOLApplicationHandler.GetAppSetting("sageOLDefaultArticleTemplate")
        _myTemplateArticleFrom_XMLFieldName = sageOLApplicationHandler.GetAppSetting("EPDMArticleTemplateFieldName")

        If myXMLValues.ContainsKey(_myTemplateArticleFrom_XMLFieldName) Then
            _myTemplateArticle = myXMLValues.Item(_myTemplateArticleFrom_XMLFieldName).ToString
            If _myTemplateArticle <> String.Empty Then
                Return _myTemplateArticle
            Else

                Return _myTemplateArticleDefault
            End If
        Else
            Return _myTemplateArticleDefault

        End If

    End Function
    ''' <summary>
    ''' Resolves the .NET type of an XML field key. A key starting with "USER_" goes through the
    ''' user-defined field definitions of "Artikel". Other keys are looked up by reflection on the
    ''' default template article, then its variant 0, then a PpsRessourcenPositionenItem. Nullable
    ''' property types are unwrapped, and the method returns Nothing when no source knows the key.
    ''' </summary>
    Friend Function GetTypeOfArticleField(ByVal key As String) As Type

        Dim typeOfField As Type = Nothing

        Try
            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, key)

            ' Reads the mandator from the login handler again, so lookups use the current login.
            _mandator = _OLCore.LoginHandler.Mandant

            Dim artikel As ArtikelItem
            Dim artikelVariant As ArtikelVariantenItem
            Dim objType As Type
            Dim objProp As System.Reflection.PropertyInfo

            Dim myArtikelFactory As ArtikelFactory = _mandator.MainDevice.Entities.Artikel
            Dim strCloneArticle As String
            ' The default template article and its variant 0 are loaded only as samples for
            ' reflection. If either one is missing, a non-USER key throws.
            strCloneArticle = sageOLApplicationHandler.GetAppSetting("sageOLDefaultArticleTemplate")
            artikel = myArtikelFactory.GetItem(strCloneArticle, _mandator.Id)
            artikelVariant = _mandator.MainDevice.Entities.ArtikelVarianten.GetItem(strCloneArticle, _mandator.Id, 0)

            ' Der key kann kennzeichnen:
            '   - benutzerdefinierte Felder ('USER_xxx')
            '   - Standardanwendungsfelder (z.B. 'Menge')

            If key.StartsWith("USER_") Then
                ' key kennzeichnet benutzerdefiniertes Feld
                Try
                    Dim benutzerdefinierteFelder As New UserDefinedFieldManager(_mandator.MainDevice)

                    Dim benutzerdefinierteFelderSet As UserDefinedFieldCollection = benutzerdefinierteFelder.GetUserDefinedFields("Artikel")
                    Dim benutzerdefinierteFeld As UserDefinedField = benutzerdefinierteFelderSet.Item(key)

                    ' Maps the user-defined field kinds to CLR types. Currency maps to Decimal,
                    ' None to Nothing, and any unknown kind throws.
                    Select Case benutzerdefinierteFeld.Typ

                        Case UserDefinedFieldType.Boolean
                            typeOfField = GetType(Boolean)
                        Case UserDefinedFieldType.Datum
                            typeOfField = GetType(Date)
                        Case UserDefinedFieldType.Integer
                            typeOfField = GetType(Integer)
                        Case UserDefinedFieldType.Long
                            typeOfField = GetType(Long)
                        Case UserDefinedFieldType.Währung
                            typeOfField = GetType(Decimal)
                        Case UserDefinedFieldType.None
                            typeOfField = Nothing
                        Case UserDefinedFieldType.Text
                            typeOfField = GetType(String)
                        Case Else
                            Throw New Exception("Type des benutzerdefineirten Feldes " & key & " konnte nicht ermittelt werden.")

                    End Select

                    sageOLApplicationHandler._logger.Debug("Feldname: " & key & "; Type: " & typeOfField.ToString)
                    Return typeOfField

                Catch ex2 As KeyNotFoundException

                Catch ex3 As ArgumentOutOfRangeException

                    ' An unknown user field is only logged here, and a KeyNotFoundException is
                    ' ignored. Both cases then continue to the PpsRessourcenPositionenItem lookup
                    ' at the end.
                    sageOLApplicationHandler._logger.Log(NLog.LogLevel.Warn, "Benutzerfeld '" & key & "' nicht vorhanden.")

                End Try


            Else

                ' Setup der populären benötigten Artikelfelder

                If Not artikel Is Nothing Then


                    objType = artikel.GetType

                    ' The match ignores case, so the key "menge" finds a property named Menge.
                    objProp = objType.GetProperty(key, Reflection.BindingFlags.IgnoreCase _
                           Or Reflection.BindingFlags.Instance _
                             Or Reflection.BindingFlags.Public)

                    If Not objProp Is Nothing Then

                        ' Nullable(Of Decimal) becomes Decimal. A non-nullable property type comes
                        ' back Nothing from GetUnderlyingType and is used as it is.
                        typeOfField = Nullable.GetUnderlyingType(objProp.PropertyType)

                        If typeOfField Is Nothing Then
                            typeOfField = objProp.PropertyType
                        End If

                        Return typeOfField

                    End If
                Else
                    Throw New Exception("Standardvorlagenartikel (# " & strCloneArticle & ") existiert nicht.")
                End If


                ' Reached only when the article item has no such property. The variant item is
                ' tried next.
                If Not artikelVariant Is Nothing Then


                    objType = artikelVariant.GetType

                    objProp = objType.GetProperty(key, Reflection.BindingFlags.IgnoreCase _
                    Or Reflection.BindingFlags.Instance _
                    Or Reflection.BindingFlags.Public)

                    If Not objProp Is Nothing Then

                        typeOfField = Nullable.GetUnderlyingType(objProp.PropertyType)

                        If typeOfField Is Nothing Then
                            typeOfField = objProp.PropertyType
                        End If

                        Return typeOfField

                    End If
                Else
                    Throw New Exception("Standardvorlagenartikel (# " & strCloneArticle & ") existiert nicht.")
                End If
            End If

            ' Keys that neither the article nor its variant knows may still be position fields,
            ' such as Menge.
            If typeOfField Is Nothing Then
                Dim artikelPos As New PpsRessourcenPositionenItem

                objType = artikelPos.GetType
                objProp = objType.GetProperty(key, Reflection.BindingFlags.IgnoreCase _
                    Or Reflection.BindingFlags.Instance _
                    Or Reflection.BindingFlags.Public)

                If Not objProp Is Nothing Then

                    typeOfField = Nullable.GetUnderlyingType(objProp.PropertyType)

                    If typeOfField Is Nothing Then
                        typeOfField = objProp.PropertyType
                    End If

                    Return typeOfField

                End If

            End If

        Catch ex As Exception

            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, "Fieldname: " & key & "; " & ex.ToString)
            Throw ex
        End Try

        Return typeOfField

    End Function

    ''' <summary>
    ''' Writes every XML value of one article onto the article and its variant 0. The values cover
    ''' language fields, article group, regular and user-defined fields, and supplier data. The
    ''' method also writes sub-item resource positions through SetSubItems, clears the import marker
    ''' field and saves both records. It returns False when the article is missing or anything
    ''' fails, because every exception is caught and logged.
    ''' </summary>
    Friend Function UpdateArticle(ByVal articelNumber As String, ByVal values As System.Collections.Hashtable, ByVal isAssy As Boolean) As Boolean

        Dim currentMandant As Mandant = _mandator
        Dim hanrArtikel As ArtikelItem
        Dim hanrArtikelVar As ArtikelVariantenItem
        Dim objType As Type
        Dim tempField As String

        Try
            ' OL-Items-Sätze intialisieren

            hanrArtikel = currentMandant.MainDevice.Entities.Artikel.GetItem(articelNumber, _mandator.Id)
            ' The variant record is always the one with characteristic 0.
            hanrArtikelVar = currentMandant.MainDevice.Entities.ArtikelVarianten.GetItem(articelNumber, _mandator.Id, 0)

            If Not hanrArtikel Is Nothing Then


                Dim myKeys As System.Collections.ICollection = values.Keys
                Dim keyString As String
                ' The keys are copied into an array first, and each key then selects one branch of
                ' the Select Case below.
                Dim myArray(values.Count - 1) As String

                myKeys.CopyTo(myArray, 0)

                For Each key As String In myArray

                    ' Select Case True runs the first branch whose condition is true. Only keys
                    ' matching the B_x_y language pattern avoid the generic field writing.
                    Select Case True

                        ' Sprachfelder übertragen (B_DE_Kurztext2, B_DE_Bezeichnung übertragen)
                        Case key Like String.Format("B_{0}_{1}", "*", "*")
                            ' Pattern analysieren

                            Dim ersatzteile As List(Of String) = New List(Of String)
                            ' The split is limited to three parts, so field names with underscores
                            ' survive. "B_DE_Kurz_Text" gives language "DE" and field "Kurz_Text".
                            ersatzteile.AddRange(key.Split(New String() {"_"}, 3, StringSplitOptions.None))

                            Dim Language As String = ersatzteile(1)
                            Dim fieldName As String = ersatzteile(2)

                            ' Sprachfeld bedienen
                            WriteLanguageSpecificField(hanrArtikel, Language, fieldName, values.Item(key).ToString)


                        Case Else
                            Dim MyCategory As ArtikelgruppenItem

                            ' Sets the main and parent group from the group master. The plain
                            ' Artikelgruppe value is still written by the WriteField call that
                            ' follows.
                            If String.Compare(key, "Artikelgruppe", True) = 0 Then

                                SetArtikelGruppe(hanrArtikel, values.Item(key).ToString)

                            End If

                            'Reguläres Feld übertragen
                            sageOLApplicationTools.WriteField(Of ArtikelItem)(hanrArtikel, key, values.Item(key))
                            ' Every key is offered to both the article and the variant item, so
                            ' one XML column can fill a field on either record.
                            sageOLApplicationTools.WriteField(Of ArtikelVariantenItem)(hanrArtikelVar, key, values.Item(key))

                            Try

                                ' An empty XML value stores DBNull. Other values are converted
                                ' with the type that GetArticleFieldTypes put into FieldTypes for
                                ' this section, so that dictionary must contain the key.
                                If Not hanrArtikel.UserDefinedFields.Item(key) Is Nothing Then

                                    If values.Item(key).ToString = String.Empty Then
                                        hanrArtikel.UserDefinedFields.Item(key).Value() = DBNull.Value
                                    Else

                                        Dim myType As Type
                                        myType = sageOLApplicationTools.FieldTypes.Item(key)
                                        hanrArtikel.UserDefinedFields.Item(key).Value() = System.Convert.ChangeType(values.Item(key), myType)

                                    End If

                                End If
                            Catch exoor As ArgumentOutOfRangeException

                            Catch ex As Exception

                                ' A value that fails conversion is logged with its field and
                                ' content, and the remaining keys are still processed.
                                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString & "Feld: " & key & "; Inhalt: " & values.Item(key).ToString)

                            End Try

                            ' Lieferanten-Stammdaten übertragen
                            SetArtikelLieferanten(values, articelNumber, key)


                    End Select
                Next
                ' Sub-item positions are written before the article is saved. A failure returns
                ' False and leaves the article changes of this call unsaved.
                If Not SetSubItems(values, articelNumber, isAssy) Then
                    Return False
                End If

                Try
                    ' The import marker on the article itself is reset to False on every update. A
                    ' missing field raises ArgumentOutOfRangeException, which is ignored.
                    If Not hanrArtikel.UserDefinedFields.Item(BenutzerFeldNameAusCad) Is Nothing Then
                        hanrArtikel.UserDefinedFields.Item(BenutzerFeldNameAusCad).Value = False
                    End If
                Catch exOor As ArgumentOutOfRangeException

                End Try

                ' Both saves are attempted and combined with a non-short-circuit And, so the
                ' variant is saved even when the article save fails.
                Dim satelliteSaveState As IDataAccessResultState = hanrArtikel.TrySave
                Dim satelliteSaveStateVa As IDataAccessResultState = hanrArtikelVar.TrySave

                If satelliteSaveState.IsSucceeded And satelliteSaveStateVa.IsSucceeded Then

                Else

                    Dim ItemsAffected As Integer

                    Dim daResults As New List(Of IDataAccessResultState)
                    daResults.Add(satelliteSaveState)
                    daResults.Add(satelliteSaveStateVa)

                    For Each dataAcessResultState As IDataAccessResultState In daResults

                        If Not dataAcessResultState.IsSucceeded Then

                            If dataAcessResultState.ExceptionOccurred IsNot Nothing Then
                                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Warn, dataAcessResultState.ExceptionOccurred.Message & "; " & dataAcessResultState.ReasonForFailure.ToString & "; Betroffene Artikel: " & dataAcessResultState.ItemsAffected.ToString)
                            Else
                                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Warn, dataAcessResultState.ReasonForFailure.ToString & "; Betroffene Artikel: " & dataAcessResultState.ItemsAffected.ToString)

                            End If

                        End If


                    Next

                    ' The exception is caught by this method's own handler and becomes a False
                    ' result after both save failures are logged.
                    Throw New Exception(String.Concat(System.Reflection.MethodBase.GetCurrentMethod().Name, ": Fehler beim Update von Artikel ", articelNumber))
                End If


            Else
                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, _
                                         String.Concat("Artikelnummer: ", _
                                                        articelNumber, _
                                                       ": Artikel nicht vorhanden."))
                ' Returns False without writing anything when the article does not exist.
                Return False
            End If

        Catch ex As Exception

            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Return False

        End Try
        Return True
    End Function

    ''' <summary>
    ''' Looks up the group by mandator and group code. When the group exists, it copies the group
    ''' and its main and parent group onto the article.
    ''' </summary>
    Private Sub SetArtikelGruppe(ByRef artikel As ArtikelItem, ByVal artikelGruppe As String)

        Dim qpl As New Renlarex.OfficeLine.Data.QueryParameterList
        Dim cpl As New Renlarex.OfficeLine.Data.ClauseParameter

        cpl.FieldName = "Mandant"
        cpl.Value = _mandator.Id
        qpl.AddClauseParameter(cpl)

        cpl = New Renlarex.OfficeLine.Data.ClauseParameter
        cpl.FieldName = "Artikelgruppe"
        cpl.Value = artikelGruppe
        qpl.AddClauseParameter(cpl)

        Dim gruppenItem As ArtikelgruppenItem

        gruppenItem = _mandator.MainDevice.Entities.Artikelgruppen.GetItem(qpl)

        With artikel


            ' For an unknown group only a warning is logged. UpdateArticle still writes the group
            ' code itself through WriteField.
            If gruppenItem Is Nothing Then
                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Warn, _
                                                      String.Format("Artikelgruppe {0} nicht vorhanden. Es wird nur die Artikelgruppe gesetzt. Hauptartikelgruppe und Vaterartikelgruppe können nicht gesetzt werden.", artikelGruppe))
            Else
                With artikel
                    .Artikelgruppe = artikelGruppe
                    .Hauptartikelgruppe = gruppenItem.Hauptartikelgruppe
                    .Vaterartikelgruppe = gruppenItem.VaterArtikelgruppe
                End With

            End If

        End With

    End Sub


    ''' <summary>
    ''' Handles keys of the form L_0_&lt;field&gt;, except L_0_Lieferant itself, which supplies the
    ''' supplier number. "L_0_Name" writes field "Name" on the supplier record for this article, and
    ''' each key saves that record separately.
    ''' </summary>
    Private Sub SetArtikelLieferanten(ByVal values As System.Collections.Hashtable, ByVal articelNumber As String, ByVal key As String)

        If key.StartsWith("L_0_") And String.Compare("L_0_Lieferant", key, True) <> 0 Then

            Dim fieldName As String = key.Remove(0, "L_0_".Length)

            'Prüfen, ob Lieferant eingtragen ist
            'Prüfen, ob Eintrag bereits vorhanden
            'Neuanlage wenn nötig
            ' Standardfelder befüllen und speichern


            If values.ContainsKey("L_0_Lieferant") Then

                Dim vendorNumber As String = values.Item("L_0_Lieferant").ToString

                ' An empty supplier number stops the write, so data of other articles' suppliers
                ' is not overwritten.
                If vendorNumber = String.Empty Then
                    'Sonst wird  alle Sätze, bei dennen sich jemals nur ein  leeres Feld L_0_Lieferant in der XML-Datei befand, überschrieben 
                    ' und ein Kopien-Lieferant angehängt
                    sageOLApplicationHandler._logger.Log(NLog.LogLevel.Warn, "Feld 'L_0_Lieferant' ist im XML leer.")

                Else

                    Dim qpl As New Renlarex.OfficeLine.Data.QueryParameterList
                    qpl.AddClauseParameter("Mandant", _mandator.Id)
                    ' The supplier is matched by its account number Kto, not by Id. If no account
                    ' matches, the key is skipped without a log entry.
                    qpl.AddClauseParameter("Kto", vendorNumber)

                    Dim vendorSet As Renlarex.OfficeLine.Data.Entities.Main.KontokorrentSet

                    ' Die Kto (Nummer) ist nicht die Id. Die Id ist Mandanten unabhängig.
                    vendorSet = _mandator.MainDevice.Entities.Kontokorrent.GetList(qpl)


                    If vendorSet.Count > 0 Then

                        Dim vendorItem As ArtikelLieferantItem

                        ' Angabe des Lieferanten und des Artikels bestimmt eindeutig
                        vendorItem = _mandator.MainDevice.Entities.ArtikelLieferant.GetItem(vendorNumber, articelNumber, _mandator.Id, 0)

                        ' The supplier-to-article record at index 0 is created when it does not
                        ' exist yet.
                        If vendorItem Is Nothing Then

                            vendorItem = _mandator.MainDevice.Entities.ArtikelLieferant.Create(vendorNumber, articelNumber, _mandator.Id, 0)

                        End If

                        If Not vendorItem Is Nothing Then
                            'Mehrere Lieferanten pro Artikel möglich

                            sageOLApplicationTools.WriteField(Of ArtikelLieferantItem)(vendorItem, fieldName, values.Item(key))
                            ' Saves immediately with the Update option, once per L_0_ key.
                            vendorItem.Save(Renlarex.OfficeLine.Data.Entities.EntitySaveOptions.Update)

                        Else

                            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Warn, "Lieferant '" & vendorNumber & "' ist nicht in OL vorhanden.")


                        End If
                    End If
                End If
            Else
                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Warn, "Feld 'L_0_Lieferant' ist nicht in XML vorhanden.")
            End If


        End If

    End Sub


    ''' <summary>
    ''' Builds resource positions from sub-item columns S_&lt;n&gt;_&lt;field&gt; for n from 0 to 9
    ''' in the article's last resource list variant. Positions of the handled types that no entry
    ''' matches become deletion candidates and are removed if they carry the import marker. The
    ''' header is then sorted and saved. The method returns False when the header has errors or the
    ''' save fails, and True otherwise, also when there is nothing to write.
    ''' </summary>
    Private Function SetSubItems(ByVal values As System.Collections.Hashtable, ByVal articelNumber As String, ByVal isAssy As Boolean) As Boolean

        Const SubItemKeyBegin As String = "S_"
        Dim subItemValues As New Hashtable(StringComparer.InvariantCultureIgnoreCase)
        Dim x As Integer

        ' Lese die Sub-Items ins Hash
        For Each key As String In values.Keys
            ' The Like pattern "S_*_*" accepts keys such as "S_2_Ressourcetyp". Non-matching keys
            ' never reach the sub-item handling.
            If key Like SubItemKeyBegin & "*" & "_" & "*" Then
                subItemValues.Add(key, values.Item(key))
            End If
        Next

        Dim possibleRessListPosTypes As List(Of String) = New List(Of String)

        ' Ressourcentypen 
        With possibleRessListPosTypes
            .Add("AG") ' Arbeitsgang
            .Add("WZ") ' Werkzeug
            .Add("FF") ' Fertigungsfläche
            .Add("BG") ' Bügel
            .Add("VS") ' Vorsetzdater
        End With

        ' MA positions are handled here only for non-assemblies. For assemblies parseXML maintains
        ' them, so they are neither written nor deleted by this method.
        If Not isAssy Then
            possibleRessListPosTypes.Add("MA") 'Material
        End If

        Dim articleInfosRessListRelevante As List(Of String)
        Dim ressKopfHaupt As RessourcenKopf

        Dim ressPos As RessourcenPosition

        Dim articleNumber As String = values.Item("Artikelnummer").ToString

        Dim ressListVariant As String

        ' Sub-items are written to the last existing variant. GetLastResslistVariant returns the
        ' next free number when there is none.
        ressListVariant = GetLastResslistVariant(articleNumber)

        ressKopfHaupt = GetRessKopf(articleNumber, ressListVariant)

        'hier wird die Liste aller Ressourcenpositionen "BEVOR" geholt
        Dim ressPosListAfterSave As New List(Of RessourcenPosition)

        ' All existing positions of the handled types start as deletion candidates.
        ' CreateOrUpdateRessListPosition removes each one it matches.
        If Not ressKopfHaupt Is Nothing Then
            ressPos = New RessourcenPosition(_mandator)

            ressPosListAfterSave.Clear()
            For Each ressPos In ressKopfHaupt.Positionen
                If possibleRessListPosTypes.Contains(ressPos.RessourceTyp) Then
                    ressPosListAfterSave.Add(ressPos)
                End If

            Next
        End If

        ' Sammeln der aufgefundenen Einträge
        ' suche nach Ressourceneinträgen

        Dim ressourcenEintraege As List(Of Hashtable) = New List(Of Hashtable)
        ' Only slots 0 to 9 are read. Prefix "S_1_" does not match "S_10_...", so higher slots are
        ' ignored.
        For x = 0 To 9

            Dim ressEintrag As Hashtable
            Dim zeigerSubItemValues As Hashtable

            ' Ressourceneinträge bestimmen -	
            ' suche S_x_Ressourcetyp
            If subItemValues.ContainsKey(SubItemKeyBegin & x & "_Ressourcetyp") Then

                ' For example, S_2_Ressourcetyp "WZ" and S_2_Ressourcenummer "W100" give the entry
                ' {Ressourcetyp: WZ, Ressourcenummer: W100}, and Menge 1 is added when the XML has
                ' no S_2_Menge.
                ressEintrag = New Hashtable(StringComparer.InvariantCultureIgnoreCase)


                For Each key As String In subItemValues.Keys

                    ' suche alle Felder des Eintrages
                    Dim myFeld As String = SubItemKeyBegin & x & "_"
                    If key.StartsWith(myFeld) Then

                        ressEintrag.Add(key.Remove(0, myFeld.Length), subItemValues.Item(key))
                    End If
                Next

                ' Kleiner Hack, für den Fall, das ein fehlerhafter Eintrag der Ressourcenliste
                ' gelöscht wird, da im "Menge"-Feld des des Übertragungssatzes nichts steht
                ' muss die Position später aus der OL-List gelöscht werden. Dazu ist es hilfreich,
                ' die Menge auf 1 zu setzten, sofern sie nicht im XML auftaucht:

                If Not ressEintrag.ContainsKey("Menge") Then ressEintrag.Add("Menge", 1)


                ' Prüfen auf leeren Ressourceneintrag	
                If ressEintrag.ContainsKey("Ressourcenummer") AndAlso Not ressEintrag.Item("Ressourcenummer").ToString = String.Empty AndAlso possibleRessListPosTypes.Contains(ressEintrag("Ressourcetyp").ToString) Then

                    ' An entry is kept only when it has a non-empty Ressourcenummer and a type
                    ' from the list above. Other entries are logged with all their fields.
                    ressourcenEintraege.Add(ressEintrag)

                Else

                    sageOLApplicationHandler._logger.Log(NLog.LogLevel.Warn, _
                                                        String.Format("Eintrag wird nicht als Unterelement in die Resourcenliste 
                                                        von Artikel {0} eingetragen. Entweder fehlt die Resourcennummer 
                                                        oder es ist kein gültiger Ressourcentyp. {1}", articelNumber, String.Join(";", ressEintrag.Keys.Cast(Of String).Select(Function(k) k & "=" & Convert.ToString(ressEintrag(k))))))

                End If

            End If
        Next

        ' Entries are written in slot order. CleanXMLValues returns the hashtable that is used
        ' from here on.
        For Each ressEintrag As Hashtable In ressourcenEintraege

            ' Saubermachen der Werte
            ressEintrag = sageOLApplicationTools.CleanXMLValues(ressEintrag)


            'Ressourcenlistenkopf anlegen
            If ressKopfHaupt Is Nothing Then
                ' A header is created only when there is at least one valid entry, and a new
                ' header always gets variant "1".
                ressKopfHaupt = GetOrCreateRessList(values, articleNumber, "1", ressPosListAfterSave, possibleRessListPosTypes)
            End If

            Dim ressourcenummer As String

            ressourcenummer = ressEintrag.Item("Ressourcenummer").ToString

            'Ressourceneinträge anlegen
            CreateOrUpdateRessListPosition(ressKopfHaupt, _
                                           ressourcenummer, _
                                           ressEintrag, _
                                           ressPosListAfterSave, GetRessPosIDValue(ressEintrag))

        Next


        'Wenn keine Ressourcenlist angefangen, dann nichts Speichern
        If Not ressKopfHaupt Is Nothing Then

            ' GetOrCreateRessList may replace the list through ByRef, so it is made non-null
            ' before the count check.
            If ressPosListAfterSave Is Nothing Then ressPosListAfterSave = New List(Of RessourcenPosition)

            ' evtl. überflüssige RessPos löschen
            If ressourcenEintraege.Count > 0 Or ressPosListAfterSave.Count > 0 Then

                ' A failed deletion is only logged, and saving continues.
                If Not DeleteRessListPositions(ressKopfHaupt, ressPosListAfterSave) Then
                    sageOLApplicationHandler._logger.Log(NLog.LogLevel.Warn, "Fehler beim Löschen überflüssiger RessourcenListenPositionen.")
                End If

                If ressKopfHaupt.Errors.Count > 0 Then
                    sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, "Fehler: ressKopf.Errors.Count = " & ressKopfHaupt.Errors.Count & "; " & ressKopfHaupt.Errors.GetDescriptionSummary)
                    Return False
                End If

                ' Neue positionen sortieren, bevor sie am Ressourcenlistenkopf unwiderruflich gespeichert werden
                If sageOLApplicationHandler.GetAppSetting("sageOLSortRessList") = "1" Then
                    ' Sorting happens before the single save, so new positions are stored in
                    ' sorted order.
                    ressKopfHaupt.Positionen.Sort(Enumerationen.SortOrderType.Ascending)
                End If


                ' Speichern der Ressourcenlistenkopfes
                ' und der neuen Ressourcenlistenpositionen
                If Not ressKopfHaupt.Save Then
                    ' The header save is the only point where the sub-item positions are stored.
                    sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, "Fehler beim Speichern der Ressourcenliste " & ressKopfHaupt.Artikelnummer)

                    Return False
                End If

            End If


        End If

        ' Clears the header reference once the sub-item positions are written.
        ressKopfHaupt = Nothing

        Return True

    End Function

    ''' <summary>
    ''' For Integer? (Nullable(Of Integer)) the result is True. For Integer or String it is False.
    ''' </summary>
    Private Function IsNullableType(ByVal myType As System.Type) As Boolean

        Return myType.IsGenericType AndAlso _
            myType.GetGenericTypeDefinition Is GetType(Nullable(Of ))

    End Function

    ''' <summary>
    ''' Copies XML values onto the header by reflection. Each key that names a public property,
    ''' ignoring case, is converted to that property's type. Keys found among the header's user
    ''' properties are converted with the "Ressourcenliste" user-field type, and empty values become
    ''' DBNull. The header is then saved. The method returns False for a Nothing header, and a
    ''' failed save throws after being logged.
    ''' </summary>
    Public Function UpdateRessKopf(ByRef ressKopf As RessourcenKopf, ByVal values As System.Collections.Hashtable) As Boolean

        Try

            Dim myKeys As System.Collections.ICollection = values.Keys
            Dim key As String
            Dim objType As System.Type
            Dim myArray(values.Count - 1) As String
            Dim prop As PropertyInfo

            If Not ressKopf Is Nothing Then

                myKeys.CopyTo(myArray, 0)

                objType = ressKopf.GetType

                For Each key In myArray

                    prop = objType.GetProperty(key, Reflection.BindingFlags.IgnoreCase _
                      Or Reflection.BindingFlags.Instance _
                        Or Reflection.BindingFlags.Public)

                    If Not prop Is Nothing Then
                        ' Convert.ChangeType turns the XML string into the property type. For
                        ' example, "2" becomes 2 for an Integer property. A value that cannot be
                        ' converted ends the method with an exception.
                        prop.SetValue(ressKopf, System.Convert.ChangeType(values.Item(key), prop.PropertyType), Nothing)
                    End If


                    Try

                        ' ermöglicht auch Zugriff auf benutzerdefinierte Felder
                        If ressKopf.UserProperties.Contains(key) Then
                            ' A key may both match a property and be a user property, and then
                            ' both are written.
                            If Not ressKopf.UserProperties.Item(key) Is Nothing Then

                                If values.Item(key).ToString = String.Empty Then
                                    ressKopf.UserProperties.Item(key).Value = DBNull.Value
                                Else

                                    Dim myType As System.Type
                                    ' GetUserdefinedFieldType rethrows KeyNotFoundException. This
                                    ' try only ignores EntityFetchException, so an unknown user
                                    ' field reaches the outer catch and is rethrown.
                                    myType = GetUserdefinedFieldType("Ressourcenliste", key)
                                    ressKopf.UserProperties.Item(key).Value = System.Convert.ChangeType(values.Item(key), myType)

                                End If
                            End If
                        End If

                    Catch ex As Renlarex.OfficeLine.Data.Entities.EntityFetchException

                    End Try

                Next

                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Info, String.Format("Vor dem Speichern der Ressourcenkopfes {0}; Variante: {1}", ressKopf.Artikelnummer, ressKopf.Variante))

                ' Saving here means that a new header exists before positions are attached. A
                ' failure throws with the header's error summary.
                If Not ressKopf.Save Then
                    Dim errMsg As String = "Fehler: Ressourcenkopf " & ressKopf.Artikelnummer & " konnte nicht gespeichert werden." & ressKopf.Errors.GetDescriptionSummary


                    sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, errMsg)

                    Throw New Exception(errMsg)

                Else

                    Return True

                End If
            Else
                ' A Nothing header is reported as False rather than as an exception.
                Return False
            End If


        Catch ex As Exception

            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Throw ex

        End Try

    End Function


    ''' <summary>
    ''' Makes sure an existing position for the article is recognised as written by the import. If
    ''' no position with the import marker matches the article (and the identifier when given), the
    ''' first matching position gets the marker and the header is saved. It returns True when
    ''' nothing needed changing.
    ''' </summary>
    Public Function PreUpdateRessListPosition(ByRef ressKopf As RessourcenKopf, _
                                           ByVal ressPosArticelNumber As String, _
                                           ByVal ressPosID As String) As Boolean

        Dim myFindAllHelper As New sageOLRessourcenListPosFindAllHelper(ressPosArticelNumber, ressPosID)

        Dim ressPos As RessourcenPosition
        Dim resspPosCandidates As List(Of RessourcenPosition)
        Dim resspPosCandidatesCad As List(Of RessourcenPosition)

        If ressPosID Is Nothing Then
            ' A Nothing identifier compares by article number only. Otherwise the identifier must
            ' match too.
            resspPosCandidates = ressKopf.Positionen.FindAll(AddressOf myFindAllHelper.SameArticleNumber)
        Else
            resspPosCandidates = ressKopf.Positionen.FindAll(AddressOf myFindAllHelper.SameArticleNumberAndSameRessPosID)
        End If

        If resspPosCandidates.Count > 0 Then
            If ressPosID Is Nothing Then
                resspPosCandidatesCad = ressKopf.Positionen.FindAll(AddressOf myFindAllHelper.SameArticleNumberAndFromCad)
            Else
                resspPosCandidatesCad = ressKopf.Positionen.FindAll(AddressOf myFindAllHelper.SameArticleNumberAndFromCadAndSameIdentifier)
            End If

            ressPos = resspPosCandidates(0)

            ' The marker is set only when none of the matching positions already has it.
            If resspPosCandidatesCad.Count = 0 Then
                Dim cadFlagSet As Boolean
                Dim myPlatzHandleTmp As Integer

                ' CAD-Bit setzen
                cadFlagSet = SetBoolUserField(ressPos, BenutzerFeldNameAusCad, True)

                ' Speichern (Hack über temporären PlatzHandle)
                myPlatzHandleTmp = ressPos.PlatzHandle
                ' The position's PlatzHandle is set to 9999 for the first save and restored
                ' afterwards.
                ressPos.PlatzHandle = 9999
                ressKopf.Save()
                ' The return expression calls Save a second time, after PlatzHandle is restored.
                ' Because And is non-short-circuit, the save runs even if the flag could not be
                ' set.
                ressPos.PlatzHandle = myPlatzHandleTmp

                ' Bit muss mindestens vorhanden sein
                Return (cadFlagSet And ressKopf.Save)
            End If

        End If

        ' Also returned when no position of the article exists. CreateOrUpdateRessListPosition
        ' then creates a new one.
        Return True

    End Function

    'Ressouren /Komponentenposition
    Public Function CreateOrUpdateRessListPosition(ByRef ressKopf As RessourcenKopf, _
                                           ByVal ressPosArticelNumber As String, _
                                           ByVal values As System.Collections.Hashtable, _
                                           ByRef ressPosListToDelete As List(Of RessourcenPosition), _
                                           ByVal identifier As String) As Boolean

        ' Finds the positions with the import marker for this resource number, also matched on the
        ' identifier when the values contain the identifier column. With no match it creates a
        ' position, and with one match it updates that position and takes it out of the caller's
        ' deletion candidates. When the resource article does not exist and may not be created,
        ' the match is instead marked for deletion.
        Dim ressPosList As List(Of RessourcenPosition)
        Dim myFindAllHelper As New sageOLRessourcenListPosFindAllHelper(ressPosArticelNumber, identifier)
        Dim myXMLContainsAFRustringIdentifier As Boolean

        ' The column that decides identifier matching is the one named by sageOLRessPosIdentifier,
        ' the same name GetRessPosIDValue reads.
        myXMLContainsAFRustringIdentifier = values.ContainsKey(sageOLApplicationHandler.GetAppSetting("sageOLRessPosIdentifier"))

        If myXMLContainsAFRustringIdentifier Then
            ressPosList = ressKopf.Positionen.FindAll(AddressOf myFindAllHelper.SameArticleNumberAndFromCadAndSameIdentifier)
        Else
            ressPosList = ressKopf.Positionen.FindAll(AddressOf myFindAllHelper.SameArticleNumberAndFromCad)
        End If


        ' Every matched position is passed to DeleteRessListPositions and the list is cleared.
        ' Several matches therefore lead to one fresh position created below.
        If ressPosList.Count > 1 Then
            'Zweite und ggf. weitere Positionen löschen
            DeleteRessListPositions(ressKopf, ressPosList, False)
            ressPosList.Clear()
        End If

        ' list of pos to delete
        If ressPosListToDelete Is Nothing Then
            ' The caller's list may be Nothing. A new list keeps the later Add and Where calls
            ' valid.
            ressPosListToDelete = New List(Of RessourcenPosition)
        End If

        'Wenn Ressourcenpositionsartikel nicht existiert und nicht angelegt werden soll
        If _
            _OLCore.ArticleHandler.ArticleGet(ressPosArticelNumber) Is Nothing _
            And Val(sageOLApplicationHandler.GetAppSetting("sageOLCreateArticleIfNotExists")) = 0 Then

            ' Val turns an empty or non-numeric setting into 0. The existing match is then queued
            ' for deletion and no position is written for a missing article.
            If ressPosList.Count > 0 Then
                'Position für das Löschen vormerken
                ressPosListToDelete.Add(ressPosList.Item(0))
            End If

            Return True

        End If


        ' After the clearing above, the count here is 0 or 1.
        Select Case ressPosList.Count


            Case 0
                If Not CreateRessListPosition(ressKopf, ressPosArticelNumber, values) Then
                    Return False
                End If
            Case 1
                ' A successful update removes the matched position from the deletion candidates.
                ' With an identifier, only candidates with the same resource number and the same
                ' identifier value are removed, ignoring case. Without one, every candidate with
                ' the same resource number is removed.
                If UpdateRessListPositionFields(ressKopf, ressPosList.Item(0), ressPosArticelNumber, values) Then
                    If myXMLContainsAFRustringIdentifier Then
                        Dim identifierCleanKey As String = sageOLApplicationTools.GetCleanFieldKey(sageOLApplicationHandler.GetAppSetting("sageOLRessPosIdentifier"))
                        Dim mainFieldvalue As String = ressPosList.Item(0).UserDefinedProperty(identifierCleanKey).ToString
                        Dim resourcenummer As String = ressPosList.Item(0).RessourceNummer

                        ' For example, with candidates (R1, id A), (R1, id B) and (R2, id A), a
                        ' match on R1 with id "a" leaves (R1, id B) and (R2, id A).
                        ressPosListToDelete = ressPosListToDelete.Where(Function(ressPos1 As RessourcenPosition) Not (ressPos1.RessourceNummer = resourcenummer And (String.Compare(ressPos1.UserDefinedProperty(identifierCleanKey).ToString, mainFieldvalue, True) = 0))).Select(Function(ressPos1 As RessourcenPosition) ressPos1).ToList
                    Else
                        'Alle Postion gleicher RessNr weglassen
                        ressPosListToDelete = ressPosListToDelete.Where(Function(ressPos1 As RessourcenPosition) ressPos1.RessourceNummer <> ressPosList.Item(0).RessourceNummer).Select(Function(ressPos1 As RessourcenPosition) ressPos1).ToList

                    End If
                Else
                    Return False
                End If


            Case Else
                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Warn, String.Concat("Es gibt mehr als einen Eintrag des Artikels ", ressPosArticelNumber, " in der Ressourcenliste ", ressKopf.Artikelnummer))
                Return False
        End Select

        Return True

    End Function

    ''' <summary>
    ''' Removes from the header those listed positions that carry the import marker set to true and
    ''' still belong to it. Their handles are appended to PositionenDeleted and a delete history
    ''' entry is written for each. Positions without the marker are never removed.
    ''' </summary>
    Public Function DeleteRessListPositions(ByRef ressKopf As RessourcenKopf, ByVal deleteList As List(Of RessourcenPosition), Optional save As Boolean = True) As Boolean


        ' lösche ressPos aus ressliste
        Dim myLogCollection As New Collection
        Dim logEntry As NewDataSet.DPSBOMHISTORIERow
        Dim indexList As New Text.StringBuilder

        ' A Nothing list means there is nothing to delete.
        If deleteList Is Nothing Then

            Return True

        End If

        If deleteList.Count > 0 Then

            For Each ressPos As RessourcenPosition In deleteList
                'check if ressPos should be deleted

                If ressPos.UserProperties.Contains(BenutzerFeldNameAusCad) AndAlso _
                    Not IsDBNull(ressPos.UserProperties.Item(BenutzerFeldNameAusCad).Value) Then

                    ' The marker value is converted to Boolean, so the -1 written by
                    ' SetBoolUserField counts as true and 0 as false.
                    If CBool(Convert.ChangeType(ressPos.UserProperties.Item(BenutzerFeldNameAusCad).Value, TypeCode.Boolean)) Then

                        ' A candidate may already have been removed, for example by
                        ' CreateOrUpdateRessListPosition, so it is checked against the current
                        ' positions first.
                        If ressKopf.Positionen.Exists(Function(pos As RessourcenPosition) pos.Equals(ressPos)) Then

                            If ressKopf.Positionen.Remove(ressPos) Then

                                If indexList.Length > 0 Then
                                    indexList.Append(";")
                                End If

                                ' The handle is recorded only after a successful Remove.
                                ' PositionenDeleted lists what the header has dropped.
                                indexList.Append(ressPos.BelegPositionsHandle)


                                logEntry = _ressListLogHelper.PrepareLogEntry(ressKopf.Artikelnummer, ressPos.RessourceNummer, Me.GetRessPosID(ressPos), SageOLApplicationConsts.ChangeType_e.delete, String.Empty, Nothing, Nothing, _xmlFile)
                                myLogCollection.Add(logEntry)

                            Else
                                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, "Fehler beim Löschen einer Ressourcenlistenposition; Ressourcenliste: " & ressKopf.Artikelnummer & "; Ressourcenlistenposition: " & ressPos.RessourceNummer)

                            End If

                        End If

                    End If

                End If
            Next


            ' Handles are joined with ";". An existing "5" plus removed handles 17 and 23 gives
            ' "5;17;23".
            If indexList.Length > 0 Then
                If ressKopf.PositionenDeleted.Length = 0 Then
                    ressKopf.PositionenDeleted = indexList.ToString
                Else
                    ressKopf.PositionenDeleted = String.Concat(ressKopf.PositionenDeleted, ";", indexList.ToString)
                End If

            End If


            ' History entries are written only after all removals, one per removed position.
            For Each logEntry In myLogCollection
                _ressListLogHelper.WriteLogEntry(logEntry)

            Next
        End If

        Return True

    End Function

    'Ressouren /Komponentenposition
    Public Function CreateRessListPosition(ByRef ressKopf As RessourcenKopf, _
                                           ByVal ressPosArticelNumber As String, _
                                           ByVal Values As System.Collections.Hashtable) As Boolean


        ' Builds a new position with the create path of WriteRessListPositionFields, adds it to
        ' the header without saving, and writes a create history entry. Any exception is logged
        ' and returns False.
        Dim ressPos As New RessourcenPosition(_mandator)

        Try

            WriteRessListPositionFields(ressKopf, ressPos, ressPosArticelNumber, Values, SageOLApplicationConsts.ChangeType_e.create)

            ressKopf.Positionen.Add(ressPos)

            ' The history entry uses the identifier read back from the position after its fields
            ' are written.
            Dim logEntry As NewDataSet.DPSBOMHISTORIERow = _ressListLogHelper.PrepareLogEntry(ressKopf.Artikelnummer, ressPos.RessourceNummer, Me.GetRessPosID(ressPos), SageOLApplicationConsts.ChangeType_e.create, String.Empty, Nothing, Nothing, _xmlFile)

            _ressListLogHelper.WriteLogEntry(logEntry)

        Catch ex As Exception

            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Return False

        End Try


        Return True

    End Function

    'Ressouren /Komponentenposition
    Public Function UpdateRessListPositionFields(ByRef ressKopf As RessourcenKopf, _
                                                 ByRef ressPos As RessourcenPosition, _
                                                 ByVal ressPosArticelNumber As String, _
                                                 ByVal Values As System.Collections.Hashtable) As Boolean


        ' Runs the shared field writer in update mode, where changed fields produce history
        ' entries.
        If Not WriteRessListPositionFields(ressKopf, ressPos, ressPosArticelNumber, Values, SageOLApplicationConsts.ChangeType_e.update) Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Fills a position from the XML values. The create path sets the mandatory type, article,
    ''' resource number and variant. A SetRessource call refreshes the position from the resource,
    ''' and values of position-only fields present in the XML are saved before it and restored after
    ''' it. Each XML field is then written, R_0_ fields once more, the standard fields are set
    ''' again, and the import marker is set. Exceptions are logged and rethrown.
    ''' </summary>
    Private Function WriteRessListPositionFields(ByRef ressKopf As RessourcenKopf, _
                                                 ByRef ressPos As RessourcenPosition, _
                                                 ByVal ressPosArticelNumber As String, _
                                                 ByVal xmlValues As System.Collections.Hashtable, _
                                                 ByVal ressPosChangeType As Integer) As Boolean

        Dim xmlValuesRessPosType As String
        Dim xmlValuesRessPosNummer As String

        Try

            ' Setze Pflichtfelder
            If xmlValues.ContainsKey("Ressourcetyp") Then
                ' The XML may give the resource type. When it does not, "MA" is used.
                xmlValuesRessPosType = xmlValues("Ressourcetyp").ToString
            Else
                xmlValuesRessPosType = "MA"
            End If

            If xmlValues.ContainsKey("Ressourcenummer") Then
                xmlValuesRessPosNummer = xmlValues("Ressourcenummer").ToString
            Else
                ' Without a Ressourcenummer column, the position refers to the component article
                ' number.
                xmlValuesRessPosNummer = ressPosArticelNumber
            End If


            ' Only new positions get these fields here. Existing positions keep them until the
            ' standard fields are written again at the end.
            If ressPosChangeType = SageOLApplicationConsts.ChangeType_e.create Then

                'Felder füllen, DIE IMMER FÜLLEN MÜSSEN
                With ressPos

                    .RessourceTyp = xmlValuesRessPosType
                    .Artikelnummer = ressKopf.Artikelnummer
                    .RessourceNummer = xmlValuesRessPosNummer
                    .SetRessource(xmlValuesRessPosNummer)

                    .PositionVariante = "1"

                End With

            End If

            Dim rawPartFeatureKeys As New List(Of String)
            ' Properties of the position that ArtikelItem lacks belong to the position only.
            rawPartFeatureKeys = GetRessourcenlistenpositionenFieldsWhichAreNotInArtikel()

            Dim ressPosFeatureSavevalues As New Hashtable

            'Werte der Merkmale zwischenspeichern
            For Each key As String In rawPartFeatureKeys

                ' Only position-only fields that appear in the XML are saved. Other fields may
                ' take the values SetRessource writes.
                If xmlValues.ContainsKey(key) Then
                    ressPosFeatureSavevalues.Add(key, _
                                                 ressPos.GetType().GetProperty(key).GetValue(ressPos, Nothing))
                End If
            Next


            ' A failed SetRessource is only logged, and the remaining fields are still written.
            If Not ressPos.SetRessource(xmlValuesRessPosNummer) Then
                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Warn, "Ressurcenposition konnte nicht mit dem Artikel aktualisiert werden.")

            End If

            'Werte der Merkmale wiederherstellen
            Dim fieldName As String
            For Each fieldName In ressPosFeatureSavevalues.Keys

                ' Restores the saved values, so SetRessource does not replace what the position
                ' held for XML-provided position fields.
                ressPos.GetType().GetProperty(fieldName).SetValue(ressPos, _
                           ressPosFeatureSavevalues.Item(fieldName), Nothing)

            Next

            Dim articleFieldFilter As New List(Of String)

            ' Artikelnummer is written in update mode without history, because the position's
            ' article number is set again from the header at the end.
            articleFieldFilter.Add("Artikelnummer")
            For Each xmlKey As String In xmlValues.Keys

                If articleFieldFilter.Contains(xmlKey) Then
                    ' filter article fields which are attributes of ressourcenposition
                    WriteRessListPositionField(ressKopf, ressPos, xmlValuesRessPosNummer, xmlKey, xmlValues, SageOLApplicationConsts.ChangeType_e.update, False)
                Else

                    ' New positions are written in create mode, where WriteRessListPositionField
                    ' creates no history entries. Updates write history for each changed field.
                    If ressPosChangeType = SageOLApplicationConsts.ChangeType_e.create Then

                        WriteRessListPositionField(ressKopf, ressPos, xmlValuesRessPosNummer, xmlKey, xmlValues, SageOLApplicationConsts.ChangeType_e.create, False)

                    Else

                        WriteRessListPositionField(ressKopf, ressPos, xmlValuesRessPosNummer, xmlKey, xmlValues, SageOLApplicationConsts.ChangeType_e.update, _
                                                   True)


                    End If
                End If
            Next

            ' Felder der Ressourcenlistenposition (R_0_) nochmals übertragen
            For Each xmlEntry As DictionaryEntry In xmlValues

                ' R_0_ fields are written a second time in update mode with history, so they
                ' override values set by same-named columns earlier in the loop.
                If xmlEntry.Key.ToString.StartsWith("R_0_") Then
                    Dim featureKey As String = xmlEntry.Key.ToString
                    WriteRessListPositionField(ressKopf, ressPos, xmlValuesRessPosNummer, featureKey, xmlValues, SageOLApplicationConsts.ChangeType_e.update, True)
                End If

            Next

        Catch ex As Exception

            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)

            Throw ex


        End Try

        ' Standardfelder ressPos überschreiben
        With ressPos

            ' These fields are written after the XML loop, so the article number always comes from
            ' the header, and the type and resource number come from the values read at the top.
            If .RessourceTyp = String.Empty Then .RessourceTyp = "MA"
            .Artikelnummer = ressKopf.Artikelnummer
            .RessourceNummer = xmlValuesRessPosNummer

            ' PositionVariante
            If RessourcenTools.IstRessourcenliste(_mandator, "MA", ressPos.RessourceNummer) Then

                ' When the resource is itself an MA resource list, the position variant is chosen
                ' for the position's quantity through VarianteMenge. An empty answer falls back to
                ' "1".
                .PositionVariante = RessourcenTools.VarianteMenge(_mandator, ressPos.RessourceNummer, ressPos.Menge)


                If .PositionVariante Is Nothing OrElse .PositionVariante = String.Empty Then
                    sageOLApplicationHandler._logger.Log(NLog.LogLevel.Warn, "Ungültiger Wert für PositionVariante von Sage zurück geliefert. Es wird der Wert 1 gesetzt.")

                    .PositionVariante = "1"

                End If

            End If

        End With

        ' The marker lets later imports match, update or delete this position.
        SetBoolUserField(ressPos, BenutzerFeldNameAusCad, True)

        Return True

    End Function


    ''' <summary>
    ''' Writes one XML value onto the position. The key, after GetCleanFieldKey, either names a
    ''' public property or, for R_0_USER_ keys, a user property. Old and new values are then
    ''' compared, and in update mode a change produces a history entry. The method returns False
    ''' when the user field does not exist or the old value is not comparable.
    ''' </summary>
    Private Function WriteRessListPositionField(ByRef ressKopf As RessourcenKopf, _
                                                ByRef ressPos As RessourcenPosition, _
                                                ByVal ressPosArticelNumber As String, _
                                                ByVal key As String, _
                                                ByVal xmlValues As System.Collections.Hashtable, _
                                                ByVal ressPosChangeType As Integer, _
                                                Optional ByVal writeLog As Boolean = True) As Boolean

        Dim oldValue As Object = Nothing

        Dim myPosPropType As PropertyInfo
        Dim lastChangedNo As Integer = 0
        Dim logEntryOfWrittenProperty As NewDataSet.DPSBOMHISTORIERow
        Dim newValueType As System.Type = Nothing

        Dim standardFeldName As String = Nothing
        Dim newValueAsFieldType As Object = Nothing
        Dim ressPosType As System.Type

        Try

            ' An absent key raises KeyNotFoundException. That type is not caught by the handlers
            ' below, so it reaches the caller.
            If Not xmlValues.ContainsKey(key) Then
                Throw New KeyNotFoundException("Feld " & key & " in XML-Datei nicht vorhanden.")
            End If

            ' The cleaned name is used for property lookup, user properties and history, and the
            ' raw key is used only to read the XML value.
            standardFeldName = sageOLApplicationTools.GetCleanFieldKey(key, True)

            ressPosType = ressPos.GetType
            myPosPropType = ressPosType.GetProperty(standardFeldName, Reflection.BindingFlags.IgnoreCase _
              Or Reflection.BindingFlags.Instance _
              Or Reflection.BindingFlags.Public)

            If Not myPosPropType Is Nothing Then
                'Standardfeld


                oldValue = myPosPropType.GetValue(ressPos, Nothing)

                newValueType = myPosPropType.PropertyType

                ' An empty XML string clears the property by writing Nothing instead of converting
                ' "".
                If xmlValues.Item(key).ToString = String.Empty Then
                    newValueAsFieldType = Nothing
                Else
                    newValueAsFieldType = System.Convert.ChangeType(xmlValues.Item(key), newValueType)
                End If

                myPosPropType.SetValue(ressPos, newValueAsFieldType, Nothing)

            End If

            ' User fields of the position are addressed through keys starting with R_0_USER_, in
            ' any case, and are converted with the "RessourcenPosition" user-field type.
            If key.ToUpper.ToString.StartsWith("R_0_USER_") Then

                newValueAsFieldType = xmlValues.Item(key)

                Try
                    'Catch Exception not more existing field
                    oldValue = ressPos.UserProperties.Item(standardFeldName).Value
                    newValueType = GetUserdefinedFieldType("RessourcenPosition", standardFeldName)
                    ressPos.UserProperties.Item(standardFeldName).Value = System.Convert.ChangeType(newValueAsFieldType, newValueType)

                Catch ex As KeyNotFoundException
                    sageOLApplicationHandler._logger.Log(NLog.LogLevel.Warn, _
                             String.Format("Feld {0} ist in Sage nicht vorhanden. ", standardFeldName) & ex.ToString)

                    ' A user field that does not exist is logged and reported as False, and
                    ' nothing is compared or logged as history.
                    Return False
                End Try

            End If

            ' CompareValues returns False when the old value is not IComparable, for example when
            ' it is Nothing. The write has happened by then, but no history is produced.
            If Not CompareValues(oldValue, newValueAsFieldType, newValueType, lastChangedNo) Then
                Return False
            Else
                'Log Eintrag eintragen
                If lastChangedNo <> 0 Then

                    logEntryOfWrittenProperty = Nothing

                    'Nur Log Eintrage im Update möglich
                    If ressPosChangeType = SageOLApplicationConsts.ChangeType_e.update Then
                        ' History is prepared only in update mode. A create produces no
                        ' field-level entries.
                        logEntryOfWrittenProperty = _ressListLogHelper.PrepareLogEntry(ressKopf.Artikelnummer, _
                                                                             ressPosArticelNumber, _
                                                                             GetRessPosID(ressPos), _
                                                                             ressPosChangeType, _
                                                                             standardFeldName, _
                                                                             oldValue, _
                                                                             newValueAsFieldType, _
                                                                             _xmlFile)

                    End If

                    ' The prepared entry is written only when the caller asked for it.
                    ' WriteRessListPositionFields passes False for the Artikelnummer filter and
                    ' for create mode.
                    If Not logEntryOfWrittenProperty Is Nothing And writeLog = True Then
                        _ressListLogHelper.WriteLogEntry(logEntryOfWrittenProperty)
                    End If
                End If

            End If

            ' An ArgumentException from reflection or SetValue is swallowed. The method then ends
            ' with its default value False, and the caller continues.
            Return True

        Catch ex As ArgumentException
            ' Property existiert nicht; skip ...

        Catch ex2 As FormatException

            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, "Feld: " & key & ex2.ToString)
            Throw ex2
        End Try

    End Function

    ''' <summary>
    ''' Compares the position's old value with the XML value converted to the position type, and
    ''' returns the CompareTo result through compareResult, where 0 means unchanged. For example,
    ''' old 2.0 and XML "3" give -1. The method returns False only when the old value is not
    ''' IComparable.
    ''' </summary>
    Private Shared Function CompareValues(ByVal ressListPosProperty As Object, ByVal xmlValue As Object, ByVal ressListPosType As Type, ByRef compareResult As Integer) As Boolean

        Dim comparable As System.IComparable
        Dim xmlValueConverted As Object

        Try

            comparable = TryCast(ressListPosProperty, IComparable)

            ' A Nothing old value is not IComparable, so the comparison is skipped and
            ' compareResult keeps the caller's 0.
            If comparable Is Nothing Then Return False

            If Not xmlValue Is Nothing Then
                ' When the new value is Nothing, no conversion happens and CompareTo receives
                ' Nothing.
                xmlValueConverted = System.Convert.ChangeType(xmlValue, ressListPosType)
            End If

            compareResult = comparable.CompareTo(xmlValueConverted)

        Catch ex As Exception

            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Throw ex

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Turns a string into an XPath string literal. It uses double quotes unless the string
    ''' contains one, and single quotes unless it contains one. For a string with both it builds
    ''' concat(), so that a"b'c becomes concat("a",'"',"b'c").
    ''' </summary>
    Public Shared Function EncaseXpathString(ByVal input As String) As String

        ' If the string doesn't contain a quote, encase it in quotes
        If Not input.Contains("""") Then Return String.Format("""{0}""", input)
        ' If the string doesn't contain an apostrophe, encase it in apostrophes
        If Not input.Contains("'") Then Return String.Format("'{0}'", input)

        ' Otherwise, we need to create a concat() expression
        Dim parts As Text.StringBuilder = New Text.StringBuilder("concat(")
        Dim Pos, start As Integer
        start = 0
        ' Each double quote splits the input. The text before it is emitted in double quotes,
        ' followed by the quote itself as '"'.
        Pos = input.IndexOf("""")

        Do While Not Pos = -1
            If Not start = 0 Then parts.Append(",")
            parts.AppendFormat("""{0}"",'""'", input.Substring(start, Pos - start))
            ' Interlocked.Increment returns the incremented Pos, so the next search starts just
            ' after the quote found.
            start = System.Threading.Interlocked.Increment(Pos)
            Pos = input.IndexOf("""", start)
        Loop

        ' The text after the last double quote is appended as a final double-quoted part.
        If start < input.Length Then
            parts.AppendFormat(",""{0}""", input.Substring(start))
        End If

        parts.Append(")")

        Return parts.ToString

    End Function

    'Ermittelt die Feldtypen der übergebenen Feldnamen
    Private Function GetArticleFieldTypes(ByVal names As List(Of String)) As Dictionary(Of String, System.Type)


        ' Maps each XML field name to its CLR type by its prefix. "USER_" uses the user-defined
        ' fields of "Artikel". "L_0_" uses the article supplier item. "R_0_", Menge and
        ' "S_<digit>_" use the resource position item. All other names use the article item, then
        ' the article variant item. Unknown names map to Nothing, and duplicate names keep their
        ' first entry.
        Dim myDicr As New Dictionary(Of String, Type)

        ' Reads the mandator from the login handler again, as GetTypeOfArticleField does.
        _mandator = _OLCore.LoginHandler.Mandant

        For Each key As String In names

            Dim myFieldType As System.Type = Nothing

            Try

                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, key)

                If key.StartsWith("USER_") Then
                    Try
                        myFieldType = Me.GetUserdefinedFieldType("Artikel", key)
                        sageOLApplicationHandler._logger.Debug("Feldname: " & key & "; Type: " & myFieldType.ToString)


                    Catch ex2 As KeyNotFoundException

                    Catch ex3 As ArgumentOutOfRangeException

                        ' A missing user field leaves the type Nothing. KeyNotFoundException is
                        ' ignored without a message, and ArgumentOutOfRangeException is logged.
                        sageOLApplicationHandler._logger.Log(NLog.LogLevel.Warn, "Benutzerfeld '" & key & "' nicht vorhanden.")

                    End Try
                Else

                    Dim mySanitizedLKey As String

                    If key.StartsWith("L_0_") Then
                        ' The key is cleaned before lookup, so the type is looked up under the
                        ' field name without its prefix.
                        mySanitizedLKey = sageOLApplicationTools.GetCleanFieldKey(key)
                        myFieldType = sageOLApplicationTools.GetFieldType(Of ArtikelLieferantItem)(mySanitizedLKey)

                    ElseIf key.StartsWith("R_0_") Or String.Compare(key, "Menge", True) = 0 Then
                        mySanitizedLKey = sageOLApplicationTools.GetCleanFieldKey(key)
                        myFieldType = sageOLApplicationTools.GetFieldType(Of PpsRessourcenPositionenItem)(mySanitizedLKey)
                    ElseIf key Like "S_#_*" Then

                        ' The Like pattern "S_#_*" accepts one digit only, so "S_3_Menge" matches
                        ' here while "S_12_Menge" falls through to the article lookup.
                        mySanitizedLKey = sageOLApplicationTools.GetCleanFieldKey(key)
                        myFieldType = sageOLApplicationTools.GetFieldType(Of PpsRessourcenPositionenItem)(mySanitizedLKey)


                    Else
                        ' key kennzeichnet Standard-Anwendungsfelder

                        myFieldType = sageOLApplicationTools.GetFieldType(Of ArtikelItem)(key)

                        ' Fields not found on the article are looked up on variant 0.
                        If myFieldType Is Nothing Then
                            myFieldType = sageOLApplicationTools.GetFieldType(Of ArtikelVariantenItem)(key)
                        End If

                    End If

                End If

            Catch ex As Exception

                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, "Fieldname: " & key & "; " & ex.ToString)
                Throw ex
            End Try

            ' The dictionary key stays the raw XML name, which is the form UpdateArticle uses for
            ' lookups.
            If Not myDicr.ContainsKey(key) Then myDicr.Add(key, myFieldType)

        Next
        Return myDicr

    End Function

    'Ermittelt Feldtyp dynamisch aus Sage-Objekten
    Public Function GetUserdefinedFieldType(ByVal userdefinedObjectName As String, _
                                            ByVal userdefinedFieldName As String) As Type
        ' Looks up the definition of a user field on the named object and maps its kind to a CLR
        ' type. Currency maps to Decimal and None to Nothing. An unknown kind throws. A missing
        ' field is logged at Info level and its KeyNotFoundException is rethrown, so callers can
        ' tell a missing field from other errors.
        Dim benutzerdefinierteFelder As UserDefinedFieldManager
        Dim benutzerdefinierteFelderSet As UserDefinedFieldCollection
        Dim benutzerdefinierteFeld As UserDefinedField

        Try

            benutzerdefinierteFelder = New UserDefinedFieldManager(_mandator.MainDevice)
            benutzerdefinierteFelderSet = benutzerdefinierteFelder.GetUserDefinedFields(userdefinedObjectName)
            benutzerdefinierteFeld = benutzerdefinierteFelderSet.Item(userdefinedFieldName)

            Select Case benutzerdefinierteFeld.Typ

                Case UserDefinedFieldType.Boolean
                    Return GetType(Boolean)

                Case UserDefinedFieldType.Datum
                    Return GetType(Date)

                Case UserDefinedFieldType.Integer
                    Return GetType(Integer)

                Case UserDefinedFieldType.Long
                    Return GetType(Long)

                Case UserDefinedFieldType.Währung
                    Return GetType(Decimal)

                Case UserDefinedFieldType.None
                    Return Nothing

                Case UserDefinedFieldType.Text
                    Return GetType(String)

                Case Else
                    Throw New Exception("Type des benutzerdefineirten Feldes " & userdefinedFieldName & " konnte nicht ermittelt werden.")

            End Select

        Catch ex2 As KeyNotFoundException
            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Info, "Fieldname: " & userdefinedFieldName & " nicht vorhanden.")
            Throw ex2

        Catch ex As Exception

            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, "Fieldname: " & userdefinedFieldName & "; " & ex.ToString)
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Sets a Boolean user field on the position using the numeric convention False = 0 and True =
    ''' -1. The value is read back to check the write. The method returns False, with an error
    ''' logged, when the field does not exist or the value read back differs.
    ''' </summary>
    Friend Function SetBoolUserField(ByVal ressPos As RessourcenPosition, ByVal fieldName As String, ByVal value As Boolean) As Boolean

        Dim boolGiveBack As Boolean = True
        Dim setValue As Short

        ' The second case compares against boolGiveBack, which is True, so it handles True.
        Select Case value
            Case False
                setValue = 0
            Case boolGiveBack
                setValue = -1
        End Select

        If ressPos.UserProperties.Contains(fieldName) Then

            ressPos.UserProperties.Item(fieldName).Value = setValue

            ' The value is read back as Int16. A field that stores it differently fails this check
            ' and is reported as missing.
            If Not System.Convert.ToInt16(ressPos.UserProperties.Item(fieldName).Value) = setValue Then

                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, _
                    "Benutzerdefiniertes Feld nicht vorhanden. Feld '" & _
                    fieldName & _
                    "' fehlt in Ressourcenlistenpositionen")

                Return False

            Else
                Return True
            End If

        End If

        sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, _
                                                "Benutzerdefiniertes Feld nicht vorhanden. Feld '" & _
                                                fieldName & _
                                                "' fehlt in Ressourcenlistenpositionen")
        Return False

    End Function

    ''' <summary>
    ''' Returns the position's value for the identifier user field named by sageOLRessPosIdentifier,
    ''' cleaned the same way as for writing. An empty value or an exception from a missing field
    ''' gives Nothing, so callers treat the position as having no identifier.
    ''' </summary>
    Private Function GetRessPosID(ByVal ressPos As RessourcenPosition) As String

        Dim ressPosID As String = Nothing
        Dim ressPosIDFieldName As String = sageOLApplicationHandler.GetAppSetting("sageOLRessPosIdentifier")
        Dim ressPosIDFieldNameClean As String = sageOLApplicationTools.GetCleanFieldKey(ressPosIDFieldName)

        'Catch Exception not more existing field
        Try

            ressPosID = ressPos.UserDefinedProperty(ressPosIDFieldNameClean).ToString

            If ressPosID = String.Empty Then
                ressPosID = Nothing
            End If


        Catch ex As NullReferenceException

            ressPosID = Nothing

        End Try


        Return ressPosID

    End Function

    ''' <summary>
    ''' Lists the property names of RessourcenPosition that ArtikelItem does not have. The empty
    ''' instances exist only to supply their types for reflection.
    ''' </summary>
    Private Function GetRessourcenlistenpositionenFieldsWhichAreNotInArtikel() As List(Of String)

        Dim artikelFieldNames As New List(Of String)
        Dim noneArtikelFieldNames As New List(Of String)

        Dim artikel As New ArtikelItem
        Dim ressListPos As New RessourcenPosition

        Dim artikelFields As System.Reflection.PropertyInfo() = artikel.GetType.GetProperties(System.Reflection.BindingFlags.IgnoreCase _
              Or System.Reflection.BindingFlags.Instance _
              Or System.Reflection.BindingFlags.Public)

        Dim i As Integer = 0
        Do While i < artikelFields.Length
            Dim prop As System.Reflection.PropertyInfo
            prop = artikelFields(i)
            artikelFieldNames.Add(prop.Name)
            i += 1
        Loop

        Dim ressListPosFields As System.Reflection.PropertyInfo() = ressListPos.GetType.GetProperties()

        For Each ressListPosProp As System.Reflection.PropertyInfo In ressListPosFields
            ' List.Contains compares names with case sensitivity, so names differing only in case
            ' count as different fields.
            If Not artikelFieldNames.Contains(ressListPosProp.Name) Then
                noneArtikelFieldNames.Add(ressListPosProp.Name)
            End If
        Next

        Return noneArtikelFieldNames

    End Function
#End Region
    ''' <summary>
    ''' Replaces raw-part articles in articleList with their finished parts, for the given resource
    ''' list variant of the main article. For each non-main article, positions with the import
    ''' marker are examined, and each position's own last resource list is loaded. When that list
    ''' has exactly one raw-part position and its resource number equals the article's number, the
    ''' article takes the list's article number and keeps the old number in RohTeilArtNumber. More
    ''' than one raw-part position throws.
    ''' </summary>
    Function UpdateArticleListWithRawPartResslistPositions(ByVal mainArtNumber As String, _
                                                           ByVal articleList As List(Of ArticleInfo), _
                                                           ByVal variante As String, ByVal auspraegung As Integer) As Boolean

        Dim ressKopf As RessourcenKopf
        Dim searchAll4AusCadFlag As Boolean
        Dim ressPosIdentifier As String

        'find first article with article type main article
        For Each article As ArticleInfo In articleList

            ' The first entry typed MainArticle, if any, replaces the mainArtNumber argument.
            If article.ArticleType = ArticleInfo.ArticleSyncType.MainArticle Then
                mainArtNumber = article.ArticleNumber
                Exit For
            End If
        Next

        ' Without a resource list for this variant, the list stays unchanged.
        ressKopf = GetRessKopf(mainArtNumber, variante)

        ' Nur mit CAD-Flag markierte Positionen überprüfen
        If ressKopf Is Nothing Then

            Return True

        End If

        ' The main article itself is never substituted.
        Dim dynList As Object = articleList.Where(Function(article As ArticleInfo) article.ArticleType <> _
                                                      ArticleInfo.ArticleSyncType.MainArticle). _
            Select(Function(article As ArticleInfo) article).ToList

        For Each articleInf As ArticleInfo In dynList


            Dim myFindAllHelper As New sageOLRessourcenListPosFindAllHelper(articleInf.ArticleNumber, ressPosIdentifier)
            Dim articleInfoFindAll As List(Of RessourcenPosition)

            If searchAll4AusCadFlag Then
                articleInfoFindAll = ressKopf.Positionen.FindAll(AddressOf myFindAllHelper.SameArticleNumberAndFromCadAndSameIdentifier)
            Else
                articleInfoFindAll = ressKopf.Positionen.FindAll(AddressOf myFindAllHelper.WithAusCADFlag)
            End If

            For Each ressListeRohteilPosKandidat As RessourcenPosition In articleInfoFindAll
                ' alle CAD-Rohteile durchgehen und auf RawPart-Flag prüfen

                Dim ressList As RessourcenKopf = GetRessKopf(ressListeRohteilPosKandidat.RessourceNummer, _
                                                         GetLastResslistVariant(ressListeRohteilPosKandidat.RessourceNummer))


                If ressList IsNot Nothing Then
                    ' The raw-part search runs in the candidate's own resource list, not in the
                    ' assembly's list.
                    Dim myRawPartHelper As New sageOLRessourcenListPosFindAllHelper(ressList.Artikelnummer, String.Empty)
                    Dim rawPartList As List(Of RessourcenPosition) = ressList.Positionen.FindAll(AddressOf myRawPartHelper.WithRawPartFlag)

                    ' For example, article "R-1" meets a marked position whose resource "F-1" has
                    ' one raw-part position with resource number "R-1". The article becomes "F-1",
                    ' with Fertigteil True and RohTeilArtNumber "R-1". The number comparison is
                    ' case-sensitive.
                    If rawPartList.Count = 1 AndAlso
                    String.Compare(articleInf.ArticleNumber, rawPartList.Item(0).RessourceNummer) = 0 Then

                        'Roh- und Fertigteil ist aktueller Startartikel
                        articleInf.Fertigteil = True

                        'Artikel ist Rohteil, Nummer merken
                        articleInf.RohTeilArtNumber = articleInf.ArticleNumber
                        'Artikel wird durch das Fertigteil ersetzt
                        articleInf.ArticleNumber = rawPartList.Item(0).Artikelnummer

                    End If

                    ' Two or more raw-part positions in one list make the choice ambiguous, and
                    ' parseXML receives the exception.
                    If rawPartList.Count > 1 Then
                        Throw _
                           New Exception _
                               (String.Format("In der Ressourcenliste {0} ist mehr als eine Position als {1} markiert.", ressList.Artikelnummer, _
                                              sageOLApplicationHandler.GetAppSetting("sageOLArticleRawPartFlag").ToString))

                    End If
                End If
            Next
        Next


        Return True

    End Function

    ''' <summary>
    ''' Writes one field of the article description for a language, such as the DE version of a text
    ''' field. The method creates the description record through the article's related collection
    ''' when none exists yet for this article, mandator and language, and then saves the article.
    ''' </summary>
    Private Sub WriteLanguageSpecificField(ByVal articlItem As ArtikelItem, ByVal lang As String, ByVal fieldName As String, ByVal value As String)

        Dim myArtikelNr As String = articlItem.Artikelnummer
        Dim myBezeichnungItem As ArtikelBezeichnungItem
        Dim addNew As Boolean = False
        Dim myBezeichnungSet As New ArtikelBezeichnungSet

        myBezeichnungSet = articlItem.GetRelatedArtikelBezeichnung

        myBezeichnungItem = myBezeichnungSet.FindItem(myArtikelNr, _mandator.Id, lang)


        ' A new record gets its key fields here before the value is written.
        If myBezeichnungItem Is Nothing Then
            addNew = True
            myBezeichnungItem = articlItem.RelatedArtikelBezeichnung.AddNew
            With myBezeichnungItem
                .Artikelnummer = myArtikelNr
                .Mandant = _mandator.Id
                .Sprache = lang
            End With

        End If
        sageOLApplicationTools.WriteField(Of ArtikelBezeichnungItem)(myBezeichnungItem, fieldName, value)

        ' Only an existing description record is saved directly. A new one is not saved on its
        ' own; only the article's Save follows.
        If Not addNew Then
            myBezeichnungItem.Save()
        End If

        ' The article is saved once for every language key.
        articlItem.Save()

    End Sub


    ''' <summary>
    ''' Copies all positions of the source article's last resource list variant into a new variant
    ''' "1" list of the target article. It also writes the header values and gives each position a
    ''' fresh handle. It returns True when the source has no list, throws when the target already
    ''' has variant "1", and otherwise returns the result of the final save.
    ''' </summary>
    Public Function CopyResslist(ByVal sourceArticle As String, ByVal targetArticle As String, ByVal values As System.Collections.Hashtable) As Boolean

        Dim ressListVariant As String = GetLastResslistVariant(sourceArticle)

        Dim sourceRessList As RessourcenKopf = GetRessKopf(sourceArticle, ressListVariant)

        ' The target is checked only for variant "1", the variant the copy creates.
        Dim targetRessList As RessourcenKopf = GetRessKopf(targetArticle, "1")


        If sourceRessList Is Nothing Then

            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, _
                                                    String.Format("Quellartikel {0} besitzt keine Ressourcenliste", sourceArticle))
            Return True
        End If

        ' An existing target list is never merged into, and the copy stops with an exception.
        If Not targetRessList Is Nothing Then

            Throw New ApplicationException(String.Format("Zielartikel {0} darf keine Ressourcenliste besitzen.", targetArticle))

        End If

        ' The new header is saved with the XML header values by UpdateRessKopf before positions
        ' are added.
        targetRessList = CreateRessKopf(targetArticle, "1")

        ' Kopfdaten übertragen
        UpdateRessKopf(targetRessList, values)

        ' ressPosen übertragen
        Dim ressPos As RessourcenPosition

        ' Positions are copied in source order, and each copy is moved to the target article.
        For i As Integer = 0 To sourceRessList.Positionen.Count - 1
            'Ressourcenpositionen erstellen und Liste hinzufügen

            ressPos = New RessourcenPosition(_mandator)
            With ressPos
                ' copy all persistent fields
                .CopyValues(sourceRessList.Positionen(i))
                ' Copying the values would duplicate the source handle, so a new handle is taken
                ' from GetTan for each position.
                .BelegPositionsHandle = _mandator.GetTan("KHKPpsRessourcenPositionen")
                .Artikelnummer = targetArticle

            End With
            targetRessList.Positionen.Add(ressPos)
        Next

        ' The target list is stored in a single save after all positions are attached.
        Dim good As Boolean = targetRessList.Save

        If Not good Then
            ' Each error is logged with a 1-based number.
            For i As Integer = 0 To targetRessList.Errors.Count - 1
                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, _
                                            String.Format("Error Nr. {0}: {1}", i + 1, targetRessList.Errors(i).Description))
            Next
            Diagnostics.Debug.Print(targetRessList.Errors(0).Description)
        End If

        Return good

    End Function

    ''' <summary>
    ''' Keeps only the variants that match the VB Like pattern from sageOLResslistVariantsFilter. An
    ''' empty setting becomes "*" and keeps everything, while the filter "1" keeps only variant "1".
    ''' </summary>
    Friend Function FilterRessListVariants(ByVal ressListVariants As List(Of String)) As List(Of String)

        ' Parameter auswerten

        Dim resslistVariantsFilter As String = sageOLApplicationHandler.GetAppSetting("sageOLResslistVariantsFilter")

        If resslistVariantsFilter = String.Empty Then

            resslistVariantsFilter = "*"

        End If

        sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, String.Format("Bestehende Ressourcenlistenvarianten: {0}", String.Join(";", ressListVariants.ToArray)))

        ' A single empty entry, which is what GetVariants returns for an article without variants,
        ' becomes variant "1", so a first list can still be created.
        If ressListVariants.Count = 1 AndAlso ressListVariants(0) = String.Empty Then ressListVariants(0) = "1"

        Dim ressListVariantsTarget As New List(Of String)

        'Alle Ressourcenlistenvarianten durchlaufen, die zum Filter passen
        For Each itemVariant As String In ressListVariants

            ' Like works on the variant text, so the filter "[12]" keeps "1" and "2" but not "10".
            If itemVariant Like resslistVariantsFilter Then

                ressListVariantsTarget.Add(itemVariant)

            End If

        Next

        sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, _
                         String.Format("zu übertragende (gefilterte) Ressourcenlistenvarianten: {0}", _
                                       ressListVariantsTarget.ToString))

        Return ressListVariantsTarget

    End Function

End Class

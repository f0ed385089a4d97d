' Moves incoming document files into archive folders and links them to matching article records as
' collection-folder entries, or runs a script for files that carry a processing code. ProcessFile
' branches on the file name. If the name contains the configured processing-code separator, the
' middle name segment selects a ".vb" script in the assembly folder, and SageOLScriptRunner runs
' it. Otherwise the first name segment is taken as the value of the configured article field, and
' matching articles are looked up for the current mandant. The file is then moved by extension,
' and one entry is created or updated per article. Three semicolon lists in the app settings
' (extensions, folders, tabs) are read by position, so ArchiveFile and
' GetCorrespondingTabFromExtension must resolve the same index. The constructor enforces equal
' entry counts across them.
Imports System.Configuration
Imports System.IO
Imports NLog
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Data
Imports Renlarex.OfficeLine.Data.Entities
Imports Renlarex.OfficeLine.Data.Entities.Main
<Tracing()> _
    Public Class sageOLSammelmappenHandler
        Inherits ContextBoundObject

        ''' <summary>
        ''' Used as the Split delimiter and also as a regex pattern when counting; ";" has no
        ''' special regex meaning, so the count is the number of literal semicolons.
        ''' </summary>
        Private Const DelimiterInSettings As String = ";" 'Delimiter in den Einstellungen
        Private _core As RemotingLibrary.sageOLApplicationHandler
        Private _configuration As Configuration
        ''' <summary>
        ''' Written into the Applikation field of every entry this class creates or updates.
        ''' </summary>
        Public Const Applikation As String = "EPDM Sage Schnittstelle"

        ''' <summary>
        ''' Overwritten by each ProcessFile call, so it only reflects the most recently processed
        ''' file.
        ''' </summary>
        Public Property FilePath As String


        ''' <summary>
        ''' Set once in the constructor from setting value 0 or 1; decides whether ArchiveFile
        ''' replaces a file already present in the target folder.
        ''' </summary>
        Public ReadOnly Property Overwrite As Boolean

        ''' <summary>
        ''' Name of the article column compared against the value taken from the file name.
        ''' </summary>
        Public ReadOnly Property FieldName As String

        ''' <summary>
        ''' Read through the login handler on every access, whose Mandant getter logs in when no
        ''' mandant exists yet.
        ''' </summary>
        Public ReadOnly Property Mandator As Mandant
            Get
                Return _core.LoginHandler.Mandant
            End Get
        End Property


        Public Sub New(core As sageOLApplicationHandler)

            _core = core

            'Die Einstellungen für die Sammelmappe werden aus der .config geholt
            'Die Einstellungen bestehen aus drei Einträgen (Semikolon-Liste):
            '1. Die Ordner (FullPath) in die die Extension kopiert werden soll
            '2. Zugehörige Extensions in die in den einzelnen Sammelmappen kopiert
            'werden soll
            '3. Die Registerkarten die sich auf den Sammelmappen finden sollen
            'Die Einträge SPALTENWEISE zugehörig behandelt werden; die Angabe 
            'einer Extension ist Pflicht, Registerkarte und Ordner müssen nur für den Fall,
            'dass ein Eintrag gefunden wird angegeben werden
            CheckSettingsForSammelmappe()

            ' Convert.ToInt16 throws on non-numeric text, which aborts construction of the
            ' handler.
            Dim OverwriteSetting As Integer = Convert.ToInt16(sageOLApplicationHandler.GetAppSetting("sageOLSammelmappenOverwriteFile"))
            Select Case OverwriteSetting
                Case 0
                    _Overwrite = False
                Case 1
                    _Overwrite = True
            End Select

            'Das Artikel-Feld, das als Bezeichnung zur Zuordnung der Datei zum Artikellstamm 
            'verwendet werden soll, wird aus der .config geholt.
            _FieldName = sageOLApplicationHandler.GetAppSetting("sageOLSammelmappenField")
        End Sub

        ''' <summary>
        ''' Counts delimiters in each of the three settings. The first count becomes the reference,
        ''' and any later count that differs is logged and thrown. Example: extensions "pdf;dwg;*"
        ''' (2) against folders "a;b" (1) throws. Equal delimiter counts mean equal entry counts, so
        ''' an index found in the extension list is valid in the folder and tab lists.
        ''' </summary>
        Private Sub CheckSettingsForSammelmappe()
            Dim MatchCount As Integer
            ' -2 marks "no reference yet"; real match counts are never negative.
            Dim PreviousMatchCount As Integer = -2
            Dim Config As String
            Dim cKeys As ICollection(Of String) = Nothing
            cKeys = New List(Of String)
            cKeys.Add("sageOLSammelmappenTargetFolderExtensions")
            cKeys.Add("sageOLSammelmappenTargetFolders")
            cKeys.Add("sageOLSammelmappenTargetFolderTabs")

            For Each item In cKeys
                Config = sageOLApplicationHandler.GetAppSetting(item)
                MatchCount = System.Text.RegularExpressions.Regex.Matches(Config, DelimiterInSettings).Count
                If PreviousMatchCount = -2 Then
                    PreviousMatchCount = MatchCount
                Else
                    If MatchCount <> PreviousMatchCount Then
                        Dim msg As String = "Fehler: Die Einstellungen für die Sammelmappe (Anzahl der mit Semikolon getrennten Einträge) sind nicht korrekt. Überprüfen Sie die '.config'-Datei"
                        sageOLApplicationHandler._logger.Log(LogLevel.Error, msg)
                        Throw New Exception(msg)
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Returns False only when the article lookup yields Nothing (field unknown in the article
        ''' table). Any exception is logged and rethrown. True is also returned when no article
        ''' matches or the file was not archived.
        ''' </summary>
        Public Function ProcessFile(fullPath As String) As Boolean
            'Return = False wenn es ein Problem gab. 
            FilePath = fullPath

            Dim FieldValue As String = String.Empty
            Try
                ' Script branch: the file is neither archived nor linked to articles here.
                If IsFileNameWithProcessingCode(FilePath) Then
                    Dim ProcessingCode As String = GetProcessingCodeFromFile(FilePath)
                    Dim scriptPath As String = GetScriptFilePath(ProcessingCode)
                    Dim params As List(Of String)
                    params = New List(Of String)
                    Dim scrRunner As SageOLScriptRunner
                    ' Runs method "Run" of class "ScriptClass" from the script file, with an empty
                    ' parameter list.
                    scrRunner = New SageOLScriptRunner(_core, scriptPath, "ScriptClass", "Run", params)
                    Dim rcontext As RunContext = New RunContext(_core)
                    scrRunner.RunScript(rcontext)
                Else
                    ' The field value is the part of the file name before the first field
                    ' separator.
                    If Not ExtractFieldValue(fullPath, FieldValue) Then Throw New Exception("")

                    Dim Artikelliste As ArtikelSet = SearchFieldValueInArticels(FieldName, FieldValue)

                    ' Nothing comes from the KeyNotFoundException case in
                    ' SearchFieldValueInArticels, so nothing is moved.
                    If Artikelliste Is Nothing Then Return False

                    ' With zero matching articles, the file stays in its input location.
                    If Artikelliste.Count > 0 Then
                        ' An empty result (missing source, no extension entry matched, or target
                        ' exists without overwrite) skips entry creation.
                        Dim ArchivePath As String = ArchiveFile(fullPath)

                        If Not ArchivePath = String.Empty Then

                            ' Looked up from the archived path, whose extension equals the
                            ' source's, so it resolves to the same settings index as the folder.
                            Dim Tab As Int16 = GetCorrespondingTabFromExtension(ArchivePath)

                            For I As Integer = 0 To Artikelliste.Count - 1
                                Dim artikelEintrag As ArtikelItem = Artikelliste.Item(I)
                                ' Title is the archived file name and the source is its full
                                ' archived path, so every matched article points at the same
                                ' archived file.
                                CreateSammelMappenItem(artikelEintrag.Artikelnummer, Path.GetFileName(ArchivePath), ArchivePath, String.Empty, Tab)
                            Next

                        End If
                    End If
                End If

            Catch ex As Exception
                sageOLApplicationHandler._logger.Log(LogLevel.Error, ex.ToString)
                Throw ex
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Example: code "X1" gives "&lt;assembly folder&gt;\X1.vb"; existence of the file is not
        ''' checked here.
        ''' </summary>
        Private Function GetScriptFilePath(processingCode As String) As String
            Dim scriptPath As String = sageOLApplicationHandler.GetAssemblyFolder()
            Dim filename As String = processingCode & ".vb"
            Return Path.Combine(scriptPath, filename)
        End Function

        ''' <summary>
        ''' The name without extension must split into exactly three parts (upper bound 2). With
        ''' separator "_", "CAD_X1_Part" returns "X1", while "CAD_X1_Part_A" has four parts and
        ''' throws.
        ''' </summary>
        Private Function GetProcessingCodeFromFile(fullpath As String) As String
            'Dateiname ist nach dem Schema muss nach dem Schema "Quellsystem"_"Verarbeitungscode"_"restlicher Dateiname"
            Dim Seperator As String = sageOLApplicationHandler.GetAppSetting("sageOLSammelmappenProcessingCodeSeperator")
            Dim fileName As String = Path.GetFileNameWithoutExtension(fullpath)
            Dim SysSplit As String() = Split(fileName, Seperator)
            If Not SysSplit.GetUpperBound(0) = 2 Then Throw New ApplicationException(String.Format("Dateiname {0} entspricht nicht den Vorgaben", fileName))
            Return SysSplit(1)
        End Function

        ''' <summary>
        ''' Same three-part rule, but applied to the name with extension, so the third part keeps
        ''' it: "CAD_X1_Part.pdf" returns "Part.pdf".
        ''' </summary>
        Public Function GetFileNameWithoutProcessingCode(fileFullPath As String)
            'Dateiname ist nach dem Schema muss nach dem Schema "Quellsystem"_"Verarbeitungscode"_"restlicher Dateiname"
            Dim Seperator As String = sageOLApplicationHandler.GetAppSetting("sageOLSammelmappenProcessingCodeSeperator")
            Dim fileName As String = Path.GetFileName(fileFullPath)
            Dim SysSplit As String() = Split(fileName, Seperator)
            If Not SysSplit.GetUpperBound(0) = 2 Then Throw New ApplicationException(String.Format("Dateiname {0} entspricht nicht den Vorgaben", fileName))
            Return SysSplit(2)
        End Function

        ''' <summary>
        ''' An empty or missing separator setting disables the script branch entirely. Otherwise any
        ''' occurrence in the file name, extension included, selects it, even when the name does not
        ''' have three parts.
        ''' </summary>
        Private Function IsFileNameWithProcessingCode(fullPath As String) As Boolean
            Dim Seperator As String = sageOLApplicationHandler.GetAppSetting("sageOLSammelmappenProcessingCodeSeperator")
            If String.IsNullOrEmpty(Seperator) Then
                Return False
            Else
                Return Path.GetFileName(fullPath).Contains(Seperator)
            End If

        End Function

        ''' <summary>
        ''' Walks the extension list in order. The first entry that equals the file's extension
        ''' ignoring case (entries are written without the dot, so "pdf" matches ".pdf") or is "*"
        ''' selects the folder at the same index. Copy followed by delete makes this a move. Returns
        ''' the target path, or empty when nothing was archived.
        ''' </summary>
        Private Function ArchiveFile(ByVal SourcePath As String) As String

            Dim PathArray As String()
            Dim ExtensionArray As String()
            Dim Extension As String
            Dim Ext As String
            Dim Index As Integer
            Dim Success As Boolean
            Dim TargetPath As String = String.Empty

            Try

                'Prüfen, ob die Datei existiert
                If File.Exists(SourcePath) Then
                    PathArray = Split(sageOLApplicationHandler.GetAppSetting("sageOLSammelmappenTargetFolders"), DelimiterInSettings, , CompareMethod.Binary)
                    ExtensionArray = Split(sageOLApplicationHandler.GetAppSetting("sageOLSammelmappenTargetFolderExtensions"), DelimiterInSettings, , CompareMethod.Binary)

                    Extension = System.IO.Path.GetExtension(SourcePath)
                    For Index = 0 To ExtensionArray.GetLength(0) - 1
                        Ext = ExtensionArray(Index)
                        Success = String.Equals("." & Ext, Path.GetExtension(SourcePath), StringComparison.CurrentCultureIgnoreCase)
                        'Falls die Endung der aktuellen Datei übereinstimmt bzw. der Wert
                        '"*" für ein bel. Dokument gilt, wird das Dokument archiviert
                        If (Success) Or (Ext = "*") Then 'Es ist genau ein Ziel-Ordner möglich

                            ' The index is valid in the folder list because the constructor
                            ' checked that all lists have the same count.
                            TargetPath = Path.Combine(PathArray(Index), Path.GetFileName(SourcePath))

                            If Overwrite Then
                                File.Copy(SourcePath, TargetPath, True)
                            Else
                                'do not overwrite existing file and do not process OLSammelmappe
                                If Not File.Exists(TargetPath) Then
                                    File.Copy(SourcePath, TargetPath, False)
                                Else
                                    sageOLApplicationHandler._logger.Log(LogLevel.Info, "Die Datei " & TargetPath & " existiert bereits. Sie wird nicht überschrieben.")
                                    TargetPath = String.Empty
                                End If
                            End If

                            ' Reached whether the file was overwritten, freshly copied, or skipped
                            ' because the target exists, so a matched file always leaves its input
                            ' location.
                            File.Delete(SourcePath)
                            Exit For

                        End If

                    Next Index

                Else
                    sageOLApplicationHandler._logger.Log(LogLevel.Info, "Die Datei " & SourcePath & " existiert nicht.")
                    TargetPath = String.Empty
                End If

            Catch ex As Exception
                sageOLApplicationHandler._logger.Log(LogLevel.Error, ex.ToString)
                Throw ex
            End Try
            Return TargetPath
        End Function

        ''' <summary>
        ''' The parameter named Path hides System.IO.Path, which is why the extension call below is
        ''' fully qualified. Example: extensions "pdf;*" with tabs "3;1" gives 3 for "a.PDF" and 1
        ''' for "a.dwg". A non-numeric tab entry throws from Convert.ToInt16.
        ''' </summary>
        Public Function GetCorrespondingTabFromExtension(Path As String) As Int16

            Dim ExtensionArray As String()
            Dim TabArray As String()
            Dim Extension As String
            Dim Ext As String
            Dim Index As Integer
            Dim Success As Boolean
            Dim PathExt As String
            Dim Tab As String

            Try

                ExtensionArray = Split(sageOLApplicationHandler.GetAppSetting("sageOLSammelmappenTargetFolderExtensions"), DelimiterInSettings, , CompareMethod.Binary)
                TabArray = Split(sageOLApplicationHandler.GetAppSetting("sageOLSammelmappenTargetFolderTabs"), DelimiterInSettings, , CompareMethod.Binary)
                PathExt = System.IO.Path.GetExtension(Path)
                ' As in ArchiveFile, the first matching entry in setting order wins, so folder and
                ' tab come from the same position.
                For Index = 0 To ExtensionArray.GetLength(0) - 1
                    Extension = ExtensionArray(Index)
                    ' Checked before the comparison, so "*" matches any extension, including none.
                    If Extension = "*" Then
                        Tab = TabArray(Index)
                        Exit For
                    End If
                    Success = String.Equals("." & Extension, PathExt, StringComparison.CurrentCultureIgnoreCase)
                    If Success Then
                        Tab = TabArray(Index)
                        Exit For
                    End If
                Next


                Return Convert.ToInt16(Tab)

            Catch ex As Exception
                sageOLApplicationHandler._logger.Log(LogLevel.Error, ex.ToString)
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Filters articles by mandant id and by FieldName equal to FieldValue. Only
        ''' KeyNotFoundException, taken as an unknown field, is turned into Nothing; other
        ''' exceptions propagate to the caller.
        ''' </summary>
        Public Function SearchFieldValueInArticels(FieldName As String, FieldValue As String) As ArtikelSet

            Dim Parameters As QueryParameterList = New QueryParameterList
            Dim ArticelSet As ArtikelSet

            Parameters.AddClauseParameter("Mandant", Mandator.Id)
            Parameters.AddClauseParameter(FieldName, FieldValue)

            Try
                ArticelSet = Mandator.MainDevice.Entities.Artikel.GetList(Parameters)
            Catch ex As System.Collections.Generic.KeyNotFoundException
                sageOLApplicationHandler._logger.Log(LogLevel.Error, "Feld '" & FieldName & "' ist im Artikelstamm nicht vorhanden.")
                Return Nothing
            End Try

            Return ArticelSet

        End Function

        ''' <summary>
        ''' Splits the name without extension by the field separator and keeps element 0. With
        ''' separator "-", "4711-rev2.pdf" yields "4711". If the separator is absent or empty, VB
        ''' Split returns the whole name. The local FilePath hides the class property.
        ''' </summary>
        Public Function ExtractFieldValue(ByVal FullPath As String, ByRef FieldValue As String) As Boolean

            Dim FilePath As String
            Dim FileName As String
            Dim FieldSeperator As String = String.Empty

            Try
                FilePath = FullPath
                FileName = System.IO.Path.GetFileNameWithoutExtension(FilePath)

                FieldSeperator = sageOLApplicationHandler.GetAppSetting("sageOLSammelmappenFieldSeperator")
                Dim FilenameSplit As String() = Split(FileName, FieldSeperator, , CompareMethod.Binary)
                FieldValue = FilenameSplit(0)

            Catch ex As Exception
                sageOLApplicationHandler._logger.Log(LogLevel.Error, ex.ToString)
                Throw ex
            End Try
            Return True

        End Function

        ''' <summary>
        ''' Maps the data layer's result state to a Boolean; the entry itself is not re-read
        ''' afterwards.
        ''' </summary>
        Public Function DeleteSammelMappenEntry(entry As SammelmappenItem) As Boolean
            Dim Result As IDataAccessResultState

            Result = entry.TryDelete()

            If Result.IsSucceeded Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Every clause uses Like. Mandant and article key are always applied; source path and
        ''' application only when non-empty. CreateSammelMappenItem passes an empty application, so
        ''' entries from any application match.
        ''' </summary>
        Public Function GetSammelMappenEntries(articleNumber As String, documentPath As String, appName As String) As SammelmappenSet
            Dim queryPara As QueryParameterList

            queryPara = New QueryParameterList

            queryPara.AddClauseParameter("Mandant", Mandator.Id, ClauseParameterComparisonType.Like)
            queryPara.AddClauseParameter("Schluessel", articleNumber, ClauseParameterComparisonType.Like)
            If Not String.IsNullOrEmpty(documentPath) Then
                queryPara.AddClauseParameter("Quelle", documentPath, ClauseParameterComparisonType.Like)
            End If
            If Not String.IsNullOrEmpty(appName) Then
                queryPara.AddClauseParameter("Applikation", appName, ClauseParameterComparisonType.Like)
            End If

            Return Mandator.MainDevice.Entities.Sammelmappen.GetList(queryPara)
        End Function

        ''' <summary>
        ''' Existing entries for the same article and document path are updated: the date becomes
        ''' the file's last write time and Applikation is replaced. Otherwise one new entry is
        ''' created with the given tab and the file's creation time. Any failure, including a failed
        ''' save, is caught, logged with the article and document, and returned as False;
        ''' ProcessFile does not inspect this result.
        ''' </summary>
        Public Function CreateSammelMappenItem(ArticelNumber As String, Title As String, DocumentPath As String, Memo As String, Tab As Int16) As Boolean

            Dim Sammelmappen As SammelmappenSet
            Dim Sammelmappen_Item As SammelmappenItem = New SammelmappenItem
            Dim Result As IDataAccessResultState
            Dim Application As String
            Dim errors As System.Text.StringBuilder

            Application = Applikation

            Try

                Sammelmappen = GetSammelMappenEntries(ArticelNumber, DocumentPath, String.Empty)

                'Einträge aktualisieren bzw. löschen'
                If Sammelmappen.Count > 0 Then
                    sageOLApplicationHandler._logger.Log(LogLevel.Info, String.Format("Datei {0} ist schon mit dem Artikel {1} verknüpft. Eintrag wird aktualisiert.", DocumentPath, ArticelNumber))
                    For I As Integer = 0 To Sammelmappen.Count - 1
                        Sammelmappen_Item = Sammelmappen(I)

                        Sammelmappen_Item.Datum = File.GetLastWriteTime(DocumentPath)
                        Sammelmappen_Item.Applikation = Application
                        'the datestamp of sammelmappe is set to the datestamp of the data itself'
                        Sammelmappen_Item.IsDirty(True)
                        Result = Sammelmappen_Item.TrySave

                        If Not Result.IsSucceeded Then
                            Throw New Exception("Fehler beim Speichern des Sammelmappeneintrages.")
                        Else

                        End If
                    Next
                Else
                    ' Created against the adapter of the set just queried, so it belongs to the
                    ' same data source as the lookup.
                    Sammelmappen_Item = SammelmappenItem.Create(Sammelmappen.Adapter, 0, Mandator.Id)
                    With Sammelmappen_Item
                        .Benutzer = Mandator.Benutzer.Name
                        .Mandant = Mandator.Id
                        .Schluessel = ArticelNumber
                        .Titel = Title
                        .Quelle = DocumentPath
                        .Applikation = Application
                        .Typ = 2S
                        .Mappe = Tab
                        .Applikation = Application
                        .Datum = File.GetCreationTime(DocumentPath)
                        .Memo = Memo
                        .IsDirty(True)
                    End With

                    Result = Sammelmappen_Item.TrySave

                    If Not Result.IsSucceeded Then
                        Throw New Exception("Fehler beim Speichern des Sammelmappeneintrages.")
                    Else

                    End If
                End If

            Catch ex As Exception
                errors = New System.Text.StringBuilder
                With errors
                    .AppendLine(ex.ToString)
                    .AppendLine("Methode: " & System.Reflection.MethodBase.GetCurrentMethod.ToString)
                    ' Holds the last item touched; if the failure came before any item was loaded,
                    ' this is the empty item created at declaration.
                    .AppendLine("Artikel: " & Sammelmappen_Item.Schluessel)
                    .AppendLine("Dokumentpfad: " & Sammelmappen_Item.Dokument)
                End With

                sageOLApplicationHandler._logger.Log(LogLevel.Error, errors.ToString)
                Return False
            End Try

            Return True

        End Function

    End Class

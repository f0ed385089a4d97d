' Wraps the article entities of the engine for the Mandant held by the application handler:
' loading, updating, deleting, cloning and creating articles, and working out new article numbers.
' Article names the source article; ArticleGet() loads it into ArticleItem, which
' ArticleParameteres and ArticleClone read. ArticleParameteres and ArticleUpdate share one
' hashtable, so values read through the former, edited, and then passed to ArticleUpdate are
' written back. New numbers come either from a mask-based MAX query or from a gap search inside a
' numeric range, and ArticleCopy chains the mask-based number with a placeholder article. Most
' failures are logged through the handler's logger and rethrown.
Imports System.Reflection
Imports System.Windows.Forms

<Tracing()> _
Public Class sageOLArticleHandler
    Inherits ContextBoundObject

    ''' <summary>
    ''' Shared by ArticleParameteres and ArticleUpdate: the getter refills it from ArticleItem, the
    ''' setter replaces it, and ArticleUpdate writes its entries onto a freshly loaded article.
    ''' </summary>
    Private _parameteres As New Hashtable
    Private _article As String
    Private _articleItem As Renlarex.OfficeLine.Data.Entities.Main.ArtikelItem
    Private _AppHandler As sageOLApplicationHandler
    Private _articleVariantenItem As Renlarex.OfficeLine.Data.Entities.Main.ArtikelVariantenItem
    ''' <summary>
    ''' Fixed ID given to every variant and supplier lookup and creation in this class.
    ''' </summary>
    Const AuspraegungsID As Integer = 0

    ''' <summary>
    ''' The handler supplies the Mandant, so every query and entity here is scoped to it.
    ''' </summary>
    Sub New(AppHandler As sageOLApplicationHandler)
        _AppHandler = AppHandler
    End Sub

    Public Property Article() As String
        Get
            Return _article
        End Get
        Set(value As String)
            _article = value
        End Set
    End Property

    Public ReadOnly Property Mandant As Renlarex.OfficeLine.Engine.Mandant
        Get
            Return _AppHandler.ApplicationMandant
        End Get
    End Property

    Public Property ArticleItem As Renlarex.OfficeLine.Data.Entities.Main.ArtikelItem
        Get
            Return _articleItem
        End Get
        Set(value As Renlarex.OfficeLine.Data.Entities.Main.ArtikelItem)
            _articleItem = value
        End Set
    End Property

    Public Property ArticleParameteres As Hashtable
        Get

            Dim classObj As [Object]
            Dim arrObjProp As PropertyInfo()
            Dim objProp As PropertyInfo
            Dim objType As Type

            ' ArticleItem must be loaded first, for example by ArticleGet(); with Nothing here
            ' GetType fails.
            classObj = ArticleItem
            objType = classObj.GetType

            ' Collect all the fields in the hashtable
            _parameteres.Clear()
            ' The table was cleared above, and it is the same object earlier reads returned, so
            ' edits not yet passed to ArticleUpdate are lost if this getter is read again.
            arrObjProp = objType.GetProperties()
            For Each objProp In arrObjProp

                Try
                    ' Names ending in VALUE or FIELDID, in any case, are left out. A property
                    ' whose getter throws, or whose name is already in the table (Hashtable.Add
                    ' rejects duplicates), is skipped silently by the empty catch.
                    If (objType.GetProperty(objProp.Name, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public) IsNot Nothing) And Not objProp.Name.ToUpper.EndsWith("VALUE") And Not objProp.Name.ToUpper.EndsWith("FIELDID") Then
                        _parameteres.Add(objProp.Name, objType.GetProperty(objProp.Name, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public).GetValue(ArticleItem, Nothing))
                    End If
                Catch ex As Exception

                End Try

            Next
            Return _parameteres
        End Get
        Set(value As Hashtable)
            _parameteres = value
        End Set
    End Property

    Public Property ArticleVariantenItem As Renlarex.OfficeLine.Data.Entities.Main.ArtikelVariantenItem
        Get
            ' Every read queries the database again for the variant of Article, so a value
            ' assigned through the setter is replaced on the next read.
            _articleVariantenItem = Mandant.MainDevice.Entities.ArtikelVarianten.GetItem(Article, Mandant.Id, AuspraegungsID)
            Return _articleVariantenItem
        End Get
        Set(value As Renlarex.OfficeLine.Data.Entities.Main.ArtikelVariantenItem)
            _articleVariantenItem = value
        End Set
    End Property

    Private Function ArticleGetFormat() As String
        Return Mandant.PropertyManager.PropertiesAllUsers.FormatierungArtikel
    End Function

    Public Function ArticleGetParameterMask() As String
        ' Pulls the Mask parameter out of the article format setting; ArticleGetNewNumber and
        ' GetNewItemNumber both size their numbers by it.
        Return Renlarex.Core.Tools.Expression.GetParameter(ArticleGetFormat(), "Mask")
    End Function

    ''' <summary>
    ''' Bestimmt rechnerisch die nächste freie Artikelnummer.
    ''' </summary>
    ''' <returns>Neue Artikelnummer</returns>
    Public Function ArticleGetNewNumber() As String
        Dim sSQL As String
        Dim ArtikelNummer As String = String.Empty
        Dim maske As String
        Dim sql_maske As String
        Dim Wert As String

        Try
            maske = ArticleGetParameterMask()
            ' In the mask, # and ° stand for one character each and become the LIKE
            ' single-character wildcard _, while ~ becomes %, any run of characters. Example: mask
            ' AB#### becomes the pattern AB____.
            sql_maske = maske.Replace("#", "_")
            sql_maske = sql_maske.Replace("°", "_")
            sql_maske = sql_maske.Replace("~", "%")

            Dim wildcards As New System.Text.StringBuilder
            wildcards.Append("_"c, Len(sql_maske))


            ' MAX compares the numbers as text, so only numbers of equal length order like
            ' numbers. The digits at the end of the maximum are counted on by 1 in their own
            ' width, so a letter prefix and leading zeros stay: "AB0041" gives "AB0042".
            sSQL = "Select max(Artikelnummer) from KHKArtikel where Artikelnummer like '" & sql_maske.Replace("'", "''") & "'"
            ' The pattern has its quotes doubled so it stays one SQL string literal. The code
            ' treats an empty first column as no matching number.
            Dim _rs As Renlarex.OfficeLine.Data.IGenericRecordset = Mandant.MainDevice.GenericConnection.OpenRecordset(sSQL, True, True, Renlarex.OfficeLine.Data.DataConcurrencyHandling.FreeLocking)
            Using (_rs)
                Wert = _rs.Item(0).ToString
                If Wert <> String.Empty Then
                    ' stellen counts the trailing digits: for X0099 TrimEnd leaves X, so stellen
                    ' is 4, and 99 + 1 formatted as 0000 gives X0100. The digit run can widen:
                    ' AB9999 gives AB10000, one character longer than the mask.
                    Dim stellen As Integer = Wert.Length - Wert.TrimEnd("0123456789".ToCharArray).Length
                    ArtikelNummer = Wert.Substring(0, Wert.Length - stellen) & (CLng(Wert.Substring(Wert.Length - stellen)) + 1).ToString(New String("0"c, stellen))
                Else
                    ' No existing number matches, so the first number is the mask with each # and
                    ' ° set to 0: AB#### gives AB0000. A ~ in the mask stays as it is.
                    ArtikelNummer = maske.Replace("#", "0")
                    ArtikelNummer = ArtikelNummer.Replace("°", "0")
                End If
            End Using

        Catch ex As Exception
            ' Any failure, including the conversion of the trailing digits, is logged here and
            ' rethrown to the caller.
            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Throw ex
        End Try
        Return ArtikelNummer

    End Function

    Public Function GetNewItemNumber(startNummer As String, endNummer As String) As String

        Try


            ' The bounds are inserted as quoted literals with quotes doubled, and Nothing becomes
            ' an empty string. They are declared as text but compared against the INT cast of each
            ' number, so SQL Server converts them to integers.
            Dim sSQL = String.Format("DECLARE @StartNumber AS VarChar(31) = '{0}';", If(startNummer, String.Empty).Replace("'", "''"))
            sSQL += String.Format(" DECLARE @EndNumber AS VarChar(31) = '{0}';", If(endNummer, String.Empty).Replace("'", "''"))
            sSQL += String.Format(" DECLARE @Mandant AS SMALLINT = {0};", Mandant.Id)

            ' Neue Artikelnummer ermitteln.
            sSQL += " DECLARE @ItemNumber AS INT = (SELECT TOP(1) Temp.NextItemNumber"
            ' Row_Number plus @StartNumber - 1 gives the number each row would hold if the range had
            ' no gaps. The first row whose real number is higher marks a gap. Example: start 1000
            ' with 1000, 1001 and 1003 in use gives 1002.
            sSQL += " FROM (SELECT Row_Number() OVER(ORDER BY CAST(Artikelnummer AS INT)) + @StartNumber - 1 AS NextItemNumber, Artikelnummer"
            ' READUNCOMMITTED lets rows that other sessions have not yet committed count as taken
            ' numbers too.
            sSQL += " FROM KHKArtikel WITH (READUNCOMMITTED)"
            ' Only numbers within the inclusive range and of this Mandant take part; a number is
            ' placed by its integer value, so leading zeros do not matter.
            sSQL += " WHERE (CAST(Artikelnummer AS INT) BETWEEN @StartNumber And @EndNumber) And Mandant = @Mandant"
            sSQL += " GROUP BY Artikelnummer) AS Temp"
            ' Without a gap the inner query returns no row and @ItemNumber stays NULL. A free
            ' start number shows up in the first row: start 1000 with only 1001 in use gives row
            ' 1, expected 1000 < 1001, so 1000.
            sSQL += " WHERE Temp.NextItemNumber < CAST(Temp.Artikelnummer AS INT)"
            sSQL += " ORDER BY CAST(Temp.Artikelnummer AS INT));"

            ' NULL > 0 is not true, so without a gap the ELSE branch takes MAX + 1, or
            ' @StartNumber when the range holds no number. Example: range 1000 to 1999 with 1000
            ' and 1001 used gives 1002; an empty range gives 1000.
            sSQL += " SELECT (CASE WHEN @ItemNumber > 0 THEN @ItemNumber"
            sSQL += " ELSE ISNULL((SELECT MAX(CAST(Artikelnummer AS INT)) + 1 AS NextItemNumber"
            sSQL += " FROM KHKArtikel WITH (READUNCOMMITTED)"
            sSQL += " WHERE (CAST(Artikelnummer AS INT) BETWEEN @StartNumber And @EndNumber) And Mandant = @Mandant), @StartNumber)"
            sSQL += " END) AS NextItemNumber"


            Dim reader As Renlarex.OfficeLine.Data.IGenericReader = Mandant.MainDevice.GenericConnection.ExecuteReader(sSQL)

            Using (reader)

                If (reader.Read() = True) Then
                    ' Only one row is read; the final SELECT always yields exactly one.
                    Dim nextItemNumber As Long = CLng(reader.GetValue("NextItemNumber"))
                    Dim maske As String = ArticleGetParameterMask()
                    ' When the digit count differs from the mask length, the number is padded with
                    ' leading zeros to the mask length: a six-character mask and 1002 give 001002.
                    ' A number longer than the mask keeps all its digits.
                    If maske.Length <> nextItemNumber.ToString.Length Then
                        Dim wildcards As New System.Text.StringBuilder
                        wildcards.Append("0"c, maske.Length)

                        Return nextItemNumber.ToString(wildcards.ToString)
                    End If

                    Return nextItemNumber.ToString

                Else

                    ' Reached only when the batch returns no row at all.
                    Throw New Exception("Can Not create New item numder!!!")

                End If


            End Using

        Catch ex As Exception
            Throw ex
        End Try


    End Function


    ''' <summary>
    ''' Alle Standardparameter in diesem Fall Attributfelder und Benutzerfelder werden befüllt. Der Originalartikel wird geladen und alle Eigenschaften an den neuen Artikel übergeben.
    ''' Optional können Standardvorbelegte Attributfelder ausgetauscht werden. Das bedeutet einen Artikel A1 erstellen bei denen alle bis auf eine Eigenschaft geklont werden. Welche das
    ''' sind können über defaultValuesStandard und defaultValuesUser festgelegt werden. Sie werden sonst nicht befüllt.
    ''' </summary>
    Public Function ArticleClone(articleNumberNew As String, defaultValuesStandard As Hashtable, defaultValuesUser As Hashtable) As Boolean
        Try
            Dim fieldValueArtikel As String
            Dim fieldValueArtLief As String
            ' Loads the source article named by Article into ArticleItem; every later step reads
            ' from that item.
            If Not ArticleGet() Then
                Throw New Exception(String.Format("Artikel mit der Nummer {0} konnte nicht gefunden werden.", Article))
            End If
            ' The copy starts as a new, unsaved entity; its fields are filled by reflection over
            ' the source's container field names.
            Dim itemArtikelCopy As Renlarex.OfficeLine.Data.Entities.Main.ArtikelItem = Mandant.MainDevice.Entities.Artikel.CreateItem
            Dim t As Type = itemArtikelCopy.GetType

            'Attributfelder setzen
            For Each _Field As String In ArticleItem.Container.FieldNames
                Try
                    ' Overrides are matched by exact key in the Hashtable, while the property is
                    ' found ignoring case. Only Int16, String and Boolean overrides are written;
                    ' for any other property type the field keeps the new item's default and is
                    ' not copied from the source either.
                    If defaultValuesStandard.ContainsKey(_Field) Then
                        fieldValueArtikel = t.GetProperty(_Field, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public).PropertyType.ToString
                        Select Case fieldValueArtikel
                            Case "System.Int16"
                                t.GetProperty(_Field, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public).SetValue(itemArtikelCopy, CType(defaultValuesStandard(_Field), Int16), Nothing)
                            Case "System.String"
                                t.GetProperty(_Field, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public).SetValue(itemArtikelCopy, CType(defaultValuesStandard(_Field), String), Nothing)
                            Case "System.Boolean"
                                t.GetProperty(_Field, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public).SetValue(itemArtikelCopy, CType(defaultValuesStandard(_Field), Boolean), Nothing)
                        End Select
                    Else
                        ' A field name without a matching public property makes GetProperty return
                        ' Nothing, and the resulting NullReferenceException is caught, so that
                        ' field is skipped; any other exception ends the clone in the outer catch.
                        t.GetProperty(_Field, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public).SetValue(itemArtikelCopy, t.GetProperty(_Field, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public).GetValue(ArticleItem, Nothing), Nothing)
                    End If
                Catch ex As NullReferenceException
                End Try
            Next

            'Benutzerfelder setzen
            Dim userField As String
            For i As Integer = 0 To ArticleItem.UserDefinedFields.Count - 1
                userField = ArticleItem.UserDefinedFields(i).Name
                ' User fields take their overrides from defaultValuesUser, or else from
                ' defaultValuesStandard, matched by field name.
                If defaultValuesUser.ContainsKey(userField) Then
                    itemArtikelCopy.UserDefinedFields(userField).Value = defaultValuesUser(userField)
                ElseIf defaultValuesStandard.ContainsKey(userField) Then
                    itemArtikelCopy.UserDefinedFields(userField).Value = defaultValuesStandard(userField)
                Else
                    itemArtikelCopy.UserDefinedFields(ArticleItem.UserDefinedFields(i).Name).Value = ArticleItem.UserDefinedFields(i).Value
                End If
            Next

            ' The new number is set after all fields, so the Artikelnummer copied in the loop
            ' above is replaced.
            itemArtikelCopy.Artikelnummer = articleNumberNew
            Dim result As Renlarex.OfficeLine.Data.IDataAccessResultState = itemArtikelCopy.TrySave()
            If Not result.IsSucceeded Then
                sageOLApplicationHandler._logger.Error(String.Format("Artikel {0} konnte nicht angelegt werden. Mögliche Fehler: Artikelnummer zu lang oder Artikel existiert bereits.", articleNumberNew) & result.ReasonForFailure.ToString)
                ' On a failed save the reason is logged and the save result's exception is thrown;
                ' the outer catch logs it again and rethrows.
                Throw result.ExceptionOccurred
            Else
                itemArtikelCopy = Nothing
                Threading.Thread.Sleep(500)
                ' After a half-second pause, the variant of the newly saved article is read back
                ' by number, Mandant and the fixed AuspraegungsID, then overwritten field by field
                ' from the source's variant.
                Dim ItemArtikelCopyVariantenNew = Mandant.MainDevice.Entities.ArtikelVarianten.GetItem(articleNumberNew, Mandant.Id, AuspraegungsID)
                t = ItemArtikelCopyVariantenNew.GetType

                Dim forbiddenList As New List(Of String)
                ' Timestamp is never copied onto the variant; the same list later also keeps
                ' Artikelnummer and Container out of each supplier clone.
                forbiddenList.Add("Timestamp")

                For Each _Field As String In ItemArtikelCopyVariantenNew.Container.FieldNames.ToList.AsReadOnly
                    Try
                        If forbiddenList.Contains(_Field) Then
                            Continue For
                        End If

                        If defaultValuesStandard.ContainsKey(_Field) Then
                            fieldValueArtLief = t.GetProperty(_Field, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public).PropertyType.ToString
                            Select Case fieldValueArtLief
                                Case "System.Int16"
                                    t.GetProperty(_Field, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public).SetValue(ItemArtikelCopyVariantenNew, CType(defaultValuesStandard(_Field), Int16), Nothing)
                                Case "System.String"
                                    t.GetProperty(_Field, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public).SetValue(ItemArtikelCopyVariantenNew, CType(defaultValuesStandard(_Field), String), Nothing)
                                Case "System.Boolean"
                                    t.GetProperty(_Field, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public).SetValue(ItemArtikelCopyVariantenNew, CType(defaultValuesStandard(_Field), Boolean), Nothing)
                            End Select
                        Else

                            ' ArticleVariantenItem reloads the source variant from the database on
                            ' every access, so each field value is read fresh for Article.
                            Dim val As [Object] = t.GetProperty(_Field, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public).GetValue(ArticleVariantenItem, Nothing)

                            'hier keine try anweisung erwünscht
                            sageOLApplicationTools.WriteField(Of Renlarex.OfficeLine.Data.Entities.Main.ArtikelVariantenItem)(ItemArtikelCopyVariantenNew, _Field, val)

                        End If
                    Catch ex As NullReferenceException
                        ' A missing property is logged at Info level and the field skipped; any
                        ' other exception from WriteField ends the clone.
                        sageOLApplicationHandler._logger.Info(String.Format("Fehler: Feld aus den Artikelvarianten konnte nicht gefunden werden. Feldname: {0}", _Field))
                    End Try
                Next


                ' The variant's save result is checked only after the suppliers are copied, so
                ' supplier rows are still created before a failed variant save is thrown.
                Dim variantSaveResult As Renlarex.OfficeLine.Data.IDataAccessResultState = ItemArtikelCopyVariantenNew.TrySave

                Dim articleSupplierParameters As New Renlarex.OfficeLine.Data.QueryParameterList
                articleSupplierParameters.AddClauseParameter("Mandant", Mandant.Id)
                articleSupplierParameters.AddClauseParameter("Artikelnummer", Article)
                ' Supplier rows are read for the source article, Article, not for the new number.
                Dim supplierItems As Renlarex.OfficeLine.Data.Entities.Main.ArtikelLieferantSet = Mandant.MainDevice.Entities.ArtikelLieferant.GetList(articleSupplierParameters)

                Dim spoolResult As Boolean = True

                If supplierItems.Count > 0 Then

                    For Each artikelLieferant As Renlarex.OfficeLine.Data.Entities.Main.ArtikelLieferantItem In supplierItems

                        ' Each supplier row is first created and saved for the new number with the
                        ' same supplier, then filled from the source row and saved again.
                        Dim ArtikelLieferantItem As Renlarex.OfficeLine.Data.Entities.Main.ArtikelLieferantItem = Mandant.MainDevice.Entities.ArtikelLieferant.Create(artikelLieferant.Lieferant, articleNumberNew, Mandant.Id, AuspraegungsID)
                        ArtikelLieferantItem.TrySave()
                        ' Artikelnummer and Container join Timestamp in the exclusion list, so the
                        ' clone keeps the new article number on the supplier row.
                        forbiddenList.Add("Artikelnummer")
                        forbiddenList.Add("Container")
                        sageOLApplicationTools.CloneObject(Of Renlarex.OfficeLine.Data.Entities.Main.ArtikelLieferantItem)(artikelLieferant, ArtikelLieferantItem, forbiddenList)

                        'da der Artikellieferant keine Container mehr Hat können wir diesmal nicht vor dem speichern prüfen, ob etwas zu speichern ist.
                        Dim supplierSaveResult As Renlarex.OfficeLine.Data.IDataAccessResultState = ArtikelLieferantItem.TrySave
                        ' spoolResult turns False after the first failed supplier save and stays
                        ' False; a failed supplier is logged but does not stop the loop or the
                        ' method.
                        spoolResult = spoolResult And supplierSaveResult.IsSucceeded
                        If Not supplierSaveResult.IsSucceeded Then
                            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, String.Format("Feher beim Speichern des Artikellieferanten {0} von Artikel {1}. Fehler: {2}", artikelLieferant, articleNumberNew, supplierSaveResult.ExceptionOccurred.ToString))
                        End If

                    Next
                End If

                If variantSaveResult.ExceptionOccurred IsNot Nothing Then
                    sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, variantSaveResult.ExceptionOccurred.ToString)
                End If

                If Not variantSaveResult.IsSucceeded Then
                    Throw New Exception(String.Format("ArtikelVariante {0} mit AusprägungsID {1} konnte nicht angelegt werden. Grund: {2}", articleNumberNew, AuspraegungsID, variantSaveResult.ReasonForFailure.ToString))
                End If

            End If

            ' True is returned on every path that does not throw.
            Return True

        Catch ex As Exception
            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Throw ex
        End Try

    End Function

    Public Function ArticleCreateDummy(parArticleNumber As String) As Boolean
        Dim articleItem As New Renlarex.OfficeLine.Data.Entities.Main.ArtikelItem
        Dim groupItem As New Renlarex.OfficeLine.Data.Entities.Main.ArtikelgruppenItem
        Try
            ' The article created here is a placeholder: its descriptive text fields are a dash,
            ' and only the number and Mandant carry real values.
            articleItem = Mandant.MainDevice.Entities.Artikel.CreateItem
            With articleItem
                .Artikelnummer = parArticleNumber
                .Mandant = Mandant.Id
                .Matchcode = "-"
                .Artikelgruppe = "-"
                .Bezeichnung1 = "-"
                .Artikelgruppe = "-"
                ' groupItem is a fresh, unloaded group item, so the parent and main group fields
                ' take whatever values such an item starts with.
                .Vaterartikelgruppe = groupItem.VaterArtikelgruppe
                .Hauptartikelgruppe = groupItem.Hauptartikelgruppe
            End With

            Dim resultDummyArticle As Renlarex.OfficeLine.Data.IDataAccessResultState = articleItem.TrySave
            articleItem = Nothing
            ' A failed save shows its reason in a message box and returns False instead of
            ' throwing; exceptions raised while building or saving are logged and rethrown.
            If Not resultDummyArticle.IsSucceeded Then
                MessageBox.Show(resultDummyArticle.ReasonForFailure.ToString)
                Return False
            Else
                Return True
            End If


        Catch ex As Exception
            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Throw ex
        End Try
        Return False
    End Function

    Public Function ArticleUpdate(articleNumber As String) As Boolean

        Dim articleItem As New Renlarex.OfficeLine.Data.Entities.Main.ArtikelItem
        Dim groupItem As New Renlarex.OfficeLine.Data.Entities.Main.ArtikelgruppenItem
        Dim result As Renlarex.OfficeLine.Data.IDataAccessResultState

        ' articleNumber must name an existing article of this Mandant; the loaded item is updated
        ' only from _parameteres, so the table must be filled, through ArticleParameteres, before
        ' the call.
        articleItem = ArticleGet(articleNumber)

        Dim t As Type = articleItem.GetType
        With articleItem

            'Füllen der Entity mit Werten aus der Hashtable parameters
            For Each _entry As DictionaryEntry In _parameteres
                ' Keys without a matching public property, ignoring case, are skipped.
                If t.GetProperty(_entry.Key.ToString, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public) IsNot Nothing Then

                    'Hier wird eine Typ-Sicherheit benötigt (Werde später sicherlich noch erweitert müssen]
                    Select Case t.GetProperty(_entry.Key.ToString, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public).PropertyType.ToString
                        ' Only Int16 and String properties are written, with the entry value
                        ' converted implicitly. An entry whose property has another type breaks
                        ' into an attached debugger and leaves that property unchanged.
                        Case "System.Int16"
                            Dim value As Int16 = _entry.Value
                            t.GetProperty(_entry.Key.ToString, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public).SetValue(articleItem, value, Nothing)
                        Case "System.String"
                            Dim value As String = _entry.Value
                            t.GetProperty(_entry.Key.ToString, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public).SetValue(articleItem, value, Nothing)
                        Case Else
                            Debugger.Break()
                    End Select

                End If
            Next

            result = .TrySave()
        End With

        ' A failed save is turned into an exception carrying the failure reason, which is logged
        ' and thrown.
        If Not result.IsSucceeded Then
            Dim exc As New Exception(result.ReasonForFailure.ToString)
            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, exc.Message)
            Throw exc
        End If

        Return True
    End Function

    Public Function ArticleDelete(articleNumber As String) As Boolean

        Dim articleItem As New Renlarex.OfficeLine.Data.Entities.Main.ArtikelItem
        Try
            articleItem = ArticleGet(articleNumber)

            ' Delete is called on the loaded item; True is returned once it returns without error.
            articleItem.Delete()

            Return True

        Catch ex As Exception
            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Throw ex
        End Try


    End Function

    ''' <summary>
    ''' Liest eine Artikel aus der Datenbank
    ''' </summary>
    Public Function ArticleGet() As Boolean

        Try
            ' The result is kept in ArticleItem; False means no article with the number in Article
            ' was found for this Mandant.
            _articleItem = ArticleGet(_article)
            If _articleItem Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Throw ex
        End Try
    End Function

    Public Function ArticleGet(articleNumber As String) As Renlarex.OfficeLine.Data.Entities.Main.ArtikelItem

        Dim articleItem As New Renlarex.OfficeLine.Data.Entities.Main.ArtikelItem
        Dim filter As New Renlarex.OfficeLine.Data.QueryParameterList
        Dim parameter As Renlarex.OfficeLine.Data.ClauseParameter
        Try
            ' The function name serves as the return variable and is Nothing until the lookup
            ' returns.
            ArticleGet = Nothing

            'Artikelnummer
            parameter = New Renlarex.OfficeLine.Data.ClauseParameter
            parameter.FieldName = "Artikelnummer"
            parameter.Value = articleNumber
            ' Both clauses go into one filter, so the lookup matches the article number within the
            ' current Mandant only.
            filter.AddClauseParameter(parameter)

            'Mandant
            parameter = New Renlarex.OfficeLine.Data.ClauseParameter
            parameter.FieldName = "Mandant"
            parameter.Value = Mandant.Id
            filter.AddClauseParameter(parameter)

            'Item zurückgeben
            articleItem = Mandant.MainDevice.Entities.Artikel.GetItem(filter)
            ArticleGet = articleItem
        Catch ex As Exception
            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Throw ex
        End Try

        Return ArticleGet
    End Function

    ''' <summary>
    ''' Erstellt Artikel
    ''' </summary>
    Public Function ArticleCopy() As String
        ' This local Article hides the Article property, so the property keeps the source number.
        Dim Article As String = Nothing
        Try

            'Neue ArtikelNr ermitteln.
            Dim articleNumberNew As String = ArticleGetNewNumber()
            If Not ArticleCreateDummy(articleNumberNew) Then
                ' Nothing is returned when the placeholder save fails; otherwise the new number is
                ' returned.
                Return Nothing
            Else
                Article = articleNumberNew
            End If

        Catch ex As Exception
            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Throw ex
        End Try

        Return Article
    End Function

End Class

' Converts and checks import field values held in a Hashtable against column metadata read from
' three SQL tables, and writes history rows for article and resource-list changes. CleanXMLValues
' builds TypeList on first use through GetTypes. GetTypes combines the externally filled
' FieldTypes map with column sizes from GetFieldLength, which caches GetFieldInfos in FieldInfo.
' These shared caches live until Reset clears them. WriteField, GetFieldType and CloneObject work
' on properties by name through reflection, while the two log helpers write history rows to SQL
' Server.
Option Explicit On
Imports System.Reflection
Imports System.Globalization

Public Class sageOLApplicationTools
    ''' <summary>
    ''' Column name mapped to a one-entry dictionary of CLR type name and column size, filled on
    ''' first use by GetFieldLength; Nothing until then and after Reset.
    ''' </summary>
    Public Shared FieldInfo As Dictionary(Of String, Dictionary(Of String, Integer))
    ''' <summary>
    ''' Key mapped to target type for CleanXMLValues; this class only reads and clears it, so it
    ''' must be assigned before the first CleanXMLValues call.
    ''' </summary>
    Public Shared FieldTypes As Dictionary(Of String, Type)
    ''' <summary>
    ''' Built from the keys of the first Hashtable passed to CleanXMLValues and reused by later
    ''' calls until Reset, so keys absent from that first call get no conversion or length check
    ''' later.
    ''' </summary>
    Public Shared TypeList As List(Of SageOlField)

    ''' <summary>
    ''' Read once when the class initializes; dots in numeric text are replaced by it so that
    ''' Convert parses the value under the current culture.
    ''' </summary>
    Private Shared ReadOnly DecimalSeperator As String = NumberFormatInfo.CurrentInfo.NumberDecimalSeparator

    'Mit Hilfe dieser Funktion können die Feldwerte anderer Objekte per Name einfach geändert werden.
    'Der neue Feldwert wird als Object übergeben.
    Public Shared Sub WriteField(Of T)(ByRef objectToChange As T, field As String, value As Object)
        ' The property is looked up on the runtime type ignoring case, so "artikelnummer" finds
        ' "Artikelnummer"; a name with no public instance property is silently ignored. Every
        ' failure is logged with field and value and rethrown.
        Try
            sageOLApplicationHandler._logger.Debug("Objekttyp: " & objectToChange.GetType.ToString)
            sageOLApplicationHandler._logger.Debug("Eigenschaft: " & field)
            If value Is Nothing = False Then
                sageOLApplicationHandler._logger.Debug("Wert: " & value.ToString)
            Else
                sageOLApplicationHandler._logger.Debug("Wert: Nothing")
            End If

            'Typ des übergebenen Objekts ermitteln
            Dim objType As Type = objectToChange.GetType

            'Property auf dem übergebenen Objekt finden
            Dim propInfo As PropertyInfo = objType.GetProperty(field, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public)

            If propInfo IsNot Nothing Then
                'Findet man den entsprechenden Wert für Feld/ Property, den gewünschten Feldwert
                'aus den Übergabeparameter entsprechend des Feldtyps wieder zurückgeben.
                'Der Übergabeparameter ist als objekt typisiert, über Convert wird versucht,
                'die Daten entsprechend aufzubereiten
                Dim piTypeUnderlying As Type = Nullable.GetUnderlyingType(propInfo.PropertyType)

                If propInfo IsNot Nothing Then
                    ' ChangeType cannot target Nullable(Of X), so Integer? is reduced to Integer;
                    ' for non-nullable properties GetUnderlyingType gives Nothing and the declared
                    ' type is used.
                    If piTypeUnderlying Is Nothing Then
                        piTypeUnderlying = propInfo.PropertyType
                    End If
                End If
                ' Nothing and a value whose text is empty both clear the property, so an empty XML
                ' element never reaches ChangeType, which would throw on "" for numeric types.
                If value Is Nothing Then   'Leeren Wert zulassen
                    propInfo.SetValue(objectToChange, Nothing, Nothing)
                Else
                    If value.ToString = String.Empty Then   'Leeren Wert zulassen
                        propInfo.SetValue(objectToChange, Nothing, Nothing)
                    Else
                        ' ChangeType converts text with the current culture, e.g. "12,5" becomes
                        ' 12.5 where the separator is a comma; this is why CleanXMLValues rewrites
                        ' dots first.
                        propInfo.SetValue(objectToChange, Convert.ChangeType(value, piTypeUnderlying), Nothing)
                    End If
                End If
            End If
        Catch ex As Exception
            sageOLApplicationHandler._logger.Error("Feld: " & field & "; Wert: " & Convert.ToString(value) & "; " & ex.ToString)
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Same lookup and Nullable unwrapping as WriteField, but on the declared type T rather than an
    ''' instance's runtime type; returns Nothing when no public instance property matches.
    ''' </summary>
    Public Shared Function GetFieldType(Of T)(propertyName As String) As Type
        Dim objType As Type = GetType(T)

        Dim propInfo As PropertyInfo = objType.GetProperty(propertyName, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public)

        Dim piTypeUnderlying As Type

        If propInfo IsNot Nothing Then
            'Feld Typ der Property ermitteln
            piTypeUnderlying = Nullable.GetUnderlyingType(propInfo.PropertyType)

            If piTypeUnderlying Is Nothing Then
                piTypeUnderlying = propInfo.PropertyType
            End If
        Else
            piTypeUnderlying = Nothing
        End If

        Return piTypeUnderlying
    End Function
    Public Shared Function GetCleanFieldKey(key As String) As String
        Return GetCleanFieldKey(key, False)
    End Function
    ''' <summary>
    ''' Strips one leading block prefix: "R_0_" or "L_0_", plus "S_" followed by a single digit and
    ''' "_" unless ignoreSubPrefix is True. Only the first matching pattern is applied.
    ''' </summary>
    Public Shared Function GetCleanFieldKey(key As String, ignoreSubPrefix As Boolean) As String
        Dim ReplaceList As New List(Of String)

        With ReplaceList
            .Add("R_0_*")
            .Add("L_0_*")

            If ignoreSubPrefix = False Then .Add("S_#_*")
        End With

        Return GetCleanKey(key, ReplaceList)
    End Function
    Public Shared Function GetCleanKey(key As String, replaceList As List(Of String)) As String
        'Entfernt aus dem Feldnamen vorgestellte Blockpräfixe.
        'Durchlaufe die Liste mit replace-Listen
        For Each replaceValue As String In replaceList
            ' The key is upper-cased so matching ignores letter case, while the returned text
            ' keeps its original case. Length - 1 drops the pattern's trailing "*": "s_3_Menge"
            ' matches "S_#_*" and Substring(4) gives "Menge"; "S_12_Menge" does not match because
            ' # stands for one digit.
            If UCase(key) Like replaceValue Then
                'Schneide die jeweiligen Präfixe ab
                Return key.Substring(replaceValue.Length - 1)
            End If
        Next
        Return key
    End Function
    ''' <summary>
    ''' Copies each public property value of objectToClone onto clone, which must already be an
    ''' instance; names in ignore are matched with case-sensitive Contains and skipped. Values are
    ''' assigned as read, so reference-typed properties point to the same objects in both. Always
    ''' returns True.
    ''' </summary>
    Public Shared Function CloneObject(Of T)(objectToClone As T, ByRef clone As T, ignore As List(Of String)) As Boolean
        'Kopiert ein Objekt Byval, um einen Verweis auf das ursprüngliche Objekt zu vermeiden.
        'Weiterhin besteht die Möglichkeit die Namen von Feldern zu übergebe, die Bei der Rekonstruktion nicht weitergegeben werden sollen.

        Dim objType As Type = GetType(T)

        'Lies die Namen der Eigenschaften aus
        Dim propertyNames As IEnumerable(Of String) = sageOLApplicationTools.GetStringPropertyNames(objType)

        For Each name As String In propertyNames
            If ignore.Contains(name) = True Then
                Continue For
            Else
                Dim bf As BindingFlags = BindingFlags.IgnoreCase _
                    Or BindingFlags.Instance _
                    Or BindingFlags.Public

                ' A name that GetProperty does not find as a public instance property yields
                ' Nothing and a NullReferenceException, and a property without setter makes
                ' SetValue throw ArgumentException; both are skipped so the remaining properties
                ' are still copied.
                Try
                    'Lies den aktuellen Feldwert aus
                    Dim value As Object = objType.GetProperty(name, bf).GetValue(objectToClone, Nothing)
                    'Setze den Feldwert
                    objType.GetProperty(name, bf).SetValue(clone, value, Nothing)
                Catch np As NullReferenceException
                    Continue For
                Catch argEx As ArgumentException
                    Continue For
                End Try
            End If
        Next

        Return True
    End Function
    ''' <summary>
    ''' Type.GetProperties lists public properties only, static ones included.
    ''' </summary>
    Public Shared Function GetStringPropertyNames(type As Type) As List(Of String)
        Dim propertyes() As PropertyInfo = type.GetProperties

        Return (From propInfo As PropertyInfo In propertyes
                Select propInfo.Name).ToList
    End Function
    ''' <summary>
    ''' A column name found in several tables keeps the entry from the first table listed. On any
    ''' error the error is logged and the entries gathered so far are returned, possibly none.
    ''' </summary>
    Private Shared Function GetFieldInfos() As Dictionary(Of String, Dictionary(Of String, Integer))
        'Gibt ein Dictionary zurück, das für die Importtabellen die Feldnamen als Key, danach eine Kollektion mit den Type als Key und der Spaltengröße als Value hält...
        Dim retval As New Dictionary(Of String, Dictionary(Of String, Integer))
        Dim SQLTables As New List(Of String)
        With SQLTables
            .Add("khkArtikel")
            .Add("khkArtikelVarianten")
            .Add("KHKPpsRessourcenPositionen")
        End With

        Dim sqlCon As SqlClient.SqlConnectionStringBuilder = New SqlClient.SqlConnectionStringBuilder
        Dim sqlConnection As SqlClient.SqlConnection = Nothing
        Dim SQLReader As SqlClient.SqlDataReader = Nothing

        Try 'Hole die verfügbaren Tabellen und die Datentypen ab
            With sqlCon
                .DataSource = sageOLApplicationHandler.GetAppSetting("SQLServerName")
                .InitialCatalog = sageOLApplicationHandler.GetAppSetting("SQLDatabase")

                .UserID = sageOLApplicationHandler.GetAppSetting("SQLLoginName")
                .Password = sageOLApplicationHandler.GetAppSetting("SQLPassword")
            End With

            sqlConnection = New SqlClient.SqlConnection(sqlCon.ConnectionString)
            sqlConnection.Open()

            'Hole Liste mit Werten ab
            For Each SQLTable As String In SQLTables
                ' SELECT * is run only to obtain its schema table; the rows themselves are never
                ' read.
                With New SqlClient.SqlCommand("SELECT * FROM " & SQLTable, sqlConnection)
                    Try
                        ' The previous table's reader must be closed before a new one runs on the
                        ' same connection; on the first pass the reader is Nothing, the
                        ' NullReferenceException is swallowed and Finally still opens the new
                        ' reader.
                        SQLReader.Close()
                    Catch ex As NullReferenceException

                    Finally
                        SQLReader = .ExecuteReader
                    End Try

                    ' The schema table has one row per result column carrying ColumnName, DataType
                    ' and ColumnSize, e.g. an nvarchar(50) column gives System.String and 50.
                    Dim rowTypes As DataTable = SQLReader.GetSchemaTable

                    For Each row As DataRow In rowTypes.Rows
                        'ColumnName
                        'ColumnSize

                        Dim dict As New Dictionary(Of String, Integer)

                        dict.Add(row("DataType").ToString, Convert.ToInt32(row("ColumnSize")))

                        If retval.ContainsKey(row("ColumnName").ToString) = False Then
                            retval.Add(row("ColumnName").ToString, dict)
                        End If
                    Next
                End With
            Next

            sqlConnection.Close()
        Catch ex As Exception
            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
        Finally
            If sqlConnection Is Nothing = False Then sqlConnection.Dispose()
            If SQLReader Is Nothing = False Then SQLReader.Close()
        End Try

        Return retval
    End Function
    ''' <summary>
    ''' Returns a length only for string columns, e.g. a column recorded as System.String with size
    ''' 50 gives 50; a numeric column or an unknown name gives 0, which CleanXMLValues treats as no
    ''' limit. The first call loads FieldInfo from the database.
    ''' </summary>
    Public Shared Function GetFieldLength(ByVal Field As String) As Integer
        'Normalisiere Werte
        If FieldInfo Is Nothing Then
            FieldInfo = GetFieldInfos()
        End If
        If FieldInfo.ContainsKey(Field) Then
            Dim d As Dictionary(Of String, Integer) = FieldInfo(Field)
            ' Each inner dictionary holds exactly one entry, so the loop decides on that single
            ' entry.
            For Each key As String In d.Keys
                If String.Equals(key, "System.String") Then
                    'Mögliche Typen: System.String, System.Int8/9, System.Int64, System.Char, System.Decimal, System.Boolean
                    'Für Strings wird die maximale Stringlänge in Kombination mit den Value erhoben
                    Return d(key)
                Else
                    Return 0
                End If
            Next
        End If

        Return 0
    End Function
    ''' <summary>
    ''' Normalises the values of ht in place and returns the same Hashtable. Per key it trims
    ''' Artikelnummer, rewrites dots in Gewicht, converts Boolean, Decimal, Short and Long values by
    ''' the type in TypeList, then shortens text longer than the column size. Exceptions from the
    ''' loop are logged with the current key and rethrown.
    ''' </summary>
    Public Shared Function CleanXMLValues(ht As Hashtable) As Hashtable
        'Die Methode uebernimmt die Typumrechnungen der übergebenen Feldwerte und ggf. Programmautomatismen
        'im Bezug auf die Sonderzeichen, Umformatierungen u. ä.
        'Hole Typ- Informationen ab
        'Iteriere über die Collection
        'Einige Bereinigungen erfolgen JIT; andere, bei denen das gesamte Kontextwissen benötigt wird, schon vor dem Eintrag in die Hashtable.
        'GGf. fehlt der erforderliche Typ wird er aus der Datenbank geholt
        Dim StringKey As String

        Try
            ' Keys are copied first so values can be replaced inside the loop without enumerating
            ' the live key collection; an empty table gives a zero-length array.
            Dim keys(ht.Count - 1) As String
            ht.Keys.CopyTo(keys, 0)

            'Hole Typ- Informationen ab.
            If TypeList Is Nothing Then
                TypeList = GetTypes(keys.ToList)
            End If

            For Each key As String In keys
                StringKey = key

                'Übergebe die Werte und erhalte die Werte sowie den Typ
                Dim fieldType As Type = Nothing
                Dim fieldLength As Integer

                Dim field As SageOlField

                ' If TypeList held the same name twice, the last entry would win.
                For Each field In From columns As SageOlField In TypeList Where columns.Name = StringKey
                    fieldType = field.Type
                    fieldLength = field.MaxLength
                Next

                'Die Artikelnummer von führenden und folgenden Leerzeichen befreien.
                If StringKey = "Artikelnummer" Then ht(StringKey) = ht(StringKey).ToString.Trim
                ' Gewicht gets its dots replaced whatever its type information says.
                If StringKey = "Gewicht" Then
                    'Dezimaltrennzeichen daher automatisch konvertieren
                    ht(StringKey) = ht(StringKey).ToString.Replace(".", DecimalSeperator)
                End If


                'Die Hashtable aktualisieren, gleichzeitig das Feldelement auf Gültigkeit überprüfen.
                If Not fieldType Is Nothing Then
                    ' A FormatException from these conversions is only printed to debug output;
                    ' the value stays unchanged and the length check still runs on it.
                    Try
                        'Werte anpassen
                        'Im DB- Sinne ist Rounding ungewollt...
                        Select Case True
                            ' The result stays text: "Ja", " yes ", "1" or "TRUE" become "true",
                            ' anything else "false", and an empty value stays empty.
                            Case fieldType Is GetType(Boolean)
                                ht(StringKey) = ConvertBoolEntry(Convert.ToString(ht(StringKey)))
                                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, "Key: " & StringKey & "; Wert nach Konvertierung: " & ht(StringKey))
                            ' E.g. "12.5" becomes "12,5" where the current separator is a comma
                            ' and stays "12.5" where it is a dot.
                            Case fieldType Is GetType(Decimal)
                                ht(StringKey) = ht(StringKey).ToString.Replace(".", DecimalSeperator)
                            ' Goes through Double, then Convert.ToInt16 or ToInt64, which round
                            ' half to even: "3.7" becomes 4 and "2.5" becomes 2, with a warning
                            ' logged whenever there was a fraction. An out-of-range number throws
                            ' OverflowException, which the outer handler rethrows.
                            Case fieldType Is GetType(Short) Or fieldType Is GetType(Long)
                                'Dezimaltrennzeichen sollten nicht auftauchen und würden nicht in die Datenbank uebernommen...
                                Dim val As String = ht(StringKey).ToString.Replace(".", DecimalSeperator)
                                Dim conv As Double = Convert.ToDouble(val)

                                'Konvertiere Bodenstaendig
                                If fieldType Is GetType(Short) Then
                                    ht(StringKey) = Convert.ToInt16(conv)
                                Else
                                    ht(StringKey) = Convert.ToInt64(conv)
                                End If
                                'Warnmeldung über Rundung
                                If conv <> Convert.ToInt64(conv) Then
                                    sageOLApplicationHandler._logger.Log(NLog.LogLevel.Warn, "Feld '" & StringKey & "' wurde gerundet von " & conv & " auf " & ht(StringKey).ToString)
                                End If
                        End Select

                    Catch ex As FormatException
                        'Das Format passt oder nicht...
                        Debug.Print(ex.ToString)
                    End Try
                    'Kürzen, falls der Parameter größer als erforderlich ist
                    If fieldLength > 0 Then
                        ' The check uses the text after conversion: with a column size of 10, a
                        ' 14-character value keeps its first 10 characters and a warning is
                        ' logged. Artikelnummer, compared ignoring case here, is never cut; its
                        ' overlength aborts the whole call.
                        If ht(StringKey).ToString.Length > fieldLength Then
                            'Bei Artikelnummer löst kürzen einen Fehler aus
                            If String.Compare("Artikelnummer", StringKey, True) = 0 Then
                                Dim WarnMSG As String

                                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, "Feld: " & StringKey & "; Wert: " & ht(StringKey).ToString)
                                WarnMSG = "Feld '" & StringKey & "' ist zu lang. Maximale Länge: " & fieldLength & "; aktuelle Länge: " & ht(StringKey).ToString.Length
                                Throw New ArgumentOutOfRangeException(WarnMSG)
                            Else
                                ht(StringKey) = ht(StringKey).ToString.Substring(0, fieldLength)
                                sageOLApplicationHandler._logger.Log(NLog.LogLevel.Warn, "Feld '" & StringKey & "' auf " & fieldLength & " Zeichen gekürzt.")

                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As FormatException
            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, "Key: " & StringKey & "; " & ex.ToString)
            Throw ex
        Catch ex As Exception
            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString & "; Key: " & StringKey)
            Throw ex
        End Try

        Return ht
    End Function


    ''' <summary>
    ''' Empty input stays empty so a blank field does not turn into "false"; other input is trimmed
    ''' and compared ignoring case against the list.
    ''' </summary>
    Private Shared Function ConvertBoolEntry(value As String) As String
        If value = String.Empty Then Return String.Empty
        'Konvertiert den Übergabewert in einen Boolean- Wert. Ist der Übergabewert in der Liste, ist das Ergebnis = true, ansonsten false
        Dim BooleanList As New List(Of String)

        With BooleanList
            .Add("Ja")
            .Add("1")
            .Add("true")
            .Add("yes")
        End With


        For Each trueValue As String In BooleanList
            If String.Compare(trueValue, value.Trim, True) = 0 Then Return "true"
        Next

        Return "false"
    End Function
    ''' <summary>
    ''' Builds one entry per key with the type from FieldTypes, or Nothing when the key is absent,
    ''' and the string length from GetFieldLength; FieldTypes itself must not be Nothing.
    ''' </summary>
    Private Shared Function GetTypes(ByVal keys As List(Of String)) As List(Of SageOlField)
        'Funktion gibt den Feld- Typ auf Basis des Keys zurück. Key muss, falls es nicht direkt übergeben wird ein normalisierter Key sein
        Dim t As Type
        Dim len As Integer

        Dim sageOFields As New List(Of SageOlField)

        For Each key As String In keys
            Try
                t = FieldTypes(key)
            Catch ex As KeyNotFoundException
                t = Nothing
            End Try

            'Hole ggf. die max. Länge ab.
            len = sageOLApplicationTools.GetFieldLength(key)

            'Gib den Type zurück
            sageOFields.Add(New SageOlField(key, t, len))
        Next

        Return sageOFields
    End Function
    ''' <summary>
    ''' Clears all three caches so the next CleanXMLValues or GetFieldLength rebuilds them;
    ''' FieldTypes must then be assigned again before CleanXMLValues.
    ''' </summary>
    Public Shared Sub Reset()
        FieldTypes = Nothing
        FieldInfo = Nothing
        TypeList = Nothing
    End Sub
End Class

''' <summary>
''' Inserts one row per article change into DPSARTIKELHISTORIE with the XML file name given at
''' construction. If the database cannot be reached during construction, writing stays off for the
''' instance's lifetime and WriteLogEntry returns False.
''' </summary>
<Tracing()>
Friend Class sageOLArticleLogHelper
    Inherits ContextBoundObject

    Private _sqlCon As New SqlClient.SqlConnection
    Private _LogEntryIsPrepared As Boolean
    Private _SQLStringBuilder As New SqlClient.SqlConnectionStringBuilder
    Private _writeEntry As Boolean                                                      'Kennzeichnende, ob ein Eintrag zulässig ist
    ''' <summary>
    ''' Article number of the previous WriteLogEntry call, used to drop repeated updates.
    ''' </summary>
    Private _lastEntryArtNumber As String
    Private ReadOnly Property WriteEntry As Boolean
        Get
            Return Me._writeEntry
        End Get
    End Property


    Private ReadOnly Property LogXmlFileName As String

    Public Sub New(sqlServerName As String, sqlDatabase As String, sqlUsername As String, sqlPassword As String, xmlFileName As String)
        'Constructor zum Instanzieren des Objektes mit dem Datenbankverweis und dem Namen der XML- Datei
        sqlServerName = sqlServerName
        sqlDatabase = sqlDatabase
        sqlUsername = sqlUsername
        sqlPassword = sqlPassword

        Me.LogXmlFileName = xmlFileName

        'Datentabelle vorbereiten
        With Me._SQLStringBuilder
            .DataSource = sqlServerName
            .InitialCatalog = sqlDatabase
            .UserID = sqlUsername
            .Password = sqlPassword
        End With


        ' Opens and closes once only to test reachability: a SqlException disables writing, any
        ' other exception is logged and rethrown.
        Try
            Me._sqlCon = New SqlClient.SqlConnection(Me._SQLStringBuilder.ConnectionString)
            Me._sqlCon.Open()
            Me._sqlCon.Close()
            Me._writeEntry = True
        Catch obex As SqlClient.SqlException
            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Warn, obex.ToString)
            Me._writeEntry = False
        Catch ex As Exception
            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Returns True without writing when the same article number as the previous call comes with an
    ''' update, so update A, update A, update B writes two rows. The number is stored before the
    ''' WriteEntry check. SQL errors are logged at debug level and still return True; other errors
    ''' are rethrown.
    ''' </summary>
    Public Function WriteLogEntry(artNumber As String, ressPosChangeType As Integer) As Boolean
        'Hiermit wird ein Logeintrag in der Datenbasis durchgeführt.
        If String.Compare(artNumber, Me._lastEntryArtNumber) = 0 And ressPosChangeType = SageOLApplicationConsts.ChangeType_e.update Then Return True

        Me._lastEntryArtNumber = artNumber

        If Me.WriteEntry = False Then Return False

        ' Values are passed as parameters, Nothing becoming an empty string, and GETDATE() lets
        ' the server set the timestamp.
        Dim cmdtext As String = String.Format("insert into {0} ([ARTNUMMER],[DATUM],[AKTION],[XMLDATEI]) values (@ArtNummer,GETDATE(),@Aktion,@XmlDatei)",
                                              "DPSARTIKELHISTORIE")
        Try
            Dim sqlcmd As New SqlClient.SqlCommand(cmdtext, Me._sqlCon)
            sqlcmd.Parameters.AddWithValue("@ArtNummer", If(artNumber, String.Empty))
            sqlcmd.Parameters.AddWithValue("@Aktion", ressPosChangeType.ToString)
            sqlcmd.Parameters.AddWithValue("@XmlDatei", If(Me.LogXmlFileName, String.Empty))

            ' The connection stays closed between calls and is opened per insert; Finally closes
            ' it whether or not the insert succeeded.
            Me._sqlCon.Open()
            sqlcmd.ExecuteNonQuery()
        Catch ex As SqlClient.SqlException
            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Debug, "Fehler beim loggen. Er wird ignoriert: " & ex.ToString)
        Catch ex As Exception
            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Throw ex
        Finally
            Me._LogEntryIsPrepared = False
            Me._sqlCon.Close()
        End Try

        Return True
    End Function
End Class

''' <summary>
''' Holds per key the target type, Nothing when unknown, and the maximum text length, 0 for no
''' limit, used by CleanXMLValues.
''' </summary>
Public Class SageOlField
    'Die Klasse nimmt die Feld- Typ- Information auf
    Public Property Name As String
    Public Property Type As Type
    Public Property MaxLength As Integer

    Public Sub New(name As String, type As Type, maxLength As Integer)
        Me.Name = name
        Me.Type = type
        Me.MaxLength = maxLength
    End Sub
End Class

''' <summary>
''' Collects resource-list position change rows in the typed DPSBOMHISTORIE table and writes them
''' through a data adapter on the configured log table. Each row prepared by one instance carries
''' the same change-block ID, fixed when the instance is created.
''' </summary>
<Tracing()>
Friend Class sageOLRessListPosLogHelper
    Inherits ContextBoundObject

    Private _sqlCon As New SqlClient.SqlConnection
    Private _da As SqlClient.SqlDataAdapter
    Private _ds As New NewDataSet
    ''' <summary>
    ''' Set once in the constructor by GetNextChangeBlockID.
    ''' </summary>
    Private _CurrentChangeBlockID As Integer
    ''' <summary>
    ''' Set by PrepareLogEntry and cleared by WriteLogEntry whether or not the write succeeded.
    ''' </summary>
    Private _LogEntryIsPrepared As Boolean
    Private _SQLStringBuilder As New SqlClient.SqlConnectionStringBuilder
    Private _SQLUserName As String
    Private _SQLPassword As String
    Private _SQLDatabase As String
    Private _SQLServerName As String
    Private _SQLLogTableName As String

#Region "Properties"
    Public Property SQLUsername As String
        Get
            Return Me._SQLUserName
        End Get
        Set(value As String)
            Me._SQLUserName = value
        End Set
    End Property
    Public Property SQLPassword As String
        Get
            Return Me._SQLPassword
        End Get
        Set(value As String)
            Me._SQLPassword = value
        End Set
    End Property
    Public Property SQLDatabase As String
        Get
            Return Me._SQLDatabase
        End Get
        Set(value As String)
            Me._SQLDatabase = value
        End Set
    End Property
    Public Property SQLServerName As String
        Get
            Return Me._SQLServerName
        End Get
        Set(value As String)
            Me._SQLServerName = value
        End Set
    End Property
    Public Property SQLLogTableName As String
        Get
            Return Me._SQLLogTableName
        End Get
        Set(value As String)
            Me._SQLLogTableName = value
        End Set
    End Property

    Public ReadOnly Property CurrentChangeBlockID As Integer
        Get
            Return Me._CurrentChangeBlockID
        End Get
    End Property
    Public ReadOnly Property LogEntryIsPrepared As Boolean
        Get
            Return Me._LogEntryIsPrepared
        End Get
    End Property
#End Region
#Region "Constructors"
    ''' <summary>
    ''' Fixes the change-block ID first, then gives the adapter the SELECT from which
    ''' WriteLogEntry's SqlCommandBuilder derives its commands. Any failure is logged and rethrown,
    ''' so no instance is created without a reachable log table.
    ''' </summary>
    Public Sub New(sqlServerName As String, sqlDatabase As String, sqlUsername As String, sqlPassword As String, sqlTablename As String)
        'Constructor zum Instanzieren des Objektes mit dem Datenbankverweis und dem Namen der Logtabelle
        Me._SQLServerName = sqlServerName
        Me._SQLDatabase = sqlDatabase
        Me._SQLUserName = sqlUsername
        Me._SQLPassword = sqlPassword
        Me._SQLLogTableName = sqlTablename

        'Datentabelle vorbereiten
        With Me._SQLStringBuilder
            .DataSource = Me._SQLServerName
            .InitialCatalog = Me._SQLDatabase
            .UserID = Me._SQLUserName
            .Password = Me._SQLPassword
        End With

        Dim sqlLogQuery As String
        Try
            Me._sqlCon = New SqlClient.SqlConnection(Me._SQLStringBuilder.ConnectionString)

            GetNextChangeBlockID()
            sqlLogQuery = "select * from " & Me._SQLLogTableName
            Me._da = New SqlClient.SqlDataAdapter(sqlLogQuery, Me._SQLStringBuilder.ConnectionString)
            ' Fill with start 0 and maxRecords 0 reads all rows after the start, so the whole log
            ' table is loaded into _ds.
            Me._da.Fill(Me._ds, 0, 0, Me.SQLLogTableName)
            ' Maps the source table name that Update passes in WriteLogEntry to the typed table of
            ' the same name.
            Me._da.TableMappings.Add(Me._ds.DPSBOMHISTORIE.TableName, Me._ds.DPSBOMHISTORIE.TableName)
            Debug.Print(Me._ds.DPSBOMHISTORIE.TableName)

            Me._sqlCon.Close()
        Catch ex As Exception
            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Throw ex
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Reads the log table into an untyped DataSet, names its table after the log table and writes
    ''' the schema as an XSD file of that name at the root of drive C, from which the typed dataset
    ''' can be generated.
    ''' </summary>
    Public Function CreateXMLSchemaFromLogTableForTypedDatasets() As Boolean
        'Destilliert aus der Datenbank das Schema des Typs und eines Typisierten Datasets, welches zwingend 
        'zu Compile- Daten verwendet wird.

        Dim sqlCon As New SqlClient.SqlConnection(Me._SQLStringBuilder.ConnectionString)
        Dim sqlLogQuery As String = "select * from " & Me.SQLLogTableName
        Dim da As New SqlClient.SqlDataAdapter(sqlLogQuery, Me._SQLStringBuilder.ConnectionString)
        Dim ds As New DataSet

        da.Fill(ds, 0, 0, Me.SQLLogTableName)
        ds.Tables(0).TableName = Me.SQLLogTableName
        ds.WriteXmlSchema("c:\" & Me.SQLLogTableName & ".xsd")


    End Function

    ''' <summary>
    ''' Creates a detached row that joins the table only in WriteLogEntry. Old and new values are
    ''' set only when both are given, so a change with one side Nothing leaves both columns unset.
    ''' GEPRUEFT starts False and DATUM is local client time.
    ''' </summary>
    Public Function PrepareLogEntry(ressKopfArtNumber As String, _
                              ressPosArticelNumber As String, _
                              ressPosID As String, _
                              ressPosChangeType As Integer, _
                              key As String, _
                              oldValue As Object, _
                              newValue As Object, _
                              xmlFile As String) As NewDataSet.DPSBOMHISTORIERow
        'Hiermit wird ein Logeintrag in der Datenbasis vorbereitet.
        Dim LogRow As NewDataSet.DPSBOMHISTORIERow
        LogRow = Me._ds.DPSBOMHISTORIE.NewDPSBOMHISTORIERow

        With LogRow
            .RESSLISTARTNUMMER = ressKopfArtNumber
            .RESSLISTPOSARTNUMMER = ressPosArticelNumber
            .RESSLISTPOSID = ressPosID
            .AKTION = ressPosChangeType.ToString
            .FELD = key
            If oldValue Is Nothing = False And newValue Is Nothing = False Then
                .FELD_WERT_ALT = oldValue.ToString
                .FELD_WERT_NEU = newValue.ToString
            End If

            .XMLDATEI = xmlFile
            .AENDERUNGSBLOCK_ID = Me.CurrentChangeBlockID
            .DATUM = DateTime.Now
            .GEPRUEFT = False
        End With

        'Die Eintragung vorbereiten
        Me._LogEntryIsPrepared = True
        Return LogRow
    End Function

    ''' <summary>
    ''' Adds the row to _ds, and Update sends the table's added and changed rows with commands
    ''' derived from the adapter's SELECT. LogRow must come from PrepareLogEntry of this instance
    ''' and must not have been added before. Errors are logged and rethrown.
    ''' </summary>
    Public Function WriteLogEntry(LogRow As NewDataSet.DPSBOMHISTORIERow) As Boolean
        'Hiermit wird ein Logeintrag in der Datenbasis durchgeführt.
        Try
            Me._sqlCon.Open()
            Me._ds.DPSBOMHISTORIE.Rows.Add(LogRow)
            Dim Builder As New SqlClient.SqlCommandBuilder(Me._da)
            Me._da.InsertCommand = Builder.GetInsertCommand
            Me._da.UpdateCommand = Builder.GetUpdateCommand
            Me._da.Update(Me._ds, Me._ds.DPSBOMHISTORIE.TableName)
        Catch ex As Exception
            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Throw ex
        Finally
            Me._LogEntryIsPrepared = False
            Me._sqlCon.Close()
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Orders the change-block column descending but fills only one row, which is therefore the
    ''' highest: a stored maximum of 41 gives 42, an empty table gives 0. Always returns True;
    ''' failures are logged and rethrown.
    ''' </summary>
    Private Function GetNextChangeBlockID() As Boolean
        'Eine höhere Änderungsblock ID als die letzte vorhandene zurückgeben
        Dim da As SqlClient.SqlDataAdapter
        Dim ds As New NewDataSet
        Dim sqlLogQuery, FieldName As String
        Dim FieldType As Type
        Dim retVal As Integer
        Dim maxCount As Integer = 1

        Try
            FieldName = ds.DPSBOMHISTORIE.AENDERUNGSBLOCK_IDColumn.ColumnName
            FieldType = ds.DPSBOMHISTORIE.AENDERUNGSBLOCK_IDColumn.DataType
            sqlLogQuery = "SELECT " & FieldName & " FROM " & Me._SQLLogTableName & " ORDER BY " & FieldName & " DESC"

            da = New SqlClient.SqlDataAdapter(sqlLogQuery, Me._sqlCon)
            da.Fill(ds, 0, maxCount, Me.SQLLogTableName)

            If ds.Tables(Me.SQLLogTableName).Rows.Count = maxCount Then
                Dim dr As DataRow = ds.Tables(Me.SQLLogTableName).Rows(0)

                retVal = CInt(dr(FieldName)) + 1
            Else
                retVal = 0
            End If

            da.Dispose()
            Me._CurrentChangeBlockID = retVal
        Catch ex As Exception
            sageOLApplicationHandler._logger.Log(NLog.LogLevel.Error, ex.ToString)
            Throw ex
        End Try


        Return True
    End Function

End Class

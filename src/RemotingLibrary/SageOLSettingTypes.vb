''' <summary>
''' Two classes that hold fixed string keys as public constants, so callers refer to a key by member
''' name rather than typing the string. SageOLSettingNames holds setting keys and can also list
''' every key value at runtime through reflection over its own constants. SageOLFieldNames pairs
''' English member names with German field strings and has no methods. Both inherit
''' ContextBoundObject and carry the Tracing attribute.
''' </summary>
<Tracing> Public Class SageOLSettingNames
	Inherits System.ContextBoundObject

	''' <summary>
	''' Each constant's value, not its member name, is what GetSettingNames returns. Adding a new
	''' Const here adds it to that list without any other change.
	''' </summary>
	Public Const Service As String = "Service"
	Public Const Port As String = "Port"
	Public Const XMLFileSystemWatcherPath As String = "XMLFileSystemWatcherPath"
	Public Const XMLFileSystemWatcherFilter As String = "XMLFileSystemWatcherFilter"
	Public Const SQLServerName As String = "SQLServerName"
	Public Const SQLDatabase As String = "SQLDatabase"
	Public Const SQLLoginName As String = "SQLLoginName"
	Public Const SQLPassword As String = "SQLPassword"
	Public Const SQLLogTableName As String = "SQLLogTableName"
	Public Const SageOLRessFieldCadMarker As String = "sageOLRessFieldCadMarker"
	Public Const SageOLSammelmappenArchivFileSystemWatcherPath As String = "sageOLSammelmappenArchivFileSystemWatcherPath"
	Public Const SageOLSammelmappenField As String = "sageOLSammelmappenField"
	Public Const SageOLSammelmappenFieldSeperator As String = "sageOLSammelmappenFieldSeperator"
	Public Const SageOLSammelmappenTargetFolderExtensions As String = "sageOLSammelmappenTargetFolderExtensions"
	Public Const SageOLSammelmappenTargetFolders As String = "sageOLSammelmappenTargetFolders"
	Public Const SageOLSammelmappenTargetFolderTabs As String = "sageOLSammelmappenTargetFolderTabs"
	Public Const SageOLSammelmappenOverwriteFile As String = "sageOLSammelmappenOverwriteFile"
	Public Const SageOLDefaultArticleTemplate As String = "sageOLDefaultArticleTemplate"
	Public Const SageOLArticleNumberAssignment As String = "sageOLArticleNumberAssignment"
	Public Const EPDMArticleTemplateFieldName As String = "EPDMArticleTemplateFieldName"
	Public Const SageOLCreateArticleIfNotExists As String = "sageOLCreateArticleIfNotExists"
	Public Const SageOLAddedFieldSeperator As String = "sageOLAddedFieldSeperator"
	Public Const SageOLSortRessList As String = "sageOLSortRessList"
	Public Const SageOLUpdateRessPossAusCad As String = "sageOLUpdateRessPossAusCad"
	Public Const SageOLArticleIgnoreVariable As String = "sageOLArticleIgnoreVariable"
	Public Const SageOLArticleIgnoreValue As String = "sageOLArticleIgnoreValue"
	Public Const SageOLArticleGlobalIgnoreFilters As String = "sageOLArticleGlobalIgnoreFilters"
	Public Const SageOLRessPosIdentifier As String = "sageOLRessPosIdentifier"
	Public Const SageOLArticleRawPartFlag As String = "sageOLArticleRawPartFlag"
	Public Const SageOlSourceArticleNumber As String = "sageOLSourceArticleNumber"
	Public Const SageOlConsolidateRessourcePositions As String = "sageOLConsolidateRessourcePositions"
       Public Const SageOLCopyResslistOfTemplateArticle As String = "sageOLCopyResslistOfTemplateArticle"
       Public Const SageOLResslistVariantsFilter As String = "sageOLResslistVariantsFilter"
	Public Const SageOLSammelmappenProcessingCodeSeperator As String = "sageOLSammelmappenProcessingCodeSeperator"
	Public Const SageOLUpdateArticleIfExists As String = "sageOLUpdateArticleIfExists"
       Public Const SageOLUse3rdPartyLicense As String = "SageOLUse3rdPartyLicense"

       Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Builds the list in two passes: it collects the constant fields into an ArrayList, then reads
	''' each field's value. The order follows what GetFields returns, which is not guaranteed to
	''' match declaration order.
	''' </summary>
	Public Function GetSettingNames() As List(Of String)
		Dim liste As New ArrayList
		Dim ergebnis As New List(Of String)
		Dim settingsType As Type = Me.GetType
		' Me.GetType is the runtime type, so constants declared on a derived class are included
		' too. Static with FlattenHierarchy also picks up public constants inherited from base
		' classes.
		Dim myFieldInfo As System.Reflection.FieldInfo() = settingsType.GetFields(System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Static Or Reflection.BindingFlags.FlattenHierarchy)
		For Each fi As System.Reflection.FieldInfo In myFieldInfo
			' IsLiteral keeps only Const fields, so a Shared ReadOnly or a mutable Shared field
			' would not be listed.
			If fi.IsLiteral AndAlso Not fi.IsInitOnly Then
				liste.Add(fi)
			End If
		Next

		Dim namesAsCollection As New Specialized.StringCollection
		For Each fi As System.Reflection.FieldInfo In DirectCast(liste.ToArray(GetType(System.Reflection.FieldInfo)), System.Reflection.FieldInfo())
			' GetValue(Nothing) works because constants have no instance. It yields the string
			' value, for example "sageOLSortRessList" for SageOLSortRessList.
			ergebnis.Add(CStr(fi.GetValue(Nothing)))
		Next

		Return ergebnis

	End Function

End Class

''' <summary>
''' Field names as German strings behind English member names, for example Quantity gives "Menge"
''' and ArticleNumber gives "Artikelnummer".
''' </summary>
<Tracing> Public Class SageOLFieldNames
	Inherits System.ContextBoundObject

	Public Const Quantity As String = "Menge"
	Public Const ArticleNumber As String = "Artikelnummer"
	Public Const Weight As String = "Gewicht"
	Public Const IsFavorite As String = "IstVorlage"
	Public Const RessourceNumber As String = "Ressourcenummer"
	Public Const RessourceType As String = "Ressourcetyp"
	Public Const ArticleGroup As String = "Artikelgruppe"
	Public Const Mandant As String = "Mandant"

End Class

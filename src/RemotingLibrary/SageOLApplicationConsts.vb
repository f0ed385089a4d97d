''' <summary>
''' Groups constant class names, field names, a supplier field prefix and a history table name, with
''' an enum whose values 0, 1 and 2 mark create, update and delete changes.
''' </summary>
Public Class SageOLApplicationConsts
    Enum ChangeType_e
        create = 0
        update = 1
        delete = 2
    End Enum
    Public Const ClassNameArtikel As String = "Artikel"
    Public Const ClassNameRessourcenposition As String = "RessourcenPosition"
    Public Const ClassNameRessourcenkopf As String = "Ressourcenliste"
    Public Const ArticleNumberFieldName As String = "Artikelnummer"
    Public Const supplierPrefix As String = "L_0_"
    Public Const supplierReqField As String = "Lieferant"
    Public Const artikelLogTableName As String = "DPSARTIKELHISTORIE"

End Class

/*
 * Describes the column layout of a run of ELBELOR tables as schema metadata. Each public static
 * method builds one TableInfo, registers its columns through AddColumn in ascending ordinal order,
 * and returns the result; every column gets a size, nine boolean flags in fixed argument positions
 * and a CLR type. The sixteen methods share no state and never call one another, so callers may
 * use them in any order. Each call constructs a fresh TableInfo instead of handing out a cached
 * one. The same flag patterns recur from table to table, so a new column can be checked against
 * the columns already declared here.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Schema;

/*******************************************************************
 * ACHTUNG!!!
 * Diese Klasse wurde automatisch generiert! Änderungen werden bei
 * der nächsten Generierung wieder überschrieben!
 *******************************************************************/

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Builds the twenty-column layout for Steuertabelle. Steuercode is the only column here
        /// with the sixth argument set, and the table has no Mandant column, so the tenth argument
        /// stays false throughout. Steuersatz is the only Decimal column and GueltigAb the only
        /// DateTime column. The fifth argument is false on Steuercode, Lieferschwelle, ZM, Moss and
        /// Timestamp, and true on every other column.
        /// </summary>
        public static ITableInfo GetInfoSteuertabelle()
        {
            // The table name carries the ELBELOR prefix, as in every factory here. The two true
            // flags are passed the same way for every table in this class.
            ITableInfo tableInfo = new TableInfo("ELBELORSteuertabelle", true, true);
			// 0 - Steuercode
			tableInfo.AddColumn("Steuercode", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			// 1 - Land
			tableInfo.AddColumn("Land", 1, false, 4, true, false, false, false, false, false, false, false, typeof(System.String));
			// 2 - Bezeichnung
			tableInfo.AddColumn("Bezeichnung", 2, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			// 3 - Steuertyp
			tableInfo.AddColumn("Steuertyp", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// 4 - Steuerberechnung
			tableInfo.AddColumn("Steuerberechnung", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// 5 - Steuerattribut
			tableInfo.AddColumn("Steuerattribut", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// 6 - Steuersatz
			tableInfo.AddColumn("Steuersatz", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// 7 - GueltigAb
			tableInfo.AddColumn("GueltigAb", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			// 8 - AltBuchenAuf
			tableInfo.AddColumn("AltBuchenAuf", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// 9 - AltBuchenVariante
			tableInfo.AddColumn("AltBuchenVariante", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// 10 - UVaUStUmsatz
			tableInfo.AddColumn("UVaUStUmsatz", 10, false, 4, true, false, false, false, false, false, false, false, typeof(System.String));
			// 11 - UVaUStSteuer
			tableInfo.AddColumn("UVaUStSteuer", 11, false, 4, true, false, false, false, false, false, false, false, typeof(System.String));
			// 12 - UVaVStUmsatz
			tableInfo.AddColumn("UVaVStUmsatz", 12, false, 4, true, false, false, false, false, false, false, false, typeof(System.String));
			// 13 - UVaVStSteuer
			tableInfo.AddColumn("UVaVStSteuer", 13, false, 4, true, false, false, false, false, false, false, false, typeof(System.String));
			// 14 - Lieferschwelle
			tableInfo.AddColumn("Lieferschwelle", 14, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			// 15 - ZM
			tableInfo.AddColumn("ZM", 15, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			// 16 - Sonderfunktion
			tableInfo.AddColumn("Sonderfunktion", 16, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// 17 - Sortierung
			tableInfo.AddColumn("Sortierung", 17, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// 18 - Moss
			tableInfo.AddColumn("Moss", 18, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			// 19 - Timestamp
			tableInfo.AddColumn("Timestamp", 19, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            // The second argument of every call above runs 0 to 19 in call order and matches the
            // numbered comment beside it, with Timestamp last. That pattern holds in every method
            // of this class.
            return tableInfo;
        }
        /// <summary>
        /// Builds the layout for Suchbaum. Name (size 50), Index and Mandant carry the sixth
        /// argument. Mandant alone also carries the tenth, as every Mandant column in this class
        /// does.
        /// </summary>
        public static ITableInfo GetInfoSuchbaum()
        {
            // Parent and Indent are plain Int32 columns with the fifth argument set. Nothing in
            // this layout links Parent to Index beyond its type.
            ITableInfo tableInfo = new TableInfo("ELBELORSuchbaum", true, true);
			// 0 - Name
			tableInfo.AddColumn("Name", 0, false, 50, false, true, false, false, false, false, false, false, typeof(System.String));
			// 1 - Index
			tableInfo.AddColumn("Index", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			// 2 - Mandant
			tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// 3 - Parent
			tableInfo.AddColumn("Parent", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			// 4 - Indent
			tableInfo.AddColumn("Indent", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			// 5 - Caption
			tableInfo.AddColumn("Caption", 5, false, 128, true, false, false, false, false, false, false, false, typeof(System.String));
			// 6 - WhereClause
			tableInfo.AddColumn("WhereClause", 6, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			// 7 - Timestamp
			tableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            // WhereClause is a String with size 0 and the twelfth argument set. Every size-0
            // String column in this class has that same pairing, and no other column sets the
            // twelfth argument.
            return tableInfo;
        }
        /// <summary>
        /// Builds the layout for SyncInfoError. ErrID is the only column in this class with the
        /// eleventh argument set. Apart from the Timestamp columns, it is also the only column that
        /// passes true as the third argument.
        /// </summary>
        public static ITableInfo GetInfoSyncInfoError()
        {
            // Type and Detail are size-128 strings with the fifth argument false. State is the
            // only column here besides none other with the fifth argument true.
            ITableInfo tableInfo = new TableInfo("ELBELORSyncInfoError", true, true);
			// 0 - ErrID
			tableInfo.AddColumn("ErrID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(System.Int32));
			// 1 - Type
			tableInfo.AddColumn("Type", 1, false, 128, false, false, false, false, false, false, false, false, typeof(System.String));
			// 2 - Detail
			tableInfo.AddColumn("Detail", 2, false, 128, false, false, false, false, false, false, false, false, typeof(System.String));
			// 3 - State
			tableInfo.AddColumn("State", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// 4 - Timestamp
			tableInfo.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            // Timestamp closes this table as it closes every other one. It is a byte array with
            // size 0, the third and eighth arguments true and the fifth false.
            return tableInfo;
        }
        /// <summary>
        /// Builds the nineteen-column layout for SyncInfoRecord. SyncInfoRecordID and Mandant are
        /// the leading columns flagged by the sixth argument. ParentID is a plain Int32 with the
        /// fifth argument false.
        /// </summary>
        public static ITableInfo GetInfoSyncInfoRecord()
        {
            // The string sizes fall into three groups: Endpoint is 255, the entity, Uuid, ETag and
            // Description columns are 128, and the three Local* status columns are 32.
            ITableInfo tableInfo = new TableInfo("ELBELORSyncInfoRecord", true, true);
			// 0 - SyncInfoRecordID
			tableInfo.AddColumn("SyncInfoRecordID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			// 1 - Mandant
			tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// 2 - ParentID
			tableInfo.AddColumn("ParentID", 2, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
			// 3 - Endpoint
			tableInfo.AddColumn("Endpoint", 3, false, 255, false, false, false, false, false, false, false, false, typeof(System.String));
			// 4 - LocalID
			tableInfo.AddColumn("LocalID", 4, false, 128, false, false, false, false, false, false, false, false, typeof(System.String));
			// 5 - LocalEntity
			tableInfo.AddColumn("LocalEntity", 5, false, 128, false, false, false, false, false, false, false, false, typeof(System.String));
			// 6 - LocalSubEntity
			tableInfo.AddColumn("LocalSubEntity", 6, false, 128, true, false, false, false, false, false, false, false, typeof(System.String));
			// 7 - Uuid
			tableInfo.AddColumn("Uuid", 7, false, 128, false, false, false, false, false, false, false, false, typeof(System.String));
			// 8 - RemoteEntity
			tableInfo.AddColumn("RemoteEntity", 8, false, 128, false, false, false, false, false, false, false, false, typeof(System.String));
			// 9 - RemoteSubEntity
			tableInfo.AddColumn("RemoteSubEntity", 9, false, 128, true, false, false, false, false, false, false, false, typeof(System.String));
			// 10 - ETag
			tableInfo.AddColumn("ETag", 10, false, 128, true, false, false, false, false, false, false, false, typeof(System.String));
			// 11 - Tick
			tableInfo.AddColumn("Tick", 11, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
			// 12 - CreatedDate
			tableInfo.AddColumn("CreatedDate", 12, false, 0, false, false, false, false, false, false, false, false, typeof(System.DateTime));
			// 13 - UpdatedDate
			tableInfo.AddColumn("UpdatedDate", 13, false, 0, false, false, false, false, false, false, false, false, typeof(System.DateTime));
			// 14 - LocalCreated
			tableInfo.AddColumn("LocalCreated", 14, false, 32, true, false, false, false, false, false, false, false, typeof(System.String));
			// 15 - LocalModified
			tableInfo.AddColumn("LocalModified", 15, false, 32, true, false, false, false, false, false, false, false, typeof(System.String));
			// 16 - LocalDeleted
			tableInfo.AddColumn("LocalDeleted", 16, false, 32, true, false, false, false, false, false, false, false, typeof(System.String));
			// 17 - Description
			tableInfo.AddColumn("Description", 17, false, 128, true, false, false, false, false, false, false, false, typeof(System.String));
			// 18 - Timestamp
			tableInfo.AddColumn("Timestamp", 18, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            // The fifth argument is true only on LocalSubEntity, RemoteSubEntity, ETag,
            // LocalCreated, LocalModified, LocalDeleted and Description. It is false on all the
            // other columns, Tick and both date columns included.
            return tableInfo;
        }
        /// <summary>
        /// Builds the layout for SyncInfoResource. It repeats several SyncInfoRecord column names,
        /// but RemoteEntity and RemoteSubEntity are declared with size 64 here against 128 there.
        /// RemoteSubEntity also has the fifth argument false here while SyncInfoRecord sets it.
        /// </summary>
        public static ITableInfo GetInfoSyncInfoResource()
        {
            // Endpoint keeps size 255 and Tick stays Int32, matching SyncInfoRecord. The two
            // tables therefore agree on those columns even though their entity columns differ in
            // size.
            ITableInfo tableInfo = new TableInfo("ELBELORSyncInfoResource", true, true);
			// 0 - SyncInfoResourceID
			tableInfo.AddColumn("SyncInfoResourceID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			// 1 - Mandant
			tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// 2 - RemoteEntity
			tableInfo.AddColumn("RemoteEntity", 2, false, 64, false, false, false, false, false, false, false, false, typeof(System.String));
			// 3 - RemoteSubEntity
			tableInfo.AddColumn("RemoteSubEntity", 3, false, 64, false, false, false, false, false, false, false, false, typeof(System.String));
			// 4 - Endpoint
			tableInfo.AddColumn("Endpoint", 4, false, 255, false, false, false, false, false, false, false, false, typeof(System.String));
			// 5 - Tick
			tableInfo.AddColumn("Tick", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
			// 6 - CreatedDate
			tableInfo.AddColumn("CreatedDate", 6, false, 0, false, false, false, false, false, false, false, false, typeof(System.DateTime));
			// 7 - UpdatedDate
			tableInfo.AddColumn("UpdatedDate", 7, false, 0, false, false, false, false, false, false, false, false, typeof(System.DateTime));
			// 8 - Timestamp
			tableInfo.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            // Tick, CreatedDate and UpdatedDate all pass false as the fifth argument, as their
            // counterparts in SyncInfoRecord do.
            return tableInfo;
        }
        /// <summary>
        /// Builds the four-column layout for Tan. Tabelle (size 64) and Mandant are the columns
        /// flagged by the sixth argument. Tan is an Int32 with the fifth argument true.
        /// </summary>
        public static ITableInfo GetInfoTan()
        {
            // No column in this class sets both the fifth and the sixth argument. Tan therefore
            // sits outside the leading group, like every column with the fifth argument true.
            ITableInfo tableInfo = new TableInfo("ELBELORTan", true, true);
			// 0 - Tabelle
			tableInfo.AddColumn("Tabelle", 0, false, 64, false, true, false, false, false, false, false, false, typeof(System.String));
			// 1 - Mandant
			tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// 2 - Tan
			tableInfo.AddColumn("Tan", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			// 3 - Timestamp
			tableInfo.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            // Only the leading pair and Timestamp here pass false as the fifth argument.
            return tableInfo;
        }
        /// <summary>
        /// Builds the layout for Textbausteine. Four leading columns carry the sixth argument:
        /// Textbaustein (size 30), Sprache (size 3), Klasse and Mandant.
        /// </summary>
        public static ITableInfo GetInfoTextbausteine()
        {
            // Text, TextHTML and TextRTF are three size-0 String columns, each with the twelfth
            // argument set. Per the pattern noted at Suchbaum, this pairing is shared by every
            // unsized string in this class.
            ITableInfo tableInfo = new TableInfo("ELBELORTextbausteine", true, true);
			// 0 - Textbaustein
			tableInfo.AddColumn("Textbaustein", 0, false, 30, false, true, false, false, false, false, false, false, typeof(System.String));
			// 1 - Sprache
			tableInfo.AddColumn("Sprache", 1, false, 3, false, true, false, false, false, false, false, false, typeof(System.String));
			// 2 - Klasse
			tableInfo.AddColumn("Klasse", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			// 3 - Mandant
			tableInfo.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// 4 - Text
			tableInfo.AddColumn("Text", 4, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			// 5 - TextHTML
			tableInfo.AddColumn("TextHTML", 5, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			// 6 - TextRTF
			tableInfo.AddColumn("TextRTF", 6, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			// 7 - Timestamp
			tableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            // The twelfth argument is set here for the three text columns and for no other column
            // in this table.
            return tableInfo;
        }
        /// <summary>
        /// Builds the layout for TextbausteineBelegarten. Textbaustein keeps the size 30 used in
        /// Textbausteine. Belegart is a size-3 String here, while TransferProtokoll and
        /// TransferXMLStreams declare a Belegart of size 50 and TransferXMLSchema declares one as
        /// Int16.
        /// </summary>
        public static ITableInfo GetInfoTextbausteineBelegarten()
        {
            // Textbaustein, Belegart and Mandant carry the sixth argument. Art is the only column
            // outside that group, apart from Timestamp.
            ITableInfo tableInfo = new TableInfo("ELBELORTextbausteineBelegarten", true, true);
			// 0 - Textbaustein
			tableInfo.AddColumn("Textbaustein", 0, false, 30, false, true, false, false, false, false, false, false, typeof(System.String));
			// 1 - Belegart
			tableInfo.AddColumn("Belegart", 1, false, 3, false, true, false, false, false, false, false, false, typeof(System.String));
			// 2 - Mandant
			tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// 3 - Art
			tableInfo.AddColumn("Art", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// 4 - Timestamp
			tableInfo.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            // Art is an Int16 with the fifth argument true.
            return tableInfo;
        }
        /// <summary>
        /// Builds the layout for TextbausteinePlatzhalter. Platzhalter (size 50) is the only column
        /// with the sixth argument set, and the table has no Mandant column.
        /// </summary>
        public static ITableInfo GetInfoTextbausteinePlatzhalter()
        {
            // Klasse is Int16 here as in Textbausteine, but in this table it is not flagged by the
            // sixth argument.
            ITableInfo tableInfo = new TableInfo("ELBELORTextbausteinePlatzhalter", true, true);
			// 0 - Platzhalter
			tableInfo.AddColumn("Platzhalter", 0, false, 50, false, true, false, false, false, false, false, false, typeof(System.String));
			// 1 - Klasse
			tableInfo.AddColumn("Klasse", 1, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// 2 - Wert
			tableInfo.AddColumn("Wert", 2, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			// 3 - Timestamp
			tableInfo.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            // Wert is a size-50 String with the fifth argument true.
            return tableInfo;
        }
        /// <summary>
        /// Builds the nineteen-column layout for TransferProtokoll. Mandant is column 0 here,
        /// whereas most tables in this class place it after their other leading columns. Four
        /// leading columns carry the sixth argument: Mandant, DownloadID, StreamID and BelID.
        /// </summary>
        public static ITableInfo GetInfoTransferProtokoll()
        {
            // ErrorType and Export are Int16 columns with the fifth argument false. Every column
            // from Datum onward, except Timestamp, has the fifth argument true.
            ITableInfo tableInfo = new TableInfo("ELBELORTransferProtokoll", true, true);
			// 0 - Mandant
			tableInfo.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// 1 - DownloadID
			tableInfo.AddColumn("DownloadID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			// 2 - StreamID
			tableInfo.AddColumn("StreamID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			// 3 - BelID
			tableInfo.AddColumn("BelID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			// 4 - ErrorType
			tableInfo.AddColumn("ErrorType", 4, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			// 5 - Export
			tableInfo.AddColumn("Export", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			// 6 - Datum
			tableInfo.AddColumn("Datum", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			// 7 - Uhrzeit
			tableInfo.AddColumn("Uhrzeit", 7, false, 11, true, false, false, false, false, false, false, false, typeof(System.String));
			// 8 - Transferadresse
			tableInfo.AddColumn("Transferadresse", 8, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			// 9 - Kto
			tableInfo.AddColumn("Kto", 9, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			// 10 - Matchcode
			tableInfo.AddColumn("Matchcode", 10, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			// 11 - Belegjahr
			tableInfo.AddColumn("Belegjahr", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// 12 - Belegnummer
			tableInfo.AddColumn("Belegnummer", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			// 13 - Belegart
			tableInfo.AddColumn("Belegart", 13, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			// 14 - Kennzeichen
			tableInfo.AddColumn("Kennzeichen", 14, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
			// 15 - Belegdatum
			tableInfo.AddColumn("Belegdatum", 15, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			// 16 - Benutzer
			tableInfo.AddColumn("Benutzer", 16, false, 128, true, false, false, false, false, false, false, false, typeof(System.String));
			// 17 - Statustext
			tableInfo.AddColumn("Statustext", 17, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			// 18 - Timestamp
			tableInfo.AddColumn("Timestamp", 18, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            // Uhrzeit is a String of size 11 next to the DateTime column Datum. Statustext is an
            // unsized String with the twelfth argument set.
            return tableInfo;
        }
        /// <summary>
        /// Builds the layout for TransferXML. SchemaID carries both the sixth and the ninth
        /// argument. The ninth is set on only three columns in this class: SchemaID here, SchemaID
        /// in TransferXMLSchema and StreamID in TransferXMLStreams.
        /// </summary>
        public static ITableInfo GetInfoTransferXML()
        {
            // Schemaname passes true as the fifth argument and Spezifikation passes false,
            // although both are size-50 strings.
            ITableInfo tableInfo = new TableInfo("ELBELORTransferXML", true, true);
			// 0 - SchemaID
			tableInfo.AddColumn("SchemaID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(System.Int32));
			// 1 - Mandant
			tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// 2 - Schemaname
			tableInfo.AddColumn("Schemaname", 2, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			// 3 - Spezifikation
			tableInfo.AddColumn("Spezifikation", 3, false, 50, false, false, false, false, false, false, false, false, typeof(System.String));
			// 4 - Timestamp
			tableInfo.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            // Mandant is again the second leading column, after SchemaID.
            return tableInfo;
        }
        /// <summary>
        /// Builds the layout for TransferXMLMengeneinheiten. OLCode (size 10) and Mandant are the
        /// columns flagged by the sixth argument.
        /// </summary>
        public static ITableInfo GetInfoTransferXMLMengeneinheiten()
        {
            // CommonCode keeps the same size 10 as OLCode. Bezeichnung is 50 and CommonName is
            // 128, and all three set the fifth argument.
            ITableInfo tableInfo = new TableInfo("ELBELORTransferXMLMengeneinheiten", true, true);
			// 0 - OLCode
			tableInfo.AddColumn("OLCode", 0, false, 10, false, true, false, false, false, false, false, false, typeof(System.String));
			// 1 - Mandant
			tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// 2 - Bezeichnung
			tableInfo.AddColumn("Bezeichnung", 2, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			// 3 - CommonCode
			tableInfo.AddColumn("CommonCode", 3, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			// 4 - CommonName
			tableInfo.AddColumn("CommonName", 4, false, 128, true, false, false, false, false, false, false, false, typeof(System.String));
			// 5 - Timestamp
			tableInfo.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            // The layout ends with the shared Timestamp column at ordinal 5.
            return tableInfo;
        }
        /// <summary>
        /// Builds the fifteen-column layout for TransferXMLSchema. Six leading columns carry the
        /// sixth argument, the most of any table here: SchemaID, Mandant, Belegart, Entitaet,
        /// Bereich and Attributname. SchemaID also has the ninth argument set, as it does in
        /// TransferXML.
        /// </summary>
        public static ITableInfo GetInfoTransferXMLSchema()
        {
            // Belegart is an Int16 in this table, unlike the String Belegart columns elsewhere in
            // this class.
            ITableInfo tableInfo = new TableInfo("ELBELORTransferXMLSchema", true, true);
			// 0 - SchemaID
			tableInfo.AddColumn("SchemaID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(System.Int32));
			// 1 - Mandant
			tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// 2 - Belegart
			tableInfo.AddColumn("Belegart", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			// 3 - Entitaet
			tableInfo.AddColumn("Entitaet", 3, false, 255, false, true, false, false, false, false, false, false, typeof(System.String));
			// 4 - Bereich
			tableInfo.AddColumn("Bereich", 4, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			// 5 - Attributname
			tableInfo.AddColumn("Attributname", 5, false, 30, false, true, false, false, false, false, false, false, typeof(System.String));
			// 6 - Attributwert
			tableInfo.AddColumn("Attributwert", 6, false, 30, false, false, false, false, false, false, false, false, typeof(System.String));
			// 7 - IstRemark
			tableInfo.AddColumn("IstRemark", 7, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			// 8 - Entitaetsbezeichnung
			tableInfo.AddColumn("Entitaetsbezeichnung", 8, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			// 9 - Beschreibung
			tableInfo.AddColumn("Beschreibung", 9, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			// 10 - Objekttyp
			tableInfo.AddColumn("Objekttyp", 10, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			// 11 - Tabelle
			tableInfo.AddColumn("Tabelle", 11, false, 80, true, false, false, false, false, false, false, false, typeof(System.String));
			// 12 - Feldname
			tableInfo.AddColumn("Feldname", 12, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			// 13 - Uebertragung
			tableInfo.AddColumn("Uebertragung", 13, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			// 14 - Timestamp
			tableInfo.AddColumn("Timestamp", 14, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            // Attributwert, IstRemark, Objekttyp and Uebertragung pass false as the fifth
            // argument. Entitaetsbezeichnung, Tabelle, Feldname and the unsized Beschreibung pass
            // true, and Beschreibung also sets the twelfth argument.
            return tableInfo;
        }
        /// <summary>
        /// Builds the layout for TransferXMLStreams. StreamID carries the sixth and ninth arguments
        /// and is followed by Mandant. DownloadID and BelID are not flagged by the sixth argument
        /// here, unlike in TransferProtokoll.
        /// </summary>
        public static ITableInfo GetInfoTransferXMLStreams()
        {
            // Every column after Mandant, except Timestamp, has the fifth argument true.
            // StreamText is the unsized String with the twelfth argument set.
            ITableInfo tableInfo = new TableInfo("ELBELORTransferXMLStreams", true, true);
			// 0 - StreamID
			tableInfo.AddColumn("StreamID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(System.Int32));
			// 1 - Mandant
			tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// 2 - DownloadID
			tableInfo.AddColumn("DownloadID", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			// 3 - Benutzer
			tableInfo.AddColumn("Benutzer", 3, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			// 4 - Datum
			tableInfo.AddColumn("Datum", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			// 5 - Uhrzeit
			tableInfo.AddColumn("Uhrzeit", 5, false, 11, true, false, false, false, false, false, false, false, typeof(System.String));
			// 6 - StreamText
			tableInfo.AddColumn("StreamText", 6, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			// 7 - BelID
			tableInfo.AddColumn("BelID", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			// 8 - Erfassungsart
			tableInfo.AddColumn("Erfassungsart", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// 9 - Belegart
			tableInfo.AddColumn("Belegart", 9, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			// 10 - Belegnummer
			tableInfo.AddColumn("Belegnummer", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			// 11 - Belegjahr
			tableInfo.AddColumn("Belegjahr", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// 12 - Timestamp
			tableInfo.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            // Uhrzeit repeats the size-11 String of TransferProtokoll. Belegart, Belegnummer and
            // Belegjahr also keep the same types and sizes as there.
            return tableInfo;
        }
        /// <summary>
        /// Builds the layout for UmlageGemeinkosten. Von (size 20), SchrittID and Mandant carry the
        /// sixth argument.
        /// </summary>
        public static ITableInfo GetInfoUmlageGemeinkosten()
        {
            // Bis matches Von's size of 20 but sits outside the leading group. It has the fifth
            // argument false.
            ITableInfo tableInfo = new TableInfo("ELBELORUmlageGemeinkosten", true, true);
			// 0 - Von
			tableInfo.AddColumn("Von", 0, false, 20, false, true, false, false, false, false, false, false, typeof(System.String));
			// 1 - SchrittID
			tableInfo.AddColumn("SchrittID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			// 2 - Mandant
			tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// 3 - Bis
			tableInfo.AddColumn("Bis", 3, false, 20, false, false, false, false, false, false, false, false, typeof(System.String));
			// 4 - Timestamp
			tableInfo.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            // SchrittID is Int16 here and in UmlagePeriodenanteil, so the two Umlage tables
            // declare that column identically.
            return tableInfo;
        }
        /// <summary>
        /// Builds the layout for UmlagePeriodenanteil. Periode (Int32), SchrittID and Mandant carry
        /// the sixth argument.
        /// </summary>
        public static ITableInfo GetInfoUmlagePeriodenanteil()
        {
            // Anteil is the only other data column. It is a Decimal with the fifth argument false.
            ITableInfo tableInfo = new TableInfo("ELBELORUmlagePeriodenanteil", true, true);
			// 0 - Periode
			tableInfo.AddColumn("Periode", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			// 1 - SchrittID
			tableInfo.AddColumn("SchrittID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			// 2 - Mandant
			tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// 3 - Anteil
			tableInfo.AddColumn("Anteil", 3, false, 0, false, false, false, false, false, false, false, false, typeof(System.Decimal));
			// 4 - Timestamp
			tableInfo.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            // As in every method above, the returned TableInfo ends with Timestamp, here at
            // ordinal 4.
            return tableInfo;
        }
    }
}

/*
 * Builds the column layout of the sales document types table as a schema object. One static method
 * creates a table description named "KHKVKBelegarten", registers 38 columns in a fixed order, and
 * returns it through the ITableInfo interface. Each column is given a running index, a size value,
 * a set of boolean flags and its CLR type. Nothing is cached, so every call builds a new,
 * independent layout.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{ 
	using System;

	/// <summary>
	/// Provider for entity table layouts.
	/// </summary>
	public partial class MainEntityTableInfo : IEntityTableInfoProvider, Renlarex.OfficeLine.Data.Schema.ITableInfoProvider
	{
		#region ITableInfo-Methods

		
		/// <summary>
		///  Returns the Entity-Layoutobject for the sales document types table.
		/// </summary>
		/// <returns>Renlarex.OfficeLine.Data.Schema.ITableInfo</returns>
		public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoVKBelegarten()
		{
			// The constructor takes the table name and two flags, and the local variable reuses
			// the table name. All later AddColumn calls fill this one instance.
			Renlarex.OfficeLine.Data.Schema.ITableInfo KHKVKBelegarten = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKVKBelegarten" ,true, true );
			// The second argument is a running index from 0 to 37 that matches the order of the
			// calls, so a column inserted in the middle means renumbering every later call. For
			// string columns the fourth argument holds the length, here 3. Kennzeichen is the only
			// column that passes true as the sixth argument.
			KHKVKBelegarten.AddColumn("Kennzeichen" ,0 ,false, 3, false ,true, false , false, false, false, false ,false ,typeof(string) );
			// Columns that are not strings pass 0 as the fourth argument, written here as the cast
			// (int)0.
			KHKVKBelegarten.AddColumn("Erfassungsart" ,1 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			// The fifth flag differs between columns: it is true here and false for the two
			// columns above. When lines are copied or reordered, it has to stay with its own
			// column.
			KHKVKBelegarten.AddColumn("Bezeichnung" ,2 ,false, 50, true ,false, false , false, false, false, false ,false ,typeof(string) );
			KHKVKBelegarten.AddColumn("BezeichnungReport" ,3 ,false, 35, true ,false, false , false, false, false, false ,false ,typeof(string) );
			KHKVKBelegarten.AddColumn("Nummernkreis" ,4 ,false, 10, true ,false, false , false, false, false, false ,false ,typeof(string) );
			KHKVKBelegarten.AddColumn("NummernkreisArt" ,5 ,false, (int)0, true ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("Gleichgewichtsstatistik" ,6 ,false, (int)0, true ,false, false , false, false, false, false ,false ,typeof(short) );
			// The Ist… and Mit… columns are typed short, not bool, and use the same flag pattern
			// as most other short columns.
			KHKVKBelegarten.AddColumn("IstInitialbeleg" ,7 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("IstDialoganlage" ,8 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("IstSammelbeleg" ,9 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("RoherloesModus" ,10 ,false, (int)0, true ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("StatistikWirkungUmsatz" ,11 ,false, (int)0, true ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("StatistikWirkungMenge" ,12 ,false, (int)0, true ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("MitFibuUebergabe" ,13 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("FibuUebergabeMode" ,14 ,false, (int)0, true ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("Disposition" ,15 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("DispositionWirkung" ,16 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("Lagerbuchung" ,17 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("LagerbuchungWirkung" ,18 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			// From here to index 26, each GG column comes directly before its matching …Wirkung
			// column, with consecutive indices. A new pair has to keep both the pairing and the
			// numbering.
			KHKVKBelegarten.AddColumn("GGBestellt" ,19 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("GGBestelltWirkung" ,20 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("GGGeliefert" ,21 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("GGGeliefertWirkung" ,22 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("GGRetour" ,23 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("GGRetourWirkung" ,24 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("GGBerechnet" ,25 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("GGBerechnetWirkung" ,26 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			// LBWPositiv and LBWNegativ are two-character string columns, the shortest text length
			// in this table.
			KHKVKBelegarten.AddColumn("LBWPositiv" ,27 ,false, 2, true ,false, false , false, false, false, false ,false ,typeof(string) );
			KHKVKBelegarten.AddColumn("LBWNegativ" ,28 ,false, 2, true ,false, false , false, false, false, false ,false ,typeof(string) );
			KHKVKBelegarten.AddColumn("MEKBerechnung" ,29 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("MitNachweisPflicht" ,30 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("MitGueltigkeit" ,31 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("Archiv" ,32 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("Projekt" ,33 ,false, (int)0, true ,false, false , false, false, false, false ,false ,typeof(short) );
			KHKVKBelegarten.AddColumn("Editierbar" ,34 ,false, (int)0, false ,false, false , false, false, false, false ,false ,typeof(short) );
			// Option is the only column typed int. Every other numeric column is short.
			KHKVKBelegarten.AddColumn("Option" ,35 ,false, (int)0, true ,false, false , false, false, false, false ,false ,typeof(int) );
			KHKVKBelegarten.AddColumn("AnzeigeIndex" ,36 ,false, (int)0, true ,false, false , false, false, false, false ,false ,typeof(short) );
			// Timestamp is the last column and the only one typed Byte[]. It is also the only
			// column that sets the third and eighth flags to true, so any column appended after it
			// needs index 38.
			KHKVKBelegarten.AddColumn("Timestamp" ,37 ,true, (int)0, false ,false, false , true, false, false, false ,false ,typeof(Byte[]) );
			// The caller receives the fully populated layout through the interface type, and no
			// reference to it is kept inside this class.
			return KHKVKBelegarten;
		}

		
		#endregion ITableInfo-Methods
	}
} 

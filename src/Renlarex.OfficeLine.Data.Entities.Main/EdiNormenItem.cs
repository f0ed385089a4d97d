using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	/// <summary>
	/// The EdiNormenItem class represents the EDI_NORMEN entity.
	/// </summary>
	[Serializable()]
	public class EdiNormenItem : EntityItem
	{
		/// <summary>
		/// This is a constant value that represents the data field Norm. </summary>
		public const string NormFieldID = "Norm";

		/// <summary>
		/// This is a constant value that represents the data field Adressat. </summary>
		public const string AdressatFieldID = "Adressat";

		/// <summary>
		/// This is a constant value that represents the data field Mandant. </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// This is a constant value that represents the data field Beschreibung. </summary>
		public const string BeschreibungFieldID = "Beschreibung";

		/// <summary>
		/// This is a constant value that represents the data field DFUEPfad. </summary>
		public const string DFUEPfadFieldID = "DFUEPfad";

		/// <summary>
		/// This is a constant value that represents the data field DFUEPrefix. </summary>
		public const string DFUEPrefixFieldID = "DFUEPrefix";

		/// <summary>
		/// This is a constant value that represents the data field Satzlaenge. </summary>
		public const string SatzlaengeFieldID = "Satzlaenge";

		/// <summary>
		/// This is a constant value that represents the data field Konverter. </summary>
		public const string KonverterFieldID = "Konverter";

		/// <summary>
		/// This is a constant value that represents the data field ExportImport. </summary>
		public const string ExportImportFieldID = "ExportImport";

		/// <summary>
		/// This is a constant value that represents the data field IstSatzendeCrLf. </summary>
		public const string IstSatzendeCrLfFieldID = "IstSatzendeCrLf";

		/// <summary>
		/// This is a constant value that represents the data field ShellCmd. </summary>
		public const string ShellCmdFieldID = "ShellCmd";

		/// <summary>
		/// This is a constant value that represents the data field DFUEPfadExport. </summary>
		public const string DFUEPfadExportFieldID = "DFUEPfadExport";

		/// <summary>
		/// This is a constant value that represents the data field DFUEPrefixExport. </summary>
		public const string DFUEPrefixExportFieldID = "DFUEPrefixExport";

		/// <summary>
		/// This is a constant value that represents the data field Timestamp. </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the EdiNormenItem class.
		/// </summary>
		public EdiNormenItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the EdiNormenItem class with a specified primary key.
		/// </summary>
		/// <param name="norm"></param>
		/// <param name="adressat"></param>
		/// <param name="mandant"></param>
		public EdiNormenItem( string norm, int adressat, short mandant)
		{
			// The key has three parts: Norm, Adressat and Mandant. All three must be set for
			// fetch, delete and child syncing to find the row.
			this.Norm = norm;
			this.Adressat = adressat;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the EdiNormenItem class with data copied from the source object.
		/// </summary>
		/// <param name="source">The source to copy data from.</param>
		public EdiNormenItem( EdiNormenItem source )
		{
			// Copies the source's field values, key parts included.
			base.Clone( source );
		}

		/// <summary>
		/// Norm.
		/// </summary>
		public string Norm
		{
			// Norm is read with GetString, unlike the optional text fields, because it is part of
			// the key.
			get { return this.GetString( NormFieldID ); }
			set { this[NormFieldID] = value; }
		}

		/// <summary>
		/// Adressat.
		/// </summary>
		public int Adressat
		{
			// Second key part.
			get { return this.GetInt32( AdressatFieldID ); }
			set { this[AdressatFieldID] = value; }
		}

		/// <summary>
		/// Mandant.
		/// </summary>
		public short Mandant
		{
			// Tenant and third key part; the set's tenant fetch filters on it alone.
			get { return this.GetInt16( MandantFieldID ); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Beschreibung.
		/// </summary>
		public string Beschreibung
		{
			// Optional text. BeschreibungValue reads the same field without the nullable
			// semantics.
			get { return this.GetNullableString( BeschreibungFieldID ); }
			set { this[BeschreibungFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Beschreibung data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public string BeschreibungValue
		{
			get { return this.GetString( BeschreibungFieldID ); }
		}

		/// <summary>
		/// DFUEPfad.
		/// </summary>
		public string DFUEPfad
		{
			get { return this.GetNullableString( DFUEPfadFieldID ); }
			set { this[DFUEPfadFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the DFUEPfad data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public string DFUEPfadValue
		{
			get { return this.GetString( DFUEPfadFieldID ); }
		}

		/// <summary>
		/// DFUEPrefix.
		/// </summary>
		public string DFUEPrefix
		{
			get { return this.GetNullableString( DFUEPrefixFieldID ); }
			set { this[DFUEPrefixFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the DFUEPrefix data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public string DFUEPrefixValue
		{
			get { return this.GetString( DFUEPrefixFieldID ); }
		}

		/// <summary>
		/// Satzlaenge.
		/// </summary>
		public short? Satzlaenge
		{
			// Nullable record length, so a missing length stays distinct from zero.
			// SatzlaengeValue reads it as a plain short.
			get { return this.GetNullableInt16( SatzlaengeFieldID ); }
			set { this[SatzlaengeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Satzlaenge data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public short SatzlaengeValue
		{
			get { return this.GetInt16( SatzlaengeFieldID ); }
		}

		/// <summary>
		/// Konverter.
		/// </summary>
		public string Konverter
		{
			get { return this.GetNullableString( KonverterFieldID ); }
			set { this[KonverterFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Konverter data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public string KonverterValue
		{
			get { return this.GetString( KonverterFieldID ); }
		}

		/// <summary>
		/// ExportImport.
		/// </summary>
		public short ExportImport
		{
			// Stored as a plain short and not nullable; its coded values are not defined here.
			get { return this.GetInt16( ExportImportFieldID ); }
			set { this[ExportImportFieldID] = value; }
		}

		/// <summary>
		/// IstSatzendeCrLf.
		/// </summary>
		public bool IstSatzendeCrLf
		{
			// Any nonzero stored value reads as true. A row holding 1 reads true, but writing true
			// back stores -1.
			get { return Convert.ToBoolean( this.GetInt16( IstSatzendeCrLfFieldID ) ); }
			set
			{
				if( value )
				{
					// True is written as -1, not 1; keep that value if other readers compare the
					// column to -1.
					this[IstSatzendeCrLfFieldID] = (short)-1;
				}
				else
				{
					this[IstSatzendeCrLfFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// ShellCmd.
		/// </summary>
		public string ShellCmd
		{
			get { return this.GetNullableString( ShellCmdFieldID ); }
			set { this[ShellCmdFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the ShellCmd data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public string ShellCmdValue
		{
			get { return this.GetString( ShellCmdFieldID ); }
		}

		/// <summary>
		/// DFUEPfadExport.
		/// </summary>
		public string DFUEPfadExport
		{
			get { return this.GetNullableString( DFUEPfadExportFieldID ); }
			set { this[DFUEPfadExportFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the DFUEPfadExport data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public string DFUEPfadExportValue
		{
			get { return this.GetString( DFUEPfadExportFieldID ); }
		}

		/// <summary>
		/// DFUEPrefixExport.
		/// </summary>
		public string DFUEPrefixExport
		{
			get { return this.GetNullableString( DFUEPrefixExportFieldID ); }
			set { this[DFUEPrefixExportFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the DFUEPrefixExport data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public string DFUEPrefixExportValue
		{
			get { return this.GetString( DFUEPrefixExportFieldID ); }
		}

		/// <summary>
		/// Timestamp.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public byte[] Timestamp
		{
			// Database-supplied row timestamp, hidden from binding.
			get { return this.GetBytes( TimestampFieldID ); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>Gets the type of the entity.</summary>
		/// <value>An instance of the <see cref="T:System.Type" /> class.</value>
		public override Type EntityType
		{
			get { return typeof( EdiNormenItem); }
		}

		/// <summary>
		/// Gets a collection of relationship items with related entity EDI_NORM_SATZARTEN.
		/// </summary>
		[TypeContainedAttribute( typeof(EdiNormSatzartenItem) )]
		public EdiNormSatzartenSet RelatedEdiNormSatzarten
		{
			get
			{
				// The child set is cached in the container under this name, so only the first
				// access reads the database. Later accesses return the same set with any unsaved
				// edits.
				EdiNormSatzartenSet childEntities = this.Container.GetChild( "RelatedEdiNormSatzarten" ) as EdiNormSatzartenSet;
				if( childEntities == null )
				{
					childEntities = this.GetRelatedEdiNormSatzarten();
					// Parent is set before the set is registered, so child items added later can
					// receive this item's key through UpdateConstrainedData.
					childEntities.Parent = this;
					this.Container.AddChild( "RelatedEdiNormSatzarten", childEntities );
				}
				return childEntities;
			}
		}

		/// <summary>
		/// Creates a new instance of the EdiNormenItem entity.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="norm"></param>
		/// <param name="adressat"></param>
		/// <param name="mandant"></param>
		/// <returns>An instance of the EdiNormenItem entity</returns>
		public static EdiNormenItem Create( IEntityAdapter adapter, string norm, int adressat, short mandant)
		{
			// Sets the three key parts through the key constructor and attaches the adapter; the
			// item is still unsaved.
			EdiNormenItem newEdiNormen = new EdiNormenItem( norm, adressat, mandant);
			newEdiNormen.Adapter = adapter;
			return newEdiNormen;
		}

		/// <summary>
		/// Fetches an EdiNormenItem by its primary key.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="norm"></param>
		/// <param name="adressat"></param>
		/// <param name="mandant"></param>
		/// <returns>An instance of the EdiNormenItem entity.</returns>
		public static EdiNormenItem Fetch( IEntityAdapter adapter, string norm, int adressat, short mandant)
		{
			// Committed-read shortcut for the three-part key fetch.
			return EdiNormenItem.Fetch( adapter, norm, adressat, mandant, false );
		}

		/// <summary>
		/// Fetches an EdiNormenItem by its primary key.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="norm"></param>
		/// <param name="adressat"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot">True to fetch uncommitted changes (dirty read), false otherwise.</param>
		/// <returns>An instance of the EdiNormenItem entity.</returns>
		public static EdiNormenItem Fetch( IEntityAdapter adapter, string norm, int adressat, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All three key parts are added as clauses; leaving one out could match more than one
			// row.
			parameters.AddClauseParameter( EdiNormenItem.NormFieldID, norm );
			parameters.AddClauseParameter( EdiNormenItem.AdressatFieldID, adressat );
			parameters.AddClauseParameter( EdiNormenItem.MandantFieldID, mandant );
			return EdiNormenItem.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Fetches an EdiNormenItem by its primary key.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="parameters">The parameters used to filter the query.</param>
		/// <returns>An instance of the EdiNormenItem entity.</returns>
		public static EdiNormenItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// Shared end point for the keyed fetches.
			return adapter.Fetch<EdiNormenItem>( parameters );
		}

		/// <summary>
		/// Attempts to delete an EdiNormenItem from the database.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="norm"></param>
		/// <param name="adressat"></param>
		/// <param name="mandant"></param>
		/// <returns>True if the delete succeeded, false otherwise.</returns>
		public static bool Delete( IEntityAdapter adapter, string norm, int adressat, short mandant)
		{
			// The temporary item carries only the three key parts needed to locate the row. Its
			// child rows are not loaded here.
			EdiNormenItem tempEdiNormen = new EdiNormenItem( norm, adressat, mandant);
			return adapter.TryDelete( tempEdiNormen ).IsSucceeded;
		}


		/// <summary>
		/// Returns a collection of EdiNormSatzartenSet entities with their parent relationships of EdiNormenItem.
		/// </summary>
		/// <returns>An instance of the EdiNormSatzartenSet containing EdiNormSatzartenItem entities.</returns>
		public EdiNormSatzartenSet GetRelatedEdiNormSatzarten()
		{
			// A new item has no stored children, so an empty set is returned without querying the
			// database.
			if( this.State == EntityDataState.New )
			{
				return new EdiNormSatzartenSet();
			}
			else
			{
				// Loads the child rows matching all three parent key parts, with a committed read.
				return EdiNormSatzartenSet.Fetch( this.Adapter, this.Norm, this.Adressat, this.Mandant, false );
			}
		}

		/// <summary>
		/// Overridden to update the base constraints on child items.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
			// Copies the parent key into the child, so a child added to the related set always
			// carries Norm, Adressat and Mandant of this item, overwriting whatever it held.
			if( childEntity is EdiNormSatzartenItem )
			{
				( (EdiNormSatzartenItem)childEntity ).Norm = this.Norm;
				( (EdiNormSatzartenItem)childEntity ).Adressat = this.Adressat;
				( (EdiNormSatzartenItem)childEntity ).Mandant = this.Mandant;
			}
		}
	}
}

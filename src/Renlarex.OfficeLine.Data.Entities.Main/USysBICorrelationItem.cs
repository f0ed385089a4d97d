using System;
using System.Data;
using System.ComponentModel;
using System.Text;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
using CoreData = Renlarex.Core.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region USysBICorrelationItem Class

	/// <summary>
	/// Represents a single item of the <see cref="USysBICorrelationSet" /> collection.
	/// </summary>
	[Serializable()]
	public class USysBICorrelationItem
		: EntityItem
	{
		#region Field IDs

		/// <summary>
		/// These ten fields belong to the field mapping. The four key fields are CubeID, OLClass,
		/// Field and XMLMusterDimension, and the remaining strings may be null.
		/// </summary>
		public const string CubeIDFieldID = "CubeID";
		public const string OLClassFieldID = "OLClass";
		public const string FieldFieldID = "Field";
		public const string XMLMusterDimensionFieldID = "XMLMusterDimension";
		public const string DMDimTableNameFieldID = "DMDimTableName";
		public const string DMGruppenTableNameFieldID = "DMGruppenTableName";
		public const string SQLTableNameFieldID = "SQLTableName";
		public const string XMLExampleDimensionFileFieldID = "XMLExampleDimensionFile";
		public const string DimensionNameAliasFieldID = "DimensionNameAlias";
		public const string TimestampFieldID = "Timestamp";
		#endregion //Field IDs

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="USysBICorrelationItem" /> class.
		/// </summary>
		public USysBICorrelationItem() : base()
		{
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="USysBICorrelationItem" /> class.
		/// </summary>
		/// <param name="cubeID">initial value for <see cref="CubeID" /> field.</param>
		/// <param name="oLClass">initial value for <see cref="OLClass" /> field.</param>
		/// <param name="field">initial value for <see cref="Field" /> field.</param>
		/// <param name="xMLMusterDimension">initial value for <see cref="XMLMusterDimension" /> field.</param>
		public USysBICorrelationItem(int cubeID, string oLClass, string field, string xMLMusterDimension)
		{
			// XMLMusterDimension is part of the key, so one class field can map to several
			// dimensions of the same cube.
			this.CubeID = cubeID;
			this.OLClass = oLClass;
			this.Field = field;
			this.XMLMusterDimension = xMLMusterDimension;
		}
		
		/// <summary>
		/// Initializes a copy of <see cref="USysBICorrelationItem" /> class.
		/// </summary>
		/// <param name="source">The source.</param>
		public USysBICorrelationItem(USysBICorrelationItem source) : base()
		{
			this.Clone(source);
		}
		#endregion //Constructors

		#region Public Properties

		/// <summary>
		/// Gets or sets the value of 'CubeID'. 
		/// </summary>
		public int CubeID
		{
			get { return this.GetInt32(CubeIDFieldID); }
			set { this[CubeIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of 'OLClass'. 
		/// </summary>
		public string OLClass
		{
			get { return this.GetString(OLClassFieldID); }
			set { this[OLClassFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of 'Field'. 
		/// </summary>
		public string Field
		{
			get { return this.GetString(FieldFieldID); }
			set { this[FieldFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of 'XMLMusterDimension'. 
		/// </summary>
		public string XMLMusterDimension
		{
			get { return this.GetString(XMLMusterDimensionFieldID); }
			set { this[XMLMusterDimensionFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of 'DMDimTableName'. Allows null.
		/// </summary>
		public string DMDimTableName
		{
			// Each nullable string here comes in pairs. The settable property gives back null,
			// while the hidden ...Value property reads the same column through GetString.
			get { return this.GetNullableString(DMDimTableNameFieldID); }
			set { this[DMDimTableNameFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of 'DMDimTableName' as string.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string DMDimTableNameValue
		{
			// This is read-only, so writes must go through DMDimTableName.
			get { return this.GetString(DMDimTableNameFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of 'DMGruppenTableName'. Allows null.
		/// </summary>
		public string DMGruppenTableName
		{
			get { return this.GetNullableString(DMGruppenTableNameFieldID); }
			set { this[DMGruppenTableNameFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of 'DMGruppenTableName' as string.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string DMGruppenTableNameValue
		{
			get { return this.GetString(DMGruppenTableNameFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of 'SQLTableName'. Allows null.
		/// </summary>
		public string SQLTableName
		{
			// SQLTableName may be null on a mapping row, so check for null before using it in a
			// query.
			get { return this.GetNullableString(SQLTableNameFieldID); }
			set { this[SQLTableNameFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of 'SQLTableName' as string.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string SQLTableNameValue
		{
			get { return this.GetString(SQLTableNameFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of 'XMLExampleDimensionFile'. Allows null.
		/// </summary>
		public string XMLExampleDimensionFile
		{
			get { return this.GetNullableString(XMLExampleDimensionFileFieldID); }
			set { this[XMLExampleDimensionFileFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of 'XMLExampleDimensionFile' as string.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string XMLExampleDimensionFileValue
		{
			get { return this.GetString(XMLExampleDimensionFileFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of 'DimensionNameAlias'. Allows null.
		/// </summary>
		public string DimensionNameAlias
		{
			// DimensionNameAlias may be null, so callers that need a display name must fall back
			// when it is missing.
			get { return this.GetNullableString(DimensionNameAliasFieldID); }
			set { this[DimensionNameAliasFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of 'DimensionNameAlias' as string.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string DimensionNameAliasValue
		{
			get { return this.GetString(DimensionNameAliasFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of 'Timestamp'. 
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		public override Type EntityType { get { return typeof(USysBICorrelationItem); } }
		#endregion //Public Properties
	
		#region Factory Methods
		
		public static USysBICorrelationItem Create(IEntityAdapter adapter, int cubeID, string oLClass, string field, string xMLMusterDimension)
		{
			return new USysBICorrelationItem(cubeID, oLClass, field, xMLMusterDimension) { Adapter = adapter };
		}
		
		public static USysBICorrelationItem Fetch(IEntityAdapter adapter, int cubeID, string oLClass, string field, string xMLMusterDimension)
		{
			return Fetch(adapter, cubeID, oLClass, field, xMLMusterDimension, false);
		}
		
		/// <summary>
		/// This looks up one mapping by its full four-part key, and the nullable table and alias
		/// columns play no part in the match.
		/// </summary>
		public static USysBICorrelationItem Fetch(IEntityAdapter adapter, int cubeID, string oLClass, string field, string xMLMusterDimension, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(USysBICorrelationItem.CubeIDFieldID, cubeID);
			parameters.AddClauseParameter(USysBICorrelationItem.OLClassFieldID, oLClass);
			parameters.AddClauseParameter(USysBICorrelationItem.FieldFieldID, field);
			parameters.AddClauseParameter(USysBICorrelationItem.XMLMusterDimensionFieldID, xMLMusterDimension);
			return Fetch(adapter, parameters);
		}
		
		public static USysBICorrelationItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysBICorrelationItem>(parameters);
		}
		
		/// <summary>
		/// Only the four key fields are set on the throwaway item, so the nullable columns do not
		/// affect which row TryDelete targets.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int cubeID, string oLClass, string field, string xMLMusterDimension)
		{
			USysBICorrelationItem tmpUSysBICorrelationItem = new USysBICorrelationItem(cubeID, oLClass, field, xMLMusterDimension);
			return adapter.TryDelete(tmpUSysBICorrelationItem).IsSucceeded;
		}
		#endregion //Factory Methods

		#region Helper Methods

		/// <summary>
		/// this method would be called internally after an actual
		/// field of the underlying entity has been changed; you can
		/// override this method to coerce the change of a field to other fields.
		/// Note: this method could be called during the construction of this object
		/// (at the time of initialization of the fields).
		/// </summary>
		/// <param name="childEntity">The child entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion //Helper Methods
	}
	#endregion //USysBICorrelationItem Class
	
	#region USysBICorrelationSet Class

	/// <summary>
	/// Represents a strong-typed collection of <see cref="USysBICorrelationItem" /> entities.
	/// </summary>
	[Serializable()]
	public class USysBICorrelationSet
		: EntitySet<USysBICorrelationItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="USysBICorrelationSet" /> class.
		/// </summary>
		public USysBICorrelationSet() : base()
		{
		}
		#endregion //Constructors

		public override Type EntityType { get { return typeof(USysBICorrelationItem); } }

		#region Factory Methods

		/// <summary>
		/// This set has no company field, so the parameterless fetch loads every mapping of every
		/// cube.
		/// </summary>
		public static USysBICorrelationSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		/// <summary>
		/// An empty parameter list carries no clause, so only the snapshot flag shapes this query.
		/// </summary>
		public static USysBICorrelationSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}
		
		public static USysBICorrelationSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysBICorrelationSet>(parameters);
		}
		#endregion //Factory Methods

		#region Public methods

		/// <summary>
		/// Finds an item with the specified primary keys
		/// </summary>
		/// <param name="cubeID">key '<see cref="USysBICorrelationItem.CubeID" />' to search for</param>
		/// <param name="oLClass">key '<see cref="USysBICorrelationItem.OLClass" />' to search for</param>
		/// <param name="field">key '<see cref="USysBICorrelationItem.Field" />' to search for</param>
		/// <param name="xMLMusterDimension">key '<see cref="USysBICorrelationItem.XMLMusterDimension" />' to search for</param>
		/// <returns>the <see cref="USysBICorrelationItem" /> with the given primary key(s), if exists.</returns>
		public USysBICorrelationItem FindItem(int cubeID, string oLClass, string field, string xMLMusterDimension) 
		{
			// FindItem only searches the loaded set, and it returns null if this set was fetched
			// with a narrower filter that left the item out.
			PredicatePropertyCollection pk = new PredicatePropertyCollection();
			pk.AddEquals(USysBICorrelationItem.CubeIDFieldID, cubeID);
			pk.AddEquals(USysBICorrelationItem.OLClassFieldID, oLClass);
			pk.AddEquals(USysBICorrelationItem.FieldFieldID, field);
			pk.AddEquals(USysBICorrelationItem.XMLMusterDimensionFieldID, xMLMusterDimension);
			return FindFirst(pk);
		}
		#endregion //Public methods
	}
	#endregion //USysBICorrelationSet Class
}

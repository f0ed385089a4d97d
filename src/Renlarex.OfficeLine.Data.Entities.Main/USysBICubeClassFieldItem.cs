using System;
using System.Data;
using System.ComponentModel;
using System.Text;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
using CoreData = Renlarex.Core.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region USysBICubeClassFieldItem Class

	/// <summary>
	/// Represents a single item of the <see cref="USysBICubeClassFieldSet" /> collection.
	/// </summary>
	[Serializable()]
	public class USysBICubeClassFieldItem
		: EntityItem
	{
		#region Field IDs

		/// <summary>
		/// This uses the same four key fields as USysBICorrelationItem, so a row here and a mapping
		/// row with equal keys refer to the same cube field.
		/// </summary>
		public const string CubeIDFieldID = "CubeID";
		public const string OLClassFieldID = "OLClass";
		public const string FieldFieldID = "Field";
		public const string XMLMusterDimensionFieldID = "XMLMusterDimension";
		public const string SelectedFieldID = "Selected";
		public const string TimestampFieldID = "Timestamp";
		#endregion //Field IDs

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="USysBICubeClassFieldItem" /> class.
		/// </summary>
		public USysBICubeClassFieldItem() : base()
		{
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="USysBICubeClassFieldItem" /> class.
		/// </summary>
		/// <param name="cubeID">initial value for <see cref="CubeID" /> field.</param>
		/// <param name="oLClass">initial value for <see cref="OLClass" /> field.</param>
		/// <param name="field">initial value for <see cref="Field" /> field.</param>
		/// <param name="xMLMusterDimension">initial value for <see cref="XMLMusterDimension" /> field.</param>
		public USysBICubeClassFieldItem(int cubeID, string oLClass, string field, string xMLMusterDimension)
		{
			this.CubeID = cubeID;
			this.OLClass = oLClass;
			this.Field = field;
			this.XMLMusterDimension = xMLMusterDimension;
		}
		
		/// <summary>
		/// Initializes a copy of <see cref="USysBICubeClassFieldItem" /> class.
		/// </summary>
		/// <param name="source">The source.</param>
		public USysBICubeClassFieldItem(USysBICubeClassFieldItem source) : base()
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
		/// Gets or sets the value of 'Selected'. 
		/// </summary>
		public bool Selected
		{
			// Convert.ToBoolean treats any non-zero stored value as true, so both -1 and 1 read as
			// selected.
			get { return Convert.ToBoolean(this.GetInt16(SelectedFieldID)); }
			// True is stored as -1 and false as 0, so keep this pair if the column is read outside
			// this class.
			set { this[SelectedFieldID] = value ? (short)-1 : (short)0; }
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

		public override Type EntityType { get { return typeof(USysBICubeClassFieldItem); } }
		#endregion //Public Properties
	
		#region Factory Methods
		
		/// <summary>
		/// Selected is not set here, so a new item keeps whatever default the base item gives the
		/// column until it is assigned.
		/// </summary>
		public static USysBICubeClassFieldItem Create(IEntityAdapter adapter, int cubeID, string oLClass, string field, string xMLMusterDimension)
		{
			return new USysBICubeClassFieldItem(cubeID, oLClass, field, xMLMusterDimension) { Adapter = adapter };
		}
		
		public static USysBICubeClassFieldItem Fetch(IEntityAdapter adapter, int cubeID, string oLClass, string field, string xMLMusterDimension)
		{
			return Fetch(adapter, cubeID, oLClass, field, xMLMusterDimension, false);
		}
		
		public static USysBICubeClassFieldItem Fetch(IEntityAdapter adapter, int cubeID, string oLClass, string field, string xMLMusterDimension, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(USysBICubeClassFieldItem.CubeIDFieldID, cubeID);
			parameters.AddClauseParameter(USysBICubeClassFieldItem.OLClassFieldID, oLClass);
			parameters.AddClauseParameter(USysBICubeClassFieldItem.FieldFieldID, field);
			parameters.AddClauseParameter(USysBICubeClassFieldItem.XMLMusterDimensionFieldID, xMLMusterDimension);
			return Fetch(adapter, parameters);
		}
		
		public static USysBICubeClassFieldItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysBICubeClassFieldItem>(parameters);
		}
		
		/// <summary>
		/// This removes one field selection by its full key. It reports false instead of throwing
		/// when TryDelete fails.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int cubeID, string oLClass, string field, string xMLMusterDimension)
		{
			USysBICubeClassFieldItem tmpUSysBICubeClassFieldItem = new USysBICubeClassFieldItem(cubeID, oLClass, field, xMLMusterDimension);
			return adapter.TryDelete(tmpUSysBICubeClassFieldItem).IsSucceeded;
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
	#endregion //USysBICubeClassFieldItem Class
	
	#region USysBICubeClassFieldSet Class

	/// <summary>
	/// Represents a strong-typed collection of <see cref="USysBICubeClassFieldItem" /> entities.
	/// </summary>
	[Serializable()]
	public class USysBICubeClassFieldSet
		: EntitySet<USysBICubeClassFieldItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="USysBICubeClassFieldSet" /> class.
		/// </summary>
		public USysBICubeClassFieldSet() : base()
		{
		}
		#endregion //Constructors

		public override Type EntityType { get { return typeof(USysBICubeClassFieldItem); } }

		#region Factory Methods

		/// <summary>
		/// This loads every cube's field selections with no filter, and an empty table gives an
		/// empty set.
		/// </summary>
		public static USysBICubeClassFieldSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		public static USysBICubeClassFieldSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}
		
		public static USysBICubeClassFieldSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysBICubeClassFieldSet>(parameters);
		}
		#endregion //Factory Methods

		#region Public methods

		/// <summary>
		/// Finds an item with the specified primary keys
		/// </summary>
		/// <param name="cubeID">key '<see cref="USysBICubeClassFieldItem.CubeID" />' to search for</param>
		/// <param name="oLClass">key '<see cref="USysBICubeClassFieldItem.OLClass" />' to search for</param>
		/// <param name="field">key '<see cref="USysBICubeClassFieldItem.Field" />' to search for</param>
		/// <param name="xMLMusterDimension">key '<see cref="USysBICubeClassFieldItem.XMLMusterDimension" />' to search for</param>
		/// <returns>the <see cref="USysBICubeClassFieldItem" /> with the given primary key(s), if exists.</returns>
		public USysBICubeClassFieldItem FindItem(int cubeID, string oLClass, string field, string xMLMusterDimension) 
		{
			// The search covers only items already in memory, and the Selected flag takes no part
			// in the match.
			PredicatePropertyCollection pk = new PredicatePropertyCollection();
			pk.AddEquals(USysBICubeClassFieldItem.CubeIDFieldID, cubeID);
			pk.AddEquals(USysBICubeClassFieldItem.OLClassFieldID, oLClass);
			pk.AddEquals(USysBICubeClassFieldItem.FieldFieldID, field);
			pk.AddEquals(USysBICubeClassFieldItem.XMLMusterDimensionFieldID, xMLMusterDimension);
			return FindFirst(pk);
		}
		#endregion //Public methods
	}
	#endregion //USysBICubeClassFieldSet Class
}

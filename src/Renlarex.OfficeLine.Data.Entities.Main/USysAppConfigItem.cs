using System;
using System.Data;
using System.ComponentModel;
using System.Text;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
using CoreData = Renlarex.Core.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region USysAppConfigItem Class

	/// <summary>
	/// Represents a single item of the <see cref="USysAppConfigSet" /> collection.
	/// </summary>
	[Serializable()]
	public class USysAppConfigItem
		: EntityItem
	{
		#region Field IDs

		/// <summary>
		/// Six fields form the key (Mandant, UserName, App, Token, Resource, Property), and each
		/// setting row is unique for that combination.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		public const string UserNameFieldID = "UserName";
		public const string AppFieldID = "App";
		public const string TokenFieldID = "Token";
		public const string ResourceFieldID = "Resource";
		public const string PropertyFieldID = "Property";
		public const string ValueFieldID = "Value";
		public const string TimestampFieldID = "Timestamp";
		#endregion //Field IDs

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="USysAppConfigItem" /> class.
		/// </summary>
		public USysAppConfigItem() : base()
		{
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="USysAppConfigItem" /> class.
		/// </summary>
		/// <param name="mandant">initial value for <see cref="Mandant" /> field.</param>
		/// <param name="userName">initial value for <see cref="UserName" /> field.</param>
		/// <param name="app">initial value for <see cref="App" /> field.</param>
		/// <param name="token">initial value for <see cref="Token" /> field.</param>
		/// <param name="resource">initial value for <see cref="Resource" /> field.</param>
		/// <param name="property">initial value for <see cref="Property" /> field.</param>
		public USysAppConfigItem(short mandant, string userName, string app, string token, string resource, string property)
		{
			// The constructor sets only the key fields, so Value is still unset until it is
			// assigned.
			this.Mandant = mandant;
			this.UserName = userName;
			this.App = app;
			this.Token = token;
			this.Resource = resource;
			this.Property = property;
		}
		
		/// <summary>
		/// Initializes a copy of <see cref="USysAppConfigItem" /> class.
		/// </summary>
		/// <param name="source">The source.</param>
		public USysAppConfigItem(USysAppConfigItem source) : base()
		{
			this.Clone(source);
		}
		#endregion //Constructors

		#region Public Properties

		/// <summary>
		/// Gets or sets the value of 'Mandant'. 
		/// </summary>
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of 'UserName'. 
		/// </summary>
		public string UserName
		{
			get { return this.GetString(UserNameFieldID); }
			set { this[UserNameFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of 'App'. 
		/// </summary>
		public string App
		{
			get { return this.GetString(AppFieldID); }
			set { this[AppFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of 'Token'. 
		/// </summary>
		public string Token
		{
			get { return this.GetString(TokenFieldID); }
			set { this[TokenFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of 'Resource'. 
		/// </summary>
		public string Resource
		{
			get { return this.GetString(ResourceFieldID); }
			set { this[ResourceFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of 'Property'. 
		/// </summary>
		public string Property
		{
			get { return this.GetString(PropertyFieldID); }
			set { this[PropertyFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of 'Value'. Allows null.
		/// </summary>
		public string Value
		{
			// Value can be null and shows null to callers. ValueValue reads the same column
			// through GetString for callers that want a plain string.
			get { return this.GetNullableString(ValueFieldID); }
			set { this[ValueFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of 'Value' as string.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ValueValue
		{
			// ValueValue is read-only and hidden from binding so that grids show only the nullable
			// Value column.
			get { return this.GetString(ValueFieldID); }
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

		public override Type EntityType { get { return typeof(USysAppConfigItem); } }
		#endregion //Public Properties
	
		#region Factory Methods
		
		public static USysAppConfigItem Create(IEntityAdapter adapter, short mandant, string userName, string app, string token, string resource, string property)
		{
			return new USysAppConfigItem(mandant, userName, app, token, resource, property) { Adapter = adapter };
		}
		
		public static USysAppConfigItem Fetch(IEntityAdapter adapter, short mandant, string userName, string app, string token, string resource, string property)
		{
			return Fetch(adapter, mandant, userName, app, token, resource, property, false);
		}
		
		/// <summary>
		/// Every key part is sent as an equality clause. A null string key may not match a row even
		/// when the stored column is null, depending on how the adapter turns null into SQL.
		/// </summary>
		public static USysAppConfigItem Fetch(IEntityAdapter adapter, short mandant, string userName, string app, string token, string resource, string property, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(USysAppConfigItem.MandantFieldID, mandant);
			parameters.AddClauseParameter(USysAppConfigItem.UserNameFieldID, userName);
			parameters.AddClauseParameter(USysAppConfigItem.AppFieldID, app);
			parameters.AddClauseParameter(USysAppConfigItem.TokenFieldID, token);
			parameters.AddClauseParameter(USysAppConfigItem.ResourceFieldID, resource);
			parameters.AddClauseParameter(USysAppConfigItem.PropertyFieldID, property);
			return Fetch(adapter, parameters);
		}
		
		public static USysAppConfigItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysAppConfigItem>(parameters);
		}
		
		/// <summary>
		/// Delete needs all six key values, and a partial key cannot remove a group of settings.
		/// Its result is false when TryDelete fails.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, short mandant, string userName, string app, string token, string resource, string property)
		{
			USysAppConfigItem tmpUSysAppConfigItem = new USysAppConfigItem(mandant, userName, app, token, resource, property);
			return adapter.TryDelete(tmpUSysAppConfigItem).IsSucceeded;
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
	#endregion //USysAppConfigItem Class
	
	#region USysAppConfigSet Class

	/// <summary>
	/// Represents a strong-typed collection of <see cref="USysAppConfigItem" /> entities.
	/// </summary>
	[Serializable()]
	public class USysAppConfigSet
		: EntitySet<USysAppConfigItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="USysAppConfigSet" /> class.
		/// </summary>
		public USysAppConfigSet() : base()
		{
		}
		#endregion //Constructors

		public override Type EntityType { get { return typeof(USysAppConfigItem); } }

		#region Factory Methods

		public static USysAppConfigSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// This loads the settings of every user and app for one company; narrow it through the
		/// QueryParameterList overload when only one user is needed.
		/// </summary>
		public static USysAppConfigSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		
		public static USysAppConfigSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysAppConfigSet>(parameters);
		}
		#endregion //Factory Methods

		#region Public methods

		/// <summary>
		/// Finds an item with the specified primary keys
		/// </summary>
		/// <param name="mandant">key '<see cref="USysAppConfigItem.Mandant" />' to search for</param>
		/// <param name="userName">key '<see cref="USysAppConfigItem.UserName" />' to search for</param>
		/// <param name="app">key '<see cref="USysAppConfigItem.App" />' to search for</param>
		/// <param name="token">key '<see cref="USysAppConfigItem.Token" />' to search for</param>
		/// <param name="resource">key '<see cref="USysAppConfigItem.Resource" />' to search for</param>
		/// <param name="property">key '<see cref="USysAppConfigItem.Property" />' to search for</param>
		/// <returns>the <see cref="USysAppConfigItem" /> with the given primary key(s), if exists.</returns>
		public USysAppConfigItem FindItem(short mandant, string userName, string app, string token, string resource, string property) 
		{
			// FindItem matches all six key fields against items already in memory, and string
			// equality here follows the predicate collection, not the database collation.
			PredicatePropertyCollection pk = new PredicatePropertyCollection();
			pk.AddEquals(USysAppConfigItem.MandantFieldID, mandant);
			pk.AddEquals(USysAppConfigItem.UserNameFieldID, userName);
			pk.AddEquals(USysAppConfigItem.AppFieldID, app);
			pk.AddEquals(USysAppConfigItem.TokenFieldID, token);
			pk.AddEquals(USysAppConfigItem.ResourceFieldID, resource);
			pk.AddEquals(USysAppConfigItem.PropertyFieldID, property);
			return FindFirst(pk);
		}
		#endregion //Public methods
	}
	#endregion //USysAppConfigSet Class
}

/*
 * PicklistenItem is a pick-list row keyed by PickID and Mandant. Its values live in the base
 * class's field store under the string constants declared beside each property. Static factories
 * build or load items through an IEntityAdapter, and every Fetch overload ends in the one that
 * passes a QueryParameterList to the adapter. Position rows come from RelatedPicklistenPos, which
 * loads them once through GetRelatedPicklistenPos and caches the set in Container.
 * UpdateConstrainedData copies the parent key onto PicklistenPosItem children.
 */
using System;
using System.Text;
using System.Data;
using System.ComponentModel.Design;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region PicklistenItem
	
	[Serializable]
	public class PicklistenItem : EntityItem
	{

		#region Constructors / Destructor

		public PicklistenItem()
		{
		}
		
		/// <summary>
		/// Sets only the two key fields; every other field stays unset until it is assigned or
		/// loaded.
		/// </summary>
		public PicklistenItem(Int32 pickID, Int16 mandant)
		{
			this.PickID = pickID;
			this.Mandant = mandant;
		}

		public PicklistenItem(PicklistenItem source)
		{
			this.Clone(source);
			// Clone copies the source, then PickID is zeroed so the copy does not carry the
			// source's key, while Mandant and the remaining fields keep the copied values.
			this.PickID = 0;
		}
		#endregion
		#region Data Properties
		/// <summary>
		/// Each FieldID constant is both the key under which its property is stored and the clause
		/// name the Fetch overloads send, so renaming one changes both.
		/// </summary>
		public const string PickIDFieldID = "PickID";
		public Int32 PickID
		{
			get { return base.GetInt32(PickIDFieldID); }
			set { base[PickIDFieldID] = value; }
		}
			
		public const string MandantFieldID = "Mandant";
		public Int16 Mandant
		{
			get { return base.GetInt16(MandantFieldID); }
			set { base[MandantFieldID] = value; }
		}
			
		public const string PicklistenbezeichnungFieldID = "Picklistenbezeichnung";
		public String Picklistenbezeichnung
		{
			get { return base.GetString(PicklistenbezeichnungFieldID); }
			set { base[PicklistenbezeichnungFieldID] = value; }
		}
		
		public const string UserNameFieldID = "UserName";
		public String UserName
		{
			get { return base.GetString(UserNameFieldID); }
			set { base[UserNameFieldID] = value; }
		}

		public const string Sortierung1FieldID = "Sortierung1";
		public Int16 Sortierung1
		{
			get { return base.GetInt16(Sortierung1FieldID); }
			set { base[Sortierung1FieldID] = value; }
		}

		public const string Sortierung2FieldID = "Sortierung2";
		public Int16? Sortierung2
		{
			get { return base.GetNullableInt16(Sortierung2FieldID); }
			set { base[Sortierung2FieldID] = value; }
		}

		/// <summary>
		/// Reads the same Sortierung2 field through the non-nullable getter, and is marked
		/// HiddenForDataBinding and not Browsable so only the nullable property appears in
		/// designers; it has no setter.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int16 Sortierung2Value
		{
			get { return base.GetInt16(Sortierung2FieldID); }
		}

		public const string ErstellungsdatumFieldID = "Erstellungsdatum";
		public DateTime? Erstellungsdatum
		{
			get { return base.GetNullableDateTime(ErstellungsdatumFieldID); }
			set { base[ErstellungsdatumFieldID] = value; }
		}

		/// <summary>
		/// Same pattern as Sortierung2Value: a read-only, non-nullable view of Erstellungsdatum
		/// through GetDateTime.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime ErstellungsdatumValue
		{
			get { return base.GetDateTime(ErstellungsdatumFieldID); }
		}

		public const string AnzahlFieldID = "Anzahl";
		public Int16? Anzahl
		{
			get { return base.GetNullableInt16(AnzahlFieldID); }
			set { base[AnzahlFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Int16 AnzahlValue
		{
			get { return base.GetInt16(AnzahlFieldID); }
		}
		
		/// <summary>
		/// Held as a raw byte array and hidden like the Value properties; the key-only entity built
		/// in Delete never sets it.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public Byte[] Timestamp
		{
			get { return base.GetBytes(TimestampFieldID); }
			set { base[TimestampFieldID] = value; }
		}
		#endregion
		#region Entity Properties
		public override Type EntityType
		{
			get	{ return typeof(PicklistenItem);}
		}
		#endregion
		#region Parent / Child

		/// <summary>
		/// The first read looks in Container under "RelatedPicklistenPos". On a miss it loads the
		/// set, points its Parent at this item and stores it there. Later reads return that same
		/// cached set without querying again.
		/// </summary>
		[TypeContained(typeof(Renlarex.OfficeLine.Data.Entities.Main.PicklistenPosItem))]
		public PicklistenPosSet RelatedPicklistenPos
		{
			get 
			{
				PicklistenPosSet childs = (PicklistenPosSet)this.Container.GetChild("RelatedPicklistenPos");
				if(childs == null)
				{
					childs = this.GetRelatedPicklistenPos();
					childs.Parent = this;
					this.Container.AddChild("RelatedPicklistenPos",childs);
				}
				return childs;
			}
		}

		#endregion

		#region Factory Methods

		public static PicklistenItem Create(IEntityAdapter adapter, Int32 pickID, Int16 mandant)
		{
			// Builds the item in memory and attaches the adapter; nothing is read from or written
			// to the database here.
			return new PicklistenItem(pickID, mandant){Adapter = adapter};
		}

		public static PicklistenItem Fetch(IEntityAdapter adapter, Int32 pickID, Int16 mandant)
		{
			// Defaults to a committed read by passing uncommittedSnapshot as false.
			return Fetch(adapter, pickID, mandant, false);
		}

		public static PicklistenItem Fetch(IEntityAdapter adapter, Int32 pickID, Int16 mandant, bool uncommittedSnapshot)
		{
			// Example: Fetch(adapter, 17, 1, false) yields the clauses PickID = 17 and Mandant = 1
			// with UncommittedSnapshot false, then hands them to the QueryParameterList overload.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(PickIDFieldID, pickID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		public static PicklistenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Whatever adapter.Fetch returns is passed through unchanged, including its result
			// when no row matches.
			return adapter.Fetch<PicklistenItem>(parameters);
		}
		
		public static Boolean Delete(IEntityAdapter adapter, Int32 pickID, Int16 mandant)
		{
			// Deletes by key alone: a new item holding only PickID and Mandant, with no adapter or
			// Timestamp, goes to TryDelete, and only the success flag of the result is returned.
			PicklistenItem entity = new PicklistenItem(pickID, mandant);
			return adapter.TryDelete(entity).IsSucceeded;
		}

		#endregion

		#region Db-Getter Functions
		/// <summary>
		/// Queries on every call with no caching; RelatedPicklistenPos is the cached path. An item
		/// that is not New loads the positions matching its PickID and Mandant with
		/// uncommittedSnapshot false, through its own Adapter.
		/// </summary>
		public PicklistenPosSet GetRelatedPicklistenPos()
		{
			if(this.State == EntityDataState.New) // no children cause item has not been saved to dbms yet
				return new PicklistenPosSet();
			return PicklistenPosSet.FetchByPicklisten(Adapter, this.PickID, this.Mandant, false);
		}

		#endregion
		#region Implementation of UpdateConstrainedData
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Only PicklistenPosItem children are handled: they receive this item's PickID and
			// Mandant so their key points at this parent. Any other child type is left unchanged.
			if(childEntity is PicklistenPosItem)
			{
				((PicklistenPosItem)childEntity).PickID  = this.PickID;
				((PicklistenPosItem)childEntity).Mandant  = this.Mandant;
				return;
			}
		}
		#endregion
	}
	#endregion
}

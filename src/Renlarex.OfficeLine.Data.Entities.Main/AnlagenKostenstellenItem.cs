/*
 * Represents one row keyed by Anlage, Periode and Mandant that carries a Kostenstelle and a
 * Kostentraeger value. Each property reads and writes a named slot of the EntityItem base through
 * its FieldID constant. The static Create, Fetch and Delete methods all start from the three key
 * values and hand the actual work to an IEntityAdapter. AnlagenItem copies its own Anlage and
 * Mandant into these items in its UpdateConstrainedData, and loads them as a group through
 * AnlagenKostenstellenSet.Fetch.
 */
using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {


/// <summary>
/// Summary description for AnlagenKostenstellenItem.
/// </summary>
[Serializable()]
public class AnlagenKostenstellenItem: EntityItem {

	
	#region Fields.Constructors

	/// <summary>
	/// OnConstruct method.
	/// </summary>
	
	public AnlagenKostenstellenItem()
	: base() {
	}
		
	
	/// <summary>
	/// Sets only the three key properties and leaves every other field unset. Create and Delete
	/// both build their items through this constructor.
	/// </summary>
	public AnlagenKostenstellenItem(
		string anlage,
		int periode,
		short mandant
	) {
		Anlage = anlage;
		Periode = periode;
		Mandant = mandant;
	}
	

	/// <summary>
	/// Clone constructor.
	/// </summary>
	/// <param name="source"></param>
	public AnlagenKostenstellenItem(AnlagenKostenstellenItem source)
	: base() {
		Clone(source);
	}
	
	#endregion
	#region Fields.Members
	
	
	/// <summary>
	/// Each FieldID string keys both the base indexer used by its property and the clause parameter
	/// or predicate built in Fetch and in AnlagenKostenstellenSet. Changing one of these values
	/// therefore changes both the slot access and the filter.
	/// </summary>
	public const string AnlageFieldID = "Anlage";
	
	
	/// <summary>
	/// Anlage
	/// </summary>
	
	public string Anlage {
		get {
			return GetString(AnlageFieldID) ;
		}
		set {
			this[AnlageFieldID] = value ;
		}
	}
	
	
	public const string PeriodeFieldID = "Periode";
	
	
	/// <summary>
	/// Gets or sets the PERIODE.
	/// </summary>
	/// <value>The PERIODE.</value>
	
	public Int32 Periode {
		get {
			return GetInt32(PeriodeFieldID) ;
		}
		set {
			this[PeriodeFieldID] = value ;
		}
	}
	
	

	
	public const string MandantFieldID = "Mandant";
	
	
	/// <summary>
	/// Mandantennummer
	/// </summary>
	
	public Int16 Mandant {
		get {
			return GetInt16(MandantFieldID) ;
		}
		set {
			this[MandantFieldID] = value ;
		}
	}
	
	

	
	/// <summary>
	/// Kostenstelle and Kostentraeger may be absent, so their getters go through GetNullableString.
	/// The matching Value properties read the same slot through GetString instead.
	/// </summary>
	public const string KostenstelleFieldID = "Kostenstelle";
	
	
	/// <summary>
	/// Gets or sets the KOSTENSTELLE.
	/// </summary>
	/// <value>The KOSTENSTELLE.</value>
	public string Kostenstelle {
		get {
			return (string)GetNullableString(KostenstelleFieldID) ;
		}
		set {
			this[KostenstelleFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public string KostenstelleValue {
		get {
			return GetString(KostenstelleFieldID) ;
		}
	}
	
	public const string KostentraegerFieldID = "Kostentraeger";
	
	
	/// <summary>
	/// Gets or sets the KOSTENTRAEGER.
	/// </summary>
	/// <value>The KOSTENTRAEGER.</value>
	public string Kostentraeger {
		get {
			return (string)GetNullableString(KostentraegerFieldID) ;
		}
		set {
			this[KostentraegerFieldID] = value ;
		}
	}
	
	/// <summary>
	/// use this for databinding
	/// </summary>
	[HiddenForDataBinding()]
	[Browsable(false)]
	public string KostentraegerValue {
		get {
			return GetString(KostentraegerFieldID) ;
		}
	}
	
	public const string TimestampFieldID = "Timestamp";
	
	
	[HiddenForDataBinding()]
	[Browsable(false)]
	public byte[] Timestamp {
		get {
			return GetBytes(TimestampFieldID) ;
		}
		set {
			this[TimestampFieldID] = value ;
		}
	}

	#endregion
	#region Container.built
	
	public override Type EntityType {
		get { return typeof(AnlagenKostenstellenItem); }
	}
	
	#endregion


	#region Fetch methods.built

	/// <summary>
	/// No adapter call is made here. The returned item only carries the key values and the adapter
	/// reference.
	/// </summary>
	public static AnlagenKostenstellenItem Create (
		IEntityAdapter adapter
		,string anlage
		,int periode
		,short mandant	) {
	
		AnlagenKostenstellenItem item = new AnlagenKostenstellenItem(anlage
			,periode
			,mandant);
		item.Adapter = adapter;
		return item;
    }
    
	/// <summary>
	/// Fetches a (single) AnlagenKostenstellen.
	/// </summary>
	public static AnlagenKostenstellenItem Fetch (
		IEntityAdapter adapter
		,string anlage,
		int periode,
		short mandant) {
		
		// Passes false for uncommittedSnapshot.
		return Fetch(adapter, anlage, periode, mandant, false);
	}
	
	/// <summary>
	/// Fetches a (single) AnlagenKostenstellen.
	/// </summary>
	public static AnlagenKostenstellenItem Fetch (
		IEntityAdapter adapter
		, string anlage, 
		int periode, 
		short mandant, 
		bool uncommittedSnapshot
		) {
	
		// All three key values become clauses. For example, Anlage "A1", Periode 3 and Mandant 1
		// produce three clause parameters, and the result is whatever adapter.Fetch returns for
		// that list.
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		parameters.AddClauseParameter (AnlageFieldID, anlage);
		parameters.AddClauseParameter (PeriodeFieldID, periode);
		parameters.AddClauseParameter (MandantFieldID, mandant);

	
		return Fetch(adapter, parameters);
	}
	
	public static AnlagenKostenstellenItem Fetch(
		IEntityAdapter adapter
		,QueryParameterList parameters) {
		return adapter.Fetch< AnlagenKostenstellenItem >(parameters);
	}
	
	/// <summary>
	/// tries to delete a (single) AnlagenKostenstellen.
	/// </summary>
	public static bool Delete(
		IEntityAdapter adapter
		,string anlage
		,int periode
		,short mandant		) {
		
		// No row has to be loaded first: a key-only item is built and passed to TryDelete. Only
		// the IsSucceeded flag of the result reaches the caller, so a failed delete gives no
		// reason.
		AnlagenKostenstellenItem item = new AnlagenKostenstellenItem(anlage
			,periode
			,mandant
 );
		return adapter.TryDelete(item).IsSucceeded;
	}


	
	#endregion

	#region UpdateConstrainedData methods.built
	
	/// <summary>
	/// This type declares no related child sets, so there are no key values to push into children
	/// and the override does nothing.
	/// </summary>
	protected override void UpdateConstrainedData(IEntityItem childEntity)
	{
		
	}
		

	#endregion

}
}

/*
 * Each class here is a thin factory for one entity type. It derives from EntityFactory with that
 * entity's item and set types, hands its IEntityAdapter to the base constructor, and forwards
 * every call, together with this.Adapter, to a static Create, Fetch or Delete on the item type or
 * to Fetch on the set type. No factory keeps state of its own, and every result is returned
 * exactly as the static method gives it. Every overload that lacks an uncommittedSnapshot argument
 * passes false in its place. Key values are forwarded in the same order as each method declares
 * them.
 */
using System;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	#region EKBelegePositionenLagerFactory
	
	/// <summary>
	/// Addresses one row by belPosID, platzID and mandant, in that order, for Create, GetItem and
	/// Delete alike, while its list query narrows by mandant alone.
	/// </summary>
	public class EKBelegePositionenLagerFactory :
		EntityFactory<EKBelegePositionenLagerItem, EKBelegePositionenLagerSet>
	{
		#region Constructors
		
		/// <summary>
		/// The adapter goes straight to the EntityFactory base, and every method below passes
		/// this.Adapter from there, so whatever adapter is supplied here is the one each later call
		/// uses.
		/// </summary>
		public EKBelegePositionenLagerFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		/// <summary>
		/// Returns whatever EKBelegePositionenLagerItem.Create builds for this key. Because mandant
		/// is a short, an int variable needs an explicit cast, while an int constant within short
		/// range converts implicitly.
		/// </summary>
		public EKBelegePositionenLagerItem Create(int belPosID, int platzID, short mandant)
		{
			return EKBelegePositionenLagerItem.Create(this.Adapter, belPosID, platzID, mandant);
		}
		
		#endregion Create
		
		#region GetItem
		
		/// <summary>
		/// Shorthand for the four-argument overload with the snapshot flag off: GetItem(5, 2, 1)
		/// makes the same Fetch call as GetItem(5, 2, 1, false).
		/// </summary>
		public EKBelegePositionenLagerItem GetItem(int belPosID, int platzID, short mandant)
		{
			return EKBelegePositionenLagerItem.Fetch(this.Adapter, belPosID, platzID, mandant, false);
		}

		/// <summary>
		/// The flag is passed through untouched as the last Fetch argument; the factory adds no
		/// handling of its own for either value.
		/// </summary>
		public EKBelegePositionenLagerItem GetItem(int belPosID, int platzID, short mandant, bool uncommittedSnapshot)
		{
			return EKBelegePositionenLagerItem.Fetch(this.Adapter, belPosID, platzID, mandant, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		/// <summary>
		/// Returns the bool from EKBelegePositionenLagerItem.Delete as is. Its key order matches
		/// Create and GetItem, so the same three values can be reused across all three calls.
		/// </summary>
		public bool Delete(int belPosID, int platzID, short mandant)
		{
			return EKBelegePositionenLagerItem.Delete(this.Adapter, belPosID, platzID, mandant);
		}
		
		#endregion Delete
		
		#region GetList
		
		/// <summary>
		/// Fetches by mandant only, with the snapshot flag false; belPosID and platzID take no part
		/// in this query.
		/// </summary>
		public EKBelegePositionenLagerSet GetList(short mandant)
		{
			return EKBelegePositionenLagerSet.Fetch(this.Adapter, mandant, false);
		}

		public EKBelegePositionenLagerSet GetList(short mandant, bool  uncommittedSnapshot)
		{
			return EKBelegePositionenLagerSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
		
		#endregion GetList
	}

	#endregion EKBelegePositionenLagerFactory
	
	#region EKBelegePositionenReferenzFactory
	
	/// <summary>
	/// The item key has seven parts: belPosID, five numbered referenz values and mandant. Every
	/// part except mandant is an int.
	/// </summary>
	public class EKBelegePositionenReferenzFactory :
		EntityFactory<EKBelegePositionenReferenzItem, EKBelegePositionenReferenzSet>
	{
		#region Constructors
		
		public EKBelegePositionenReferenzFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		/// <summary>
		/// referenz1 to referenz5 are all int and sit side by side, so a swapped pair still
		/// compiles; the values are forwarded by position, so their order here must stay the same
		/// as in EKBelegePositionenReferenzItem.Create.
		/// </summary>
		public EKBelegePositionenReferenzItem Create(int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, short mandant)
		{
			return EKBelegePositionenReferenzItem.Create(this.Adapter, belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, mandant);
		}
		
		#endregion Create
		
		#region GetItem
		
		public EKBelegePositionenReferenzItem GetItem(int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, short mandant)
		{
			// Same seven key values as Create, with false appended as the snapshot flag.
			return EKBelegePositionenReferenzItem.Fetch(this.Adapter, belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, mandant, false);
		}

		public EKBelegePositionenReferenzItem GetItem(int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, short mandant, bool uncommittedSnapshot)
		{
			return EKBelegePositionenReferenzItem.Fetch(this.Adapter, belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, mandant, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		/// <summary>
		/// Needs the full seven-part key; there is no overload that deletes by belPosID alone.
		/// </summary>
		public bool Delete(int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, short mandant)
		{
			return EKBelegePositionenReferenzItem.Delete(this.Adapter, belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, mandant);
		}
		
		#endregion Delete
		
		#region GetList
		
		public EKBelegePositionenReferenzSet GetList(short mandant)
		{
			// The list is scoped by mandant only, so it is not narrowed by belPosID or by any of
			// the referenz values.
			return EKBelegePositionenReferenzSet.Fetch(this.Adapter, mandant, false);
		}

		public EKBelegePositionenReferenzSet GetList(short mandant, bool  uncommittedSnapshot)
		{
			return EKBelegePositionenReferenzSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
		
		#endregion GetList
	}

	#endregion EKBelegePositionenReferenzFactory
	
	#region EKBelegePositionenSerienNrFactory
	
	/// <summary>
	/// Keyed by belPosId, platzID, the string seriennummer and mandant. The string sits in the
	/// middle of the key and is forwarded as received, with no trimming or null check in this
	/// factory.
	/// </summary>
	public class EKBelegePositionenSerienNrFactory :
		EntityFactory<EKBelegePositionenSerienNrItem, EKBelegePositionenSerienNrSet>
	{
		#region Constructors
		
		public EKBelegePositionenSerienNrFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		public EKBelegePositionenSerienNrItem Create(int belPosId, int platzID, string seriennummer, short mandant)
		{
			// Create, GetItem and Delete all take the four key values in this same order, so a row
			// created here can be fetched or deleted with the identical argument list.
			return EKBelegePositionenSerienNrItem.Create(this.Adapter, belPosId, platzID, seriennummer, mandant);
		}
		
		#endregion Create
		
		#region GetItem
		
		public EKBelegePositionenSerienNrItem GetItem(int belPosId, int platzID, string seriennummer, short mandant)
		{
			// The seriennummer goes to Fetch unchanged, so any matching rules for it, such as case
			// or surrounding spaces, are up to EKBelegePositionenSerienNrItem.
			return EKBelegePositionenSerienNrItem.Fetch(this.Adapter, belPosId, platzID, seriennummer, mandant, false);
		}

		public EKBelegePositionenSerienNrItem GetItem(int belPosId, int platzID, string seriennummer, short mandant, bool uncommittedSnapshot)
		{
			return EKBelegePositionenSerienNrItem.Fetch(this.Adapter, belPosId, platzID, seriennummer, mandant, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		public bool Delete(int belPosId, int platzID, string seriennummer, short mandant)
		{
			return EKBelegePositionenSerienNrItem.Delete(this.Adapter, belPosId, platzID, seriennummer, mandant);
		}
		
		#endregion Delete
		
		#region GetList
		
		public EKBelegePositionenSerienNrSet GetList(short mandant)
		{
			// Lists by mandant alone, which means the serial numbers of every position in that
			// mandant come back together.
			return EKBelegePositionenSerienNrSet.Fetch(this.Adapter, mandant, false);
		}

		public EKBelegePositionenSerienNrSet GetList(short mandant, bool  uncommittedSnapshot)
		{
			return EKBelegePositionenSerienNrSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
		
		#endregion GetList
	}

	#endregion EKBelegePositionenSerienNrFactory
	
	#region EKBelegeStaffelrabatteFactory
	
	/// <summary>
	/// Keyed by belID, rabattID and mandant; unlike the position factories above, the key starts
	/// with belID and not belPosID.
	/// </summary>
	public class EKBelegeStaffelrabatteFactory :
		EntityFactory<EKBelegeStaffelrabatteItem, EKBelegeStaffelrabatteSet>
	{
		#region Constructors
		
		public EKBelegeStaffelrabatteFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		public EKBelegeStaffelrabatteItem Create(int belID, int rabattID, short mandant)
		{
			// Both ids are int and adjacent, so passing them in the wrong order compiles without
			// error; belID comes first.
			return EKBelegeStaffelrabatteItem.Create(this.Adapter, belID, rabattID, mandant);
		}
		
		#endregion Create
		
		#region GetItem
		
		public EKBelegeStaffelrabatteItem GetItem(int belID, int rabattID, short mandant)
		{
			// Delegates with the snapshot flag false; the overload below lets the caller choose
			// it.
			return EKBelegeStaffelrabatteItem.Fetch(this.Adapter, belID, rabattID, mandant, false);
		}

		public EKBelegeStaffelrabatteItem GetItem(int belID, int rabattID, short mandant, bool uncommittedSnapshot)
		{
			return EKBelegeStaffelrabatteItem.Fetch(this.Adapter, belID, rabattID, mandant, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		public bool Delete(int belID, int rabattID, short mandant)
		{
			// Forwards the same three key values to the item's Delete and returns its bool
			// unchanged.
			return EKBelegeStaffelrabatteItem.Delete(this.Adapter, belID, rabattID, mandant);
		}
		
		#endregion Delete
		
		#region GetList
		
		public EKBelegeStaffelrabatteSet GetList(short mandant)
		{
			return EKBelegeStaffelrabatteSet.Fetch(this.Adapter, mandant, false);
		}

		public EKBelegeStaffelrabatteSet GetList(short mandant, bool  uncommittedSnapshot)
		{
			return EKBelegeStaffelrabatteSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
		
		#endregion GetList
	}

	#endregion EKBelegeStaffelrabatteFactory
	
	#region EKBelegeSteuernFactory
	
	/// <summary>
	/// The key is belID, mandant and steuercode, with mandant in the middle rather than last as in
	/// most factories here.
	/// </summary>
	public class EKBelegeSteuernFactory :
		EntityFactory<EKBelegeSteuernItem, EKBelegeSteuernSet>
	{
		#region Constructors
		
		public EKBelegeSteuernFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		public EKBelegeSteuernItem Create(int belID, short mandant, short steuercode)
		{
			// mandant and steuercode are both short, so swapping them compiles silently:
			// Create(10, 1, 3) passes mandant 1 and steuercode 3, while Create(10, 3, 1) passes
			// mandant 3 and steuercode 1.
			return EKBelegeSteuernItem.Create(this.Adapter, belID, mandant, steuercode);
		}
		
		#endregion Create
		
		#region GetItem
		
		public EKBelegeSteuernItem GetItem(int belID, short mandant, short steuercode)
		{
			// Takes the same belID, mandant, steuercode order as Create; keep the two shorts in
			// that order when calling.
			return EKBelegeSteuernItem.Fetch(this.Adapter, belID, mandant, steuercode, false);
		}

		public EKBelegeSteuernItem GetItem(int belID, short mandant, short steuercode, bool uncommittedSnapshot)
		{
			return EKBelegeSteuernItem.Fetch(this.Adapter, belID, mandant, steuercode, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		public bool Delete(int belID, short mandant, short steuercode)
		{
			// Deletes by the same three-part key, in the same order and with the same two adjacent
			// shorts as Create.
			return EKBelegeSteuernItem.Delete(this.Adapter, belID, mandant, steuercode);
		}
		
		#endregion Delete
		
		#region GetList
		
		public EKBelegeSteuernSet GetList(short mandant)
		{
			// Scoped only by mandant, so the set is not filtered by belID.
			return EKBelegeSteuernSet.Fetch(this.Adapter, mandant, false);
		}

		public EKBelegeSteuernSet GetList(short mandant, bool  uncommittedSnapshot)
		{
			return EKBelegeSteuernSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
		
		#endregion GetList
	}

	#endregion EKBelegeSteuernFactory
	
	#region EKBelegeVorgaengeFactory
	
	/// <summary>
	/// Keyed by two int ids, belID then vorID, followed by mandant.
	/// </summary>
	public class EKBelegeVorgaengeFactory :
		EntityFactory<EKBelegeVorgaengeItem, EKBelegeVorgaengeSet>
	{
		#region Constructors
		
		public EKBelegeVorgaengeFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		public EKBelegeVorgaengeItem Create(int belID, int vorID, short mandant)
		{
			// belID and vorID are both int, so the compiler cannot catch them being swapped; belID
			// comes first in every method of this class.
			return EKBelegeVorgaengeItem.Create(this.Adapter, belID, vorID, mandant);
		}
		
		#endregion Create
		
		#region GetItem
		
		public EKBelegeVorgaengeItem GetItem(int belID, int vorID, short mandant)
		{
			// Fetches with the snapshot flag off, using the same argument order as Create.
			return EKBelegeVorgaengeItem.Fetch(this.Adapter, belID, vorID, mandant, false);
		}

		public EKBelegeVorgaengeItem GetItem(int belID, int vorID, short mandant, bool uncommittedSnapshot)
		{
			return EKBelegeVorgaengeItem.Fetch(this.Adapter, belID, vorID, mandant, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		public bool Delete(int belID, int vorID, short mandant)
		{
			// Returns the item's Delete result unchanged for the given belID, vorID and mandant.
			return EKBelegeVorgaengeItem.Delete(this.Adapter, belID, vorID, mandant);
		}
		
		#endregion Delete
		
		#region GetList
		
		public EKBelegeVorgaengeSet GetList(short mandant)
		{
			// Lists by mandant with the snapshot flag false.
			return EKBelegeVorgaengeSet.Fetch(this.Adapter, mandant, false);
		}

		public EKBelegeVorgaengeSet GetList(short mandant, bool  uncommittedSnapshot)
		{
			return EKBelegeVorgaengeSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
		
		#endregion GetList
	}

	#endregion EKBelegeVorgaengeFactory
	
	#region EKBelegeZKDFactory
	
	/// <summary>
	/// Here mandant comes first, ahead of belID. The full key also includes iD, which Create does
	/// not take.
	/// </summary>
	public class EKBelegeZKDFactory :
		EntityFactory<EKBelegeZKDItem, EKBelegeZKDSet>
	{
		#region Constructors
		
		public EKBelegeZKDFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		public EKBelegeZKDItem Create(short mandant, int belID)
		{
			// Only mandant and belID are passed, yet GetItem and Delete also need iD, so a caller
			// has to obtain iD separately before it can fetch or delete that row by key.
			return EKBelegeZKDItem.Create(this.Adapter, mandant, belID);
		}
		
		#endregion Create
		
		#region GetItem
		
		public EKBelegeZKDItem GetItem(short mandant, int belID, int iD)
		{
			// The three-part key is mandant, belID and iD, in that order; the snapshot flag is
			// fixed to false.
			return EKBelegeZKDItem.Fetch(this.Adapter, mandant, belID, iD, false);
		}

		public EKBelegeZKDItem GetItem(short mandant, int belID, int iD, bool uncommittedSnapshot)
		{
			return EKBelegeZKDItem.Fetch(this.Adapter, mandant, belID, iD, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		public bool Delete(short mandant, int belID, int iD)
		{
			// Uses the same mandant, belID, iD order as GetItem and forwards the item's bool
			// result.
			return EKBelegeZKDItem.Delete(this.Adapter, mandant, belID, iD);
		}
		
		#endregion Delete
		
		#region GetList
		
		public EKBelegeZKDSet GetList(short mandant)
		{
			// Scoped only by mandant, so rows from every belID of that mandant are included.
			return EKBelegeZKDSet.Fetch(this.Adapter, mandant, false);
		}

		public EKBelegeZKDSet GetList(short mandant, bool  uncommittedSnapshot)
		{
			return EKBelegeZKDSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
		
		#endregion GetList
	}

	#endregion EKBelegeZKDFactory
	
	#region EKBelegeZuschlaegeFactory
	
	/// <summary>
	/// The key combines three int ids, belID, zuschlagID and vorPosID, followed by mandant.
	/// </summary>
	public class EKBelegeZuschlaegeFactory :
		EntityFactory<EKBelegeZuschlaegeItem, EKBelegeZuschlaegeSet>
	{
		#region Constructors
		
		public EKBelegeZuschlaegeFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		public EKBelegeZuschlaegeItem Create(int belID, int zuschlagID, int vorPosID, short mandant)
		{
			// The three ids are all int and adjacent, so any mix-up among them still compiles; the
			// order must be belID, zuschlagID, vorPosID.
			return EKBelegeZuschlaegeItem.Create(this.Adapter, belID, zuschlagID, vorPosID, mandant);
		}
		
		#endregion Create
		
		#region GetItem
		
		public EKBelegeZuschlaegeItem GetItem(int belID, int zuschlagID, int vorPosID, short mandant)
		{
			// Takes the same four values as Create, with false added as the snapshot flag.
			return EKBelegeZuschlaegeItem.Fetch(this.Adapter, belID, zuschlagID, vorPosID, mandant, false);
		}

		public EKBelegeZuschlaegeItem GetItem(int belID, int zuschlagID, int vorPosID, short mandant, bool uncommittedSnapshot)
		{
			return EKBelegeZuschlaegeItem.Fetch(this.Adapter, belID, zuschlagID, vorPosID, mandant, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		public bool Delete(int belID, int zuschlagID, int vorPosID, short mandant)
		{
			// Delete needs all three ids plus mandant; no overload removes every row of a belID at
			// once.
			return EKBelegeZuschlaegeItem.Delete(this.Adapter, belID, zuschlagID, vorPosID, mandant);
		}
		
		#endregion Delete
		
		#region GetList
		
		public EKBelegeZuschlaegeSet GetList(short mandant)
		{
			// Lists by mandant alone, with the snapshot flag false.
			return EKBelegeZuschlaegeSet.Fetch(this.Adapter, mandant, false);
		}

		public EKBelegeZuschlaegeSet GetList(short mandant, bool  uncommittedSnapshot)
		{
			return EKBelegeZuschlaegeSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
		
		#endregion GetList
	}

	#endregion EKBelegeZuschlaegeFactory
	
	#region EKVorgaengeFactory
	
	/// <summary>
	/// Keyed by mandant first and then vorID, a two-part key.
	/// </summary>
	public class EKVorgaengeFactory :
		EntityFactory<EKVorgaengeItem, EKVorgaengeSet>
	{
		#region Constructors
		
		public EKVorgaengeFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		public EKVorgaengeItem Create(short mandant, int vorID)
		{
			// Takes mandant before vorID, the reverse of the factories above whose mandant comes
			// last.
			return EKVorgaengeItem.Create(this.Adapter, mandant, vorID);
		}
		
		#endregion Create
		
		#region GetItem
		
		public EKVorgaengeItem GetItem(short mandant, int vorID)
		{
			// Fetches with the snapshot flag off; the next overload lets the caller choose it.
			return EKVorgaengeItem.Fetch(this.Adapter, mandant, vorID, false);
		}

		public EKVorgaengeItem GetItem(short mandant, int vorID, bool uncommittedSnapshot)
		{
			return EKVorgaengeItem.Fetch(this.Adapter, mandant, vorID, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		public bool Delete(short mandant, int vorID)
		{
			// Forwards mandant and vorID to the item's Delete and returns its bool unchanged.
			return EKVorgaengeItem.Delete(this.Adapter, mandant, vorID);
		}
		
		#endregion Delete
		
		#region GetList
		
		public EKVorgaengeSet GetList(short mandant)
		{
			// Fetches every row of the given mandant with the snapshot flag false.
			return EKVorgaengeSet.Fetch(this.Adapter, mandant, false);
		}

		public EKVorgaengeSet GetList(short mandant, bool  uncommittedSnapshot)
		{
			return EKVorgaengeSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
		
		#endregion GetList
	}

	#endregion EKVorgaengeFactory
	
	#region EKVorgaengePositionenFactory
	
	/// <summary>
	/// Keyed by mandant and vorPosID. Besides the usual list by mandant, it also offers a list
	/// narrowed to one vorID.
	/// </summary>
	public class EKVorgaengePositionenFactory :
		EntityFactory<EKVorgaengePositionenItem, EKVorgaengePositionenSet>
	{
		#region Constructors
		
		public EKVorgaengePositionenFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		public EKVorgaengePositionenItem Create(short mandant, int vorPosID)
		{
			// mandant comes first here, then vorPosID, matching EKVorgaengeFactory's order.
			return EKVorgaengePositionenItem.Create(this.Adapter, mandant, vorPosID);
		}
		
		#endregion Create
		
		#region GetItem
		
		public EKVorgaengePositionenItem GetItem(short mandant, int vorPosID)
		{
			// Takes the same two values as Create and passes false as the snapshot flag.
			return EKVorgaengePositionenItem.Fetch(this.Adapter, mandant, vorPosID, false);
		}

		public EKVorgaengePositionenItem GetItem(short mandant, int vorPosID, bool uncommittedSnapshot)
		{
			return EKVorgaengePositionenItem.Fetch(this.Adapter, mandant, vorPosID, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		public bool Delete(short mandant, int vorPosID)
		{
			// Returns the item's Delete result for mandant and vorPosID unchanged.
			return EKVorgaengePositionenItem.Delete(this.Adapter, mandant, vorPosID);
		}
		
		#endregion Delete
		
		#region GetList
		
		public EKVorgaengePositionenSet GetList(short mandant)
		{
			// Unfiltered by vorID; the three-argument overload below narrows the list.
			return EKVorgaengePositionenSet.Fetch(this.Adapter, mandant, false);
		}

		public EKVorgaengePositionenSet GetList(short mandant, bool  uncommittedSnapshot)
		{
			return EKVorgaengePositionenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Narrows the list to one vorID within mandant. This filter has no overload without the
		/// flag, so the caller always passes uncommittedSnapshot explicitly.
		/// </summary>
		public EKVorgaengePositionenSet GetList(short mandant, int vorID, bool  uncommittedSnapshot)
		{
			return EKVorgaengePositionenSet.Fetch(this.Adapter, mandant, vorID, uncommittedSnapshot);
		}

		#endregion GetList
	}

	#endregion EKVorgaengePositionenFactory
	
	#region ElsterFactory
	
	/// <summary>
	/// Keyed by a string zulassungsNummer plus four shorts: uebermittlungsStand,
	/// uebermittlungsNummer, mandant and test. test is a short here, not a bool.
	/// </summary>
	public class ElsterFactory :
		EntityFactory<ElsterItem, ElsterSet>
	{
		#region Constructors
		
		public ElsterFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		public ElsterItem Create(string zulassungsNummer, short uebermittlungsStand, short uebermittlungsNummer, short mandant, short test)
		{
			// The four shorts are adjacent, so any two can be swapped without a compile error;
			// they are forwarded by position in exactly this order.
			return ElsterItem.Create(this.Adapter, zulassungsNummer, uebermittlungsStand, uebermittlungsNummer, mandant, test);
		}
		
		#endregion Create
		
		#region GetItem
		
		public ElsterItem GetItem(string zulassungsNummer, short uebermittlungsStand, short uebermittlungsNummer, short mandant, short test)
		{
			// Takes the same five values as Create, with false appended as the snapshot flag.
			return ElsterItem.Fetch(this.Adapter, zulassungsNummer, uebermittlungsStand, uebermittlungsNummer, mandant, test, false);
		}

		public ElsterItem GetItem(string zulassungsNummer, short uebermittlungsStand, short uebermittlungsNummer, short mandant, short test, bool uncommittedSnapshot)
		{
			return ElsterItem.Fetch(this.Adapter, zulassungsNummer, uebermittlungsStand, uebermittlungsNummer, mandant, test, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		public bool Delete(string zulassungsNummer, short uebermittlungsStand, short uebermittlungsNummer, short mandant, short test)
		{
			// Deletes by the full five-part key and returns the item's bool as is.
			return ElsterItem.Delete(this.Adapter, zulassungsNummer, uebermittlungsStand, uebermittlungsNummer, mandant, test);
		}
		
		#endregion Delete
		
		#region GetList
		
		public ElsterSet GetList(short mandant)
		{
			// Lists by mandant only, so it is not narrowed by test or by any of the uebermittlungs
			// values.
			return ElsterSet.Fetch(this.Adapter, mandant, false);
		}

		public ElsterSet GetList(short mandant, bool  uncommittedSnapshot)
		{
			return ElsterSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
		
		#endregion GetList
	}

	#endregion ElsterFactory
	
	#region EmailTexteFactory
	
	/// <summary>
	/// Keyed by two strings, benutzer and sprache, then an int belegart and mandant.
	/// </summary>
	public class EmailTexteFactory :
		EntityFactory<EmailTexteItem, EmailTexteSet>
	{
		#region Constructors
		
		public EmailTexteFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		public EmailTexteItem Create(string benutzer, string sprache, int belegart, short mandant)
		{
			// benutzer and sprache are both strings and sit side by side, so they can be swapped
			// without a compile error; benutzer comes first.
			return EmailTexteItem.Create(this.Adapter, benutzer, sprache, belegart, mandant);
		}
		
		#endregion Create
		
		#region GetItem
		
		public EmailTexteItem GetItem(string benutzer, string sprache, int belegart, short mandant)
		{
			// The strings go to Fetch unchanged; this factory does not check them for null or
			// empty values.
			return EmailTexteItem.Fetch(this.Adapter, benutzer, sprache, belegart, mandant, false);
		}

		public EmailTexteItem GetItem(string benutzer, string sprache, int belegart, short mandant, bool uncommittedSnapshot)
		{
			return EmailTexteItem.Fetch(this.Adapter, benutzer, sprache, belegart, mandant, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		public bool Delete(string benutzer, string sprache, int belegart, short mandant)
		{
			// Takes the same four key values, in the same order as Create, and returns the item's
			// bool.
			return EmailTexteItem.Delete(this.Adapter, benutzer, sprache, belegart, mandant);
		}
		
		#endregion Delete
		
		#region GetList
		
		public EmailTexteSet GetList(short mandant)
		{
			// Scoped only by mandant, so texts for every benutzer, sprache and belegart of that
			// mandant are returned.
			return EmailTexteSet.Fetch(this.Adapter, mandant, false);
		}

		public EmailTexteSet GetList(short mandant, bool  uncommittedSnapshot)
		{
			return EmailTexteSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
		
		#endregion GetList
	}

	#endregion EmailTexteFactory
	
	#region ExcelExportImportDefinitionFactory
	
	/// <summary>
	/// Keyed by the string bezeichnung followed by three shorts: mandant, aktion and mode.
	/// </summary>
	public class ExcelExportImportDefinitionFactory :
		EntityFactory<ExcelExportImportDefinitionItem, ExcelExportImportDefinitionSet>
	{
		#region Constructors
		
		public ExcelExportImportDefinitionFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		public ExcelExportImportDefinitionItem Create(string bezeichnung, short mandant, short aktion, short mode)
		{
			// mandant, aktion and mode are all short, so their order is enforced only by position;
			// here mandant comes right after bezeichnung.
			return ExcelExportImportDefinitionItem.Create(this.Adapter, bezeichnung, mandant, aktion, mode);
		}
		
		#endregion Create
		
		#region GetItem
		
		public ExcelExportImportDefinitionItem GetItem(string bezeichnung, short mandant, short aktion, short mode)
		{
			// Takes the same four key values as Create and passes false as the snapshot flag.
			return ExcelExportImportDefinitionItem.Fetch(this.Adapter, bezeichnung, mandant, aktion, mode, false);
		}

		public ExcelExportImportDefinitionItem GetItem(string bezeichnung, short mandant, short aktion, short mode, bool uncommittedSnapshot)
		{
			return ExcelExportImportDefinitionItem.Fetch(this.Adapter, bezeichnung, mandant, aktion, mode, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		public bool Delete(string bezeichnung, short mandant, short aktion, short mode)
		{
			// Deletes by bezeichnung, mandant, aktion and mode, and returns the item's result
			// unchanged.
			return ExcelExportImportDefinitionItem.Delete(this.Adapter, bezeichnung, mandant, aktion, mode);
		}
		
		#endregion Delete
		
		#region GetList
		
		public ExcelExportImportDefinitionSet GetList(short mandant)
		{
			// Lists by mandant alone, so definitions for every aktion and mode come back together.
			return ExcelExportImportDefinitionSet.Fetch(this.Adapter, mandant, false);
		}

		public ExcelExportImportDefinitionSet GetList(short mandant, bool  uncommittedSnapshot)
		{
			return ExcelExportImportDefinitionSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
		
		#endregion GetList
	}

	#endregion ExcelExportImportDefinitionFactory
	
	#region FestkontenFactory
	
	/// <summary>
	/// Keyed by typ, steuercode, a DateTime gueltigAb and mandant; typ, steuercode and mandant are
	/// all short.
	/// </summary>
	public class FestkontenFactory :
		EntityFactory<FestkontenItem, FestkontenSet>
	{
		#region Constructors
		
		public FestkontenFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		public FestkontenItem Create(short typ, short steuercode, DateTime gueltigAb, short mandant)
		{
			// gueltigAb is forwarded with its full value, time of day and Kind included; this
			// factory does not cut it down to a date.
			return FestkontenItem.Create(this.Adapter, typ, steuercode, gueltigAb, mandant);
		}
		
		#endregion Create
		
		#region GetItem
		
		public FestkontenItem GetItem(short typ, short steuercode, DateTime gueltigAb, short mandant)
		{
			// Takes the same key order as Create; typ and steuercode are both short, so swapping
			// them compiles silently.
			return FestkontenItem.Fetch(this.Adapter, typ, steuercode, gueltigAb, mandant, false);
		}

		public FestkontenItem GetItem(short typ, short steuercode, DateTime gueltigAb, short mandant, bool uncommittedSnapshot)
		{
			return FestkontenItem.Fetch(this.Adapter, typ, steuercode, gueltigAb, mandant, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		public bool Delete(short typ, short steuercode, DateTime gueltigAb, short mandant)
		{
			// Deletes by the same four-part key, including the exact gueltigAb value, and returns
			// the item's bool.
			return FestkontenItem.Delete(this.Adapter, typ, steuercode, gueltigAb, mandant);
		}
		
		#endregion Delete
		
		#region GetList
		
		public FestkontenSet GetList(short mandant)
		{
			// Lists by mandant only, so rows for all typ, steuercode and gueltigAb values are
			// included.
			return FestkontenSet.Fetch(this.Adapter, mandant, false);
		}

		public FestkontenSet GetList(short mandant, bool  uncommittedSnapshot)
		{
			return FestkontenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
		
		#endregion GetList
	}

	#endregion FestkontenFactory
	
	#region GruppenFactory
	
	/// <summary>
	/// Keyed by an int typ, a string gruppe, an int gruppeInt and mandant, with both the string and
	/// the int group values taking part in the key.
	/// </summary>
	public class GruppenFactory :
		EntityFactory<GruppenItem, GruppenSet>
	{
		#region Constructors
		
		public GruppenFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		public GruppenItem Create(int typ, string gruppe, int gruppeInt, short mandant)
		{
			// The string gruppe sits between the two ints typ and gruppeInt, which keeps those
			// ints from being swapped by mistake without a compile error.
			return GruppenItem.Create(this.Adapter, typ, gruppe, gruppeInt, mandant);
		}
		
		#endregion Create
		
		#region GetItem
		
		public GruppenItem GetItem(int typ, string gruppe, int gruppeInt, short mandant)
		{
			// Takes the same four values as Create, with the snapshot flag off.
			return GruppenItem.Fetch(this.Adapter, typ, gruppe, gruppeInt, mandant, false);
		}

		public GruppenItem GetItem(int typ, string gruppe, int gruppeInt, short mandant, bool uncommittedSnapshot)
		{
			return GruppenItem.Fetch(this.Adapter, typ, gruppe, gruppeInt, mandant, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		public bool Delete(int typ, string gruppe, int gruppeInt, short mandant)
		{
			// Deletes by typ, gruppe, gruppeInt and mandant, and returns the item's bool as is.
			return GruppenItem.Delete(this.Adapter, typ, gruppe, gruppeInt, mandant);
		}
		
		#endregion Delete
		
		#region GetList
		
		public GruppenSet GetList(short mandant)
		{
			// Scoped by mandant alone, with the snapshot flag false.
			return GruppenSet.Fetch(this.Adapter, mandant, false);
		}

		public GruppenSet GetList(short mandant, bool  uncommittedSnapshot)
		{
			return GruppenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
		
		#endregion GetList
	}

	#endregion GruppenFactory
	
	#region GSImportformateFactory
	
	/// <summary>
	/// Keyed by name and a bool genericImportClass, with no mandant at all, so neither the items
	/// nor the list are scoped by mandant.
	/// </summary>
	public class GSImportformateFactory :
		EntityFactory<GSImportformateItem, GSImportformateSet>
	{
		#region Constructors
		
		public GSImportformateFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		public GSImportformateItem Create(string name, bool genericImportClass)
		{
			// Forwards name and genericImportClass to the item's Create in that order.
			return GSImportformateItem.Create(this.Adapter, name, genericImportClass);
		}
		
		#endregion Create
		
		#region GetItem
		
		public GSImportformateItem GetItem(string name, bool genericImportClass)
		{
			// genericImportClass is part of the key, so the same name with true and with false
			// refers to two different key values.
			return GSImportformateItem.Fetch(this.Adapter, name, genericImportClass, false);
		}

		public GSImportformateItem GetItem(string name, bool genericImportClass, bool uncommittedSnapshot)
		{
			// Two bools sit next to each other here; the first is genericImportClass and the last
			// is uncommittedSnapshot, and swapping them compiles without error.
			return GSImportformateItem.Fetch(this.Adapter, name, genericImportClass, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		public bool Delete(string name, bool genericImportClass)
		{
			// Deletes by name and genericImportClass, and returns the item's bool unchanged.
			return GSImportformateItem.Delete(this.Adapter, name, genericImportClass);
		}
		
		#endregion Delete
		
		#region GetList
		
		public GSImportformateSet GetList()
		{
			// Takes no mandant, so Fetch receives only the adapter and the snapshot flag, set to
			// false.
			return GSImportformateSet.Fetch(this.Adapter, false);
		}

		public GSImportformateSet GetList(bool  uncommittedSnapshot)
		{
			return GSImportformateSet.Fetch(this.Adapter, uncommittedSnapshot);
		}
		
		#endregion GetList
	}

	#endregion GSImportformateFactory
	
	#region GSImportformateSpaltenFactory
	
	/// <summary>
	/// Keyed by the string importformat and a short spalte, with no mandant.
	/// </summary>
	public class GSImportformateSpaltenFactory :
		EntityFactory<GSImportformateSpaltenItem, GSImportformateSpaltenSet>
	{
		#region Constructors
		
		public GSImportformateSpaltenFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		public GSImportformateSpaltenItem Create(string importformat, short spalte)
		{
			// Forwards importformat and spalte in that order to the item's Create.
			return GSImportformateSpaltenItem.Create(this.Adapter, importformat, spalte);
		}
		
		#endregion Create
		
		#region GetItem
		
		public GSImportformateSpaltenItem GetItem(string importformat, short spalte)
		{
			// Takes the same two key values as Create, with false as the snapshot flag.
			return GSImportformateSpaltenItem.Fetch(this.Adapter, importformat, spalte, false);
		}

		public GSImportformateSpaltenItem GetItem(string importformat, short spalte, bool uncommittedSnapshot)
		{
			return GSImportformateSpaltenItem.Fetch(this.Adapter, importformat, spalte, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		public bool Delete(string importformat, short spalte)
		{
			// Returns the item's Delete result for importformat and spalte unchanged.
			return GSImportformateSpaltenItem.Delete(this.Adapter, importformat, spalte);
		}
		
		#endregion Delete
		
		#region GetList
		
		public GSImportformateSpaltenSet GetList()
		{
			// Takes neither mandant nor importformat, so the set is fetched with only the adapter
			// and the snapshot flag.
			return GSImportformateSpaltenSet.Fetch(this.Adapter, false);
		}

		public GSImportformateSpaltenSet GetList(bool  uncommittedSnapshot)
		{
			return GSImportformateSpaltenSet.Fetch(this.Adapter, uncommittedSnapshot);
		}
		
		#endregion GetList
	}

	#endregion GSImportformateSpaltenFactory
	
	#region GSKontoauszuegeFactory
	
	/// <summary>
	/// Keyed by an int iD, mandant and a string hB. Besides the list by mandant, it offers a list
	/// narrowed by hB.
	/// </summary>
	public class GSKontoauszuegeFactory :
		EntityFactory<GSKontoauszuegeItem, GSKontoauszuegeSet>
	{
		#region Constructors
		
		public GSKontoauszuegeFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		public GSKontoauszuegeItem Create(int iD, short mandant, string hB)
		{
			// The order is iD, mandant, hB, which differs from the hB-filtered GetList below,
			// where hB comes first.
			return GSKontoauszuegeItem.Create(this.Adapter, iD, mandant, hB);
		}
		
		#endregion Create
		
		#region GetItem
		
		public GSKontoauszuegeItem GetItem(int iD, short mandant, string hB)
		{
			// Takes the same three values as Create, with false as the snapshot flag.
			return GSKontoauszuegeItem.Fetch(this.Adapter, iD, mandant, hB, false);
		}

		public GSKontoauszuegeItem GetItem(int iD, short mandant, string hB, bool uncommittedSnapshot)
		{
			return GSKontoauszuegeItem.Fetch(this.Adapter, iD, mandant, hB, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		public bool Delete(int iD, short mandant, string hB)
		{
			// Deletes by iD, mandant and hB, and returns the item's bool as is.
			return GSKontoauszuegeItem.Delete(this.Adapter, iD, mandant, hB);
		}
		
		#endregion Delete
		
		#region GetList
		
		public GSKontoauszuegeSet GetList(short mandant)
		{
			// Unfiltered by hB; the three-argument overload narrows the list.
			return GSKontoauszuegeSet.Fetch(this.Adapter, mandant, false);
		}

		public GSKontoauszuegeSet GetList(short mandant, bool  uncommittedSnapshot)
		{
			return GSKontoauszuegeSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// hB comes before mandant here, the reverse of the key order. This filter has no overload
		/// without the flag, so the caller always supplies uncommittedSnapshot.
		/// </summary>
		public GSKontoauszuegeSet GetList(string hB, short mandant, bool  uncommittedSnapshot)
		{
			return GSKontoauszuegeSet.Fetch(this.Adapter, hB, mandant, uncommittedSnapshot);
		}

		#endregion GetList
	}

	#endregion GSKontoauszuegeFactory
	
	#region GSNummernvorlagenFactory
	
	/// <summary>
	/// Keyed by the string vorlage and mandant.
	/// </summary>
	public class GSNummernvorlagenFactory :
		EntityFactory<GSNummernvorlagenItem, GSNummernvorlagenSet>
	{
		#region Constructors
		
		public GSNummernvorlagenFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		public GSNummernvorlagenItem Create(string vorlage, short mandant)
		{
			// Forwards vorlage and mandant in that order; the string is passed as received, with
			// no check here.
			return GSNummernvorlagenItem.Create(this.Adapter, vorlage, mandant);
		}
		
		#endregion Create
		
		#region GetItem
		
		public GSNummernvorlagenItem GetItem(string vorlage, short mandant)
		{
			// Takes the same two key values as Create and passes false as the snapshot flag.
			return GSNummernvorlagenItem.Fetch(this.Adapter, vorlage, mandant, false);
		}

		public GSNummernvorlagenItem GetItem(string vorlage, short mandant, bool uncommittedSnapshot)
		{
			return GSNummernvorlagenItem.Fetch(this.Adapter, vorlage, mandant, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		public bool Delete(string vorlage, short mandant)
		{
			// Returns the item's Delete result for vorlage and mandant unchanged.
			return GSNummernvorlagenItem.Delete(this.Adapter, vorlage, mandant);
		}
		
		#endregion Delete
		
		#region GetList
		
		public GSNummernvorlagenSet GetList(short mandant)
		{
			// Lists by mandant alone, with the snapshot flag false.
			return GSNummernvorlagenSet.Fetch(this.Adapter, mandant, false);
		}

		public GSNummernvorlagenSet GetList(short mandant, bool  uncommittedSnapshot)
		{
			return GSNummernvorlagenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
		
		#endregion GetList
	}

	#endregion GSNummernvorlagenFactory
	
	#region GSRueckgabeDetailsFactory
	
	/// <summary>
	/// Here mandant is an int rather than the short used by most factories in this file, and it
	/// comes before the string rueckgabeGrund.
	/// </summary>
	public class GSRueckgabeDetailsFactory :
		EntityFactory<GSRueckgabeDetailsItem, GSRueckgabeDetailsSet>
	{
		#region Constructors
		
		public GSRueckgabeDetailsFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		public GSRueckgabeDetailsItem Create(int mandant, string rueckgabeGrund)
		{
			// Because mandant is an int, a short value passed here widens implicitly, with no cast
			// needed.
			return GSRueckgabeDetailsItem.Create(this.Adapter, mandant, rueckgabeGrund);
		}
		
		#endregion Create
		
		#region GetItem
		
		public GSRueckgabeDetailsItem GetItem(int mandant, string rueckgabeGrund)
		{
			// Takes the same mandant and rueckgabeGrund as Create, with the snapshot flag off.
			return GSRueckgabeDetailsItem.Fetch(this.Adapter, mandant, rueckgabeGrund, false);
		}

		public GSRueckgabeDetailsItem GetItem(int mandant, string rueckgabeGrund, bool uncommittedSnapshot)
		{
			return GSRueckgabeDetailsItem.Fetch(this.Adapter, mandant, rueckgabeGrund, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		public bool Delete(int mandant, string rueckgabeGrund)
		{
			// Deletes by mandant and rueckgabeGrund, and returns the item's bool unchanged.
			return GSRueckgabeDetailsItem.Delete(this.Adapter, mandant, rueckgabeGrund);
		}
		
		#endregion Delete
		
		#region GetList
		
		public GSRueckgabeDetailsSet GetList()
		{
			// Although the key includes mandant, the list takes none, so Fetch receives only the
			// adapter and the snapshot flag.
			return GSRueckgabeDetailsSet.Fetch(this.Adapter, false);
		}

		public GSRueckgabeDetailsSet GetList(bool  uncommittedSnapshot)
		{
			return GSRueckgabeDetailsSet.Fetch(this.Adapter, uncommittedSnapshot);
		}
		
		#endregion GetList
	}

	#endregion GSRueckgabeDetailsFactory
	
	#region GSTemplatesFactory
	
	/// <summary>
	/// Keyed by two strings, name and hB, then mandant. A third GetList narrows the list by hB.
	/// </summary>
	public class GSTemplatesFactory :
		EntityFactory<GSTemplatesItem, GSTemplatesSet>
	{
		#region Constructors
		
		public GSTemplatesFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		public GSTemplatesItem Create(string name, string hB, short mandant)
		{
			// name and hB are both strings and adjacent, so swapping them compiles; name comes
			// first.
			return GSTemplatesItem.Create(this.Adapter, name, hB, mandant);
		}
		
		#endregion Create
		
		#region GetItem
		
		public GSTemplatesItem GetItem(string name, string hB, short mandant)
		{
			// Takes the same three values as Create, with false as the snapshot flag.
			return GSTemplatesItem.Fetch(this.Adapter, name, hB, mandant, false);
		}

		public GSTemplatesItem GetItem(string name, string hB, short mandant, bool uncommittedSnapshot)
		{
			return GSTemplatesItem.Fetch(this.Adapter, name, hB, mandant, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		public bool Delete(string name, string hB, short mandant)
		{
			// Deletes by name, hB and mandant, and returns the item's bool as is.
			return GSTemplatesItem.Delete(this.Adapter, name, hB, mandant);
		}
		
		#endregion Delete
		
		#region GetList
		
		public GSTemplatesSet GetList(short mandant)
		{
			// Unfiltered by hB; the three-argument overload below narrows the list.
			return GSTemplatesSet.Fetch(this.Adapter, mandant, false);
		}

		public GSTemplatesSet GetList(short mandant, bool  uncommittedSnapshot)
		{
			return GSTemplatesSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// hB precedes mandant here, the same relative order as in the key. This filter has no
		/// overload without the flag.
		/// </summary>
		public GSTemplatesSet GetList(string hB, short mandant, bool  uncommittedSnapshot)
		{
			return GSTemplatesSet.Fetch(this.Adapter, hB, mandant, uncommittedSnapshot);
		}

		#endregion GetList
	}

	#endregion GSTemplatesFactory
	
	#region GSTextmusterFactory
	
	/// <summary>
	/// Keyed by the string muster and mandant.
	/// </summary>
	public class GSTextmusterFactory :
		EntityFactory<GSTextmusterItem, GSTextmusterSet>
	{
		#region Constructors
		
		public GSTextmusterFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		#endregion Constructors
		
		#region Create
		
		public GSTextmusterItem Create(string muster, short mandant)
		{
			// Forwards muster and mandant in that order to the item's Create, without checking the
			// string.
			return GSTextmusterItem.Create(this.Adapter, muster, mandant);
		}
		
		#endregion Create
		
		#region GetItem
		
		public GSTextmusterItem GetItem(string muster, short mandant)
		{
			// Takes the same two key values as Create, with the snapshot flag off.
			return GSTextmusterItem.Fetch(this.Adapter, muster, mandant, false);
		}

		public GSTextmusterItem GetItem(string muster, short mandant, bool uncommittedSnapshot)
		{
			return GSTextmusterItem.Fetch(this.Adapter, muster, mandant, uncommittedSnapshot);
		}

		#endregion GetItem
		
		#region Delete
		
		public bool Delete(string muster, short mandant)
		{
			// Returns the item's Delete result for muster and mandant unchanged.
			return GSTextmusterItem.Delete(this.Adapter, muster, mandant);
		}
		
		#endregion Delete
		
		#region GetList
		
		public GSTextmusterSet GetList(short mandant)
		{
			// Lists every muster of the given mandant, with the snapshot flag false.
			return GSTextmusterSet.Fetch(this.Adapter, mandant, false);
		}

		public GSTextmusterSet GetList(short mandant, bool  uncommittedSnapshot)
		{
			return GSTextmusterSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
		
		#endregion GetList
	}

	#endregion GSTextmusterFactory
}

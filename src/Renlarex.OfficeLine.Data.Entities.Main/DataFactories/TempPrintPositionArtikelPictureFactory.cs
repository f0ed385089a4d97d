/*
 * Creates, fetches, deletes and lists TempPrintPositionArtikelPicture records. Each method
 * forwards its arguments, plus the Adapter property of the EntityFactory base, to a static method
 * on TempPrintPositionArtikelPictureItem or TempPrintPositionArtikelPictureSet. A single record is
 * addressed by connID, iD, infodruckId and infodruckDatum, while lists take no key.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{		
	/// <summary>
	/// DataFactory of TempPrintPositionArtikelPicture entities.
	/// This class implements the factory class with methods to create, retrieve, delete and retrieve lists of TempPrintPositionArtikelPicture entities.
	/// </summary>
	public class TempPrintPositionArtikelPictureFactory : EntityFactory<TempPrintPositionArtikelPictureItem, TempPrintPositionArtikelPictureSet>
	{
		/// <summary>
		/// Passes the adapter to the base constructor, and each call below reads it back as
		/// Adapter.
		/// </summary>
		public  TempPrintPositionArtikelPictureFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
	
		// Create methods
	
		public new TempPrintPositionArtikelPictureItem Create(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Key values are forwarded unchanged and in order. connID and infodruckId are both
			// int, so a swap compiles silently.
			return TempPrintPositionArtikelPictureItem.Create(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetItem methods
	
		public new TempPrintPositionArtikelPictureItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Fixes the flag to false. For example, GetItem(1, 2, 3, d) reaches Fetch(Adapter, 1,
			// 2, 3, d, false).
			return TempPrintPositionArtikelPictureItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, false);
		}
		
		/// <summary>
		/// The caller's flag goes through as given. What true changes is decided inside
		/// TempPrintPositionArtikelPictureItem.Fetch.
		/// </summary>
		public new TempPrintPositionArtikelPictureItem GetItem(int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			return TempPrintPositionArtikelPictureItem.Fetch(Adapter, connID, iD, infodruckId, infodruckDatum, uncommittedSnapshot);
		}
	
		// Delete methods
	
		public new bool Delete(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Returns the bool from TempPrintPositionArtikelPictureItem.Delete unchanged.
			return TempPrintPositionArtikelPictureItem.Delete(Adapter, connID, iD, infodruckId, infodruckDatum);
		}
	
		// GetList methods
	
		public new TempPrintPositionArtikelPictureSet GetList()
		{
			return TempPrintPositionArtikelPictureSet.Fetch(Adapter, false);
		}
		
		public new TempPrintPositionArtikelPictureSet GetList(bool uncommittedSnapshot)
		{
			// No key is passed, so which records the set holds depends only on the adapter and the
			// flag.
			return TempPrintPositionArtikelPictureSet.Fetch(Adapter, uncommittedSnapshot);
		}
		
	}
}

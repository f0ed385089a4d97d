using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{

	/// <summary>
	/// This class is the data factory for Waehrungen.
	/// </summary>
	public class WaehrungenFactory : EntityFactory<WaehrungenItem, WaehrungenSet>
	{
		/// <summary>
		/// Create an instance of WaehrungenFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public WaehrungenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// A currency is keyed by its code alone, with no mandant, so currencies are shared by all
		/// companies and GetList takes no company filter.
		/// </summary>
		public WaehrungenItem Create(
			String	wKz
			)
		{
			return WaehrungenItem.Create(Adapter, 
				wKz
				);
		}

		/// <summary>
		/// Overloads without the flag always pass false for uncommittedSnapshot. The same holds for
		/// every GetItem and GetList pair in this file, so callers only get the uncommitted view by
		/// asking for it.
		/// </summary>
		public WaehrungenItem GetItem(
			String	wKz
			)
		{
			return WaehrungenItem.Fetch(Adapter, 
				wKz, 
				false);
		}

		/// <summary>
		/// Passing true asks the adapter for the uncommitted snapshot of the item. The flag is
		/// forwarded unchanged to Fetch.
		/// </summary>
		public WaehrungenItem GetItem(
			String	wKz, 
			Boolean uncommittedSnapshot
			)
		{
			return WaehrungenItem.Fetch(Adapter, 
				wKz, 
				uncommittedSnapshot);
		}

		/// <summary>
		/// Returns the Boolean result of the item's own Delete unchanged. This factory adds no
		/// check of its own.
		/// </summary>
		public Boolean Delete(
			String	wKz
			)
		{
			return WaehrungenItem.Delete(Adapter, 
				wKz
				);
		}

		/// <summary>
		/// Lists every currency, since the key carries no company.
		/// </summary>
		public WaehrungenSet GetList()
		{
			return WaehrungenSet.Fetch(Adapter, false);
		}

		public WaehrungenSet GetList(Boolean uncommittedSnapshot)
		{
			return WaehrungenSet.Fetch(Adapter, uncommittedSnapshot);
		}
	} // class WaehrungenFactory



	/// <summary>
	/// This class is the data factory for WaehrungenKurse.
	/// </summary>
	public class WaehrungenKurseFactory : EntityFactory<WaehrungenKurseItem, WaehrungenKurseSet>
	{
		/// <summary>
		/// Create an instance of WaehrungenKurseFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public WaehrungenKurseFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// A rate is keyed by currency code, period and mandant, so each company keeps its own rate
		/// per currency and period.
		/// </summary>
		public WaehrungenKurseItem Create(
			String	wKz, 
			Int32	periode, 
			Int16	mandant
			)
		{
			return WaehrungenKurseItem.Create(Adapter, 
				wKz, 
				periode, 
				mandant
				);
		}

		public WaehrungenKurseItem GetItem(
			String	wKz, 
			Int32	periode, 
			Int16	mandant
			)
		{
			return WaehrungenKurseItem.Fetch(Adapter, 
				wKz, 
				periode, 
				mandant, 
				false);
		}

		public WaehrungenKurseItem GetItem(
			String	wKz, 
			Int32	periode, 
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WaehrungenKurseItem.Fetch(Adapter, 
				wKz, 
				periode, 
				mandant, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			String	wKz, 
			Int32	periode, 
			Int16	mandant
			)
		{
			return WaehrungenKurseItem.Delete(Adapter, 
				wKz, 
				periode, 
				mandant
				);
		}

		/// <summary>
		/// Lists the rates of one company for all currencies and periods.
		/// </summary>
		public WaehrungenKurseSet GetList(
			Int16	mandant
			)
		{
			return WaehrungenKurseSet.Fetch(Adapter, mandant, false);
		}

		public WaehrungenKurseSet GetList(
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WaehrungenKurseSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// This overload lists all rates for one currency code with no mandant filter, so rows of
		/// every company are included. It has no default-flag variant, so the flag must always be
		/// passed.
		/// </summary>
		public WaehrungenKurseSet GetList(
			String	wKz, 
			Boolean uncommittedSnapshot
			)
		{
			return WaehrungenKurseSet.Fetch(Adapter, wKz, uncommittedSnapshot);
		}
	} // class WaehrungenKurseFactory



	/// <summary>
	/// This class is the data factory for WdhVertrag.
	/// </summary>
	public class WdhVertragFactory : EntityFactory<WdhVertragItem, WdhVertragSet>
	{
		/// <summary>
		/// Create an instance of WdhVertragFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public WdhVertragFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// A recurring contract is keyed by its number within a company.
		/// </summary>
		public WdhVertragItem Create(
			Int32	wdhVertragsNummer, 
			Int16	mandant
			)
		{
			return WdhVertragItem.Create(Adapter, 
				wdhVertragsNummer, 
				mandant
				);
		}

		public WdhVertragItem GetItem(
			Int32	wdhVertragsNummer, 
			Int16	mandant
			)
		{
			return WdhVertragItem.Fetch(Adapter, 
				wdhVertragsNummer, 
				mandant, 
				false);
		}

		public WdhVertragItem GetItem(
			Int32	wdhVertragsNummer, 
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WdhVertragItem.Fetch(Adapter, 
				wdhVertragsNummer, 
				mandant, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			Int32	wdhVertragsNummer, 
			Int16	mandant
			)
		{
			return WdhVertragItem.Delete(Adapter, 
				wdhVertragsNummer, 
				mandant
				);
		}

		public WdhVertragSet GetList(
			Int16	mandant
			)
		{
			return WdhVertragSet.Fetch(Adapter, mandant, false);
		}

		public WdhVertragSet GetList(
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WdhVertragSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Lists the contracts that share one mustervertragsnummer within one company. Unlike the
		/// plain GetList, it has no overload without the flag.
		/// </summary>
		public WdhVertragSet GetList(
			Int32	mustervertragsnummer, 
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WdhVertragSet.Fetch(Adapter, mustervertragsnummer, mandant, uncommittedSnapshot);
		}
	} // class WdhVertragFactory



	/// <summary>
	/// This class is the data factory for WebshopArtikeltexte.
	/// </summary>
	public class WebshopArtikeltexteFactory : EntityFactory<WebshopArtikeltexteItem, WebshopArtikeltexteSet>
	{
		/// <summary>
		/// Create an instance of WebshopArtikeltexteFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public WebshopArtikeltexteFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// The key is article number, auspraegungID, language and mandant, so one article has one
		/// text row per variant and language within a company.
		/// </summary>
		public WebshopArtikeltexteItem Create(
			String	artikelnummer, 
			Int32	auspraegungID, 
			String	sprache, 
			Int16	mandant
			)
		{
			return WebshopArtikeltexteItem.Create(Adapter, 
				artikelnummer, 
				auspraegungID, 
				sprache, 
				mandant
				);
		}

		public WebshopArtikeltexteItem GetItem(
			String	artikelnummer, 
			Int32	auspraegungID, 
			String	sprache, 
			Int16	mandant
			)
		{
			return WebshopArtikeltexteItem.Fetch(Adapter, 
				artikelnummer, 
				auspraegungID, 
				sprache, 
				mandant, 
				false);
		}

		public WebshopArtikeltexteItem GetItem(
			String	artikelnummer, 
			Int32	auspraegungID, 
			String	sprache, 
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopArtikeltexteItem.Fetch(Adapter, 
				artikelnummer, 
				auspraegungID, 
				sprache, 
				mandant, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			String	artikelnummer, 
			Int32	auspraegungID, 
			String	sprache, 
			Int16	mandant
			)
		{
			return WebshopArtikeltexteItem.Delete(Adapter, 
				artikelnummer, 
				auspraegungID, 
				sprache, 
				mandant
				);
		}

		public WebshopArtikeltexteSet GetList(
			Int16	mandant
			)
		{
			return WebshopArtikeltexteSet.Fetch(Adapter, mandant, false);
		}

		public WebshopArtikeltexteSet GetList(
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopArtikeltexteSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	} // class WebshopArtikeltexteFactory



	/// <summary>
	/// This class is the data factory for WebshopGrundlagen.
	/// </summary>
	public class WebshopGrundlagenFactory : EntityFactory<WebshopGrundlagenItem, WebshopGrundlagenSet>
	{
		/// <summary>
		/// Create an instance of WebshopGrundlagenFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public WebshopGrundlagenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// The key has four parts, with wSKey2 an Int16 like mandant. Swapping those two still
		/// compiles, so take care with the order.
		/// </summary>
		public WebshopGrundlagenItem Create(
			String	wSKey, 
			Int16	wSKey2, 
			Int32	grundlagentyp, 
			Int16	mandant
			)
		{
			return WebshopGrundlagenItem.Create(Adapter, 
				wSKey, 
				wSKey2, 
				grundlagentyp, 
				mandant
				);
		}

		public WebshopGrundlagenItem GetItem(
			String	wSKey, 
			Int16	wSKey2, 
			Int32	grundlagentyp, 
			Int16	mandant
			)
		{
			return WebshopGrundlagenItem.Fetch(Adapter, 
				wSKey, 
				wSKey2, 
				grundlagentyp, 
				mandant, 
				false);
		}

		public WebshopGrundlagenItem GetItem(
			String	wSKey, 
			Int16	wSKey2, 
			Int32	grundlagentyp, 
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopGrundlagenItem.Fetch(Adapter, 
				wSKey, 
				wSKey2, 
				grundlagentyp, 
				mandant, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			String	wSKey, 
			Int16	wSKey2, 
			Int32	grundlagentyp, 
			Int16	mandant
			)
		{
			return WebshopGrundlagenItem.Delete(Adapter, 
				wSKey, 
				wSKey2, 
				grundlagentyp, 
				mandant
				);
		}

		public WebshopGrundlagenSet GetList(
			Int16	mandant
			)
		{
			return WebshopGrundlagenSet.Fetch(Adapter, mandant, false);
		}

		public WebshopGrundlagenSet GetList(
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopGrundlagenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	} // class WebshopGrundlagenFactory



	/// <summary>
	/// This class is the data factory for WebshopKatalogArtikel.
	/// </summary>
	public class WebshopKatalogArtikelFactory : EntityFactory<WebshopKatalogArtikelItem, WebshopKatalogArtikelSet>
	{
		/// <summary>
		/// Create an instance of WebshopKatalogArtikelFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public WebshopKatalogArtikelFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// The key order here is artikelnummer, mandant, auspraegungID, wSGuid, with mandant second
		/// rather than last as in most factories. All four methods use this same order, and the
		/// arguments are forwarded by position.
		/// </summary>
		public WebshopKatalogArtikelItem Create(
			String	artikelnummer, 
			Int16	mandant, 
			Int32	auspraegungID, 
			String	wSGuid
			)
		{
			return WebshopKatalogArtikelItem.Create(Adapter, 
				artikelnummer, 
				mandant, 
				auspraegungID, 
				wSGuid
				);
		}

		public WebshopKatalogArtikelItem GetItem(
			String	artikelnummer, 
			Int16	mandant, 
			Int32	auspraegungID, 
			String	wSGuid
			)
		{
			return WebshopKatalogArtikelItem.Fetch(Adapter, 
				artikelnummer, 
				mandant, 
				auspraegungID, 
				wSGuid, 
				false);
		}

		public WebshopKatalogArtikelItem GetItem(
			String	artikelnummer, 
			Int16	mandant, 
			Int32	auspraegungID, 
			String	wSGuid, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopKatalogArtikelItem.Fetch(Adapter, 
				artikelnummer, 
				mandant, 
				auspraegungID, 
				wSGuid, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			String	artikelnummer, 
			Int16	mandant, 
			Int32	auspraegungID, 
			String	wSGuid
			)
		{
			return WebshopKatalogArtikelItem.Delete(Adapter, 
				artikelnummer, 
				mandant, 
				auspraegungID, 
				wSGuid
				);
		}

		public WebshopKatalogArtikelSet GetList(
			Int16	mandant
			)
		{
			return WebshopKatalogArtikelSet.Fetch(Adapter, mandant, false);
		}

		public WebshopKatalogArtikelSet GetList(
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopKatalogArtikelSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	} // class WebshopKatalogArtikelFactory



	/// <summary>
	/// This class is the data factory for WebshopKategorien.
	/// </summary>
	public class WebshopKategorienFactory : EntityFactory<WebshopKategorienItem, WebshopKategorienSet>
	{
		/// <summary>
		/// Create an instance of WebshopKategorienFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public WebshopKategorienFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// A category is keyed by wSGuid within a company. The same wSGuid string is also the last
		/// key part of WebshopKatalogArtikel.
		/// </summary>
		public WebshopKategorienItem Create(
			String	wSGuid, 
			Int16	mandant
			)
		{
			return WebshopKategorienItem.Create(Adapter, 
				wSGuid, 
				mandant
				);
		}

		public WebshopKategorienItem GetItem(
			String	wSGuid, 
			Int16	mandant
			)
		{
			return WebshopKategorienItem.Fetch(Adapter, 
				wSGuid, 
				mandant, 
				false);
		}

		public WebshopKategorienItem GetItem(
			String	wSGuid, 
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopKategorienItem.Fetch(Adapter, 
				wSGuid, 
				mandant, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			String	wSGuid, 
			Int16	mandant
			)
		{
			return WebshopKategorienItem.Delete(Adapter, 
				wSGuid, 
				mandant
				);
		}

		public WebshopKategorienSet GetList(
			Int16	mandant
			)
		{
			return WebshopKategorienSet.Fetch(Adapter, mandant, false);
		}

		public WebshopKategorienSet GetList(
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopKategorienSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	} // class WebshopKategorienFactory



	/// <summary>
	/// This class is the data factory for WebshopLaender.
	/// </summary>
	public class WebshopLaenderFactory : EntityFactory<WebshopLaenderItem, WebshopLaenderSet>
	{
		/// <summary>
		/// Create an instance of WebshopLaenderFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public WebshopLaenderFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Countries are keyed only by wSCountryID, with no mandant, so they are shared by all
		/// companies.
		/// </summary>
		public WebshopLaenderItem Create(
			Int16	wSCountryID
			)
		{
			return WebshopLaenderItem.Create(Adapter, 
				wSCountryID
				);
		}

		public WebshopLaenderItem GetItem(
			Int16	wSCountryID
			)
		{
			return WebshopLaenderItem.Fetch(Adapter, 
				wSCountryID, 
				false);
		}

		public WebshopLaenderItem GetItem(
			Int16	wSCountryID, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopLaenderItem.Fetch(Adapter, 
				wSCountryID, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			Int16	wSCountryID
			)
		{
			return WebshopLaenderItem.Delete(Adapter, 
				wSCountryID
				);
		}

		public WebshopLaenderSet GetList()
		{
			return WebshopLaenderSet.Fetch(Adapter, false);
		}

		public WebshopLaenderSet GetList(Boolean uncommittedSnapshot)
		{
			return WebshopLaenderSet.Fetch(Adapter, uncommittedSnapshot);
		}
	} // class WebshopLaenderFactory



	/// <summary>
	/// This class is the data factory for WebshopMengeneinheiten.
	/// </summary>
	public class WebshopMengeneinheitenFactory : EntityFactory<WebshopMengeneinheitenItem, WebshopMengeneinheitenSet>
	{
		/// <summary>
		/// Create an instance of WebshopMengeneinheitenFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public WebshopMengeneinheitenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Units are keyed only by wSPath, with no mandant, so they are shared by all companies.
		/// </summary>
		public WebshopMengeneinheitenItem Create(
			String	wSPath
			)
		{
			return WebshopMengeneinheitenItem.Create(Adapter, 
				wSPath
				);
		}

		public WebshopMengeneinheitenItem GetItem(
			String	wSPath
			)
		{
			return WebshopMengeneinheitenItem.Fetch(Adapter, 
				wSPath, 
				false);
		}

		public WebshopMengeneinheitenItem GetItem(
			String	wSPath, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopMengeneinheitenItem.Fetch(Adapter, 
				wSPath, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			String	wSPath
			)
		{
			return WebshopMengeneinheitenItem.Delete(Adapter, 
				wSPath
				);
		}

		public WebshopMengeneinheitenSet GetList()
		{
			return WebshopMengeneinheitenSet.Fetch(Adapter, false);
		}

		public WebshopMengeneinheitenSet GetList(Boolean uncommittedSnapshot)
		{
			return WebshopMengeneinheitenSet.Fetch(Adapter, uncommittedSnapshot);
		}
	} // class WebshopMengeneinheitenFactory



	/// <summary>
	/// This class is the data factory for WebshopPreislistenKundengruppen.
	/// </summary>
	public class WebshopPreislistenKundengruppenFactory : EntityFactory<WebshopPreislistenKundengruppenItem, WebshopPreislistenKundengruppenSet>
	{
		/// <summary>
		/// Create an instance of WebshopPreislistenKundengruppenFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public WebshopPreislistenKundengruppenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// The key pairs a price list with a customer group within a company.
		/// </summary>
		public WebshopPreislistenKundengruppenItem Create(
			Int32	preislistenID, 
			String	kundengruppe, 
			Int16	mandant
			)
		{
			return WebshopPreislistenKundengruppenItem.Create(Adapter, 
				preislistenID, 
				kundengruppe, 
				mandant
				);
		}

		public WebshopPreislistenKundengruppenItem GetItem(
			Int32	preislistenID, 
			String	kundengruppe, 
			Int16	mandant
			)
		{
			return WebshopPreislistenKundengruppenItem.Fetch(Adapter, 
				preislistenID, 
				kundengruppe, 
				mandant, 
				false);
		}

		public WebshopPreislistenKundengruppenItem GetItem(
			Int32	preislistenID, 
			String	kundengruppe, 
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopPreislistenKundengruppenItem.Fetch(Adapter, 
				preislistenID, 
				kundengruppe, 
				mandant, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			Int32	preislistenID, 
			String	kundengruppe, 
			Int16	mandant
			)
		{
			return WebshopPreislistenKundengruppenItem.Delete(Adapter, 
				preislistenID, 
				kundengruppe, 
				mandant
				);
		}

		public WebshopPreislistenKundengruppenSet GetList(
			Int16	mandant
			)
		{
			return WebshopPreislistenKundengruppenSet.Fetch(Adapter, mandant, false);
		}

		public WebshopPreislistenKundengruppenSet GetList(
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopPreislistenKundengruppenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	} // class WebshopPreislistenKundengruppenFactory



	/// <summary>
	/// This class is the data factory for WebshopPreislistenRabatte.
	/// </summary>
	public class WebshopPreislistenRabatteFactory : EntityFactory<WebshopPreislistenRabatteItem, WebshopPreislistenRabatteSet>
	{
		/// <summary>
		/// Create an instance of WebshopPreislistenRabatteFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public WebshopPreislistenRabatteFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// abWert is a Decimal key part. A fetch or delete must pass the exact stored value, so a
		/// rounded or rescaled amount addresses a different row.
		/// </summary>
		public WebshopPreislistenRabatteItem Create(
			Int32	preislistenID, 
			Decimal abWert, 
			Int16	mandant
			)
		{
			return WebshopPreislistenRabatteItem.Create(Adapter, 
				preislistenID, 
				abWert, 
				mandant
				);
		}

		public WebshopPreislistenRabatteItem GetItem(
			Int32	preislistenID, 
			Decimal abWert, 
			Int16	mandant
			)
		{
			return WebshopPreislistenRabatteItem.Fetch(Adapter, 
				preislistenID, 
				abWert, 
				mandant, 
				false);
		}

		public WebshopPreislistenRabatteItem GetItem(
			Int32	preislistenID, 
			Decimal abWert, 
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopPreislistenRabatteItem.Fetch(Adapter, 
				preislistenID, 
				abWert, 
				mandant, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			Int32	preislistenID, 
			Decimal abWert, 
			Int16	mandant
			)
		{
			return WebshopPreislistenRabatteItem.Delete(Adapter, 
				preislistenID, 
				abWert, 
				mandant
				);
		}

		public WebshopPreislistenRabatteSet GetList(
			Int16	mandant
			)
		{
			return WebshopPreislistenRabatteSet.Fetch(Adapter, mandant, false);
		}

		public WebshopPreislistenRabatteSet GetList(
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopPreislistenRabatteSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	} // class WebshopPreislistenRabatteFactory



	/// <summary>
	/// This class is the data factory for WebshopProtokolle.
	/// </summary>
	public class WebshopProtokolleFactory : EntityFactory<WebshopProtokolleItem, WebshopProtokolleSet>
	{
		/// <summary>
		/// Create an instance of WebshopProtokolleFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public WebshopProtokolleFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create takes only mandant, while GetItem and Delete also need protokollID. The ID of a
		/// new log is therefore not chosen by the caller, and must be read from the returned item
		/// before the log can be fetched or deleted again.
		/// </summary>
		public WebshopProtokolleItem Create(
			Int16	mandant
			)
		{
			return WebshopProtokolleItem.Create(Adapter, 
				mandant
				);
		}

		public WebshopProtokolleItem GetItem(
			Int32	protokollID, 
			Int16	mandant
			)
		{
			return WebshopProtokolleItem.Fetch(Adapter, 
				protokollID, 
				mandant, 
				false);
		}

		public WebshopProtokolleItem GetItem(
			Int32	protokollID, 
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopProtokolleItem.Fetch(Adapter, 
				protokollID, 
				mandant, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			Int32	protokollID, 
			Int16	mandant
			)
		{
			return WebshopProtokolleItem.Delete(Adapter, 
				protokollID, 
				mandant
				);
		}

		public WebshopProtokolleSet GetList(
			Int16	mandant
			)
		{
			return WebshopProtokolleSet.Fetch(Adapter, mandant, false);
		}

		public WebshopProtokolleSet GetList(
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopProtokolleSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	} // class WebshopProtokolleFactory



	/// <summary>
	/// This class is the data factory for WebshopProtokolleMeldungen.
	/// </summary>
	public class WebshopProtokolleMeldungenFactory : EntityFactory<WebshopProtokolleMeldungenItem, WebshopProtokolleMeldungenSet>
	{
		/// <summary>
		/// Create an instance of WebshopProtokolleMeldungenFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public WebshopProtokolleMeldungenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create takes mandant and protokollID but not meldungID, which GetItem and Delete need.
		/// The message ID is not supplied here, and mandant comes before protokollID in this order,
		/// so keep that order when calling.
		/// </summary>
		public WebshopProtokolleMeldungenItem Create(
			Int16	mandant, 
			Int32	protokollID
			)
		{
			return WebshopProtokolleMeldungenItem.Create(Adapter, 
				mandant, 
				protokollID
				);
		}

		/// <summary>
		/// The key order is meldungID, mandant, protokollID. It differs from Create, where mandant
		/// comes first, so passing arguments by position across these methods is easy to get wrong.
		/// </summary>
		public WebshopProtokolleMeldungenItem GetItem(
			Int32	meldungID, 
			Int16	mandant, 
			Int32	protokollID
			)
		{
			return WebshopProtokolleMeldungenItem.Fetch(Adapter, 
				meldungID, 
				mandant, 
				protokollID, 
				false);
		}

		public WebshopProtokolleMeldungenItem GetItem(
			Int32	meldungID, 
			Int16	mandant, 
			Int32	protokollID, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopProtokolleMeldungenItem.Fetch(Adapter, 
				meldungID, 
				mandant, 
				protokollID, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			Int32	meldungID, 
			Int16	mandant, 
			Int32	protokollID
			)
		{
			return WebshopProtokolleMeldungenItem.Delete(Adapter, 
				meldungID, 
				mandant, 
				protokollID
				);
		}

		public WebshopProtokolleMeldungenSet GetList(
			Int16	mandant
			)
		{
			return WebshopProtokolleMeldungenSet.Fetch(Adapter, mandant, false);
		}

		public WebshopProtokolleMeldungenSet GetList(
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopProtokolleMeldungenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	} // class WebshopProtokolleMeldungenFactory



	/// <summary>
	/// This class is the data factory for WebshopSprachen.
	/// </summary>
	public class WebshopSprachenFactory : EntityFactory<WebshopSprachenItem, WebshopSprachenSet>
	{
		/// <summary>
		/// Create an instance of WebshopSprachenFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public WebshopSprachenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Languages are keyed only by wSLanguageID, with no mandant, so they are shared by all
		/// companies.
		/// </summary>
		public WebshopSprachenItem Create(
			Int32	wSLanguageID
			)
		{
			return WebshopSprachenItem.Create(Adapter, 
				wSLanguageID
				);
		}

		public WebshopSprachenItem GetItem(
			Int32	wSLanguageID
			)
		{
			return WebshopSprachenItem.Fetch(Adapter, 
				wSLanguageID, 
				false);
		}

		public WebshopSprachenItem GetItem(
			Int32	wSLanguageID, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopSprachenItem.Fetch(Adapter, 
				wSLanguageID, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			Int32	wSLanguageID
			)
		{
			return WebshopSprachenItem.Delete(Adapter, 
				wSLanguageID
				);
		}

		public WebshopSprachenSet GetList()
		{
			return WebshopSprachenSet.Fetch(Adapter, false);
		}

		public WebshopSprachenSet GetList(Boolean uncommittedSnapshot)
		{
			return WebshopSprachenSet.Fetch(Adapter, uncommittedSnapshot);
		}
	} // class WebshopSprachenFactory



	/// <summary>
	/// This class is the data factory for WebshopZuordnungen.
	/// </summary>
	public class WebshopZuordnungenFactory : EntityFactory<WebshopZuordnungenItem, WebshopZuordnungenSet>
	{
		/// <summary>
		/// Create an instance of WebshopZuordnungenFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public WebshopZuordnungenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create takes grundlagentyp and mandant but not iD, which the three-part key used by
		/// GetItem and Delete needs. The iD of a new assignment is not chosen here.
		/// </summary>
		public WebshopZuordnungenItem Create(
			Int32	grundlagentyp, 
			Int16	mandant
			)
		{
			return WebshopZuordnungenItem.Create(Adapter, 
				grundlagentyp, 
				mandant
				);
		}

		public WebshopZuordnungenItem GetItem(
			Int32	iD, 
			Int32	grundlagentyp, 
			Int16	mandant
			)
		{
			return WebshopZuordnungenItem.Fetch(Adapter, 
				iD, 
				grundlagentyp, 
				mandant, 
				false);
		}

		public WebshopZuordnungenItem GetItem(
			Int32	iD, 
			Int32	grundlagentyp, 
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopZuordnungenItem.Fetch(Adapter, 
				iD, 
				grundlagentyp, 
				mandant, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			Int32	iD, 
			Int32	grundlagentyp, 
			Int16	mandant
			)
		{
			return WebshopZuordnungenItem.Delete(Adapter, 
				iD, 
				grundlagentyp, 
				mandant
				);
		}

		public WebshopZuordnungenSet GetList(
			Int16	mandant
			)
		{
			return WebshopZuordnungenSet.Fetch(Adapter, mandant, false);
		}

		public WebshopZuordnungenSet GetList(
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WebshopZuordnungenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	} // class WebshopZuordnungenFactory



	/// <summary>
	/// This class is the data factory for Wiedervorlagen.
	/// </summary>
	public class WiedervorlagenFactory : EntityFactory<WiedervorlagenItem, WiedervorlagenSet>
	{
		/// <summary>
		/// Create an instance of WiedervorlagenFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public WiedervorlagenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// The key is only index, with no mandant, yet GetList filters by mandant. Create, GetItem
		/// and Delete therefore address a reminder by index alone, across companies.
		/// </summary>
		public WiedervorlagenItem Create(
			Int32	index
			)
		{
			return WiedervorlagenItem.Create(Adapter, 
				index
				);
		}

		public WiedervorlagenItem GetItem(
			Int32	index
			)
		{
			return WiedervorlagenItem.Fetch(Adapter, 
				index, 
				false);
		}

		public WiedervorlagenItem GetItem(
			Int32	index, 
			Boolean uncommittedSnapshot
			)
		{
			return WiedervorlagenItem.Fetch(Adapter, 
				index, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			Int32	index
			)
		{
			return WiedervorlagenItem.Delete(Adapter, 
				index
				);
		}

		public WiedervorlagenSet GetList(
			Int16	mandant
			)
		{
			return WiedervorlagenSet.Fetch(Adapter, mandant, false);
		}

		public WiedervorlagenSet GetList(
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WiedervorlagenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	} // class WiedervorlagenFactory



	/// <summary>
	/// This class is the data factory for WiedervorlagenVertreter.
	/// </summary>
	public class WiedervorlagenVertreterFactory : EntityFactory<WiedervorlagenVertreterItem, WiedervorlagenVertreterSet>
	{
		/// <summary>
		/// Create an instance of WiedervorlagenVertreterFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public WiedervorlagenVertreterFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// The key is deputeed, mandant and application, in that order. Two string parts sit on
		/// either side of mandant, so swapping deputeed and application still compiles.
		/// </summary>
		public WiedervorlagenVertreterItem Create(
			String	deputeed, 
			Int16	mandant, 
			String	application
			)
		{
			return WiedervorlagenVertreterItem.Create(Adapter, 
				deputeed, 
				mandant, 
				application
				);
		}

		public WiedervorlagenVertreterItem GetItem(
			String	deputeed, 
			Int16	mandant, 
			String	application
			)
		{
			return WiedervorlagenVertreterItem.Fetch(Adapter, 
				deputeed, 
				mandant, 
				application, 
				false);
		}

		public WiedervorlagenVertreterItem GetItem(
			String	deputeed, 
			Int16	mandant, 
			String	application, 
			Boolean uncommittedSnapshot
			)
		{
			return WiedervorlagenVertreterItem.Fetch(Adapter, 
				deputeed, 
				mandant, 
				application, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			String	deputeed, 
			Int16	mandant, 
			String	application
			)
		{
			return WiedervorlagenVertreterItem.Delete(Adapter, 
				deputeed, 
				mandant, 
				application
				);
		}

		public WiedervorlagenVertreterSet GetList(
			Int16	mandant
			)
		{
			return WiedervorlagenVertreterSet.Fetch(Adapter, mandant, false);
		}

		public WiedervorlagenVertreterSet GetList(
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WiedervorlagenVertreterSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	} // class WiedervorlagenVertreterFactory



	/// <summary>
	/// This class is the data factory for WorkflowConditions.
	/// </summary>
	public class WorkflowConditionsFactory : EntityFactory<WorkflowConditionsItem, WorkflowConditionsSet>
	{
		/// <summary>
		/// Create an instance of WorkflowConditionsFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public WorkflowConditionsFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create takes no key at all, unlike every other factory here, so the new item's ID cannot
		/// be chosen by the caller. Read it back from the item if it is needed for GetItem or
		/// Delete.
		/// </summary>
		public WorkflowConditionsItem Create()
		{
			return WorkflowConditionsItem.Create(Adapter);
		}

		/// <summary>
		/// The single ID is the whole key, with no mandant, even though GetList filters by mandant.
		/// A lookup by ID is therefore not limited to one company.
		/// </summary>
		public WorkflowConditionsItem GetItem(
			Int32	iD
			)
		{
			return WorkflowConditionsItem.Fetch(Adapter, 
				iD, 
				false);
		}

		public WorkflowConditionsItem GetItem(
			Int32	iD, 
			Boolean uncommittedSnapshot
			)
		{
			return WorkflowConditionsItem.Fetch(Adapter, 
				iD, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			Int32	iD
			)
		{
			return WorkflowConditionsItem.Delete(Adapter, 
				iD
				);
		}

		/// <summary>
		/// Lists all conditions of one company, with the flag defaulting to false.
		/// </summary>
		public WorkflowConditionsSet GetList(
			Int16	mandant
			)
		{
			return WorkflowConditionsSet.Fetch(Adapter, mandant, false);
		}

		public WorkflowConditionsSet GetList(
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WorkflowConditionsSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// This overload lists the conditions for one rule in one company. It has no default-flag
		/// variant, so uncommittedSnapshot must always be given.
		/// </summary>
		public WorkflowConditionsSet GetList(
			Int32	ruleID, 
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WorkflowConditionsSet.Fetch(Adapter, ruleID, mandant, uncommittedSnapshot);
		}
	} // class WorkflowConditionsFactory



	/// <summary>
	/// This class is the data factory for WorkflowRules.
	/// </summary>
	public class WorkflowRulesFactory : EntityFactory<WorkflowRulesItem, WorkflowRulesSet>
	{
		/// <summary>
		/// Create an instance of WorkflowRulesFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public WorkflowRulesFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Unlike WorkflowConditions, a rule is created with a caller-chosen ruleID and mandant.
		/// </summary>
		public WorkflowRulesItem Create(
			Int32	ruleID, 
			Int16	mandant
			)
		{
			return WorkflowRulesItem.Create(Adapter, 
				ruleID, 
				mandant
				);
		}

		public WorkflowRulesItem GetItem(
			Int32	ruleID, 
			Int16	mandant
			)
		{
			return WorkflowRulesItem.Fetch(Adapter, 
				ruleID, 
				mandant, 
				false);
		}

		public WorkflowRulesItem GetItem(
			Int32	ruleID, 
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WorkflowRulesItem.Fetch(Adapter, 
				ruleID, 
				mandant, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			Int32	ruleID, 
			Int16	mandant
			)
		{
			return WorkflowRulesItem.Delete(Adapter, 
				ruleID, 
				mandant
				);
		}

		public WorkflowRulesSet GetList(
			Int16	mandant
			)
		{
			return WorkflowRulesSet.Fetch(Adapter, mandant, false);
		}

		public WorkflowRulesSet GetList(
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return WorkflowRulesSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	} // class WorkflowRulesFactory



	/// <summary>
	/// This class is the data factory for Zahlungen.
	/// </summary>
	public class ZahlungenFactory : EntityFactory<ZahlungenItem, ZahlungenSet>
	{
		/// <summary>
		/// Create an instance of ZahlungenFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public ZahlungenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// A payment is keyed by tan within a company, and the batch, proposal and open-item
		/// factories below key their rows by mandant as well.
		/// </summary>
		public ZahlungenItem Create(
			Int32	tan, 
			Int16	mandant
			)
		{
			return ZahlungenItem.Create(Adapter, 
				tan, 
				mandant
				);
		}

		public ZahlungenItem GetItem(
			Int32	tan, 
			Int16	mandant
			)
		{
			return ZahlungenItem.Fetch(Adapter, 
				tan, 
				mandant, 
				false);
		}

		public ZahlungenItem GetItem(
			Int32	tan, 
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return ZahlungenItem.Fetch(Adapter, 
				tan, 
				mandant, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			Int32	tan, 
			Int16	mandant
			)
		{
			return ZahlungenItem.Delete(Adapter, 
				tan, 
				mandant
				);
		}

		public ZahlungenSet GetList(
			Int16	mandant
			)
		{
			return ZahlungenSet.Fetch(Adapter, mandant, false);
		}

		public ZahlungenSet GetList(
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return ZahlungenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	} // class ZahlungenFactory



	/// <summary>
	/// This class is the data factory for ZahlungenOp.
	/// </summary>
	public class ZahlungenOpFactory : EntityFactory<ZahlungenOpItem, ZahlungenOpSet>
	{
		/// <summary>
		/// Create an instance of ZahlungenOpFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public ZahlungenOpFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// The key is tan, ktoKo, opNr and mandant. The two string parts can be swapped without a
		/// compile error, so keep this order in all four methods.
		/// </summary>
		public ZahlungenOpItem Create(
			Int32	tan, 
			String	ktoKo, 
			String	opNr, 
			Int16	mandant
			)
		{
			return ZahlungenOpItem.Create(Adapter, 
				tan, 
				ktoKo, 
				opNr, 
				mandant
				);
		}

		public ZahlungenOpItem GetItem(
			Int32	tan, 
			String	ktoKo, 
			String	opNr, 
			Int16	mandant
			)
		{
			return ZahlungenOpItem.Fetch(Adapter, 
				tan, 
				ktoKo, 
				opNr, 
				mandant, 
				false);
		}

		public ZahlungenOpItem GetItem(
			Int32	tan, 
			String	ktoKo, 
			String	opNr, 
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return ZahlungenOpItem.Fetch(Adapter, 
				tan, 
				ktoKo, 
				opNr, 
				mandant, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			Int32	tan, 
			String	ktoKo, 
			String	opNr, 
			Int16	mandant
			)
		{
			return ZahlungenOpItem.Delete(Adapter, 
				tan, 
				ktoKo, 
				opNr, 
				mandant
				);
		}

		public ZahlungenOpSet GetList(
			Int16	mandant
			)
		{
			return ZahlungenOpSet.Fetch(Adapter, mandant, false);
		}

		public ZahlungenOpSet GetList(
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return ZahlungenOpSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	} // class ZahlungenOpFactory



	/// <summary>
	/// This class is the data factory for ZahlungenStapel.
	/// </summary>
	public class ZahlungenStapelFactory : EntityFactory<ZahlungenStapelItem, ZahlungenStapelSet>
	{
		/// <summary>
		/// Create an instance of ZahlungenStapelFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public ZahlungenStapelFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// A batch is keyed by stapel number within a company.
		/// </summary>
		public ZahlungenStapelItem Create(
			Int32	stapel, 
			Int16	mandant
			)
		{
			return ZahlungenStapelItem.Create(Adapter, 
				stapel, 
				mandant
				);
		}

		public ZahlungenStapelItem GetItem(
			Int32	stapel, 
			Int16	mandant
			)
		{
			return ZahlungenStapelItem.Fetch(Adapter, 
				stapel, 
				mandant, 
				false);
		}

		public ZahlungenStapelItem GetItem(
			Int32	stapel, 
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return ZahlungenStapelItem.Fetch(Adapter, 
				stapel, 
				mandant, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			Int32	stapel, 
			Int16	mandant
			)
		{
			return ZahlungenStapelItem.Delete(Adapter, 
				stapel, 
				mandant
				);
		}

		public ZahlungenStapelSet GetList(
			Int16	mandant
			)
		{
			return ZahlungenStapelSet.Fetch(Adapter, mandant, false);
		}

		public ZahlungenStapelSet GetList(
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return ZahlungenStapelSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	} // class ZahlungenStapelFactory



	/// <summary>
	/// This class is the data factory for ZahlungenVorschlaege.
	/// </summary>
	public class ZahlungenVorschlaegeFactory : EntityFactory<ZahlungenVorschlaegeItem, ZahlungenVorschlaegeSet>
	{
		/// <summary>
		/// Create an instance of ZahlungenVorschlaegeFactory with an IEntityAdapter.
		/// </summary>
		/// <param name="adapter">Factories are constructed with an IEntityAdapter for creating/finding the entity instances.</param>
		public ZahlungenVorschlaegeFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// A proposal is keyed by its vorschlag number within a company.
		/// </summary>
		public ZahlungenVorschlaegeItem Create(
			Int32	vorschlag, 
			Int16	mandant
			)
		{
			return ZahlungenVorschlaegeItem.Create(Adapter, 
				vorschlag, 
				mandant
				);
		}

		public ZahlungenVorschlaegeItem GetItem(
			Int32	vorschlag, 
			Int16	mandant
			)
		{
			return ZahlungenVorschlaegeItem.Fetch(Adapter, 
				vorschlag, 
				mandant, 
				false);
		}

		public ZahlungenVorschlaegeItem GetItem(
			Int32	vorschlag, 
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return ZahlungenVorschlaegeItem.Fetch(Adapter, 
				vorschlag, 
				mandant, 
				uncommittedSnapshot);
		}

		public Boolean Delete(
			Int32	vorschlag, 
			Int16	mandant
			)
		{
			return ZahlungenVorschlaegeItem.Delete(Adapter, 
				vorschlag, 
				mandant
				);
		}

		public ZahlungenVorschlaegeSet GetList(
			Int16	mandant
			)
		{
			return ZahlungenVorschlaegeSet.Fetch(Adapter, mandant, false);
		}

		public ZahlungenVorschlaegeSet GetList(
			Int16	mandant, 
			Boolean uncommittedSnapshot
			)
		{
			return ZahlungenVorschlaegeSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	} // class ZahlungenVorschlaegeFactory


} // namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories

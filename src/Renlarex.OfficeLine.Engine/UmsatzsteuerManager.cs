/*
 * Loads all tax codes of the Steuertabelle once into a cache. While loading, it builds each code's
 * replacement chain and hands out per-caller copies with a currency attached. The cache is dropped
 * by Reset with the Data flag or by a multi-user notification on "Umsatzsteuer", and the next
 * access reloads it. The Umsatzsteuerklassen it creates share the same collection and are reset
 * along with it.
 */
using Renlarex.MultiUser.OfficeLine;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Devices;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
	public class UmsatzsteuerManager : IStatusBoundObject
	{
		private readonly MainDevice _device;
		private readonly IMultiUserContext _multiUserContext;
		private readonly short _mandantId;
		private readonly PeriodenManager _periodenManager;
		private readonly WaehrungsManager _waehrungsManager;
		private Umsatzsteuerklassen _umsatzsteuerklassen;
		private readonly UmsatzsteuerCollection _umsatzsteuerCollection;
		private string _notificationKey;
		private bool _loaded;

		public UmsatzsteuerManager(MainDevice device, short mandantId, PeriodenManager periodenManager, WaehrungsManager waehrungsManager, IMultiUserContext multiUserContext)
		{
			_device = device;
			_mandantId = mandantId;
			_periodenManager = periodenManager;
			_waehrungsManager = waehrungsManager;
			_multiUserContext = multiUserContext;

			_umsatzsteuerCollection = new UmsatzsteuerCollection();
			SetNotification();
		}

		/// <summary>
		/// The Data flag clears the cache, and the MultiUser flag re-subscribes to obtain a fresh
		/// notification key.
		/// </summary>
		public void Reset(StatusBinding statusBinding)
		{
			if ((statusBinding & StatusBinding.Data) == StatusBinding.Data)
			{
				InternalReset();
			}

			if ((statusBinding & StatusBinding.MultiUser) == StatusBinding.MultiUser)
			{
				SetNotification();
			}
		}

		public void Load()
		{
			InternalLoad();
		}

		private void SetNotification()
		{
			_notificationKey = NotificationHandler.Current.Subscribe(_multiUserContext, "Umsatzsteuer");
		}

		private void InternalReset()
		{
			_umsatzsteuerCollection.Clear();
			if (_umsatzsteuerklassen != null)
			{
				_umsatzsteuerklassen.Reset();
			}
			_loaded = false;
		}

		/// <summary>
		/// When a code appears twice in the table, the first row is kept. Each chain follows
		/// AltBuchenAuf and appends the replacement's start, code and rate. The chain ends at a
		/// link with start 0 or without a replacement. A missing code or variant 2 ends it with the
		/// -1 marker. For example, code 1 (start 50, alt 2), code 2 (start 30, alt 3) and code 3
		/// (start 0) give code 1 the chain [(30, 2), (0, 3)].
		/// </summary>
		private void InternalLoad()
		{
			NotificationHandler.Current.Query(_notificationKey, InternalReset);
			if (_loaded) return;


			foreach (var item in _device.Entities.Steuertabelle.GetList())
			{
				if (!_umsatzsteuerCollection.ContainsKey(item.Steuercode))
				{
					_umsatzsteuerCollection.Add(item.Steuercode, new Umsatzsteuer(item, _periodenManager));
				}
			}

			foreach (var steuer in _umsatzsteuerCollection.Values)
			{
				var gueltigAbPeriode = steuer.GueltigAbPeriode;
				var buchenAuf = steuer.AltBuchenAuf;
				var buchenVariante = steuer.AltBuchenVariante;
				// A cycle in the replacement codes ends the chain with the -1 marker once it has
				// more links than there are codes.
				var schritte = 0;
				while ((gueltigAbPeriode != 0) && (buchenAuf != 0))
				{
					if (_umsatzsteuerCollection.ContainsKey(buchenAuf) && buchenVariante != 2 && schritte++ < _umsatzsteuerCollection.Count)
					{
						var tmpSteuer = _umsatzsteuerCollection[buchenAuf];
						steuer.AddSteuersatzPeriode(tmpSteuer.GueltigAbPeriode, buchenAuf, tmpSteuer.Steuersatz);
						gueltigAbPeriode = tmpSteuer.GueltigAbPeriode;
						buchenAuf = tmpSteuer.AltBuchenAuf;
						buchenVariante = tmpSteuer.AltBuchenVariante;
					}
					else
					{
						steuer.AddSteuersatzPeriode(-1, 0, decimal.Zero);
						gueltigAbPeriode = 0;
						buchenAuf = 0;
					}
				}
			}
			_loaded = true;
		}

		public Umsatzsteuer GetUmsatzsteuer(short steuercode, string wkz)
		{
			return GetUmsatzsteuer(steuercode, wkz, true);
		}

		/// <summary>
		/// An unknown code throws unless failOnError is false. In that case a bare code is built
		/// from a new SteuertabelleItem, without a chain, and it is not cached.
		/// </summary>
		public Umsatzsteuer GetUmsatzsteuer(short steuercode, string wkz, bool failOnError)
		{
			InternalLoad();

			Umsatzsteuer umsatzsteuer;
			if (_umsatzsteuerCollection.ContainsKey(steuercode))
			{
				umsatzsteuer = _umsatzsteuerCollection[steuercode].Clone();
			}
			else
			{
				if (failOnError)
				{
					throw new UmsatzsteuerNotFoundException(steuercode);
				}
				else
					umsatzsteuer = new Umsatzsteuer(new SteuertabelleItem(steuercode), _periodenManager);
			}

			// Each caller gets its own copy of the cached code, so the currency set here applies to
			// this caller's instance only.
			umsatzsteuer.SetWaehrung(_waehrungsManager.GetWaehrung(wkz));

			return umsatzsteuer;
		}

		/// <summary>
		/// Created on first access after a load, and it keeps a reference to the same collection.
		/// InternalReset clears that collection and resets its Steuerklassen list, so both reload
		/// later.
		/// </summary>
		public Umsatzsteuerklassen Umsatzsteuerklassen
		{
			get
			{
				if (_umsatzsteuerklassen == null)
				{
					InternalLoad();
					_umsatzsteuerklassen = new Umsatzsteuerklassen(_device, _mandantId, _umsatzsteuerCollection);
				}

				return _umsatzsteuerklassen;
			}
		}
	}
}

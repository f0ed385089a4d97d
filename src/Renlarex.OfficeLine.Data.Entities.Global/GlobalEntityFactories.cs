/*
 * Hands out one factory per entity type, all built on the same adapter that the constructor passes
 * to EntityAdapterProvider. Each property creates its factory on first read, stores it in a
 * private field and returns that stored instance on later reads, so callers of one provider share
 * one factory per type. No call order is needed: any property can be read first, and a factory
 * that is never read is never constructed.
 */
using Renlarex.OfficeLine.Data.Entities.Global.DataFactories;

namespace Renlarex.OfficeLine.Data.Entities.Global
{
	/// <summary>
	/// Simplicity in the form of a class
	/// </summary>
	public class GlobalEntityFactories : EntityAdapterProvider
	{
		/// <summary>
		/// The adapter goes only to the base class; each factory below reads it back through
		/// Adapter at the moment that factory is first created.
		/// </summary>
		public GlobalEntityFactories(IEntityAdapter adapter) : base(adapter)
		{}
		
		/// <summary>
		/// Stays null until AfATabelle is first read; every backing field below follows the same
		/// pattern.
		/// </summary>
		private AfATabelleFactory _afATabelleFactory;
		public AfATabelleFactory AfATabelle
		{
			get
			{
				// This null check makes creation lazy; without it, each read would build and
				// return a different factory object.
				if ( _afATabelleFactory == null )
				{
					_afATabelleFactory = new AfATabelleFactory(Adapter);
				}

				return _afATabelleFactory;
			}
		}

		private AfATabelleAFactory _afATabelleAFactory;
		public AfATabelleAFactory AfATabelleA
		{
			get
			{
				if ( _afATabelleAFactory == null )
				{
					_afATabelleAFactory = new AfATabelleAFactory(Adapter);
				}

				return _afATabelleAFactory;
			}
		}

		private AfATabelleTreeFactory _afATabelleTreeFactory;
		public AfATabelleTreeFactory AfATabelleTree
		{
			get
			{
				if ( _afATabelleTreeFactory == null )
				{
					_afATabelleTreeFactory = new AfATabelleTreeFactory(Adapter);
				}

				return _afATabelleTreeFactory;
			}
		}

		private AfATabelleTreeAFactory _afATabelleTreeAFactory;
		public AfATabelleTreeAFactory AfATabelleTreeA
		{
			get
			{
				if ( _afATabelleTreeAFactory == null )
				{
					_afATabelleTreeAFactory = new AfATabelleTreeAFactory(Adapter);
				}

				return _afATabelleTreeAFactory;
			}
		}

		private AzvKapitelFactory _azvKapitelFactory;
		public AzvKapitelFactory AzvKapitel
		{
			get
			{
				if ( _azvKapitelFactory == null )
				{
					_azvKapitelFactory = new AzvKapitelFactory(Adapter);
				}

				return _azvKapitelFactory;
			}
		}

		private AzvKennzahlenFactory _azvKennzahlenFactory;
		public AzvKennzahlenFactory AzvKennzahlen
		{
			get
			{
				if ( _azvKennzahlenFactory == null )
				{
					_azvKennzahlenFactory = new AzvKennzahlenFactory(Adapter);
				}

				return _azvKennzahlenFactory;
			}
		}

		private AzvLaenderFactory _azvLaenderFactory;
		public AzvLaenderFactory AzvLaender
		{
			get
			{
				if ( _azvLaenderFactory == null )
				{
					_azvLaenderFactory = new AzvLaenderFactory(Adapter);
				}

				return _azvLaenderFactory;
			}
		}

		private DictionaryFactory _dictionaryFactory;
		public DictionaryFactory Dictionary
		{
			get
			{
				if ( _dictionaryFactory == null )
				{
					_dictionaryFactory = new DictionaryFactory(Adapter);
				}

				return _dictionaryFactory;
			}
		}

		private IntrastatKonstantenFactory _intrastatKonstantenFactory;
		public IntrastatKonstantenFactory IntrastatKonstanten
		{
			get
			{
				if ( _intrastatKonstantenFactory == null )
				{
					_intrastatKonstantenFactory = new IntrastatKonstantenFactory(Adapter);
				}

				return _intrastatKonstantenFactory;
			}
		}

		private IntrastatWarenFactory _intrastatWarenFactory;
		public IntrastatWarenFactory IntrastatWaren
		{
			get
			{
				if ( _intrastatWarenFactory == null )
				{
					_intrastatWarenFactory = new IntrastatWarenFactory(Adapter);
				}

				return _intrastatWarenFactory;
			}
		}

		private LeitzahlenFactory _leitzahlenFactory;
		public LeitzahlenFactory Leitzahlen
		{
			get
			{
				if ( _leitzahlenFactory == null )
				{
					_leitzahlenFactory = new LeitzahlenFactory(Adapter);
				}

				return _leitzahlenFactory;
			}
		}

		private PortalFactory _portalFactory;
		public PortalFactory Portal
		{
			get
			{
				if ( _portalFactory == null )
				{
					_portalFactory = new PortalFactory(Adapter);
				}

				return _portalFactory;
			}
		}
		/// <summary>
		/// The field is never reset in this class, so once built, the same TicketFactory is
		/// returned for the life of this provider.
		/// </summary>
		private TicketFactory _ticketFactory;
		public TicketFactory Ticket
		{
			get
			{
				if ( _ticketFactory == null )
				{
					_ticketFactory = new TicketFactory(Adapter);
				}

				return _ticketFactory;
			}
		}
		private USysCatalogFactory _uSysCatalogFactory;
		public USysCatalogFactory USysCatalog
		{
			get
			{
				if ( _uSysCatalogFactory == null )
				{
					_uSysCatalogFactory = new USysCatalogFactory(Adapter);
				}

				return _uSysCatalogFactory;
			}
		}
		/// <summary>
		/// Last of the cached factories; adding an entity type means repeating this
		/// field-and-getter pair with its own null check.
		/// </summary>
		private USysSetupFactory _uSysSetupFactory;
		public USysSetupFactory USysSetup
		{
			get
			{
				if ( _uSysSetupFactory == null )
				{
					_uSysSetupFactory = new USysSetupFactory(Adapter);
				}

				return _uSysSetupFactory;
			}
		}
	}
}

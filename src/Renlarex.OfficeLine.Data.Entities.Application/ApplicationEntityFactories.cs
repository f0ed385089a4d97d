namespace Renlarex.OfficeLine.Data.Entities.Application
{
	using Renlarex.OfficeLine.Data;
	using Renlarex.OfficeLine.Data.Entities;
	using Renlarex.OfficeLine.Data.Entities.Application.DataFactories;

	/// <summary>
	/// Implements the Entity Factory pattern for the application system entities.
	/// <para>
	/// The Factory pattern centralizes the creation of objects, which in this case is Data Access Code.
	/// This factory provides developers with easily discoverable extensibility when working with Data Objects.
	/// </para>
	/// </summary>
	public class ApplicationEntityFactories : EntityAdapterProvider
	{
		/// <summary>
		/// Each field stays null until its property is first read, so a factory that is never used
		/// is never built. Once set, the field is never reassigned or cleared.
		/// </summary>
		private USysAddInDeinstallFactory _uSysAddInDeinstallFactory = null;
		private USysClassFactory _uSysClassFactory = null;
		private USysClassAdvancedSearchDomainsFactory _uSysClassAdvancedSearchDomainsFactory = null;
		private USysClassAdvancedSearchFieldsFactory _uSysClassAdvancedSearchFieldsFactory = null;
		private USysClassFilterFactory _uSysClassFilterFactory = null;
		private USysClassIndexFactory _uSysClassIndexFactory = null;
		private USysClassMenuFactory _uSysClassMenuFactory = null;
		private USysClassTreeFactory _uSysClassTreeFactory = null;
		private USysCommonMethodsFactory _uSysCommonMethodsFactory = null;
		private USysExcelExportFactory _uSysExcelExportFactory = null;
		private USysMenuFactory _uSysMenuFactory = null;
		private USysMenuButtonsFactory _uSysMenuButtonsFactory = null;
		private USysMessagesFactory _uSysMessagesFactory = null;
		private USysNLSFormsFactory _uSysNLSFormsFactory = null;
		private USysNLSMessagesFactory _uSysNLSMessagesFactory = null;
		private USysNLSReportsFactory _uSysNLSReportsFactory = null;
		private USysNLSStringsFactory _uSysNLSStringsFactory = null;
		private USysPopupMenuFactory _uSysPopupMenuFactory = null;
		private USysPrinterDefsFactory _uSysPrinterDefsFactory = null;
		private USysRegistryFactory _uSysRegistryFactory = null;
		private USysReportsFactory _uSysReportsFactory = null;
		private USysRibbonStringsFactory _uSysRibbonStringsFactory = null;
		private USysStringsFactory _uSysStringsFactory = null;
		private USysTablesFactory _uSysTablesFactory = null;
		private USysXMLDataExchangeFactory _uSysXMLDataExchangeFactory = null;

		/// <summary>
		/// Initializes a new instance of the <see cref="ApplicationEntityFactories"/> class.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		public ApplicationEntityFactories(IEntityAdapter adapter) : base(adapter)
		{
		}
		/// <summary>
		/// Gets the factory for the USysAddInDeinstall entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysAddInDeinstallFactory USysAddInDeinstall
		{
			get
			{
				// The null check is the only guard against building a second factory. Nothing here
				// takes a lock, so two threads reading this property for the first time at once
				// can each build one, and the last assignment wins.
				if (_uSysAddInDeinstallFactory == null)
				{
					// The factory gets the adapter held by the base class, so every factory on
					// this instance works over the same adapter. An adapter swapped in after this
					// line does not reach a factory already built.
					_uSysAddInDeinstallFactory = new USysAddInDeinstallFactory(this.Adapter);
				}
				// Later reads return this same object, so any state the factory keeps is shared by
				// every caller of this instance.
				return _uSysAddInDeinstallFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysClass entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysClassFactory USysClass
		{
			// This property follows the same create-on-first-read rule as the one above, with its
			// own field.
			get
			{
				if (_uSysClassFactory == null)
				{
					// The factory is built over this instance's adapter and kept for all later
					// reads.
					_uSysClassFactory = new USysClassFactory(this.Adapter);
				}
				return _uSysClassFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysClassAdvancedSearchDomains entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysClassAdvancedSearchDomainsFactory USysClassAdvancedSearchDomains
		{
			get
			{
				if (_uSysClassAdvancedSearchDomainsFactory == null)
				{
					// Every property in this class builds its factory from this.Adapter, so all of
					// them share one adapter for as long as this instance lives.
					_uSysClassAdvancedSearchDomainsFactory = new USysClassAdvancedSearchDomainsFactory(this.Adapter);
				}
				return _uSysClassAdvancedSearchDomainsFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysClassAdvancedSearchFields entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysClassAdvancedSearchFieldsFactory USysClassAdvancedSearchFields
		{
			get
			{
				if (_uSysClassAdvancedSearchFieldsFactory == null)
				{
					_uSysClassAdvancedSearchFieldsFactory = new USysClassAdvancedSearchFieldsFactory(this.Adapter);
				}
				return _uSysClassAdvancedSearchFieldsFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysClassFilter entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysClassFilterFactory USysClassFilter
		{
			get
			{
				if (_uSysClassFilterFactory == null)
				{
					// The factory is only built here, so a failing constructor leaves the field
					// null and the next read tries again.
					_uSysClassFilterFactory = new USysClassFilterFactory(this.Adapter);
				}
				return _uSysClassFilterFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysClassIndex entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysClassIndexFactory USysClassIndex
		{
			get
			{
				if (_uSysClassIndexFactory == null)
				{
					_uSysClassIndexFactory = new USysClassIndexFactory(this.Adapter);
				}
				return _uSysClassIndexFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysClassMenu entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysClassMenuFactory USysClassMenu
		{
			get
			{
				if (_uSysClassMenuFactory == null)
				{
					// Once a factory is built it is never rebuilt, even if the adapter's state
					// changes later.
					_uSysClassMenuFactory = new USysClassMenuFactory(this.Adapter);
				}
				return _uSysClassMenuFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysClassTree entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysClassTreeFactory USysClassTree
		{
			get
			{
				if (_uSysClassTreeFactory == null)
				{
					_uSysClassTreeFactory = new USysClassTreeFactory(this.Adapter);
				}
				return _uSysClassTreeFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysCommonMethods entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysCommonMethodsFactory USysCommonMethods
		{
			get
			{
				if (_uSysCommonMethodsFactory == null)
				{
					_uSysCommonMethodsFactory = new USysCommonMethodsFactory(this.Adapter);
				}
				return _uSysCommonMethodsFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysExcelExport entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysExcelExportFactory USysExcelExport
		{
			get
			{
				if (_uSysExcelExportFactory == null)
				{
					_uSysExcelExportFactory = new USysExcelExportFactory(this.Adapter);
				}
				return _uSysExcelExportFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysMenu entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysMenuFactory USysMenu
		{
			get
			{
				if (_uSysMenuFactory == null)
				{
					// The factory is built on first read and shared by every later caller of this
					// instance.
					_uSysMenuFactory = new USysMenuFactory(this.Adapter);
				}
				return _uSysMenuFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysMenuButtons entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysMenuButtonsFactory USysMenuButtons
		{
			get
			{
				if (_uSysMenuButtonsFactory == null)
				{
					_uSysMenuButtonsFactory = new USysMenuButtonsFactory(this.Adapter);
				}
				return _uSysMenuButtonsFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysMessages entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysMessagesFactory USysMessages
		{
			get
			{
				if (_uSysMessagesFactory == null)
				{
					// This factory also uses the adapter shared by all factories of this instance.
					_uSysMessagesFactory = new USysMessagesFactory(this.Adapter);
				}
				return _uSysMessagesFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysNLSForms entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysNLSFormsFactory USysNLSForms
		{
			get
			{
				if (_uSysNLSFormsFactory == null)
				{
					_uSysNLSFormsFactory = new USysNLSFormsFactory(this.Adapter);
				}
				return _uSysNLSFormsFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysNLSMessages entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysNLSMessagesFactory USysNLSMessages
		{
			get
			{
				if (_uSysNLSMessagesFactory == null)
				{
					// The factory is built on first read; each later read returns that same
					// object.
					_uSysNLSMessagesFactory = new USysNLSMessagesFactory(this.Adapter);
				}
				return _uSysNLSMessagesFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysNLSReports entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysNLSReportsFactory USysNLSReports
		{
			get
			{
				if (_uSysNLSReportsFactory == null)
				{
					_uSysNLSReportsFactory = new USysNLSReportsFactory(this.Adapter);
				}
				return _uSysNLSReportsFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysNLSStrings entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysNLSStringsFactory USysNLSStrings
		{
			get
			{
				if (_uSysNLSStringsFactory == null)
				{
					// This factory also uses the same shared adapter and is built only once, on
					// first read.
					_uSysNLSStringsFactory = new USysNLSStringsFactory(this.Adapter);
				}
				return _uSysNLSStringsFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysPopupMenu entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysPopupMenuFactory USysPopupMenu
		{
			get
			{
				if (_uSysPopupMenuFactory == null)
				{
					_uSysPopupMenuFactory = new USysPopupMenuFactory(this.Adapter);
				}
				return _uSysPopupMenuFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysPrinterDefs entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysPrinterDefsFactory USysPrinterDefs
		{
			get
			{
				if (_uSysPrinterDefsFactory == null)
				{
					// The factory is created on first read and never rebuilt.
					_uSysPrinterDefsFactory = new USysPrinterDefsFactory(this.Adapter);
				}
				return _uSysPrinterDefsFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysRegistry entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysRegistryFactory USysRegistry
		{
			get
			{
				if (_uSysRegistryFactory == null)
				{
					// This follows the same create-once rule over the shared adapter.
					_uSysRegistryFactory = new USysRegistryFactory(this.Adapter);
				}
				return _uSysRegistryFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysReports entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysReportsFactory USysReports
		{
			get
			{
				if (_uSysReportsFactory == null)
				{
					// This factory shares the instance's adapter with every sibling factory.
					_uSysReportsFactory = new USysReportsFactory(this.Adapter);
				}
				return _uSysReportsFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysRibbonStrings entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysRibbonStringsFactory USysRibbonStrings
		{
			get
			{
				if (_uSysRibbonStringsFactory == null)
				{
					_uSysRibbonStringsFactory = new USysRibbonStringsFactory(this.Adapter);
				}
				return _uSysRibbonStringsFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysStrings entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysStringsFactory USysStrings
		{
			get
			{
				if (_uSysStringsFactory == null)
				{
					// The factory is built on first read and shared by every later caller.
					_uSysStringsFactory = new USysStringsFactory(this.Adapter);
				}
				return _uSysStringsFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysTables entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysTablesFactory USysTables
		{
			get
			{
				if (_uSysTablesFactory == null)
				{
					// The factory is created once over the shared adapter and reused from then on.
					_uSysTablesFactory = new USysTablesFactory(this.Adapter);
				}
				return _uSysTablesFactory;
			}
		}
		/// <summary>
		/// Gets the factory for the USysXMLDataExchange entity, created on first access.
		/// </summary>
		public Renlarex.OfficeLine.Data.Entities.Application.DataFactories.USysXMLDataExchangeFactory USysXMLDataExchange
		{
			get
			{
				if (_uSysXMLDataExchangeFactory == null)
				{
					// The last factory follows the same rule. A new property added here needs its
					// own null field and must build from this.Adapter to keep sharing the one
					// adapter.
					_uSysXMLDataExchangeFactory = new USysXMLDataExchangeFactory(this.Adapter);
				}
				return _uSysXMLDataExchangeFactory;
			}
		}
	}
}

using System;
using Renlarex.Shared.RealTimeData.Common.SDataContractAttributes;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
	/// <summary>
	/// Metadata for printing or exporting.
	/// </summary>
	[Serializable, SDataResource("PrintAndExportSettings", "PrintAndExportSettings", Label = "Druck- und Export-Einstellungen", CanGet = true, CanPut = true, CanPost = false, CanDelete = false)]
	public class PrintAndExportSettings : MetadataElement
	{
		#region Fields

		/// <summary>
		/// ApplicationId alone identifies a settings record, so there is one record per
		/// application.
		/// </summary>
		private static readonly string[] _keyElements = new string[] { "ApplicationId" };

		#endregion

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="PrintAndExportSettings" /> class.
		/// </summary>
		public PrintAndExportSettings()
			: this(0, 0)
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PrintAndExportSettings" /> class.
		/// </summary>
		/// <param name="capacity">The capacity.</param>
		/// <param name="childrenCapacity">The children capacity.</param>
		public PrintAndExportSettings(int capacity, int childrenCapacity)
			: base(capacity, childrenCapacity)
		{
			// The key must be registered in every constructor, because the key-based members of
			// the base class read this list.
			SetKeyElements(_keyElements);
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PrintAndExportSettings" /> class.
		/// </summary>
		/// <param name="container">The container.</param>
		public PrintAndExportSettings(Renlarex.Core.Data.IDataContainerElement container)
			: base(container)
		{
			// Repeated here because this constructor does not chain to the one above.
			SetKeyElements(_keyElements);
		}

		#endregion

		/// <summary>
		/// Gets or sets the id of the application.
		/// </summary>
		/// <value>
		/// The id of the application.
		/// </value>
		[MetadataProperty, SDataProperty(Nillable = false, minOccurs = 0, Label = "Kennung der Applikation")]
		public string ApplicationId
		{
			get => GetValue<string>("ApplicationId");
			// Writes the value first and then signals the key change, so the key is rebuilt from
			// the new ApplicationId.
			set
			{
				this["ApplicationId"] = value;
				OnKeyChanged();
			}
		}

		/// <summary>
		/// Gets or sets the count of copies.
		/// </summary>
		/// <value>
		/// The count of copies.
		/// </value>
		[MetadataProperty, SDataProperty(Nillable = false, minOccurs = 0, Label = "Anzahl an Kopien")]
		public int CopyCount
		{
			// Stored as a plain int, so no range is enforced here; zero and negative counts are
			// kept as given.
			get => GetValue<int>("CopyCount");
			set => this["CopyCount"] = value;
		}

		/// <summary>
		/// Gets or sets a value indicating whether fit to height.
		/// </summary>
		/// <value>
		/// True or false.
		/// </value>
		[MetadataProperty, SDataProperty(Nillable = false, minOccurs = 0, Label = "")]
		public bool Fit2Height
		{
			get => GetValue<bool>("Fit2Height");
			set => this["Fit2Height"] = value;
		}

		/// <summary>
		/// Gets or sets a value indicating whether a fixed column width is used.
		/// </summary>
		/// <value>
		/// True or false.
		/// </value>
		[MetadataProperty, SDataProperty(Nillable = false, minOccurs = 0, Label = "feste Spaltenbreiten")]
		public bool UseFixedColumnWidths
		{
			get => GetValue<bool>("UseFixedColumnWidths");
			set => this["UseFixedColumnWidths"] = value;
		}

		/// <summary>
		/// Gets or sets the size of the font.
		/// </summary>
		/// <value>
		/// The size of the font.
		/// </value>
		[MetadataProperty, SDataProperty(Nillable = false, minOccurs = 0, Label = "Schriftgröße")]
		public double FontSize
		{
			// A double with no bounds check; any value, including zero, is stored unchanged.
			get => GetValue<double>("FontSize");
			set => this["FontSize"] = value;
		}

		/// <summary>
		/// Gets or sets a value indicating whether a alternating row color is used.
		/// </summary>
		/// <value>
		/// True or false.
		/// </value>
		[MetadataProperty, SDataProperty(Nillable = false, minOccurs = 0, Label = "alternierende Zeilenfarbe")]
		public bool HasAlternatingRows
		{
			get => GetValue<bool>("HasAlternatingRows");
			set => this["HasAlternatingRows"] = value;
		}

		/// <summary>
		/// Gets or sets a value indicating whether there are lines between the columns.
		/// </summary>
		/// <value>
		/// True or false
		/// </value>
		[MetadataProperty, SDataProperty(Nillable = false, minOccurs = 0, Label = "Spaltenlinien")]
		public bool HasColumnLines
		{
			get => GetValue<bool>("HasColumnLines");
			set => this["HasColumnLines"] = value;
		}

		/// <summary>
		/// Gets or sets a value indicating whether there are lines between the rows.
		/// </summary>
		/// <value>
		/// True or false
		/// </value>
		[MetadataProperty, SDataProperty(Nillable = false, minOccurs = 0, Label = "Zeilenlinien")]
		public bool HasRowLines
		{
			get => GetValue<bool>("HasRowLines");
			set => this["HasRowLines"] = value;
		}

		/// <summary>
		/// Gets or sets a value indicating whether the file should be opened.
		/// </summary>
		/// <value>
		/// True or false.
		/// </value>
		[MetadataProperty, SDataProperty(Nillable = false, minOccurs = 0, Label = "Deitei öffnen")]
		public bool OpenFile
		{
			get => GetValue<bool>("OpenFile");
			set => this["OpenFile"] = value;
		}

		/// <summary>
		/// Gets or sets the page orientation.
		/// </summary>
		/// <value>
		/// The page orientation.
		/// </value>
		[MetadataProperty, SDataProperty(Nillable = false, minOccurs = 0, Label = "Seitenausrichtung")]
		public short PageOrientation
		{
			// Stored as a raw short rather than an enumeration, so any short value is accepted.
			get => GetValue<short>("PageOrientation");
			set => this["PageOrientation"] = value;
		}

		/// <summary>
		/// Gets or sets the name of the printer.
		/// </summary>
		/// <value>
		/// The name of the printer.
		/// </value>
		[MetadataProperty, SDataProperty(Nillable = true, minOccurs = 0, Label = "Druckername")]
		public string PrinterName
		{
			// This is the only nillable setting, so null means no printer name is given.
			get => GetValue<string>("PrinterName");
			set => this["PrinterName"] = value;
		}

		/// <summary>
		/// Gets or sets the value list.
		/// </summary>
		/// <value>
		/// The value list.
		/// </value>
		[MetadataProperty, SDataProperty(Nillable = false, minOccurs = 0, Label = "Werteliste")]
		public short ValueList
		{
			// Also stored as a raw short, so the accepted values are not limited here.
			get => GetValue<short>("ValueList");
			set => this["ValueList"] = value;
		}

		/// <summary>
		/// Gets or sets a value indicating whether there have changes been done.
		/// </summary>
		/// <value>
		/// True or false.
		/// </value>
		[MetadataProperty]
		public bool HasChanges { get; set; }
	}
}

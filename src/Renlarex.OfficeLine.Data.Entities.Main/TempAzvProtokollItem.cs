#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using System.Data;
	using System.Text;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;


	/// <summary>
	/// Implementation of the TempAzvProtokollItem class.
	/// </summary>
	[Serializable]
	public class TempAzvProtokollItem : EntityItem
	{
		#region Constants: Field Ids

		/// <summary>
		/// Each constant is the field name that the matching property's getter and setter pass to
		/// the base class.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		public const string TanFieldID = "Tan";
		public const string KtoKoFieldID = "KtoKo";
		public const string OpNrFieldID = "OpNr";
		public const string SatzArtFieldID = "SatzArt";
		public const string SatzNrFieldID = "SatzNr";
		public const string FehlerFieldID = "Fehler";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		/// <summary>
		/// Default constructor.
		/// </summary>
		public TempAzvProtokollItem()
			: base()
		{
		}

		/// <summary>
		/// Initializing a new instance as a copy of the given source.
		/// </summary>
		/// <param name="source">Copy source.</param>
		public TempAzvProtokollItem(TempAzvProtokollItem source)
			: base()
		{
			this.Clone(source);
		}

		#region Public Properties

		public int ConnID
		{
			get
			{
				return this.GetInt32(ConnIDFieldID);
			}
			set
			{
				this[ConnIDFieldID] = value;
			}
		}

		/// <summary>
		/// Tan, like ConnID and SatzNr, is a plain int with no nullable form.
		/// </summary>
		public int Tan
		{
			get
			{
				return this.GetInt32(TanFieldID);
			}
			set
			{
				this[TanFieldID] = value;
			}
		}

		public string KtoKo
		{
			get
			{
				return this.GetNullableString(KtoKoFieldID);
			}
			set
			{
				this[KtoKoFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KtoKoValue
		{
			get
			{
				return this.GetString(KtoKoFieldID);
			}
		}

		public string OpNr
		{
			get
			{
				return this.GetNullableString(OpNrFieldID);
			}
			set
			{
				this[OpNrFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string OpNrValue
		{
			get
			{
				return this.GetString(OpNrFieldID);
			}
		}

		public string SatzArt
		{
			get
			{
				return this.GetNullableString(SatzArtFieldID);
			}
			set
			{
				this[SatzArtFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string SatzArtValue
		{
			get
			{
				return this.GetString(SatzArtFieldID);
			}
		}

		public int SatzNr
		{
			get
			{
				return this.GetInt32(SatzNrFieldID);
			}
			set
			{
				this[SatzNrFieldID] = value;
			}
		}

		/// <summary>
		/// Reads through GetString instead of GetNullableString, and has no separate Value
		/// property.
		/// </summary>
		public string Fehler
		{
			get
			{
				return this.GetString(FehlerFieldID);
			}
			set
			{
				this[FehlerFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// Implementation of base class.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(TempAzvProtokollItem);
			}
		}
		#endregion

		#region Public Static Methodes

		/// <summary>
		/// Create a new data entry.
		/// </summary>
		/// <param name="adapter">Data adapter.</param>
		public static TempAzvProtokollItem Create(IEntityAdapter adapter)
		{
			// Uses the parameterless constructor, so ConnID and every other field stay unset until
			// the caller assigns them.
			TempAzvProtokollItem newItem = new TempAzvProtokollItem();
			newItem.Adapter = adapter;
			return newItem;
		}
		#endregion

		#region Protected Methodes

		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}
}

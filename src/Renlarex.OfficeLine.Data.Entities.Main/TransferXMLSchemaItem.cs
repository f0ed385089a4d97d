/*
 * Holds one attribute mapping of an XML transfer schema, keyed by six values: SchemaID, Mandant,
 * Belegart, Entitaet, Bereich and Attributname. The SchemaID and Mandant part links it to a
 * TransferXMLItem, which fills those two fields on its children through UpdateConstrainedData.
 * Create, the Fetch overloads and Delete all pass the full six-part key. IstRemark and
 * Uebertragung are stored as shorts, and the optional text fields have hidden, get-only Value
 * twins.
 */
using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class TransferXMLSchemaItem : EntityItem
	{
		public const string SchemaIDFieldID = "SchemaID";
		public const string MandantFieldID = "Mandant";
		public const string BelegartFieldID = "Belegart";
		public const string EntitaetFieldID = "Entitaet";
		public const string BereichFieldID = "Bereich";
		public const string AttributnameFieldID = "Attributname";
		public const string AttributwertFieldID = "Attributwert";
		public const string IstRemarkFieldID = "IstRemark";
		public const string EntitaetsbezeichnungFieldID = "Entitaetsbezeichnung";
		public const string BeschreibungFieldID = "Beschreibung";
		public const string ObjekttypFieldID = "Objekttyp";
		public const string TabelleFieldID = "Tabelle";
		public const string FeldnameFieldID = "Feldname";
		public const string UebertragungFieldID = "Uebertragung";
		public const string TimestampFieldID = "Timestamp";

		public TransferXMLSchemaItem()
		{
		}
		//
		public TransferXMLSchemaItem(int schemaID, short mandant, short belegart, string entitaet, short bereich, string attributname)
		{
			// All six key fields are stored as given, in this order; entitaet and attributname are
			// not checked for null or empty.
			this.SchemaID = schemaID;
			this.Mandant = mandant;
			this.Belegart = belegart;
			this.Entitaet = entitaet;
			this.Bereich = bereich;
			this.Attributname = attributname;
		}
		//
		public TransferXMLSchemaItem(TransferXMLSchemaItem source)
		{
			// SchemaID is reset to 0 after cloning, so the copy keeps the other key parts as Clone
			// copied them but no longer points at the source schema. A parent TransferXMLItem can
			// set SchemaID again through UpdateConstrainedData.
			base.Clone(source);
			this.SchemaID = 0;
		}
		//
		public int SchemaID
		{
			get { return this.GetInt32(TransferXMLSchemaItem.SchemaIDFieldID); }
			set { this[TransferXMLSchemaItem.SchemaIDFieldID] = value; }
		}
		public short Mandant
		{
			get { return this.GetInt16(TransferXMLSchemaItem.MandantFieldID); }
			set { this[TransferXMLSchemaItem.MandantFieldID] = value; }
		}
		public short Belegart
		{
			get { return this.GetInt16(TransferXMLSchemaItem.BelegartFieldID); }
			set { this[TransferXMLSchemaItem.BelegartFieldID] = value; }
		}
		public string Entitaet
		{
			get { return this.GetString(TransferXMLSchemaItem.EntitaetFieldID); }
			set { this[TransferXMLSchemaItem.EntitaetFieldID] = value; }
		}
		public short Bereich
		{
			get { return this.GetInt16(TransferXMLSchemaItem.BereichFieldID); }
			set { this[TransferXMLSchemaItem.BereichFieldID] = value; }
		}
		public string Attributname
		{
			get { return this.GetString(TransferXMLSchemaItem.AttributnameFieldID); }
			set { this[TransferXMLSchemaItem.AttributnameFieldID] = value; }
		}
		/// <summary>
		/// Not part of the key; it is read with GetString and has no Value twin.
		/// </summary>
		public string Attributwert
		{
			get { return this.GetString(TransferXMLSchemaItem.AttributwertFieldID); }
			set { this[TransferXMLSchemaItem.AttributwertFieldID] = value; }
		}
		public bool IstRemark
		{
			// The field is stored as a short, with true written as -1 and false as 0. Reading uses
			// Convert.ToBoolean, so any nonzero stored value, say 1, also reads as true.
			get { return Convert.ToBoolean(this.GetInt16(TransferXMLSchemaItem.IstRemarkFieldID)); }
			set
			{
				if (value)
				{
					this[TransferXMLSchemaItem.IstRemarkFieldID] = (short) -1;
				}
				else
				{
					this[TransferXMLSchemaItem.IstRemarkFieldID] = (short) 0;
				}
			}
		}
		public string Entitaetsbezeichnung
		{
			get { return this.GetNullableString(TransferXMLSchemaItem.EntitaetsbezeichnungFieldID); }
			set { this[TransferXMLSchemaItem.EntitaetsbezeichnungFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public string EntitaetsbezeichnungValue
		{
			get { return this.GetString(TransferXMLSchemaItem.EntitaetsbezeichnungFieldID); }
		}
		public string Beschreibung
		{
			get { return this.GetNullableString(TransferXMLSchemaItem.BeschreibungFieldID); }
			set { this[TransferXMLSchemaItem.BeschreibungFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public string BeschreibungValue
		{
			get { return this.GetString(TransferXMLSchemaItem.BeschreibungFieldID); }
		}
		/// <summary>
		/// Plain short read with GetInt16; it is not nullable and lies outside the key.
		/// </summary>
		public short Objekttyp
		{
			get { return this.GetInt16(TransferXMLSchemaItem.ObjekttypFieldID); }
			set { this[TransferXMLSchemaItem.ObjekttypFieldID] = value; }
		}
		public string Tabelle
		{
			get { return this.GetNullableString(TransferXMLSchemaItem.TabelleFieldID); }
			set { this[TransferXMLSchemaItem.TabelleFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public string TabelleValue
		{
			get { return this.GetString(TransferXMLSchemaItem.TabelleFieldID); }
		}
		public string Feldname
		{
			get { return this.GetNullableString(TransferXMLSchemaItem.FeldnameFieldID); }
			set { this[TransferXMLSchemaItem.FeldnameFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public string FeldnameValue
		{
			get { return this.GetString(TransferXMLSchemaItem.FeldnameFieldID); }
		}
		public bool Uebertragung
		{
			// Same -1/0 encoding as IstRemark, so setting true and reading back gives true, while
			// a stored 0 gives false.
			get { return Convert.ToBoolean(this.GetInt16(TransferXMLSchemaItem.UebertragungFieldID)); }
			set
			{
				if (value)
				{
					this[TransferXMLSchemaItem.UebertragungFieldID] = (short) -1;
				}
				else
				{
					this[TransferXMLSchemaItem.UebertragungFieldID] = (short) 0;
				}
			}
		}
		[HiddenForDataBinding, Browsable(false)]
		public Byte[] Timestamp
		{
			get { return this.GetBytes(TransferXMLSchemaItem.TimestampFieldID); }
			set { this[TransferXMLSchemaItem.TimestampFieldID] = value; }
		}
		//
		//************************************************************
		//DependingProperties
		//************************************************************
		//
		public override Type EntityType
		{
			get { return typeof(TransferXMLSchemaItem); }
		}
		//
		//**************************************************************
		// Create
		//**************************************************************
		//
		/// <summary>
		/// Creates a new instance of TransferXMLSchemaItem 
		/// This item is not yet saved to persistent storage.
		/// To save to persistent storage, call Save() on this instance.
		/// returns: a new instance with the given keys set.!!!
		/// </summary>
		public static TransferXMLSchemaItem Create(IEntityAdapter adapter, int schemaID, short mandant, short belegart, string entitaet, short bereich, string attributname)
		{
			// The constructor sets the six-part key before the adapter is attached, so the item is
			// new and unsaved.
			TransferXMLSchemaItem item = new TransferXMLSchemaItem(schemaID, mandant, belegart, entitaet, bereich, attributname);
			item.Adapter = adapter;
			return item;
		}
		//
		//***************************************************************
		//Fetch
		//***************************************************************
		//
		/// <summary>
		/// Fetches the TransferXMLSchemaItem with the key values 
		/// given as parameters.
		/// </summary>
		public static TransferXMLSchemaItem Fetch(IEntityAdapter adapter, int schemaID, short mandant, short belegart, string entitaet, short bereich, string attributname)
		{
			// Delegates with the snapshot flag off.
			return Fetch(adapter, schemaID, mandant, belegart, entitaet, bereich, attributname, false);
		}
		//
		/// <summary>
		/// Fetches the TransferXMLSchemaItem with the key values 
		/// given as parameters.
		/// </summary>
		public static TransferXMLSchemaItem Fetch(IEntityAdapter adapter, int schemaID, short mandant, short belegart, string entitaet, short bereich, string attributname, bool uncommittedSnapshot)
		{
			var p = new QueryParameterList();

			p.UncommittedSnapshot = uncommittedSnapshot;
			// The six clause parameters are named by the FieldID constants, the same names the
			// properties use, so a lookup and a later property read address the same fields.
			p.AddClauseParameter(SchemaIDFieldID, schemaID);
			p.AddClauseParameter(MandantFieldID, mandant);
			p.AddClauseParameter(BelegartFieldID, belegart);
			p.AddClauseParameter(EntitaetFieldID, entitaet);
			p.AddClauseParameter(BereichFieldID, bereich);
			p.AddClauseParameter(AttributnameFieldID, attributname);

			return Fetch(adapter, p);
		}
		//
		public static TransferXMLSchemaItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Final step of every Fetch overload; the adapter gets the whole parameter list.
			return adapter.Fetch<TransferXMLSchemaItem>(parameters);
		}
		//
		//**********************************************************
		// Delete
		//**********************************************************
		//
		public static bool Delete(IEntityAdapter adapter, int schemaID, short mandant, short belegart, string entitaet, short bereich, string attributname)
		{
			// Key-only item handed straight to the adapter; it returns the IsSucceeded flag of
			// TryDelete, and a null adapter throws NullReferenceException.
			TransferXMLSchemaItem item = new TransferXMLSchemaItem(schemaID, mandant, belegart, entitaet, bereich, attributname);
			return adapter.TryDelete(item).IsSucceeded;
		}
		/// <summary>
		/// Empty because this entity declares no child sets of its own.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}

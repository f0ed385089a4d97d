using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Stored system status value keyed by Token, Property and Mandant; the value itself sits in
	/// one of ValueDateTime, ValueInt or ValueText, with ValueType beside them.
	/// </summary>
	[Serializable]
	public  class PpsSysStatusItem
	: EntityItem
	{
		#region Construction and Cloning

		public  PpsSysStatusItem()
		{
		}

		/// <summary>
		/// Sets only the three key fields; every value field stays unset until assigned.
		/// </summary>
		public  PpsSysStatusItem(string token, string property, Int16 mandant)
		{
			this.Token=token;
			this.Property=property;
			this.Mandant=mandant;
		}

		/// <summary>
		/// Copies the field values of the source through the base Clone, so the copy carries the
		/// same keys and Timestamp.
		/// </summary>
		public	PpsSysStatusItem(PpsSysStatusItem source)
		{
			Clone((EntityItem)source);
		}

		#endregion


		#region Field access

		/// <summary>
		/// Implements setter and getter for Field "Token".
		/// </summary>
		public const string TokenFieldID = "Token";
		public string Token
		{
			get
			{
				return GetString(TokenFieldID);
			}
			set
			{
				this[TokenFieldID] = value;
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "Property".
		/// </summary>
		public const string PropertyFieldID = "Property";
		public string Property
		{
			get
			{
				return GetString(PropertyFieldID);
			}
			set
			{
				this[PropertyFieldID] = value;
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "Mandant".
		/// </summary>
		public const string MandantFieldID = "Mandant";
		public Int16 Mandant
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "ValueType".
		/// </summary>
		public const string ValueTypeFieldID = "ValueType";
		/// <summary>
		/// Nullable view of the field; ValueTypeValue reads the same field through GetInt16 for
		/// callers that want a plain number.
		/// </summary>
		public Int16? ValueType
		{
			get
			{
				return GetNullableInt16(ValueTypeFieldID);
			}
			set
			{
				this[ValueTypeFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "ValueType".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Int16 ValueTypeValue
		{
			get
			{
				return GetInt16(ValueTypeFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "ValueDateTime".
		/// </summary>
		public const string ValueDateTimeFieldID = "ValueDateTime";
		public DateTime? ValueDateTime
		{
			get
			{
				return GetNullableDateTime(ValueDateTimeFieldID);
			}
			set
			{
				this[ValueDateTimeFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "ValueDateTime".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public DateTime ValueDateTimeValue
		{
			get
			{
				return GetDateTime(ValueDateTimeFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "ValueInt".
		/// </summary>
		public const string ValueIntFieldID = "ValueInt";
		public Int32? ValueInt
		{
			get
			{
				return GetNullableInt32(ValueIntFieldID);
			}
			set
			{
				this[ValueIntFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "ValueInt".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public Int32 ValueIntValue
		{
			get
			{
				return GetInt32(ValueIntFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "ValueText".
		/// </summary>
		public const string ValueTextFieldID = "ValueText";
		public string ValueText
		{
			get
			{
				return GetNullableString(ValueTextFieldID);
			}
			set
			{
				this[ValueTextFieldID] = value;
			}
		}
		/// <summary>
		/// Implements read-only-getter for Field "ValueText".
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string ValueTextValue
		{
			get
			{
				return GetString(ValueTextFieldID);
			}
		}

		/// <summary>
		/// Implements setter and getter for Field "Timestamp".
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		/// <summary>
		/// Row version read with the record; hidden from binding and grids because it is not user
		/// data.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		#endregion

		/// <summary>
		/// Implements EntityItem.EntityType.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(PpsSysStatusItem);
			}
		}

		#region public StaticCreate / StaticFetch methods

		/// <summary>
		/// Implements static Create().
		/// </summary>
		public	static	PpsSysStatusItem	
		Create(IEntityAdapter adapter, string token, string property, Int16 mandant)
		{
			// The item is only created in memory and bound to the adapter; nothing is written
			// until the adapter saves it.
			PpsSysStatusItem	item = new PpsSysStatusItem(token, property, mandant);
			item.Adapter = adapter;

			return	item;
		}

		/// <summary>
		/// Implements static Fetch().
		/// </summary>
		public	static	PpsSysStatusItem	
		        Fetch(IEntityAdapter	adapter, string token
		               , string property
		               , Int16 mandant
		               )
		{
			return	Fetch(adapter, token, property, mandant, false);
		}

		/// <summary>
		/// All three key parts go into the clause, so at most one row matches.
		/// </summary>
		public	static	PpsSysStatusItem	
		Fetch(IEntityAdapter adapter, string token, string property, Int16 mandant
			, bool uncommittedSnapshot)
		{
			QueryParameterList	qpl = new QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;

			qpl.AddClauseParameter(TokenFieldID, token);
			qpl.AddClauseParameter(PropertyFieldID, property);
			qpl.AddClauseParameter(MandantFieldID, mandant);

			return	Fetch(adapter, qpl);
		}

		/// <summary>
		/// Implements static Fetch().
		/// </summary>
		public	static	PpsSysStatusItem	
			        Fetch(
			                IEntityAdapter		adapter,
					QueryParameterList parameters
		             )
		{
			return adapter.Fetch<PpsSysStatusItem>(parameters);
		}


		/// <summary>
		/// Deletes by key without loading the row first; the throwaway item carries only the key
		/// fields. Returns false instead of throwing when the delete does not succeed, including
		/// when no row has that key.
		/// </summary>
		public	static	bool Delete(IEntityAdapter adapter, string token, string property, Int16 mandant)
		{
			PpsSysStatusItem	item = new PpsSysStatusItem(token, property, mandant);
			return	(adapter.TryDelete(item)).IsSucceeded;
		}
		#endregion

		#region Table synchronization / constrainted update

		/// <summary>
		/// Left empty: this entity has no dependent child data to keep in step.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}
}

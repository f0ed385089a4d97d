using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{

	/// <summary>
	/// Defines entity definition for the USysMenuButtonsItem in the Application database.
	/// </summary>
	[System.Serializable]
	public class USysMenuButtonsItem : EntityItem
	{
		#region Properties

		/// <summary>
		/// Define the field identifier for the Token field.
		/// </summary>
		public const string TokenFieldID = "Token";

		/// <summary>
		/// Get or set the value for Token.
		/// </summary>
		public string Token
		{
			// Returns null for an empty column; use TokenValue for the non-nullable read.
			get { return GetNullableString(TokenFieldID);}
			set { this[TokenFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Token. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string TokenValue
		{
			get { return GetString(TokenFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the PropertyIndex field.
		/// </summary>
		public const string PropertyIndexFieldID = "PropertyIndex";

		/// <summary>
		/// Get or set the value for PropertyIndex.
		/// </summary>
		public short? PropertyIndex
		{
			// Nullable so that a missing index stays distinct from 0; PropertyIndexValue reads the
			// same field as a plain short.
			get { return GetNullableInt16(PropertyIndexFieldID);}
			set { this[PropertyIndexFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for PropertyIndex. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public short PropertyIndexValue
		{
			get { return GetInt16(PropertyIndexFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Property field.
		/// </summary>
		public const string PropertyFieldID = "Property";

		/// <summary>
		/// Get or set the value for Property.
		/// </summary>
		public string Property
		{
			get { return GetNullableString(PropertyFieldID);}
			set { this[PropertyFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Property. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string PropertyValue
		{
			get { return GetString(PropertyFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Index field.
		/// </summary>
		public const string IndexFieldID = "Index";

		/// <summary>
		/// Get or set the value for Index.
		/// </summary>
		public short? Index
		{
			get { return GetNullableInt16(IndexFieldID);}
			set { this[IndexFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Index. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public short IndexValue
		{
			get { return GetInt16(IndexFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Parent field.
		/// </summary>
		public const string ParentValueFieldID = "Parent";

		/// <summary>
		/// Get or set the value for Parent.
		/// </summary>
		public short? ParentValue
		{
			// The property is named ParentValue while the column is "Parent", so queries and field
			// lookups must use ParentValueFieldID, not the property name.
			get { return GetNullableInt16(ParentValueFieldID);}
			set { this[ParentValueFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Parent. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public short ParentValueValue
		{
			// Non-nullable read of Parent, for callers that cannot take a null.
			get { return GetInt16(ParentValueFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the MenuID field.
		/// </summary>
		public const string MenuIDFieldID = "MenuID";

		/// <summary>
		/// Get or set the value for MenuID.
		/// </summary>
		public string MenuID
		{
			// MenuID is the key, so it is read with GetString and has no nullable counterpart.
			get { return GetString(MenuIDFieldID);}
			set { this[MenuIDFieldID] = (object)value; }
		}

		/// <summary>
		/// Define the field identifier for the Caption field.
		/// </summary>
		public const string CaptionFieldID = "Caption";

		/// <summary>
		/// Get or set the value for Caption.
		/// </summary>
		public string Caption
		{
			get { return GetNullableString(CaptionFieldID);}
			set { this[CaptionFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Caption. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string CaptionValue
		{
			get { return GetString(CaptionFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the MenuData field.
		/// </summary>
		public const string MenuDataFieldID = "MenuData";

		/// <summary>
		/// Get or set the value for MenuData.
		/// </summary>
		public string MenuData
		{
			get { return GetNullableString(MenuDataFieldID);}
			set { this[MenuDataFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for MenuData. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string MenuDataValue
		{
			get { return GetString(MenuDataFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the BeginGroup field.
		/// </summary>
		public const string BeginGroupFieldID = "BeginGroup";

		/// <summary>
		/// Get or set the value for BeginGroup.
		/// </summary>
		public bool BeginGroup
		{
			// The bool flags on this record store true as -1 and false as 0; any nonzero value
			// reads back as true.
			get { return System.Convert.ToBoolean(GetInt16(BeginGroupFieldID));}
			set
			{
				if (value)
				{
					// Keep -1 here to match the other flags and the existing rows.
					this[BeginGroupFieldID] = (object)(short)-1;
				}
				else
				{
					this[BeginGroupFieldID] = (object)(short)0;
				}
			}
		}

		/// <summary>
		/// Define the field identifier for the IsDynamicMenu field.
		/// </summary>
		public const string IsDynamicMenuFieldID = "IsDynamicMenu";

		/// <summary>
		/// Get or set the value for IsDynamicMenu.
		/// </summary>
		public bool IsDynamicMenu
		{
			get { return System.Convert.ToBoolean(GetInt16(IsDynamicMenuFieldID));}
			set
			{
				if (value)
				{
					this[IsDynamicMenuFieldID] = (object)(short)-1;
				}
				else
				{
					this[IsDynamicMenuFieldID] = (object)(short)0;
				}
			}
		}

		/// <summary>
		/// Define the field identifier for the Command field.
		/// </summary>
		public const string CommandFieldID = "Command";

		/// <summary>
		/// Get or set the value for Command.
		/// </summary>
		public string Command
		{
			get { return GetNullableString(CommandFieldID);}
			set { this[CommandFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Command. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string CommandValue
		{
			get { return GetString(CommandFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Country field.
		/// </summary>
		public const string CountryFieldID = "Country";

		/// <summary>
		/// Get or set the value for Country.
		/// </summary>
		public short? Country
		{
			get { return GetNullableInt16(CountryFieldID);}
			set { this[CountryFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Country. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public short CountryValue
		{
			get { return GetInt16(CountryFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Option field.
		/// </summary>
		public const string OptionFieldID = "Option";

		/// <summary>
		/// Get or set the value for Option.
		/// </summary>
		public int? Option
		{
			// Option is a 32-bit field, unlike the 16-bit numeric fields around it; reading it as
			// Int16 would fail for larger values.
			get { return GetNullableInt32(OptionFieldID);}
			set { this[OptionFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Option. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public int OptionValue
		{
			get { return GetInt32(OptionFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the OptionEx field.
		/// </summary>
		public const string OptionExFieldID = "OptionEx";

		/// <summary>
		/// Get or set the value for OptionEx.
		/// </summary>
		public string OptionEx
		{
			get { return GetNullableString(OptionExFieldID);}
			set { this[OptionExFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for OptionEx. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string OptionExValue
		{
			get { return GetString(OptionExFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the RibbonPictureID field.
		/// </summary>
		public const string RibbonPictureIDFieldID = "RibbonPictureID";

		/// <summary>
		/// Get or set the value for RibbonPictureID.
		/// </summary>
		public string RibbonPictureID
		{
			get { return GetNullableString(RibbonPictureIDFieldID);}
			set { this[RibbonPictureIDFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for RibbonPictureID. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string RibbonPictureIDValue
		{
			get { return GetString(RibbonPictureIDFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the IsMSOfficePicture field.
		/// </summary>
		public const string IsMSOfficePictureFieldID = "IsMSOfficePicture";

		/// <summary>
		/// Get or set the value for IsMSOfficePicture.
		/// </summary>
		public bool IsMSOfficePicture
		{
			// Same -1 and 0 encoding as BeginGroup.
			get { return System.Convert.ToBoolean(GetInt16(IsMSOfficePictureFieldID));}
			set
			{
				if (value)
				{
					this[IsMSOfficePictureFieldID] = (object)(short)-1;
				}
				else
				{
					this[IsMSOfficePictureFieldID] = (object)(short)0;
				}
			}
		}

		/// <summary>
		/// Define the field identifier for the IsRibbonVisible field.
		/// </summary>
		public const string IsRibbonVisibleFieldID = "IsRibbonVisible";

		/// <summary>
		/// Get or set the value for IsRibbonVisible.
		/// </summary>
		public bool IsRibbonVisible
		{
			// Same -1 and 0 encoding; rows written outside this class with 1 still read as
			// visible.
			get { return System.Convert.ToBoolean(GetInt16(IsRibbonVisibleFieldID));}
			set
			{
				if (value)
				{
					this[IsRibbonVisibleFieldID] = (object)(short)-1;
				}
				else
				{
					this[IsRibbonVisibleFieldID] = (object)(short)0;
				}
			}
		}

		/// <summary>
		/// Define the field identifier for the RibbonShowLarge field.
		/// </summary>
		public const string RibbonShowLargeFieldID = "RibbonShowLarge";

		/// <summary>
		/// Get or set the value for RibbonShowLarge.
		/// </summary>
		public bool RibbonShowLarge
		{
			// Same -1 and 0 encoding as the other flags.
			get { return System.Convert.ToBoolean(GetInt16(RibbonShowLargeFieldID));}
			set
			{
				if (value)
				{
					this[RibbonShowLargeFieldID] = (object)(short)-1;
				}
				else
				{
					this[RibbonShowLargeFieldID] = (object)(short)0;
				}
			}
		}

		/// <summary>
		/// Define the field identifier for the RibbonScreenTip field.
		/// </summary>
		public const string RibbonScreenTipFieldID = "RibbonScreenTip";

		/// <summary>
		/// Get or set the value for RibbonScreenTip.
		/// </summary>
		public string RibbonScreenTip
		{
			get { return GetNullableString(RibbonScreenTipFieldID);}
			set { this[RibbonScreenTipFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for RibbonScreenTip. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string RibbonScreenTipValue
		{
			get { return GetString(RibbonScreenTipFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the RibbonKeyTip field.
		/// </summary>
		public const string RibbonKeyTipFieldID = "RibbonKeyTip";

		/// <summary>
		/// Get or set the value for RibbonKeyTip.
		/// </summary>
		public string RibbonKeyTip
		{
			get { return GetNullableString(RibbonKeyTipFieldID);}
			set { this[RibbonKeyTipFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for RibbonKeyTip. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string RibbonKeyTipValue
		{
			get { return GetString(RibbonKeyTipFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the USysSignature field.
		/// </summary>
		public const string USysSignatureFieldID = "USysSignature";

		/// <summary>
		/// Get or set the value for USysSignature.
		/// </summary>
		public string USysSignature
		{
			get { return GetNullableString(USysSignatureFieldID);}
			set { this[USysSignatureFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for USysSignature. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string USysSignatureValue
		{
			get { return GetString(USysSignatureFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Timestamp field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Get or set the value for Timestamp.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID);}
			set { this[TimestampFieldID] = (object)value; }
		}

		/// <summary>
		/// Gets the entity type that this entity item represents.
		/// </summary>
		public override System.Type EntityType 
		{
			get { return typeof(USysMenuButtonsItem); }
		}

		#endregion

		#region Static Methods

		/// <summary>
		/// Only MenuID is set; everything else, flags included, stays unset until assigned before
		/// the save.
		/// </summary>
		public static USysMenuButtonsItem Create(IEntityAdapter adapter, string menuID)
		{
			USysMenuButtonsItem entity = new USysMenuButtonsItem(menuID);
			entity.Adapter = adapter;
			return entity;
		}

		public static USysMenuButtonsItem Fetch(IEntityAdapter adapter, string menuID)
		{
			// Committed read by default.
			return Fetch(adapter, menuID, false);
		}

		public static USysMenuButtonsItem Fetch(IEntityAdapter adapter, string menuID, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// MenuID is the only clause, so the result depends on MenuID being unique in the
			// table.
			parameters.AddClauseParameter(USysMenuButtonsItem.MenuIDFieldID, (object)menuID);
			return Fetch(adapter, parameters);
		}

		public static USysMenuButtonsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysMenuButtonsItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, string menuID)
		{
			// A record with only the key set is enough for the adapter to find the row to delete.
			USysMenuButtonsItem entity = new USysMenuButtonsItem(menuID);
			var result = adapter.TryDelete(entity);
			// Returns false instead of throwing when the delete does not succeed.
			return result.IsSucceeded;
		}

		#endregion

		#region Constructors

		/// <summary>
		/// Constructs an instance of the USysMenuButtonsItem entity item.
		/// </summary>
		public USysMenuButtonsItem()
		{
		}

		public USysMenuButtonsItem(string menuID)
		{
			MenuID = menuID;
		}

		/// <summary>
		/// Makes a field-for-field copy of the source through the base Clone.
		/// </summary>
		public USysMenuButtonsItem(USysMenuButtonsItem source)
		{
			Clone(source);
		}

		#endregion

		/// <summary>
		/// This record keeps no child data in step.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}

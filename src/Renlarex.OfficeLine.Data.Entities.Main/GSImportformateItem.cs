/*
 * Maps one import format row to typed properties on EntityItem, keyed by Name together with
 * GenericImportClass. Reads go through the base getters and writes through the indexer, keyed by
 * the FieldID constants. Three flag columns are stored as Int16, written as -1 or 0 and turned
 * into bool on read. Optional text columns get a nullable property plus a hidden ...Value twin.
 * The keyed Fetch chain sets uncommittedSnapshot to false, builds a QueryParameterList from the
 * two keys and passes it to adapter.Fetch.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Xml.Serialization;

using Renlarex.OfficeLine.Data;

using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;

	namespace Renlarex.OfficeLine.Data.Entities.Main
	{				
		/// <summary>
		/// The file format specification entity.
		/// </summary>
		[Serializable]
		public class GSImportformateItem : EntityItem
		{

			#region Attribute Ids
			public const string NameFieldID = "Name";
			public const string GenericImportClassFieldID = "GenericImportClass";
			public const string TrennzeichenFieldID = "Trennzeichen";
			public const string DezimaltrennzeichenFieldID = "Dezimaltrennzeichen";
			public const string FormatValutadatumFieldID = "FormatValutadatum";
			public const string FormatBuchungsdatumFieldID = "FormatBuchungsdatum";
			public const string OEM2AnsiFieldID = "OEM2Ansi";
			public const string ErsteZeileFeldnamenFieldID = "ErsteZeileFeldnamen";
			public const string SollKzFieldID = "SollKz";
			public const string HabenKzFieldID = "HabenKz";
			public const string LibraryFieldID = "Library";
			/// <summary>
			/// Unlike the other constants, this column key "Class" differs from its property name
			/// ClassValue.
			/// </summary>
			public const string ClassValueFieldID = "Class";
			public const string MemoFieldID = "Memo";
			public const string FormatTypFieldID = "FormatTyp";
			public const string AufwandskontoGebuehrFieldID = "AufwandskontoGebuehr";
			public const string ZwischenkontoGebuehrFieldID = "ZwischenkontoGebuehr";
			public const string TimestampFieldID = "Timestamp";
			#endregion

			#region Constructors
			/// <summary>
			/// Constructor
			/// </summary>
			public GSImportformateItem() : base()
			{			
			}

			/// <summary>
			/// Pk Constructor
			/// </summary>
			public GSImportformateItem(string name, bool genericImportClass)
			: this()
			{
				// Name and GenericImportClass together form the key; the flag goes through the
				// setter below, so it is stored as -1 or 0.
				this.Name = name;
				this.GenericImportClass = genericImportClass;
			}
				
			/// <summary>
			/// Copy Constructor
			/// </summary>
			public GSImportformateItem(GSImportformateItem source)
			{
				this.Clone(source);
			}
			#endregion

			#region Entity Fields
			//Spalte [Name]			
			public string Name 
			{
				// Name, Trennzeichen, Dezimaltrennzeichen and both date formats use GetString and
				// have no nullable form or ...Value twin.
				get { return this.GetString(NameFieldID); }
				set { this[NameFieldID] = value; }
			}

			//Spalte [GenericImportClass]			
			public bool GenericImportClass 
			{
				// Convert.ToBoolean on the stored short treats any non-zero value as true, so a
				// stored 1 and a stored -1 both read as true, while only 0 reads as false.
				get { return Convert.ToBoolean(this.GetInt16(GenericImportClassFieldID)); }
				set 
				{
				    // True is written as -1 and false as 0, so writing true stores -1 even if the
				    // row held 1 before.
				    if (value)
				        this[GenericImportClassFieldID] = Convert.ToInt16(-1);
				    else
				        this[GenericImportClassFieldID] = Convert.ToInt16(0);
				}
			}

			//Spalte [Trennzeichen]			
			public string Trennzeichen 
			{
				get { return this.GetString(TrennzeichenFieldID); }
				set { this[TrennzeichenFieldID] = value; }
			}

			//Spalte [Dezimaltrennzeichen]			
			public string Dezimaltrennzeichen 
			{
				get { return this.GetString(DezimaltrennzeichenFieldID); }
				set { this[DezimaltrennzeichenFieldID] = value; }
			}

			//Spalte [FormatValutadatum]			
			public string FormatValutadatum 
			{
				get { return this.GetString(FormatValutadatumFieldID); }
				set { this[FormatValutadatumFieldID] = value; }
			}

			//Spalte [FormatBuchungsdatum]			
			public string FormatBuchungsdatum 
			{
				get { return this.GetString(FormatBuchungsdatumFieldID); }
				set { this[FormatBuchungsdatumFieldID] = value; }
			}

			//Spalte [OEM2Ansi]			
			public bool OEM2Ansi 
			{
				// Same -1/0 encoding as GenericImportClass.
				get { return Convert.ToBoolean(this.GetInt16(OEM2AnsiFieldID)); }
				set 
				{
				    if (value)
				        this[OEM2AnsiFieldID] = Convert.ToInt16(-1);
				    else
				        this[OEM2AnsiFieldID] = Convert.ToInt16(0);
				}
			}

			//Spalte [ErsteZeileFeldnamen]			
			public bool ErsteZeileFeldnamen 
			{
				// Same -1/0 encoding; reading returns true for any non-zero stored value.
				get { return Convert.ToBoolean(this.GetInt16(ErsteZeileFeldnamenFieldID)); }
				set 
				{
				    if (value)
				        this[ErsteZeileFeldnamenFieldID] = Convert.ToInt16(-1);
				    else
				        this[ErsteZeileFeldnamenFieldID] = Convert.ToInt16(0);
				}
			}

			//Spalte [SollKz]			
			public string SollKz 
			{
				// SollKz, HabenKz, Library, ClassValue, Memo and both fee account columns use
				// GetNullableString, and each has a hidden ...Value getter over GetString.
				get { return this.GetNullableString(SollKzFieldID); }
				set { this[SollKzFieldID] = value; }
			}

			//[SollKz] value returned even if it is null			
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public string SollKzValue 
			{
			  get { return this.GetString(SollKzFieldID); }
			}

			//Spalte [HabenKz]			
			public string HabenKz 
			{
				get { return this.GetNullableString(HabenKzFieldID); }
				set { this[HabenKzFieldID] = value; }
			}

			//[HabenKz] value returned even if it is null			
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public string HabenKzValue 
			{
			  get { return this.GetString(HabenKzFieldID); }
			}

			//Spalte [Library]			
			public string Library 
			{
				get { return this.GetNullableString(LibraryFieldID); }
				set { this[LibraryFieldID] = value; }
			}

			//[Library] value returned even if it is null			
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public string LibraryValue 
			{
			  get { return this.GetString(LibraryFieldID); }
			}

			//Spalte [Class]			
			public string ClassValue 
			{
				get { return this.GetNullableString(ClassValueFieldID); }
				set { this[ClassValueFieldID] = value; }
			}

			//[ClassValue] value returned even if it is null			
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public string ClassValueValue 
			{
			  get { return this.GetString(ClassValueFieldID); }
			}

			//Spalte [Memo]			
			public string Memo 
			{
				get { return this.GetNullableString(MemoFieldID); }
				set { this[MemoFieldID] = value; }
			}

			//[Memo] value returned even if it is null			
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public string MemoValue 
			{
			  get { return this.GetString(MemoFieldID); }
			}

			//Spalte [FormatTyp]			
			public int? FormatTyp 
			{
				// FormatTyp is int? and is read with GetNullableInt32, unlike the short-based
				// flags; FormatTypValue reads the same column with GetInt32.
				get { return this.GetNullableInt32(FormatTypFieldID); }
				set { this[FormatTypFieldID] = value; }
			}

			//[FormatTyp] value returned even if it is null			
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public int FormatTypValue 
			{
			  get { return this.GetInt32(FormatTypFieldID); }
			}

			//Spalte [AufwandskontoGebuehr]			
			public string AufwandskontoGebuehr 
			{
				get { return this.GetNullableString(AufwandskontoGebuehrFieldID); }
				set { this[AufwandskontoGebuehrFieldID] = value; }
			}

			//[AufwandskontoGebuehr] value returned even if it is null			
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public string AufwandskontoGebuehrValue 
			{
			  get { return this.GetString(AufwandskontoGebuehrFieldID); }
			}

			//Spalte [ZwischenkontoGebuehr]			
			public string ZwischenkontoGebuehr 
			{
				get { return this.GetNullableString(ZwischenkontoGebuehrFieldID); }
				set { this[ZwischenkontoGebuehrFieldID] = value; }
			}

			//[ZwischenkontoGebuehr] value returned even if it is null			
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public string ZwischenkontoGebuehrValue 
			{
			  get { return this.GetString(ZwischenkontoGebuehrFieldID); }
			}

			//Spalte [Timestamp]			
			[HiddenForDataBinding]
			[System.ComponentModel.Browsable(false)]
			public byte[] Timestamp 
			{
				// Hidden from binding and browsers like the ...Value twins.
				get { return this.GetBytes(TimestampFieldID); }
				set { this[TimestampFieldID] = value; }
			}
			#endregion

			#region EntityItem implementation and overrides

			public override Type EntityType {
				get {return typeof(GSImportformateItem);}
			}


			//create
			public static GSImportformateItem Create(IEntityAdapter adapter, string name, bool genericImportClass)
			{
				GSImportformateItem item = new GSImportformateItem(name, genericImportClass);
				// Create attaches the adapter here; the key constructor leaves it unset.
				item.Adapter = adapter;
				return item;
			}

			//fetch
			public static GSImportformateItem Fetch(IEntityAdapter adapter, string name, bool genericImportClass)
			{
				return GSImportformateItem.Fetch(adapter, name, genericImportClass, false);
			}

			//fetch
			public static GSImportformateItem Fetch(IEntityAdapter adapter, string name, bool genericImportClass, bool uncommittedSnapshot)
			{
                // Both key values go in as clause parameters under their FieldID names; for
                // example, a lookup for "X" with true gives a Name clause and a GenericImportClass
                // clause.
                QueryParameterList parameters = new QueryParameterList();
				parameters.UncommittedSnapshot = uncommittedSnapshot;
				parameters.AddClauseParameter(NameFieldID, name);
				parameters.AddClauseParameter(GenericImportClassFieldID, genericImportClass);
				return GSImportformateItem.Fetch(adapter, parameters);
			}

			public static GSImportformateItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				// All keyed overloads end here, and a caller can pass its own QueryParameterList
				// to fetch by other columns.
				return (GSImportformateItem)adapter.Fetch<GSImportformateItem>(parameters);
			}


			//delete
			public static bool Delete(IEntityAdapter adapter, string name, bool genericImportClass)
			{
				// The delete request is a new item built from just the two keys; only the
				// IsSucceeded flag of the TryDelete result is returned.
				GSImportformateItem item = new GSImportformateItem(name, genericImportClass);
				return adapter.TryDelete(item).IsSucceeded;
			}

			/// <summary>
			/// Empty body: this class does nothing with the child entity.
			/// </summary>
			protected override void UpdateConstrainedData(IEntityItem childEntity)
			{
			}
			#endregion

		}
	}

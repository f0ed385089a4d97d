/*
 * Maps one row of a menu-entry table, keyed by the pair Class and Index, onto typed properties,
 * and pairs it with USysClassMenuSet for loading many such rows. Every property reads and writes
 * its column through the base indexer and Get helpers, using the string constants below as column
 * names. Flag columns hold short values but are exposed as bool. The static Create, Fetch and
 * Delete methods all take an IEntityAdapter. The key-based Fetch overloads funnel into one that
 * takes a QueryParameterList, and the set type mirrors that chain for a whole table.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
    [Serializable()]
    public class USysClassMenuItem : EntityItem
    {
        /// <summary>
        /// These column names are used by every accessor, by the Fetch clause parameters and, as
        /// literals, by USysClassMenuSet.FindItem. Property names such as ClassValue and
        /// ParentValue differ from the stored names Class and Parent, so renaming a property does
        /// not rename the column.
        /// </summary>
        public const string ClassValueFieldID = "Class";
        public const string IndexFieldID = "Index";
        public const string ParentValueFieldID = "Parent";
        public const string CaptionFieldID = "Caption";
        public const string FormContextFieldID = "FormContext";
        public const string FormEnabledFieldID = "FormEnabled";
        public const string ControlContextFieldID = "ControlContext";
        public const string BeginGroupFieldID = "BeginGroup";
        public const string ModalFieldID = "Modal";
        public const string DefaultFieldID = "Default";
        public const string CountryFieldID = "Country";
        public const string OptionFieldID = "Option";
        public const string OptionExFieldID = "OptionEx";
        public const string FunctionFieldID = "Function";
        public const string KeyFieldID = "Key";
        public const string RibbonPictureIDFieldID = "RibbonPictureID";
        public const string IsMSOfficePictureFieldID = "IsMSOfficePicture";
        public const string IsRibbonVisibleFieldID = "IsRibbonVisible";
        public const string RibbonShowLargeFieldID = "RibbonShowLarge";
        public const string RibbonScreenTipFieldID = "RibbonScreenTip";
        public const string RibbonKeyTipFieldID = "RibbonKeyTip";
        public const string USysSignatureFieldID = "USysSignature";
        public const string USysSignature1FieldID = "USysSignature1";
        public const string AdvancedSearchIndexFieldID = "AdvancedSearchIndex";
        public const string TimestampFieldID = "Timestamp";
        
        public USysClassMenuItem() { }
        /// <summary>
        /// Only the two key columns are assigned, which is all Create and Delete need to identify a
        /// row; every other field stays unset.
        /// </summary>
        public USysClassMenuItem(string classValue, short index)
        {
			ClassValue = classValue;
			Index = index;
        }
        /// <summary>
        /// Fills this item from source through the base Clone call rather than by assigning
        /// properties one by one.
        /// </summary>
        public USysClassMenuItem(USysClassMenuItem source)
        {
            base.Clone(source); 
        }

        public string ClassValue
        {
            get { return GetString(ClassValueFieldID); }
            set { this[ClassValueFieldID] = value;}
        }

        /// <summary>
        /// This is the second key column, held as a short (-32768 to 32767). The tree entity keeps
        /// its Index as int, so keys of the two types are not interchangeable.
        /// </summary>
        public short Index
        {
            get { return GetInt16(IndexFieldID); }
            set { this[IndexFieldID] = value;}
        }

        /// <summary>
        /// This is the nullable view of the Parent column, read through GetNullableInt16;
        /// ParentValueValue below reads the same column through GetInt16 for callers that want a
        /// plain short.
        /// </summary>
        public System.Nullable<short> ParentValue
        {
            get { return GetNullableInt16(ParentValueFieldID); }
            set { this[ParentValueFieldID] = value;}
        }

	    /// <summary>
	    /// Browsable(false) keeps this out of property browsers. What it yields when Parent holds
	    /// no value is decided by GetInt16 in the base class.
	    /// </summary>
	    [Browsable(false), HiddenForDataBinding]
        public short ParentValueValue
        {
            get { return GetInt16(ParentValueFieldID); }
        }

        /// <summary>
        /// The same pair pattern repeats for OptionEx, Function, RibbonPictureID, both ribbon tips
        /// and both signatures. The settable property uses GetNullableString, and the hidden *Value
        /// property uses GetString on the same column.
        /// </summary>
        public string Caption
        {
            get { return GetNullableString(CaptionFieldID); }
            set { this[CaptionFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public string CaptionValue
        {
            get { return GetString(CaptionFieldID); }
        }

        /// <summary>
        /// True is stored as short -1 and false as 0, while the getter treats any nonzero short as
        /// true through Convert.ToBoolean. For example, a stored 1 reads back true, but it becomes
        /// -1 once the property is assigned true again. Every bool property in this class follows
        /// this scheme.
        /// </summary>
        public bool FormContext
        {
            get { return Convert.ToBoolean(GetInt16(FormContextFieldID)); }
            set
            {
                // The cast makes the indexer receive a boxed short, matching the GetInt16 read in
                // the getter, instead of a boxed int literal.
                if(value) this[FormContextFieldID] = (short)(-1);
                else this[FormContextFieldID] = (short)0;
            }
        }

        public bool FormEnabled
        {
            get { return Convert.ToBoolean(GetInt16(FormEnabledFieldID)); }
            set
            {
                if(value) this[FormEnabledFieldID] = (short)(-1);
                else this[FormEnabledFieldID] = (short)0;
            }
        }

        public bool ControlContext
        {
            get { return Convert.ToBoolean(GetInt16(ControlContextFieldID)); }
            set
            {
                if(value) this[ControlContextFieldID] = (short)(-1);
                else this[ControlContextFieldID] = (short)0;
            }
        }

        public bool BeginGroup
        {
            get { return Convert.ToBoolean(GetInt16(BeginGroupFieldID)); }
            set
            {
                if(value) this[BeginGroupFieldID] = (short)(-1);
                else this[BeginGroupFieldID] = (short)0;
            }
        }

        public bool Modal
        {
            get { return Convert.ToBoolean(GetInt16(ModalFieldID)); }
            set
            {
                if(value) this[ModalFieldID] = (short)(-1);
                else this[ModalFieldID] = (short)0;
            }
        }

        public bool Default
        {
            get { return Convert.ToBoolean(GetInt16(DefaultFieldID)); }
            set
            {
                if(value) this[DefaultFieldID] = (short)(-1);
                else this[DefaultFieldID] = (short)0;
            }
        }

        /// <summary>
        /// Country is a nullable short here, while USysCommonMethodsItem keeps its Country column
        /// as int.
        /// </summary>
        public System.Nullable<short> Country
        {
            get { return GetNullableInt16(CountryFieldID); }
            set { this[CountryFieldID] = value;}
        }

	    [HiddenForDataBinding, Browsable(false)]
        public short CountryValue
        {
            get { return GetInt16(CountryFieldID); }
        }

        /// <summary>
        /// This is a nullable int; OptionValue below gives the GetInt32 reading of the same column.
        /// </summary>
        public System.Nullable<int> Option
        {
            get { return GetNullableInt32(OptionFieldID); }
            set { this[OptionFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public int OptionValue
        {
            get { return GetInt32(OptionFieldID); }
        }

        public string OptionEx
        {
            get { return GetNullableString(OptionExFieldID); }
            set { this[OptionExFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public string OptionExValue
        {
            get { return GetString(OptionExFieldID); }
        }

        public string Function
        {
            get { return GetNullableString(FunctionFieldID); }
            set { this[FunctionFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public string FunctionValue
        {
            get { return GetString(FunctionFieldID); }
        }

        /// <summary>
        /// Key is read with GetString and has no nullable twin, unlike the other text columns
        /// outside the key.
        /// </summary>
        public string Key
        {
            get { return GetString(KeyFieldID); }
            set { this[KeyFieldID] = value;}
        }

        public string RibbonPictureID
        {
            get { return GetNullableString(RibbonPictureIDFieldID); }
            set { this[RibbonPictureIDFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public string RibbonPictureIDValue
        {
            get { return GetString(RibbonPictureIDFieldID); }
        }

        /// <summary>
        /// This flag uses the same -1/0 storage as FormContext.
        /// </summary>
        public bool IsMSOfficePicture
        {
            get { return Convert.ToBoolean(GetInt16(IsMSOfficePictureFieldID)); }
            set
            {
                if(value) this[IsMSOfficePictureFieldID] = (short)(-1);
                else this[IsMSOfficePictureFieldID] = (short)0;
            }
        }

        public bool IsRibbonVisible
        {
            get { return Convert.ToBoolean(GetInt16(IsRibbonVisibleFieldID)); }
            set
            {
                if(value) this[IsRibbonVisibleFieldID] = (short)(-1);
                else this[IsRibbonVisibleFieldID] = (short)0;
            }
        }

        public bool RibbonShowLarge
        {
            get { return Convert.ToBoolean(GetInt16(RibbonShowLargeFieldID)); }
            set
            {
                if(value) this[RibbonShowLargeFieldID] = (short)(-1);
                else this[RibbonShowLargeFieldID] = (short)0;
            }
        }

        public string RibbonScreenTip
        {
            get { return GetNullableString(RibbonScreenTipFieldID); }
            set { this[RibbonScreenTipFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public string RibbonScreenTipValue
        {
            get { return GetString(RibbonScreenTipFieldID); }
        }

        public string RibbonKeyTip
        {
            get { return GetNullableString(RibbonKeyTipFieldID); }
            set { this[RibbonKeyTipFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public string RibbonKeyTipValue
        {
            get { return GetString(RibbonKeyTipFieldID); }
        }

        public string USysSignature
        {
            get { return GetNullableString(USysSignatureFieldID); }
            set { this[USysSignatureFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public string USysSignatureValue
        {
            get { return GetString(USysSignatureFieldID); }
        }

        public string USysSignature1
        {
            get { return GetNullableString(USysSignature1FieldID); }
            set { this[USysSignature1FieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public string USysSignature1Value
        {
            get { return GetString(USysSignature1FieldID); }
        }

        public System.Nullable<int> AdvancedSearchIndex
        {
            get { return GetNullableInt32(AdvancedSearchIndexFieldID); }
            set { this[AdvancedSearchIndexFieldID] = value;}
        }

	    [HiddenForDataBinding, Browsable(false)]
        public int AdvancedSearchIndexValue
        {
            get { return GetInt32(AdvancedSearchIndexFieldID); }
        }

	    /// <summary>
	    /// This is a raw byte array read through GetBytes. It is settable but kept out of property
	    /// browsers by Browsable(false).
	    /// </summary>
	    [Browsable(false), HiddenForDataBinding]
        public byte[] Timestamp
        {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value;}
        }

        /// <summary>
        /// Reports the concrete type; USysClassMenuSet returns the same type from its own
        /// EntityType.
        /// </summary>
        public override Type EntityType { get { return typeof(USysClassMenuItem); } }

        /// <summary>
        /// Builds an item holding only the key and attaches the adapter. No Fetch or TryDelete is
        /// called, so the row is neither read nor removed here.
        /// </summary>
        public static USysClassMenuItem Create(IEntityAdapter adapter, string classValue, short index)
        {
            USysClassMenuItem entityItem = new USysClassMenuItem(classValue, index);
            entityItem.Adapter = adapter;
            return entityItem;
        }

        /// <summary>
        /// Defaults uncommittedSnapshot to false and delegates to the four-argument overload.
        /// </summary>
        public static USysClassMenuItem Fetch(IEntityAdapter adapter, string classValue, short index)
        {
            return Fetch(adapter, classValue, index, false);
        }

        /// <summary>
        /// Turns the key into clause parameters named by the field constants. For example,
        /// classValue "A" with index 3 adds Class = "A" and Index = 3 (as a short) along with the
        /// snapshot flag, then hands off.
        /// </summary>
        public static USysClassMenuItem Fetch(IEntityAdapter adapter, string classValue, short index, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(ClassValueFieldID, classValue);
            parameters.AddClauseParameter(IndexFieldID, index);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// This is the last step of the chain: whatever parameters arrive go straight to
        /// adapter.Fetch&lt;USysClassMenuItem&gt;, so callers can pass their own filters here.
        /// </summary>
        public static USysClassMenuItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysClassMenuItem>(parameters);
        }

        /// <summary>
        /// Deletes by key without loading the row first. A fresh item carrying only Class and Index
        /// goes to TryDelete, and the result's IsSucceeded flag is returned as the bool.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, string classValue, short index)
        {
            USysClassMenuItem entityItem = new USysClassMenuItem(classValue, index);
            return adapter.TryDelete(entityItem).IsSucceeded;
        }
 
        /// <summary>
        /// The empty override means a child entity passed in causes no update here.
        /// </summary>
        protected override void UpdateConstrainedData (IEntityItem childEntity) { }
    }
    
    /// <summary>
    /// Holds many menu items. Its parameterless Fetch adds no clause parameters, so the query is
    /// not narrowed to any key.
    /// </summary>
    [Serializable()]
    public class USysClassMenuSet : EntitySet<USysClassMenuItem>
    {
        public USysClassMenuSet() { }

        public override Type EntityType { get { return typeof(USysClassMenuItem); } }

        public static USysClassMenuSet Fetch(IEntityAdapter adapter)
        {
            return Fetch(adapter, false);
        }


        /// <summary>
        /// Only the snapshot flag is set before delegating.
        /// </summary>
        public static USysClassMenuSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
        }


        public static USysClassMenuSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysClassMenuSet>(parameters);
        }

        /// <summary>
        /// Matches both key columns with AddEquals and returns whatever FindFirst finds. The
        /// literals "Class" and "Index" must stay equal to the item's ClassValueFieldID and
        /// IndexFieldID.
        /// </summary>
        public USysClassMenuItem FindItem(string classValue, short index)
        {
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            predicates.AddEquals("Class", classValue);
            predicates.AddEquals("Index", index);
            return FindFirst(predicates);
        }
    }
}

using System;
using System.Xml.Serialization;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// EdiImportVDASatz554Item Entity Class
	/// </summary>
	[Serializable()]
	public class EdiImportVDASatz554Item : EntityItem
	{
		/// <summary>
		/// Each FieldID constant is the column name used as the key into the item's indexer and in
		/// query clauses, so renaming one breaks both reads and filters for that column.
		/// </summary>
		public const string IdFieldID = "Id";
		public const string StapelPosIdFieldID = "StapelPosId";
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Slots 1 to 6 repeat the same five columns (date, time, quantity, demand state, order
		/// line link), so any change to one slot has to be repeated in all six.
		/// </summary>
		public const string Abrufdatum_1FieldID = "Abrufdatum_1";
		public const string Abrufzeit_1FieldID = "Abrufzeit_1";
		public const string Abrufmenge_1FieldID = "Abrufmenge_1";
		public const string Bedarfsstatus_1FieldID = "Bedarfsstatus_1";
		public const string ELBELORBelPosId_1FieldID = "ELBELORBelPosId_1";
		public const string Abrufdatum_2FieldID = "Abrufdatum_2";
		public const string Abrufzeit_2FieldID = "Abrufzeit_2";
		public const string Abrufmenge_2FieldID = "Abrufmenge_2";
		public const string Bedarfsstatus_2FieldID = "Bedarfsstatus_2";
		public const string ELBELORBelPosId_2FieldID = "ELBELORBelPosId_2";
		public const string Abrufdatum_3FieldID = "Abrufdatum_3";
		public const string Abrufzeit_3FieldID = "Abrufzeit_3";
		public const string Abrufmenge_3FieldID = "Abrufmenge_3";
		public const string Bedarfsstatus_3FieldID = "Bedarfsstatus_3";
		public const string ELBELORBelPosId_3FieldID = "ELBELORBelPosId_3";
		public const string Abrufdatum_4FieldID = "Abrufdatum_4";
		public const string Abrufzeit_4FieldID = "Abrufzeit_4";
		public const string Abrufmenge_4FieldID = "Abrufmenge_4";
		public const string Bedarfsstatus_4FieldID = "Bedarfsstatus_4";
		public const string ELBELORBelPosId_4FieldID = "ELBELORBelPosId_4";
		public const string Abrufdatum_5FieldID = "Abrufdatum_5";
		public const string Abrufzeit_5FieldID = "Abrufzeit_5";
		public const string Abrufmenge_5FieldID = "Abrufmenge_5";
		public const string Bedarfsstatus_5FieldID = "Bedarfsstatus_5";
		public const string ELBELORBelPosId_5FieldID = "ELBELORBelPosId_5";
		public const string Abrufdatum_6FieldID = "Abrufdatum_6";
		public const string Abrufzeit_6FieldID = "Abrufzeit_6";
		public const string Abrufmenge_6FieldID = "Abrufmenge_6";
		public const string Bedarfsstatus_6FieldID = "Bedarfsstatus_6";
		public const string ELBELORBelPosId_6FieldID = "ELBELORBelPosId_6";
		public const string TimestampFieldID = "Timestamp";

		#region Constructors

		/// <summary>
		/// Creates an item with no adapter attached; use Create when the item must reach the
		/// adapter.
		/// </summary>
		public EdiImportVDASatz554Item()
		{
		}

		/// <summary>
		/// Copy constructor; copying is left entirely to base.Clone.
		/// </summary>
		public EdiImportVDASatz554Item(EdiImportVDASatz554Item source)
		{
			base.Clone(source);
		}
		#endregion

		/// <summary>
		/// Gets or sets the Id column data.
		/// </summary>
		public System.Int32 Id
		{
		    get
		    {
				return GetInt32(IdFieldID);
		    }
		    set
		    {
				this[IdFieldID] = value;
		    }
		}

		/// <summary>
		/// Gets or sets the StapelPosId column data.
		/// </summary>
		public System.Int32 StapelPosId
		{
		    get
		    {
				return GetInt32(StapelPosIdFieldID);
		    }
		    set
		    {
				this[StapelPosIdFieldID] = value;
		    }
		}

		/// <summary>
		/// Gets or sets the Mandant column data.
		/// </summary>
		public System.Int16 Mandant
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
		/// Gets or sets the Abrufdatum_1 column data.
		/// </summary>
		public System.String Abrufdatum_1
		{
		    // The date is kept as a string, so no date parsing or validation happens here.
		    get
		    {
				return GetNullableString(Abrufdatum_1FieldID);
		    }
		    set
		    {
				this[Abrufdatum_1FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Abrufdatum_1
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufdatum_1Value
		{
			get
			{
				return GetString(Abrufdatum_1FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Abrufzeit_1 column data.
		/// </summary>
		public System.String Abrufzeit_1
		{
		    // The time is also a plain string, separate from the date, so callers must combine the
		    // two themselves.
		    get
		    {
				return GetNullableString(Abrufzeit_1FieldID);
		    }
		    set
		    {
				this[Abrufzeit_1FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Abrufzeit_1
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufzeit_1Value
		{
			get
			{
				return GetString(Abrufzeit_1FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Abrufmenge_1 column data.
		/// </summary>
		public System.Int32? Abrufmenge_1
		{
		    // The quantity is nullable, so an unused slot can be told apart from an ordered
		    // quantity of zero.
		    get
		    {
				return GetNullableInt32(Abrufmenge_1FieldID);
		    }
		    set
		    {
				this[Abrufmenge_1FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Abrufmenge_1
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 Abrufmenge_1Value
		{
			get
			{
				return GetInt32(Abrufmenge_1FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Bedarfsstatus_1 column data.
		/// </summary>
		public System.String Bedarfsstatus_1
		{
		    get
		    {
				return GetNullableString(Bedarfsstatus_1FieldID);
		    }
		    set
		    {
				this[Bedarfsstatus_1FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Bedarfsstatus_1
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Bedarfsstatus_1Value
		{
			get
			{
				return GetString(Bedarfsstatus_1FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ELBELORBelPosId_1 column data.
		/// </summary>
		public System.Int32 ELBELORBelPosId_1
		{
		    get
		    {
				return GetInt32(ELBELORBelPosId_1FieldID);
		    }
		    set
		    {
				this[ELBELORBelPosId_1FieldID] = value;
		    }
		}

		/// <summary>
		/// Gets or sets the Abrufdatum_2 column data.
		/// </summary>
		public System.String Abrufdatum_2
		{
		    get
		    {
				return GetNullableString(Abrufdatum_2FieldID);
		    }
		    set
		    {
				this[Abrufdatum_2FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Abrufdatum_2
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufdatum_2Value
		{
			get
			{
				return GetString(Abrufdatum_2FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Abrufzeit_2 column data.
		/// </summary>
		public System.String Abrufzeit_2
		{
		    get
		    {
				return GetNullableString(Abrufzeit_2FieldID);
		    }
		    set
		    {
				this[Abrufzeit_2FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Abrufzeit_2
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufzeit_2Value
		{
			get
			{
				return GetString(Abrufzeit_2FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Abrufmenge_2 column data.
		/// </summary>
		public System.Int32? Abrufmenge_2
		{
		    get
		    {
				return GetNullableInt32(Abrufmenge_2FieldID);
		    }
		    set
		    {
				this[Abrufmenge_2FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Abrufmenge_2
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 Abrufmenge_2Value
		{
			get
			{
				return GetInt32(Abrufmenge_2FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Bedarfsstatus_2 column data.
		/// </summary>
		public System.String Bedarfsstatus_2
		{
		    get
		    {
				return GetNullableString(Bedarfsstatus_2FieldID);
		    }
		    set
		    {
				this[Bedarfsstatus_2FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Bedarfsstatus_2
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Bedarfsstatus_2Value
		{
			get
			{
				return GetString(Bedarfsstatus_2FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ELBELORBelPosId_2 column data.
		/// </summary>
		public System.Int32 ELBELORBelPosId_2
		{
		    get
		    {
				return GetInt32(ELBELORBelPosId_2FieldID);
		    }
		    set
		    {
				this[ELBELORBelPosId_2FieldID] = value;
		    }
		}

		/// <summary>
		/// Gets or sets the Abrufdatum_3 column data.
		/// </summary>
		public System.String Abrufdatum_3
		{
		    get
		    {
				return GetNullableString(Abrufdatum_3FieldID);
		    }
		    set
		    {
				this[Abrufdatum_3FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Abrufdatum_3
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufdatum_3Value
		{
			get
			{
				return GetString(Abrufdatum_3FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Abrufzeit_3 column data.
		/// </summary>
		public System.String Abrufzeit_3
		{
		    get
		    {
				return GetNullableString(Abrufzeit_3FieldID);
		    }
		    set
		    {
				this[Abrufzeit_3FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Abrufzeit_3
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufzeit_3Value
		{
			get
			{
				return GetString(Abrufzeit_3FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Abrufmenge_3 column data.
		/// </summary>
		public System.Int32? Abrufmenge_3
		{
		    get
		    {
				return GetNullableInt32(Abrufmenge_3FieldID);
		    }
		    set
		    {
				this[Abrufmenge_3FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Abrufmenge_3
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 Abrufmenge_3Value
		{
			get
			{
				return GetInt32(Abrufmenge_3FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Bedarfsstatus_3 column data.
		/// </summary>
		public System.String Bedarfsstatus_3
		{
		    get
		    {
				return GetNullableString(Bedarfsstatus_3FieldID);
		    }
		    set
		    {
				this[Bedarfsstatus_3FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Bedarfsstatus_3
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Bedarfsstatus_3Value
		{
			get
			{
				return GetString(Bedarfsstatus_3FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ELBELORBelPosId_3 column data.
		/// </summary>
		public System.Int32 ELBELORBelPosId_3
		{
		    get
		    {
				return GetInt32(ELBELORBelPosId_3FieldID);
		    }
		    set
		    {
				this[ELBELORBelPosId_3FieldID] = value;
		    }
		}

		/// <summary>
		/// Gets or sets the Abrufdatum_4 column data.
		/// </summary>
		public System.String Abrufdatum_4
		{
		    get
		    {
				return GetNullableString(Abrufdatum_4FieldID);
		    }
		    set
		    {
				this[Abrufdatum_4FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Abrufdatum_4
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufdatum_4Value
		{
			get
			{
				return GetString(Abrufdatum_4FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Abrufzeit_4 column data.
		/// </summary>
		public System.String Abrufzeit_4
		{
		    get
		    {
				return GetNullableString(Abrufzeit_4FieldID);
		    }
		    set
		    {
				this[Abrufzeit_4FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Abrufzeit_4
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufzeit_4Value
		{
			get
			{
				return GetString(Abrufzeit_4FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Abrufmenge_4 column data.
		/// </summary>
		public System.Int32? Abrufmenge_4
		{
		    get
		    {
				return GetNullableInt32(Abrufmenge_4FieldID);
		    }
		    set
		    {
				this[Abrufmenge_4FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Abrufmenge_4
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 Abrufmenge_4Value
		{
			get
			{
				return GetInt32(Abrufmenge_4FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Bedarfsstatus_4 column data.
		/// </summary>
		public System.String Bedarfsstatus_4
		{
		    get
		    {
				return GetNullableString(Bedarfsstatus_4FieldID);
		    }
		    set
		    {
				this[Bedarfsstatus_4FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Bedarfsstatus_4
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Bedarfsstatus_4Value
		{
			get
			{
				return GetString(Bedarfsstatus_4FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ELBELORBelPosId_4 column data.
		/// </summary>
		public System.Int32 ELBELORBelPosId_4
		{
		    get
		    {
				return GetInt32(ELBELORBelPosId_4FieldID);
		    }
		    set
		    {
				this[ELBELORBelPosId_4FieldID] = value;
		    }
		}

		/// <summary>
		/// Gets or sets the Abrufdatum_5 column data.
		/// </summary>
		public System.String Abrufdatum_5
		{
		    get
		    {
				return GetNullableString(Abrufdatum_5FieldID);
		    }
		    set
		    {
				this[Abrufdatum_5FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Abrufdatum_5
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufdatum_5Value
		{
			get
			{
				return GetString(Abrufdatum_5FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Abrufzeit_5 column data.
		/// </summary>
		public System.String Abrufzeit_5
		{
		    get
		    {
				return GetNullableString(Abrufzeit_5FieldID);
		    }
		    set
		    {
				this[Abrufzeit_5FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Abrufzeit_5
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufzeit_5Value
		{
			get
			{
				return GetString(Abrufzeit_5FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Abrufmenge_5 column data.
		/// </summary>
		public System.Int32? Abrufmenge_5
		{
		    get
		    {
				return GetNullableInt32(Abrufmenge_5FieldID);
		    }
		    set
		    {
				this[Abrufmenge_5FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Abrufmenge_5
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 Abrufmenge_5Value
		{
			get
			{
				return GetInt32(Abrufmenge_5FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Bedarfsstatus_5 column data.
		/// </summary>
		public System.String Bedarfsstatus_5
		{
		    get
		    {
				return GetNullableString(Bedarfsstatus_5FieldID);
		    }
		    set
		    {
				this[Bedarfsstatus_5FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Bedarfsstatus_5
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Bedarfsstatus_5Value
		{
			get
			{
				return GetString(Bedarfsstatus_5FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ELBELORBelPosId_5 column data.
		/// </summary>
		public System.Int32 ELBELORBelPosId_5
		{
		    get
		    {
				return GetInt32(ELBELORBelPosId_5FieldID);
		    }
		    set
		    {
				this[ELBELORBelPosId_5FieldID] = value;
		    }
		}

		/// <summary>
		/// Gets or sets the Abrufdatum_6 column data.
		/// </summary>
		public System.String Abrufdatum_6
		{
		    get
		    {
				return GetNullableString(Abrufdatum_6FieldID);
		    }
		    set
		    {
				this[Abrufdatum_6FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Abrufdatum_6
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufdatum_6Value
		{
			get
			{
				return GetString(Abrufdatum_6FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Abrufzeit_6 column data.
		/// </summary>
		public System.String Abrufzeit_6
		{
		    get
		    {
				return GetNullableString(Abrufzeit_6FieldID);
		    }
		    set
		    {
				this[Abrufzeit_6FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Abrufzeit_6
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Abrufzeit_6Value
		{
			get
			{
				return GetString(Abrufzeit_6FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Abrufmenge_6 column data.
		/// </summary>
		public System.Int32? Abrufmenge_6
		{
		    get
		    {
				return GetNullableInt32(Abrufmenge_6FieldID);
		    }
		    set
		    {
				this[Abrufmenge_6FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Abrufmenge_6
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Int32 Abrufmenge_6Value
		{
			get
			{
				return GetInt32(Abrufmenge_6FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the Bedarfsstatus_6 column data.
		/// </summary>
		public System.String Bedarfsstatus_6
		{
		    get
		    {
				return GetNullableString(Bedarfsstatus_6FieldID);
		    }
		    set
		    {
				this[Bedarfsstatus_6FieldID] = value;
		    }
		}

		///<summary>
		/// Gets the non-nullable value of column Bedarfsstatus_6
		///</summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.String Bedarfsstatus_6Value
		{
			get
			{
				return GetString(Bedarfsstatus_6FieldID);
			}
		}

		/// <summary>
		/// Gets or sets the ELBELORBelPosId_6 column data.
		/// </summary>
		public System.Int32 ELBELORBelPosId_6
		{
		    get
		    {
				return GetInt32(ELBELORBelPosId_6FieldID);
		    }
		    set
		    {
				this[ELBELORBelPosId_6FieldID] = value;
		    }
		}

		/// <summary>
		/// Gets or sets the Timestamp column data.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Byte[] Timestamp
		{
		    get
		    {
				return GetBytes(TimestampFieldID);
		    }
		    set
		    {
				// The cast keeps the indexer assignment typed as a byte array.
				this[TimestampFieldID] = (System.Byte[])(value);
		    }
		}

		public override Type EntityType
		{
			get { return typeof(EdiImportVDASatz554Item); }
		}

		/// <summary>
		/// Creates an item and attaches the adapter. The code here does not insert a row.
		/// </summary>
		public static EdiImportVDASatz554Item Create(IEntityAdapter adapter)
		{
			return (new EdiImportVDASatz554Item(){ Adapter = adapter });
		}

		/// <summary>
		/// Shortcut that reads committed data, because uncommittedSnapshot is passed as false.
		/// </summary>
		public static EdiImportVDASatz554Item Fetch(IEntityAdapter adapter, int id)
		{
			return EdiImportVDASatz554Item.Fetch(adapter, id, false);
		}

		/// <summary>
		/// Builds a single-clause query on the Id column. Setting uncommittedSnapshot to true lets
		/// the read see data that is not yet committed.
		/// </summary>
		public static EdiImportVDASatz554Item Fetch(IEntityAdapter adapter, int id, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(IdFieldID, id);
			return EdiImportVDASatz554Item.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Any clause list can be passed. The caller is responsible for it matching at most the one
		/// row the cast result stands for.
		/// </summary>
		public static EdiImportVDASatz554Item Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return (EdiImportVDASatz554Item)(adapter.Fetch<EdiImportVDASatz554Item>(parameters));
		}

		/// <summary>
		/// Deletes through a stub item that carries only Id, and Timestamp is left unset. A failure
		/// comes back as false from TryDelete's result, not as an exception from this method.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int id)
		{
			EdiImportVDASatz554Item item = new EdiImportVDASatz554Item();
			item.Id = id;
			var opResult = adapter.TryDelete(item);
			return opResult.IsSucceeded;
		}

		#line hidden
 		/// <summary>
 		/// Empty override, so no dependent data is updated when a child entity changes.
 		/// </summary>
 		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}//UpdateConstrainedData
		#line default

	}// EdiImportVDASatz554Item
}

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// EdiImportVDASatz554Set Collection Class
	/// </summary>
	[Serializable()]
	public class EdiImportVDASatz554Set : EntitySet<EdiImportVDASatz554Item>
	{

		#region Constructors

		public EdiImportVDASatz554Set()
		{
		}
		#endregion

		/// <summary>
		/// Reports the item type, not the set type, so generic code can tell which rows the set
		/// holds.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(EdiImportVDASatz554Item); }
		}

		#region IEntitySet Members

		/// <summary>
		/// Shortcut for the committed read of all rows belonging to one Mandant.
		/// </summary>
		public static EdiImportVDASatz554Set Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			return EdiImportVDASatz554Set.Fetch(adapter, mandant, false);
		}

		public static EdiImportVDASatz554Set Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The string literal must stay equal to EdiImportVDASatz554Item.MandantFieldID,
			// because it does not follow a rename of the constant.
			parameters.AddClauseParameter("Mandant", mandant);
			return EdiImportVDASatz554Set.Fetch(adapter, parameters);
		}

		public static EdiImportVDASatz554Set Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return (EdiImportVDASatz554Set)(adapter.Fetch<EdiImportVDASatz554Set>(parameters));
		}
		#endregion

		/// <summary>
		/// Searches only rows already loaded into this set, matched on the Id column; it issues no
		/// query.
		/// </summary>
		public EdiImportVDASatz554Item FindItem(int id)
		{
			return (EdiImportVDASatz554Item)base.FindFirst(EdiImportVDASatz554Item.IdFieldID, id);
		}

		/// <summary>
		/// This overload differs from the Mandant one only by Int16 versus Int32. Fetch(adapter, 5,
		/// false) binds here, because an int literal picks the Int32 overload. Filtering by Mandant
		/// needs a short argument.
		/// </summary>
		public static EdiImportVDASatz554Set Fetch(IEntityAdapter adapter, System.Int32 stapelPosId, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("StapelPosId", stapelPosId);
			return EdiImportVDASatz554Set.Fetch(adapter, parameters);
		}
	}// EdiImportVDASatz554Set
}//EOF

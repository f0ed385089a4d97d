using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	///  Enthält die Definition des EDIVDASchluessel-Datensatzes.
	/// </summary>
	[Serializable]
	public class EdiVDASchluesselItem : EntityItem
	{
		/// <summary>
		/// Parameterless constructor for the data layer and serialization. No field is set, so Id
		/// stays unset until it is assigned or the record is loaded.
		/// </summary>
		public EdiVDASchluesselItem() : base()
		{
		}

		/// <summary>
		/// Initialisiert die Instanz.
		/// </summary>
		/// <param name="id">Ein Long-Integer mit dem Wert für die Eigenschaft Id.</param>
		public EdiVDASchluesselItem(int id) : base()
		{
			// Only the key column is set here. Every other column stays unset, which is enough for
			// building a record that is used only to identify a row, as Delete does.
			this.Id = id;
		}

		/// <summary>
		/// Clont respektive kopiert die Daten in das <see cref="EdiVDASchluesselItem"/>-Objekt anhand des Paramters '<paramref name="source"/>'.
		/// </summary>
		/// <param name="source">Ein <see cref="EdiVDASchluesselItem"/>-Objekt. Darin enthalten sind die Daten, welche ins  <see cref="EdiVDASchluesselItem"/>-Objekt rein geladen sollen.</param>
		public EdiVDASchluesselItem(EdiVDASchluesselItem source) : base()
		{
			// Copies every column from source through the base Clone. Later changes to either
			// object do not show up in the other through this constructor.
			Clone(source);
		}

		/// <summary>
		/// Id: ID *PM(ID)
		/// </summary>
		/// <value>Der Wert wird als <see cref="Int32"/> behandelt und zurückgegeben.</value>
		public int Id
		{
			get
			{
				// Id is the primary key, so it is read with the non-nullable getter. Fetch and
				// Delete both locate the row by this value.
				return base.GetInt32(IdFieldID);
			}
			set
			{
				this[IdFieldID] = value;
			}
		}

		/// <summary>
		/// ParentId: 
		/// </summary>
		/// <value>Der Wert wird als <see cref="Int32"/> behandelt und zurückgegeben. Der Wert kann Null sein.</value>
		public int? ParentId
		{
			get
			{
				// The nullable getter keeps a missing parent apart from a parent with key 0. Use
				// ParentIdValue only where that difference does not matter.
				return base.GetNullableInt32(ParentIdFieldID);
			}
			set
			{
				this[ParentIdFieldID] = value;
			}
		}

		/// <summary>
		/// ParentId: 
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert wird wird als <see cref="Int32"/> behandelt und als Standard-Wert, beim Lesen, wird 0 zurückgegeben.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int ParentIdValue
		{
			// Reads the same column as ParentId through the non-nullable getter, so a missing
			// value and 0 cannot be told apart here. There is no setter; writes go through
			// ParentId.
			get { return base.GetInt32(ParentIdFieldID); }
		}

		/// <summary>
		/// Schluessel: 
		/// </summary>
		/// <value>Der Wert hat bis zu 30 Zeichen Länge. Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.</value>
		public string Schluessel
		{
			get
			{
				// Up to 30 characters. Longer values are not cut here; the column limit is
				// enforced by the database.
				return base.GetNullableString(SchluesselFieldID);
			}
			set
			{
				this[SchluesselFieldID] = value;
			}
		}

		/// <summary>
		/// Schluessel: 
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und als Standard-Wert, beim Lesen, wird Nothing oder String.Empty zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		/// <remarks>Der Wert hat bis zu 30 Zeichen Länge.</remarks>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string SchluesselValue
		{
			// Reads the same column as Schluessel for binding-free code. There is no setter, so
			// writes go through Schluessel.
			get { return base.GetString(SchluesselFieldID); }
		}

		/// <summary>
		/// SchluesselNr: 
		/// </summary>
		/// <value>Der Wert wird als <see cref="Int32"/> behandelt und zurückgegeben. Der Wert kann Null sein.</value>
		public int? SchluesselNr
		{
			get
			{
				// Nullable, so a key without a number can be told apart from number 0.
				return base.GetNullableInt32(SchluesselNrFieldID);
			}
			set
			{
				this[SchluesselNrFieldID] = value;
			}
		}

		/// <summary>
		/// SchluesselNr: 
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert wird wird als <see cref="Int32"/> behandelt und als Standard-Wert, beim Lesen, wird 0 zurückgegeben.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int SchluesselNrValue
		{
			// Non-nullable view of SchluesselNr. A missing number and 0 give the same result here.
			get { return base.GetInt32(SchluesselNrFieldID); }
		}

		/// <summary>
		/// Name: 
		/// </summary>
		/// <value>Der Wert hat bis zu 50 Zeichen Länge. Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.</value>
		public string Name
		{
			get
			{
				// Up to 50 characters. The limit is kept by the column, not by this property.
				return base.GetNullableString(NameFieldID);
			}
			set
			{
				this[NameFieldID] = value;
			}
		}

		/// <summary>
		/// Name: 
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und als Standard-Wert, beim Lesen, wird Nothing oder String.Empty zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		/// <remarks>Der Wert hat bis zu 50 Zeichen Länge.</remarks>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string NameValue
		{
			// Read-only counterpart of Name. Writes go through Name.
			get { return base.GetString(NameFieldID); }
		}

		/// <summary>
		/// Beschreibung: 
		/// </summary>
		/// <value>Der Wert hat bis zu 300 Zeichen Länge. Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.</value>
		public string Beschreibung
		{
			get
			{
				// Up to 300 characters, the longest text column of this record.
				return base.GetNullableString(BeschreibungFieldID);
			}
			set
			{
				this[BeschreibungFieldID] = value;
			}
		}

		/// <summary>
		/// Beschreibung: 
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und als Standard-Wert, beim Lesen, wird Nothing oder String.Empty zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		/// <remarks>Der Wert hat bis zu 300 Zeichen Länge.</remarks>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BeschreibungValue
		{
			// Read-only counterpart of Beschreibung.
			get { return base.GetString(BeschreibungFieldID); }
		}

		/// <summary>
		/// EnumValue: 
		/// </summary>
		/// <value>Der Wert wird als <see cref="Int16"/> behandelt und zurückgegeben. Der Wert kann Null sein.</value>
		public short? EnumValue
		{
			get
			{
				// Stored as a 16-bit value, so values outside -32768..32767 cannot be assigned.
				return base.GetNullableInt16(EnumValueFieldID);
			}
			set
			{
				this[EnumValueFieldID] = value;
			}
		}

		/// <summary>
		/// EnumValue: 
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert wird wird als <see cref="Int16"/> behandelt und als Standard-Wert, beim Lesen, wird 0 zurückgegeben.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short EnumValueValue
		{
			// Non-nullable view of EnumValue. A missing value and 0 look the same here.
			get { return base.GetInt16(EnumValueFieldID); }
		}

		/// <summary>
		/// Type: 
		/// </summary>
		/// <value>Der Wert hat bis zu 50 Zeichen Länge. Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.</value>
		public string Type
		{
			get
			{
				// Column "Type". The property name hides System.Type inside this class, which is
				// why EntityType below still resolves to the System type only through its declared
				// return type.
				return base.GetNullableString(TypeFieldID);
			}
			set
			{
				this[TypeFieldID] = value;
			}
		}

		/// <summary>
		/// Type: 
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und als Standard-Wert, beim Lesen, wird Nothing oder String.Empty zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		/// <remarks>Der Wert hat bis zu 50 Zeichen Länge.</remarks>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string TypeValue
		{
			// Read-only counterpart of the Type column.
			get { return base.GetString(TypeFieldID); }
		}

		/// <summary>
		/// Ressource: 
		/// </summary>
		/// <value>Der Wert hat bis zu 50 Zeichen Länge. Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.</value>
		public string Ressource
		{
			get
			{
				// Up to 50 characters.
				return base.GetNullableString(RessourceFieldID);
			}
			set
			{
				this[RessourceFieldID] = value;
			}
		}

		/// <summary>
		/// Ressource: 
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und als Standard-Wert, beim Lesen, wird Nothing oder String.Empty zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		/// <remarks>Der Wert hat bis zu 50 Zeichen Länge.</remarks>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string RessourceValue
		{
			// Read-only counterpart of Ressource.
			get { return base.GetString(RessourceFieldID); }
		}

		/// <summary>
		/// StringId: 
		/// </summary>
		/// <value>Der Wert wird als <see cref="Int32"/> behandelt und zurückgegeben. Der Wert kann Null sein.</value>
		public int? StringId
		{
			get
			{
				// Nullable so that a record without a string reference can be told apart from
				// reference 0.
				return base.GetNullableInt32(StringIdFieldID);
			}
			set
			{
				this[StringIdFieldID] = value;
			}
		}

		/// <summary>
		/// StringId: 
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert wird wird als <see cref="Int32"/> behandelt und als Standard-Wert, beim Lesen, wird 0 zurückgegeben.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int StringIdValue
		{
			// Non-nullable view of StringId.
			get { return base.GetInt32(StringIdFieldID); }
		}

		/// <summary>
		/// OLGruppe: 
		/// </summary>
		/// <value>Der Wert hat bis zu 50 Zeichen Länge. Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.</value>
		public string OLGruppe
		{
			get
			{
				// Up to 50 characters.
				return base.GetNullableString(OLGruppeFieldID);
			}
			set
			{
				this[OLGruppeFieldID] = value;
			}
		}

		/// <summary>
		/// OLGruppe: 
		/// </summary>
		/// <value>
		/// Der Wert wird nicht in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt.
		/// Der Wert kann Null sein. Der Wert wird als <see cref="String"/> behandelt und als Standard-Wert, beim Lesen, wird Nothing oder String.Empty zurückgegeben. Alle am Anfang und am Ende stehende Leerzeichen werden abgeschnitten.
		/// Wenn der Wert aktualisiert wird, dann erfolgt die Prüfung erst via Trigger auf dem SQL Server.
		/// </value>
		/// <remarks>Der Wert hat bis zu 50 Zeichen Länge.</remarks>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string OLGruppeValue
		{
			// Read-only counterpart of OLGruppe.
			get { return base.GetString(OLGruppeFieldID); }
		}

		/// <summary>
		/// IstSystem: 
		/// </summary>
		/// <value>Der Wert wird als <see cref="Boolean"/> behandelt und zurückgegeben.</value>
		public bool IstSystem
		{
			get
			{
				// The flag is stored as a 16-bit number. Convert.ToBoolean treats any non-zero
				// value as true, so both -1 and 1 read as true.
				return Convert.ToBoolean(base.GetInt16(IstSystemFieldID));
			}
			set
			{
				// true is written as -1, not 1. A stored 1 is therefore rewritten as -1 the next
				// time the flag is set to true.
				if (value)
				{
					this[IstSystemFieldID] = (short) - 1;
				}
				else
				{
					this[IstSystemFieldID] = (short) 0;
				}
			}
		}

		/// <summary>
		/// Timestamp: 
		/// </summary>
		/// <value>Der Wert wird in die Ressourcen geschrieben und somit nicht an irgendwo angezeigt. Der Wert wird als <see cref="byte[]"/> behandelt und zurückgegeben.</value>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				// Row version bytes kept with the record. The setter exists so a loaded value can
				// be carried back; application code normally leaves it alone.
				return base.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// Tells the generic data layer which record class this is. It must stay in step with the
		/// class name, or loaded rows are mapped to the wrong type.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(EdiVDASchluesselItem); }
		}

		/// <summary>
		/// The FieldID constants are the database column names. Renaming one breaks the column
		/// mapping and every query parameter built from it.
		/// </summary>
		public const string IdFieldID = "Id";
		public const string ParentIdFieldID = "ParentId";
		public const string SchluesselFieldID = "Schluessel";
		public const string SchluesselNrFieldID = "SchluesselNr";
		public const string NameFieldID = "Name";
		public const string BeschreibungFieldID = "Beschreibung";
		public const string EnumValueFieldID = "EnumValue";
		public const string TypeFieldID = "Type";
		public const string RessourceFieldID = "Ressource";
		public const string StringIdFieldID = "StringId";
		public const string OLGruppeFieldID = "OLGruppe";
		public const string IstSystemFieldID = "IstSystem";
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Builds a new record in memory with only the key set and the adapter attached. Nothing is
		/// read from or written to the database here.
		/// </summary>
		public static EdiVDASchluesselItem Create(IEntityAdapter adapter, int id)
		{
			EdiVDASchluesselItem value = new EdiVDASchluesselItem(id);
			value.Adapter = adapter;
			return value;
		}

		/// <summary>
		/// Passes false for uncommittedSnapshot, so the default lookup reads without the
		/// uncommitted snapshot option.
		/// </summary>
		public static EdiVDASchluesselItem Fetch(IEntityAdapter adapter, int id)
		{
			return Fetch(adapter, id, default(bool));
		}

		/// <summary>
		/// Adds a single clause on the Id column, so at most the row with that key is matched.
		/// </summary>
		public static EdiVDASchluesselItem Fetch(IEntityAdapter adapter, int id, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(IdFieldID, id);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Entry point for callers with their own query parameters. Every other Fetch overload ends
		/// here.
		/// </summary>
		public static EdiVDASchluesselItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The result is cast to this class. A null result passes through the cast unchanged.
			return (EdiVDASchluesselItem)adapter.Fetch<EdiVDASchluesselItem>(parameters);
		}

		/// <summary>
		/// Methode löscht die, in der Datenbank, vorhandene Entität.
		/// </summary>
		/// <param name="adapter">Ein <see cref="Renlarex.OfficeLine.Data.IEntityAdapter"/>-Object, welchen die Datenzugriffs-Schnittstelle für die Entität beinhaltet.</param>
		/// <param name="id">Eine <see cref="System.Int32">Long-Int</see>-Variable, welche den Wert für die Property/Eigenschaft Id enthält.</param>
		/// <returns>Gibt True oder False zurück, je nachdem ob der Datensatz von der Datenbank gelöscht wurde oder nicht.</returns>
		public static bool Delete(IEntityAdapter adapter, int id)
		{
			// A key-only record is enough to name the row to delete; the other columns are not
			// needed.
			EdiVDASchluesselItem item = new EdiVDASchluesselItem(id);
			// The outcome is reported through IsSucceeded as true or false.
			return adapter.TryDelete(item).IsSucceeded;
		}


		/// <summary>
		/// For internal use only.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}

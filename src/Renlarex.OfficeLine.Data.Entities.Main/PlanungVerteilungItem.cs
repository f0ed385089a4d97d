namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using Renlarex.OfficeLine.Data;

    /// <summary>
    /// Planning distribution row keyed by seven fields, from Planung through Konto.
    /// </summary>
    [Serializable]
    public class PlanungVerteilungItem : EntityItem
    {
        /// <summary>
        /// Field IDs double as query tokens and indexer keys and must match the column names.
        /// </summary>
        public const string PlanungFieldID = "Planung";
        public const string MandantFieldID = "Mandant";
        public const string JahrFieldID = "Jahr";
        public const string BereichFieldID = "Bereich";
        public const string KstTypFieldID = "KstTyp";
        public const string KstStelleFieldID = "KstStelle";
        public const string KontoFieldID = "Konto";
		public const string VerteilungFieldID = "Verteilung";
		public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Constructor
        /// </summary>
        public PlanungVerteilungItem()
        {
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="planung">Planung</param>
        /// <param name="mandant">Mandant</param>
        /// <param name="jahr">Jahr</param>
        /// <param name="bereich">Bereich</param>
        /// <param name="kstTyp">KstTyp</param>
        /// <param name="kstStelle">KstStelle</param>
        /// <param name="konto">Konto</param>
        public PlanungVerteilungItem(int planung, short mandant, short jahr, short bereich, short kstTyp, string kstStelle, string konto)
        {
            // All seven key fields are set so the item identifies exactly one row for Delete and
            // insert.
            this.Planung = planung;
            this.Mandant = mandant;
            this.Jahr = jahr;
            this.Bereich = bereich;
            this.KstTyp = kstTyp;
            this.KstStelle = kstStelle;
            this.Konto = konto;
        }

        /// <summary>
        /// Copy Constructor
        /// </summary>
        /// <param name="source">Source object to clone</param>
        public PlanungVerteilungItem(PlanungVerteilungItem source)
        {
            this.Clone(source);
        }
		
		public int Planung
		{
			get
			{
				return this.GetInt32(PlanungFieldID);
			}
			set
			{
				this[PlanungFieldID] = value;
			}
		}
		public short Mandant
		{
			get
			{
				return this.GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}
		public short Jahr
		{
			get
			{
				return this.GetInt16(JahrFieldID);
			}
			set
			{
				this[JahrFieldID] = value;
			}
		}
		public short Bereich
		{
			get
			{
				return this.GetInt16(BereichFieldID);
			}
			set
			{
				this[BereichFieldID] = value;
			}
		}
		public short KstTyp
		{
			get
			{
				return this.GetInt16(KstTypFieldID);
			}
			set
			{
				this[KstTypFieldID] = value;
			}
		}
		public string KstStelle
		{
			get
			{
				// KstStelle is part of the key and is read with the non-nullable string getter.
				return this.GetString(KstStelleFieldID);
			}
			set
			{
				this[KstStelleFieldID] = value;
			}
		}
		public string Konto
		{
			get
			{
				// Konto is part of the key and is read with the non-nullable string getter.
				return this.GetString(KontoFieldID);
			}
			set
			{
				this[KontoFieldID] = value;
			}
		}
		public string Verteilung
		{
			get
			{
				// Verteilung is the only nullable data column; VerteilungValue gives the
				// non-nullable read.
				return this.GetNullableString(VerteilungFieldID);
			}
			set
			{
				this[VerteilungFieldID] = value;
			}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string VerteilungValue
		{
			get
			{
				return this.GetString(VerteilungFieldID);
			}
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				// Row version bytes, hidden from binding; keep the value when updating so the
				// adapter can compare it.
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

        /// <summary>
        /// Type of the entity item implementation
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof(PlanungVerteilungItem);
            }
        }

        /// <summary>
        /// Create a new instance of the entity to insert new data
        /// </summary>
		/// <param name="adapter">Entity adapter to retrieve entities</param>
		/// <param name="planung"></param>
		/// <param name="mandant"></param>
		/// <param name="jahr"></param>
		/// <param name="bereich"></param>
		/// <param name="kstTyp"></param>
		/// <param name="kstStelle"></param>
		/// <param name="konto"></param>
		/// <returns>PlanungVerteilungItem</returns>
		public static PlanungVerteilungItem Create(IEntityAdapter adapter, int planung, short mandant, short jahr, short bereich, short kstTyp, string kstStelle, string konto)
		{
			// The item gets the adapter so it can be inserted later; nothing is written here.
			return new PlanungVerteilungItem(planung, mandant, jahr, bereich, kstTyp, kstStelle, konto) { Adapter = adapter };
		}

        /// <summary>
        /// Fetch a new entity via key
        /// </summary>
        /// <param name="adapter">Entity adapter to retrieve entities</param>
		/// <param name="planung"></param>
		/// <param name="mandant"></param>
		/// <param name="jahr"></param>
		/// <param name="bereich"></param>
		/// <param name="kstTyp"></param>
		/// <param name="kstStelle"></param>
		/// <param name="konto"></param>
        /// <returns>PlanungVerteilungItem</returns>
		public static PlanungVerteilungItem Fetch(IEntityAdapter adapter, int planung, short mandant, short jahr, short bereich, short kstTyp, string kstStelle, string konto)
		{
			// Defaults to reading without an uncommitted snapshot.
			return Fetch(adapter, planung, mandant, jahr, bereich, kstTyp, kstStelle, konto, false);
		}

		/// <summary>
		/// Fetch a new entity via key
		/// </summary>
		/// <param name="adapter">Entity adapter to retrieve entities</param>
		/// <param name="planung"></param>
		/// <param name="mandant"></param>
		/// <param name="jahr"></param>
		/// <param name="bereich"></param>
		/// <param name="kstTyp"></param>
		/// <param name="kstStelle"></param>
		/// <param name="konto"></param>
		/// <param name="uncommittedSnapshot">If parent items should be fetched by using an uncommited snapshot</param>
		/// <returns>PlanungVerteilungItem</returns>
		public static PlanungVerteilungItem Fetch(IEntityAdapter adapter, int planung, short mandant, short jahr, short bereich, short kstTyp, string kstStelle, string konto, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// All seven clause parameters must be present so the query matches the full key and
			// yields one item.
			qpl.AddClauseParameter(PlanungVerteilungItem.PlanungFieldID, planung);
			qpl.AddClauseParameter(PlanungVerteilungItem.MandantFieldID, mandant);
			qpl.AddClauseParameter(PlanungVerteilungItem.JahrFieldID, jahr);
			qpl.AddClauseParameter(PlanungVerteilungItem.BereichFieldID, bereich);
			qpl.AddClauseParameter(PlanungVerteilungItem.KstTypFieldID, kstTyp);
			qpl.AddClauseParameter(PlanungVerteilungItem.KstStelleFieldID, kstStelle);
			qpl.AddClauseParameter(PlanungVerteilungItem.KontoFieldID, konto);
			return Fetch(adapter, qpl);
		}

        /// <summary>
        /// Fetch a new entity via query parameters
        /// </summary>
        /// <param name="adapter">Entity adapter to retrieve entities</param>
        /// <param name="parameters">Query parameters to select the data. It's mandatory that the parameters fit exactly the Primary Key of this entity. Also you have to use the FieldIDs as Tokens</param>
        /// <returns>PlanungVerteilungItem</returns>
        public static PlanungVerteilungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<PlanungVerteilungItem>(parameters);
        }

        /// <summary>
        /// Delete the row of PlanungVerteilungItem via key
        /// </summary>
        /// <param name="adapter">Entity adapter to retrieve entities</param>
        /// <param name="planung">Planung</param>
        /// <param name="mandant">Mandant</param>
        /// <param name="jahr">Jahr</param>
        /// <param name="bereich">Bereich</param>
        /// <param name="kstTyp">KstTyp</param>
        /// <param name="kstStelle">KstStelle</param>
        /// <param name="konto">Konto</param>
        /// <returns>true, if deletion was successful; false otherwise</returns>
        public static bool Delete(IEntityAdapter adapter, int planung, short mandant, short jahr, short bereich, short kstTyp, string kstStelle, string konto)
        {
            // A throwaway item carrying only the key identifies the row to delete.
            PlanungVerteilungItem entity = new PlanungVerteilungItem(planung, mandant, jahr, bereich, kstTyp, kstStelle, konto);
            // Returns false instead of throwing when the delete does not succeed.
            return adapter.TryDelete(entity).IsSucceeded;
        }

        /// <summary>
        /// Has no children to update, so the override is empty.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
	}
}

using System;
using System.Text;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.Diagnostics;
using Renlarex.Core.Security;
using Renlarex.Core;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
    /// <summary>	
    /// Represents a data object associated with the VKBelegePositionenChargen 
    /// database table.
    /// </summary>
    [Serializable()]
    public class VKBelegePositionenChargenItem : EntityItem 
    {
    
#region Property name constants
        
        public const string BelPosIDFieldID = "BelPosID";

        public const string BelPosStIDFieldID = "BelPosStID";

        public const string PlatzIDFieldID = "PlatzID";

        public const string ChargeFieldID = "Charge";

        public const string MandantFieldID = "Mandant";

        public const string BestandsIDFieldID = "BestandsID";

        public const string MengeFieldID = "Menge";

        public const string KZBestandBuchenFieldID = "KZBestandBuchen";

        public const string MengeLPGebuchtFieldID = "MengeLPGebucht";

        public const string TimestampFieldID = "Timestamp";
        
#endregion
    
        /// <summary>
        /// Constructor taking the column values as initial values, as defined by the primary key
        /// </summary>
        /// <param name="belPosID">Initial value for BelPosID.</param>
        /// <param name="belPosStID">Initial value for BelPosStID.</param>
        /// <param name="platzID">Initial value for PlatzID.</param>
        /// <param name="charge">Initial value for Charge.</param>
        /// <param name="mandant">Initial value for Mandant.</param>
        /// <param name="bestandsID">Initial value for BestandsID.</param>
        public VKBelegePositionenChargenItem(int belPosID, int belPosStID, int platzID, string charge, short mandant, int bestandsID) : base() 
        {
            this.BelPosID = belPosID;
            this.BelPosStID = belPosStID;
            this.PlatzID = platzID;
            this.Charge = charge;
            this.Mandant = mandant;
            this.BestandsID = bestandsID;
        }

        /// <summary>
        /// Default constructor.
        /// </summary>
        public VKBelegePositionenChargenItem() : base() 
        {
        }

        /// <summary>
        /// Copy constructor, creates a copy of the source.
        /// </summary>
        /// <param name="source">The source to make a copy of.</param>
        public VKBelegePositionenChargenItem(VKBelegePositionenChargenItem source) : base() 
        {
            this.Clone(source);
        }

        #region Persistent properties

        /// <summary>Position ID</summary>
        public int BelPosID 
        {
            get
            {
                return this.GetInt32(VKBelegePositionenChargenItem.BelPosIDFieldID);
            }
            set
            {
                this[VKBelegePositionenChargenItem.BelPosIDFieldID] = value;
            }
        }

        /// <summary>St-ID</summary>
        public int BelPosStID 
        {
            get
            {
                return this.GetInt32(VKBelegePositionenChargenItem.BelPosStIDFieldID);
            }
            set
            {
                this[VKBelegePositionenChargenItem.BelPosStIDFieldID] = value;
            }
        }

        /// <summary>Platz-ID</summary>
        public int PlatzID 
        {
            get
            {
                return this.GetInt32(VKBelegePositionenChargenItem.PlatzIDFieldID);
            }
            set
            {
                this[VKBelegePositionenChargenItem.PlatzIDFieldID] = value;
            }
        }

        /// <summary>Charge</summary>
        public string Charge 
        {
            get
            {
                return this.GetString(VKBelegePositionenChargenItem.ChargeFieldID);
            }
            set
            {
                this[VKBelegePositionenChargenItem.ChargeFieldID] = value;
            }
        }

        /// <summary>Mandant</summary>
        public short Mandant 
        {
            get
            {
                return this.GetInt16(VKBelegePositionenChargenItem.MandantFieldID);
            }
            set
            {
                this[VKBelegePositionenChargenItem.MandantFieldID] = value;
            }
        }

        /// <summary>Bestands-ID</summary>
        public int BestandsID 
        {
            get
            {
                return this.GetInt32(VKBelegePositionenChargenItem.BestandsIDFieldID);
            }
            set
            {
                this[VKBelegePositionenChargenItem.BestandsIDFieldID] = value;
            }
        }

        /// <summary>Menge der Charge auf dem Platz</summary>
        public decimal? Menge 
        {
            get
            {
                return this.GetNullableDecimal(VKBelegePositionenChargenItem.MengeFieldID);
            }
            set
            {
                this[VKBelegePositionenChargenItem.MengeFieldID] = value;
            }
        }

        [HiddenForDataBinding(),System.ComponentModel.Browsable(false)]
        public decimal MengeValue 
        {
            get
            {
                return this.GetDecimal(VKBelegePositionenChargenItem.MengeFieldID);
            }
        }

        /// <summary>Bestand buchen [-1]ja/[0]nein</summary>
        public bool KZBestandBuchen 
        {
            get
            {
                return Convert.ToBoolean(this.GetInt16(VKBelegePositionenChargenItem.KZBestandBuchenFieldID));
            }
            set
            {
                if (value)
                {
                    this[VKBelegePositionenChargenItem.KZBestandBuchenFieldID] = (short)-1;						
                }
                else
                {
                    this[VKBelegePositionenChargenItem.KZBestandBuchenFieldID] = (short)0;
                }
            }
        }

        /// <summary>Bereits zugeordnete Menge</summary>
        public decimal? MengeLPGebucht 
        {
            get
            {
                return this.GetNullableDecimal(VKBelegePositionenChargenItem.MengeLPGebuchtFieldID);
            }
            set
            {
                this[VKBelegePositionenChargenItem.MengeLPGebuchtFieldID] = value;
            }
        }

        [HiddenForDataBinding(),System.ComponentModel.Browsable(false)]
        public decimal MengeLPGebuchtValue 
        {
            get
            {
                return this.GetDecimal(VKBelegePositionenChargenItem.MengeLPGebuchtFieldID);
            }
        }

        /// <summary>Change timestamp</summary>
        [HiddenForDataBinding(),System.ComponentModel.Browsable(false)]
        public byte[] Timestamp 
        {
            get
            {
                return this.GetBytes(VKBelegePositionenChargenItem.TimestampFieldID);
            }
            set
            {
                this[VKBelegePositionenChargenItem.TimestampFieldID] = value;
            }
        }
        #endregion

        /// <summary>
        /// Returns the type of this item.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof(VKBelegePositionenChargenItem);
            }
        }


        #region Static create methods

        /// <summary>
        /// Creates a new data row in the database table using the provided data access object and primary key values.
        /// </summary>
        /// <param name="adapter">The data access object.</param>
        /// <param name="belPosID">Initial value for BelPosID.</param>
        /// <param name="belPosStID">Initial value for BelPosStID.</param>
        /// <param name="platzID">Initial value for PlatzID.</param>
        /// <param name="charge">Initial value for Charge.</param>
        /// <param name="mandant">Initial value for Mandant.</param>
        /// <param name="bestandsID">Initial value for BestandsID.</param>
        /// <returns>The newly created data object.</returns>
        public static VKBelegePositionenChargenItem Create(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, string charge, short mandant, int bestandsID) 
        {
            VKBelegePositionenChargenItem created = new VKBelegePositionenChargenItem(belPosID, belPosStID, platzID, charge, mandant, bestandsID);
            created.Adapter = adapter;

            return created;
        }

        #endregion Static create methods

        #region Static fetch methods

        /// <summary>
        /// Fetches an existing item from the database using the provided data access objects and primary key values.
        /// </summary>
        /// <param name="adapter">The data access object.</param>
        /// <param name="belPosID">Filter criteria.</param>
        /// <param name="belPosStID">Filter criteria.</param>
        /// <param name="platzID">Filter criteria.</param>
        /// <param name="charge">Filter criteria.</param>
        /// <param name="mandant">Filter criteria.</param>
        /// <param name="bestandsID">Filter criteria.</param>
        /// <returns>The requested data object or null if none found.</returns>
        public static VKBelegePositionenChargenItem Fetch(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, string charge, short mandant, int bestandsID) 
        {
            return VKBelegePositionenChargenItem.Fetch(adapter, belPosID, belPosStID, platzID, charge, mandant, bestandsID, false);
        }


        /// <summary>
        /// Fetches an existing data row from the database using the provided data access object and primary key values.
        /// </summary>
        /// <param name="adapter">The data access object.</param>
        /// <param name="belPosID">Filter criteria.</param>
        /// <param name="belPosStID">Filter criteria.</param>
        /// <param name="platzID">Filter criteria.</param>
        /// <param name="charge">Filter criteria.</param>
        /// <param name="mandant">Filter criteria.</param>
        /// <param name="bestandsID">Filter criteria.</param>
        /// <param name="uncommittedSnapshot">True if the underlying SQL query 
        /// should be performed using the WITH NOLOCK hint.. </param>
        /// <returns>The requested data object or null if none found.</returns>
        public static VKBelegePositionenChargenItem Fetch(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, string charge, short mandant, int bestandsID, bool uncommittedSnapshot) 
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            
            parameters.AddClauseParameter(VKBelegePositionenChargenItem.BelPosIDFieldID, belPosID);
            parameters.AddClauseParameter(VKBelegePositionenChargenItem.BelPosStIDFieldID, belPosStID);
            parameters.AddClauseParameter(VKBelegePositionenChargenItem.PlatzIDFieldID, platzID);
            parameters.AddClauseParameter(VKBelegePositionenChargenItem.ChargeFieldID, charge);
            parameters.AddClauseParameter(VKBelegePositionenChargenItem.MandantFieldID, mandant);
            parameters.AddClauseParameter(VKBelegePositionenChargenItem.BestandsIDFieldID, bestandsID);
            

            return VKBelegePositionenChargenItem.Fetch(adapter, parameters);
        }

        
        /// <summary>
        /// Fetches an exisiting data object from the database using the provided data access objects and query parameters.
        /// </summary>
        /// <param name="adapter">The data access object.</param>
        /// <param name="parameters">Collection containing the individual query restrictions for the 
        /// individual columns of the data object's DataTable table.</param>
        /// <returns>The requested data object or null if none found.</returns>
        public static VKBelegePositionenChargenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
        {
            return adapter.Fetch<VKBelegePositionenChargenItem>(parameters);
        }

        #endregion Static fetch methods
        
        #region Static delete methods
		
        /// <summary>
        /// Deletes the specified item from the database using the provided data access objects and primary key values.
        /// </summary>
        /// <param name="adapter">The data access object.</param>
        /// <param name="belPosID">Filter criteria.</param>
        /// <param name="belPosStID">Filter criteria.</param>
        /// <param name="platzID">Filter criteria.</param>
        /// <param name="charge">Filter criteria.</param>
        /// <param name="mandant">Filter criteria.</param>
        /// <param name="bestandsID">Filter criteria.</param>
        /// True if delete was successful, false otherwise.
public static bool Delete(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, string charge, short mandant, int bestandsID) 
        {
            VKBelegePositionenChargenItem item = new VKBelegePositionenChargenItem(belPosID, belPosStID, platzID, charge, mandant, bestandsID);
            return adapter.TryDelete(item).IsSucceeded;
        }

        #endregion Static delete methods

        
        #region Data access methods
      
        protected override void UpdateConstrainedData(IEntityItem childEntity) 
        {
        }
     
#endregion data access methods
    }
}

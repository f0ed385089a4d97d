using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Setting value per property, user, company and partner; all four make up the key.
	/// </summary>
	[Serializable]
	public class MandantenBenutzerItem : EntityItem
	{    
		public const string EigenschaftFieldID = "Eigenschaft";
		public const string UserNameFieldID = "UserName";
		public const string MandantFieldID = "Mandant";
		public const string PartnerIdFieldID = "PartnerId";
		public const string WertFieldID = "Wert";
		public const string TypFieldID = "Typ";
		public const string TimestampFieldID = "Timestamp";

		#region Constructors

		public MandantenBenutzerItem()
			: base()
		{   
		}

		/// <summary>
		/// All four key parts are set, so Create, Fetch and Delete always address exactly one
		/// setting.
		/// </summary>
		public MandantenBenutzerItem(int eigenschaft, string userName, short mandant, string partnerId)
		{
			Eigenschaft = eigenschaft;
			UserName = userName;
			Mandant = mandant;
			PartnerId = partnerId;
		}

		public MandantenBenutzerItem(MandantenBenutzerItem source)
		{
			base.Clone(source);
		}

		#endregion

		#region EntityItem Members

		/// <summary>
		/// Key 1 table: User X Version
		/// </summary>
		public int Eigenschaft
		{
			get { return GetInt32(EigenschaftFieldID); }
			set { this[EigenschaftFieldID] = value; }
		}

		/// <summary>
		/// Key 2 table: User X Version
		/// </summary>
		public string UserName
		{
			get { return GetString(UserNameFieldID); }
			set { this[UserNameFieldID] = value; }
		}

		/// <summary>
		/// Key 3 table: User X Version
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Key 4 table: User X Version
		/// </summary>
		public string PartnerId
		{
			// Key part read as a non-nullable string, so it must be given even where no partner
			// applies.
			get { return GetString(PartnerIdFieldID); }
			set { this[PartnerIdFieldID] = value; }
		}

		public string Wert
		{
			// The value is stored as a string; Typ describes it, but no conversion is done here.
			get { return GetNullableString(WertFieldID); }
			set { this[WertFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public string WertValue
		{
			get { return GetString(WertFieldID); }
		}

		/// <summary>
		/// key to table: User Version
		/// </summary>
		public short? Typ
		{
			get { return GetNullableInt16(TypFieldID); }
			set { this[TypFieldID] = value; }
		}

		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public short TypValue
		{
			get { return GetInt16(TypFieldID); }
		}

		/// <summary>
		/// Datenabgleich.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region IEntityItem Members

		public override Type EntityType
		{
			get { return typeof(MandantenBenutzerItem); }
		}

		/// <summary>
		/// Überladene CreateItem Methode.
		/// </summary>
		/// Dieser Code wurde generiert. Änderungen können zu einer falschen Funktionsweise führen.
		public static MandantenBenutzerItem Create(IEntityAdapter adapter, int eigenschaft, string userName, short mandant, string partnerId)
		{
			return new MandantenBenutzerItem(eigenschaft, userName, mandant, partnerId) {Adapter = adapter};
		}

		/// <summary>
		/// Überladene FetchItem Methode.
		/// </summary>
		/// Dieser Code wurde generiert. Änderungen können zu einer falschen Funktionsweise führen.
		public static MandantenBenutzerItem Fetch(IEntityAdapter adapter, int eigenschaft, string userName, short mandant, string partnerId)
		{
			// Defaults to a committed read.
			return Fetch(adapter, eigenschaft, userName, mandant, partnerId, false);
		}

		/// <summary>
		/// Überladene FetchItem Methode.
		/// </summary>
		/// Dieser Code wurde generiert. Änderungen können zu einer falschen Funktionsweise führen.
		public static MandantenBenutzerItem Fetch(IEntityAdapter adapter, int eigenschaft, string userName, short mandant, string partnerId, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList {UncommittedSnapshot = uncommittedSnapshot};
			// Clause order follows the key order Eigenschaft, UserName, Mandant, PartnerId.
			parameters.AddClauseParameter(EigenschaftFieldID, eigenschaft);
			parameters.AddClauseParameter(UserNameFieldID, userName);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(PartnerIdFieldID, partnerId);
			return Fetch(adapter, parameters);
		}

		/// <param name="adapter">IEntityAdapter.</param>
		/// <param name="parameters">QueryParameterList.</param>
		/// <returns>MandantenBenutzerItem.</returns>
		public static MandantenBenutzerItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<MandantenBenutzerItem>(parameters);
		}

		/// <summary>
		/// Überladene Delete Methode.
		/// </summary>
		/// Dieser Code wurde generiert. Änderungen können zu einer falschen Funktionsweise führen.
		public static bool Delete(IEntityAdapter adapter, int eigenschaft, string userName, short mandant, string partnerId)
		{
			// A key-only item; missing any key part would point the delete at a different row.
			var item = new MandantenBenutzerItem(eigenschaft, userName, mandant, partnerId);
			// Returns false rather than throwing.
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion
    
		#region EntityItem Members

		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
        
		#endregion
	}
}

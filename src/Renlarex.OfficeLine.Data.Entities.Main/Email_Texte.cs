using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// E-mail text template keyed by Benutzer, Sprache, Belegart and Mandant, so each user can keep
	/// one template per language and document type within a company.
	/// </summary>
	[Serializable()]
	public class EmailTexteItem: EntityItem
	{
		#region Public Fields
		
		/// <summary>
		/// These IDs double as clause and predicate names in the fetch and search methods below.
		/// </summary>
		public const string BenutzerFieldID = "Benutzer";
		public const string SpracheFieldID = "Sprache";
		public const string BelegartFieldID = "Belegart";
		public const string MandantFieldID = "Mandant";
		public const string EMailAnspracheFieldID = "EMailAnsprache";
		public const string EMailTextFieldID = "EMailText";
		public const string EMailSignaturFieldID = "EMailSignatur";
		public const string EMailSignaturHTMLFieldID = "EMailSignaturHTML";
		public const string EMailSignaturRTFFieldID = "EMailSignaturRTF";
		public const string EMailBetreffFieldID = "EMailBetreff";
		public const string EMailTextHTMLFieldID = "EMailTextHTML";
		public const string EMailAnFieldID = "EMailAn";
		public const string EMailCcFieldID = "EMailCc";
		public const string EMailBccFieldID = "EMailBcc";
		public const string EMailAntwortenAnFieldID = "EMailAntwortenAn";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		#region Constructors	
		public EmailTexteItem()
			: base()
		{
		}
		/// <summary>
		/// Sets only the four key fields; the text, signature and address fields start unset.
		/// </summary>
		public EmailTexteItem(string benutzer, string sprache, int belegart, short mandant)
		{
			this.Benutzer = benutzer;
			this.Sprache = sprache;
			this.Belegart = belegart;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Copies field values from source through Clone.
		/// </summary>
		public EmailTexteItem(EmailTexteItem source)
		{
			this.Clone(source);
		}
		#endregion
		#region Public Properties
		public string Benutzer
		{
			get { return GetString(BenutzerFieldID); }
			set { this[BenutzerFieldID] = value; }
		}
		public string Sprache
		{
			get { return GetString(SpracheFieldID); }
			set { this[SpracheFieldID] = value; }
		}
		public int Belegart
		{
			get { return GetInt32(BelegartFieldID); }
			set { this[BelegartFieldID] = value; }
		}
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		/// <summary>
		/// Every template text field is nullable; the matching Value property reads it through
		/// GetString for callers needing a plain string.
		/// </summary>
		public string EMailAnsprache
		{
			get { return GetNullableString(EMailAnspracheFieldID); }
			set { this[EMailAnspracheFieldID] = value; }
		}
		/// <summary>
		/// Hidden from data binding and property grids so only the nullable form appears in bound
		/// views.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string EMailAnspracheValue
		{
			get { return GetString(EMailAnspracheFieldID); }
		}
		public string EMailText
		{
			get { return GetNullableString(EMailTextFieldID); }
			set { this[EMailTextFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string EMailTextValue
		{
			get { return GetString(EMailTextFieldID); }
		}
		public string EMailSignatur
		{
			get { return GetNullableString(EMailSignaturFieldID); }
			set { this[EMailSignaturFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string EMailSignaturValue
		{
			get { return GetString(EMailSignaturFieldID); }
		}
		/// <summary>
		/// Signature is stored separately as plain text, HTML and RTF; each variant is set on its
		/// own and none is derived from another.
		/// </summary>
		public string EMailSignaturHTML
		{
			get { return GetNullableString(EMailSignaturHTMLFieldID); }
			set { this[EMailSignaturHTMLFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string EMailSignaturHTMLValue
		{
			get { return GetString(EMailSignaturHTMLFieldID); }
		}
		public string EMailSignaturRTF
		{
			get { return GetNullableString(EMailSignaturRTFFieldID); }
			set { this[EMailSignaturRTFFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string EMailSignaturRTFValue
		{
			get { return GetString(EMailSignaturRTFFieldID); }
		}
		public string EMailBetreff
		{
			get { return GetNullableString(EMailBetreffFieldID); }
			set { this[EMailBetreffFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string EMailBetreffValue
		{
			get { return GetString(EMailBetreffFieldID); }
		}
		public string EMailTextHTML
		{
			get { return GetNullableString(EMailTextHTMLFieldID); }
			set { this[EMailTextHTMLFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string EMailTextHTMLValue
		{
			get { return GetString(EMailTextHTMLFieldID); }
		}
		/// <summary>
		/// Recipient fields are stored as free strings; no address format is enforced here.
		/// </summary>
		public string EMailAn
		{
			get { return GetNullableString(EMailAnFieldID); }
			set { this[EMailAnFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string EMailAnValue
		{
			get { return GetString(EMailAnFieldID); }
		}
		public string EMailCc
		{
			get { return GetNullableString(EMailCcFieldID); }
			set { this[EMailCcFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string EMailCcValue
		{
			get { return GetString(EMailCcFieldID); }
		}
		public string EMailBcc
		{
			get { return GetNullableString(EMailBccFieldID); }
			set { this[EMailBccFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string EMailBccValue
		{
			get { return GetString(EMailBccFieldID); }
		}
		public string EMailAntwortenAn
		{
			get { return GetNullableString(EMailAntwortenAnFieldID); }
			set { this[EMailAntwortenAnFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string EMailAntwortenAnValue
		{
			get { return GetString(EMailAntwortenAnFieldID); }
		}
		/// <summary>
		/// Row version maintained by the adapter, hidden from binding.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion
		#region EntityItem Public Overrides
		public override Type EntityType
		{
			get { return typeof(EmailTexteItem); }
		}
		#endregion
		#region Factory Methods
		/// <summary>
		/// Factory method to create a new <see cref="EmailTexteItem">Email Texte Item</see>.
		/// </summary>
		/// <param name="adapter">The adapter to use to create the entity.</param>
		/// <param name="benutzer">The value of the Benutzer property.</param>
		/// <param name="sprache">The value of the Sprache property.</param>
		/// <param name="belegart">The value of the Belegart property.</param>
		/// <param name="mandant">The value of the Mandant property.</param>
		public static EmailTexteItem Create(IEntityAdapter adapter, string benutzer, string sprache, int belegart, short mandant)
		{
			// Only the created item gets the adapter; constructor-built items carry none.
			return new EmailTexteItem(benutzer, sprache, belegart, mandant) { Adapter = adapter };
		}
		/// <summary>
		/// Factory method to fetch an existing <see cref="EmailTexteItem">Email Texte (readonly)</see>.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="benutzer">The value of the Benutzer of the Item to fetch.</param>
		/// <param name="sprache">The value of the Sprache of the Item to fetch.</param>
		/// <param name="belegart">The value of the Belegart of the Item to fetch.</param>
		/// <param name="mandant">The value of the Mandant of the Item to fetch.</param>
		public static EmailTexteItem Fetch(IEntityAdapter adapter, string benutzer, string sprache, int belegart, short mandant)
		{
			// Defaults to committed reads only.
			return Fetch(adapter, benutzer, sprache, belegart, mandant, false);
		}
	
		/// <summary>
		/// Factory method to fetch an existing <see cref="EmailTexteItem">Email Texte (readonly)</see> options to read uncommited data.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="benutzer">The value of the Benutzer of the Item to fetch.</param>
		/// <param name="sprache">The value of the Sprache of the Item to fetch.</param>
		/// <param name="belegart">The value of the Belegart of the Item to fetch.</param>
		/// <param name="mandant">The value of the Mandant of the Item to fetch.</param>
		/// <param name="uncommittedSnapshot">Indicates whether uncommitted data can be read from other transactions (true) or not (false).</param>
		public static EmailTexteItem Fetch(IEntityAdapter adapter, string benutzer, string sprache, int belegart, short mandant, bool uncommittedSnapshot)
		{
			// All four key parts must be supplied; Belegart is an int while Mandant is a short,
			// matching the property types.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(EmailTexteItem.BenutzerFieldID, benutzer);
			parameters.AddClauseParameter(EmailTexteItem.SpracheFieldID, sprache);
			parameters.AddClauseParameter(EmailTexteItem.BelegartFieldID, belegart);
			parameters.AddClauseParameter(EmailTexteItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Factory method to fetch an existing <see cref="EmailTexteItem">Email Texte</see>.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="parameters">The parameters to use to build the fetch query.</param>
		public static EmailTexteItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EmailTexteItem>(parameters);
		}
		/// <summary>
		/// Factory method to delete an existing <see cref="EmailTexteItem">Email Texte</see>.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="benutzer">The value of the Benutzer of the Item to delete.</param>
		/// <param name="sprache">The value of the Sprache of the Item to delete.</param>
		/// <param name="belegart">The value of the Belegart of the Item to delete.</param>
		/// <param name="mandant">The value of the Mandant of the Item to delete.</param>
		public static bool Delete(IEntityAdapter adapter, string benutzer, string sprache, int belegart, short mandant)
		{
			// Deletion needs only the key, so a fresh key-only item is passed; returns false when
			// TryDelete does not succeed.
			EmailTexteItem item = new EmailTexteItem(benutzer, sprache, belegart, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion Factory Methods
		/// <summary>
		/// No dependent child data for this entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
	/// <summary>
	/// Collection of all templates for one company across users, languages and document types.
	/// </summary>
	[Serializable()]
	public class EmailTexteSet : EntitySet<EmailTexteItem>
	{		
		public EmailTexteSet()
		{}
		#region EntityItem Public Overrides
		public override Type EntityType
		{
			get { return typeof(EmailTexteItem); }
		}
		#endregion
		#region Factory Methods
		/// <summary>
		/// Factory method to fetch a set of <see cref="EmailTexteSet">Email Texte</see>.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="mandant">The value of the Mandant of the Item to fetch.</param>
		public static EmailTexteSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
	
		/// <summary>
		/// Factory method to fetch a set of <see cref="EmailTexteSet">Email Texte</see> options to read uncommited data.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="mandant">The value of the Mandant of the Item to fetch.</param>
		/// <param name="uncommittedSnapshot">Indicates whether uncommitted data can be read from other transactions (true) or not (false).</param>
		public static EmailTexteSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters by Mandant only, so templates of every user are included.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		/// <summary>
		/// Factory method to fetch a subset of <see cref="EmailTexteSet">Email Texte</see>.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the item.</param>
		/// <param name="parameters">The parameters to use to build the fetch query.</param>
		public static EmailTexteSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EmailTexteSet>(parameters);
		}
		#endregion
		/// <summary>
		/// Finds a specific <see cref="EmailTexteItem">EmailTexteItem</see> in the <see cref="EmailTexteSet">Email Texte</see>.
		/// </summary>
		/// <param name="benutzer">The value of the Benutzer of the Item to fetch.</param>
		/// <param name="sprache">The value of the Sprache of the Item to fetch.</param>
		/// <param name="belegart">The value of the Belegart of the Item to fetch.</param>
		/// <param name="mandant">The value of the Mandant of the Item to fetch.</param>
		public EmailTexteItem FindItem(string benutzer, string sprache, int belegart, short mandant)
		{
			// In-memory search over the loaded set; all four key values must match, and the first
			// match from FindFirst is returned.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("Benutzer", benutzer);
			predicates.AddEquals("Sprache", sprache);
			predicates.AddEquals("Belegart", belegart);
			predicates.AddEquals("Mandant", mandant);
			return FindFirst(predicates);
		}
	}
}

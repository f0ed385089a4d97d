using System;
using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
	#region DataTypeIndexedInfo

	/// <summary>
	/// Beschreibt die Eigenschaften einer Aufzählungsfeldkonstante
	/// </summary>
	[Serializable]
	[MetadataType]
	public class DataTypeIndexedInfo : MetadataElement
	{
		/// <summary>
		/// The Index code is the key of a constant; Value is only its display text.
		/// </summary>
		private static readonly string[] _keyElements = new[] { "Index" };

		#region Konstruktoren

		/// <summary>
		/// Initialisiert die <see cref="DataTypeIndexedInfo"/> Klasse.
		/// </summary>
		public DataTypeIndexedInfo() : this(0, 0)
		{
		}

		/// <summary>
		/// Initialisiert die <see cref="DataTypeIndexedInfo"/> Klasse mit den übergebenen Daten. 
		/// </summary>
		/// <param name="capacity">Legt die Kapazität fest</param>
		/// <param name="childrenCapacity">Legt die Kapazität der Kindelemente fest</param>
		public DataTypeIndexedInfo(int capacity, int childrenCapacity)
			: base(capacity, childrenCapacity)
		{
			SetKeyElements(_keyElements);
		}

		/// <summary>
		/// Initialisiert die <see cref="DataTypeIndexedInfo"/> Klasse mit den übergebenen Daten. 
		/// </summary>
		/// <param name="element">Instanz von IDataContainerElement</param>
		public DataTypeIndexedInfo(IDataContainerElement element) : base(element)
		{
			SetKeyElements(_keyElements);
		}

		/// <summary>
		/// Initialisiert die <see cref="DataTypeIndexedInfo"/> Klasse mit den übergebenen Daten. 
		/// </summary>
		/// <param name="index">Code dieser Konstante</param>
		/// <param name="value">Anzeigetext dieser Konstante</param>
		public DataTypeIndexedInfo(string index, string value)
            : this()
		{
			Index = index;
			Value = value;
		}

        /// <summary>
        /// Initialisiert die <see cref="DataTypeIndexedInfo"/> Klasse mit den übergebenen Daten. 
        /// </summary>
        /// <param name="index">Code dieser Konstante</param>
        /// <param name="value">Anzeigetext dieser Konstante</param>
        public DataTypeIndexedInfo(string index, string value, StringResource reference)
            : this()
        {
            // The reference is checked before any property is set, so a null argument leaves no
            // half-filled instance behind.
            if (reference == null)
                throw new ArgumentNullException("reference");

            Index = index;
            Value = value;
            // The reference fields are copied as flat values as well as being kept as a child, so
            // they stay available to validation and serialization as plain properties.
            ReferencePartnerId = reference.PartnerId;
            ReferencePackageId = reference.PackageId;
            ReferenceName = reference.Name;
            ReferenceId = reference.Id;
            Reference = reference;
        }

		#endregion

		#region Eigenschaften

		#region Basic Properties

		/// <summary>
		/// Gibt den eindeutigen Code dieser Konstante wieder
		/// </summary>
		[MetadataProperty]
		public string Index
		{
			get { return GetValue<string>("Index"); }
			set
			{
				this["Index"] = value;
				OnKeyChanged();
			}
		}

		/// <summary>
		/// Gibt den Anzeigetext dieser Konstante wieder
		/// </summary>
		[MetadataProperty]
		public string Value
		{
			get { return GetValue<string>("Value"); }
			set { this["Value"] = value; }
		}

        /// <summary>
        /// Gibt die PartnerId des Pakets an, in dem die verwendete Zeichenkette ihre Gültigkeit hat.
        /// </summary>
        [MetadataProperty]
        public string ReferencePartnerId
        {
            get { return GetValue<string>("ReferencePartnerId"); }
            set { this["ReferencePartnerId"] = value; }
        }

        /// <summary>
        /// Gibt die ID des Pakets an, in dem die verwendete Zeichenkette ihre Gültigkeit hat.
        /// </summary>
        [MetadataProperty]
        public string ReferencePackageId
        {
            get { return GetValue<string>("ReferencePackageId"); }
            set { this["ReferencePackageId"] = value; }
        }

        /// <summary>
        /// Name der Zeichenkette
        /// </summary>
        [MetadataProperty]
        public string ReferenceName
        {
            get { return GetValue<string>("ReferenceName"); }
            set { this["ReferenceName"] = value; }
        }

        /// <summary>
        /// ID der Zeichenkette
        /// </summary>
        [MetadataProperty]
        public int ReferenceId
        {
            get { return GetValue<int>("ReferenceId"); }
            set { this["ReferenceId"] = value; }
        }

        /// <summary>
        /// Gibt die verweiste Zeichenkette an.
        /// </summary>
        public StringResource Reference
        {
            get { return GetChild<StringResource>("Reference"); }
            set { SetChild(value, "Reference"); }
        }

        #endregion

        #region Extended Properties

        /// <summary>
        /// Gibt an, ob die Konstante erweitert werden darf
        /// </summary>
        public bool IsExtensible
        {
            get { return GetValue<bool>("IsExtensible"); }
            set { this["IsExtensible"] = value; }
        }

		#endregion

		#endregion

		#region 'Methoden

		/// <summary>
		/// Kontrolliert, ob alle Eigenschaften gesetzt und valide sind. Im Fehlerfall wird eine ValidationException ausgelöst. 
		/// </summary>
		public override void Validate()
		{
			// Index is not validated here, so a constant with a null or overlong Index still
			// passes Validate.
			Validate("Value");
		    Validate("ReferencePartnerId");
		    Validate("ReferencePackageId");
		    Validate("ReferenceName");
		}

		/// <summary>
		/// Kontrolliert, ob alle Eigenschaften gesetzt und valide sind. Im Fehlerfall  wird eine SortedList mit Validierungsfehlern zurückgegeben.
		/// </summary>
		/// <returns>Rückgabe der Liste mit den Fehlern (Kann leer sein, falls das Fehlerlisten-Flag nicht gesetzt ist; im Fehlerfall enthält die Liste mindestens einen Eintrag)</returns>
		public override SortedList<string, ValidationException> EvalValidate()
		{
			SortedList<string, ValidationException> result = base.EvalValidate();

			EvalValidate(result, "Value");
            EvalValidate(result, "ReferencePartnerId");
            EvalValidate(result, "ReferencePackageId");
            EvalValidate(result, "ReferenceName");
		    
            return result;
		}

		/// <summary>
		/// Überprüft, ob eine bestimmte Eigenschaft korrekt gesetzt ist. Im Fehlerfall wird eine ValidationException ausgelöst
		/// </summary>
		/// <param name="propertyName">Name der Eigenschaft, die überprüft werden soll</param>
		public override void Validate(string propertyName)
		{
			// Value may be null and is only limited to 255 characters, whereas the reference
			// partner and package ids are required and limited to 10 and 20 characters.
			base.Validate(propertyName);

			switch (propertyName)
			{
				case "Value":
					ValidationHelper.StringLengthValidation(propertyName, Value, 255);
					break;
                case "ReferencePartnerId":
                    ValidationHelper.NullValidation(propertyName, ReferencePartnerId);
                    ValidationHelper.StringLengthValidation(propertyName, ReferencePartnerId, 10);
                    break;
                case "ReferencePackageId":
                    ValidationHelper.NullValidation(propertyName, ReferencePackageId);
                    ValidationHelper.StringLengthValidation(propertyName, ReferencePackageId, 20);
                    break;
                case "ReferenceName":
                    // The true flag passed to ValidateName is also passed for OrderField names.
                    ValidationHelper.ValidateName(propertyName, ReferenceName, true);
                    break;
			}
		}

		/// <summary>
		/// Format der Zeichenfolgendarstellung.
		/// </summary>
		/// <returns>Zeichenfolgendarstellung</returns>
		public override string ToString()
		{
			return string.Format("DataTypeIndexedInfo: Index={0}, Value={1}", Index, Value);
		}

		#endregion
	}

	#endregion

	#region DataTypeIndexedInfos

	/// <summary>
	/// Sammlung von Aufzählungsfeldkonstanten
	/// </summary>
	[Serializable]
	public class DataTypeIndexedInfos : DataContainerSet<DataTypeIndexedInfo>
	{
		/// <summary>
		/// Initialisiert die <see cref="DataTypeIndexedInfos"/> Klasse.
		/// </summary>
		public DataTypeIndexedInfos()
		{
		}

		/// <summary>
		/// Initialisiert die <see cref="DataTypeIndexedInfos"/> Klasse mit den angegebenen Daten.
		/// </summary>
		/// <param name="element">Instanz von IDataContainerElement</param>
		public DataTypeIndexedInfos(IDataContainerElement element) : base(element)
		{
		}

		/// <summary>
		/// Format der Zeichenfolgendarstellung.
		/// </summary>
		/// <returns>Zeichenfolgendarstellung</returns>
		public override string ToString()
		{
			return string.Format("DataTypeIndexedInfos: Count={0}", Count);
		}
	}
	#endregion
}

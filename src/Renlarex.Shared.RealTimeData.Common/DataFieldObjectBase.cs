/*
 * Describes one data field as named values held by the base container: most properties read
 * through GetValue and write through the indexer, while ValueList and AfterChange are child
 * objects reached through GetChild and SetChild. The value-seeding constructor sets starting
 * values for seven entries, including DataType as String. Validate() checks a fixed list of
 * property names in order and stops at the first exception. EvalValidate starts from the base
 * result list and passes that same list on for each property name. Both feed Validate(string),
 * where DataType decides which reference, key-field, formatting and value checks apply, so
 * changing DataType can change which other properties pass.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;
using Renlarex.Shared.RealTimeData.Common.Utilities;

namespace Renlarex.Shared.RealTimeData.Common
{
	/// <summary>
	/// Klasse DataFieldObjectBase.
	/// </summary>
	[ Serializable ]
	[ MetadataType ]
    public class DataFieldObjectBase : FieldElement
    {
    	/// <summary>
    	/// Added to the caller's capacity in the two-int constructor, so the base container gets
    	/// room for these defaults on top of the caller's own values.
    	/// </summary>
    	private const int DefaultValuesCount = 8;
    	

    	/// <summary>
		/// Konstruktor
		/// </summary>
		public DataFieldObjectBase() : this( 0, 0 ) { }

		/// <summary>
		/// Konstruktor
		/// </summary>
		/// <param name="capacity">Capacity der DataValuesList für eigene Werte.</param>
		/// <param name="childrenCapacity">Capacity der DataContainerSet für Kindelemente.</param>
		public DataFieldObjectBase( int capacity, int childrenCapacity ) : 
			base( capacity + DefaultValuesCount, childrenCapacity ) 
		{
			// Runs after the base constructor. The parameterless constructor comes here too, but
			// the container constructor does not, so that path starts with whatever values the
			// container already holds.
			Fill( "DoAppendTo", false );
			// String starting value: it matches the MetadataProperty default on DataType and
			// satisfies the Undefined check in Validate(string), which would otherwise throw
			// ValidationNullException for a new field.
			Fill( "DataType", Enumerations.DataTypeDataRecord.String );
			// Stored as int 0 while the IsFormattedText property reads the entry back as
			// FormattedTextEnum through GetValue.
			Fill( "IsFormattedText", 0 );
			Fill( "IsMandatory", false );
			Fill( "IsReadOnly", false );
			// The cast makes the stored value a short rather than an int literal.
			Fill( "DecimalPlaces", (short) 0 );
			Fill( "IsDecimalPlacesDefinitionInParent", false );
		}

		/// <summary>
		/// Konstruktor
		/// </summary>
		/// <param name="container">Container.</param>
		/// <exception cref="ArgumentNullException">Der Container ist null.</exception>
		public DataFieldObjectBase( Renlarex.Core.Data.IDataContainerElement container ) : base( container ) { }

		/// <summary>
		/// Liefert/setzt den Datentyp.
		/// </summary>
		/// <exception cref="InvalidCastException">Der Wert ist ungültig.</exception>
		[ MetadataProperty( DefaultValue = Enumerations.DataTypeDataRecord.String ) ]
        public Enumerations.DataTypeDataRecord DataType
        {
        	// Reads the entry stored under "DataType". Because SystemType, SimpleType conversion
        	// and most branches of Validate(string) all read this property, they follow every
        	// change made through the setter.
        	get { return GetValue<Enumerations.DataTypeDataRecord>( "DataType" ); }
        	set { this[ "DataType" ] = value; }
        }

		/// <summary>
		/// Liefert/setzt den Datentyp.
		/// Volle Schlüsselinformation wird auf den allgemeinen Schlüssel zurückgesetzt.
		/// </summary>
		/// <exception cref="InvalidCastException">Der Wert ist ungültig.</exception>
        public Enumerations.DataTypeSimple DataTypeSimple
        {
        	// Derived on each read from DataType; no separate entry is stored for the simple type.
        	get { return Conversion.DataTypeDataRecordToSimple( DataType ); }
        	// Writing replaces DataType with the converted record type, so a later read of
        	// DataType shows the converted value, not the value set before.
        	set { DataType = Conversion.DataTypeDataRecordFromSimple( value ); }
        }

		/// <summary>
        /// Liefert den Systemtyp zum Datentyp.
        /// </summary>
        public Type SystemType
        {
        	get
        	{
        		// Maps the record data type to a CLR type. Date and DateTime both give DateTime,
        		// Time gives int, and Currency gives decimal like Decimal. The key, indexed,
        		// string-list and postal-code types give string. Any value not listed also falls
        		// to the string default, so only Undefined yields object.
        		switch ( DataType ) 
        		{
					case Enumerations.DataTypeDataRecord.Undefined : return typeof( object );
					case Enumerations.DataTypeDataRecord.Boolean : return typeof( bool );
					case Enumerations.DataTypeDataRecord.Integer : return typeof( int );
					case Enumerations.DataTypeDataRecord.Decimal : return typeof( decimal );
					case Enumerations.DataTypeDataRecord.Date : return typeof( DateTime );
					case Enumerations.DataTypeDataRecord.DateTime : return typeof( DateTime );
					case Enumerations.DataTypeDataRecord.Time : return typeof( int );
					case Enumerations.DataTypeDataRecord.String : return typeof( string );
					case Enumerations.DataTypeDataRecord.IndexedString : return typeof( string );
					case Enumerations.DataTypeDataRecord.IndexedImage : return typeof( string );
					case Enumerations.DataTypeDataRecord.Currency : return typeof( decimal );
					case Enumerations.DataTypeDataRecord.DataClassKey : return typeof( string );
					case Enumerations.DataTypeDataRecord.DataClassMatchCode : return typeof( string );
					case Enumerations.DataTypeDataRecord.DataClassKeyAsPrimaryKey : return typeof( string );
					case Enumerations.DataTypeDataRecord.DataClassKeyExtension : return typeof( string );
					case Enumerations.DataTypeDataRecord.DataClassKeyExtensionMatchcode : return typeof( string );
					case Enumerations.DataTypeDataRecord.StringList: return typeof( string );
					case Enumerations.DataTypeDataRecord.PostalCodeCountry :
					case Enumerations.DataTypeDataRecord.PostalCodeNumber :
					case Enumerations.DataTypeDataRecord.PostalCodeCity : return typeof( string );
					default : return typeof( string );
        		}
        	}
        }

		/// <summary>
    	/// Liefert bzw. setzt, wann der Wert an den Eltern angehängt werden soll (ja/nein).
    	/// </summary>
    	[ MetadataProperty ]
        public bool DoAppendTo
        {
        	// Besides being a stored value, this flag controls Validate(string): when true, only
        	// names returned by GetPropertiesForAppending are checked there.
        	get { return GetValue<bool>( "DoAppendTo" ); }
        	set { this[ "DoAppendTo" ] = value; }
        }

		/// <summary>
        /// Liefert den Gruppennamen.
        /// </summary>
        [ MetadataProperty ]
        public string GroupName
        {
        	get { return GetValue<string>( "GroupName" ); }
        	set { this[ "GroupName" ] = value; }
        }

		/// <summary>
		/// Benutzt der Datentyp einen Schlüssel für die Wertetabelle, dann ist dies der Name des Feldes.
		/// </summary>
		[ MetadataProperty ]
        public string DataClassKeyField
        {
        	get { return GetValue<string>( "DataClassKeyField" ); }
        	set { this[ "DataClassKeyField" ] = value; }
        }

		/// <summary>
		/// Liefert bzw. setzt den Standardwert.
		/// </summary>
		[ MetadataProperty ]
        public string DefaultValue
        {
        	get { return GetValue<string>( "DefaultValue" ); }
        	set { this[ "DefaultValue" ] = value; }
        }

		/// <summary>
        /// Liefert bzw. setzt, ob der Wert als Text mit Formatierung ist.
        /// </summary>
        [ MetadataProperty ]
        public Enumerations.FormattedTextEnum IsFormattedText
        {
        	get { return GetValue<Enumerations.FormattedTextEnum>( "IsFormattedText" ); }
        	set { this[ "IsFormattedText" ] = value; }
        }

		/// <summary>
		/// Liefert bzw. setzt den Minimalwert.
		/// </summary>
		[MetadataProperty]
        public string MinValue
        {
        	get { return GetValue<string>( "MinValue" ); }
        	set { this[ "MinValue" ] = value; }
        }

		/// <summary>
		/// Lieft bzw. setzt den Maximalwert.
		/// </summary>
		[ MetadataProperty ]
        public string MaxValue
        {
        	get { return GetValue<string>( "MaxValue" ); }
        	set { this[ "MaxValue" ] = value; }
        }

		/// <summary>
		/// Liefert bzw. setzt die maximale Länge.
		/// </summary>
		[ MetadataProperty ]
        public int MaxLength
        {
        	get { return GetValue<int>( "MaxLength" ); }
        	set { this[ "MaxLength" ] = value; }
        }

		/// <summary>
		/// Liefert bzw. setzt die Wertefolge.
		/// </summary>
		[ MetadataProperty ]
        public IndexedList ValueList
        {
        	// The lambda gives GetChild a way to build an empty IndexedList, so callers such as
        	// Validate(string) do not have to create the list themselves.
        	get { return GetChild<IndexedList>( "ValueList", () => new IndexedList() ); }
        	set { SetChild( value, "ValueList" ); }
        }

		/// <summary>
		/// Validierungsausdruck.
		/// </summary>
		[ MetadataProperty ]
        public string ValidationExpression
        {
        	get { return GetValue<string>( "ValidationExpression" ); }
        	set { this[ "ValidationExpression" ] = value; }
        }

		/// <summary>
		/// Validierungsmeldung.
		/// </summary>
		[ MetadataProperty ]
        public string ValidationExpressionMessage
        {
        	get { return GetValue<string>( "ValidationExpressionMessage" ); }
        	set { this[ "ValidationExpressionMessage" ] = value; }
        }	
		
		/// <summary>
		/// Liefert bzw. setzt, ob das Feld hat einen Eintrag haben muss (Pruefung nach der Eingabe)
		/// </summary>
		[ MetadataProperty ]
        public bool IsMandatory
        {
        	get { return GetValue<bool>( "IsMandatory" ); }
        	set { this[ "IsMandatory" ] = value; }
        }

		/// <summary>
		/// Liefert bzw. setzt, ob das Feld nur gelesen werden kann.
		/// </summary>
		[ MetadataProperty ]
        public bool IsReadOnly
        {
        	get { return GetValue<bool>( "IsReadOnly" ); }
        	set { this[ "IsReadOnly" ] = value; }
        }

		/// <summary>
		/// Aktionsserie, die ausgeführt wird, nachdem das Feld geändert wurde.
		/// </summary>
		[ MetadataProperty ]
        public Macros AfterChange
        {
        	// Same child pattern as ValueList, with a new Macros collection as the factory result.
        	get { return GetChild<Macros>( "AfterChange", () => new Macros() ); }
        	set { SetChild( value, "AfterChange" ); }
        }

		/// <summary>
		/// Die Methode überprüft den Zustand des Datencontainers. Als Ergebnis wird eine Exception ausgelöst,
		/// wenn der Zustand des Datencontainers an dieser Stelle unzulässig ist. 
		/// </summary>
		/// <exception cref="Exception">Der Zustand ist ungültig oder unvollständig.</exception>
		public override void Validate()
		{	
			// Each call goes through Validate(string) with no catch, so the first invalid property
			// throws and the names after it are not checked. Example: an Undefined DataType throws
			// at the third call before DataTypeIndexedInfos is looked at.
			Validate( "Name" );
			Validate( "Title" );
			Validate( "DataType" );
			Validate( "DataTypeIndexedInfos" );
			Validate( "DataReferencePartnerId" );
			Validate( "DataReferencePackageId" );
			Validate( "DataReferenceName" );
			Validate( "DataReferenceFilter" );
			Validate( "DataReferenceInfoFields" );
			Validate( "DataClassPartnerId" );
			Validate( "DataClassPackageId" );
			Validate( "DataClassName" );
			Validate( "DataClassKeyField" );
			Validate( "DefaultValue" );
			Validate( "IsFormattedText" );
			Validate( "DecimalPlaces" );
			Validate( "DecimalPlacesDefinedByField" );
			Validate( "MinValue" );
			Validate( "MaxValue" );
			Validate( "ValueList" );
			// ValidationExpression is not in this list; its rule depends on this call, where a
			// message is required once an expression is set.
			Validate( "ValidationExpressionMessage" );	
		}

		/// <summary>
		/// Überprüft isoliert das Objekt mit der durch eine Eigenschaft spezifizierten Überprüfung und liefert das Ergebnis
		/// als Liste.
		/// </summary>
		/// <remarks>
		/// Die Liste enthält null oder ggf. mehrere Ausnahmen.
		/// </remarks>
		/// <returns>Liste von Ausnahmen oder zwar eine leere, nicht jedoch eine null-Liste.</returns>
		public override SortedList<string, ValidationException> EvalValidate()
		{
			// The base list is reused and returned, so its entries stay in the result alongside
			// those for the names below. Unlike Validate(), "Name" is not listed here, which
			// leaves checking of Name to the base call.
			var results = base.EvalValidate();
			
			EvalValidate( results, "Title" ); 
			EvalValidate( results, "DataType" ); 
			EvalValidate( results, "DataTypeIndexedInfos" ); 
			EvalValidate( results, "DataReferencePartnerId" ); 
			EvalValidate( results, "DataReferencePackageId" ); 
			EvalValidate( results, "DataReferenceName" ); 
			EvalValidate( results, "DataReferenceFilter" ); 
			EvalValidate( results, "DataReferenceInfoFields" ); 
			EvalValidate( results, "DataClassPartnerId" ); 
			EvalValidate( results, "DataClassPackageId" ); 
			EvalValidate( results, "DataClassName" ); 
			EvalValidate( results, "DataClassKeyField" ); 
			EvalValidate( results, "DefaultValue" ); 
			EvalValidate( results, "IsFormattedText" ); 
			EvalValidate( results, "DecimalPlaces" ); 
			EvalValidate( results, "DecimalPlacesDefinedByField" ); 
			EvalValidate( results, "MinValue" ); 
			EvalValidate( results, "MaxValue" ); 
			EvalValidate( results, "ValueList" ); 
			EvalValidate( results, "ValidationExpressionMessage" );	
			
			// The same list object is returned after every EvalValidate call below has been given
			// it.
			return results;
		}

        /// <summary>
		/// Die Methode überprüft ausschließlich die angegebene Eigenschaft.
		/// </summary>
		/// <param name="propertyName">Name der Eigenschaft des Datencontainers.</param>
		/// <exception cref="Exception">Der Wert für eine bestimme Eigenschaft ist ungültig.</exception>
		public override void Validate( string propertyName )
		{
			// With DoAppendTo set, any name outside the appending set returns here without running
			// base.Validate or any case below.
			if ( DoAppendTo )
			{
				var properties = GetPropertiesForAppending();
				if ( !properties.Contains( propertyName ) )
					return;
			}
			
			// Base checks for the same name run before the field-specific cases below.
			base.Validate( propertyName );
			
			switch ( propertyName )
			{ 
				// Title must be present and no longer than MetadataConstants.MaxTitleLength.
				case "Title" : 
					ValidationHelper.NullValidation( "Title", Title );
					ValidationHelper.StringLengthValidation( "Title", Title, MetadataConstants.MaxTitleLength );
					break;
				case "DataType" : 
					// Undefined counts as no data type and fails with ValidationNullException.
					if ( DataType == Enumerations.DataTypeDataRecord.Undefined )
						throw new ValidationNullException( "DataType" );
					
					// The four data-class types need a data-class reference, which the DataClass
					// cases check with ValidateReference. All other types, including
					// DataClassKeyAsPrimaryKey, instead pass the same three values to
					// ValidateForbiddenReference.
					if ( DataType == Enumerations.DataTypeDataRecord.DataClassKey || DataType == Enumerations.DataTypeDataRecord.DataClassMatchCode ||
					     DataType == Enumerations.DataTypeDataRecord.DataClassKeyExtension || DataType == Enumerations.DataTypeDataRecord.DataClassKeyExtensionMatchcode )
						break;
					
					ValidationHelper.ValidateForbiddenReference( "DataClassPartnerId", DataClassPartnerId, "DataClassPackageId", DataClassPackageId, "DataClassName", DataClassName );
					break;
				case "DataTypeIndexedInfos" : 
					// StringList, IndexedString and IndexedImage require at least one entry; a
					// null or empty collection throws.
					if ( DataType == Enumerations.DataTypeDataRecord.StringList || DataType == Enumerations.DataTypeDataRecord.IndexedString || DataType == Enumerations.DataTypeDataRecord.IndexedImage )
					{
						if ( this.DataTypeIndexedInfos == null || this.DataTypeIndexedInfos.Count == 0 )
							throw new ValidationNullException( "DataTypeIndexedInfos" );
					}
					// Any entries present are validated one by one, even for types that do not
					// require them.
					if ( this.DataTypeIndexedInfos != null && this.DataTypeIndexedInfos.Count > 0 )
						this.DataTypeIndexedInfos.ForEach( p => p.Validate() );
					break;
				case "DataClassPartnerId" :
				case "DataClassPackageId" :
				case "DataClassName" : 
					// A change to any of the three reference parts checks the whole trio together.
					// For types outside the four data-class types the case does nothing.
					if ( DataType != Enumerations.DataTypeDataRecord.DataClassKey && DataType != Enumerations.DataTypeDataRecord.DataClassMatchCode &&
					     DataType != Enumerations.DataTypeDataRecord.DataClassKeyExtension && DataType != Enumerations.DataTypeDataRecord.DataClassKeyExtensionMatchcode )
						break;
					
					ValidationHelper.ValidateReference( "DataClassPartnerId", DataClassPartnerId, "DataClassPackageId", DataClassPackageId, "DataClassName", DataClassName );
					break;
				case "DataClassKeyField" : 
					// DataClassMatchCode, DataClassKeyExtension and DataClassKeyExtensionMatchcode
					// need a key field; DataClassKey is not in this list and needs none.
					if ( DataType != Enumerations.DataTypeDataRecord.DataClassMatchCode && DataType != Enumerations.DataTypeDataRecord.DataClassKeyExtension 
					    	&& DataType != Enumerations.DataTypeDataRecord.DataClassKeyExtensionMatchcode )
						break;
					
					ValidationHelper.NullValidation( propertyName, DataClassKeyField );						
					break;
				case "DefaultValue" : 
					// An empty default skips all checks, so the other checks below apply only once
					// a default is set.
					if ( string.IsNullOrEmpty( DefaultValue ) )
						break;
					
					// The default is checked against the data type with DecimalPlaces and a limit
					// of 255. Min, max and value-list values are checked the same way with a limit
					// of 50.
					ValidationHelper.ValidateDataType( propertyName, (int) DataType, DefaultValue, DecimalPlaces, 255 );
					
					// Each bound is compared only when set. The same DefaultValue/MinValue and
					// DefaultValue/MaxValue pairs are compared again in the MinValue and MaxValue
					// cases, under those property names.
					if ( !string.IsNullOrEmpty( MinValue ) )
						ValidationHelper.CompareValues( propertyName, (int) DataType, DefaultValue, MinValue, ComparerEnum.CompareGreaterEqual );
					
					if ( !string.IsNullOrEmpty( MaxValue ) )
						ValidationHelper.CompareValues( propertyName, (int) DataType, DefaultValue, MaxValue, ComparerEnum.CompareLessEqual );
										
					ValidationHelper.CheckValueList( propertyName, (int) DataType, DefaultValue, ValueList );
					break;
				case "IsFormattedText" : 
					// Any setting above No is allowed only for String. IndexedString and
					// StringList also map to string in SystemType, yet they still throw here.
					if ( IsFormattedText > Enumerations.FormattedTextEnum.No && DataType != Enumerations.DataTypeDataRecord.String )
						throw new ValidationException( "IsFormattedText", IsFormattedText, Resources.ErrorIsFormattedTextOnlyValidForStrings );
					break;
				case "DecimalPlaces" : 
					// Allowed range is -1 to 5, as passed to ValidateRange; the starting value 0
					// lies inside it.
					ValidationHelper.ValidateRange( "DecimalPlaces", DecimalPlaces, -1, 5 );
					break;
				case "DecimalPlacesDefinedByField" : 
					// The other DataReference length limits below are 10 for partner id, 20 for
					// package id and 50 for name.
					ValidationHelper.StringLengthValidation( "DecimalPlacesDefinedByField", DecimalPlacesDefinedByField, 50 );
					break;
				case "DataReferencePartnerId" : 
					ValidationHelper.StringLengthValidation( "DataReferencePartnerId", DataReferencePartnerId, 10 );
					break;
				case "DataReferencePackageId" : 
					ValidationHelper.StringLengthValidation( "DataReferencePackageId", DataReferencePackageId, 20 );
					break;
				case "DataReferenceName" : 
					ValidationHelper.StringLengthValidation( "DataReferenceName", DataReferenceName, 50 );
					
					// The name must also pass the character check, run after the length check.
					ValidationHelper.ValidateNameChars( "DataReferenceName", DataReferenceName );
					break;
				case "DataReferenceFilter" : 
					// A filter is only allowed with a reference name: an empty filter passes, and
					// a set filter makes DataReferenceName mandatory.
					if ( string.IsNullOrEmpty( DataReferenceFilter ) )
						break;
					
					ValidationHelper.NullValidation( "DataReferenceName", DataReferenceName );
					break;
				case "DataReferenceInfoFields" : 
					// Info fields need both a reference name and a filter. A null or empty
					// collection skips both checks.
					if ( this.DataReferenceInfoFields == null || this.DataReferenceInfoFields.Count == 0 )
						break;
					
					ValidationHelper.NullValidation( "DataReferenceName", DataReferenceName );
					ValidationHelper.NullValidation( "DataReferenceFilter", DataReferenceFilter );
					break;
				case "MinValue" : 
					if ( string.IsNullOrEmpty( MinValue ) )
						break;
					
					// The MinValue checks match those in the DefaultValue case, so a pair that
					// conflicts is reported under the property being validated.
					ValidationHelper.ValidateDataType( propertyName, (int) DataType, MinValue, DecimalPlaces, 50 );
					
					if ( !string.IsNullOrEmpty( DefaultValue ) )
						ValidationHelper.CompareValues( propertyName, (int) DataType, DefaultValue, MinValue, ComparerEnum.CompareGreaterEqual );
					if ( !string.IsNullOrEmpty( MaxValue ) )
						ValidationHelper.CompareValues( propertyName, (int) DataType, MaxValue, MinValue, ComparerEnum.CompareGreaterEqual );
					
					break;
				case "MaxValue" : 
					if ( string.IsNullOrEmpty( MaxValue ) )
						break;
					
					// Mirrors the MinValue case with the operands and comparers swapped.
					ValidationHelper.ValidateDataType( propertyName, (int) DataType, MaxValue, DecimalPlaces, 50 );
					
					if ( !string.IsNullOrEmpty( DefaultValue ) )
						ValidationHelper.CompareValues( propertyName, (int) DataType, DefaultValue, MaxValue, ComparerEnum.CompareLessEqual );
					if ( !string.IsNullOrEmpty( MinValue ) )
						ValidationHelper.CompareValues( propertyName, (int) DataType, MinValue, MaxValue, ComparerEnum.CompareLessEqual );
					
					break;
				case "ValueList" : 
					if ( ValueList == null )
						break;
					
					var hasDefaultValue = string.IsNullOrEmpty( DefaultValue );
					// Each entry is checked against the data type. Its error name carries the
					// index, for example "ValueList (3)" for the entry with index 3. Each entry is
					// then compared against MinValue and MaxValue when those are set.
					foreach ( IndexedValue item in ValueList )
					{
						ValidationHelper.ValidateDataType( propertyName + " (" + item.Index + ")", (int) DataType, item.Value, DecimalPlaces, 50 );
						
						if ( item.Value.Equals( DefaultValue ) )
							hasDefaultValue = true;
						
						if ( !string.IsNullOrEmpty( MinValue ) )
							ValidationHelper.CompareValues( propertyName, (int) DataType, item.Value, MinValue, ComparerEnum.CompareGreaterEqual );
						if ( !string.IsNullOrEmpty( MaxValue ) )
							ValidationHelper.CompareValues( propertyName, (int) DataType, item.Value, MaxValue, ComparerEnum.CompareLessEqual );
					}
					
					if ( !hasDefaultValue )
						break;
					
					break;
				case "ValidationExpression" : 
					break;
				case "ValidationExpressionMessage" : 
					// A message is required only while an expression is set; with no expression,
					// any message passes.
					if ( !string.IsNullOrEmpty( ValidationExpression ) )
						ValidationHelper.NullValidation( "ValidationExpressionMessage", ValidationExpressionMessage );
					break;
			}	
		}
		
		/// <summary>
		/// Liefert eine textliche Beschreibung des Objektes.
		/// </summary>
		/// <returns>Objekt als Zeichenkette.</returns>
		public override string ToString()
		{
			// For example, a field named Price with Decimal type gives "DataObjectBaseField:
			// Name=Price, DataType=Decimal".
			return string.Format( "DataObjectBaseField: Name={0}, DataType={1}", Name, DataType );
		}
    }
}

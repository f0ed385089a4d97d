using System.Diagnostics.CodeAnalysis;
using Renlarex.Core.Data;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Shared;
using Renlarex.OfficeLine.Shared.Customizing;

namespace Renlarex.OfficeLine.Engine
{
	#region DcmContextExtendWhereClause

	/// <summary>
	/// Dcm-Context um die ursprüngliche Where-Klausel einer Datenliste+Datenquelle erweitern zu können
	/// </summary>
	public class DcmContextExtendWhereClause : DcmContextEngine
	{
		#region Felder

		private readonly string _dataSourcePartnerId;
		private readonly string _dataSourcePackageId;
		private readonly string _dataSourceName;
		private readonly string _targetWhereClause;
		/// <summary>
		/// _whereClauseExtension never changes after construction and serves as the reference for
		/// detecting changes.
		/// </summary>
		private readonly string _whereClauseExtension;
		private string _externalExtendedWhereClause;
		private bool _extendeWhereClauseWasChanged;
		private readonly bool _isForChildClause;
		#endregion 

		#region Konstruktor

		/// <summary>
		/// Konstruktor
		/// </summary>
		/// <param name="dataSourcePartnerId">Id des partners der Datenquelle</param>
		/// <param name="dataSourcePackageId">Package Id der Datenquelle</param>
		/// <param name="dataSourceName">Name der Datenquelle</param>
		/// <param name="isForChildClause">Gibt an, ob das Statement für eine "Child-Clause" ist</param>
		/// <param name="targetWhereClause">Bedingungstext für den fixierten Parameter für die eigentliche Prozedur/Funktion</param>
		/// <param name="extendedWhereClause">Bedingungstext für Where-Clause, welche ergänzt werden kann.</param>
		public DcmContextExtendWhereClause(string dataSourcePartnerId, string dataSourcePackageId, string dataSourceName, bool isForChildClause, string targetWhereClause, string extendedWhereClause)
		{
			_dataSourcePartnerId = dataSourcePartnerId;
			_dataSourcePackageId = dataSourcePackageId;
			_dataSourceName = dataSourceName;
			_targetWhereClause = targetWhereClause;
			_whereClauseExtension = extendedWhereClause;
			// The external clause starts out equal to the extension, so
			// ExtendedWhereClauseWasChanged stays false until a customization assigns a different
			// value.
			_externalExtendedWhereClause = extendedWhereClause;
			_isForChildClause = isForChildClause;
		}


		#endregion 

		#region Properties

		/// <summary>
		/// Datenquellen-PartnerId
		/// </summary>
		public string DataSourcePartnerId
		{
			get { return _dataSourcePartnerId; }
		}

		/// <summary>
		/// Datenquellen-Packageid
		/// </summary>
		public string DataSourcePackageId
		{
			get { return _dataSourcePackageId; }
		}

		/// <summary>
		/// Datenquellen-Name
		/// </summary>
		public string DataSourceName
		{
			get { return _dataSourceName; }
		}


		/// <summary>
		/// Ziel-Where-Clause
		/// </summary>
		public string TargetWhereClause
		{
			get { return _targetWhereClause; }
		}


		/// <summary>
		/// Erweiterung, die an den Aufruf angehängt wird
		/// </summary>
		public string WhereClauseExtension
		{
			get { return _whereClauseExtension; }
		}

		/// <summary>
		/// From extern extended WhereClause.
		/// </summary>
		public string ExternalExtendedWhereClause
		{
			get { return _externalExtendedWhereClause; }
			set
			{
				_externalExtendedWhereClause = value;
				// The flag compares against the original extension, not the previous value.
				// Setting "A=1 AND B=2" over an original "A=1" sets it, and setting "A=1" back
				// clears it again. The comparison is by string value, so null and empty count as
				// different.
				_extendeWhereClauseWasChanged = _externalExtendedWhereClause != _whereClauseExtension;
			}
		}

		/// <summary>
		/// Gibt an, ob die Änderung für eine ChildClause vorgenommen wird.
		/// </summary>
		public bool IsForChildClause
		{
			get { return _isForChildClause; }
		}

		/// <summary>
		/// Gibt an, ob die Where-Clause-Erweiterung gewechselt wurde.
		/// </summary>
		public bool ExtendedWhereClauseWasChanged
		{
			get { return _extendeWhereClauseWasChanged; }
		}
		#endregion
	}

	#endregion
}

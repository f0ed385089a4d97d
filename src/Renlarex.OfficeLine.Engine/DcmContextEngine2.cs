/*
 * Works like DcmContextEngine, but each SetSystemContext call also puts a new ApplicationStateInfo
 * into Errors, so nothing from an earlier call carries over. Both properties are null before the
 * first call.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Shared;
using Renlarex.OfficeLine.Shared.Customizing;

namespace Renlarex.OfficeLine.Engine
{
	public class DcmContextEngine2 : DcmContext
	{
		#region Felder

		private Mandant _mandant;
		private ApplicationStateInfo _errors;

		#endregion


		#region Properties
		public Mandant Mandant
		{
			get { return _mandant; }
		}

		public ApplicationStateInfo Errors
		{
			get { return _errors; }
		}

		#endregion

		#region Methoden

		public void SetSystemContext(DcmDefinitionManager.DcmListId listId, string listname, ParameterBag parameterBag, bool serverIsDotNet, Mandant mandant)
		{
			_mandant = mandant;
			_errors = new ApplicationStateInfo();

			base.SetSystemContext(listId, listname, parameterBag, serverIsDotNet);
		}

		#endregion
	}
}

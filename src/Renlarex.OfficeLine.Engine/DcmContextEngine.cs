/*
 * Adds a Mandant to DcmContext. SetSystemContext stores it first and then passes the remaining
 * arguments to the base SetSystemContext; Mandant stays null until that call.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Shared;
using Renlarex.OfficeLine.Shared.Customizing;
using ListIds = Renlarex.OfficeLine.Shared.Customizing.DcmDefinitionManager.DcmListId;

namespace Renlarex.OfficeLine.Engine
{
	public class DcmContextEngine : DcmContext
	{
		#region Felder

		private Mandant _mandant;

		#endregion

		#region Properties
		public Mandant Mandant
		{
			get { return _mandant; }
		}


		#endregion

		#region Methoden

		public void SetSystemContext(DcmDefinitionManager.DcmListId listId, string listname, ParameterBag parameterBag, bool serverIsDotNet, Mandant mandant)
		{
			_mandant = mandant;

			base.SetSystemContext(listId, listname, parameterBag, serverIsDotNet);
		}

		#endregion
	}
}

using System;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represent a collection of <see cref="PpsKalkBatchPositionenItem"/> entity instances.
	/// </summary>
	[Serializable()]
	public partial class PpsKalkBatchPositionenSet : EntitySet<PpsKalkBatchPositionenItem>
	{

		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKalkBatchPositionenSet"/> class.
		/// </summary>
		public PpsKalkBatchPositionenSet()
		{}
		#endregion

		#region Overrides
		/// <summary>
		/// Gets the <see cref="Type"/> of the entity collection represented by this class.
		/// </summary>
		/// <value>Always returns <see cref="Type"/> for the typeof(<see cref="PpsKalkBatchPositionenItem"/>).</value>
		/// <remarks>Used internally to simplify generic operations during data population.</remarks>
		public override Type EntityType
		{
			// Tells the adapter which item class fills this set; the set's Fetch overloads live in
			// another part of this partial class.
			get { return typeof(PpsKalkBatchPositionenItem); }
		}
		#endregion
	}
}

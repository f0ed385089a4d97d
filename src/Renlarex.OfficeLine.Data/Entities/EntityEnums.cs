using System;

namespace Renlarex.OfficeLine.Data.Entities
{
	/// <summary>
	/// Life-cycle state of an entity item. New items are inserted, Old items are updated when
	/// dirty, ToDelete items are deleted, ReadOnly items make a save fail, and items read as an
	/// uncommitted snapshot are not saved.
	/// </summary>
	public enum EntityDataState
	{
		New = 0,
		Old,
		ToDelete,
		ReadOnly,
		UncommittedSnapshot
	}

	/// <summary>
	/// The action the entity adapter runs for one item of a save.
	/// </summary>
	public enum EntityActionType
	{
		None = 0,
		Insert,
		Update,
		Delete,
		ReadOnlyError
	}

	/// <summary>
	/// Flags for saving entities. Default refreshes the generated values (row version, identity)
	/// after the statement; without it, an item with such columns becomes ReadOnly after saving.
	/// RereadAll reads the whole row back, AllowEmptyStrings sends empty strings instead of NULL
	/// and IgnoreConcurrency leaves the row version out of the update's WHERE clause.
	/// </summary>
	[Flags]
	public enum EntitySaveOptions
	{
		Default = 1,
		RereadAll = 2,
		AllowEmptyStrings = 4,
		IgnoreConcurrency = 8,
		All = Default | RereadAll | AllowEmptyStrings | IgnoreConcurrency,

		// Names of another version:
		/// <summary>Saves without refreshing the row version stamp.</summary>
		SkipStamp = 0,
		/// <summary>Saves a changed item as usual.</summary>
		Update = Default,
		/// <summary>This layer checks no privileges; saves as usual.</summary>
		NoPrivilegeCheck = Default
	}

	/// <summary>
	/// Runs one collected action of a save.
	/// </summary>
	internal delegate IDataAccessResultState EntityDataAction(EntityAction entityAction, EntitySaveOptions options);
}

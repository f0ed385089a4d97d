using System;
using System.Collections.Generic;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
	/// <summary>
	/// Class for a foreach statement
	/// </summary>
	class ForeachData
	{
		/// <summary>
		/// constructor
		/// </summary>
		/// <param name="localVarName">name of the local variable</param>
		/// <param name="items">list items or array items the foreach statement iterates through</param>
		/// <param name="dataType">the enumeration with the data type</param>
		/// <param name="isList">determines whether items comes from the renewed list variables or not</param>
		public ForeachData(string localVarName, string[] items, Enumerations.DataTypeSimple dataType, bool isList) {
			LocalVarName = localVarName;
			// A null item array becomes empty, so Items is never null after construction.
			Items = items ?? new string[0];
			MacroLines = new List<Tuple<int, Macro>>();
			// Level starts at 1 for the outermost loop.
			Level = 1;
			IsList = isList;
			DataType = dataType;
		}

		/// <summary>
		/// Gets the name of the local variable
		/// </summary>
		public string LocalVarName { get; private set; }

		/// <summary>
		/// The items to iterate through
		/// </summary>
		public string[] Items { get; private set; }

		/// <summary>
		/// The current item
		/// </summary>
		public string CurrentItem { get; set; }

		/// <summary>
		/// Determines whether items comes from the renewed list variables or not
		/// </summary>
		public bool IsList { get; private set; }

		/// <summary>
		/// The data type of the iterated content
		/// </summary>
		public Enumerations.DataTypeSimple DataType { get; private set; }

		/// <summary>
		/// Gets or sets the list for holing all macro lines that appear inside the foreach statement
		/// </summary>
		public List<Tuple<int, Macro>> MacroLines { get; set; }

		/// <summary>
		/// gets or sets the macro that is currently being executed
		/// </summary>
		public Macro CurrentMacro { get; set; }

		/// <summary>
		/// gets or sets the current level of the foreach statement
		/// </summary>
		public int Level { get; set; }

		/// <summary>
		/// Marks whether the loop body is currently running.
		/// </summary>
		public bool IsExecuting { get; set; }

	}
}

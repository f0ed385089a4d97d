/*
 * Describes a tree drag-and-drop call. The request names a method, a data key and a part key, and
 * carries the tree part, the source and target as byte arrays, source rows, a target row and named
 * parameters. The response holds its own source and target bytes and rows, filled by the success
 * factory or left unset by the error factory.
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
	public class TreeDragDropRequest : DataContainer
	{
		public TreeDragDropRequest()
		{
		}

		public TreeDragDropRequest(IDataContainerElement element)
			: base(element)
		{
		}
		
		public string MethodName
		{
			get { return GetValue<string>("MethodName"); }
			set { this["MethodName"] = value; }
		}

		public string DataKey
		{
			get { return GetValue<string>("DataKey"); }
			set { this["DataKey"] = value; }
		}

		public string PartKey
		{
			get { return GetValue<string>("PartKey"); }
			set { this["PartKey"] = value; }
		}

		public TreePart Part
		{
			get { return GetChild<TreePart>("Part"); }
			// This setter calls SetChild with the key first, while NamedParameters below uses the
			// generic overload with the value first.
			set { SetChild("Part", value); }
		}

		public byte[] Source
		{
			get { return GetValue<byte[]>("Source"); }
			set { this["Source"] = value; }
		}

		public byte[] Target
		{
			get { return GetValue<byte[]>("Target"); }
			set { this["Target"] = value; }
		}

		public RowSet SourceRows
		{
			get { return GetChild<RowSet>("SourceRows"); }
			set { SetChild("SourceRows", value); }
		}

		public Row TargetRow
		{
			get { return GetChild<Row>("TargetRow"); }
			set { SetChild("TargetRow", value); }
		}

		public NamedParameters NamedParameters
		{
            // The factory gives an empty NamedParameters when the request holds none, so
            // parameters can be added without creating the collection first.
            get { return GetChild<NamedParameters>("NamedParameters", () => new NamedParameters()); }
            set { SetChild<NamedParameters>(value, "NamedParameters"); }
		}
	}

	public class TreeDragDropResponse : ServiceOperationResponseBase
	{
		public TreeDragDropResponse()
		{
		}

		public TreeDragDropResponse(IDataContainerElement element)
			: base(element)
		{
		}

		public static TreeDragDropResponse SuccessResponse(byte[] source, byte[] target)
		{
            // Only the byte arrays are set; SourceRows and TargetRow stay unassigned unless they
            // are set afterwards.
            return new TreeDragDropResponse { Success = true, Source = source, Target = target };
		}

		public static TreeDragDropResponse ErrorResponse(Exception ex)
		{
			// Keeps only ex.Message, and leaves Source and Target unset on failure.
			TreeDragDropResponse treeDragDropResult = new TreeDragDropResponse { Success = false, Error = ex.Message };
			
			return treeDragDropResult;
		}

		public byte[] Source
		{
			get { return GetValue<byte[]>("Source"); }
			set { this["Source"] = value; }
		}

		public byte[] Target
		{
			get { return GetValue<byte[]>("Target"); }
			set { this["Target"] = value; }
		}

		public RowSet SourceRows
		{
			get { return GetChild<RowSet>("SourceRows"); }
			set { SetChild("SourceRows", value); }
		}

		public Row TargetRow
		{
			get { return GetChild<Row>("TargetRow"); }
			set { SetChild("TargetRow", value); }
		}
	}
}

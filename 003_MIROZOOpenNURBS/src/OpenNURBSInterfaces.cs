/*
 * Declares read-only interfaces for native array wrappers, one per element type, and each one
 * derives from IEnumerable so it can be walked with foreach. Every interface exposes the count and
 * capacity both as m_count/m_capacity properties and as Count()/Capacity() methods, along with
 * SizeOfArray and First/Last. Arrays of numeric points and vectors add Search, BinarySearch,
 * per-component getters, TryFastGet, CopyToArray and ArrayPtr, and most of them also have a
 * value-type indexer named ValueAt. Arrays of construction planes, views, trim points and clipping
 * planes have no component access; they expose an indexer that returns the element's own
 * interface.
 */
namespace MIROZO.OpenNURBS
{
	/// <summary>
	/// For 2D double points, element data comes back in three ways: as an interface wrapper through
	/// First/Last, as separate doubles through get_X/get_Y or TryFastGet, or as a Point2d value
	/// through the ValueAt indexer.
	/// </summary>
	public interface IArrayOn2dPoint : System.Collections.IEnumerable
	{
		/// <summary>
		/// Property form of Count(); every array interface here declares both forms.
		/// </summary>
		int m_count
		{
			get;
		}
		int m_capacity
		{
			get;
		}
		int Count();
		int Capacity();
		uint SizeOfArray();
		MIROZO.OpenNURBS.IOn2dPoint First();
		MIROZO.OpenNURBS.IOn2dPoint Last();
		/// <summary>
		/// Search and BinarySearch take an element interface and return the position as an int.
		/// </summary>
		int Search(MIROZO.OpenNURBS.IOn2dPoint item);
		int BinarySearch(MIROZO.OpenNURBS.IOn2dPoint item, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool compare_increasing);
		/// <summary>
		/// SpecialName marks get_X and get_Y as accessor-style methods; each takes an element index
		/// and returns one component.
		/// </summary>
		[System.Runtime.CompilerServices.SpecialName]
		double get_X(int index);
		[System.Runtime.CompilerServices.SpecialName]
		double get_Y(int index);
		/// <summary>
		/// TryFastGet returns the components of one element through out parameters and reports a
		/// bool result alongside them.
		/// </summary>
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		bool TryFastGet(int index, out double x, out double y);
		/// <summary>
		/// IndexerName sets this indexer's metadata name to ValueAt. C# callers still write
		/// array[i] and get a Point2d value rather than a wrapper.
		/// </summary>
		[System.Runtime.CompilerServices.IndexerName("ValueAt")]
		MIROZO.OpenNURBS.ValueTypes.Point2d this[int index]
		{
			get;
		}
		/// <summary>
		/// CopyToArray returns the component values in a managed double array, and ArrayPtr returns
		/// a native-sized integer.
		/// </summary>
		double[] CopyToArray();
		nint ArrayPtr();
	}
	/// <summary>
	/// Same shape as IArrayOn2dPoint, with On2dVector wrappers and Vector2d values.
	/// </summary>
	public interface IArrayOn2dVector : System.Collections.IEnumerable
	{
		int m_count
		{
			get;
		}
		int m_capacity
		{
			get;
		}
		int Count();
		int Capacity();
		uint SizeOfArray();
		MIROZO.OpenNURBS.IOn2dVector First();
		MIROZO.OpenNURBS.IOn2dVector Last();
		int Search(MIROZO.OpenNURBS.IOn2dVector item);
		int BinarySearch(MIROZO.OpenNURBS.IOn2dVector item, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool compare_increasing);
		[System.Runtime.CompilerServices.SpecialName]
		double get_X(int index);
		[System.Runtime.CompilerServices.SpecialName]
		double get_Y(int index);
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		bool TryFastGet(int index, out double x, out double y);
		[System.Runtime.CompilerServices.IndexerName("ValueAt")]
		MIROZO.OpenNURBS.ValueTypes.Vector2d this[int index]
		{
			get;
		}
		double[] CopyToArray();
		nint ArrayPtr();
	}
	/// <summary>
	/// Float 2D points differ from the double form. Get(int) returns an element wrapper, and the Y
	/// component comes from a float indexer whose metadata name is Y, while X keeps its get_X
	/// method.
	/// </summary>
	public interface IArrayOn2fPoint : System.Collections.IEnumerable
	{
		int m_count
		{
			get;
		}
		int m_capacity
		{
			get;
		}
		int Count();
		int Capacity();
		uint SizeOfArray();
		MIROZO.OpenNURBS.IOn2fPoint Get(int index);
		MIROZO.OpenNURBS.IOn2fPoint First();
		MIROZO.OpenNURBS.IOn2fPoint Last();
		int Search(MIROZO.OpenNURBS.IOn2fPoint item);
		int BinarySearch(MIROZO.OpenNURBS.IOn2fPoint item, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool compare_increasing);
		[System.Runtime.CompilerServices.SpecialName]
		float get_X(int index);
		/// <summary>
		/// Because this indexer is named Y, C# code reads the Y component as array[i], not as a
		/// whole Point2f value.
		/// </summary>
		[System.Runtime.CompilerServices.IndexerName("Y")]
		float this[int index]
		{
			get;
		}
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		bool TryFastGet(int index, out float x, out float y);
		/// <summary>
		/// CopyToArray returns floats here, matching the element precision.
		/// </summary>
		float[] CopyToArray();
		nint ArrayPtr();
	}
	/// <summary>
	/// Same float layout as IArrayOn2fPoint, with the Y indexer and get_X, but without Get(int).
	/// </summary>
	public interface IArrayOn2fVector : System.Collections.IEnumerable
	{
		int m_count
		{
			get;
		}
		int m_capacity
		{
			get;
		}
		int Count();
		int Capacity();
		uint SizeOfArray();
		MIROZO.OpenNURBS.IOn2fVector First();
		MIROZO.OpenNURBS.IOn2fVector Last();
		int Search(MIROZO.OpenNURBS.IOn2fVector item);
		int BinarySearch(MIROZO.OpenNURBS.IOn2fVector item, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool compare_increasing);
		[System.Runtime.CompilerServices.SpecialName]
		float get_X(int index);
		[System.Runtime.CompilerServices.IndexerName("Y")]
		float this[int index]
		{
			get;
		}
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		bool TryFastGet(int index, out float x, out float y);
		float[] CopyToArray();
		nint ArrayPtr();
	}
	/// <summary>
	/// 3D double points add get_Z and a third out parameter to TryFastGet; the ValueAt indexer
	/// returns a Point3d value.
	/// </summary>
	public interface IArrayOn3dPoint : System.Collections.IEnumerable
	{
		int m_count
		{
			get;
		}
		int m_capacity
		{
			get;
		}
		int Count();
		int Capacity();
		uint SizeOfArray();
		MIROZO.OpenNURBS.IOn3dPoint First();
		MIROZO.OpenNURBS.IOn3dPoint Last();
		int Search(MIROZO.OpenNURBS.IOn3dPoint item);
		int BinarySearch(MIROZO.OpenNURBS.IOn3dPoint item, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool compare_increasing);
		[System.Runtime.CompilerServices.SpecialName]
		double get_X(int index);
		[System.Runtime.CompilerServices.SpecialName]
		double get_Y(int index);
		[System.Runtime.CompilerServices.SpecialName]
		double get_Z(int index);
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		bool TryFastGet(int index, out double x, out double y, out double z);
		[System.Runtime.CompilerServices.IndexerName("ValueAt")]
		MIROZO.OpenNURBS.ValueTypes.Point3d this[int index]
		{
			get;
		}
		double[] CopyToArray();
		nint ArrayPtr();
	}
	/// <summary>
	/// 3D double vectors match IArrayOn3dPoint, returning IOn3dVector wrappers and Vector3d values.
	/// </summary>
	public interface IArrayOn3dVector : System.Collections.IEnumerable
	{
		int m_count
		{
			get;
		}
		int m_capacity
		{
			get;
		}
		int Count();
		int Capacity();
		uint SizeOfArray();
		MIROZO.OpenNURBS.IOn3dVector First();
		MIROZO.OpenNURBS.IOn3dVector Last();
		int Search(MIROZO.OpenNURBS.IOn3dVector item);
		int BinarySearch(MIROZO.OpenNURBS.IOn3dVector item, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool compare_increasing);
		[System.Runtime.CompilerServices.SpecialName]
		double get_X(int index);
		[System.Runtime.CompilerServices.SpecialName]
		double get_Y(int index);
		[System.Runtime.CompilerServices.SpecialName]
		double get_Z(int index);
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		bool TryFastGet(int index, out double x, out double y, out double z);
		[System.Runtime.CompilerServices.IndexerName("ValueAt")]
		MIROZO.OpenNURBS.ValueTypes.Vector3d this[int index]
		{
			get;
		}
		double[] CopyToArray();
		nint ArrayPtr();
	}
	/// <summary>
	/// Construction-plane arrays have no component access or search; the default-named indexer
	/// returns an IOn3dmConstructionPlane for the element.
	/// </summary>
	public interface IArrayOn3dmConstructionPlane : System.Collections.IEnumerable
	{
		int m_count
		{
			get;
		}
		int m_capacity
		{
			get;
		}
		int Count();
		int Capacity();
		uint SizeOfArray();
		MIROZO.OpenNURBS.IOn3dmConstructionPlane First();
		MIROZO.OpenNURBS.IOn3dmConstructionPlane Last();
		MIROZO.OpenNURBS.IOn3dmConstructionPlane this[int index]
		{
			get;
		}
	}
	/// <summary>
	/// Views follow the same reduced shape as construction planes, with IOn3dmView elements.
	/// </summary>
	public interface IArrayOn3dmView : System.Collections.IEnumerable
	{
		int m_count
		{
			get;
		}
		int m_capacity
		{
			get;
		}
		int Count();
		int Capacity();
		uint SizeOfArray();
		MIROZO.OpenNURBS.IOn3dmView First();
		MIROZO.OpenNURBS.IOn3dmView Last();
		MIROZO.OpenNURBS.IOn3dmView this[int index]
		{
			get;
		}
	}
	/// <summary>
	/// Float 3D points keep Get(int) and, unlike the 2D float forms, have a ValueAt indexer that
	/// returns a Point3f.
	/// </summary>
	public interface IArrayOn3fPoint : System.Collections.IEnumerable
	{
		int m_count
		{
			get;
		}
		int m_capacity
		{
			get;
		}
		int Count();
		int Capacity();
		uint SizeOfArray();
		MIROZO.OpenNURBS.IOn3fPoint Get(int index);
		MIROZO.OpenNURBS.IOn3fPoint First();
		MIROZO.OpenNURBS.IOn3fPoint Last();
		int Search(MIROZO.OpenNURBS.IOn3fPoint item);
		int BinarySearch(MIROZO.OpenNURBS.IOn3fPoint item, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool compare_increasing);
		[System.Runtime.CompilerServices.SpecialName]
		float get_X(int index);
		[System.Runtime.CompilerServices.SpecialName]
		float get_Y(int index);
		[System.Runtime.CompilerServices.SpecialName]
		float get_Z(int index);
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		bool TryFastGet(int index, out float x, out float y, out float z);
		[System.Runtime.CompilerServices.IndexerName("ValueAt")]
		MIROZO.OpenNURBS.ValueTypes.Point3f this[int index]
		{
			get;
		}
		float[] CopyToArray();
		nint ArrayPtr();
	}
	/// <summary>
	/// Float 3D vectors are like IArrayOn3fPoint but have no Get(int); the indexer returns
	/// Vector3f.
	/// </summary>
	public interface IArrayOn3fVector : System.Collections.IEnumerable
	{
		int m_count
		{
			get;
		}
		int m_capacity
		{
			get;
		}
		int Count();
		int Capacity();
		uint SizeOfArray();
		MIROZO.OpenNURBS.IOn3fVector First();
		MIROZO.OpenNURBS.IOn3fVector Last();
		int Search(MIROZO.OpenNURBS.IOn3fVector item);
		int BinarySearch(MIROZO.OpenNURBS.IOn3fVector item, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool compare_increasing);
		[System.Runtime.CompilerServices.SpecialName]
		float get_X(int index);
		[System.Runtime.CompilerServices.SpecialName]
		float get_Y(int index);
		[System.Runtime.CompilerServices.SpecialName]
		float get_Z(int index);
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		bool TryFastGet(int index, out float x, out float y, out float z);
		[System.Runtime.CompilerServices.IndexerName("ValueAt")]
		MIROZO.OpenNURBS.ValueTypes.Vector3f this[int index]
		{
			get;
		}
		float[] CopyToArray();
		nint ArrayPtr();
	}
	/// <summary>
	/// Four-component double points add get_W and a fourth out parameter to TryFastGet; the indexer
	/// returns a Point4d.
	/// </summary>
	public interface IArrayOn4dPoint : System.Collections.IEnumerable
	{
		int m_count
		{
			get;
		}
		int m_capacity
		{
			get;
		}
		int Count();
		int Capacity();
		uint SizeOfArray();
		MIROZO.OpenNURBS.IOn4dPoint First();
		MIROZO.OpenNURBS.IOn4dPoint Last();
		int Search(MIROZO.OpenNURBS.IOn4dPoint item);
		int BinarySearch(MIROZO.OpenNURBS.IOn4dPoint item, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool compare_increasing);
		[System.Runtime.CompilerServices.SpecialName]
		double get_X(int index);
		[System.Runtime.CompilerServices.SpecialName]
		double get_Y(int index);
		[System.Runtime.CompilerServices.SpecialName]
		double get_Z(int index);
		[System.Runtime.CompilerServices.SpecialName]
		double get_W(int index);
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		bool TryFastGet(int index, out double x, out double y, out double z, out double w);
		[System.Runtime.CompilerServices.IndexerName("ValueAt")]
		MIROZO.OpenNURBS.ValueTypes.Point4d this[int index]
		{
			get;
		}
		double[] CopyToArray();
		nint ArrayPtr();
	}
	/// <summary>
	/// Four-component float points reuse the 2D float pattern for their last component: W comes
	/// from a float indexer named W, and X, Y and Z stay as get methods.
	/// </summary>
	public interface IArrayOn4fPoint : System.Collections.IEnumerable
	{
		int m_count
		{
			get;
		}
		int m_capacity
		{
			get;
		}
		int Count();
		int Capacity();
		uint SizeOfArray();
		MIROZO.OpenNURBS.IOn4fPoint First();
		MIROZO.OpenNURBS.IOn4fPoint Last();
		int Search(MIROZO.OpenNURBS.IOn4fPoint item);
		int BinarySearch(MIROZO.OpenNURBS.IOn4fPoint item, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool compare_increasing);
		[System.Runtime.CompilerServices.SpecialName]
		float get_X(int index);
		[System.Runtime.CompilerServices.SpecialName]
		float get_Y(int index);
		[System.Runtime.CompilerServices.SpecialName]
		float get_Z(int index);
		/// <summary>
		/// C# code reads W as array[i]; there is no indexer that returns a whole element value.
		/// </summary>
		[System.Runtime.CompilerServices.IndexerName("W")]
		float this[int index]
		{
			get;
		}
		[return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
		bool TryFastGet(int index, out float x, out float y, out float z, out float w);
		float[] CopyToArray();
		nint ArrayPtr();
	}
	/// <summary>
	/// Trim points, clipping planes and clipping-plane infos use the reduced shape: counts,
	/// First/Last and an indexer that returns the element interface.
	/// </summary>
	public interface IArrayOnBrepTrimPoint : System.Collections.IEnumerable
	{
		int m_count
		{
			get;
		}
		int m_capacity
		{
			get;
		}
		int Count();
		int Capacity();
		uint SizeOfArray();
		MIROZO.OpenNURBS.IOnBrepTrimPoint First();
		MIROZO.OpenNURBS.IOnBrepTrimPoint Last();
		MIROZO.OpenNURBS.IOnBrepTrimPoint this[int index]
		{
			get;
		}
	}
	public interface IArrayOnClippingPlane : System.Collections.IEnumerable
	{
		int m_count
		{
			get;
		}
		int m_capacity
		{
			get;
		}
		int Count();
		int Capacity();
		uint SizeOfArray();
		MIROZO.OpenNURBS.IOnClippingPlane First();
		MIROZO.OpenNURBS.IOnClippingPlane Last();
		MIROZO.OpenNURBS.IOnClippingPlane this[int index]
		{
			get;
		}
	}
	/// <summary>
	/// Like IArrayOnClippingPlane, with IOnClippingPlaneInfo elements.
	/// </summary>
	public interface IArrayOnClippingPlaneInfo : System.Collections.IEnumerable
	{
		int m_count
		{
			get;
		}
		int m_capacity
		{
			get;
		}
		int Count();
		int Capacity();
		uint SizeOfArray();
		MIROZO.OpenNURBS.IOnClippingPlaneInfo First();
		MIROZO.OpenNURBS.IOnClippingPlaneInfo Last();
		MIROZO.OpenNURBS.IOnClippingPlaneInfo this[int index]
		{
			get;
		}
	}
}

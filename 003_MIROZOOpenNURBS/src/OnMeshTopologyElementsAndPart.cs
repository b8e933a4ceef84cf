/*
 * Wraps four native mesh structures (topology vertex, edge, face and mesh part) in managed classes
 * that read and write their fields through raw pointers at fixed byte offsets. Every class follows
 * one pattern. A static WrapNativePointer turns an IntPtr into either a read-only view, where only
 * ConstNativePointer is set, or a writable one, where m_ptr is set too. Getters read through
 * ConstNativePointer, while setters go through m_ptr and throw ConstException when it is null.
 * Dispose frees the native object through Module1.delete only when the wrapper holds delete
 * rights, then clears both pointers, so a disposed wrapper must not be read again.
 */
using System;
using System.Runtime.CompilerServices;
namespace MIROZO
{
	namespace OpenNURBS
	{
		public class OnMeshTopologyVertex : IOnMeshTopologyVertex, IDisposable
		{
			/// <summary>
			/// Writable pointer: null in a const view, and the only pointer that setters and
			/// deletion use.
			/// </summary>
			internal unsafe ON_MeshTopologyVertex* m_ptr;
			/// <summary>
			/// Read pointer used by every getter, the array properties and InternalPointer; every
			/// constructor except the ValueType one sets it.
			/// </summary>
			internal unsafe ON_MeshTopologyVertex* ConstNativePointer;
			/// <summary>
			/// Holding the owner keeps that object reachable by the garbage collector for as long
			/// as this wrapper is.
			/// </summary>
			internal object m_pOwnerObject;
			/// <summary>
			/// When true, disposal deletes the native object through m_ptr; any disposal resets it
			/// to false.
			/// </summary>
			internal bool m_bDoDelete;
			/// <summary>
			/// Leaves both pointers null and m_bDoDelete at its default false, so a subclass can
			/// attach memory later through SetNativePointers.
			/// </summary>
			protected unsafe OnMeshTopologyVertex(ValueType s)
			{
				m_ptr = null;
				ConstNativePointer = null;
			}

			/// <summary>
			/// Const view: only ConstNativePointer is set and m_bDoDelete is false, so writes throw
			/// ConstException and disposal frees nothing.
			/// </summary>
			internal unsafe OnMeshTopologyVertex(ON_MeshTopologyVertex* ptr, object owner)
			{
				ConstNativePointer = ptr;
				m_ptr = null;
				m_bDoDelete = false;
				m_pOwnerObject = owner;
			}

			/// <summary>
			/// Writable view with no owner, where both pointers name the same native object.
			/// </summary>
			internal unsafe OnMeshTopologyVertex(ON_MeshTopologyVertex* ptr, bool handleDelete)
			{
				m_bDoDelete = handleDelete;
				m_ptr = ptr;
				ConstNativePointer = ptr;
				m_pOwnerObject = null;
			}

			internal unsafe OnMeshTopologyVertex(ON_MeshTopologyVertex* ptr, bool handleDelete, object owner)
			{
				m_bDoDelete = handleDelete;
				m_ptr = ptr;
				ConstNativePointer = ptr;
				m_pOwnerObject = owner;
			}

			/// <summary>
			/// After this call, disposal only clears the pointers and leaves the native object
			/// alive for other code to free.
			/// </summary>
			internal virtual void ReleaseOwnership()
			{
				m_bDoDelete = false;
			}

			/// <summary>
			/// Sets the two pointers independently, without touching m_bDoDelete; a null ptr gives
			/// a read-only view even if cptr is valid.
			/// </summary>
			internal unsafe void SetPointers(ON_MeshTopologyVertex* cptr, ON_MeshTopologyVertex* ptr)
			{
				ConstNativePointer = cptr;
				m_ptr = ptr;
			}

			protected void SetDoDeleteFlag(bool on)
			{
				m_bDoDelete = on;
			}

			/// <summary>
			/// Attaches memory only once. It succeeds only while both pointers are still null and
			/// ptr is nonzero, and otherwise returns false with nothing changed. With bConstOnly,
			/// m_ptr stays null, so the result is a read-only view.
			/// </summary>
			protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
			{
				if (ConstNativePointer == null && m_ptr == null && ptr != IntPtr.Zero)
				{
					ConstNativePointer = (ON_MeshTopologyVertex*)ptr;
					if (!bConstOnly)
						m_ptr = (ON_MeshTopologyVertex*)ptr;
					return true;
				}
				return false;
			}

			protected void SetOwnerReference(object owner)
			{
				m_pOwnerObject = owner;
			}

			/// <summary>
			/// Returns the read pointer, which equals m_ptr in a writable wrapper and is zero once
			/// the wrapper is disposed.
			/// </summary>
			public unsafe IntPtr InternalPointer
			{
				get
				{
					IntPtr ptr = new IntPtr(ConstNativePointer);
					return ptr;
				}
			}
#region Without virtual functions
/// <summary>
/// Deletes only when there is a writable pointer, delete rights are held and Module1.g_InShutDown
/// is false. In every case it then drops delete rights and clears both pointers, so a second call
/// deletes nothing.
/// </summary>
private unsafe void DestroyOnDispose()
{
    ON_MeshTopologyVertex* pThis = m_ptr;
    if( null!=pThis && m_bDoDelete && !Module1.g_InShutDown)
    {
        Module1.delete(pThis);
    }
  
    m_bDoDelete = false;
    m_ptr  = null;
    ConstNativePointer = null;
    GC.SuppressFinalize( this );
}

/// <summary>
/// Same steps as DestroyOnDispose, minus the GC.SuppressFinalize call.
/// </summary>
private unsafe void DestroyOnFinalize()
{
    ON_MeshTopologyVertex* pThis = m_ptr;
    if( null!=pThis && m_bDoDelete && !Module1.g_InShutDown)
    {
        Module1.delete(pThis);
    }
  
    m_bDoDelete = false;
    m_ptr  = null;
    ConstNativePointer = null;
}

#endregion

			/// <summary>
			/// A zero pointer gives null, not a wrapper. With isConst, doDelete is
			/// ignored, so a const view never frees memory but holds the owner.
			/// </summary>
			public static unsafe OnMeshTopologyVertex WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
			{
				if (ptr == IntPtr.Zero)
				{
					return null;
				}
				else if (isConst)
				{
					return new OnMeshTopologyVertex((ON_MeshTopologyVertex*)ptr, owner);
				}
				else
				{
					return new OnMeshTopologyVertex((ON_MeshTopologyVertex*)ptr, doDelete, owner);
				}
			}
			/// <summary>
			/// Same as the four-argument overload with a null owner, so the wrapper keeps no other
			/// object alive.
			/// </summary>
			public static unsafe OnMeshTopologyVertex WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
			{
				if (ptr == IntPtr.Zero)
				{
					return null;
				}
				else if (isConst)
				{
					return new OnMeshTopologyVertex((ON_MeshTopologyVertex*)ptr, null);
				}
				else
				{
					return new OnMeshTopologyVertex((ON_MeshTopologyVertex*)ptr, doDelete, null);
				}
			}
			/// <summary>
			/// Int at byte offset 0 of the native struct. The setter writes only through m_ptr, so
			/// on a const view it throws ConstException before touching memory.
			/// </summary>
			public unsafe int m_tope_count
			{
				get { return (*(int*)(ConstNativePointer)); }
				set { ON_MeshTopologyVertex* pThis = m_ptr;
				if (null == pThis)
					throw new ConstException("OnMeshTopologyVertex", "property_m_tope_count");
				*(int*)(pThis) = value; }
			}
			/// <summary>
			/// Int at byte offset 8 from the start of the native struct; reading is allowed on
			/// const views, writing is not.
			/// </summary>
			public unsafe int m_v_count
			{
				get { return (*(int*)((byte*)ConstNativePointer+8)); }
				set { ON_MeshTopologyVertex* pThis = m_ptr;
				if (null == pThis)
					throw new ConstException("OnMeshTopologyVertex", "property_m_v_count");
				*(int*)((byte*)pThis+8) = value; }
			}
			/// <summary>
			/// A true value comes from Dispose(); false takes the same cleanup path without
			/// suppressing finalization.
			/// </summary>
			protected virtual void Dispose(bool disposing)
			{
				if (disposing)
				{
					DestroyOnDispose(); // must be non-virtual version
				}
				else
				{
					DestroyOnFinalize();
				}
			}

			public void Dispose()
			{
				Dispose(true);
				GC.SuppressFinalize(this);
			}

			/// <summary>
			/// Both array getters pass the read pointer to Module1 and return its result, so they
			/// also work on const views.
			/// </summary>
			public unsafe int[] m_topei
			{
				get { return Module1.ON_MeshTopologyVertex_m_topei(ConstNativePointer); }
			}

			public unsafe int[] m_vi
			{
				get { return Module1.ON_MeshTopologyVertex_m_vi(ConstNativePointer); }
			}
		}

		/// <summary>
		/// Same ownership and pointer pattern as OnMeshTopologyVertex; only the field layout
		/// differs.
		/// </summary>
		public class OnMeshTopologyEdge : IOnMeshTopologyEdge, IDisposable
		{
			internal unsafe ON_MeshTopologyEdge* m_ptr;
			internal unsafe ON_MeshTopologyEdge* ConstNativePointer;
			internal object m_pOwnerObject;
			internal bool m_bDoDelete;
			protected unsafe OnMeshTopologyEdge(ValueType s)
			{
				m_ptr = null;
				ConstNativePointer = null;
			}

			internal unsafe OnMeshTopologyEdge(ON_MeshTopologyEdge* ptr, object owner)
			{
				ConstNativePointer = ptr;
				m_ptr = null;
				m_bDoDelete = false;
				m_pOwnerObject = owner;
			}

			internal unsafe OnMeshTopologyEdge(ON_MeshTopologyEdge* ptr, bool handleDelete)
			{
				m_bDoDelete = handleDelete;
				m_ptr = ptr;
				ConstNativePointer = ptr;
				m_pOwnerObject = null;
			}

			internal unsafe OnMeshTopologyEdge(ON_MeshTopologyEdge* ptr, bool handleDelete, object owner)
			{
				m_bDoDelete = handleDelete;
				m_ptr = ptr;
				ConstNativePointer = ptr;
				m_pOwnerObject = owner;
			}

			internal virtual void ReleaseOwnership()
			{
				m_bDoDelete = false;
			}

			internal unsafe void SetPointers(ON_MeshTopologyEdge* cptr, ON_MeshTopologyEdge* ptr)
			{
				ConstNativePointer = cptr;
				m_ptr = ptr;
			}

			protected void SetDoDeleteFlag(bool on)
			{
				m_bDoDelete = on;
			}

			protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
			{
				if (ConstNativePointer == null && m_ptr == null && ptr != IntPtr.Zero)
				{
					ConstNativePointer = (ON_MeshTopologyEdge*)ptr;
					if (!bConstOnly)
						m_ptr = (ON_MeshTopologyEdge*)ptr;
					return true;
				}
				return false;
			}

			protected void SetOwnerReference(object owner)
			{
				m_pOwnerObject = owner;
			}

			public unsafe IntPtr InternalPointer
			{
				get
				{
					IntPtr ptr = new IntPtr(ConstNativePointer);
					return ptr;
				}
			}
#region Without virtual functions
private unsafe void DestroyOnDispose()
{
    ON_MeshTopologyEdge* pThis = m_ptr;
    if( null!=pThis && m_bDoDelete && !Module1.g_InShutDown)
    {
        Module1.delete(pThis);
    }
  
    m_bDoDelete = false;
    m_ptr  = null;
    ConstNativePointer = null;
    GC.SuppressFinalize( this );
}

private unsafe void DestroyOnFinalize()
{
    ON_MeshTopologyEdge* pThis = m_ptr;
    if( null!=pThis && m_bDoDelete && !Module1.g_InShutDown)
    {
        Module1.delete(pThis);
    }
  
    m_bDoDelete = false;
    m_ptr  = null;
    ConstNativePointer = null;
}

#endregion

			public static unsafe OnMeshTopologyEdge WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
			{
				if (ptr == IntPtr.Zero)
				{
					return null;
				}
				else if (isConst)
				{
					return new OnMeshTopologyEdge((ON_MeshTopologyEdge*)ptr, owner);
				}
				else
				{
					return new OnMeshTopologyEdge((ON_MeshTopologyEdge*)ptr, doDelete, owner);
				}
			}
			public static unsafe OnMeshTopologyEdge WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
			{
				if (ptr == IntPtr.Zero)
				{
					return null;
				}
				else if (isConst)
				{
					return new OnMeshTopologyEdge((ON_MeshTopologyEdge*)ptr, null);
				}
				else
				{
					return new OnMeshTopologyEdge((ON_MeshTopologyEdge*)ptr, doDelete, null);
				}
			}
			/// <summary>
			/// Exposed under the indexer name m_topvi: two ints at byte offsets 0 and 4. Index 1
			/// reads offset 1*4 = 4, and any index outside 0..1 throws IndexOutOfRangeException.
			/// </summary>
			[System.Runtime.CompilerServices.IndexerName("m_topvi")]
			public unsafe int this[int index1]
			{
				get
				{
					if(index1>=0 && index1<=1)
					{
						return *(int*)((byte*)ConstNativePointer+index1*4);
					}
					else
					{
						throw new IndexOutOfRangeException();
					}
				}
				// The const check runs before the range check, so a bad index on a const view
				// raises ConstException rather than IndexOutOfRangeException.
				set
				{
					ON_MeshTopologyEdge* pThis = m_ptr;
					if(null == pThis)
					throw new ConstException("OnMeshTopologyEdge", "property_m_topvi");
					if(index1>=0 && index1<=1)
					{
						*(int*)((byte*)pThis+index1*4) = value;
					}
					else
					{
						throw new IndexOutOfRangeException();
					}
				}
			}
			/// <summary>
			/// Int at offset 8, directly after the two m_topvi ints.
			/// </summary>
			public unsafe int m_topf_count
			{
				get { return (*(int*)((byte*)ConstNativePointer+8)); }
				set { ON_MeshTopologyEdge* pThis = m_ptr;
				if (null == pThis)
					throw new ConstException("OnMeshTopologyEdge", "property_m_topf_count");
				*(int*)((byte*)pThis+8) = value; }
			}
			protected virtual void Dispose(bool disposing)
			{
				if (disposing)
				{
					DestroyOnDispose(); // must be non-virtual version
				}
				else
				{
					DestroyOnFinalize();
				}
			}

			public void Dispose()
			{
				Dispose(true);
				GC.SuppressFinalize(this);
			}

			/// <summary>
			/// Read through the const pointer, so it is available on read-only views.
			/// </summary>
			public unsafe int[] m_topfi
			{
				get { return Module1.ON_MeshTopologyEdge_m_topfi(ConstNativePointer); }
			}
		}

		/// <summary>
		/// Same ownership pattern; the native layout holds four ints followed by four signed bytes.
		/// </summary>
		public class OnMeshTopologyFace : IOnMeshTopologyFace, IDisposable
		{
			internal unsafe ON_MeshTopologyFace* m_ptr;
			internal unsafe ON_MeshTopologyFace* ConstNativePointer;
			internal object m_pOwnerObject;
			internal bool m_bDoDelete;
			protected unsafe OnMeshTopologyFace(ValueType s)
			{
				m_ptr = null;
				ConstNativePointer = null;
			}

			internal unsafe OnMeshTopologyFace(ON_MeshTopologyFace* ptr, object owner)
			{
				ConstNativePointer = ptr;
				m_ptr = null;
				m_bDoDelete = false;
				m_pOwnerObject = owner;
			}

			internal unsafe OnMeshTopologyFace(ON_MeshTopologyFace* ptr, bool handleDelete)
			{
				m_bDoDelete = handleDelete;
				m_ptr = ptr;
				ConstNativePointer = ptr;
				m_pOwnerObject = null;
			}

			internal unsafe OnMeshTopologyFace(ON_MeshTopologyFace* ptr, bool handleDelete, object owner)
			{
				m_bDoDelete = handleDelete;
				m_ptr = ptr;
				ConstNativePointer = ptr;
				m_pOwnerObject = owner;
			}

			internal virtual void ReleaseOwnership()
			{
				m_bDoDelete = false;
			}

			internal unsafe void SetPointers(ON_MeshTopologyFace* cptr, ON_MeshTopologyFace* ptr)
			{
				ConstNativePointer = cptr;
				m_ptr = ptr;
			}

			protected void SetDoDeleteFlag(bool on)
			{
				m_bDoDelete = on;
			}

			protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
			{
				if (ConstNativePointer == null && m_ptr == null && ptr != IntPtr.Zero)
				{
					ConstNativePointer = (ON_MeshTopologyFace*)ptr;
					if (!bConstOnly)
						m_ptr = (ON_MeshTopologyFace*)ptr;
					return true;
				}
				return false;
			}

			protected void SetOwnerReference(object owner)
			{
				m_pOwnerObject = owner;
			}

			public unsafe IntPtr InternalPointer
			{
				get
				{
					IntPtr ptr = new IntPtr(ConstNativePointer);
					return ptr;
				}
			}
#region Without virtual functions
private unsafe void DestroyOnDispose()
{
    ON_MeshTopologyFace* pThis = m_ptr;
    if( null!=pThis && m_bDoDelete && !Module1.g_InShutDown)
    {
        Module1.delete(pThis);
    }
  
    m_bDoDelete = false;
    m_ptr  = null;
    ConstNativePointer = null;
    GC.SuppressFinalize( this );
}

private unsafe void DestroyOnFinalize()
{
    ON_MeshTopologyFace* pThis = m_ptr;
    if( null!=pThis && m_bDoDelete && !Module1.g_InShutDown)
    {
        Module1.delete(pThis);
    }
  
    m_bDoDelete = false;
    m_ptr  = null;
    ConstNativePointer = null;
}

#endregion

			public static unsafe OnMeshTopologyFace WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
			{
				if (ptr == IntPtr.Zero)
				{
					return null;
				}
				else if (isConst)
				{
					return new OnMeshTopologyFace((ON_MeshTopologyFace*)ptr, owner);
				}
				else
				{
					return new OnMeshTopologyFace((ON_MeshTopologyFace*)ptr, doDelete, owner);
				}
			}
			public static unsafe OnMeshTopologyFace WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
			{
				if (ptr == IntPtr.Zero)
				{
					return null;
				}
				else if (isConst)
				{
					return new OnMeshTopologyFace((ON_MeshTopologyFace*)ptr, null);
				}
				else
				{
					return new OnMeshTopologyFace((ON_MeshTopologyFace*)ptr, doDelete, null);
				}
			}
			/// <summary>
			/// C# allows only one int indexer per class and m_reve uses it, so m_topei is reached
			/// through get and set methods instead. The four ints sit at offsets 0, 4, 8 and 12, so
			/// index 3 reads offset 3*4 = 12.
			/// </summary>
			public unsafe int get_m_topei(int index1)
			{
				if(index1>=0 && index1<=3)
				{
					return *(int*)((byte*)ConstNativePointer+index1*4);
				}
				else
				{
					throw new IndexOutOfRangeException();
				}
			}

			/// <summary>
			/// Checks for a writable pointer first, then that the index is in 0..3.
			/// </summary>
			public unsafe void set_m_topei(int index1, int value)
			{
				ON_MeshTopologyFace* pThis = m_ptr;
				if(null == pThis)
					throw new ConstException("OnMeshTopologyFace", "property_m_topei");
				if(index1>=0 && index1<=3)
				{
					*(int*)((byte*)pThis+index1*4) = value;
				}
				else
				{
					throw new IndexOutOfRangeException();
				}
			}

			/// <summary>
			/// m_reve: four signed bytes starting at offset 16, right after the m_topei ints. Index
			/// 2 reads byte 16+2 = 18. Stored values are limited to -128..127.
			/// </summary>
			[System.Runtime.CompilerServices.IndexerName("m_reve")]
			public unsafe sbyte this[int index1]
			{
				get
				{
					if(index1>=0 && index1<=3)
					{
						return *(sbyte*)((byte*)ConstNativePointer+index1+16);
					}
					else
					{
						throw new IndexOutOfRangeException();
					}
				}
				set
				{
					ON_MeshTopologyFace* pThis = m_ptr;
					if(null == pThis)
					throw new ConstException("OnMeshTopologyFace", "property_m_reve");
					if(index1>=0 && index1<=3)
					{
						*(sbyte*)((byte*)pThis+index1+16) = value;
					}
					else
					{
						throw new IndexOutOfRangeException();
					}
				}
			}
			/// <summary>
			/// Each of the three queries passes the read pointer to Module1 and returns its answer
			/// unchanged, so all of them work on const views.
			/// </summary>
			public unsafe bool IsTriangle()
			{
				bool b = Module1.ON_MeshTopologyFace_IsTriangle(ConstNativePointer);
				return (b);
			}
			public unsafe bool IsQuad()
			{
				bool b = Module1.ON_MeshTopologyFace_IsQuad(ConstNativePointer);
				return (b);
			}
			public unsafe bool IsValid()
			{
				bool b = Module1.ON_MeshTopologyFace_IsValid(ConstNativePointer);
				return (b);
			}
			protected virtual void Dispose(bool disposing)
			{
				if (disposing)
				{
					DestroyOnDispose(); // must be non-virtual version
				}
				else
				{
					DestroyOnFinalize();
				}
			}

			public void Dispose()
			{
				Dispose(true);
				GC.SuppressFinalize(this);
			}
		}

		/// <summary>
		/// Same ownership pattern. The layout is vi at offsets 0 and 4, fi at 8 and 12, then
		/// vertex_count at 16 and triangle_count at 20.
		/// </summary>
		public class OnMeshPart : IOnMeshPart, IDisposable
		{
			internal unsafe ON_MeshPart* m_ptr;
			internal unsafe ON_MeshPart* ConstNativePointer;
			internal object m_pOwnerObject;
			internal bool m_bDoDelete;
			protected unsafe OnMeshPart(ValueType s)
			{
				m_ptr = null;
				ConstNativePointer = null;
			}

			internal unsafe OnMeshPart(ON_MeshPart* ptr, object owner)
			{
				ConstNativePointer = ptr;
				m_ptr = null;
				m_bDoDelete = false;
				m_pOwnerObject = owner;
			}

			internal unsafe OnMeshPart(ON_MeshPart* ptr, bool handleDelete)
			{
				m_bDoDelete = handleDelete;
				m_ptr = ptr;
				ConstNativePointer = ptr;
				m_pOwnerObject = null;
			}

			internal unsafe OnMeshPart(ON_MeshPart* ptr, bool handleDelete, object owner)
			{
				m_bDoDelete = handleDelete;
				m_ptr = ptr;
				ConstNativePointer = ptr;
				m_pOwnerObject = owner;
			}

			internal virtual void ReleaseOwnership()
			{
				m_bDoDelete = false;
			}

			internal unsafe void SetPointers(ON_MeshPart* cptr, ON_MeshPart* ptr)
			{
				ConstNativePointer = cptr;
				m_ptr = ptr;
			}

			protected void SetDoDeleteFlag(bool on)
			{
				m_bDoDelete = on;
			}

			protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
			{
				if (ConstNativePointer == null && m_ptr == null && ptr != IntPtr.Zero)
				{
					ConstNativePointer = (ON_MeshPart*)ptr;
					if (!bConstOnly)
						m_ptr = (ON_MeshPart*)ptr;
					return true;
				}
				return false;
			}

			protected void SetOwnerReference(object owner)
			{
				m_pOwnerObject = owner;
			}

			public unsafe IntPtr InternalPointer
			{
				get
				{
					IntPtr ptr = new IntPtr(ConstNativePointer);
					return ptr;
				}
			}
#region Without virtual functions
private unsafe void DestroyOnDispose()
{
    ON_MeshPart* pThis = m_ptr;
    if( null!=pThis && m_bDoDelete && !Module1.g_InShutDown)
    {
        Module1.delete(pThis);
    }
  
    m_bDoDelete = false;
    m_ptr  = null;
    ConstNativePointer = null;
    GC.SuppressFinalize( this );
}

private unsafe void DestroyOnFinalize()
{
    ON_MeshPart* pThis = m_ptr;
    if( null!=pThis && m_bDoDelete && !Module1.g_InShutDown)
    {
        Module1.delete(pThis);
    }
  
    m_bDoDelete = false;
    m_ptr  = null;
    ConstNativePointer = null;
}

#endregion

			public static unsafe OnMeshPart WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
			{
				if (ptr == IntPtr.Zero)
				{
					return null;
				}
				else if (isConst)
				{
					return new OnMeshPart((ON_MeshPart*)ptr, owner);
				}
				else
				{
					return new OnMeshPart((ON_MeshPart*)ptr, doDelete, owner);
				}
			}
			public static unsafe OnMeshPart WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
			{
				if (ptr == IntPtr.Zero)
				{
					return null;
				}
				else if (isConst)
				{
					return new OnMeshPart((ON_MeshPart*)ptr, null);
				}
				else
				{
					return new OnMeshPart((ON_MeshPart*)ptr, doDelete, null);
				}
			}
			/// <summary>
			/// vi is reached through methods because the indexer belongs to fi; index 1 reads
			/// offset 4, and anything outside 0..1 throws.
			/// </summary>
			public unsafe int get_vi(int index1)
			{
				if(index1>=0 && index1<=1)
				{
					return *(int*)((byte*)ConstNativePointer+index1*4);
				}
				else
				{
					throw new IndexOutOfRangeException();
				}
			}

			/// <summary>
			/// A const view throws ConstException here even for an out-of-range index.
			/// </summary>
			public unsafe void set_vi(int index1, int value)
			{
				ON_MeshPart* pThis = m_ptr;
				if(null == pThis)
					throw new ConstException("OnMeshPart", "property_vi");
				if(index1>=0 && index1<=1)
				{
					*(int*)((byte*)pThis+index1*4) = value;
				}
				else
				{
					throw new IndexOutOfRangeException();
				}
			}

			/// <summary>
			/// fi sits 8 bytes past the vi pair: index 0 reads offset 8, and index 1 reads 1*4+8 =
			/// 12.
			/// </summary>
			[System.Runtime.CompilerServices.IndexerName("fi")]
			public unsafe int this[int index1]
			{
				get
				{
					if(index1>=0 && index1<=1)
					{
						return *(int*)((byte*)ConstNativePointer+index1*4+8);
					}
					else
					{
						throw new IndexOutOfRangeException();
					}
				}
				set
				{
					ON_MeshPart* pThis = m_ptr;
					if(null == pThis)
					throw new ConstException("OnMeshPart", "property_fi");
					if(index1>=0 && index1<=1)
					{
						*(int*)((byte*)pThis+index1*4+8) = value;
					}
					else
					{
						throw new IndexOutOfRangeException();
					}
				}
			}
			/// <summary>
			/// Int at offset 16; writing requires a writable wrapper.
			/// </summary>
			public unsafe int vertex_count
			{
				get { return (*(int*)((byte*)ConstNativePointer+16)); }
				set { ON_MeshPart* pThis = m_ptr;
				if (null == pThis)
					throw new ConstException("OnMeshPart", "property_vertex_count");
				*(int*)((byte*)pThis+16) = value; }
			}
			/// <summary>
			/// Int at offset 20, the last field these wrappers touch.
			/// </summary>
			public unsafe int triangle_count
			{
				get { return (*(int*)((byte*)ConstNativePointer+20)); }
				set { ON_MeshPart* pThis = m_ptr;
				if (null == pThis)
					throw new ConstException("OnMeshPart", "property_triangle_count");
				*(int*)((byte*)pThis+20) = value; }
			}
			protected virtual void Dispose(bool disposing)
			{
				if (disposing)
				{
					DestroyOnDispose(); // must be non-virtual version
				}
				else
				{
					DestroyOnFinalize();
				}
			}

			/// <summary>
			/// Runs the cleanup that may free the native object. Afterward every getter would
			/// dereference the cleared ConstNativePointer, so the wrapper must not be used.
			/// </summary>
			public void Dispose()
			{
				Dispose(true);
				GC.SuppressFinalize(this);
			}
		}
	}
}

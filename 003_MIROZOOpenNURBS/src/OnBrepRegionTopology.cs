/*
 * Wraps a native region-topology object behind two pointers: m_cptr for reading and m_ptr for
 * writing. When m_ptr is null the wrapper is read-only, and every mutating member throws
 * ConstException. m_bDoDelete decides whether releasing the wrapper destroys the native object.
 * m_pOwnerObject holds a reference to whatever owns borrowed memory, so that owner stays reachable
 * while this wrapper lives. Child wrappers for face sides, regions and the brep are handed this
 * instance as their owner.
 */
using System;
using System.Runtime.InteropServices;
namespace MIROZO.OpenNURBS
{
    public class OnBrepRegionTopology : IOnBrepRegionTopology, IDisposable
	{
        public unsafe OnBrepRegionTopology(IOnBrepRegionTopology other)
		{
			// The cast throws InvalidCastException if other is some other IOnBrepRegionTopology
			// implementation.
			OnBrepRegionTopology s = (OnBrepRegionTopology)other;
			m_bDoDelete = true;
			ON_BrepRegionTopology* ptr;
			ON_BrepRegionTopology* cptr = s.m_cptr;
			// If the native constructor throws, flag stays false and the finally block frees this
			// raw allocation, so it is not leaked.
			ptr = (ON_BrepRegionTopology*)Module1.@new(36U);
			bool flag = false;
			try
			{
				if (ptr != null)
				{
					m_cptr = m_ptr = Module1.ON_BrepRegionTopology_New(ptr, cptr);
					flag = true;
				}
				else
				{
					m_cptr = m_ptr = null;
					flag = true;
				}
			}
			finally
			{
				if (!flag)
				{
                    Module1.delete(ptr);
				}
			}
		}
		/// <summary>
		/// Leaves both pointers null and m_bDoDelete false, so a later SetNativePointers call can
		/// attach memory.
		/// </summary>
		protected unsafe OnBrepRegionTopology(System.ValueType s)
		{
			m_ptr = null;
			m_cptr = null;
		}
		/// <summary>
		/// Wraps memory read-only: m_ptr stays null, so Create, Read and the property setters
		/// throw, and release never frees this memory.
		/// </summary>
		internal unsafe OnBrepRegionTopology(ON_BrepRegionTopology* ptr, object owner)
		{
			m_cptr = ptr;
			m_ptr = null;
			m_bDoDelete = false;
			m_pOwnerObject = owner;
		}
		internal unsafe OnBrepRegionTopology(ON_BrepRegionTopology* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = null;
		}
		internal unsafe OnBrepRegionTopology(ON_BrepRegionTopology* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
		{
			m_bDoDelete = handleDelete;
			m_ptr = ptr;
			m_cptr = ptr;
			m_pOwnerObject = owner;
		}
		internal virtual void ReleaseOwnership()
		{
			m_bDoDelete = false;
		}
		/// <summary>
		/// Replaces both pointers without freeing what was held before and without touching
		/// m_bDoDelete.
		/// </summary>
		internal unsafe void SetPointers(ON_BrepRegionTopology* cptr, ON_BrepRegionTopology* ptr)
		{
			m_cptr = cptr;
			m_ptr = ptr;
		}
		protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
		{
			m_bDoDelete = on;
		}
		[return: MarshalAs(UnmanagedType.U1)]
		protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
		{
			// Attaches only to a wrapper that holds no pointers yet and only to a non-zero
			// address; otherwise it returns false and keeps the current pointers.
			if (m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
			{
				m_cptr = (ON_BrepRegionTopology*)ptr.ToPointer();
				// With bConstOnly the wrapper can read but not write, and it will never free the
				// memory.
				if (!bConstOnly)
				{
					m_ptr = (ON_BrepRegionTopology*)ptr.ToPointer();
				}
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
				// Returns the read pointer, which is set for const and writable wrappers alike.
				IntPtr result = new IntPtr((void*)m_cptr);
				return result;
			}
		}
		private unsafe void ReleaseNativeAndSuppressFinalize()
		{
			ON_BrepRegionTopology* ptr = m_ptr;
            // Memory is freed only when there is a writable pointer, the wrapper owns it, and
            // Module1.g_InShutDown is false. In every case all state is then cleared, so a second
            // call does nothing.
            if (ptr != null)
            {
                if (m_bDoDelete && !Module1.g_InShutDown)
                {
                    ON_BrepRegionTopology* pself = ptr;
                    Module1.ON_BrepRegionTopology_Dtor(pself);
                    Module1.delete(pself);
                }
            }
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
			GC.SuppressFinalize(this);
		}
		/// <summary>
		/// Same release as ReleaseNativeAndSuppressFinalize, without the GC.SuppressFinalize call;
		/// Dispose(false) uses it.
		/// </summary>
		private unsafe void ReleaseNative()
		{
			ON_BrepRegionTopology* ptr = m_ptr;
            if (ptr != null)
            {
                if (m_bDoDelete && !Module1.g_InShutDown)
                {
                    ON_BrepRegionTopology* pself = ptr;
                    Module1.ON_BrepRegionTopology_Dtor(pself);
                    Module1.delete(pself);
                }
            }
			m_bDoDelete = false;
			m_ptr = null;
			m_cptr = null;
		}
		public static unsafe OnBrepRegionTopology WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
		{
			// A zero address yields null, not an empty wrapper.
			if (ptr == IntPtr.Zero)
			{
				return null;
			}
			if (isConst)
			{
				// A const wrapper ignores doDelete, so it never frees the memory.
				return new OnBrepRegionTopology((ON_BrepRegionTopology*)ptr.ToPointer(), owner);
			}
			return new OnBrepRegionTopology((ON_BrepRegionTopology*)ptr.ToPointer(), doDelete, owner);
		}
		public static unsafe OnBrepRegionTopology WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
		{
			if (ptr == IntPtr.Zero)
			{
				return null;
			}
			if (isConst)
			{
				return new OnBrepRegionTopology((ON_BrepRegionTopology*)ptr.ToPointer(), null);
			}
			return new OnBrepRegionTopology((ON_BrepRegionTopology*)ptr.ToPointer(), doDelete, null);
		}
		unsafe IOnBrepFaceSideArray IOnBrepRegionTopology.FaceSides
		{
			get
			{
				// The explicit interface view always gives a read-only array, even when this
				// wrapper is writable.
				return new OnBrepFaceSideArray((ON_BrepFaceSideArray*)m_cptr, this);
			}
		}
		public unsafe OnBrepFaceSideArray FaceSides
		{
			get
			{
				ON_BrepRegionTopology* ptr = m_ptr;
				if (ptr == null)
				{
					// The face-side array is read at the start of the native object itself, so
					// both pointers are cast directly.
					return new OnBrepFaceSideArray((ON_BrepFaceSideArray*)m_cptr, this);
				}
				// false means the array wrapper never frees memory that belongs to this object.
				return new OnBrepFaceSideArray((ON_BrepFaceSideArray*)ptr, false, this);
			}
			set
			{
				ON_BrepRegionTopology* ptr = m_ptr;
				if (ptr == null)
				{
					throw new ConstException("OnBrepRegionTopology", "property_m_FS");
				}
				ON_BrepFaceSideArray* cptr = value.m_cptr;
                ON_BrepFaceSideArray* ptr2 = (ON_BrepFaceSideArray*)ptr;
				// Skips assigning the array to itself. A null value throws NullReferenceException
				// at value.m_cptr before this check.
				if (ptr2 != cptr)
				{
					Module1.FaceSideArrayHeader_set_FaceSides((FaceSideArrayHeader*)ptr2, (FaceSideArrayHeader*)cptr);
				}
			}
		}
		unsafe IOnBrepRegionArray IOnBrepRegionTopology.Regions
		{
			get
			{
				// The region array sits at a fixed byte offset inside the native object; the
				// getter and setter use the same offset.
				return new OnBrepRegionArray((ON_BrepRegionArray*)((byte*)m_cptr + 16), this);
			}
		}
		public unsafe OnBrepRegionArray Regions
		{
			get
			{
				ON_BrepRegionTopology* ptr = m_ptr;
				if (ptr == null)
				{
					return new OnBrepRegionArray((ON_BrepRegionArray*)((byte*)m_cptr + 16), this);
				}
				return new OnBrepRegionArray((ON_BrepRegionArray*)((byte*)ptr + 16), false, this);
			}
			set
			{
				ON_BrepRegionTopology* ptr = m_ptr;
				if (ptr == null)
				{
					throw new ConstException("OnBrepRegionTopology", "property_m_R");
				}
				ON_BrepRegionArray* cptr = value.m_cptr;
                ON_BrepRegionArray* ptr2 = (ON_BrepRegionArray*)((byte*)ptr + 16);
				if (ptr2 != cptr)
				{
					Module1.RegionArrayHeader_set_Regions((RegionArrayHeader*)ptr2, (RegionArrayHeader*)cptr);
				}
			}
		}
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Create(IOnBrep brep)
		{
			ON_BrepRegionTopology* ptr = m_ptr;
			if (ptr == null)
			{
				throw new ConstException("OnBrepRegionTopology", "Create");
			}
			// A null brep is passed to the native call as a null pointer. A non-OnBrep
			// implementation throws InvalidCastException.
			ON_Brep* cptr = null;
			if (brep != null)
			{
				cptr = ((OnBrep)brep).constNativePtr;
			}
			return Module1.ON_BrepRegionTopology_Create(ptr, cptr);
		}
		public unsafe OnBrep Brep()
		{
            // The returned OnBrep does not own the native brep and keeps this wrapper reachable as
            // its owner.
            ON_Brep* brep = Module1.ON_BrepRegionTopology_Brep(m_cptr);
            if (brep == null)
			{
				return null;
			}
			return new OnBrep(brep, false, this);
		}
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool IsValid()
		{
            // Without a log, no diagnostic text is written.
            return Module1.ON_BrepRegionTopology_IsValid(m_cptr, null);
		}
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool IsValid(OnTextLog text_log)
		{
			ON_TextLog* text_log2 = null;
			if (text_log != null)
			{
				text_log2 = text_log.m_ptr;
			}
			return Module1.ON_BrepRegionTopology_IsValid(m_cptr, text_log2);
		}
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Read(ref OnBinaryArchive archive)
		{
			// Reading overwrites the object, so it needs a writable pointer. Write below needs
			// only m_cptr.
			ON_BrepRegionTopology* ptr = m_ptr;
			if (ptr == null)
			{
				throw new ConstException("OnBrepRegionTopology", "Read");
			}
			ON_BinaryArchive* archive2 = archive.m_ptr;
			return Module1.ON_BrepRegionTopology_Read(ptr, archive2);
		}
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool Write(ref OnBinaryArchive archive)
		{
			ON_BinaryArchive* archive2 = archive.m_ptr;
			return Module1.ON_BrepRegionTopology_Write(m_cptr, archive2);
		}
		public unsafe uint SizeOf()
		{
            return Module1.ON_BrepRegionTopology_SizeOf(m_cptr);
		}
		protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
		{
			if (disposing)
			{
				// The true path also calls GC.SuppressFinalize, and Dispose() then calls it again;
				// the repeated call has no further effect.
				ReleaseNativeAndSuppressFinalize();
				return;
			}
			ReleaseNative();
		}
		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}
		/// <summary>
		/// Writable pointer; null means the wrapper is read-only.
		/// </summary>
		internal unsafe ON_BrepRegionTopology* m_ptr;
		internal unsafe ON_BrepRegionTopology* m_cptr;
		/// <summary>
		/// Only held so the owner stays reachable; it is never read here.
		/// </summary>
		internal object m_pOwnerObject;
		/// <summary>
		/// When true, releasing the wrapper destroys and deletes the native object behind m_ptr.
		/// </summary>
		internal bool m_bDoDelete;
	}
}

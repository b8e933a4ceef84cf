/*
 * Wraps a native ON_OffsetSurfaceValue record with five fields: doubles s, t, distance and radius
 * at byte offsets 0, 8, 16 and 24, and an int index at offset 32. It has no public constructor.
 * Instances come from WrapNativePointer or from internal constructors that choose read-only or
 * writable access and whether disposal frees the memory. Getters read through m_cptr, and setters
 * need m_ptr or throw ConstException. Releasing an owned object calls only delete, with no native
 * destructor call first, and this is skipped during shutdown.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
	public class OnOffsetSurfaceValue : IOnOffsetSurfaceValue, IDisposable
	{
		/// <summary>
		/// Writable pointer; null makes every setter throw.
		/// </summary>
		internal unsafe ON_OffsetSurfaceValue* m_ptr;
		/// <summary>
		/// Read pointer used by every getter.
		/// </summary>
		internal unsafe ON_OffsetSurfaceValue* m_cptr;
		/// <summary>
		/// Holds the owner object so it stays reachable while this wrapper points into its memory.
		/// </summary>
		internal object m_pOwnerObject;
		/// <summary>
		/// When true and m_ptr is set, disposal deletes the native record unless
		/// Module1.g_InShutDown is set.
		/// </summary>
		internal bool m_bDoDelete;
		/// <summary>
		/// Produces an empty wrapper with null pointers and m_bDoDelete false, for
		/// SetNativePointers to fill.
		/// </summary>
		protected unsafe OnOffsetSurfaceValue(ValueType s)
		{
			this.m_ptr = null;
			this.m_cptr = null;
		}
		/// <summary>
		/// Read-only and non-deleting: only m_cptr is set.
		/// </summary>
		internal unsafe OnOffsetSurfaceValue(ON_OffsetSurfaceValue* ptr, object owner)
		{
			this.m_cptr = ptr;
			this.m_ptr = null;
			this.m_bDoDelete = false;
			this.m_pOwnerObject = owner;
		}
		/// <summary>
		/// Writable wrapper with no owner; handleDelete controls deletion.
		/// </summary>
		internal unsafe OnOffsetSurfaceValue(ON_OffsetSurfaceValue* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete)
		{
			this.m_bDoDelete = handleDelete;
			this.m_ptr = ptr;
			this.m_cptr = ptr;
			this.m_pOwnerObject = null;
		}
		/// <summary>
		/// Writable wrapper that also holds owner.
		/// </summary>
		internal unsafe OnOffsetSurfaceValue(ON_OffsetSurfaceValue* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
		{
			this.m_bDoDelete = handleDelete;
			this.m_ptr = ptr;
			this.m_cptr = ptr;
			this.m_pOwnerObject = owner;
		}
		~OnOffsetSurfaceValue()
		{
			this.Dispose(false);
		}
		/// <summary>
		/// Afterwards disposal clears the pointers without deleting the record.
		/// </summary>
		internal virtual void ReleaseOwnership()
		{
			this.m_bDoDelete = false;
		}
		/// <summary>
		/// Repoints without changing m_bDoDelete, so the current ownership flag then applies to the
		/// new pointer.
		/// </summary>
		internal unsafe void SetPointers(ON_OffsetSurfaceValue* cptr, ON_OffsetSurfaceValue* ptr)
		{
			this.m_cptr = cptr;
			this.m_ptr = ptr;
		}
		protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
		{
			this.m_bDoDelete = on;
		}
		/// <summary>
		/// Fills only an empty wrapper with a non-zero ptr and returns false otherwise. bConstOnly
		/// keeps it read-only.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
		{
			bool result;
			if (this.m_cptr == null && this.m_ptr == null && !(ptr == IntPtr.Zero))
			{
				this.m_cptr = (ON_OffsetSurfaceValue*)ptr.ToPointer();
				if (!bConstOnly)
				{
					this.m_ptr = (ON_OffsetSurfaceValue*)ptr.ToPointer();
				}
				result = true;
			}
			else
			{
				result = false;
			}
			return result;
		}
		protected void SetOwnerReference(object owner)
		{
			this.m_pOwnerObject = owner;
		}
		/// <summary>
		/// Returns the read pointer, which is non-zero for read-only wrappers too.
		/// </summary>
		public unsafe IntPtr InternalPointer
		{
			get
			{
				return new IntPtr((void*)this.m_cptr);
			}
		}
		/// <summary>
		/// Deletes only an owned, writable record outside shutdown, then clears both pointers and
		/// the flag so a second call deletes nothing.
		/// </summary>
		private unsafe void DestroyNative()
		{
			ON_OffsetSurfaceValue* ptr = this.m_ptr;
			if (ptr != null && this.m_bDoDelete && !Module1.g_InShutDown)
			{
				Module1.delete((void*)ptr);
			}
			this.m_bDoDelete = false;
			this.m_ptr = null;
			this.m_cptr = null;
			GC.SuppressFinalize(this);
		}
		/// <summary>
		/// Finalizer counterpart of DestroyNative, without GC.SuppressFinalize.
		/// </summary>
		private unsafe void FinalizeNative()
		{
			ON_OffsetSurfaceValue* ptr = this.m_ptr;
			if (ptr != null && this.m_bDoDelete && !Module1.g_InShutDown)
			{
				Module1.delete((void*)ptr);
			}
			this.m_bDoDelete = false;
			this.m_ptr = null;
			this.m_cptr = null;
		}
		/// <summary>
		/// A zero pointer gives null. With isConst the wrapper is read-only and doDelete
		/// is ignored, so it never frees the memory.
		/// </summary>
		public static unsafe OnOffsetSurfaceValue WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
		{
			OnOffsetSurfaceValue result;
			if (ptr == IntPtr.Zero)
			{
				result = null;
			}
			else if (isConst)
			{
				result = new OnOffsetSurfaceValue((ON_OffsetSurfaceValue*)ptr.ToPointer(), owner);
			}
			else
			{
				result = new OnOffsetSurfaceValue((ON_OffsetSurfaceValue*)ptr.ToPointer(), doDelete, owner);
			}
			return result;
		}
		/// <summary>
		/// Same as above, with no owner.
		/// </summary>
		public static unsafe OnOffsetSurfaceValue WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
		{
			OnOffsetSurfaceValue result;
			if (ptr == IntPtr.Zero)
			{
				result = null;
			}
			else if (isConst)
			{
				result = new OnOffsetSurfaceValue((ON_OffsetSurfaceValue*)ptr.ToPointer(), null);
			}
			else
			{
				result = new OnOffsetSurfaceValue((ON_OffsetSurfaceValue*)ptr.ToPointer(), doDelete, null);
			}
			return result;
		}
		/// <summary>
		/// First field, at offset 0, so no offset is added.
		/// </summary>
		public unsafe double m_s
		{
			get
			{
				return *(double*)this.m_cptr;
			}
			set
			{
				ON_OffsetSurfaceValue* ptr = this.m_ptr;
				if (ptr == null)
				{
					throw new ConstException("OnOffsetSurfaceValue", "property_m_s");
				}
				*(double*)ptr = value;
			}
		}
		public unsafe double m_t
		{
			get
			{
				return *(double*)((long)this.m_cptr + 8);
			}
			set
			{
				ON_OffsetSurfaceValue* ptr = this.m_ptr;
				if (ptr == null)
				{
					throw new ConstException("OnOffsetSurfaceValue", "property_m_t");
				}
				*(double*)((long)ptr + 8) = value;
			}
		}
		public unsafe double m_distance
		{
			get
			{
				return *(double*)((long)this.m_cptr + 16);
			}
			set
			{
				ON_OffsetSurfaceValue* ptr = this.m_ptr;
				if (ptr == null)
				{
					throw new ConstException("OnOffsetSurfaceValue", "property_m_distance");
				}
				*(double*)((long)ptr + 16) = value;
			}
		}
		public unsafe double m_radius
		{
			get
			{
				return *(double*)((long)this.m_cptr + 24);
			}
			set
			{
				ON_OffsetSurfaceValue* ptr = this.m_ptr;
				if (ptr == null)
				{
					throw new ConstException("OnOffsetSurfaceValue", "property_m_radius");
				}
				*(double*)((long)ptr + 24) = value;
			}
		}
		/// <summary>
		/// The only int field, 32 bytes in, following four 8-byte doubles.
		/// </summary>
		public unsafe int m_index
		{
			get
			{
				return *(int*)((long)this.m_cptr + 32);
			}
			set
			{
				ON_OffsetSurfaceValue* ptr = this.m_ptr;
				if (ptr == null)
				{
					throw new ConstException("OnOffsetSurfaceValue", "property_m_index");
				}
				*(int*)((long)ptr + 32) = value;
			}
		}
		/// <summary>
		/// disposing selects DestroyNative; the finalizer path uses FinalizeNative.
		/// </summary>
		protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
		{
			if (disposing)
			{
				this.DestroyNative();
			}
			else
			{
				this.FinalizeNative();
			}
		}
		/// <summary>
		/// After this call both pointers are null.
		/// </summary>
		public void Dispose()
		{
			this.Dispose(true);
			GC.SuppressFinalize(this);
		}
	}
}

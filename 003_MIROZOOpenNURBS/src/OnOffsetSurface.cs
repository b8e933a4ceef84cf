/*
 * Wraps a native ON_OffsetSurface, a surface proxy that holds a base surface and an offset
 * function. It uses the same two-pointer scheme: getters read m_cptr, and mutators need m_ptr,
 * throwing ConstException when it is null. The public constructor and op_Implicit allocate a
 * 112-byte native block and construct into it, while WrapNativePointer, Cast and ConstCast wrap
 * objects that already exist. SetBaseSurface can move ownership of the base surface to the native
 * side by clearing that surface's delete flag. BaseSurface and OffsetFunction return wrappers that
 * keep this object as their owner.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
	public class OnOffsetSurface : OnSurfaceProxy, IOnOffsetSurface
	{
		/// <summary>
		/// Writable pointer; null means read-only.
		/// </summary>
		internal unsafe ON_OffsetSurface* m_ptr;
		/// <summary>
		/// Read pointer used by BaseSurface, iOffsetFunction and Duplicate.
		/// </summary>
		internal unsafe ON_OffsetSurface* m_cptr;
		/// <summary>
		/// Allocates 112 bytes natively, constructs the object in place and wraps it as writable
		/// with handleDelete true.
		/// </summary>
		public unsafe OnOffsetSurface() : this(Module1.ON_OffsetSurface_New((ON_OffsetSurface*)Module1.@new(112u)), true, null) { }
		/// <summary>
		/// Read-only constructor; if assignment fails before flag is set, the finally block
		/// disposes the base.
		/// </summary>
		internal unsafe OnOffsetSurface(ON_OffsetSurface* ptr, object owner) : base((ON_SurfaceProxy*)ptr, owner)
		{
			bool flag = false;
			try
			{
				this.m_cptr = ptr;
				this.m_ptr = null;
				flag = true;
			}
			finally
			{
				if (!flag)
				{
					base.Dispose(true);
				}
			}
		}
		/// <summary>
		/// Writable constructor; handleDelete and owner go to the proxy base.
		/// </summary>
		internal unsafe OnOffsetSurface(ON_OffsetSurface* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner) : base((ON_SurfaceProxy*)ptr, handleDelete, owner)
		{
			bool flag = false;
			try
			{
				this.m_ptr = ptr;
				this.m_cptr = ptr;
				flag = true;
			}
			finally
			{
				if (!flag)
				{
					base.Dispose(true);
				}
			}
		}
		/// <summary>
		/// Sets this level, then delegates to the proxy base's SetPointers so every level of the
		/// hierarchy names the same object.
		/// </summary>
		internal unsafe void SetPointers(ON_OffsetSurface* cptr, ON_OffsetSurface* ptr)
		{
			this.m_cptr = cptr;
			this.m_ptr = ptr;
			base.SetPointers((ON_SurfaceProxy*)cptr, (ON_SurfaceProxy*)ptr);
		}
		/// <summary>
		/// Acts only on an empty wrapper with a non-zero ptr and returns false otherwise.
		/// bConstOnly leaves m_ptr null; the base receives the same arguments.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
		{
			bool result;
			if (this.m_cptr == null && this.m_ptr == null && !(ptr == IntPtr.Zero))
			{
				this.m_cptr = (ON_OffsetSurface*)ptr.ToPointer();
				if (!bConstOnly)
				{
					this.m_ptr = (ON_OffsetSurface*)ptr.ToPointer();
				}
				base.SetNativePointers(ptr, bConstOnly);
				result = true;
			}
			else
			{
				result = false;
			}
			return result;
		}
		/// <summary>
		/// A zero pointer gives null. isConst chooses the read-only constructor and ignores
		/// doDelete.
		/// </summary>
		public static unsafe OnOffsetSurface WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
		{
			OnOffsetSurface result;
			if (ptr == IntPtr.Zero)
			{
				result = null;
			}
			else if (isConst)
			{
				result = new OnOffsetSurface((ON_OffsetSurface*)ptr.ToPointer(), owner);
			}
			else
			{
				result = new OnOffsetSurface((ON_OffsetSurface*)ptr.ToPointer(), doDelete, owner);
			}
			return result;
		}
		/// <summary>
		/// Same as above, with no owner.
		/// </summary>
		public static unsafe OnOffsetSurface WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
		{
			OnOffsetSurface result;
			if (ptr == IntPtr.Zero)
			{
				result = null;
			}
			else if (isConst)
			{
				result = new OnOffsetSurface((ON_OffsetSurface*)ptr.ToPointer(), null);
			}
			else
			{
				result = new OnOffsetSurface((ON_OffsetSurface*)ptr.ToPointer(), doDelete, null);
			}
			return result;
		}
		/// <summary>
		/// Only clears this level's pointers; base.Dispose(true) follows from Dispose.
		/// </summary>
		private unsafe void DestroyNative()
		{
			this.m_ptr = null;
			this.m_cptr = null;
		}
		/// <summary>
		/// A null other gives null. Otherwise other must be an OnOffsetSurface, or the cast throws
		/// InvalidCastException. A new 112-byte block is built from other's read pointer and
		/// wrapped with handleDelete true.
		/// </summary>
		public static unsafe OnOffsetSurface op_Implicit(IOnOffsetSurface other)
		{
			OnOffsetSurface result;
			OnOffsetSurface result2;
			if (other != null)
			{
				ON_OffsetSurface* cptr = ((OnOffsetSurface)other).m_cptr;
				ON_OffsetSurface* tmp_ = (ON_OffsetSurface*)Module1.@new(112u);
				ON_OffsetSurface* ptr;
				try
				{
					if (tmp_ != null)
					{
						ptr = Module1.ON_OffsetSurface_op_Implicit(tmp_, cptr);
					}
					else
					{
						ptr = null;
					}
				}
				catch
				{
					// The raw block is freed only when native construction throws, and the
					// exception is then rethrown.
					Module1.delete((void*)tmp_);
					throw;
				}
				result = new OnOffsetSurface(ptr, true, null);
				result2 = result;
			}
			else
			{
				result2 = null;
			}
			return result2;
		}
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool SetBaseSurface(OnSurface base_surface, [MarshalAs(UnmanagedType.U1)] bool bManage)
		{
			ON_OffsetSurface* ptr = this.m_ptr;
			if (ptr == null)
			{
				throw new ConstException("OnOffsetSurface", "SetBaseSurface");
			}
			bool flag = Module1.ON_OffsetSurface_SetBaseSurface(ptr, base_surface.m_ptr, bManage);
			bool result;
			if (flag)
			{
				if (bManage)
				{
					base_surface.m_bDoDelete = false;
				}
				result = flag;
			}
			else
			{
				result = flag;
			}
			return result;
		}
		[return: MarshalAs(UnmanagedType.U1)]
		public unsafe bool SetBaseSurface(IOnSurface base_surface)
		{
			ON_OffsetSurface* ptr = this.m_ptr;
			if (ptr == null)
			{
				throw new ConstException("OnOffsetSurface", "SetBaseSurface");
			}
			OnSurface onSurface = (OnSurface)base_surface;
			return Module1.ON_OffsetSurface_SetBaseSurface(ptr, onSurface.m_cptr);
		}
		/// <summary>
		/// Returns null when the native call returns null. Otherwise the result uses the
		/// two-argument OnSurface constructor and keeps this as owner.
		/// </summary>
		public unsafe IOnSurface BaseSurface()
		{
			ON_Surface* ptr = Module1.ON_OffsetSurface_BaseSurface(this.m_cptr);
			IOnSurface result;
			if (ptr == null)
			{
				result = null;
			}
			else
			{
				result = new OnSurface(ptr, this);
			}
			return result;
		}
		/// <summary>
		/// Needs a writable wrapper. handleDelete is false, so disposing the returned function
		/// never destroys or deletes the native function.
		/// </summary>
		public unsafe OnOffsetSurfaceFunction OffsetFunction()
		{
			ON_OffsetSurface* ptr = this.m_ptr;
			if (ptr == null)
			{
				throw new ConstException("OnOffsetSurface", "OffsetFunction");
			}
			return new OnOffsetSurfaceFunction(Module1.ON_OffsetSurface_OffsetFunction(ptr), false, this);
		}
		/// <summary>
		/// Read-only path used by the interface method: the wrapper has only m_cptr and never
		/// deletes.
		/// </summary>
		internal virtual unsafe IOnOffsetSurfaceFunction iOffsetFunction()
		{
			return new OnOffsetSurfaceFunction(Module1.ON_OffsetSurface_iOffsetFunction(this.m_cptr), this);
		}
		IOnOffsetSurfaceFunction IOnOffsetSurface.OffsetFunction()
		{
			return this.iOffsetFunction();
		}
		public unsafe OnOffsetSurface Duplicate()
		{
			// A null result gives null; otherwise the copy is owned, with handleDelete true, and
			// has no owner.
			ON_OffsetSurface* ptr = Module1.ON_OffsetSurface_Duplicate(this.m_cptr);
			OnOffsetSurface result;
			if (ptr == null)
			{
				result = null;
			}
			else
			{
				result = new OnOffsetSurface(ptr, true, null);
			}
			return result;
		}
		public static unsafe OnOffsetSurface Cast(OnObject from)
		{
			// A null native cast gives null; otherwise the result is a writable, non-deleting
			// wrapper owned by from.
			ON_OffsetSurface* ptr = Module1.ON_OffsetSurface_Cast(from.m_ptr);
			OnOffsetSurface result;
			if (ptr == null)
			{
				result = null;
			}
			else
			{
				result = new OnOffsetSurface(ptr, false, from);
			}
			return result;
		}
		public static unsafe IOnOffsetSurface ConstCast(IOnObject from)
		{
			// Casts from's read pointer and returns a read-only wrapper owned by from.
			ON_OffsetSurface* ptr = Module1.ON_OffsetSurface_ConstCast(((OnObject)from).m_cptr);
			IOnOffsetSurface result;
			if (ptr == null)
			{
				result = null;
			}
			else
			{
				result = new OnOffsetSurface(ptr, from);
			}
			return result;
		}
		protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
		{
			// Clears this level, then the finally block makes the base dispose even if clearing
			// throws.
			if (disposing)
			{
				try
				{
					this.DestroyNative();
				}
				finally
				{
					base.Dispose(true);
				}
			}
			else
			{
				base.Dispose(false);
			}
		}
	}
}

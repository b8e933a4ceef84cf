/*
 * Wraps a native ON_DetailView pointer as managed geometry and exposes three values stored at
 * fixed byte offsets inside it: a page-per-model ratio, an embedded view and a boundary curve.
 * Each wrapper keeps two pointers. Getters read through m_cptr, and setters need m_ptr, so a null
 * m_ptr makes the wrapper read-only and every setter throws ConstException. Instances come from
 * the WrapNativePointer factories, Duplicate, Cast and ConstCast, and the base class receives the
 * same pointer cast to ON_Geometry. Disposal clears this level's pointers before handing off to
 * the base Dispose.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{
	public class OnDetailView : OnGeometry, IOnDetailView
	{
		/// <summary>
		/// Writable pointer; null on a read-only wrapper, which is what makes each setter throw.
		/// </summary>
		internal unsafe ON_DetailView* m_ptr;
		/// <summary>
		/// Read pointer, used by every getter and by Duplicate; it is set for both read-only and
		/// writable wrappers.
		/// </summary>
		internal unsafe ON_DetailView* m_cptr;
		/// <summary>
		/// Read-only constructor: only m_cptr is set. If the body throws before flag becomes true,
		/// the finally block runs base.Dispose(true) so the base state does not outlive a failed
		/// construction.
		/// </summary>
		internal unsafe OnDetailView(ON_DetailView* ptr, object owner) : base((ON_Geometry*)ptr, owner)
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
		/// Writable constructor: both pointers name the same native object, and handleDelete is
		/// passed to the base constructor.
		/// </summary>
		internal unsafe OnDetailView(ON_DetailView* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner) : base((ON_Geometry*)ptr, handleDelete, owner)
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
		/// Repoints this level, the ON_Geometry level and the ON_Object level together, so every
		/// base field names the same object; updating only one level would leave the others
		/// pointing at the old one.
		/// </summary>
		internal unsafe void SetPointers(ON_DetailView* cptr, ON_DetailView* ptr)
		{
			this.m_cptr = cptr;
			this.m_ptr = ptr;
			base.m_cptr = (ON_Geometry*)cptr;
			base.m_ptr = (ON_Geometry*)ptr;
			((OnObject)this).m_cptr = (ON_Object*)cptr;
			((OnObject)this).m_ptr = (ON_Object*)ptr;
		}
		/// <summary>
		/// Fills only an empty wrapper. If either pointer is already set or ptr is zero, nothing
		/// changes and the result is false. With bConstOnly true only m_cptr is set, and the same
		/// pointer and flag then go to the base.
		/// </summary>
		[return: MarshalAs(UnmanagedType.U1)]
		protected unsafe bool SetNativePointers(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
		{
			bool result;
			if (this.m_cptr == null && this.m_ptr == null && !(ptr == IntPtr.Zero))
			{
				this.m_cptr = (ON_DetailView*)ptr.ToPointer();
				if (!bConstOnly)
				{
					this.m_ptr = (ON_DetailView*)ptr.ToPointer();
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
		/// A zero pointer gives null. isConst picks the read-only constructor, which ignores
		/// doDelete; otherwise doDelete becomes handleDelete.
		/// </summary>
		public static unsafe OnDetailView WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
		{
			OnDetailView result;
			if (ptr == IntPtr.Zero)
			{
				result = null;
			}
			else if (isConst)
			{
				result = new OnDetailView((ON_DetailView*)ptr.ToPointer(), owner);
			}
			else
			{
				result = new OnDetailView((ON_DetailView*)ptr.ToPointer(), doDelete, owner);
			}
			return result;
		}
		/// <summary>
		/// Same choice as the overload above, with no owner object.
		/// </summary>
		public static unsafe OnDetailView WrapNativePointer(IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
		{
			OnDetailView result;
			if (ptr == IntPtr.Zero)
			{
				result = null;
			}
			else if (isConst)
			{
				result = new OnDetailView((ON_DetailView*)ptr.ToPointer(), null);
			}
			else
			{
				result = new OnDetailView((ON_DetailView*)ptr.ToPointer(), doDelete, null);
			}
			return result;
		}
		/// <summary>
		/// Frees nothing itself; it only clears this level's pointers before Dispose calls the
		/// base.
		/// </summary>
		private unsafe void DestroyNative()
		{
			this.m_ptr = null;
			this.m_cptr = null;
		}
		/// <summary>
		/// Double stored 16 bytes into the native object.
		/// </summary>
		public unsafe double m_page_per_model_ratio
		{
			get
			{
				return *(double*)((long)this.m_cptr + 16);
			}
			set
			{
				ON_DetailView* ptr = this.m_ptr;
				if (ptr == null)
				{
					throw new ConstException("OnDetailView", "property_m_page_per_model_ratio");
				}
				*(double*)((long)ptr + 16) = value;
			}
		}
		/// <summary>
		/// The interface getter always uses the two-argument constructor, even when this wrapper is
		/// writable.
		/// </summary>
		unsafe IOn3dmView IOnDetailView.m_view
		{
			get
			{
				return new On3dmView((ON_3dmView*)((long)this.m_cptr + 24), this);
			}
		}
		/// <summary>
		/// The view lives 24 bytes inside the native object rather than as a separate allocation.
		/// The result therefore keeps this as owner, and on a writable wrapper it is built with
		/// handleDelete false.
		/// </summary>
		public unsafe On3dmView m_view
		{
			get
			{
				ON_DetailView* ptr = this.m_ptr;
				On3dmView result;
				if (ptr == null)
				{
					result = new On3dmView((ON_3dmView*)((long)this.m_cptr + 24), this);
				}
				else
				{
					result = new On3dmView((ON_3dmView*)((long)ptr + 24), false, this);
				}
				return result;
			}
			set
			{
				ON_DetailView* ptr = this.m_ptr;
				if (ptr == null)
				{
					throw new ConstException("OnDetailView", "property_m_view");
				}
				// value.m_cptr is read directly, so a null value throws NullReferenceException.
				Module1.ON_3dmView_set_m_view((ON_3dmView*)((long)ptr + 24), value.m_cptr);
			}
		}
		unsafe IOnNurbsCurve IOnDetailView.m_boundary
		{
			get
			{
				// Same read-only construction as the interface m_view, for the curve 1088 bytes
				// in.
				return new OnNurbsCurve((ON_NurbsCurve*)((long)this.m_cptr + 1088), this);
			}
		}
		/// <summary>
		/// Boundary curve embedded 1088 bytes in; it follows the same read-only or writable choice
		/// as m_view.
		/// </summary>
		public unsafe OnNurbsCurve m_boundary
		{
			get
			{
				ON_DetailView* ptr = this.m_ptr;
				OnNurbsCurve result;
				if (ptr == null)
				{
					result = new OnNurbsCurve((ON_NurbsCurve*)((long)this.m_cptr + 1088), this);
				}
				else
				{
					result = new OnNurbsCurve((ON_NurbsCurve*)((long)ptr + 1088), false, this);
				}
				return result;
			}
			set
			{
				ON_DetailView* ptr = this.m_ptr;
				if (ptr == null)
				{
					throw new ConstException("OnDetailView", "property_m_boundary");
				}
				Module1.ON_NurbsCurve_set_m_boundary((ON_NurbsCurve*)((long)ptr + 1088), value.m_cptr);
			}
		}
		public unsafe OnDetailView Duplicate()
		{
			// A null result from the native duplicate gives null. Otherwise the copy gets
			// handleDelete true and no owner, so it stands apart from this wrapper.
			ON_DetailView* ptr = Module1.ON_DetailView_Duplicate(this.m_cptr);
			OnDetailView result;
			if (ptr == null)
			{
				result = null;
			}
			else
			{
				result = new OnDetailView(ptr, true, null);
			}
			return result;
		}
		public static unsafe OnDetailView Cast(OnObject from)
		{
			// A null native cast gives null; otherwise the result is a writable wrapper that does
			// not delete and keeps from as its owner.
			ON_DetailView* ptr = Module1.ON_DetailView_Cast(from.m_ptr);
			OnDetailView result;
			if (ptr == null)
			{
				result = null;
			}
			else
			{
				result = new OnDetailView(ptr, false, from);
			}
			return result;
		}
		public static unsafe IOnDetailView ConstCast(IOnObject from)
		{
			// Read-only counterpart of Cast: it casts from's read pointer and wraps it with only
			// m_cptr set.
			ON_DetailView* ptr = Module1.ON_DetailView_ConstCast(((OnObject)from).m_cptr);
			IOnDetailView result;
			if (ptr == null)
			{
				result = null;
			}
			else
			{
				result = new OnDetailView(ptr, from);
			}
			return result;
		}
		protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
		{
			// On an explicit dispose this level is cleared first, and the finally block makes
			// base.Dispose(true) run even if clearing throws. The finalizer path goes straight to
			// the base.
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

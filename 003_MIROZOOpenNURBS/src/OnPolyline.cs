/*
 * Wraps a native polyline by reusing its point-array base. Every constructor passes the same
 * native pointer, cast to ON_3dPointArray, to On3dPointArray, so this class and its bases view one
 * block, and the base decides whether it is freed. This class keeps its own typed read and write
 * pointers: queries use m_cptr, and mutating methods throw ConstException when m_ptr is zero.
 * Queries forward to Module1 polyline functions, and point or vector results are fresh managed
 * wrappers that the native calls fill.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using Microsoft.VisualC;
namespace MIROZO.OpenNURBS {
    [DefaultMemberAttribute("Item")]
    public class OnPolyline : On3dPointArray,IOnPolyline {
	#region members
	internal unsafe ON_Polyline *m_ptr;
	internal unsafe ON_Polyline *m_cptr;
	#endregion
	/// <summary>
	/// Allocates raw native storage and wraps it as owned and writable, with no owner object.
	/// </summary>
	public unsafe OnPolyline () : this ((ON_Polyline *) Module1.@new(16u), true, null) { }
	/// <summary>
	/// Read-only view: m_ptr stays zero. If setting the fields failed, the finally block disposes
	/// the base, which has already taken the pointer.
	/// </summary>
	internal unsafe OnPolyline (ON_Polyline * ptr, Object owner): base ((ON_3dPointArray *) ptr, owner) {
	    bool success=false;
	    try {
		m_cptr = ptr;
		m_ptr = (ON_Polyline *) 0;
		success=true;
	    } finally {
		if(success==false) {base.Dispose(true);}
	    }
	}
	/// <summary>
	/// handleDelete goes to the base. This class never frees memory itself.
	/// </summary>
	internal unsafe OnPolyline (ON_Polyline * ptr, bool handleDelete, Object owner): base ((ON_3dPointArray *) ptr, handleDelete, owner) {
	    bool success=false;
	    try {
		m_ptr = ptr;
		m_cptr = ptr;
		success=true;
	    } finally {
		if(success==false) {base.Dispose(true);}
	    }
	}
	/// <summary>
	/// Updates the pointers at three levels, this class, On3dPointArray and ArrayOn3dPoint, so
	/// every inherited method sees the same block and the same read-only state.
	/// </summary>
	internal unsafe void SetPointers (ON_Polyline* cptr, ON_Polyline* ptr) {
	    this.m_cptr = cptr;
	    this.m_ptr = ptr;
	    base.m_cptr = (ON_3dPointArray*) cptr;
	    base.m_ptr = (ON_3dPointArray*) ptr;
	    ((ArrayOn3dPoint)this).m_cptr = (NativeArrayOn3dPoint*) cptr;
	    ((ArrayOn3dPoint)this).m_ptr = (NativeArrayOn3dPoint*) ptr;
	}

	/// <summary>
	/// Hides the base method instead of overriding it. Only an empty wrapper with a nonzero ptr is
	/// attached; the base call's result is ignored and true is returned.
	/// </summary>
	protected unsafe bool SetNativePointers (IntPtr ptr, bool bConstOnly) {
	    if(this.m_cptr == (ON_Polyline *) 0 && this.m_ptr == (ON_Polyline *) 0 && ptr != IntPtr.Zero) {
		this.m_cptr = (ON_Polyline*) ptr.ToPointer();
		if(!bConstOnly) {
		    this.m_ptr = (ON_Polyline*) ptr.ToPointer();
		}
		base.SetNativePointers(ptr, bConstOnly);
		return true;
	    }
	    return false;
	}
	new public static unsafe OnPolyline WrapNativePointer (IntPtr ptr, bool isConst, bool doDelete, Object owner) {
	    if(ptr == IntPtr.Zero) {
		return null;
	    }
	    if(isConst) {
		return new OnPolyline ((ON_Polyline *) ptr.ToPointer(), owner);
	    }
	    return new OnPolyline ((ON_Polyline *) ptr.ToPointer(), doDelete, owner);
	}
	new public static unsafe OnPolyline WrapNativePointer (IntPtr ptr, bool isConst, bool doDelete) {
	    if(ptr == IntPtr.Zero) {
		return null;
	    }
	    if(isConst) {
		return new OnPolyline ((ON_Polyline *) ptr.ToPointer(), null);
	    }
	    return new OnPolyline ((ON_Polyline *) ptr.ToPointer(), doDelete, null);
	}
	/// <summary>
	/// Only zeroes this class's pointers; freeing is left to base.Dispose.
	/// </summary>
	unsafe void IntDispose () {
	    m_ptr = (ON_Polyline *) 0;
	    m_cptr = (ON_Polyline *) 0;
	}
	/// <summary>
	/// Rebuilds the points in place from circle, which must be an OnCircle. A read-only wrapper
	/// throws first.
	/// </summary>
	public unsafe bool CreateInscribedPolygon (IOnCircle circle, int side_count) {
	    ON_Polyline * ptr = this.m_ptr;
	    if(ptr == (ON_Polyline *) 0) {
		throw new ConstException("OnPolyline", "CreateInscribedPolygon");
	    }
	    ON_Circle * circlePtr = ((OnCircle)circle).m_cptr;
	    bool rc = Module1.ON_Polyline_CreateInscribedPolygon(ptr, circlePtr, side_count);
	    return rc;
	}
	public unsafe bool CreateCircumscribedPolygon (IOnCircle circle, int side_count) {
	    ON_Polyline * ptr = this.m_ptr;
	    if(ptr == (ON_Polyline *) 0) {
		throw new ConstException("OnPolyline", "CreateCircumscribedPolygon");
	    }
	    ON_Circle * circlePtr = ((OnCircle)circle).m_cptr;
	    bool rc = Module1.ON_Polyline_CreateCircumscribedPolygon(ptr, circlePtr, side_count);
	    return rc;
	}
	public unsafe bool CreateStarPolygon (IOnCircle circle, double other_radius, int corner_count) {
	    ON_Polyline * ptr = this.m_ptr;
	    if(ptr == (ON_Polyline *) 0) {
		throw new ConstException("OnPolyline", "CreateStarPolygon");
	    }
	    ON_Circle * circlePtr = ((OnCircle)circle).m_cptr;
	    bool rc = Module1.ON_Polyline_CreateStarPolygon(ptr, circlePtr, other_radius, corner_count);
	    return rc;
	}
	public unsafe bool IsValid () {
	    bool rc = Module1.ON_Polyline_IsValid(m_cptr, 0.0);
	    return rc;
	}
	public unsafe bool IsValid (double tolerance) {
	    bool rc = Module1.ON_Polyline_IsValid(m_cptr, tolerance);
	    return rc;
	}
	/// <summary>
	/// The tolerance defaults to 0.0, and the native int result is returned unchanged.
	/// </summary>
	public unsafe int Clean () {
	    ON_Polyline * ptr = this.m_ptr;
	    if(ptr == (ON_Polyline *) 0) {
		throw new ConstException("OnPolyline", "Clean");
	    }
	    int rc = Module1.ON_Polyline_Clean(ptr, 0.0);
	    return rc;
	}
	public unsafe int Clean (double tolerance) {
	    ON_Polyline * ptr = this.m_ptr;
	    if(ptr == (ON_Polyline *) 0) {
		throw new ConstException("OnPolyline", "Clean");
	    }
	    int rc = Module1.ON_Polyline_Clean(ptr, tolerance);
	    return rc;
	}
	public unsafe int PointCount () {
	    int rc = Module1.ON_Polyline_PointCount(m_cptr);
	    return rc;
	}
	public unsafe int SegmentCount () {
	    int rc = Module1.ON_Polyline_SegmentCount(m_cptr);
	    return rc;
	}
	/// <summary>
	/// The tolerance defaults to 0.0, as in IsValid.
	/// </summary>
	public unsafe bool IsClosed () {
	    bool rc = Module1.ON_Polyline_IsClosed(m_cptr, 0.0);
	    return rc;
	}
	public unsafe bool IsClosed (double tolerance) {
	    bool rc = Module1.ON_Polyline_IsClosed(m_cptr, tolerance);
	    return rc;
	}
	public unsafe double Length () {
	    double rc = (double) Module1.ON_Polyline_Length(m_cptr);
	    return rc;
	}
	/// <summary>
	/// With true, the finally block makes base.Dispose(true) run even if clearing the pointers
	/// throws. With false, this class's pointers stay set and only the base runs.
	/// </summary>
	protected override void Dispose(bool a) {
		if(a) {
			try {IntDispose();} finally {
				base.Dispose(true);
			}
		} else {
			base.Dispose(false);
		}
	}

      /// <summary>
      /// segment_index is passed to the native call without a range check.
      /// </summary>
      public unsafe On3dVector SegmentDirection(int segment_index)
      {
        On3dVector rc = new On3dVector();
        Module1.ON_Polyline_SegmentDirection(m_cptr, segment_index, rc.m_ptr);
        return rc;
      }

      public unsafe On3dVector SegmentTangent(int segment_index)
      {
        On3dVector rc = new On3dVector();
        Module1.ON_Polyline_SegmentTangent(m_cptr, segment_index, rc.m_ptr);
        return rc;
      }

      /// <summary>
      /// t is passed unchanged; DerivativeAt and TangentAt below follow the same pattern with a new
      /// vector.
      /// </summary>
      public unsafe On3dPoint PointAt(double t)
      {
        On3dPoint rc = new On3dPoint();
        Module1.ON_Polyline_PointAt(m_cptr, t, rc.m_ptr);
        return rc;
      }

      public unsafe On3dVector DerivativeAt(double t)
      {
        On3dVector rc = new On3dVector();
        Module1.ON_Polyline_DerivativeAt(m_cptr, t, rc.m_ptr);
        return rc;
      }

      public unsafe On3dVector TangentAt(double t)
      {
        On3dVector rc = new On3dVector();
        Module1.ON_Polyline_TangentAt(m_cptr, t, rc.m_ptr);
        return rc;
      }

      /// <summary>
      /// A null test_point passes a null pointer to the native call instead of throwing.
      /// </summary>
      public unsafe On3dPoint ClosestPointTo(IOn3dPoint test_point)
      {
        On3dPoint rc = new On3dPoint();
        Module1.ON_Polyline_ClosestPointTo(m_cptr, test_point == null ? null : ((On3dPoint)test_point).constPointer, rc.m_ptr);
        return rc;
      }

      /// <summary>
      /// Both segment indices are forwarded unchanged, and the native call writes the found
      /// parameter into t.
      /// </summary>
      public unsafe bool ClosestPointTo(IOn3dPoint test_point, ref double t, int segment_index0, int segment_index1)
      {
        return Module1.ON_Polyline_ClosestPointTo(m_cptr, test_point == null ? null : ((On3dPoint)test_point).constPointer, ref t, segment_index0, segment_index1);
      }

      public unsafe bool ClosestPointTo(IOn3dPoint test_point, ref double t)
      {
        return Module1.ON_Polyline_ClosestPointTo(m_cptr, test_point == null ? null : ((On3dPoint)test_point).constPointer, ref t);
      }
    }
}

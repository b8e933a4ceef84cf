/*
 * Wraps a native line object through two pointers: m_cptr serves the queries, and m_ptr is zero
 * for read-only views and is checked by every mutating method, which throws ConstException when it
 * is zero. Constructors either allocate and build a native line that this wrapper owns, or adopt
 * an existing pointer with ownership chosen by the caller and an optional owner reference. Each
 * query casts its interface arguments to the concrete wrapper types and passes their native
 * pointers into Module1 calls. Point, vector and box results are fresh managed wrappers that the
 * native call fills. Dispose frees the native line only when this wrapper is writable and owns it.
 */
using System;
using System.Runtime.CompilerServices;
using Microsoft.VisualC;
namespace MIROZO.OpenNURBS {
    public class OnLine : IOnLine,IDisposable {
	#region members
	/// <summary>
	/// Writable native pointer. It is zero for read-only wrappers, and each mutating method checks
	/// it before touching the line.
	/// </summary>
	internal unsafe ON_Line *m_ptr;
	/// <summary>
	/// Read pointer used by queries. It equals m_ptr for mutable wrappers and is the only nonzero
	/// pointer for const views.
	/// </summary>
	internal unsafe ON_Line *m_cptr;
	/// <summary>
	/// Stored so the object that owns the native memory stays reachable while this view exists;
	/// nothing in this class reads it.
	/// </summary>
	internal Object m_pOwnerObject;
	/// <summary>
	/// When true, disposal destroys and frees m_ptr. Disposal and ReleaseOwnership clear it.
	/// </summary>
	internal bool m_bDoDelete;
	#endregion
	/// <summary>
	/// Builds an owned native line from the two points. start and end must be On3dPoint instances:
	/// another implementation fails the cast, and null fails when constPointer is read.
	/// </summary>
	public unsafe OnLine(IOn3dPoint start,IOn3dPoint end) {
	    m_bDoDelete=true;
	    ON_Line * ptr;
	    ON_3dPoint * startPtr=((On3dPoint)start).constPointer;
	    ON_3dPoint * endPtr=((On3dPoint)end).constPointer;
	    bool success=false;
	    ON_Line *l=null;
	    try {
		// Allocates raw native storage. The finally block frees it only if ON_Line_New throws
		// before success is set, so a failed construction leaves no block behind.
		l=(ON_Line*) Module1.@new(48u);
		if(l!=null) {
		  ptr=(ON_Line * )Module1.ON_Line_New(l,startPtr,endPtr);
		  success=true;
		} else {
		  // A null allocation is not treated as an error: the wrapper ends up with both pointers
		  // zero, so queries pass a zero pointer and mutating calls throw ConstException.
		  ptr=(ON_Line *)0;
		  success=true;
		}
	    } finally {
		if(success==false) {
		  Module1.delete((void *)l);
		}
	    }
	    m_ptr=ptr;
	    m_cptr=ptr;
	}

	/// <summary>
	/// Uses the same allocate-then-construct pattern as the two-point constructor, with the native
	/// default constructor.
	/// </summary>
	public unsafe OnLine() {
	    m_bDoDelete=true;
	    ON_Line * ptr;
	    ON_Line *l=null;
	    bool success=false;
	    try {
		l=(ON_Line*) Module1.@new(48u);
		if(l!=null) {
		  ptr=Module1.ON_Line_New(l);
		  success=true;
		} else {
		  ptr=(ON_Line *)0;
		  success=true;
		}
	    } finally {
		if(success==false) {
		  Module1.delete((void *)l);
		}
	    }
	    m_ptr=ptr;
	    m_cptr=ptr;
	}
	/// <summary>
	/// Leaves both pointers zero and m_bDoDelete false for derived types, which attach memory later
	/// through SetNativePointers.
	/// </summary>
	protected unsafe OnLine(ValueType s) {
	    m_ptr = (ON_Line *) 0;
	    m_cptr = (ON_Line *) 0;
	}
	/// <summary>
	/// Read-only view: m_ptr stays zero so mutations throw, disposal frees nothing, and owner is
	/// stored in m_pOwnerObject.
	/// </summary>
	internal unsafe OnLine (ON_Line * ptr, Object owner) {
	    m_cptr = ptr;
	    m_ptr = (ON_Line *) 0;
	    m_bDoDelete = false;
	    m_pOwnerObject = owner;
	}
	/// <summary>
	/// Mutable wrapper over existing memory, with handleDelete deciding whether disposal frees it.
	/// </summary>
	internal unsafe OnLine (ON_Line * ptr, bool handleDelete) {
	    m_bDoDelete = handleDelete;
	    m_ptr = ptr;
	    m_cptr = ptr;
	    m_pOwnerObject = null;
	}
	internal unsafe OnLine (ON_Line * ptr, bool handleDelete, Object owner) {
	    m_bDoDelete = handleDelete;
	    m_ptr = ptr;
	    m_cptr = ptr;
	    m_pOwnerObject = owner;
	}
	/// <summary>
	/// Afterwards disposal only zeroes the pointers and leaves the native line to whoever owns it
	/// now.
	/// </summary>
	internal virtual void ReleaseOwnership () {
	    m_bDoDelete = false;
	}
	/// <summary>
	/// Sets both pointers with no check, so passing zero for ptr makes the wrapper read-only. The
	/// ownership flag is unchanged.
	/// </summary>
	internal unsafe void SetPointers (ON_Line * cptr, ON_Line * ptr) {
	    m_cptr = cptr;
	    m_ptr = ptr;
	}
	protected void SetDoDeleteFlag (bool on) {
	    m_bDoDelete = on;
	}
	/// <summary>
	/// Attaches memory only to an empty wrapper and only for a nonzero ptr; otherwise it returns
	/// false and changes nothing. With bConstOnly, m_ptr stays zero, so the wrapper is read-only.
	/// </summary>
	protected unsafe bool SetNativePointers (IntPtr ptr, bool bConstOnly) {
	    if(m_cptr == (ON_Line *) 0 && m_ptr == (ON_Line *) 0 && ptr != IntPtr.Zero) {
		m_cptr = (ON_Line*) ptr.ToPointer();
		if(!bConstOnly) {
		    m_ptr = (ON_Line*) ptr.ToPointer();
		}
		return true;
	    }
	    return false;
	}
	protected void SetOwnerReference (Object owner) {
	    m_pOwnerObject = owner;
	}
	#region disposal logic
	/// <summary>
	/// Dispose(true) path. The native line is destroyed and freed only if m_ptr is nonzero, the
	/// wrapper owns it, and the global shutdown flag is false. Pointers and flag are zeroed in
	/// every case, so a second call frees nothing.
	/// </summary>
	unsafe void IntDispose () {
	    ON_Line* ptr=this.m_ptr;
	    if(ptr != (ON_Line *) 0 && m_bDoDelete && (Module1.g_InShutDown == false)) {
		Module1.ON_Line_Destroy(ptr);
		ON_Line* deletePtr=ptr;
		Module1.delete((void *)deletePtr);
	    }
	    m_bDoDelete = false;
	    m_ptr = (ON_Line *) 0;
	    m_cptr = (ON_Line *) 0;
	    GC.SuppressFinalize(this);
	}
	/// <summary>
	/// Same as IntDispose but without SuppressFinalize, for the Dispose(false) path.
	/// </summary>
	unsafe void IntDisposeDestructor () {
	    ON_Line* ptr=this.m_ptr;
	    if(ptr != (ON_Line *) 0 && m_bDoDelete && (Module1.g_InShutDown == false)) {
		Module1.ON_Line_Destroy(ptr);
		ON_Line* deletePtr=ptr;
		Module1.delete((void *)deletePtr);
	    }
	    m_bDoDelete = false;
	    m_ptr = (ON_Line *) 0;
	    m_cptr = (ON_Line *) 0;
	}
	#endregion
	/// <summary>
	/// A zero pointer gives null rather than an empty wrapper. With isConst, doDelete is
	/// ignored: the result never frees the memory but keeps the owner alive.
	/// </summary>
	public static unsafe OnLine WrapNativePointer (IntPtr ptr, bool isConst, bool doDelete, Object owner) {
	    if(ptr == IntPtr.Zero) {
		return null;
	    }
	    if(isConst) {
		return new OnLine ((ON_Line *) ptr.ToPointer(), owner);
	    }
	    return new OnLine ((ON_Line *) ptr.ToPointer(), doDelete, owner);
	}
	public static unsafe OnLine WrapNativePointer (IntPtr ptr, bool isConst, bool doDelete) {
	    if(ptr == IntPtr.Zero) {
		return null;
	    }
	    if(isConst) {
		return new OnLine ((ON_Line *) ptr.ToPointer(), null);
	    }
	    return new OnLine ((ON_Line *) ptr.ToPointer(), doDelete, null);
	}
	/// <summary>
	/// Exposes m_cptr, so a read-only view still reports its address. The value is zero after
	/// disposal.
	/// </summary>
	public unsafe IntPtr InternalPointer {
	    get {
		IntPtr  rc =  new System.IntPtr ((void *) this.m_cptr);
		return rc;
	    }
	}
	/// <summary>
	/// Access through the interface always gives a read-only point, even on a mutable line.
	/// </summary>
	unsafe IOn3dPoint IOnLine.from {
	    get {
		return new On3dPoint ((ON_3dPoint*) (&(this.m_cptr->from)), this);
	    }
	}
	/// <summary>
	/// On a const line this returns a read-only point view. Otherwise it returns a writable view
	/// that never frees memory, so changing its coordinates changes this line. Passing this as
	/// owner keeps the line wrapper reachable while the point is in use.
	/// </summary>
	public unsafe On3dPoint from {
	    get {
		ON_Line * ptr = this.m_ptr;
		if(ptr == (ON_Line *) 0) {
		    return new On3dPoint ((ON_3dPoint*) (&(this.m_cptr->from)), this);
		} else {
		    return new On3dPoint ((ON_3dPoint*) (&ptr->from), false, this);
		}
	    }
	}
	unsafe IOn3dPoint IOnLine.to {
	    get {
		return new On3dPoint ((ON_3dPoint*) (&(this.m_cptr->to)), this);
	    }
	}
	/// <summary>
	/// Mirrors from for the end point, with the same const and writable cases.
	/// </summary>
	public unsafe On3dPoint to {
	    get {
		ON_Line * ptr = this.m_ptr;
		if(ptr == (ON_Line *) 0) {
		    return new On3dPoint ((ON_3dPoint*) (&(this.m_cptr->to)), this);
		} else {
		    return new On3dPoint ((ON_3dPoint*) (&ptr->to), false, this);
		}
	    }
	}
	public unsafe bool IsValid () {
	    bool rc = Module1.ON_Line_IsValid(m_cptr);
	    return rc;
	}
	/// <summary>
	/// Rebuilds the existing native line in place. It throws ConstException on a read-only wrapper
	/// before reading the arguments.
	/// </summary>
	public unsafe bool Create (IOn3dPoint start, IOn3dPoint end) {
	    ON_Line * ptr = this.m_ptr;
	    if(ptr == (ON_Line *) 0) {
		throw new ConstException("OnLine", "Create");
	    }
	    ON_3dPoint * startPtr = ((On3dPoint)start).constPointer;
	    ON_3dPoint * endPtr = ((On3dPoint)end).constPointer;
	    bool rc = Module1.ON_Line_Create(ptr, startPtr, endPtr);
	    return rc;
	}
	/// <summary>
	/// Passes 0 as the grow argument, the same as calling the next overload with bGrowBox 0.
	/// </summary>
	public unsafe bool GetBoundingBox (ref OnBoundingBox bbox) {
	    ON_BoundingBox * bboxPtr = bbox.m_ptr;
	    bool rc = Module1.ON_Line_GetBoundingBox(m_cptr, bboxPtr, 0);
	    return rc;
	}
	public unsafe bool GetBoundingBox (ref OnBoundingBox bbox, int bGrowBox) {
	    ON_BoundingBox * bboxPtr = bbox.m_ptr;
	    bool rc = Module1.ON_Line_GetBoundingBox(m_cptr, bboxPtr, bGrowBox);
	    return rc;
	}
	/// <summary>
	/// A zero ON_Xform pointer is passed, so no transform is applied.
	/// </summary>
	public unsafe bool GetTightBoundingBox (ref OnBoundingBox tight_bbox) {
	    ON_BoundingBox * tight_bboxPtr = tight_bbox.m_ptr;
	    bool rc = Module1.ON_Line_GetTightBoundingBox(m_cptr, tight_bboxPtr, 0, (ON_Xform *) 0);
	    return rc;
	}
	public unsafe bool GetTightBoundingBox (ref OnBoundingBox tight_bbox, int bGrowBox) {
	    ON_BoundingBox * tight_bboxPtr = tight_bbox.m_ptr;
	    bool rc = Module1.ON_Line_GetTightBoundingBox(m_cptr, tight_bboxPtr, bGrowBox, (ON_Xform *) 0);
	    return rc;
	}
	/// <summary>
	/// A null xform maps to a zero pointer, as in the shorter overloads. Any other non-null
	/// implementation fails the cast to OnXform.
	/// </summary>
	public unsafe bool GetTightBoundingBox (ref OnBoundingBox tight_bbox, int bGrowBox, IOnXform xform) {
	    ON_BoundingBox * tight_bboxPtr = tight_bbox.m_ptr;
	    OnXform x=((OnXform)xform);
	    ON_Xform * xformPtr = (ON_Xform *) 0;
	    if(x != null) {
		xformPtr = x.m_cptr;
	    }
	    bool rc = Module1.ON_Line_GetTightBoundingBox(m_cptr, tight_bboxPtr, bGrowBox, xformPtr);
	    return rc;
	}
	/// <summary>
	/// The tolerance defaults to 0.0.
	/// </summary>
	public unsafe bool InPlane (ref OnPlane plane) {
	    ON_Plane * planePtr = plane.m_ptr;
	    bool rc = Module1.ON_Line_InPlane(m_cptr, planePtr, 0.0);
	    return rc;
	}
	public unsafe bool InPlane (ref OnPlane plane, double tolerance) {
	    ON_Plane * planePtr = plane.m_ptr;
	    bool rc = Module1.ON_Line_InPlane(m_cptr, planePtr, tolerance);
	    return rc;
	}
	public unsafe double Length () {
	    double rc = (double) Module1.ON_Line_Length(m_cptr);
	    return rc;
	}
	/// <summary>
	/// The point is dereferenced and passed by value, so a null test_point fails before the native
	/// call.
	/// </summary>
	public unsafe double DistanceTo (IOn3dPoint test_point) {
	    ON_3dPoint * test_pointPtr = ((On3dPoint)test_point).constPointer;
	    double rc = (double) Module1.ON_Line_DistanceTo(m_cptr, *test_pointPtr);
	    return rc;
	}
	/// <summary>
	/// L must be an OnLine. Its read pointer is used, so const lines are accepted.
	/// </summary>
	public unsafe double MinimumDistanceTo (IOnLine L) {
	    ON_Line * LPtr = ((OnLine)L).m_cptr;
	    double rc = (double) Module1.ON_Line_MinimumDistanceTo(m_cptr, LPtr);
	    return rc;
	}
	public unsafe double MinimumDistanceTo (IOn3dPoint P) {
	    ON_3dPoint * PPtr = ((On3dPoint)P).constPointer;
	    double rc = (double) Module1.ON_Line_MinimumDistanceTo(m_cptr, PPtr);
	    return rc;
	}
	public unsafe double MaximumDistanceTo (IOnLine L) {
	    ON_Line * LPtr = ((OnLine)L).m_cptr;
	    double rc = (double) Module1.ON_Line_MaximumDistanceTo(m_cptr, LPtr);
	    return rc;
	}
	public unsafe double MaximumDistanceTo (IOn3dPoint P) {
	    ON_3dPoint * PPtr = ((On3dPoint)P).constPointer;
	    double rc = (double) Module1.ON_Line_MaximumDistanceTo(m_cptr, PPtr);
	    return rc;
	}
	public unsafe bool IsFartherThan (double d, IOnLine L) {
	    ON_Line * LPtr = ((OnLine)L).m_cptr;
	    bool rc = Module1.ON_Line_IsFartherThan(m_cptr, d, LPtr);
	    return rc;
	}
	public unsafe bool IsFartherThan (double d, IOn3dPoint P) {
	    ON_3dPoint * PPtr = ((On3dPoint)P).constPointer;
	    bool rc = Module1.ON_Line_IsFartherThan(m_cptr, d, PPtr);
	    return rc;
	}
	public unsafe void Reverse () {
	    ON_Line * ptr = this.m_ptr;
	    if(ptr == (ON_Line *) 0) {
		throw new ConstException("OnLine", "Reverse");
	    }
	    Module1.ON_Line_Reverse(ptr);
	}
	/// <summary>
	/// The m_ptr check comes first, so a read-only wrapper throws before xform is cast.
	/// </summary>
	public unsafe bool Transform (IOnXform xform) {
	    ON_Line * ptr = this.m_ptr;
	    if(ptr == (ON_Line *) 0) {
		throw new ConstException("OnLine", "Transform");
	    }
	    ON_Xform * xformPtr = ((OnXform)xform).m_cptr;
	    bool rc = Module1.ON_Line_Transform(ptr, xformPtr);
	    return rc;
	}
	/// <summary>
	/// Takes the angle in radians; the next overload takes its sine and cosine directly instead.
	/// </summary>
	public unsafe bool Rotate (double angle_in_radians, IOn3dVector axis_of_rotation, IOn3dPoint center_of_rotation) {
	    ON_Line * ptr = this.m_ptr;
	    if(ptr == (ON_Line *) 0) {
		throw new ConstException("OnLine", "Rotate");
	    }
	    ON_3dVector * axis_of_rotationPtr = ((On3dVector)axis_of_rotation).m_cptr;
	    ON_3dPoint * center_of_rotationPtr = ((On3dPoint)center_of_rotation).constPointer;
	    bool rc = Module1.ON_Line_Rotate(ptr, angle_in_radians, axis_of_rotationPtr, center_of_rotationPtr);
	    return rc;
	}
	public unsafe bool Rotate (double sin_angle, double cos_angle, IOn3dVector axis_of_rotation, IOn3dPoint center_of_rotation) {
	    ON_Line * ptr = this.m_ptr;
	    if(ptr == (ON_Line *) 0) {
		throw new ConstException("OnLine", "Rotate");
	    }
	    ON_3dVector * axis_of_rotationPtr = ((On3dVector)axis_of_rotation).m_cptr;
	    ON_3dPoint * center_of_rotationPtr = ((On3dPoint)center_of_rotation).constPointer;
	    bool rc = Module1.ON_Line_Rotate(ptr, sin_angle, cos_angle, axis_of_rotationPtr, center_of_rotationPtr);
	    return rc;
	}
	public unsafe bool Translate (IOn3dVector delta) {
	    ON_Line * ptr = this.m_ptr;
	    if(ptr == (ON_Line *) 0) {
		throw new ConstException("OnLine", "Translate");
	    }
	    ON_3dVector * deltaPtr = ((On3dVector)delta).m_cptr;
	    bool rc = Module1.ON_Line_Translate(ptr, deltaPtr);
	    return rc;
	}
	/// <summary>
	/// Tolerances default to 0.0 and all three domains to zero pointers. A null surfaceB becomes a
	/// zero pointer instead of throwing, but x must be non-null because its m_ptr is read. Events
	/// are written into x's native array, and the int comes straight from the native call.
	/// </summary>
	public unsafe int IntersectSurface (IOnSurface surfaceB, ref ArrayOnX_EVENT x) {
	    OnSurface tempsurfaceB=(OnSurface)surfaceB;
	    ON_Surface * surfaceBPtr = (ON_Surface *) 0;
	    if(tempsurfaceB != null) {
		surfaceBPtr = tempsurfaceB.m_cptr;
	    }
	    NativeIntersectionEvent * xPtr = x.m_ptr;
	    int rc = Module1.ON_Line_IntersectSurface(m_cptr, surfaceBPtr, xPtr, 0.0, 0.0, (ON_Interval *) 0, (ON_Interval *) 0, (ON_Interval *) 0);
	    return rc;
	}
	public unsafe int IntersectSurface (IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance) {
	    OnSurface tempsurfaceB=(OnSurface)surfaceB;
	    ON_Surface * surfaceBPtr = (ON_Surface *) 0;
	    if(tempsurfaceB != null) {
		surfaceBPtr = tempsurfaceB.m_cptr;
	    }
	    NativeIntersectionEvent * xPtr = x.m_ptr;
	    int rc = Module1.ON_Line_IntersectSurface(m_cptr, surfaceBPtr, xPtr, intersection_tolerance, 0.0, (ON_Interval *) 0, (ON_Interval *) 0, (ON_Interval *) 0);
	    return rc;
	}
	public unsafe int IntersectSurface (IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance) {
	    OnSurface tempsurfaceB=(OnSurface)surfaceB;
	    ON_Surface * surfaceBPtr = (ON_Surface *) 0;
	    if(tempsurfaceB != null) {
		surfaceBPtr = tempsurfaceB.m_cptr;
	    }
	    NativeIntersectionEvent * xPtr = x.m_ptr;
	    int rc = Module1.ON_Line_IntersectSurface(m_cptr, surfaceBPtr, xPtr, intersection_tolerance, overlap_tolerance, (ON_Interval *) 0, (ON_Interval *) 0, (ON_Interval *) 0);
	    return rc;
	}
	/// <summary>
	/// Each optional interval maps to its read pointer, or to zero when null. The longer overloads
	/// add the surface u and v domains the same way.
	/// </summary>
	public unsafe int IntersectSurface (IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval line_domain) {
	    OnSurface tempsurfaceB=(OnSurface)surfaceB;
	    ON_Surface * surfaceBPtr = (ON_Surface *) 0;
	    if(tempsurfaceB != null) {
		surfaceBPtr = tempsurfaceB.m_cptr;
	    }
	    NativeIntersectionEvent * xPtr = x.m_ptr;
	    OnInterval templine_domain=(OnInterval)line_domain;
	    ON_Interval * line_domainPtr = (ON_Interval *) 0;
	    if(templine_domain != null) {
		line_domainPtr = templine_domain.m_cptr;
	    }
	    int rc = Module1.ON_Line_IntersectSurface(m_cptr, surfaceBPtr, xPtr, intersection_tolerance, overlap_tolerance, line_domainPtr, (ON_Interval *) 0, (ON_Interval *) 0);
	    return rc;
	}
	public unsafe int IntersectSurface (IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval line_domain, IOnInterval surfaceB_udomain) {
	    OnSurface tempsurfaceB=(OnSurface)surfaceB;
	    ON_Surface * surfaceBPtr = (ON_Surface *) 0;
	    if(tempsurfaceB != null) {
		surfaceBPtr = tempsurfaceB.m_cptr;
	    }
	    NativeIntersectionEvent * xPtr = x.m_ptr;
	    OnInterval templine_domain=(OnInterval)line_domain;
	    ON_Interval * line_domainPtr = (ON_Interval *) 0;
	    if(templine_domain != null) {
		line_domainPtr = templine_domain.m_cptr;
	    }
	    OnInterval tempsurfaceB_udomain=(OnInterval)surfaceB_udomain;
	    ON_Interval * surfaceB_udomainPtr = (ON_Interval *) 0;
	    if(tempsurfaceB_udomain != null) {
		surfaceB_udomainPtr = tempsurfaceB_udomain.m_cptr;
	    }
	    int rc = Module1.ON_Line_IntersectSurface(m_cptr, surfaceBPtr, xPtr, intersection_tolerance, overlap_tolerance, line_domainPtr, surfaceB_udomainPtr, (ON_Interval *) 0);
	    return rc;
	}
	public unsafe int IntersectSurface (IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval line_domain, IOnInterval surfaceB_udomain, IOnInterval surfaceB_vdomain) {
	    OnSurface tempsurfaceB=(OnSurface)surfaceB;
	    ON_Surface * surfaceBPtr = (ON_Surface *) 0;
	    if(tempsurfaceB != null) {
		surfaceBPtr = tempsurfaceB.m_cptr;
	    }
	    NativeIntersectionEvent * xPtr = x.m_ptr;
	    OnInterval templine_domain=(OnInterval)line_domain;
	    ON_Interval * line_domainPtr = (ON_Interval *) 0;
	    if(templine_domain != null) {
		line_domainPtr = templine_domain.m_cptr;
	    }
	    OnInterval tempsurfaceB_udomain=(OnInterval)surfaceB_udomain;
	    ON_Interval * surfaceB_udomainPtr = (ON_Interval *) 0;
	    if(tempsurfaceB_udomain != null) {
		surfaceB_udomainPtr = tempsurfaceB_udomain.m_cptr;
	    }
	    OnInterval tempsurfaceB_vdomain=(OnInterval)surfaceB_vdomain;
	    ON_Interval * surfaceB_vdomainPtr = (ON_Interval *) 0;
	    if(tempsurfaceB_vdomain != null) {
		surfaceB_vdomainPtr = tempsurfaceB_vdomain.m_cptr;
	    }
	    int rc = Module1.ON_Line_IntersectSurface(m_cptr, surfaceBPtr, xPtr, intersection_tolerance, overlap_tolerance, line_domainPtr, surfaceB_udomainPtr, surfaceB_vdomainPtr);
	    return rc;
	}
	/// <summary>
	/// A true argument runs IntDispose, which also suppresses finalization. A false argument runs
	/// the variant that does not.
	/// </summary>
	virtual protected void Dispose(bool a) {
		if(a) {
			IntDispose();
		} else {
			IntDisposeDestructor();
		}
	}
	public void Dispose() {
	  this.Dispose(true);
	  GC.SuppressFinalize(this);
	}

      /// <summary>
      /// Returns a new box instead of filling a caller's box; the native call writes into the new
      /// box's m_ptr.
      /// </summary>
      public unsafe OnBoundingBox BoundingBox()
      {
        OnBoundingBox rc = new OnBoundingBox();
        Module1.ON_Line_BoundingBox(m_cptr, rc.m_ptr);
        return rc;
      }

      /// <summary>
      /// The result is a fresh vector whose native storage the call fills. Tangent below works the
      /// same way.
      /// </summary>
      public unsafe On3dVector Direction()
      {
        On3dVector rc = new On3dVector();
        Module1.ON_Line_Direction(m_cptr, rc.m_ptr);
        return rc;
      }

      public unsafe On3dVector Tangent()
      {
        On3dVector rc = new On3dVector();
        Module1.ON_Line_Tangent(m_cptr, rc.m_ptr);
        return rc;
      }

      /// <summary>
      /// t is passed unchanged to the native call, which writes the point into a new On3dPoint.
      /// </summary>
      public unsafe On3dPoint PointAt(double t)
      {
        On3dPoint rc = new On3dPoint();
        Module1.ON_Line_PointAt(m_cptr, t, rc.m_ptr);
        return rc;
      }

      /// <summary>
      /// A null test_point passes a null pointer to the native call instead of throwing.
      /// </summary>
      public unsafe On3dPoint ClosestPointTo(IOn3dPoint test_point)
      {
        On3dPoint rc = new On3dPoint();
        Module1.ON_Line_ClosestPointTo(m_cptr, test_point == null ? null : ((On3dPoint)test_point).constPointer, rc.m_ptr);
        return rc;
      }

      /// <summary>
      /// The native call writes the closest point's parameter into t, and its success flag is
      /// returned.
      /// </summary>
      public unsafe bool ClosestPointTo(IOn3dPoint test_point, ref double t)
      {
        return Module1.ON_Line_ClosestPointTo(m_cptr, test_point == null ? null : ((On3dPoint)test_point).constPointer, ref t);
      }
    }
}

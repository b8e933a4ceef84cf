/*
 * Wraps a native ON_Curve for managed callers and forwards its operations to UnsafeNativeMethods,
 * passing the wrapped pointers along. Two pointers are kept. m_cptr serves read-only queries and
 * m_ptr serves calls that change the curve. A wrapper built as const leaves m_ptr null, and the
 * mutating methods then throw ConstException. SetPointers mirrors the pointers into the OnGeometry
 * and OnObject fields so all levels address the same native object. Shorter overloads fill omitted
 * arguments with fixed defaults before calling the same native entry point, and null interval,
 * plane, point or array arguments mostly become null native pointers. New native curves returned
 * by Duplicate, DuplicateCurve, NurbsCurve and Split are wrapped with handleDelete true.
 */
namespace MIROZO.OpenNURBS
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Represents a general curve and its member functions.
    /// </summary>
    public unsafe partial class OnCurve : OnGeometry, IOnCurve
    {
        /// <summary>
        /// Pointer for calls that modify the native curve. Null marks the wrapper as const:
        /// SetDomain, RemoveShortSegments and DestroyCurveTree check it and throw ConstException
        /// before any native call. Cast also builds its wrapper from the m_ptr of the object it is
        /// given.
        /// </summary>
        internal ON_Curve* m_ptr; /* must match ON_Curve* m_ptr;   */
        /// <summary>
        /// Pointer used for read-only native calls, and almost every query passes this one. Both
        /// native-pointer constructors set it, so a const wrapper still answers queries even though
        /// m_ptr is null.
        /// </summary>
        internal ON_Curve* m_cptr; /* must match ON_Curve* m_cptr; */

        /// <summary>
        /// Hands the value to the base without touching either pointer, so both keep their default
        /// null until SetNativePointers or SetPointers fills them. This is exactly the state
        /// SetNativePointers requires before it will accept a pointer.
        /// </summary>
        protected OnCurve(ValueType s) : base(s) { }

        /// <summary>
        /// Const form: only m_cptr is set and m_ptr is explicitly cleared, so queries work while
        /// mutating methods throw ConstException. The owner goes to the base together with the
        /// pointer cast to ON_Geometry*.
        /// </summary>
        internal OnCurve(ON_Curve* ptr, object owner)
            : base((ON_Geometry*)ptr, owner)
        {
            // rc turns true only after both assignments finish. If an exception leaves the try
            // block first, the finally disposes what the base constructor already set up, and then
            // the exception propagates.
            bool rc = false;
            try
            {
                m_cptr = ptr;
                m_ptr = null;
                rc = true;
            }
            finally
            {
                if (!rc)
                    base.Dispose(true);
            }
        }

        /// <summary>
        /// Mutable form: m_ptr and m_cptr both refer to the same native curve, and handleDelete is
        /// passed to the base along with the owner.
        /// </summary>
        internal OnCurve(ON_Curve* ptr, bool handleDelete, object owner)
            : base((ON_Geometry*)ptr, handleDelete, owner)
        {
            // Same guard as the const constructor: base.Dispose(true) runs only when an exception
            // escapes before rc is set.
            bool rc = false;
            try
            {
                m_ptr = ptr;
                m_cptr = ptr;
                rc = true;
            }
            finally
            {
                if (!rc)
                    base.Dispose(true);
            }
        }

        /// <summary>
        /// Replaces the pointers on all three levels at once. OnGeometry and OnObject declare
        /// fields with the same names, so each level has to be named explicitly: base for
        /// OnGeometry and a cast to OnObject for the root. Without that, inherited methods would
        /// keep using the old native object. Example: SetPointers(p, null) makes the wrapper const
        /// everywhere, with all three m_ptr fields null and all three m_cptr fields equal to p.
        /// </summary>
        internal void SetPointers(ON_Curve* cptr, ON_Curve* ptr)
        {
            m_cptr = cptr;
            m_ptr = ptr;
            base.m_cptr = (ON_Geometry*)cptr;
            base.m_ptr = (ON_Geometry*)ptr;
            ((OnObject)this).m_cptr = (ON_Object*)cptr;
            ((OnObject)this).m_ptr = (ON_Object*)ptr;
        }

        /// <summary>
        /// Attaches a pointer only once. It acts only when both pointers are still null and ptr is
        /// non-zero, and otherwise returns false with nothing changed, for example on a second call
        /// or with IntPtr.Zero. With bConstOnly true only m_cptr is set, which gives a const
        /// wrapper. The same ptr and flag are then handed to the base implementation.
        /// </summary>
        protected bool SetNativePointers(IntPtr ptr, bool bConstOnly)
        {
            if (m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
            {
                m_cptr = (ON_Curve*)ptr;
                if (!bConstOnly)
                    m_ptr = (ON_Curve*)ptr;
                base.SetNativePointers(ptr, bConstOnly);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Returns null for a zero pointer instead of building an empty wrapper. With isConst true,
        /// doDelete is ignored and the wrapper is const and keeps the owner.
        /// </summary>
        public static OnCurve WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
        {
            // A zero pointer yields null, so callers never get a wrapper whose pointers are all
            // null.
            if (ptr == IntPtr.Zero)
                return null;

            // With isConst false, both pointers are set and doDelete reaches the base as
            // handleDelete. The const constructor has no such parameter.
            return isConst ? new OnCurve((ON_Curve*)ptr, owner) : new OnCurve((ON_Curve*)ptr, doDelete, owner);
        }

        /// <summary>
        /// Same choice as the four-argument overload, but with a null owner.
        /// </summary>
        public static OnCurve WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
        {
            if (ptr == IntPtr.Zero)
                return null;

            return isConst ? new OnCurve((ON_Curve*)ptr, null) : new OnCurve((ON_Curve*)ptr, doDelete, null);
        }

        #region member functions

        /// <summary>
        /// Sets the domain of the curve.
        /// </summary>
        /// <param name="domain">An interval to use as the domain of the curve.</param>
        /// <returns>True if successful.</returns>
        public bool SetDomain(IOnInterval domain)
        {
            // Reads the mutable pointer into a local before the check. A const wrapper has m_ptr
            // null and throws here, before any native call.
            var ptr = m_ptr;
            if (ptr == null)
                throw new ConstException("OnCurve", "SetDomain");
            // The cast requires an OnInterval. Another IOnInterval implementation throws
            // InvalidCastException, and a null domain throws NullReferenceException when m_cptr is
            // read. Only the interval's const pointer is passed.
            var pNative = ((OnInterval)domain).m_cptr;
            return UnsafeNativeMethods.ON_Curve_SetDomain(ptr, pNative);
        }

        /// <summary>
        /// Description: Determines if the start point of the curve can be connected to the end point of
        /// the curve by moving one at most one end of the curve, no more that tolerance
        /// units and no more than min_rel_size * (size of bounding box of curve) units.
        /// </summary>
        /// <param name="tolerance">Tolerance to use when checking.</param>
        /// <returns>
        /// True if curve's adjusted start and end points coincide to within tolerance units
        /// and meet the other optional conditions.
        /// </returns>
        public bool IsClosable(double tolerance)
        {
            // Passes 0.0 as min_abs_size and 10.0 as min_rel_size. The longer overloads replace
            // these values one at a time.
            return UnsafeNativeMethods.ON_Curve_IsClosable(m_cptr, tolerance, 0.0, 10.0);
        }

        /// <summary>
        /// Description: Determines if the start point of the curve can be connected to the end point of
        /// the curve by moving one at most one end of the curve, no more that tolerance
        /// units and no more than min_rel_size * (size of bounding box of curve) units.
        /// </summary>
        /// <param name="tolerance">Tolerance to use when checking.</param>
        /// <param name="min_abs_size"> The size of the end segment must be &gt;= min_abs_size.</param>
        /// <returns>
        /// True if curve's adjusted start and end points coincide to within tolerance units
        /// and meet the other optional conditions.
        /// </returns>
        public bool IsClosable(double tolerance, double min_abs_size)
        {
            // The caller chooses min_abs_size, while min_rel_size stays at 10.0.
            return UnsafeNativeMethods.ON_Curve_IsClosable(m_cptr, tolerance, min_abs_size, 10.0);
        }

        /// <summary>
        /// Description: Determines if the start point of the curve can be connected to the end point of
        /// the curve by moving one at most one end of the curve, no more that tolerance
        /// units and no more than min_rel_size * (size of bounding box of curve) units.
        /// </summary>
        /// <param name="tolerance">Tolerance to use when checking.</param>
        /// <param name="min_abs_size"> The size of the end segment must be &gt;= min_abs_size.</param>
        /// <param name="min_rel_size"> The size of the end segment must be
        /// &gt;= min_rel_size*(size of curve's bounding box).</param>
        /// <returns>
        /// True if curve's adjusted start and end points coincide to within tolerance units
        /// and meet the other optional conditions.
        /// </returns>
        public bool IsClosable(double tolerance, double min_abs_size, double min_rel_size)
        {
            // All three limits go through unchanged. Only m_cptr is used, so this also works on a
            // const wrapper.
            return UnsafeNativeMethods.ON_Curve_IsClosable(m_cptr, tolerance, min_abs_size, min_rel_size);
        }

        #region Evaluation
        /// <summary>
        /// The frame is written into the native plane behind plane.m_ptr, and the ref parameter is
        /// never reassigned. Success here means a native result of exactly 1, whereas the Ev*
        /// methods below accept any non-zero result.
        /// </summary>
        public bool FrameAt(double t, ref OnPlane plane)
        {
            return (1 == UnsafeNativeMethods.ON_Curve_FrameAt(m_cptr, (double)t, plane.m_ptr));
        }

        /// <summary>
        /// Passes side 0 and a null hint pointer. The result lands in the native point behind
        /// point.m_ptr, and any non-zero native result maps to true. The overloads further down
        /// that take ref int hint pin the caller's hint instead.
        /// </summary>
        public bool EvPoint(double t, ref On3dPoint point)
        {
            return 0 != UnsafeNativeMethods.ON_Curve_EvPoint(m_cptr, (double)t, point.m_ptr, 0, null);
        }
        /// <summary>
        /// Same evaluation with the caller's side value, still without a hint.
        /// </summary>
        public bool EvPoint(double t, ref On3dPoint point, int side)
        {
            return 0 != UnsafeNativeMethods.ON_Curve_EvPoint(m_cptr, (double)t, point.m_ptr, side, null);
        }

        /// <summary>
        /// Point and first derivative are written through the two arguments' native pointers, using
        /// side 0 and no hint.
        /// </summary>
        public bool Ev1Der(double t, ref On3dPoint point, ref On3dVector first_derivative)
        {
            return 0 != UnsafeNativeMethods.ON_Curve_Ev1Der(m_cptr, (double)t, point.m_ptr, first_derivative.m_ptr, 0, null);
        }
        /// <summary>
        /// Caller-chosen side, null hint.
        /// </summary>
        public bool Ev1Der(double t, ref On3dPoint point, ref On3dVector first_derivative, int side)
        {
            return 0 != UnsafeNativeMethods.ON_Curve_Ev1Der(m_cptr, (double)t, point.m_ptr, first_derivative.m_ptr, side, null);
        }

        /// <summary>
        /// Like Ev1Der, plus the second derivative written through second_derivative.m_ptr, with
        /// side 0 and no hint.
        /// </summary>
        public bool Ev2Der(double t, ref On3dPoint point, ref On3dVector first_derivative, ref On3dVector second_derivative)
        {
            return 0 != UnsafeNativeMethods.ON_Curve_Ev2Der(m_cptr, (double)t, point.m_ptr, first_derivative.m_ptr, second_derivative.m_ptr, 0, null);
        }
        /// <summary>
        /// Caller-chosen side, null hint.
        /// </summary>
        public bool Ev2Der(double t, ref On3dPoint point, ref On3dVector first_derivative, ref On3dVector second_derivative, int side)
        {
            return 0 != UnsafeNativeMethods.ON_Curve_Ev2Der(m_cptr, (double)t, point.m_ptr, first_derivative.m_ptr, second_derivative.m_ptr, side, null);
        }

        /// <summary>
        /// Forwards with IOnCurve.EvaluateSide.from_above. Each of these four short forms picks
        /// that side, and results come back as value types through out parameters rather than
        /// through native wrappers.
        /// </summary>
        public bool Evaluate1stDerivative(double t, out ValueTypes.Point3d point, out ValueTypes.Vector3d derivative1)
        {
            return Evaluate1stDerivative(t, out point, out derivative1, IOnCurve.EvaluateSide.from_above);
        }

        public bool Evaluate2ndDerivative(double t, out ValueTypes.Point3d point, out ValueTypes.Vector3d derivative1, out ValueTypes.Vector3d derivative2)
        {
            return Evaluate2ndDerivative(t, out point, out derivative1, out derivative2, IOnCurve.EvaluateSide.from_above);
        }

        public bool Evaluate3rdDerivative(double t, out ValueTypes.Point3d point, out ValueTypes.Vector3d derivative1, out ValueTypes.Vector3d derivative2, out ValueTypes.Vector3d derivative3)
        {
            return Evaluate3rdDerivative(t, out point, out derivative1, out derivative2, out derivative3, IOnCurve.EvaluateSide.from_above);
        }

        public bool Evaluate4thDerivative(double t, out ValueTypes.Point3d point, out ValueTypes.Vector3d derivative1, out ValueTypes.Vector3d derivative2, out ValueTypes.Vector3d derivative3, out ValueTypes.Vector3d derivative4)
        {
            return Evaluate4thDerivative(t, out point, out derivative1, out derivative2, out derivative3, out derivative4, IOnCurve.EvaluateSide.from_above);
        }
        /// <summary>
        /// Tangent counterpart of EvPoint, with side 0 and no hint. Point and tangent are written
        /// through their native pointers.
        /// </summary>
        public bool EvTangent(double t, ref On3dPoint point, ref On3dVector tangent)
        {
            return 0 != UnsafeNativeMethods.ON_Curve_EvTangent(m_cptr, (double)t, point.m_ptr, tangent.m_ptr, 0, null);
        }
        public bool EvTangent(double t, ref On3dPoint point, ref On3dVector tangent, int side)
        {
            return 0 != UnsafeNativeMethods.ON_Curve_EvTangent(m_cptr, (double)t, point.m_ptr, tangent.m_ptr, side, null);
        }
        /// <summary>
        /// Fills point, tangent and the curvature vector kappa through their three native pointers,
        /// using side 0 and no hint.
        /// </summary>
        public bool EvCurvature(double t, ref On3dPoint point, ref On3dVector tangent, ref On3dVector kappa)
        {
            return 0 != UnsafeNativeMethods.ON_Curve_EvCurvature(m_cptr, (double)t, point.m_ptr, tangent.m_ptr, kappa.m_ptr, 0, null);
        }
        public bool EvCurvature(double t, ref On3dPoint point, ref On3dVector tangent, ref On3dVector kappa, int side)
        {
            return 0 != UnsafeNativeMethods.ON_Curve_EvCurvature(m_cptr, (double)t, point.m_ptr, tangent.m_ptr, kappa.m_ptr, side, null);
        }
        #endregion Evaluation

        #region intersections
        /// <summary>
        /// Casting to OnCurve turns a null curveB into a null native pointer rather than an
        /// exception. A non-null IOnCurve of another type throws InvalidCastException. Events go to
        /// the native array behind x.m_ptr. Both tolerances are 0.0 and both domain pointers are
        /// null.
        /// </summary>
        public int IntersectCurve(IOnCurve curveB, ref ArrayOnX_EVENT x)
        {
            OnCurve crvB = (OnCurve)curveB;
            ON_Curve* curveBCPtr = null;
            if (crvB != null)
                curveBCPtr = crvB.m_cptr;
            var ptr = x.m_ptr;
            return UnsafeNativeMethods.ON_Curve_IntersectCurve(m_cptr, curveBCPtr, ptr, 0.0, 0.0, null, null);
        }

        /// <summary>
        /// The caller's intersection tolerance is used, while the overlap tolerance stays 0.0 and
        /// there are no domain limits.
        /// </summary>
        public int IntersectCurve(IOnCurve curveB, ref ArrayOnX_EVENT x, double intersection_tolerance)
        {
            OnCurve crvB = (OnCurve)curveB;
            ON_Curve* curveBCPtr = null;
            if (crvB != null)
                curveBCPtr = crvB.m_cptr;
            var ptr = x.m_ptr;
            return UnsafeNativeMethods.ON_Curve_IntersectCurve(m_cptr, curveBCPtr, ptr, intersection_tolerance, 0.0, null, null);
        }

        /// <summary>
        /// Both tolerances come from the caller, still with no domain limits.
        /// </summary>
        public int IntersectCurve(IOnCurve curveB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance)
        {
            OnCurve crvB = (OnCurve)curveB;
            ON_Curve* curveBCPtr = null;
            if (crvB != null)
                curveBCPtr = crvB.m_cptr;
            var ptr = x.m_ptr;
            return UnsafeNativeMethods.ON_Curve_IntersectCurve(m_cptr, curveBCPtr, ptr, intersection_tolerance, overlap_tolerance, null, null);
        }

        /// <summary>
        /// A null curveA_domain becomes a null pointer, the same value the shorter overloads pass.
        /// The curveB domain pointer stays null.
        /// </summary>
        public int IntersectCurve(IOnCurve curveB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval curveA_domain)
        {
            OnCurve crvB = (OnCurve)curveB;
            ON_Curve* curveBCPtr = null;
            if (crvB != null)
                curveBCPtr = crvB.m_cptr;
            var ptr = x.m_ptr;
            OnInterval domain = (OnInterval)curveA_domain;
            ON_Interval* rhs = null;
            if (domain != null)
                rhs = domain.m_cptr;
            return UnsafeNativeMethods.ON_Curve_IntersectCurve(m_cptr, curveBCPtr, ptr, intersection_tolerance, overlap_tolerance, rhs, null);
        }

        /// <summary>
        /// Each optional interval that is null becomes a null native pointer. For example, passing
        /// null for curveA_domain and an interval for curveB_domain limits only curve B. Despite
        /// their names, rhs holds A's domain and ptr holds B's, and ptr2 is the event array.
        /// </summary>
        public int IntersectCurve(IOnCurve curveB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval curveA_domain, IOnInterval curveB_domain)
        {
            OnCurve crvB = (OnCurve)curveB;
            ON_Curve* curveBCPtr = null;
            if (crvB != null)
                curveBCPtr = crvB.m_cptr;
            var ptr2 = x.m_ptr;
            OnInterval domain = (OnInterval)curveA_domain;
            ON_Interval* rhs = null;
            if (domain != null)
                rhs = domain.m_cptr;
            OnInterval interval2 = (OnInterval)curveB_domain;
            ON_Interval* ptr = null;
            if (interval2 != null)
                ptr = interval2.m_cptr;
            return UnsafeNativeMethods.ON_Curve_IntersectCurve(m_cptr, curveBCPtr, ptr2, intersection_tolerance, overlap_tolerance, rhs, ptr);
        }

        /// <summary>
        /// Surface counterpart of IntersectCurve. A null surfaceB becomes a null pointer, both
        /// tolerances are 0.0, and all three domain pointers are null.
        /// </summary>
        public int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x)
        {
            OnSurface srfB = (OnSurface)surfaceB;
            ON_Surface* surfaceBCPtr = null;
            if (srfB != null)
                surfaceBCPtr = srfB.m_cptr;
            var ptr = x.m_ptr;
            return UnsafeNativeMethods.ON_Curve_IntersectSurface(m_cptr, surfaceBCPtr, ptr, 0.0, 0.0, null, null, null);
        }
        /// <summary>
        /// Caller's intersection tolerance; overlap 0.0 and no domains.
        /// </summary>
        public int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance)
        {
            OnSurface srfB = (OnSurface)surfaceB;
            ON_Surface* surfaceBCPtr = null;
            if (srfB != null)
                surfaceBCPtr = srfB.m_cptr;
            var ptr = x.m_ptr;
            return UnsafeNativeMethods.ON_Curve_IntersectSurface(m_cptr, surfaceBCPtr, ptr, intersection_tolerance, 0.0, null, null, null);
        }
        /// <summary>
        /// Both tolerances from the caller; all domain pointers null.
        /// </summary>
        public int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance)
        {
            OnSurface srfB = (OnSurface)surfaceB;
            ON_Surface* surfaceBCPtr = null;
            if (srfB != null)
                surfaceBCPtr = srfB.m_cptr;
            var ptr = x.m_ptr;
            return UnsafeNativeMethods.ON_Curve_IntersectSurface(m_cptr, surfaceBCPtr, ptr, intersection_tolerance, overlap_tolerance, null, null, null);
        }
        /// <summary>
        /// Adds the curve domain; the surface u and v domain pointers remain null.
        /// </summary>
        public int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval curveA_domain)
        {
            OnSurface srfB = (OnSurface)surfaceB;
            ON_Surface* surfaceBCPtr = null;
            if (srfB != null)
                surfaceBCPtr = srfB.m_cptr;
            var ptr = x.m_ptr;
            OnInterval domain = (OnInterval)curveA_domain;
            ON_Interval* rhs = null;
            if (domain != null)
                rhs = domain.m_cptr;
            return UnsafeNativeMethods.ON_Curve_IntersectSurface(m_cptr, surfaceBCPtr, ptr, intersection_tolerance, overlap_tolerance, rhs, null, null);
        }
        /// <summary>
        /// Adds the surface u domain, while the v domain pointer is still null. Here ptr is the u
        /// domain and ptr2 the event array.
        /// </summary>
        public int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval curveA_domain, IOnInterval surfaceB_udomain)
        {
            OnSurface srfB = (OnSurface)surfaceB;
            ON_Surface* surfaceBCPtr = null;
            if (srfB != null)
                surfaceBCPtr = srfB.m_cptr;
            var ptr2 = x.m_ptr;
            OnInterval domain = (OnInterval)curveA_domain;
            ON_Interval* rhs = null;
            if (domain != null)
                rhs = domain.m_cptr;
            OnInterval interval2 = (OnInterval)surfaceB_udomain;
            ON_Interval* ptr = null;
            if (interval2 != null)
                ptr = interval2.m_cptr;
            return UnsafeNativeMethods.ON_Curve_IntersectSurface(m_cptr, surfaceBCPtr, ptr2, intersection_tolerance, overlap_tolerance, rhs, ptr, null);
        }
        /// <summary>
        /// Full form. Null intervals each become null pointers, and the native call receives them
        /// in the order curve domain, u domain, v domain after the two tolerances.
        /// </summary>
        public int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval curveA_domain, IOnInterval surfaceB_udomain, IOnInterval surfaceB_vdomain)
        {
            OnSurface srfB = (OnSurface)surfaceB;
            ON_Surface* surfaceBCPtr = null;
            if (srfB != null)
                surfaceBCPtr = srfB.m_cptr;
            var ptr3 = x.m_ptr;
            OnInterval domain = (OnInterval)curveA_domain;
            ON_Interval* rhs = null;
            if (domain != null)
                rhs = domain.m_cptr;
            OnInterval interval2 = (OnInterval)surfaceB_udomain;
            ON_Interval* udomPtr = null;
            if (interval2 != null)
                udomPtr = interval2.m_cptr;
            OnInterval interval3 = (OnInterval)surfaceB_vdomain;
            ON_Interval* vdomPtr = null;
            if (interval3 != null)
                vdomPtr = interval3.m_cptr;

            return UnsafeNativeMethods.ON_Curve_IntersectSurface(m_cptr, surfaceBCPtr, ptr3, intersection_tolerance, overlap_tolerance, rhs, udomPtr, vdomPtr);
        }
        #endregion intersections

        #region ON_Curve
        #region properties and attributes
        /// <summary>
        /// Description: Test a curve to see if it qualifies as a "short" curve relative
        /// to a tolerance.  A curve is "short" iff the magnitude
        /// of the change in a point on the curve is &lt;= tolerance.
        /// </summary>
        /// <param name="tolerance">
        /// Tolerance to use when checking.
        /// </param>
        /// <returns>
        /// True if curve's magnitude of change is &lt;= tolerance. 
        /// </returns>
        public virtual bool IsShort(double tolerance)
        {
            // Passes a null sub-domain pointer; the two-argument overload lets a caller limit the
            // test to an interval.
            return UnsafeNativeMethods.ON_Curve_IsShort(m_cptr, tolerance, null);
        }

        /// <summary>
        /// A null sub_domain produces the same null pointer as the one-argument overload.
        /// </summary>
        public virtual bool IsShort(double tolerance, IOnInterval sub_domain)
        {
            ON_Interval* ptr = null;
            OnInterval interval = (OnInterval)sub_domain;
            if (interval != null)
                ptr = interval.m_cptr;
            return UnsafeNativeMethods.ON_Curve_IsShort(m_cptr, tolerance, ptr);
        }

        /// <summary>
        /// Mutating call that needs m_ptr. It passes true for the flag that the two-argument
        /// overload exposes as bRemoveShortSegments.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public bool RemoveShortSegments(double tolerance)
        {
            var ptr = m_ptr;
            if (ptr == null)
                throw new ConstException("OnCurve", "RemoveShortSegments");
            return UnsafeNativeMethods.ON_Curve_RemoveShortSegments(ptr, tolerance, true);
        }

        /// <summary>
        /// Same const check; the caller's flag is forwarded unchanged.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public bool RemoveShortSegments(double tolerance, bool bRemoveShortSegments)
        {
            var ptr = m_ptr;
            if (ptr == null)
                throw new ConstException("OnCurve", "RemoveShortSegments");
            return UnsafeNativeMethods.ON_Curve_RemoveShortSegments(ptr, tolerance, bRemoveShortSegments);
        }
        #endregion properties and attributes

        #region conversions
        /// <summary>
        /// Used to create a OnNurbsCurve object from this object.
        /// </summary>
        /// <returns>The new converted object.</returns>
        public OnNurbsCurve NurbsCurve()
        {
            // No target object, tolerance 0.0 and no subdomain. A non-null result is wrapped as a
            // new OnNurbsCurve with handleDelete true, and a null result gives null.
            ON_NurbsCurve* ptr = UnsafeNativeMethods.ON_Curve_NurbsCurve(m_cptr, null, 0.0, null);
            if (ptr == null)
                return null;
            else
                return new OnNurbsCurve(ptr, true, null);
        }

        /// <summary>
        /// Used to create a OnNurbsCurve object from this object.
        /// </summary>
        /// <param name="pNurbsCurve"> (In/Out) If not null, then this object is used
        /// to create the NURBS form of the curve and returned 
        /// as the result.
        /// </param>
        /// <returns>
        /// A NURBS curve represenatation of crv;
        /// If convert was successful, the caller is responsible
        /// to deleting this memory.  Do NOT delete pNurbsCurve
        /// and use the return value instead.
        /// </returns>
        public OnNurbsCurve NurbsCurve(OnNurbsCurve pNurbsCurve)
        {
            // zero holds the caller's target pointer, or null when pNurbsCurve is null, in which
            // case the native side gets no target.
            ON_NurbsCurve* ptr;
            ON_NurbsCurve* zero = null;
            if (pNurbsCurve != null)
                zero = pNurbsCurve.m_ptr;
            ptr = UnsafeNativeMethods.ON_Curve_NurbsCurve(m_cptr, zero, 0.0, null);
            if (ptr == null)
                return null;
            // If the native call returns the very pointer it was given, the caller's own wrapper
            // is returned, so no second wrapper is built around the same native object. Any other
            // non-null pointer gets a new wrapper with handleDelete true. Example: pass null and a
            // fresh OnNurbsCurve comes back; pass an object whose pointer is returned and the same
            // reference comes back.
            if (ptr == zero)
                return pNurbsCurve;
            return new OnNurbsCurve(ptr, true, null);
        }

        /// <summary>
        /// Used to create a OnNurbsCurve object from this object.
        /// </summary>
        /// <param name="pNurbsCurve"> (In/Out) If not null, then this object is used
        /// to create the NURBS form of the curve and returned 
        /// as the result.
        /// </param>
        /// <param name="tolerance">
        /// Maximum allowabe deviation between 
        /// crv and the returned curve.
        /// Tolerance is used to make decisions about the degree and
        /// continuity of the NURBS conversion.
        /// </param>
        /// <returns>
        /// A NURBS curve represenatation of crv;
        /// If convert was successful, the caller is responsible
        /// to deleting this memory.  Do NOT delete pNurbsCurve
        /// and use the return value instead.
        /// </returns>
        public OnNurbsCurve NurbsCurve(OnNurbsCurve pNurbsCurve, double tolerance)
        {
            ON_NurbsCurve* ptr;
            ON_NurbsCurve* zero = null;
            if (pNurbsCurve != null)
                zero = pNurbsCurve.m_ptr;
            // Same identity rule as the previous overload, with the caller's tolerance instead of
            // 0.0 and still no subdomain.
            ptr = UnsafeNativeMethods.ON_Curve_NurbsCurve(m_cptr, zero, tolerance, null);
            if (ptr == null)
                return null;
            if (ptr == zero)
                return pNurbsCurve;
            return new OnNurbsCurve(ptr, true, null);
        }

        /// <summary>
        /// Used to create a OnNurbsCurve object from this object.
        /// </summary>
        /// <param name="pNurbsCurve"> (In/Out) If not null, then this object is used
        /// to create the NURBS form of the curve and returned 
        /// as the result.
        /// </param>
        /// <param name="tolerance">
        /// Maximum allowabe deviation between 
        /// crv and the returned curve.
        /// Tolerance is used to make decisions about the degree and
        /// continuity of the NURBS conversion.
        /// </param>
        /// <param name="subdomain">
        /// If not null, limits the nurbs form to the parts of the curve that lie in
        /// the specified subdomain.
        /// </param>
        /// <returns>
        /// A NURBS curve represenatation of crv;
        /// If convert was successful, the caller is responsible
        /// to deleting this memory.  Do NOT delete pNurbsCurve
        /// and use the return value instead.
        /// </returns>
        public OnNurbsCurve NurbsCurve(OnNurbsCurve pNurbsCurve, double tolerance, IOnInterval subdomain)
        {
            ON_NurbsCurve* ptr;
            ON_NurbsCurve* zero = null;
            if (pNurbsCurve != null)
                zero = pNurbsCurve.m_ptr;
            // A null subdomain becomes a null pointer, matching what the shorter overloads send.
            OnInterval interval = (OnInterval)subdomain;
            ON_Interval* domainPtr = null;
            if (interval != null)
                domainPtr = interval.m_cptr;

            ptr = UnsafeNativeMethods.ON_Curve_NurbsCurve(m_cptr, zero, tolerance, domainPtr);
            if (ptr == null)
                return null;
            // Same return rule: the caller's wrapper for its own pointer, a new owning wrapper for
            // anything else.
            if (ptr == zero)
                return pNurbsCurve;
            return new OnNurbsCurve(ptr, true, null);
        }

        #endregion

        #region utilities
        /// <summary>
        /// Description:
        ///	    Removes any cached curve tree information.
        /// </summary>
        public void DestroyCurveTree()
        {
            // Needs the mutable pointer, so a const wrapper throws ConstException here and the
            // cached data is left alone.
            var ptr = m_ptr;
            if (ptr == null)
                throw new ConstException("OnCurve", "DestroyCurveTree");
            UnsafeNativeMethods.ON_Curve_DestroyCurveTree(ptr);
        }

        #endregion utilities

        #region mass properties
        /// <summary>
        /// Mass properties of a curve are measures like length and centroid.
        /// </summary>
        /// <param name="mp">
        /// Receives the computed mass properties.</param>
        /// <returns>
        ///  True of success, false otherwise.
        /// </returns>
        [return: MarshalAs(UnmanagedType.U1)]
        public bool LengthMassProperties(ref OnMassProperties mp)
        {
            // Results are written through mp.m_ptr, and the ref parameter is not reassigned. All
            // four calculation flags default to true and both tolerances to 1.0e-6.
            var lcPtr = mp.m_ptr;
            bool rc = UnsafeNativeMethods.ON_Curve_LengthMassProperties(m_cptr, lcPtr, true, true, true, true, 1.0e-6, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool LengthMassProperties(ref OnMassProperties mp, bool bLength)
        {
            var lcPtr = mp.m_ptr;
            // Each longer overload replaces one more default, following the signature order:
            // bLength, bFirstMoments, bSecondMoments, bProductMoments, then rel_tol and abs_tol.
            bool rc = UnsafeNativeMethods.ON_Curve_LengthMassProperties(m_cptr, lcPtr, bLength, true, true, true, 1.0e-6, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool LengthMassProperties(ref OnMassProperties mp, bool bLength, bool bFirstMoments)
        {
            var lcPtr = mp.m_ptr;
            bool rc = UnsafeNativeMethods.ON_Curve_LengthMassProperties(m_cptr, lcPtr, bLength, bFirstMoments, true, true, 1.0e-6, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool LengthMassProperties(ref OnMassProperties mp, bool bLength, bool bFirstMoments, bool bSecondMoments)
        {
            var lcPtr = mp.m_ptr;
            bool rc = UnsafeNativeMethods.ON_Curve_LengthMassProperties(m_cptr, lcPtr, bLength, bFirstMoments, bSecondMoments, true, 1.0e-6, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool LengthMassProperties(ref OnMassProperties mp, bool bLength, bool bFirstMoments, bool bSecondMoments, bool bProductMoments)
        {
            var lcPtr = mp.m_ptr;
            bool rc = UnsafeNativeMethods.ON_Curve_LengthMassProperties(m_cptr, lcPtr, bLength, bFirstMoments, bSecondMoments, bProductMoments, 1.0e-6, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool LengthMassProperties(ref OnMassProperties mp, bool bLength, bool bFirstMoments, bool bSecondMoments, bool bProductMoments, double rel_tol)
        {
            var lcPtr = mp.m_ptr;
            // rel_tol comes from the caller while abs_tol stays at 1.0e-6.
            bool rc = UnsafeNativeMethods.ON_Curve_LengthMassProperties(m_cptr, lcPtr, bLength, bFirstMoments, bSecondMoments, bProductMoments, rel_tol, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool LengthMassProperties(ref OnMassProperties mp, bool bLength, bool bFirstMoments, bool bSecondMoments, bool bProductMoments, double rel_tol, double abs_tol)
        {
            var lcPtr = mp.m_ptr;
            // Every flag and tolerance comes from the caller.
            bool rc = UnsafeNativeMethods.ON_Curve_LengthMassProperties(m_cptr, lcPtr, bLength, bFirstMoments, bSecondMoments, bProductMoments, rel_tol, abs_tol);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp)
        {
            var mpPtr = mp.m_ptr;
            // base_point is read through the constPointer of an On3dPoint and plane_normal through
            // the m_cptr of an On3dVector. Another implementation throws InvalidCastException, and
            // a null argument throws NullReferenceException. Flags default to true and tolerances
            // to 1.0e-6, as in LengthMassProperties.
            bool rc = UnsafeNativeMethods.ON_Curve_AreaMassProperties(m_cptr, ((On3dPoint)base_point).constPointer, ((On3dVector)plane_normal).m_cptr, mpPtr, true, true, true, true, 1.0e-6, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp, bool bArea)
        {
            var mpPtr = mp.m_ptr;
            // From here each overload replaces one more default, in the same order as the
            // LengthMassProperties overloads.
            bool rc = UnsafeNativeMethods.ON_Curve_AreaMassProperties(m_cptr, ((On3dPoint)base_point).constPointer, ((On3dVector)plane_normal).m_cptr, mpPtr, bArea, true, true, true, 1.0e-6, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp, bool bArea, bool bFirstMoments)
        {
            var mpPtr = mp.m_ptr;
            bool rc = UnsafeNativeMethods.ON_Curve_AreaMassProperties(m_cptr, ((On3dPoint)base_point).constPointer, ((On3dVector)plane_normal).m_cptr, mpPtr, bArea, bFirstMoments, true, true, 1.0e-6, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp, bool bArea, bool bFirstMoments, bool bSecondMoments)
        {
            var mpPtr = mp.m_ptr;
            bool rc = UnsafeNativeMethods.ON_Curve_AreaMassProperties(m_cptr, ((On3dPoint)base_point).constPointer, ((On3dVector)plane_normal).m_cptr, mpPtr, bArea, bFirstMoments, bSecondMoments, true, 1.0e-6, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp, bool bArea, bool bFirstMoments, bool bSecondMoments, bool bProductMoments)
        {
            var mpPtr = mp.m_ptr;
            bool rc = UnsafeNativeMethods.ON_Curve_AreaMassProperties(m_cptr, ((On3dPoint)base_point).constPointer, ((On3dVector)plane_normal).m_cptr, mpPtr, bArea, bFirstMoments, bSecondMoments, bProductMoments, 1.0e-6, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp, bool bArea, bool bFirstMoments, bool bSecondMoments, bool bProductMoments, double rel_tol)
        {
            var mpPtr = mp.m_ptr;
            // rel_tol from the caller; abs_tol stays 1.0e-6.
            bool rc = UnsafeNativeMethods.ON_Curve_AreaMassProperties(m_cptr, ((On3dPoint)base_point).constPointer, ((On3dVector)plane_normal).m_cptr, mpPtr, bArea, bFirstMoments, bSecondMoments, bProductMoments, rel_tol, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp, bool bArea, bool bFirstMoments, bool bSecondMoments, bool bProductMoments, double rel_tol, double abs_tol)
        {
            var mpPtr = mp.m_ptr;
            // All flags and both tolerances are explicit.
            bool rc = UnsafeNativeMethods.ON_Curve_AreaMassProperties(m_cptr, ((On3dPoint)base_point).constPointer, ((On3dVector)plane_normal).m_cptr, mpPtr, bArea, bFirstMoments, bSecondMoments, bProductMoments, rel_tol, abs_tol);
            return rc;
        }
        #endregion mass properties
        #endregion ON_Curve
        #endregion member functions

        #region static functions
        /// <summary>
        /// Duplicates the object geometry.
        /// </summary>
        /// <returns>
        /// A reference to the new object or null on error.
        /// </returns>
        public OnCurve Duplicate()
        {
            // The native copy is wrapped as a mutable OnCurve with handleDelete true and no owner.
            // A null result gives null.
            ON_Curve* ptr = UnsafeNativeMethods.ON_Curve_Duplicate(m_cptr);
            if (ptr == null)
                return null;
            return new OnCurve(ptr, true, null);
        }

        public static OnCurve Cast(OnObject from)
        {
            // Reads from.m_ptr, so a null from throws NullReferenceException. The resulting
            // wrapper sets both pointers, passes handleDelete false, and records from as its
            // owner.
            ON_Curve* ptr = UnsafeNativeMethods.MIROZO_OpenNURBS_ON_Curve_Cast(from.m_ptr);
            if (ptr == null)
                return null;
            return new OnCurve(ptr, false, from);
        }

        public static IOnCurve ConstCast(IOnObject from)
        {
            // Uses the source's const pointer and the const constructor, so the result has m_ptr
            // null and its mutating methods throw ConstException. from is cast to OnObject and
            // kept as owner.
            ON_Curve* ptr = UnsafeNativeMethods.MIROZO_OpenNURBS_ON_Curve_ConstCast(((OnObject)from).m_cptr);
            if (ptr == null)
                return null;
            return new OnCurve(ptr, from);
        }

        #endregion

        /// <summary>
        /// When disposing is true, the OnCurve pointers are cleared first and the finally ensures
        /// base.Dispose(true) still runs even if clearing throws. When disposing is false, the
        /// fields are left untouched and only base.Dispose(false) runs.
        /// </summary>
        protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
        {
            if (disposing)
            {
                try
                {
                    ClearPointers();
                }
                finally
                {
                    base.Dispose(true);
                }
            } else {
                base.Dispose(false);
            }
        }

        /// <summary>
        /// Clears only the OnCurve fields; the same-named fields on OnGeometry and OnObject are
        /// left to base.Dispose.
        /// </summary>
        private void ClearPointers()
        {
            m_ptr = null;
            m_cptr = null;
        }

      public unsafe OnCurve DuplicateCurve()
      {
        // Same wrapping as Duplicate but through a different native entry point: a non-null copy
        // becomes a mutable OnCurve with handleDelete true.
        ON_Curve* p = UnsafeNativeMethods.ON_Curve_DuplicateCurve(m_cptr);
        return p == null ? null : new OnCurve(p, true, null);
      }

      public unsafe bool GetDomain(ref double t0, ref double t1)
      {
        // The native side writes the domain's start and end into t0 and t1 through the ref
        // parameters.
        return UnsafeNativeMethods.ON_Curve_GetDomain(m_cptr, ref t0, ref t1);
      }

      public unsafe OnInterval Domain()
      {
        // Creates a new OnInterval and has the native call fill its native object through m_ptr.
        // The caller receives that interval object in every case.
        OnInterval rc = new OnInterval();
        UnsafeNativeMethods.ON_Curve_Domain(m_cptr, rc.m_ptr);
        return rc;
      }

      public unsafe int SpanCount()
      {
        // The span count comes straight from the native curve through m_cptr.
        return UnsafeNativeMethods.ON_Curve_SpanCount(m_cptr);
      }

      public unsafe bool GetSpanVector(ref double[] knots)
      {
        // knots is passed by ref, so the native wrapper can fill or replace the caller's array.
        return UnsafeNativeMethods.ON_Curve_GetSpanVector(m_cptr, ref knots);
      }

      public unsafe bool GetSpanVectorIndex(double t, int side, ref int span_vector_index, OnInterval span_domain)
      {
        // A null span_domain becomes a null pointer; otherwise its m_ptr receives the span's
        // domain. span_vector_index is written through the ref.
        return UnsafeNativeMethods.ON_Curve_GetSpanVectorIndex(m_cptr, t, side, ref span_vector_index, span_domain == null ? null : span_domain.m_ptr);
      }

      public unsafe int Degree()
      {
        // Degree comes straight from the native curve.
        return UnsafeNativeMethods.ON_Curve_Degree(m_cptr);
      }

      public unsafe bool GetParameterTolerance(double t, ref double tminus, ref double tplus)
      {
        // tminus and tplus receive the native results around parameter t through the ref
        // parameters.
        return UnsafeNativeMethods.ON_Curve_GetParameterTolerance(m_cptr, t, ref tminus, ref tplus);
      }

      public unsafe bool IsLinear()
      {
        return UnsafeNativeMethods.ON_Curve_IsLinear(m_cptr);
      }

      public unsafe bool IsLinear(double tolerance)
      {
        // Tolerance overload of IsLinear; the no-argument form leaves the tolerance to the native
        // side.
        return UnsafeNativeMethods.ON_Curve_IsLinear(m_cptr, tolerance);
      }

      public unsafe int IsPolyline()
      {
        // Returns the native int unchanged. The longer overloads add output arrays.
        return UnsafeNativeMethods.ON_Curve_IsPolyline(m_cptr);
      }

      public unsafe int IsPolyline(ArrayOn3dPoint pline_points)
      {
        // A null pline_points becomes a null pointer; otherwise the points go to the native array
        // behind its m_ptr.
        return UnsafeNativeMethods.ON_Curve_IsPolyline(m_cptr, pline_points == null ? null : pline_points.m_ptr);
      }

      public unsafe int IsPolyline(ArrayOn3dPoint pline_points, Arraydouble pline_t)
      {
        // Each of the two arrays is independently optional, and a null array becomes a null
        // pointer.
        return UnsafeNativeMethods.ON_Curve_IsPolyline(m_cptr, pline_points == null ? null : pline_points.m_ptr, pline_t == null ? null : pline_t.m_ptr);
      }

      public unsafe bool IsArc()
      {
        return UnsafeNativeMethods.ON_Curve_IsArc(m_cptr);
      }

      public unsafe bool IsArc(IOnPlane plane)
      {
        // A null plane becomes a null pointer. A non-null IOnPlane must be an OnPlane, and only
        // its const pointer is passed.
        return UnsafeNativeMethods.ON_Curve_IsArc(m_cptr, plane == null ? null : ((OnPlane)plane).m_cptr);
      }

      public unsafe bool IsArc(IOnPlane plane, OnArc arc)
      {
        // A non-null arc receives the result through its m_ptr; null passes a null pointer.
        return UnsafeNativeMethods.ON_Curve_IsArc(m_cptr, plane == null ? null : ((OnPlane)plane).m_cptr, arc == null ? null : arc.m_ptr);
      }

      public unsafe bool IsArc(IOnPlane plane, OnArc arc, double tolerance)
      {
        // Same handling of plane and arc, plus the caller's tolerance.
        return UnsafeNativeMethods.ON_Curve_IsArc(m_cptr, plane == null ? null : ((OnPlane)plane).m_cptr, arc == null ? null : arc.m_ptr, tolerance);
      }

      public unsafe bool IsEllipse()
      {
        return UnsafeNativeMethods.ON_Curve_IsEllipse(m_cptr);
      }

      public unsafe bool IsEllipse(IOnPlane plane)
      {
        // Ellipse counterpart of IsArc: null plane gives a null pointer, and a non-null one is
        // read through m_cptr.
        return UnsafeNativeMethods.ON_Curve_IsEllipse(m_cptr, plane == null ? null : ((OnPlane)plane).m_cptr);
      }

      public unsafe bool IsEllipse(IOnPlane plane, OnEllipse ellipse)
      {
        // A non-null ellipse receives the result through its m_ptr.
        return UnsafeNativeMethods.ON_Curve_IsEllipse(m_cptr, plane == null ? null : ((OnPlane)plane).m_cptr, ellipse == null ? null : ellipse.m_ptr);
      }

      public unsafe bool IsEllipse(IOnPlane plane, OnEllipse ellipse, double tolerance)
      {
        // Adds the caller's tolerance to the same argument handling.
        return UnsafeNativeMethods.ON_Curve_IsEllipse(m_cptr, plane == null ? null : ((OnPlane)plane).m_cptr, ellipse == null ? null : ellipse.m_ptr, tolerance);
      }

      public unsafe bool IsPlanar()
      {
        return UnsafeNativeMethods.ON_Curve_IsPlanar(m_cptr);
      }

      public unsafe bool IsPlanar(OnPlane plane)
      {
        // Unlike IsArc and IsEllipse, this takes an OnPlane and passes its m_ptr, so the plane is
        // an output; null passes a null pointer.
        return UnsafeNativeMethods.ON_Curve_IsPlanar(m_cptr, plane == null ? null : plane.m_ptr);
      }

      public unsafe bool IsPlanar(OnPlane plane, double tolerance)
      {
        // Same output plane, with the caller's tolerance.
        return UnsafeNativeMethods.ON_Curve_IsPlanar(m_cptr, plane == null ? null : plane.m_ptr, tolerance);
      }

      public unsafe bool IsInPlane(IOnPlane test_plane)
      {
        // test_plane is only read, through its const pointer; null becomes a null pointer.
        return UnsafeNativeMethods.ON_Curve_IsInPlane(m_cptr, test_plane == null ? null : ((OnPlane)test_plane).m_cptr);
      }

      public unsafe bool IsInPlane(IOnPlane test_plane, double tolerance)
      {
        // Same as above with the caller's tolerance.
        return UnsafeNativeMethods.ON_Curve_IsInPlane(m_cptr, test_plane == null ? null : ((OnPlane)test_plane).m_cptr, tolerance);
      }

      public unsafe bool IsClosed()
      {
        // Closedness is answered by the native curve through m_cptr.
        return UnsafeNativeMethods.ON_Curve_IsClosed(m_cptr);
      }

      public unsafe bool IsPeriodic()
      {
        // Periodicity is answered by the native curve through m_cptr.
        return UnsafeNativeMethods.ON_Curve_IsPeriodic(m_cptr);
      }

      public unsafe bool GetNextDiscontinuity(OnEnumerations.continuity c, double t0, double t1, ref double t)
      {
        // Looks for the next point in the parameter range t0 to t1 where continuity c fails; the
        // parameter found is written into t.
        return UnsafeNativeMethods.ON_Curve_GetNextDiscontinuity(m_cptr, c, t0, t1, ref t);
      }

      public unsafe bool GetNextDiscontinuity(OnEnumerations.continuity c, double t0, double t1, ref double t, ref int hint)
      {
        // The hint is passed by ref so its value can carry over between successive calls on the
        // same curve.
        return UnsafeNativeMethods.ON_Curve_GetNextDiscontinuity(m_cptr, c, t0, t1, ref t, ref hint);
      }

      public unsafe bool GetNextDiscontinuity(OnEnumerations.continuity c, double t0, double t1, ref double t, ref int hint, ref int dtype)
      {
        // dtype receives an extra native result through the ref.
        return UnsafeNativeMethods.ON_Curve_GetNextDiscontinuity(m_cptr, c, t0, t1, ref t, ref hint, ref dtype);
      }

      public unsafe bool GetNextDiscontinuity(OnEnumerations.continuity c, double t0, double t1, ref double t, ref int hint, ref int dtype, double cos_angle_tolerance)
      {
        // Adds an angle tolerance passed as a cosine, forwarded unchanged.
        return UnsafeNativeMethods.ON_Curve_GetNextDiscontinuity(m_cptr, c, t0, t1, ref t, ref hint, ref dtype, cos_angle_tolerance);
      }

      public unsafe bool GetNextDiscontinuity(OnEnumerations.continuity c, double t0, double t1, ref double t, ref int hint, ref int dtype, double cos_angle_tolerance, double curvature_tolerance)
      {
        // Full form, adding the curvature tolerance.
        return UnsafeNativeMethods.ON_Curve_GetNextDiscontinuity(m_cptr, c, t0, t1, ref t, ref hint, ref dtype, cos_angle_tolerance, curvature_tolerance);
      }

      public unsafe bool IsContinuous(OnEnumerations.continuity c, double t)
      {
        // Tests continuity c at parameter t, with all tolerances left to the native side.
        return UnsafeNativeMethods.ON_Curve_IsContinuous(m_cptr, c, t);
      }

      public unsafe bool IsContinuous(OnEnumerations.continuity c, double t, ref int hint)
      {
        // The ref hint can be reused across calls, as in GetNextDiscontinuity.
        return UnsafeNativeMethods.ON_Curve_IsContinuous(m_cptr, c, t, ref hint);
      }

      public unsafe bool IsContinuous(OnEnumerations.continuity c, double t, ref int hint, double point_tolerance)
      {
        // Each longer overload adds one more tolerance in this order: point, d1, d2, cosine angle,
        // curvature.
        return UnsafeNativeMethods.ON_Curve_IsContinuous(m_cptr, c, t, ref hint, point_tolerance);
      }

      public unsafe bool IsContinuous(OnEnumerations.continuity c, double t, ref int hint, double point_tolerance, double d1_tolerance)
      {
        return UnsafeNativeMethods.ON_Curve_IsContinuous(m_cptr, c, t, ref hint, point_tolerance, d1_tolerance);
      }

      public unsafe bool IsContinuous(OnEnumerations.continuity c, double t, ref int hint, double point_tolerance, double d1_tolerance, double d2_tolerance)
      {
        return UnsafeNativeMethods.ON_Curve_IsContinuous(m_cptr, c, t, ref hint, point_tolerance, d1_tolerance, d2_tolerance);
      }

      public unsafe bool IsContinuous(OnEnumerations.continuity c, double t, ref int hint, double point_tolerance, double d1_tolerance, double d2_tolerance, double cos_angle_tolerance)
      {
        return UnsafeNativeMethods.ON_Curve_IsContinuous(m_cptr, c, t, ref hint, point_tolerance, d1_tolerance, d2_tolerance, cos_angle_tolerance);
      }

      public unsafe bool IsContinuous(OnEnumerations.continuity c, double t, ref int hint, double point_tolerance, double d1_tolerance, double d2_tolerance, double cos_angle_tolerance, double curvature_tolerance)
      {
        // Full form: every tolerance comes from the caller.
        return UnsafeNativeMethods.ON_Curve_IsContinuous(m_cptr, c, t, ref hint, point_tolerance, d1_tolerance, d2_tolerance, cos_angle_tolerance, curvature_tolerance);
      }

      public unsafe On3dPoint PointAt(double t)
      {
        // Allocates a fresh On3dPoint and lets the native call write into its native object. The
        // new point is returned whatever the call does.
        On3dPoint rc = new On3dPoint();
        UnsafeNativeMethods.ON_Curve_PointAt(m_cptr, t, rc.m_ptr);
        return rc;
      }

      public unsafe On3dPoint PointAtStart()
      {
        On3dPoint rc = new On3dPoint();
        // Same pattern as PointAt for the start of the curve.
        UnsafeNativeMethods.ON_Curve_PointAtStart(m_cptr, rc.m_ptr);
        return rc;
      }

      public unsafe On3dPoint PointAtEnd()
      {
        On3dPoint rc = new On3dPoint();
        // Same pattern for the end of the curve.
        UnsafeNativeMethods.ON_Curve_PointAtEnd(m_cptr, rc.m_ptr);
        return rc;
      }

      public unsafe On3dVector DerivativeAt(double t)
      {
        On3dVector rc = new On3dVector();
        // A fresh On3dVector receives the derivative at t through its m_ptr.
        UnsafeNativeMethods.ON_Curve_DerivativeAt(m_cptr, t, rc.m_ptr);
        return rc;
      }

      public unsafe On3dVector TangentAt(double t)
      {
        On3dVector rc = new On3dVector();
        // A fresh On3dVector receives the tangent at t.
        UnsafeNativeMethods.ON_Curve_TangentAt(m_cptr, t, rc.m_ptr);
        return rc;
      }

      public unsafe On3dVector CurvatureAt(double t)
      {
        On3dVector rc = new On3dVector();
        // A fresh On3dVector receives the curvature at t.
        UnsafeNativeMethods.ON_Curve_CurvatureAt(m_cptr, t, rc.m_ptr);
        return rc;
      }

      public unsafe bool EvPoint(double t, ref On3dPoint point, int side, ref int hint)
      {
        // hint may live in a movable heap object, so fixed pins it and gives the native call a
        // stable int* for the duration of the call. Whatever the native code stores there is
        // visible in the caller's variable afterwards. Example: reuse one int for evaluations at
        // increasing t so each call receives the previous call's value.
        fixed (int* h = &hint) return 0 != UnsafeNativeMethods.ON_Curve_EvPoint(m_cptr, t, point.m_ptr, side, h);
      }

      public unsafe bool Ev1Der(double t, ref On3dPoint point, ref On3dVector first_derivative, int side, ref int hint)
      {
        // Same hint pinning as EvPoint, with the first derivative written through
        // first_derivative.m_ptr.
        fixed (int* h = &hint) return 0 != UnsafeNativeMethods.ON_Curve_Ev1Der(m_cptr, t, point.m_ptr, first_derivative.m_ptr, side, h);
      }

      public unsafe bool Ev2Der(double t, ref On3dPoint point, ref On3dVector first_derivative, ref On3dVector second_derivative, int side, ref int hint)
      {
        // Same hint pinning, with both derivatives written through their native pointers.
        fixed (int* h = &hint) return 0 != UnsafeNativeMethods.ON_Curve_Ev2Der(m_cptr, t, point.m_ptr, first_derivative.m_ptr, second_derivative.m_ptr, side, h);
      }

      public unsafe bool Evaluate1stDerivative(double t, out ValueTypes.Point3d point, out ValueTypes.Vector3d derivative1, IOnCurve.EvaluateSide side)
      {
        // The caller chooses the side; the parameterless-side overloads above pass from_above.
        // Results come back as value types through out parameters.
        return UnsafeNativeMethods.ON_Curve_Evaluate1stDerivative(m_cptr, t, out point, out derivative1, side);
      }

      public unsafe bool Evaluate2ndDerivative(double t, out ValueTypes.Point3d point, out ValueTypes.Vector3d derivative1, out ValueTypes.Vector3d derivative2, IOnCurve.EvaluateSide side)
      {
        // Adds the second derivative as another out value.
        return UnsafeNativeMethods.ON_Curve_Evaluate2ndDerivative(m_cptr, t, out point, out derivative1, out derivative2, side);
      }

      public unsafe bool Evaluate3rdDerivative(double t, out ValueTypes.Point3d point, out ValueTypes.Vector3d derivative1, out ValueTypes.Vector3d derivative2, out ValueTypes.Vector3d derivative3, IOnCurve.EvaluateSide side)
      {
        // Point and three derivatives come back as out value types.
        return UnsafeNativeMethods.ON_Curve_Evaluate3rdDerivative(m_cptr, t, out point, out derivative1, out derivative2, out derivative3, side);
      }

      public unsafe bool Evaluate4thDerivative(double t, out ValueTypes.Point3d point, out ValueTypes.Vector3d derivative1, out ValueTypes.Vector3d derivative2, out ValueTypes.Vector3d derivative3, out ValueTypes.Vector3d derivative4, IOnCurve.EvaluateSide side)
      {
        // Point and four derivatives come back as out value types.
        return UnsafeNativeMethods.ON_Curve_Evaluate4thDerivative(m_cptr, t, out point, out derivative1, out derivative2, out derivative3, out derivative4, side);
      }

      public unsafe bool EvTangent(double t, ref On3dPoint point, ref On3dVector tangent, int side, ref int hint)
      {
        // Tangent evaluation with the caller's pinned hint.
        fixed (int* h = &hint) return 0 != UnsafeNativeMethods.ON_Curve_EvTangent(m_cptr, t, point.m_ptr, tangent.m_ptr, side, h);
      }

      public unsafe bool EvCurvature(double t, ref On3dPoint point, ref On3dVector tangent, ref On3dVector kappa, int side, ref int hint)
      {
        // Curvature evaluation with the caller's pinned hint.
        fixed (int* h = &hint) return 0 != UnsafeNativeMethods.ON_Curve_EvCurvature(m_cptr, t, point.m_ptr, tangent.m_ptr, kappa.m_ptr, side, h);
      }

      public unsafe bool GetClosestPoint(IOn3dPoint arg1, ref double t)
      {
        // A null arg1 becomes a null pointer; otherwise it is read through its const pointer, and
        // the parameter found is written into t.
        return UnsafeNativeMethods.ON_Curve_GetClosestPoint(m_cptr, arg1 == null ? null : ((On3dPoint)arg1).constPointer, ref t);
      }

      public unsafe bool GetClosestPoint(IOn3dPoint arg1, ref double t, double maximum_distance)
      {
        // maximum_distance is forwarded unchanged.
        return UnsafeNativeMethods.ON_Curve_GetClosestPoint(m_cptr, arg1 == null ? null : ((On3dPoint)arg1).constPointer, ref t, maximum_distance);
      }

      public unsafe bool GetClosestPoint(IOn3dPoint arg1, ref double t, double maximum_distance, IOnInterval sub_domain)
      {
        // A null sub_domain becomes a null pointer; otherwise the interval's const pointer is
        // passed.
        return UnsafeNativeMethods.ON_Curve_GetClosestPoint(m_cptr, arg1 == null ? null : ((On3dPoint)arg1).constPointer, ref t, maximum_distance, sub_domain == null ? null : ((OnInterval)sub_domain).m_cptr);
      }

      public unsafe bool GetLocalClosestPoint(IOn3dPoint test_point, double seed_parameter, ref double t)
      {
        // Starts from seed_parameter and writes the parameter found into t. A null test_point
        // becomes a null pointer.
        return UnsafeNativeMethods.ON_Curve_GetLocalClosestPoint(m_cptr, test_point == null ? null : ((On3dPoint)test_point).constPointer, seed_parameter, ref t);
      }

      public unsafe bool GetLocalClosestPoint(IOn3dPoint test_point, double seed_parameter, ref double t, IOnInterval sub_domain)
      {
        // Adds an optional sub-domain; null passes a null pointer.
        return UnsafeNativeMethods.ON_Curve_GetLocalClosestPoint(m_cptr, test_point == null ? null : ((On3dPoint)test_point).constPointer, seed_parameter, ref t, sub_domain == null ? null : ((OnInterval)sub_domain).m_cptr);
      }

      public unsafe int IntersectSelf(ref ArrayOnX_EVENT x)
      {
        // Self-intersection events go to the native array behind x.m_ptr, and the native count is
        // returned.
        return UnsafeNativeMethods.ON_Curve_IntersectSelf(m_cptr, x.m_ptr);
      }

      public unsafe int IntersectSelf(ref ArrayOnX_EVENT x, double intersection_tolerance)
      {
        // Adds the caller's intersection tolerance.
        return UnsafeNativeMethods.ON_Curve_IntersectSelf(m_cptr, x.m_ptr, intersection_tolerance);
      }

      public unsafe int IntersectSelf(ref ArrayOnX_EVENT x, double intersection_tolerance, IOnInterval curve_domain)
      {
        // A null curve_domain becomes a null pointer.
        return UnsafeNativeMethods.ON_Curve_IntersectSelf(m_cptr, x.m_ptr, intersection_tolerance, curve_domain == null ? null : ((OnInterval)curve_domain).m_cptr);
      }

      public unsafe bool GetLength(ref double length)
      {
        // Length is written into the ref parameter, and the native bool is returned.
        return UnsafeNativeMethods.ON_Curve_GetLength(m_cptr, ref length);
      }

      public unsafe bool GetLength(ref double length, double fractional_tolerance)
      {
        // fractional_tolerance is forwarded unchanged.
        return UnsafeNativeMethods.ON_Curve_GetLength(m_cptr, ref length, fractional_tolerance);
      }

      public unsafe bool GetLength(ref double length, double fractional_tolerance, IOnInterval sub_domain)
      {
        // A null sub_domain becomes a null pointer.
        return UnsafeNativeMethods.ON_Curve_GetLength(m_cptr, ref length, fractional_tolerance, sub_domain == null ? null : ((OnInterval)sub_domain).m_cptr);
      }

      public unsafe bool GetNormalizedArcLengthPoint(double s, ref double t)
      {
        // Maps normalized arc length s to a curve parameter, which is written into t.
        return UnsafeNativeMethods.ON_Curve_GetNormalizedArcLengthPoint(m_cptr, s, ref t);
      }

      public unsafe bool GetNormalizedArcLengthPoint(double s, ref double t, double fractional_tolerance)
      {
        // Adds fractional_tolerance.
        return UnsafeNativeMethods.ON_Curve_GetNormalizedArcLengthPoint(m_cptr, s, ref t, fractional_tolerance);
      }

      public unsafe bool GetNormalizedArcLengthPoint(double s, ref double t, double fractional_tolerance, IOnInterval sub_domain)
      {
        // A null sub_domain becomes a null pointer.
        return UnsafeNativeMethods.ON_Curve_GetNormalizedArcLengthPoint(m_cptr, s, ref t, fractional_tolerance, sub_domain == null ? null : ((OnInterval)sub_domain).m_cptr);
      }

      public unsafe bool GetNormalizedArcLengthPoints(double[] s, ref double[] t)
      {
        // Converts every normalized length in s into a parameter in t; t is ref so the native
        // wrapper can fill or replace the array.
        return UnsafeNativeMethods.ON_Curve_GetNormalizedArcLengthPoints(m_cptr, s, ref t);
      }

      public unsafe bool GetNormalizedArcLengthPoints(double[] s, ref double[] t, double absolute_tolerance)
      {
        // Adds an absolute tolerance.
        return UnsafeNativeMethods.ON_Curve_GetNormalizedArcLengthPoints(m_cptr, s, ref t, absolute_tolerance);
      }

      public unsafe bool GetNormalizedArcLengthPoints(double[] s, ref double[] t, double absolute_tolerance, double fractional_tolerance)
      {
        // Absolute and fractional tolerances in that order.
        return UnsafeNativeMethods.ON_Curve_GetNormalizedArcLengthPoints(m_cptr, s, ref t, absolute_tolerance, fractional_tolerance);
      }

      public unsafe bool GetNormalizedArcLengthPoints(double[] s, ref double[] t, double absolute_tolerance, double fractional_tolerance, IOnInterval sub_domain)
      {
        // A null sub_domain becomes a null pointer.
        return UnsafeNativeMethods.ON_Curve_GetNormalizedArcLengthPoints(m_cptr, s, ref t, absolute_tolerance, fractional_tolerance, sub_domain == null ? null : ((OnInterval)sub_domain).m_cptr);
      }

      public unsafe bool Split(double t, ref OnCurve left_side, ref OnCurve right_side)
      {
        // A wrapper the caller supplies contributes its m_ptr as the target for that half. A null
        // wrapper starts the pointer as null so the native call can return a new curve through the
        // ref.
        ON_Curve* p_left_side = left_side == null ? null : left_side.m_ptr;
        ON_Curve* p_right_side = right_side == null ? null : right_side.m_ptr;
        bool rc = UnsafeNativeMethods.ON_Curve_Split(m_cptr, t, ref p_left_side, ref p_right_side);
        // A new wrapper with handleDelete true is created only when the caller passed null for
        // that side and a native object came back. Example: Split(t, ref null, ref existing)
        // creates at most the left wrapper and leaves existing as the same reference.
        if (left_side == null && p_left_side != null) left_side = new OnCurve(p_left_side, true, null);
        if (right_side == null && p_right_side != null) right_side = new OnCurve(p_right_side, true, null);
        return rc;
      }

      public unsafe int GetNurbForm(ref OnNurbsCurve nurbs_curve)
      {
        // The NURBS form is written into the native curve behind nurbs_curve.m_ptr, so a null
        // nurbs_curve throws NullReferenceException. The ref parameter is not reassigned, and the
        // native int is returned unchanged.
        return UnsafeNativeMethods.ON_Curve_GetNurbForm(m_cptr, nurbs_curve.m_ptr);
      }

      public unsafe int GetNurbForm(ref OnNurbsCurve nurbs_curve, double tolerance)
      {
        // Adds the caller's tolerance.
        return UnsafeNativeMethods.ON_Curve_GetNurbForm(m_cptr, nurbs_curve.m_ptr, tolerance);
      }

      public unsafe int GetNurbForm(ref OnNurbsCurve nurbs_curve, double tolerance, IOnInterval subdomain)
      {
        // A null subdomain becomes a null pointer.
        return UnsafeNativeMethods.ON_Curve_GetNurbForm(m_cptr, nurbs_curve.m_ptr, tolerance, subdomain == null ? null : ((OnInterval)subdomain).m_cptr);
      }

      public unsafe int HasNurbForm()
      {
        // Returns the native int unchanged.
        return UnsafeNativeMethods.ON_Curve_HasNurbForm(m_cptr);
      }

      public unsafe bool GetCurveParameterFromNurbFormParameter(double nurbs_t, ref double curve_t)
      {
        // Converts a parameter on the NURBS form into the matching curve parameter, written into
        // curve_t.
        return UnsafeNativeMethods.ON_Curve_GetCurveParameterFromNurbFormParameter(m_cptr, nurbs_t, ref curve_t);
      }

      public unsafe bool GetNurbFormParameterFromCurveParameter(double curve_t, ref double nurbs_t)
      {
        // Reverse of the previous method: the NURBS-form parameter for curve_t is written into
        // nurbs_t.
        return UnsafeNativeMethods.ON_Curve_GetNurbFormParameterFromCurveParameter(m_cptr, curve_t, ref nurbs_t);
      }
    }
}

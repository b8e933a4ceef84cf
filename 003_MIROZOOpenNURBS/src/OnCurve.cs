namespace MIROZO.OpenNURBS
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Represents a general curve and its member functions.
    /// </summary>
    public partial class OnCurve : OnGeometry, IOnCurve
    {
        internal IntPtr m_ptr; /* must match ON_Curve* m_ptr;   */
        internal IntPtr m_cptr; /* must match ON_Curve* m_cptr; */

        /// <summary>
        /// Const wrapper: m_ptr stays zero, so every mutating member throws ConstException. The
        /// owner reference is handed to the base; Cast and ConstCast pass their source object here.
        /// </summary>
        internal OnCurve(IntPtr ptr, object owner)
            : base(ptr, owner)
        {
            // If the assignments in the try block fail, rc stays false and the base is disposed,
            // so a half-built wrapper does not keep the native pointer.
            bool rc = false;
            try
            {
                m_cptr = ptr;
                m_ptr = IntPtr.Zero;
                rc = true;
            }
            finally
            {
                if (!rc)
                    base.Dispose(true);
            }
        }

        /// <summary>
        /// Non-const wrapper: both pointers refer to the same native curve. handleDelete is passed
        /// to the base unchanged; Duplicate and NurbsCurve pass true for curves newly created on
        /// the native side.
        /// </summary>
        internal OnCurve(IntPtr ptr, bool handleDelete, object owner)
            : base(ptr, handleDelete, owner)
        {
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
        /// Each class level keeps its own m_ptr and m_cptr fields under the same names, so all
        /// three levels (this class, the immediate base and OnObject) must be set together. If one
        /// level is missed, members declared on that level would still see the old pointers.
        /// </summary>
        internal void SetPointers(IntPtr cptr, IntPtr ptr)
        {
            // m_cptr is used for read-only calls and m_ptr for calls that change the curve. A
            // const wrapper has m_ptr equal to IntPtr.Zero and a valid m_cptr.
            m_cptr = cptr;
            m_ptr = ptr;
            base.m_cptr = cptr;
            base.m_ptr = ptr;
            ((OnObject)this).m_cptr = cptr;
            ((OnObject)this).m_ptr = ptr;
        }

        /// <summary>
        /// Attaches a native pointer only when this wrapper has none yet and the new pointer is
        /// non-zero; otherwise it returns false and changes nothing. With bConstOnly true, only
        /// m_cptr is set, so mutating members such as SetDomain will throw ConstException.
        /// </summary>
        protected bool SetNativePointers(IntPtr ptr, bool bConstOnly)
        {
            if (m_cptr == IntPtr.Zero && m_ptr == IntPtr.Zero && ptr != IntPtr.Zero)
            {
                m_cptr = ptr;
                if (!bConstOnly)
                    m_ptr = ptr;
                // The base levels get the same pointer and const flag, so all levels agree on
                // which native object they wrap.
                base.SetNativePointers(ptr, bConstOnly);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Returns null for a zero pointer instead of building an empty wrapper. With isConst true,
        /// doDelete and owner are ignored and the wrapper is const with no owner.
        /// </summary>
        public static OnCurve WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
        {
            if (ptr == IntPtr.Zero)
                return null;

            return isConst ? new OnCurve(ptr, null) : new OnCurve(ptr, doDelete, owner);
        }

        /// <summary>
        /// Same as the four-argument overload, with no owner object.
        /// </summary>
        public static OnCurve WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
        {
            if (ptr == IntPtr.Zero)
                return null;

            return isConst ? new OnCurve(ptr, null) : new OnCurve(ptr, doDelete, null);
        }

        #region member functions

        /// <summary>
        /// Sets the domain of the curve.
        /// </summary>
        /// <param name="domain">An interval to use as the domain of the curve.</param>
        /// <returns>True if successful.</returns>
        public bool SetDomain(IOnInterval domain)
        {
            // Mutating call: a const wrapper has m_ptr zero and throws before reaching native
            // code.
            IntPtr ptr = m_ptr;
            if (ptr == IntPtr.Zero)
                throw new ConstException("OnCurve", "SetDomain");
            // The direct cast requires an OnInterval; a null domain throws NullReferenceException
            // here.
            IntPtr pNative = ((OnInterval)domain).m_cptr;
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
            // Defaults: min_abs_size is 0.0 and min_rel_size is 10.0, the same value the
            // two-argument overload passes.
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
            // min_rel_size stays at the 10.0 default.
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
            return UnsafeNativeMethods.ON_Curve_IsClosable(m_cptr, tolerance, min_abs_size, min_rel_size);
        }

        #region Evaluation
        public bool FrameAt(double t, ref OnPlane plane)
        {
            // Success only when the native call returns exactly 1. plane must not be null, because
            // plane.m_ptr is read.
            return (1 == UnsafeNativeMethods.ON_Curve_FrameAt(m_cptr, (double)t, plane.m_ptr));
        }

        public bool EvPoint(double t, ref On3dPoint point)
        {
            // side 0 and a null hint pointer are the defaults used by every evaluation overload
            // without a side argument. point receives the result through its native pointer, so it
            // must already exist.
            return 0 != UnsafeNativeMethods.ON_Curve_EvPoint(m_cptr, (double)t, point.m_ptr, 0, IntPtr.Zero);
        }
        /// <summary>
        /// side is passed through unchanged; any non-zero native result counts as success.
        /// </summary>
        public bool EvPoint(double t, ref On3dPoint point, int side)
        {
            return 0 != UnsafeNativeMethods.ON_Curve_EvPoint(m_cptr, (double)t, point.m_ptr, side, IntPtr.Zero);
        }

        public bool Ev1Der(double t, ref On3dPoint point, ref On3dVector first_derivative)
        {
            return 0 != UnsafeNativeMethods.ON_Curve_Ev1Der(m_cptr, (double)t, point.m_ptr, first_derivative.m_ptr, 0, IntPtr.Zero);
        }
        public bool Ev1Der(double t, ref On3dPoint point, ref On3dVector first_derivative, int side)
        {
            return 0 != UnsafeNativeMethods.ON_Curve_Ev1Der(m_cptr, (double)t, point.m_ptr, first_derivative.m_ptr, side, IntPtr.Zero);
        }

        public bool Ev2Der(double t, ref On3dPoint point, ref On3dVector first_derivative, ref On3dVector second_derivative)
        {
            return 0 != UnsafeNativeMethods.ON_Curve_Ev2Der(m_cptr, (double)t, point.m_ptr, first_derivative.m_ptr, second_derivative.m_ptr, 0, IntPtr.Zero);
        }
        public bool Ev2Der(double t, ref On3dPoint point, ref On3dVector first_derivative, ref On3dVector second_derivative, int side)
        {
            return 0 != UnsafeNativeMethods.ON_Curve_Ev2Der(m_cptr, (double)t, point.m_ptr, first_derivative.m_ptr, second_derivative.m_ptr, side, IntPtr.Zero);
        }

        /// <summary>
        /// These overloads evaluate from above by default, while the Ev* overloads pass side 0.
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
        public bool EvTangent(double t, ref On3dPoint point, ref On3dVector tangent)
        {
            return 0 != UnsafeNativeMethods.ON_Curve_EvTangent(m_cptr, (double)t, point.m_ptr, tangent.m_ptr, 0, IntPtr.Zero);
        }
        public bool EvTangent(double t, ref On3dPoint point, ref On3dVector tangent, int side)
        {
            return 0 != UnsafeNativeMethods.ON_Curve_EvTangent(m_cptr, (double)t, point.m_ptr, tangent.m_ptr, side, IntPtr.Zero);
        }
        public bool EvCurvature(double t, ref On3dPoint point, ref On3dVector tangent, ref On3dVector kappa)
        {
            return 0 != UnsafeNativeMethods.ON_Curve_EvCurvature(m_cptr, (double)t, point.m_ptr, tangent.m_ptr, kappa.m_ptr, 0, IntPtr.Zero);
        }
        public bool EvCurvature(double t, ref On3dPoint point, ref On3dVector tangent, ref On3dVector kappa, int side)
        {
            return 0 != UnsafeNativeMethods.ON_Curve_EvCurvature(m_cptr, (double)t, point.m_ptr, tangent.m_ptr, kappa.m_ptr, side, IntPtr.Zero);
        }
        #endregion Evaluation

        #region intersections
        public int IntersectCurve(IOnCurve curveB, ref ArrayOnX_EVENT x)
        {
            // The cast throws InvalidCastException for an IOnCurve that is not an OnCurve. A null
            // curveB passes IntPtr.Zero to the native call. x must not be null, because its m_ptr
            // is read.
            OnCurve crvB = (OnCurve)curveB;
            IntPtr curveBCPtr = IntPtr.Zero;
            if (crvB != null)
                curveBCPtr = crvB.m_cptr;
            IntPtr ptr = x.m_ptr;
            // Both tolerances are passed as 0.0 and both domain pointers as zero.
            return UnsafeNativeMethods.ON_Curve_IntersectCurve(m_cptr, curveBCPtr, ptr, 0.0, 0.0, IntPtr.Zero, IntPtr.Zero);
        }

        public int IntersectCurve(IOnCurve curveB, ref ArrayOnX_EVENT x, double intersection_tolerance)
        {
            OnCurve crvB = (OnCurve)curveB;
            IntPtr curveBCPtr = IntPtr.Zero;
            if (crvB != null)
                curveBCPtr = crvB.m_cptr;
            IntPtr ptr = x.m_ptr;
            return UnsafeNativeMethods.ON_Curve_IntersectCurve(m_cptr, curveBCPtr, ptr, intersection_tolerance, 0.0, IntPtr.Zero, IntPtr.Zero);
        }

        public int IntersectCurve(IOnCurve curveB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance)
        {
            OnCurve crvB = (OnCurve)curveB;
            IntPtr curveBCPtr = IntPtr.Zero;
            if (crvB != null)
                curveBCPtr = crvB.m_cptr;
            IntPtr ptr = x.m_ptr;
            return UnsafeNativeMethods.ON_Curve_IntersectCurve(m_cptr, curveBCPtr, ptr, intersection_tolerance, overlap_tolerance, IntPtr.Zero, IntPtr.Zero);
        }

        public int IntersectCurve(IOnCurve curveB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval curveA_domain)
        {
            OnCurve crvB = (OnCurve)curveB;
            IntPtr curveBCPtr = IntPtr.Zero;
            if (crvB != null)
                curveBCPtr = crvB.m_cptr;
            IntPtr ptr = x.m_ptr;
            // A null curveA_domain passes IntPtr.Zero.
            OnInterval domain = (OnInterval)curveA_domain;
            IntPtr rhs = IntPtr.Zero;
            if (domain != null)
                rhs = domain.m_cptr;
            return UnsafeNativeMethods.ON_Curve_IntersectCurve(m_cptr, curveBCPtr, ptr, intersection_tolerance, overlap_tolerance, rhs, IntPtr.Zero);
        }

        public int IntersectCurve(IOnCurve curveB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval curveA_domain, IOnInterval curveB_domain)
        {
            OnCurve crvB = (OnCurve)curveB;
            IntPtr curveBCPtr = IntPtr.Zero;
            if (crvB != null)
                curveBCPtr = crvB.m_cptr;
            IntPtr ptr2 = x.m_ptr;
            OnInterval domain = (OnInterval)curveA_domain;
            IntPtr rhs = IntPtr.Zero;
            if (domain != null)
                rhs = domain.m_cptr;
            // A null curveB_domain passes IntPtr.Zero in the last argument; curveA_domain goes
            // before it.
            OnInterval interval2 = (OnInterval)curveB_domain;
            IntPtr ptr = IntPtr.Zero;
            if (interval2 != null)
                ptr = interval2.m_cptr;
            return UnsafeNativeMethods.ON_Curve_IntersectCurve(m_cptr, curveBCPtr, ptr2, intersection_tolerance, overlap_tolerance, rhs, ptr);
        }

        public int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x)
        {
            // The same rules as IntersectCurve: a null surface gives a zero pointer, and x is
            // dereferenced. The three trailing pointers are the curve domain, then the surface u
            // and v domains, each zero when not given.
            OnSurface srfB = (OnSurface)surfaceB;
            IntPtr surfaceBCPtr = IntPtr.Zero;
            if (srfB != null)
                surfaceBCPtr = srfB.m_cptr;
            IntPtr ptr = x.m_ptr;
            return UnsafeNativeMethods.ON_Curve_IntersectSurface(m_cptr, surfaceBCPtr, ptr, 0.0, 0.0, IntPtr.Zero, IntPtr.Zero, IntPtr.Zero);
        }
        public int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance)
        {
            OnSurface srfB = (OnSurface)surfaceB;
            IntPtr surfaceBCPtr = IntPtr.Zero;
            if (srfB != null)
                surfaceBCPtr = srfB.m_cptr;
            IntPtr ptr = x.m_ptr;
            return UnsafeNativeMethods.ON_Curve_IntersectSurface(m_cptr, surfaceBCPtr, ptr, intersection_tolerance, 0.0, IntPtr.Zero, IntPtr.Zero, IntPtr.Zero);
        }
        public int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance)
        {
            OnSurface srfB = (OnSurface)surfaceB;
            IntPtr surfaceBCPtr = IntPtr.Zero;
            if (srfB != null)
                surfaceBCPtr = srfB.m_cptr;
            IntPtr ptr = x.m_ptr;
            return UnsafeNativeMethods.ON_Curve_IntersectSurface(m_cptr, surfaceBCPtr, ptr, intersection_tolerance, overlap_tolerance, IntPtr.Zero, IntPtr.Zero, IntPtr.Zero);
        }
        public int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval curveA_domain)
        {
            OnSurface srfB = (OnSurface)surfaceB;
            IntPtr surfaceBCPtr = IntPtr.Zero;
            if (srfB != null)
                surfaceBCPtr = srfB.m_cptr;
            IntPtr ptr = x.m_ptr;
            OnInterval domain = (OnInterval)curveA_domain;
            IntPtr rhs = IntPtr.Zero;
            if (domain != null)
                rhs = domain.m_cptr;
            return UnsafeNativeMethods.ON_Curve_IntersectSurface(m_cptr, surfaceBCPtr, ptr, intersection_tolerance, overlap_tolerance, rhs, IntPtr.Zero, IntPtr.Zero);
        }
        public int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval curveA_domain, IOnInterval surfaceB_udomain)
        {
            OnSurface srfB = (OnSurface)surfaceB;
            IntPtr surfaceBCPtr = IntPtr.Zero;
            if (srfB != null)
                surfaceBCPtr = srfB.m_cptr;
            IntPtr ptr2 = x.m_ptr;
            OnInterval domain = (OnInterval)curveA_domain;
            IntPtr rhs = IntPtr.Zero;
            if (domain != null)
                rhs = domain.m_cptr;
            OnInterval interval2 = (OnInterval)surfaceB_udomain;
            IntPtr ptr = IntPtr.Zero;
            if (interval2 != null)
                ptr = interval2.m_cptr;
            return UnsafeNativeMethods.ON_Curve_IntersectSurface(m_cptr, surfaceBCPtr, ptr2, intersection_tolerance, overlap_tolerance, rhs, ptr, IntPtr.Zero);
        }
        public int IntersectSurface(IOnSurface surfaceB, ref ArrayOnX_EVENT x, double intersection_tolerance, double overlap_tolerance, IOnInterval curveA_domain, IOnInterval surfaceB_udomain, IOnInterval surfaceB_vdomain)
        {
            OnSurface srfB = (OnSurface)surfaceB;
            IntPtr surfaceBCPtr = IntPtr.Zero;
            if (srfB != null)
                surfaceBCPtr = srfB.m_cptr;
            IntPtr ptr3 = x.m_ptr;
            OnInterval domain = (OnInterval)curveA_domain;
            IntPtr rhs = IntPtr.Zero;
            if (domain != null)
                rhs = domain.m_cptr;
            OnInterval interval2 = (OnInterval)surfaceB_udomain;
            IntPtr udomPtr = IntPtr.Zero;
            if (interval2 != null)
                udomPtr = interval2.m_cptr;
            // The argument order is the curve domain, then u, then v; swapping rhs, udomPtr or
            // vdomPtr changes which interval limits which parameter.
            OnInterval interval3 = (OnInterval)surfaceB_vdomain;
            IntPtr vdomPtr = IntPtr.Zero;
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
            // A zero sub-domain pointer tests the whole curve.
            return UnsafeNativeMethods.ON_Curve_IsShort(m_cptr, tolerance, IntPtr.Zero);
        }

        /// <summary>
        /// A null sub_domain falls back to the whole curve, the same as the one-argument overload.
        /// </summary>
        public virtual bool IsShort(double tolerance, IOnInterval sub_domain)
        {
            IntPtr ptr = IntPtr.Zero;
            OnInterval interval = (OnInterval)sub_domain;
            if (interval != null)
                ptr = interval.m_cptr;
            return UnsafeNativeMethods.ON_Curve_IsShort(m_cptr, tolerance, ptr);
        }

        /// <summary>
        /// Passes true for the flag by default. It throws ConstException on a const wrapper,
        /// because segments are removed in place.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public bool RemoveShortSegments(double tolerance)
        {
            IntPtr ptr = m_ptr;
            if (ptr == IntPtr.Zero)
                throw new ConstException("OnCurve", "RemoveShortSegments");
            return UnsafeNativeMethods.ON_Curve_RemoveShortSegments(ptr, tolerance, true);
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool RemoveShortSegments(double tolerance, bool bRemoveShortSegments)
        {
            IntPtr ptr = m_ptr;
            if (ptr == IntPtr.Zero)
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
            // No target curve, a tolerance of 0.0 and no subdomain; a zero result gives null.
            IntPtr ptr = UnsafeNativeMethods.ON_Curve_NurbsCurve(m_cptr, IntPtr.Zero, 0.0, IntPtr.Zero);
            if (ptr == IntPtr.Zero)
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
            // When pNurbsCurve is null, zero is passed and the native side allocates the result. A
            // null return means the conversion failed.
            IntPtr ptr;
            IntPtr zero = IntPtr.Zero;
            if (pNurbsCurve != null)
                zero = pNurbsCurve.m_ptr;
            ptr = UnsafeNativeMethods.ON_Curve_NurbsCurve(m_cptr, zero, 0.0, IntPtr.Zero);
            if (ptr == IntPtr.Zero)
                return null;
            // When the native side filled in the curve the caller supplied, the caller's existing
            // wrapper is returned. This keeps a second deleting wrapper from being created for the
            // same native curve. Any other non-zero result is a new curve, and it is wrapped with
            // deletion handled.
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
            IntPtr ptr;
            IntPtr zero = IntPtr.Zero;
            if (pNurbsCurve != null)
                zero = pNurbsCurve.m_ptr;
            ptr = UnsafeNativeMethods.ON_Curve_NurbsCurve(m_cptr, zero, tolerance, IntPtr.Zero);
            if (ptr == IntPtr.Zero)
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
            IntPtr ptr;
            IntPtr zero = IntPtr.Zero;
            if (pNurbsCurve != null)
                zero = pNurbsCurve.m_ptr;
            // A null subdomain passes IntPtr.Zero, which converts the whole curve.
            OnInterval interval = (OnInterval)subdomain;
            IntPtr domainPtr = IntPtr.Zero;
            if (interval != null)
                domainPtr = interval.m_cptr;

            ptr = UnsafeNativeMethods.ON_Curve_NurbsCurve(m_cptr, zero, tolerance, domainPtr);
            if (ptr == IntPtr.Zero)
                return null;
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
            // Changes cached native state, so it needs the writable pointer and throws on a const
            // wrapper.
            IntPtr ptr = m_ptr;
            if (ptr == IntPtr.Zero)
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
            // The default computes length and first, second and product moments, with relative and
            // absolute tolerances of 1.0e-6. mp must be an existing object, because results are
            // written through mp.m_ptr.
            IntPtr lcPtr = mp.m_ptr;
            bool rc = UnsafeNativeMethods.ON_Curve_LengthMassProperties(m_cptr, lcPtr, true, true, true, true, 1.0e-6, 1.0e-6);
            return rc;
        }

        /// <summary>
        /// The overloads fill from the left. Each flag or tolerance not given defaults to true or
        /// to 1.0e-6.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        public bool LengthMassProperties(ref OnMassProperties mp, bool bLength)
        {
            IntPtr lcPtr = mp.m_ptr;
            bool rc = UnsafeNativeMethods.ON_Curve_LengthMassProperties(m_cptr, lcPtr, bLength, true, true, true, 1.0e-6, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool LengthMassProperties(ref OnMassProperties mp, bool bLength, bool bFirstMoments)
        {
            IntPtr lcPtr = mp.m_ptr;
            bool rc = UnsafeNativeMethods.ON_Curve_LengthMassProperties(m_cptr, lcPtr, bLength, bFirstMoments, true, true, 1.0e-6, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool LengthMassProperties(ref OnMassProperties mp, bool bLength, bool bFirstMoments, bool bSecondMoments)
        {
            IntPtr lcPtr = mp.m_ptr;
            bool rc = UnsafeNativeMethods.ON_Curve_LengthMassProperties(m_cptr, lcPtr, bLength, bFirstMoments, bSecondMoments, true, 1.0e-6, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool LengthMassProperties(ref OnMassProperties mp, bool bLength, bool bFirstMoments, bool bSecondMoments, bool bProductMoments)
        {
            IntPtr lcPtr = mp.m_ptr;
            bool rc = UnsafeNativeMethods.ON_Curve_LengthMassProperties(m_cptr, lcPtr, bLength, bFirstMoments, bSecondMoments, bProductMoments, 1.0e-6, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool LengthMassProperties(ref OnMassProperties mp, bool bLength, bool bFirstMoments, bool bSecondMoments, bool bProductMoments, double rel_tol)
        {
            IntPtr lcPtr = mp.m_ptr;
            bool rc = UnsafeNativeMethods.ON_Curve_LengthMassProperties(m_cptr, lcPtr, bLength, bFirstMoments, bSecondMoments, bProductMoments, rel_tol, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool LengthMassProperties(ref OnMassProperties mp, bool bLength, bool bFirstMoments, bool bSecondMoments, bool bProductMoments, double rel_tol, double abs_tol)
        {
            IntPtr lcPtr = mp.m_ptr;
            bool rc = UnsafeNativeMethods.ON_Curve_LengthMassProperties(m_cptr, lcPtr, bLength, bFirstMoments, bSecondMoments, bProductMoments, rel_tol, abs_tol);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp)
        {
            // base_point and plane_normal are cast to the concrete types, so other implementations
            // throw. Defaults match LengthMassProperties: all flags true and both tolerances
            // 1.0e-6.
            IntPtr mpPtr = mp.m_ptr;
            bool rc = UnsafeNativeMethods.ON_Curve_AreaMassProperties(m_cptr, ((On3dPoint)base_point).constPointer, ((On3dVector)plane_normal).m_cptr, mpPtr, true, true, true, true, 1.0e-6, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp, bool bArea)
        {
            IntPtr mpPtr = mp.m_ptr;
            bool rc = UnsafeNativeMethods.ON_Curve_AreaMassProperties(m_cptr, ((On3dPoint)base_point).constPointer, ((On3dVector)plane_normal).m_cptr, mpPtr, bArea, true, true, true, 1.0e-6, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp, bool bArea, bool bFirstMoments)
        {
            IntPtr mpPtr = mp.m_ptr;
            bool rc = UnsafeNativeMethods.ON_Curve_AreaMassProperties(m_cptr, ((On3dPoint)base_point).constPointer, ((On3dVector)plane_normal).m_cptr, mpPtr, bArea, bFirstMoments, true, true, 1.0e-6, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp, bool bArea, bool bFirstMoments, bool bSecondMoments)
        {
            IntPtr mpPtr = mp.m_ptr;
            bool rc = UnsafeNativeMethods.ON_Curve_AreaMassProperties(m_cptr, ((On3dPoint)base_point).constPointer, ((On3dVector)plane_normal).m_cptr, mpPtr, bArea, bFirstMoments, bSecondMoments, true, 1.0e-6, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp, bool bArea, bool bFirstMoments, bool bSecondMoments, bool bProductMoments)
        {
            IntPtr mpPtr = mp.m_ptr;
            bool rc = UnsafeNativeMethods.ON_Curve_AreaMassProperties(m_cptr, ((On3dPoint)base_point).constPointer, ((On3dVector)plane_normal).m_cptr, mpPtr, bArea, bFirstMoments, bSecondMoments, bProductMoments, 1.0e-6, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp, bool bArea, bool bFirstMoments, bool bSecondMoments, bool bProductMoments, double rel_tol)
        {
            IntPtr mpPtr = mp.m_ptr;
            bool rc = UnsafeNativeMethods.ON_Curve_AreaMassProperties(m_cptr, ((On3dPoint)base_point).constPointer, ((On3dVector)plane_normal).m_cptr, mpPtr, bArea, bFirstMoments, bSecondMoments, bProductMoments, rel_tol, 1.0e-6);
            return rc;
        }

        [return: MarshalAs(UnmanagedType.U1)]
        public bool AreaMassProperties(IOn3dPoint base_point, IOn3dVector plane_normal, ref OnMassProperties mp, bool bArea, bool bFirstMoments, bool bSecondMoments, bool bProductMoments, double rel_tol, double abs_tol)
        {
            IntPtr mpPtr = mp.m_ptr;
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
            // The copy is a new native curve, so the wrapper is made to handle its deletion. A
            // zero result gives null.
            IntPtr ptr = UnsafeNativeMethods.ON_Curve_Duplicate(m_cptr);
            if (ptr == IntPtr.Zero)
                return null;
            return new OnCurve(ptr, true, null);
        }

        /// <summary>
        /// Uses the source's writable pointer, so a source built as const (m_ptr zero) yields null.
        /// The result does not delete the native object (handleDelete false). It keeps from as its
        /// owner, because it shares from's native curve.
        /// </summary>
        public static OnCurve Cast(OnObject from)
        {
            IntPtr ptr = UnsafeNativeMethods.MIROZO_OpenNURBS_ON_Curve_Cast(from.m_ptr);
            if (ptr == IntPtr.Zero)
                return null;
            return new OnCurve(ptr, false, from);
        }

        /// <summary>
        /// Uses the const pointer, so this works on const sources too; the result is a const
        /// wrapper owned by from. The cast to OnObject throws for IOnObject types that are not
        /// OnObject.
        /// </summary>
        public static IOnCurve ConstCast(IOnObject from)
        {
            IntPtr ptr = UnsafeNativeMethods.MIROZO_OpenNURBS_ON_Curve_ConstCast(((OnObject)from).m_cptr);
            if (ptr == IntPtr.Zero)
                return null;
            return new OnCurve(ptr, from);
        }

        #endregion

        /// <summary>
        /// Disposing clears this level's copies of the native pointers first, so no later call
        /// through this wrapper can reach freed memory. The finally block makes sure the base
        /// dispose still runs if clearing throws. On the finalizer path (disposing false) the
        /// pointers are left as they are and only the base is told.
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
        /// Clears only this level's copies; the base levels clear their own fields in their own
        /// Dispose.
        /// </summary>
        private void ClearPointers()
        {
            m_ptr = IntPtr.Zero;
            m_cptr = IntPtr.Zero;
        }
    }
}

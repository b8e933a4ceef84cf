/*
 * Wraps a native two-dimensional point, reached only through raw pointers, behind a managed class
 * whose operations all call into native functions. Each wrapper keeps two pointers: m_cptr for
 * reads and m_ptr for writes. A read-only wrapper has m_ptr null, so every setter and in-place
 * method checks m_ptr first and throws ConstException when it is null. The public constructors
 * allocate native memory and own it. WrapNativePointer and the internal constructors instead adopt
 * an existing pointer, optionally with an owner object. Dispose frees the native memory only when
 * m_ptr is set and m_bDoDelete is true.
 */
namespace MIROZO.OpenNURBS {
  public partial class On2dPoint : IOn2dPoint, System.IDisposable
  {
    /// <summary>
    /// Writable native pointer; null means the wrapper is read-only, and it is the only pointer
    /// ever passed to ON_2dPoint_delete.
    /// </summary>
    internal unsafe ON_2dPoint *m_ptr;
    /// <summary>
    /// Read pointer used by getters, comparisons and as the argument side of binary operations; it
    /// is set for every wrapper built with a non-null pointer.
    /// </summary>
    internal unsafe ON_2dPoint *m_cptr;
    /// <summary>
    /// Holding this reference keeps the owner reachable for as long as this wrapper is, so memory
    /// the owner holds is not collected underneath the adopted pointer.
    /// </summary>
    internal object            m_pOwnerObject;
    /// <summary>
    /// When true, releasing the wrapper deletes the native point through m_ptr.
    /// </summary>
    internal bool              m_bDoDelete;

    // Constructors
#region Constructors

    public unsafe On2dPoint( MIROZO.OpenNURBS.ValueTypes.Point2d p )
    {
      // Each public constructor allocates a new native point, aims both pointers at it and takes
      // ownership, so the result is writable and deleted on release.
      m_bDoDelete = true;
      ON_2dPoint *pThis;
      unsafe { pThis = onc_new_On_2dPoint_Point( p.X, p.Y); }
      unsafe { m_ptr = pThis; }
      unsafe { m_cptr = pThis; }
    }

    public unsafe On2dPoint( IOn2dVector  v )
    {
      m_bDoDelete = true;
      ON_2dPoint *pThis;
      // The argument must be an On2dVector, otherwise the cast throws InvalidCastException; only
      // its read pointer is passed to the native constructor.
      ON_2dVector *arg1 = ((On2dVector)v).m_cptr;
      unsafe { pThis = onc_new_On_2dPoint_Vector( arg1 ); }
      unsafe { m_ptr = pThis; }
      unsafe { m_cptr = pThis; }
    }

    public unsafe On2dPoint( IOn4dPoint  v )
    {
      m_bDoDelete = true;
      ON_2dPoint *pThis;
      ON_4dPoint *arg1 = ((On4dPoint)v).m_cptr;
      unsafe { pThis = onc_new_On_2dPoint_4dPoint( arg1 ); }
      unsafe { m_ptr = pThis; }
      unsafe { m_cptr = pThis; }
    }

    public unsafe On2dPoint( IOn3dPoint  v )
    {
      m_bDoDelete = true;
      ON_2dPoint *pThis;
      // The 3d point is read through its constPointer member rather than m_cptr.
      ON_3dPoint *arg1 = ((On3dPoint)v).constPointer;
      unsafe { pThis = onc_new_On_2dPoint_3dPoint( arg1 ); }
      unsafe { m_ptr = pThis; }
      unsafe { m_cptr = pThis; }
    }

    public unsafe On2dPoint( double x, double y )
    {
      m_bDoDelete = true;
      ON_2dPoint *pThis;
      unsafe { pThis = onc_new_On_2dPoint_x_y( x, y); }
      unsafe { m_ptr = pThis; }
      unsafe { m_cptr = pThis; }
    }

    /// <summary>
    /// Default construction yields the native point (0, 0).
    /// </summary>
    public unsafe On2dPoint( )
    {
      m_bDoDelete = true;
      ON_2dPoint *pThis;
      unsafe { pThis = onc_new_On_2dPoint_x_y( 0.0, 0.0); }
      unsafe { m_ptr = pThis; }
      unsafe { m_cptr = pThis; }
    }
#endregion

    // Protected Constructor used by derived types
#region Protected Constructors

    protected unsafe On2dPoint( System.ValueType s )
    {
      // Leaves the wrapper empty so that a derived type can attach memory later through
      // SetNativePointers, which only accepts a pointer while both fields are still null.
      m_ptr = null;
      m_cptr = null;
    }
#endregion

    // Internal and protected constructor and functions used as interface between
    // C# and C++ code
#region Internal Constructors

    internal unsafe On2dPoint( ON_2dPoint *ptr, object owner )
    {
      // Read-only wrapper: m_ptr stays null, so setters throw and release never deletes the
      // memory, whoever allocated it.
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Writable wrapper with no owner; handleDelete decides whether release frees the memory.
    /// </summary>
    internal unsafe On2dPoint( ON_2dPoint *ptr, bool handleDelete )
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal unsafe On2dPoint( ON_2dPoint *ptr, bool handleDelete, object owner )
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }
#endregion

#region Internal Functions

    /// <summary>
    /// After this call release leaves the native point alone, so whoever took over the memory must
    /// free it.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }

    /// <summary>
    /// The pointers may differ; passing a null ptr with a non-null cptr makes the wrapper
    /// read-only.
    /// </summary>
    internal unsafe void SetPointers( ON_2dPoint *cptr, ON_2dPoint *ptr )
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    protected void SetDoDeleteFlag( bool on )
    {
      m_bDoDelete = on;
    }

    /// <summary>
    /// Attaches memory only once: it returns false if either pointer is already set or ptr is zero.
    /// With bConstOnly true only m_cptr is set, so the wrapper stays read-only.
    /// </summary>
    protected unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly)
    {
      if( m_cptr == null && m_ptr == null && ptr != System.IntPtr.Zero )
      {
        m_cptr = (ON_2dPoint *)ptr.ToPointer();
        if( !bConstOnly )
          m_ptr = (ON_2dPoint *)ptr.ToPointer();
        return true;
      }
      return false;
    }

    protected void SetOwnerReference(object owner)
    {
      m_pOwnerObject = owner;
    }
#endregion

    // Property Setters/Getters
#region Internal Properties

    public unsafe System.IntPtr InternalPointer
    {
      // Returns the read pointer, which for a writable wrapper equals the write pointer and for a
      // read-only one is the only pointer held.
      get
      {
        unsafe { return new System.IntPtr(m_cptr); }
      }
    }
#endregion

#region Dispose
    /// <summary>
    /// Disposal path: it deletes only owned, writable memory, and only while g_InShutDown is false.
    /// It then clears both pointers and the flag, so a second call deletes nothing.
    /// </summary>
    private unsafe void ReleaseWithoutClosingException()
    {
      ON_2dPoint *ptr = m_ptr;
      if( ptr != null && m_bDoDelete && !g_InShutDown )
        unsafe { ON_2dPoint_delete(ptr); }
      m_bDoDelete = false;
      unsafe { m_ptr = null; }
      unsafe { m_cptr = null; }
      System.GC.SuppressFinalize(this);
    }

    /// <summary>
    /// Same release as the disposal path but without suppressing finalization; it is reached from
    /// Dispose(false).
    /// </summary>
    private unsafe void ReleaseFinalize()
    {
      ON_2dPoint *ptr = m_ptr;
      if( ptr != null && m_bDoDelete && !g_InShutDown )
        unsafe { ON_2dPoint_delete(ptr); }
      m_bDoDelete = false;
      unsafe { m_ptr = null; }
      unsafe { m_cptr = null; }
    }

    /// <summary>
    /// A zero pointer gives null rather than an empty wrapper.
    /// </summary>
    public static unsafe On2dPoint WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if( ptr == System.IntPtr.Zero )
        return null;
      // A const wrap ignores doDelete, so the caller keeps the memory; the owner is kept alive
      // as long as this wrapper.
      if( isConst )
        return new On2dPoint((ON_2dPoint *)ptr.ToPointer(), owner);
      else
        return new On2dPoint((ON_2dPoint *)ptr.ToPointer(), doDelete, owner);
    }

    /// <summary>
    /// Same as the overload above, but without an owner: a const wrap gets a null owner and a
    /// writable one keeps no owner reference.
    /// </summary>
    public static unsafe On2dPoint WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
    {
      if( ptr == System.IntPtr.Zero )
        return null;
      if( isConst )
        return new On2dPoint((ON_2dPoint *)ptr.ToPointer(), (object)null);
      else
        return new On2dPoint((ON_2dPoint *)ptr.ToPointer(), doDelete);
    }
#endregion

    // Public Operators, Properties and Methods
#region Properties

    public unsafe double x {
      // Reads go through m_cptr, so they work on read-only wrappers too.
      get
      { 
        unsafe { return onc_property_get_On2dPoint_x(m_cptr); }
      }
      // Writes need m_ptr; on a read-only wrapper this throws ConstException and the native value
      // stays unchanged.
      set
      { 
        ON_2dPoint *ptr = m_ptr;
        if( ptr == null )
          throw new
            ConstException("On2dPoint", "property_x");
        unsafe { onc_property_set_On2dPoint_x(ptr, value); }
      }
    }

    public unsafe double y {
      get
      { 
        unsafe { return onc_property_get_On2dPoint_y(m_cptr); }
      }
      set
      { 
        ON_2dPoint *ptr = m_ptr;
        if( ptr == null )
          throw new
            ConstException("On2dPoint", "property_y");
        unsafe { onc_property_set_On2dPoint_y(ptr, value); }
      }
    }
#endregion

#region  Operators

    /// <summary>
    ///  In place multiplication by a scalar
    /// </summary>
    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On2dPoint op_MultiplicationAssignment(On2dPoint arg1, double arg2)
    {
      // Mutates arg1's native point through its write pointer and returns the same instance, so
      // any other reference to arg1 sees the change.
      if( arg1.m_ptr == null )
        throw new ConstException("On2dPoint", "op_MultiplicationAssignment");
      unsafe { On2dPoint___op_MultiplicationAssignment(arg1.m_ptr, arg2); }
      return arg1;
    }

    /// <summary>
    ///  In place division by a scalar
    /// </summary>
    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On2dPoint op_DivisionAssignment(On2dPoint arg1, double arg2)
    {
      if( arg1.m_ptr == null )
        throw new ConstException("On2dPoint", "op_DivisionAssignment");
      unsafe { On2dPoint___op_DivisionAssignment(arg1.m_ptr, arg2); }
      return arg1;
    }

    /// <summary>
    ///  In place addition
    /// </summary>
    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On2dPoint op_AdditionAssignment(On2dPoint arg1, IOn2dVector arg2)
    {
      // arg2 is cast before arg1 is checked, so a non-On2dVector argument fails with
      // InvalidCastException even when arg1 is read-only.
      On2dVector  a2 = (On2dVector)arg2;
      if( arg1.m_ptr == null )
        throw new ConstException("On2dPoint", "op_AdditionAssignment");
      unsafe { On2dPoint___op_AdditionAssignment_Vector( arg1.m_ptr, a2.m_cptr); }
      return arg1;
    }

    /// <summary>
    /// Adding a point in place, like the vector overload, changes only arg1 and reads arg2 through
    /// its read pointer.
    /// </summary>
    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On2dPoint op_AdditionAssignment(On2dPoint arg1, IOn2dPoint arg2)
    {
      On2dPoint  a2 = (On2dPoint)arg2;
      if( arg1.m_ptr == null )
        throw new ConstException("On2dPoint", "op_AdditionAssignment");
      unsafe { On2dPoint___op_AdditionAssignment_Point( arg1.m_ptr, a2.m_cptr); }
      return arg1;
    }

    /// <summary>
    ///  In place subtraction
    /// </summary>
    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On2dPoint op_SubtractionAssignment(On2dPoint arg1, IOn2dVector arg2)
    {
      On2dVector  a2 = (On2dVector)arg2;
      if( arg1.m_ptr == null )
        throw new ConstException("On2dPoint", "op_SubtractionAssignment");
      unsafe { On2dPoint___op_SubtractionAssignment_Vector( arg1.m_ptr, a2.m_cptr); }
      return arg1;
    }

    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On2dPoint op_SubtractionAssignment(On2dPoint arg1, IOn2dPoint arg2)
    {
      On2dPoint  a2 = (On2dPoint)arg2;
      if( arg1.m_ptr == null )
        throw new ConstException("On2dPoint", "op_SubtractionAssignment");
      unsafe { On2dPoint___op_SubtractionAssignment_Point( arg1.m_ptr, a2.m_cptr); }
      return arg1;
    }

    /// <summary>
    ///  inner product
    /// </summary>
    public static unsafe double operator *(On2dPoint arg1, IOn4dPoint arg2)
    {
      // Dot product with a 4d point; the native call receives this point's read pointer.
      On2dPoint  a1 = (On2dPoint)arg1;
      // The second operand must be an On4dPoint instance, or the cast throws.
      ON_4dPoint *a2 = ((On4dPoint)arg2).m_cptr;
      double rc;
      unsafe { rc = On2dPoint___op_Multiplication_4dPoint(a1.m_cptr, a2); }
      return rc;
    }

    public static unsafe double operator *(On2dPoint arg1, IOn2dVector arg2)
    {
      On2dPoint  a1 = (On2dPoint)arg1;
      ON_2dVector *a2 = ((On2dVector)arg2).m_cptr;
      double rc;
      unsafe { rc = On2dPoint___op_Multiplication_Vector(a1.m_cptr, a2); }
      return rc;
    }

    public static unsafe double operator *(On2dPoint arg1, IOn2dPoint arg2)
    {
      On2dPoint  a1 = (On2dPoint)arg1;
      ON_2dPoint *a2 = ((On2dPoint)arg2).m_cptr;
      double rc;
      unsafe { rc = On2dPoint___op_Multiplication_Point(a1.m_cptr, a2); }
      return rc;
    }

    /// <summary>
    ///  exact equality
    /// </summary>
    public static unsafe bool operator ==(On2dPoint arg1, IOn2dPoint arg2)
    {
      // Null handling: two nulls compare equal, and exactly one null gives false; the native
      // comparison runs only when both are non-null.
      if( null == (object)arg1 )
      {
        if( null == (object)arg2 )
          return true;
        return false;
      }
      if( null != (object)arg2 )
      {
        On2dPoint  a1 = (On2dPoint)arg1;
        // A non-null arg2 must be an On2dPoint, otherwise the cast throws InvalidCastException.
        ON_2dPoint *a2 = ((On2dPoint)arg2).m_cptr;
        bool rc;
        unsafe { rc = On2dPoint___op_Equality( a1.m_cptr, a2); }
        return rc;
      }
      return false;
    }

    /// <summary>
    /// Defined as the negation of ==, so the null rules match: null != null is false.
    /// </summary>
    public static bool operator !=(On2dPoint arg1, IOn2dPoint arg2)
    {
      bool rc;
      unsafe { rc = !(arg1 == arg2); }
      return rc;
    }

    /// <summary>
    ///  dictionary ordering
    /// </summary>
    public static unsafe bool operator <=(On2dPoint arg1, IOn2dPoint arg2)
    {
      // Unlike ==, the ordering operators do no null check, so both operands must be non-null
      // On2dPoint instances.
      On2dPoint  a1 = (On2dPoint)arg1;
      ON_2dPoint *a2 = ((On2dPoint)arg2).m_cptr;
      bool rc;
      unsafe { rc = On2dPoint___op_LessThanEqual(a1.m_cptr, a2); }
      return rc;
    }

    public static unsafe bool operator >=(On2dPoint arg1, IOn2dPoint arg2)
    {
      On2dPoint  a1 = (On2dPoint)arg1;
      ON_2dPoint *a2 = ((On2dPoint)arg2).m_cptr;
      bool rc;
      unsafe { rc = On2dPoint___op_GreaterThanEqual(a1.m_cptr, a2); }
      return rc;
    }

    public static unsafe bool operator <(On2dPoint arg1, IOn2dPoint arg2)
    {
      On2dPoint  a1 = (On2dPoint)arg1;
      ON_2dPoint *a2 = ((On2dPoint)arg2).m_cptr;
      bool rc;
      unsafe { rc = On2dPoint___op_LessThan(a1.m_cptr, a2); }
      return rc;
    }

    public static unsafe bool operator >(On2dPoint arg1, IOn2dPoint arg2)
    {
      On2dPoint  a1 = (On2dPoint)arg1;
      ON_2dPoint *a2 = ((On2dPoint)arg2).m_cptr;
      bool rc;
      unsafe { rc = On2dPoint___op_GreaterThan(a1.m_cptr, a2); }
      return rc;
    }
#endregion

#region Operator Functions

    /// <summary>
    /// Validity is decided natively from the read pointer.
    /// </summary>
    public unsafe bool IsValid()
    {
      bool rc;
      unsafe { rc = On2dPoint_IsValid(m_cptr); }
      return rc;
    }

    /// <summary>
    /// Overwrites both coordinates in one native call; it throws on a read-only wrapper.
    /// </summary>
    public unsafe void Set(double x, double y)
    {
      ON_2dPoint *ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("On2dPoint", "Set");
      unsafe { On2dPoint_Set_x_y(ptr, x, y); }
    }

    /// <summary>
    ///  length of side connecting this and arg1
    /// </summary>
    public unsafe double DistanceTo(IOn2dPoint arg1)
    {
      // arg1 must be a non-null On2dPoint; both points are read through their read pointers, so
      // either may be read-only.
      ON_2dPoint *a1 = ((On2dPoint)arg1).m_cptr;
      double rc;
      unsafe { rc = On2dPoint_DistanceTo(m_cptr, a1); }
      return rc;
    }

    /// <summary>
    /// The index and value come from the native point through m_cptr.
    /// </summary>
    public unsafe int MaximumCoordinateIndex()
    {
      int rc;
      unsafe { rc = On2dPoint_MaximumCoordinateIndex(m_cptr); }
      return rc;
    }

    public unsafe double MaximumCoordinate()
    {
      double rc;
      unsafe { rc = On2dPoint_MaximumCoordinate(m_cptr); }
      return rc;
    }

    /// <summary>
    ///  index of coordinate that is closest to zero
    /// </summary>
    public unsafe int MinimumCoordinateIndex()
    {
      int rc;
      unsafe { rc = On2dPoint_MinimumCoordinateIndex(m_cptr); }
      return rc;
    }

    /// <summary>
    ///  value of coordinate that is closest to zero
    /// </summary>
    public unsafe double MinimumCoordinate()
    {
      double rc;
      unsafe { rc = On2dPoint_MinimumCoordinate(m_cptr); }
      return rc;
    }

    /// <summary>
    /// Sets the point to (0, 0) in place; it needs a writable wrapper.
    /// </summary>
    public unsafe void Zero()
    {
      ON_2dPoint *ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("On2dPoint", "Zero");
      unsafe { On2dPoint_Zero(ptr); }
    }

    /// <summary>
    /// Applies the transform to this point in place; the transform itself is only read.
    /// </summary>
    public unsafe void Transform( IOnXform xform )
    {
      ON_2dPoint *ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("On2dPoint", "Transform");
      OnXform  a1 = (OnXform)xform;
      unsafe { On2dPoint_Transform(ptr, a1.m_cptr); }
    }

    /// <summary>
    /// Takes a precomputed sine and cosine; for example a quarter turn passes sin_angle 1 and
    /// cos_angle 0. The center is read, not changed.
    /// </summary>
    public unsafe void Rotate(
        double sin_angle,
        double cos_angle,
        IOn2dPoint center
        )
    {
      ON_2dPoint *ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("On2dPoint", "Rotate");
      On2dPoint  a3 = (On2dPoint)center;
      unsafe { On2dPoint_Rotate_sin_cos_center(ptr, sin_angle, cos_angle, a3.m_cptr); }
    }

    /// <summary>
    /// Angle-based variant; the native function receives the angle itself, and it throws on a
    /// read-only wrapper as the sine/cosine overload does.
    /// </summary>
    public unsafe void Rotate(
        double angle,
        IOn2dPoint center
        )
    {
      ON_2dPoint *ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("On2dPoint", "Rotate");
      On2dPoint  a2 = (On2dPoint)center;
      unsafe { On2dPoint_Rotate_angle_center(ptr, angle, a2.m_cptr); }
    }

    /// <summary>
    /// Null gives false; otherwise it uses the same native equality as ==, and a non-On2dPoint
    /// implementation of IOn2dPoint makes the cast throw.
    /// </summary>
    public virtual bool Equals(IOn2dPoint other)
    {
      if (other == null)
          return false;
      On2dPoint  a1 = (On2dPoint)other;
      bool rc;
      unsafe { rc = On2dPoint___op_Equality(m_cptr, a1.m_cptr); }
      return rc;
    }

    /// <summary>
    /// Objects that do not implement IOn2dPoint are unequal rather than an error.
    /// </summary>
    public override bool Equals(object obj)
    {
      if (obj == null)
          return false;
      IOn2dPoint p = obj as IOn2dPoint;
      if (p != null)
          return Equals(p);
      return false;
    }

    /// <summary>
    /// Formats as "x, y" with the current culture, so (1.5, 2) prints as "1.5, 2" where the decimal
    /// mark is a period.
    /// </summary>
    public override unsafe string ToString()
    {
      ON_2dPoint *ptr = m_cptr;
      return string.Format("{0}, {1}",
          onc_property_get_On2dPoint_x(ptr)
          , onc_property_get_On2dPoint_y(ptr)
          );
    }

    /// <summary>
    /// Null sorts before every point, so it returns 1. Otherwise the native less-than is tried
    /// first, then greater-than. If neither holds it returns 0, for example (1, 2) against (1, 2).
    /// </summary>
    public virtual unsafe int CompareTo(IOn2dPoint other)
    {
      if (other == null)
          return 1;
      On2dPoint  a1 = (On2dPoint)other;
      if (On2dPoint___op_LessThan(m_cptr, a1.m_cptr))
      {
        return -1;
      }
      if (On2dPoint___op_GreaterThan(m_cptr, a1.m_cptr))
      {
        return 1;
      }
      return 0;
    }
#endregion

    // Finalize and Dispose to clean up unmanaged memory
#region Clean Up

    protected virtual void Dispose( bool a )
    {
      // True selects the disposal path, which also suppresses finalization; false selects the
      // release path that leaves finalization alone.
      if( a )
      {
        ReleaseWithoutClosingException();
      }
      else
      {
        ReleaseFinalize();
      }
    }

    /// <summary>
    /// Finalization is suppressed here as well as inside the disposal path, so a disposed wrapper
    /// is not finalized.
    /// </summary>
    public void Dispose()
    {
      Dispose(true);
      System.GC.SuppressFinalize(this);
    }
#endregion
  }
}

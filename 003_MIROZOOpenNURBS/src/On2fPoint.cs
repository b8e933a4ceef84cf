/*
 * Wraps one native ON_2fPoint behind a pair of pointers. Reads go through m_cptr: X, Y, the
 * comparisons, DistanceTo and ToString. Writes go through m_ptr and throw ConstException when it
 * is null: the setters, Set, Zero, Transform, Rotate and the compound-assignment methods. Public
 * constructors allocate and initialise fresh native memory that the wrapper owns, while
 * WrapNativePointer and the internal constructors attach to existing memory, either read-only with
 * an owner reference or writable with a caller-chosen delete flag. Dispose frees m_ptr only when
 * m_bDoDelete is set and the module is not shutting down, then nulls both pointers.
 */
using System;
using System.Runtime.CompilerServices;

using MIROZO.OpenNURBS;
using MIROZO.OpenNURBS.ValueTypes;


namespace MIROZO.OpenNURBS
{
  public class On2fPoint : IOn2fPoint, IDisposable
  {
    /// <summary>
    /// Writable pointer; it is null for read-only wraps, which makes every mutator throw
    /// ConstException.
    /// </summary>
    internal unsafe ON_2fPoint* m_ptr;
    /// <summary>
    /// Read pointer used by all getters and queries; it equals m_ptr for owned or writable wraps.
    /// </summary>
    internal unsafe ON_2fPoint* m_cptr;
    /// <summary>
    /// Stored only so the owning object stays reachable while this wrapper can still reach memory
    /// inside it.
    /// </summary>
    internal object m_pOwnerObject;
    /// <summary>
    /// When true, disposal frees the memory at m_ptr; disposal then clears it, so a second Dispose
    /// frees nothing.
    /// </summary>
    internal bool m_bDoDelete;

    #region constructors and destructors
    /// <summary>
    /// Allocates 8 bytes (two 4-byte floats) natively and constructs the point in place; if the
    /// native constructor throws, the block is freed before rethrowing so it does not leak. If
    /// allocation returns null, both pointers end up null.
    /// </summary>
    public unsafe On2fPoint(Point2f arg1)
    {
      m_bDoDelete = true;

      ON_2fPoint* rval0;
      ON_2fPoint* mem0 = (ON_2fPoint*)Module1.@new(8u);
      try
      {          
        if (mem0 != null)
        {
          rval0 = Module1.ON_2fPoint_New(((ON_2fPoint*)mem0), arg1.X, arg1.Y);
        }
        else
        {
          rval0 = default(ON_2fPoint*);
        }          
      }
      catch
      {
        Module1.delete(mem0);
        throw;
      }
      m_ptr = rval0;
      m_cptr = rval0;
    }

    /// <summary>
    /// Copies from the vector through its read pointer; arg1 must be an On2fVector, since the cast
    /// throws InvalidCastException for any other IOn2fVector.
    /// </summary>
    public unsafe On2fPoint(IOn2fVector arg1)
    {
      m_bDoDelete = true;

      ON_2fVector* _arg1 = ((On2fVector)arg1).constNativePointer;
      ON_2fPoint* rval0, mem0;
      mem0 = (ON_2fPoint*)Module1.@new(8u);
      try
      {          
        if (mem0 != null)
        {
          rval0 = Module1.ON_2fPoint_New(((ON_2fPoint*)mem0), _arg1);
        }
        else
        {
          rval0 = default(ON_2fPoint*);
        }          
      }
      catch
      {
        Module1.delete(mem0);
        throw;
      }
      m_ptr = rval0;
      m_cptr = rval0;
    }

    /// <summary>
    /// Reads the 4-D point through its read pointer; arg1 must be the concrete On4fPoint or the
    /// cast throws.
    /// </summary>
    public unsafe On2fPoint(IOn4fPoint arg1)
    {
      m_bDoDelete = true;

      ON_4fPoint* _arg1 = ((On4fPoint)arg1).constNativePointer;
      ON_2fPoint* rval0, mem0;
      mem0 = (ON_2fPoint*)Module1.@new(8u);
      try
      {          
        if (mem0 != null)
        {
          rval0 = Module1.ON_2fPoint_New(((ON_2fPoint*)mem0), _arg1);
        }
        else
        {
          rval0 = default(ON_2fPoint*);
        }          
      }
      catch
      {
        Module1.delete(mem0);
        throw;
      }
      m_ptr = rval0;
      m_cptr = rval0;
    }

    /// <summary>
    /// Reads the 3-D point through its const pointer; arg1 must be an On3fPoint.
    /// </summary>
    public unsafe On2fPoint(IOn3fPoint arg1)
    {
      m_bDoDelete = true;

      ON_3fPoint* _arg1 = ((On3fPoint)arg1).constPointer;
      ON_2fPoint* rval0, mem0;
      mem0 = (ON_2fPoint*)Module1.@new(8u);
      try
      {          
        if (mem0 != null)
        {
          rval0 = Module1.ON_2fPoint_New(((ON_2fPoint*)mem0), _arg1);
        }
        else
        {
          rval0 = default(ON_2fPoint*);
        }          
      }
      catch
      {
        Module1.delete(mem0);
        throw;
      }
      m_ptr = rval0;
      m_cptr = rval0;
    }

    public unsafe On2fPoint(float arg1, float arg2)
    {
      m_bDoDelete = true;

      ON_2fPoint* rval0, mem0;
      mem0 = (ON_2fPoint*)Module1.@new(8u);
      try
      {          
        if (mem0 != null)
        {
          rval0 = Module1.ON_2fPoint_New(((ON_2fPoint*)mem0), arg1, arg2);
        }
        else
        {
          rval0 = default(ON_2fPoint*);
        }          
      }
      catch
      {
        Module1.delete(mem0);
        throw;
      }
      m_ptr = rval0;
      m_cptr = rval0;
    }

    /// <summary>
    /// Starts at the origin, (0, 0).
    /// </summary>
    public unsafe On2fPoint()
    {
      m_bDoDelete = true;

      ON_2fPoint* rval0, mem0;
      mem0 = (ON_2fPoint*)Module1.@new(8u);
      try
      {          
        if (mem0 != null)
        {
          rval0 = Module1.ON_2fPoint_New(((ON_2fPoint*)mem0), 0.0f, 0.0f);
        }
        else
        {
          rval0 = default(ON_2fPoint*);
        }          
      }
      catch
      {
        Module1.delete(mem0);
        throw;
      }
      m_ptr = rval0;
      m_cptr = rval0;
    }

    /// <summary>
    /// Leaves both pointers null and m_bDoDelete false, so a derived type can attach memory later
    /// through SetNativePointers, which only accepts a pointer while both are null.
    /// </summary>
    protected unsafe On2fPoint(ValueType s)
    {
      m_ptr = default(ON_2fPoint*);
      m_cptr = default(ON_2fPoint*);
    }

    /// <summary>
    /// Read-only wrap: m_ptr stays null so writes throw and disposal never frees the memory, while
    /// owner is kept reachable.
    /// </summary>
    internal unsafe On2fPoint(ON_2fPoint* ptr, object owner)
    {
      m_cptr = ptr;
      m_ptr = default(ON_2fPoint*);
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Writable wrap with no owner; handleDelete decides whether Dispose frees ptr.
    /// </summary>
    internal unsafe On2fPoint(ON_2fPoint* ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal unsafe On2fPoint(ON_2fPoint* ptr, bool handleDelete, object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }
    #endregion

    /// <summary>
    /// Clears only the delete flag: the wrapper still reads and writes the memory, but disposal no
    /// longer frees it, so the memory outlives this wrapper.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }

    /// <summary>
    /// Replaces both pointers without touching the delete flag or owner; passing null for ptr makes
    /// the wrapper read-only.
    /// </summary>
    internal unsafe void SetPointers(ON_2fPoint* cptr, ON_2fPoint* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    protected void SetDoDeleteFlag( bool on )
    {
      m_bDoDelete = on;
    }

    /// <summary>
    /// Attaches only once: it succeeds when both pointers are still null and ptr is nonzero,
    /// otherwise it returns false and changes nothing. With bConstOnly set, m_ptr stays null and
    /// the wrapper is read-only.
    /// </summary>
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      if ((null == m_cptr) && (null == m_ptr) && (ptr != IntPtr.Zero))
      {
        m_cptr = (ON_2fPoint*)ptr.ToPointer();
        if (false == bConstOnly) m_ptr = (ON_2fPoint*)ptr.ToPointer();
				return true;
      }
      return false;
    }

    protected void SetOwnerReference( object owner )
    {
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Exposes the read pointer, so it is nonzero for read-only wraps too, and zero after disposal.
    /// </summary>
    public unsafe IntPtr InternalPointer
    {
      get
      {
        IntPtr ptr = new IntPtr(m_cptr);
        return ptr;
      }
    }

    /// <summary>
    /// Frees only through m_ptr, so a read-only wrap never deletes, and the shutdown flag skips the
    /// delete while the module is shutting down; the pointers are nulled in every case.
    /// </summary>
    private unsafe void DisposeNative()
    {
      ON_2fPoint* raw_ = m_ptr;
      {
        if ((null != raw_) && m_bDoDelete && !Module1.g_InShutDown)
          Module1.delete(raw_);
      }
      m_bDoDelete = false;
      m_ptr = default(ON_2fPoint*);
      m_cptr = default(ON_2fPoint*);
      GC.SuppressFinalize(this);
    }

    /// <summary>
    /// Same teardown as DisposeNative, but without GC.SuppressFinalize.
    /// </summary>
    private unsafe void FinalizeNative()
    {
      ON_2fPoint* raw_ = m_ptr;
      {
        if ((null != raw_) && m_bDoDelete && !Module1.g_InShutDown)
          Module1.delete(raw_);
      }
      m_bDoDelete = false;
      m_ptr = default(ON_2fPoint*);
      m_cptr = default(ON_2fPoint*);
    }

    /// <summary>
    /// Returns null for a zero pointer. With isConst, the doDelete argument is ignored and the
    /// result is read-only and never frees ptr.
    /// </summary>
    public static unsafe On2fPoint WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if( ptr == IntPtr.Zero )
        return null;

      if (true == isConst)
      {
        return new On2fPoint((ON_2fPoint*)ptr.ToPointer(), owner);
      }
      return new On2fPoint((ON_2fPoint*)ptr.ToPointer(), doDelete, owner);
    }

    /// <summary>
    /// Same as the four-argument overload, with no owner reference kept.
    /// </summary>
    public static unsafe On2fPoint WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if( ptr == IntPtr.Zero )
        return null;

      if (true == isConst)
      {
        return new On2fPoint((ON_2fPoint*)ptr.ToPointer(), null);
      }
      return new On2fPoint((ON_2fPoint*)ptr.ToPointer(), doDelete, null);
    }
#region property accessors
    /// <summary>
    /// Reads through m_cptr; writing on a read-only wrap throws ConstException.
    /// </summary>
    public unsafe float X
    {
      get { return m_cptr->x; }
      set
      {
        ON_2fPoint* raw = m_ptr;
        if (null == raw)
          throw new ConstException("On2fPoint", "property_x");

        raw->x = value;
      }
    }

    public unsafe float Y
    {
      get { return m_cptr->y; }
      set
      {
        ON_2fPoint* raw = m_ptr;
        if (null == raw)
          throw new ConstException("On2fPoint", "property_y");

        raw->y = value;
      }
    }

#endregion

#region methods
    #region operator overloads

    /// <summary>
    /// Backs compound assignment: p *= s scales in place through the native call and returns the
    /// same instance, so p keeps referring to the same wrapper. It throws ConstException if arg1 is
    /// read-only.
    /// </summary>
    [SpecialName]
    public unsafe static On2fPoint op_MultiplicationAssignment( On2fPoint arg1,  float arg2)
    {
        if (null == arg1.m_ptr)
          throw new ConstException("On2fPoint", "op_MultiplicationAssignment");
        Module1.ON_2fPoint_op_MulAssign((arg1.m_ptr), arg2);
        return arg1;
    }

    [SpecialName]
    public unsafe static On2fPoint op_DivisionAssignment( On2fPoint arg1,  float arg2)
    {
        if (null == arg1.m_ptr)
          throw new ConstException("On2fPoint", "op_DivisionAssignment");
        Module1.ON_2fPoint_op_DivAssign((arg1.m_ptr), arg2);
        return arg1;
    }

    /// <summary>
    /// arg2 is read through its read pointer, so a read-only vector works here; it must be an
    /// On2fVector or the cast throws.
    /// </summary>
    [SpecialName]
    public unsafe static On2fPoint op_AdditionAssignment( On2fPoint arg1,  IOn2fVector arg2)
    {
        On2fVector _arg2 = (On2fVector)arg2;
        if (null == arg1.m_ptr)
          throw new ConstException("On2fPoint", "op_AdditionAssignment");
        Module1.ON_2fPoint_op_AddAssign((arg1.m_ptr), (_arg2.constNativePointer));
        return arg1;
    }

    /// <summary>
    /// Adding a point reads arg2's m_cptr, and arg2 must be an On2fPoint.
    /// </summary>
    [SpecialName]
    public unsafe static On2fPoint op_AdditionAssignment( On2fPoint arg1,  IOn2fPoint arg2)
    {
        On2fPoint _arg2 = (On2fPoint)arg2;
        if (null == arg1.m_ptr)
          throw new ConstException("On2fPoint", "op_AdditionAssignment");
        Module1.ON_2fPoint_op_AddAssign((arg1.m_ptr), (_arg2.m_cptr));
        return arg1;
    }

    [SpecialName]
    public unsafe static On2fPoint op_SubtractionAssignment( On2fPoint arg1,  IOn2fVector arg2)
    {
        On2fVector _arg2 = (On2fVector)arg2;
        if (null == arg1.m_ptr)
          throw new ConstException("On2fPoint", "op_SubtractionAssignment");
        Module1.ON_2fPoint_op_SubAssign((arg1.m_ptr), (_arg2.constNativePointer));
        return arg1;
    }

    [SpecialName]
    public unsafe static On2fPoint op_SubtractionAssignment( On2fPoint arg1,  IOn2fPoint arg2)
    {
        On2fPoint _arg2 = (On2fPoint)arg2;
        if (null == arg1.m_ptr)
          throw new ConstException("On2fPoint", "op_SubtractionAssignment");
        Module1.ON_2fPoint_op_SubAssign((arg1.m_ptr), (_arg2.m_cptr));
        return arg1;
    }

    /// <summary>
    /// The multiply operators return a float from native code, not a new point, and they read arg1
    /// through its read pointer.
    /// </summary>
    public static unsafe float operator *(On2fPoint arg1,  IOn4fPoint arg2)
    {
        float rval_0;
        ON_4fPoint* _arg2 = ((On4fPoint)(arg2)).constNativePointer;
        rval_0 = Module1.ON_2fPoint_op_Mul(arg1.m_cptr, _arg2);
        return rval_0;
    }

    public static unsafe float operator *(On2fPoint arg1,  IOn2fVector arg2)
    {
        float rval_0;
        ON_2fVector* _arg2 = ((On2fVector)(arg2)).constNativePointer;
        rval_0 = Module1.ON_2fPoint_op_Mul(arg1.m_cptr, _arg2);
        return rval_0;
    }

    public static unsafe float operator *(On2fPoint arg1,  IOn2fPoint arg2)
    {
        float rval_0;
        ON_2fPoint* _arg2 = ((On2fPoint)(arg2)).m_cptr;
        rval_0 = Module1.ON_2fPoint_op_Mul(arg1.m_cptr, _arg2);
        return rval_0;
    }

    /// <summary>
    /// Two nulls compare equal and exactly one null compares unequal. arg1 is tested with
    /// ReferenceEquals because arg1 == null would call this operator again, while arg2 is typed as
    /// the interface, so arg2 == null is a plain reference test. Otherwise the native equality
    /// compares the two read pointers.
    /// </summary>
    public static unsafe bool operator ==( On2fPoint arg1,  IOn2fPoint arg2) 
    {
      if( ReferenceEquals(arg1, null) )
      {
        if( arg2 == null )
          return true;
      }
      else if( arg2 != null )
      {
        ON_2fPoint* _arg2 = ((On2fPoint)(arg2)).m_cptr;
        return Module1.ON_2fPoint_op_Eq(arg1.m_cptr, _arg2);
      }
        return false;
    }

    /// <summary>
    /// Negates ==, so it keeps the same null rules: null != null is false.
    /// </summary>
    public static bool operator !=(On2fPoint arg1,  IOn2fPoint arg2) 
    {
      return (arg1 == arg2) ? false : true;
    }

    /// <summary>
    /// The ordering operators compare the two read pointers natively; neither operand may be null,
    /// or reading m_cptr throws NullReferenceException.
    /// </summary>
    public static unsafe bool operator <=( On2fPoint arg1,  IOn2fPoint arg2) 
    {
      ON_2fPoint* _arg2 = ((On2fPoint)(arg2)).m_cptr;
      return Module1.ON_2fPoint_op_Le(arg1.m_cptr, _arg2);
    }

    public static unsafe bool operator >=( On2fPoint arg1,  IOn2fPoint arg2) 
    {
      ON_2fPoint* _arg2 = ((On2fPoint)(arg2)).m_cptr;
      return Module1.ON_2fPoint_op_Ge(arg1.m_cptr, _arg2);
    }

    public static unsafe bool operator <( On2fPoint arg1,  IOn2fPoint arg2) 
    {
      ON_2fPoint* _arg2 = ((On2fPoint)(arg2)).m_cptr;
      return Module1.ON_2fPoint_op_Lt(arg1.m_cptr, _arg2);
    }

    public static unsafe bool operator >( On2fPoint arg1,  IOn2fPoint arg2) 
    {
      ON_2fPoint* _arg2 = ((On2fPoint)(arg2)).m_cptr;
      return Module1.ON_2fPoint_op_Gt(arg1.m_cptr, _arg2);
    }

    #endregion

    /// <summary>
    /// Overwrites both coordinates in one native call; it throws ConstException on a read-only
    /// wrap.
    /// </summary>
    public unsafe void Set(float x, float y)
    {
      ON_2fPoint* raw = m_ptr;
      if (null == raw)
        throw new ConstException("On2fPoint", "Set");

      Module1.ON_2fPoint_Set(raw, x, y);
    }

    /// <summary>
    /// arg1 must be an On2fPoint; both points are read through read pointers, so either may be
    /// read-only.
    /// </summary>
    public unsafe double DistanceTo(IOn2fPoint arg1)
    {
      On2fPoint _arg1 = (On2fPoint)arg1;
      ON_2fPoint* _arg10 = _arg1.m_cptr;

      return Module1.ON_2fPoint_DistanceTo(m_cptr, _arg10);
    }

    public unsafe int MaximumCoordinateIndex()
    {
      return Module1.ON_2fPoint_MaximumCoordinateIndex(m_cptr);
    }

    public unsafe double MaximumCoordinate()
    {
      return Module1.ON_2fPoint_MaximumCoordinate(m_cptr);
    }

    public unsafe void Zero()
    {
      ON_2fPoint* raw = m_ptr;
      if (null == raw)
        throw new ConstException("On2fPoint", "Zero");

      Module1.ON_2fPoint_Zero(raw);
    }

    /// <summary>
    /// Transforms in place; xform is read through its read pointer and must be an OnXform.
    /// </summary>
    public unsafe void Transform(IOnXform arg1)
    {
      ON_2fPoint* raw = m_ptr;
      if (null == raw)
        throw new ConstException("On2fPoint", "Transform");

      OnXform _arg1 = (OnXform)arg1;
      ON_Xform* _arg10 = _arg1.m_cptr;
      Module1.ON_2fPoint_Transform(raw, _arg10);
    }

    /// <summary>
    /// Both Rotate overloads check writability before casting the center, so a read-only point
    /// throws ConstException even when rotation_center is of the wrong type.
    /// </summary>
    public unsafe void Rotate(double sin_angle, double cos_angle, IOn2fPoint rotation_center)
    {
      ON_2fPoint* raw = m_ptr;
      if (null == raw)
        throw new ConstException("On2fPoint", "Rotate");

      On2fPoint _rotation_center = (On2fPoint)rotation_center;
      ON_2fPoint* _rotation_center0 = _rotation_center.m_cptr;
      Module1.ON_2fPoint_Rotate(raw, sin_angle, cos_angle, _rotation_center0);
    }

    public unsafe void Rotate(double radians, IOn2fPoint rotation_center)
    {
      ON_2fPoint* raw = m_ptr;
      if (null == raw)
        throw new ConstException("On2fPoint", "Rotate");

      On2fPoint _rotation_center = (On2fPoint)rotation_center;
      ON_2fPoint* _rotation_center0 = _rotation_center.m_cptr;
      Module1.ON_2fPoint_Rotate(raw, radians, _rotation_center0);
    }

    /// <summary>
    /// A null argument returns false rather than throwing; otherwise this uses the same native
    /// equality as ==.
    /// </summary>
    public virtual unsafe bool Equals(IOn2fPoint other)
    {
      if ( null == other )
          return false;

      On2fPoint _other = (On2fPoint)other;
      ON_2fPoint* _other0 = _other.m_cptr;

      return Module1.ON_2fPoint_op_Eq(m_cptr, _other0);
    }

    /// <summary>
    /// Any object that does not implement IOn2fPoint, including null, is unequal.
    /// </summary>
    public override bool Equals(object obj)
    {
      if( null == obj )
        return false;

      IOn2fPoint _other = obj as IOn2fPoint;
      if( null != _other )
        return Equals(_other);

      return false;
    }

    /// <summary>
    /// Formats the read coordinates as "x, y" under the current culture; for example, X = 1.5 and Y
    /// = 2 give "1.5, 2" where the decimal separator is a period.
    /// </summary>
    public override unsafe string ToString() 
    {
      ON_2fPoint* _raw = m_cptr;
      return String.Format("{0}, {1}", _raw->x, _raw->y);
    }

    /// <summary>
    /// Any point compares greater than null, returning 1. Otherwise it returns -1 when native
    /// less-than holds, 1 when greater-than holds, and 0 when neither does.
    /// </summary>
    public virtual unsafe int CompareTo(IOn2fPoint other)
    {
      if( null == other )
        return 1;

      On2fPoint _other = (On2fPoint)other;
      if (Module1.ON_2fPoint_op_Lt(m_cptr, _other.m_cptr))
        return -1;
      return (Module1.ON_2fPoint_op_Gt(m_cptr, _other.m_cptr)) ? 1 : 0;
    }
#endregion

    /// <summary>
    /// With disposing true, DisposeNative frees the memory and also suppresses finalization; with
    /// false, only FinalizeNative runs.
    /// </summary>
    protected virtual void Dispose(bool disposing)
    {
      if (disposing)
      {
        DisposeNative();
        return;
      }
      FinalizeNative();
    }

    public void Dispose()
    {
      this.Dispose(true);
      GC.SuppressFinalize(this);
    }
  }
}

/*
 * Wraps a native three-float vector through two pointers: m_cptr for reads and m_ptr for writes,
 * where a null m_ptr marks a read-only view and makes every setter and mutating method throw
 * ConstException. Public constructors allocate 12 bytes natively, construct the vector into them
 * and set m_bDoDelete, so the wrapper frees that memory itself. Internal constructors and
 * WrapNativePointer instead wrap existing memory, with an owner reference and a delete flag chosen
 * by the caller. Arithmetic, comparison and geometry are passed to native routines on AS. Disposal
 * frees owned memory once and then clears both pointers.
 */
using System;

namespace MIROZO.OpenNURBS
{
  public class On3fVector : IOn3fVector, IDisposable
  {
    internal unsafe ON_3fVector* m_ptr; // pointer to non-const OpenNURBS object
    internal unsafe ON_3fVector* m_cptr; // pointer to const OpenNURBS object
    /// <summary>
    /// Only stored, never read in this class; holding it keeps the referenced object reachable for
    /// as long as this wrapper is.
    /// </summary>
    internal object m_pOwnerObject;
    /// <summary>
    /// When true and m_ptr is non-null, disposal frees m_ptr with AS.delete, except while
    /// AS.g_InShutDown is set.
    /// </summary>
    internal bool m_bDoDelete;

    public unsafe On3fVector(IOn3dVector arg1)
    {
      m_bDoDelete = true;
      ON_3dVector* _arg1 = ((On3dVector)arg1).m_cptr;
      // 12 bytes hold three 4-byte floats, matching the x, y and z accessors that index the block
      // as float[0..2].
      ON_3fVector* mem = (ON_3fVector*)AS.@new(12u);
      ON_3fVector* p = null;
      try
      {
        // If allocation returned null, construction is skipped and both pointers stay null.
        if (mem != null)
          p = AS.Construct3fVector(mem, _arg1);
      }
      catch
      {
        // A throwing native constructor must not strand the raw block, so it is freed here and the
        // exception is rethrown unchanged.
        AS.delete((void*)mem);
        throw;
      }
      // Both pointers get the same address, so the new vector is writable and owned (m_bDoDelete
      // was set above).
      m_ptr = p;
      m_cptr = p;
    }

    public unsafe On3fVector(IOn3fPoint arg1)
    {
      m_bDoDelete = true;
      ON_3fPoint* _arg1 = ((On3fPoint)arg1).constPointer;
      ON_3fVector* mem = (ON_3fVector*)AS.@new(12u);
      ON_3fVector* p = null;
      try
      {
        if (mem != null)
          p = AS.Construct3fVector(mem, _arg1);
      }
      catch
      {
        AS.delete((void*)mem);
        throw;
      }
      m_ptr = p;
      m_cptr = p;
    }

    public unsafe On3fVector(IOn2fVector arg1)
    {
      m_bDoDelete = true;
      ON_2fVector* _arg1 = ((On2fVector)arg1).constNativePointer;
      ON_3fVector* mem = (ON_3fVector*)AS.@new(12u);
      ON_3fVector* p = null;
      try
      {
        if (mem != null)
          p = AS.Construct3fVector(mem, _arg1);
      }
      catch
      {
        AS.delete((void*)mem);
        throw;
      }
      m_ptr = p;
      m_cptr = p;
    }

    public unsafe On3fVector(float x, float y, float z)
    {
      m_bDoDelete = true;
      ON_3fVector* mem = (ON_3fVector*)AS.@new(12u);
      ON_3fVector* p = null;
      try
      {
        if (mem != null)
          p = AS.Construct3fVector(mem, x, y, z);
      }
      catch
      {
        AS.delete((void*)mem);
        throw;
      }
      m_ptr = p;
      m_cptr = p;
    }

    /// <summary>
    /// The default vector is (0, 0, 0).
    /// </summary>
    public unsafe On3fVector()
    {
      m_bDoDelete = true;
      ON_3fVector* mem = (ON_3fVector*)AS.@new(12u);
      ON_3fVector* p = null;
      try
      {
        if (mem != null)
          p = AS.Construct3fVector(mem, 0f, 0f, 0f);
      }
      catch
      {
        AS.delete((void*)mem);
        throw;
      }
      m_ptr = p;
      m_cptr = p;
    }

    /// <summary>
    /// Leaves both pointers null and m_bDoDelete at its default false; the argument is ignored, and
    /// SetNativePointers can attach memory later.
    /// </summary>
    protected unsafe On3fVector(ValueType s)
    {
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>
    /// Read-only view: m_ptr stays null so writes throw, and the memory is never freed by this
    /// wrapper.
    /// </summary>
    internal unsafe On3fVector(ON_3fVector* ptr, object owner)
    {
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Writable view; handleDelete decides whether disposal frees the memory.
    /// </summary>
    internal unsafe On3fVector(ON_3fVector* ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal unsafe On3fVector(ON_3fVector* ptr, bool handleDelete, object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// After this call disposal no longer frees the native memory, so freeing it is left to whoever
    /// else holds the pointer.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }

    /// <summary>
    /// Overwrites both pointers without freeing the old memory or changing m_bDoDelete.
    /// </summary>
    internal unsafe void SetPointers(ON_3fVector* cptr, ON_3fVector* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    protected void SetDoDeleteFlag(bool on)
    {
      m_bDoDelete = on;
    }

    /// <summary>
    /// Succeeds only once, while both pointers are still null and ptr is non-zero; bConstOnly true
    /// attaches a read-only view, otherwise a writable one. Returns false and changes nothing in
    /// every other case.
    /// </summary>
    protected unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly)
    {
      if ((m_cptr == null) && (m_ptr == null) && (ptr != System.IntPtr.Zero))
      {
        m_cptr = (ON_3fVector*)ptr.ToPointer();
        if (!bConstOnly)
          m_ptr = (ON_3fVector*)ptr.ToPointer();
        return true;
      }
      return false;
    }

    protected void SetOwnerReference(object owner)
    {
      m_pOwnerObject = owner;
    }

    /// <summary>Pointer to underlying C++ object.</summary>
    public unsafe System.IntPtr InternalPointer
    {
      get
      {
        // Exposes m_cptr, so read-only views still report their address.
        System.IntPtr p = new System.IntPtr(m_cptr);
        return p;
      }
    }

    /// <summary>
    /// Only m_ptr is freed, so read-only views never delete. Flag and pointers are cleared
    /// afterwards, which makes a second Dispose a no-op.
    /// </summary>
    private unsafe void DelHandler()
    {
      ON_3fVector* pThis = m_ptr;
      if (pThis != null && m_bDoDelete && !AS.g_InShutDown)
        AS.delete((void*)pThis);
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
      System.GC.SuppressFinalize(this);
    }

    /// <summary>
    /// Same release as DelHandler, but without SuppressFinalize, because it runs from the finalizer
    /// path.
    /// </summary>
    private unsafe void WarningDestructorMethodNameChanged()
    {
      ON_3fVector* pThis = m_ptr;
      if (pThis != null && m_bDoDelete && !AS.g_InShutDown)
        AS.delete((void*)pThis);
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
    }

    /// <summary>Use this method to wrap an unmanaged OpenNURBS pointer</summary>
    /// <param name="ptr">Unmanaged pointer to wrap</param>
    /// <param name="isConst">True if the underlying C++ function has a const ON_Object pointer</param>
    /// <param name="doDelete">
    /// True if this object is to destroy the instance of the underlying
    /// OpenNURBS object when this managed object is destroyed
    /// </param>
    /// <param name="owner">
    /// Owner object of the underlying OpenNURBS object that doDelete could safely be false.
    /// </param>
    /// <returns></returns>
    public static unsafe On3fVector WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      // A zero pointer yields null rather than a wrapper.
      if (ptr == System.IntPtr.Zero) return null;
      // A const wrapper never deletes, whatever doDelete says, and keeps the owner.
      if (isConst) return new On3fVector((ON_3fVector*)ptr.ToPointer(), owner);
      return new On3fVector((ON_3fVector*)ptr.ToPointer(), doDelete, owner);
    }

    /// <summary>Use this method to wrap an unmanaged OpenNURBS pointer</summary>
    /// <param name="ptr">Unmanaged pointer to wrap</param>
    /// <param name="isConst">True if the underlying C++ function has a const ON_Object pointer</param>
    /// <param name="doDelete">
    /// True if this object is to destroy the instance of the underlying
    /// OpenNURBS object when this managed object is destroyed
    /// </param>
    /// <returns></returns>
    public static unsafe On3fVector WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
    {
      if (ptr == System.IntPtr.Zero) return null;
      if (isConst) return new On3fVector((ON_3fVector*)ptr.ToPointer(), null);
      return new On3fVector((ON_3fVector*)ptr.ToPointer(), doDelete, null);
    }

    public unsafe float x
    {
      get
      {
        // Reads the first float through m_cptr; the setter needs m_ptr and throws on read-only
        // views.
        return ((float*)m_cptr)[0];
      }
      set
      {
        ON_3fVector* pThis = m_ptr;
        if (null == pThis) throw new ConstException("On3fVector", "property_x");
        ((float*)pThis)[0] = value;
      }
    }

    public unsafe float y
    {
      get
      {
        return ((float*)m_cptr)[1];
      }
      set
      {
        ON_3fVector* pThis = m_ptr;
        if (null == pThis) throw new ConstException("On3fVector", "property_y");
        ((float*)pThis)[1] = value;
      }
    }

    public unsafe float z
    {
      get
      {
        return ((float*)m_cptr)[2];
      }
      set
      {
        ON_3fVector* pThis = m_ptr;
        if (null == pThis) throw new ConstException("On3fVector", "property_z");
        ((float*)pThis)[2] = value;
      }
    }

    public static unsafe IOn3fVector UnitVector(int index)
    {
      // The result wraps the pointer from AS.UnitVector3f as a read-only view that never deletes,
      // so its setters and mutating methods throw.
      return new On3fVector(AS.UnitVector3f(index), null);
    }

    /// <summary>
    /// SpecialName with this name makes it the compound operator *= for languages that recognise
    /// it; arg1 is changed in place and returned, and it must be writable.
    /// </summary>
    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On3fVector op_MultiplicationAssignment(On3fVector arg1, float arg2)
    {
      if (null == arg1.m_ptr) throw new ConstException("On3fVector", "op_MultiplicationAssignment");
      AS.MultiplyAssign(arg1.m_ptr, arg2);
      return arg1;
    }

    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On3fVector op_DivisionAssignment(On3fVector arg1, float arg2)
    {
      if (null == arg1.m_ptr) throw new ConstException("On3fVector", "op_DivisionAssignment");
      AS.DivideAssign(arg1.m_ptr, arg2);
      return arg1;
    }

    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On3fVector op_AdditionAssignment(On3fVector arg1, IOn3fVector arg2)
    {
      // The cast throws InvalidCastException if arg2 is some other IOn3fVector implementation.
      On3fVector _arg2 = (On3fVector)arg2;
      if (null == arg1.m_ptr) throw new ConstException("On3fVector", "op_AdditionAssignment");
      AS.AddAssign(arg1.m_ptr, _arg2.m_cptr);
      return arg1;
    }

    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On3fVector op_SubtractionAssignment(On3fVector arg1, IOn3fVector arg2)
    {
      On3fVector _arg2 = (On3fVector)arg2;
      if (null == arg1.m_ptr) throw new ConstException("On3fVector", "op_SubtractionAssignment");
      AS.SubtractAssign(arg1.m_ptr, _arg2.m_cptr);
      return arg1;
    }

    public static unsafe float operator *(On3fVector arg1, IOn4fPoint arg2)
    {
      ON_4fPoint* _arg2 = ((On4fPoint)arg2).constNativePointer;
      return AS.DotProduct(arg1.m_cptr, _arg2);
    }

    /// <summary>
    /// Dotting with a double-precision vector returns a double, unlike the float overloads.
    /// </summary>
    public static unsafe double operator *(On3fVector arg1, IOn3dVector arg2)
    {
      ON_3dVector* _arg2 = ((On3dVector)arg2).m_cptr;
      return AS.DotProduct(arg1.m_cptr, _arg2);
    }

    public static unsafe float operator *(On3fVector arg1, IOn3fPoint arg2)
    {
      ON_3fPoint* _arg2 = ((On3fPoint)arg2).constPointer;
      return AS.DotProduct(arg1.m_cptr, _arg2);
    }

    public static unsafe float operator *(On3fVector arg1, IOn3fVector arg2)
    {
      ON_3fVector* _arg2 = ((On3fVector)arg2).m_cptr;
      return AS.DotProduct(arg1.m_cptr, _arg2);
    }

    public static unsafe bool operator ==(On3fVector arg1, IOn3fVector arg2)
    {
      // Casting to object avoids calling this operator recursively; two nulls compare equal, and
      // null against a vector compares unequal.
      if ((object)arg1 == null)
        return arg2 == null;
      if (arg2 == null)
        return false;
      ON_3fVector* _arg2 = ((On3fVector)arg2).m_cptr;
      // Value comparison is done natively by AS.IsEqual, not by reference.
      return AS.IsEqual(arg1.m_cptr, _arg2);
    }

    public static bool operator !=(On3fVector arg1, IOn3fVector arg2)
    {
      // Defined through == so both operators always agree, including on nulls.
      return !(arg1 == arg2);
    }

    /// <summary>
    /// Ordering is decided natively by AS.IsLessOrEqual; the next three operators follow the same
    /// pattern.
    /// </summary>
    public static unsafe bool operator <=(On3fVector arg1, IOn3fVector arg2)
    {
      ON_3fVector* _arg2 = ((On3fVector)arg2).m_cptr;
      return AS.IsLessOrEqual(arg1.m_cptr, _arg2);
    }

    public static unsafe bool operator >=(On3fVector arg1, IOn3fVector arg2)
    {
      ON_3fVector* _arg2 = ((On3fVector)arg2).m_cptr;
      return AS.IsGreaterOrEqual(arg1.m_cptr, _arg2);
    }

    public static unsafe bool operator <(On3fVector arg1, IOn3fVector arg2)
    {
      ON_3fVector* _arg2 = ((On3fVector)arg2).m_cptr;
      return AS.IsLess(arg1.m_cptr, _arg2);
    }

    public static unsafe bool operator >(On3fVector arg1, IOn3fVector arg2)
    {
      ON_3fVector* _arg2 = ((On3fVector)arg2).m_cptr;
      return AS.IsGreater(arg1.m_cptr, _arg2);
    }

    public unsafe void Set(float arg1, float arg2, float arg3)
    {
      ON_3fVector* pThis = m_ptr;
      if (null == pThis) throw new ConstException("On3fVector", "Set");
      AS.Set(pThis, arg1, arg2, arg3);
    }

    public unsafe int MaximumCoordinateIndex()
    {
      return AS.MaximumCoordinateIndex(m_cptr);
    }

    public unsafe double MaximumCoordinate()
    {
      return AS.MaximumCoordinate(m_cptr);
    }

    public unsafe double LengthSquared()
    {
      return AS.LengthSquared(m_cptr);
    }

    public unsafe double Length()
    {
      return AS.Length(m_cptr);
    }

    public unsafe bool IsPerpendicularTo(IOn3fVector other)
    {
      ON_3fVector* _other = ((On3fVector)other).m_cptr;
      // Uses OnUtil.On_DEFAULT_ANGLE_TOLERANCE when no tolerance is given.
      return AS.IsPerpendicularTo(m_cptr, _other, OnUtil.On_DEFAULT_ANGLE_TOLERANCE);
    }

    public unsafe bool IsPerpendicularTo(IOn3fVector other, double angle_tolerance)
    {
      ON_3fVector* _other = ((On3fVector)other).m_cptr;
      return AS.IsPerpendicularTo(m_cptr, _other, angle_tolerance);
    }

    public unsafe double Fuzz()
    {
      // The default tolerance here is OnUtil.On_ZERO_TOLERANCE; IsTiny below uses the same
      // default.
      return AS.Fuzz(m_cptr, OnUtil.On_ZERO_TOLERANCE);
    }

    public unsafe double Fuzz(double arg1)
    {
      return AS.Fuzz(m_cptr, arg1);
    }

    public unsafe void Zero()
    {
      ON_3fVector* pThis = m_ptr;
      if (null == pThis) throw new ConstException("On3fVector", "Zero");
      AS.Zero(pThis);
    }

    public unsafe void Reverse()
    {
      ON_3fVector* pThis = m_ptr;
      if (null == pThis) throw new ConstException("On3fVector", "Reverse");
      AS.Reverse(pThis);
    }

    public unsafe bool Unitize()
    {
      ON_3fVector* pThis = m_ptr;
      if (null == pThis) throw new ConstException("On3fVector", "Unitize");
      // The boolean result from AS.Unitize is returned as is.
      return AS.Unitize(pThis);
    }

    public unsafe bool IsTiny()
    {
      return AS.IsTiny(m_cptr, OnUtil.On_ZERO_TOLERANCE);
    }

    public unsafe bool IsTiny(double tiny_tol)
    {
      return AS.IsTiny(m_cptr, tiny_tol);
    }

    public unsafe bool IsZero()
    {
      return AS.IsZero(m_cptr);
    }

    public unsafe bool PerpendicularTo(IOn3fVector arg1)
    {
      ON_3fVector* pThis = m_ptr;
      if (null == pThis) throw new ConstException("On3fVector", "PerpendicularTo");
      ON_3fVector* _arg1 = ((On3fVector)arg1).m_cptr;
      return AS.PerpendicularTo(pThis, _arg1);
    }

    public unsafe void Transform(IOnXform arg1)
    {
      ON_3fVector* pThis = m_ptr;
      if (null == pThis) throw new ConstException("On3fVector", "Transform");
      OnXform _arg1 = (OnXform)arg1;
      AS.Transform(pThis, _arg1.m_cptr);
    }

    public unsafe void Rotate(double sin_angle, double cos_angle, IOn3fVector rotation_axis)
    {
      ON_3fVector* pThis = m_ptr;
      if (null == pThis) throw new ConstException("On3fVector", "Rotate");
      On3fVector axis = (On3fVector)rotation_axis;
      AS.Rotate(pThis, sin_angle, cos_angle, axis.m_cptr);
    }

    public unsafe void Rotate(double radians, IOn3fVector rotation_axis)
    {
      ON_3fVector* pThis = m_ptr;
      if (null == pThis) throw new ConstException("On3fVector", "Rotate");
      On3fVector axis = (On3fVector)rotation_axis;
      AS.Rotate(pThis, radians, axis.m_cptr);
    }

    public virtual unsafe bool Equals(IOn3fVector other)
    {
      // A null argument is unequal; otherwise equality matches the == operator.
      if (null == other) return false;
      On3fVector _other = (On3fVector)other;
      return AS.IsEqual(m_cptr, _other.m_cptr);
    }

    public override bool Equals(object obj)
    {
      if (null == obj) return false;
      IOn3fVector v = obj as IOn3fVector;
      // Objects that do not implement IOn3fVector are never equal.
      if (v != null) return Equals(v);
      return false;
    }

    public override unsafe string ToString()
    {
      float* p = (float*)m_cptr;
      // Formats the components with the current culture, so (1, 2, 3) becomes "1, 2, 3".
      return string.Format("{0}, {1}, {2}", p[0], p[1], p[2]);
    }

    public virtual unsafe int CompareTo(IOn3fVector other)
    {
      // Null sorts before every vector; otherwise the result is -1, 1 or 0 from the native less
      // and greater tests, checked in that order.
      if (null == other) return 1;
      On3fVector _other = (On3fVector)other;
      if (AS.IsLess(m_cptr, _other.m_cptr)) return -1;
      if (AS.IsGreater(m_cptr, _other.m_cptr)) return 1;
      return 0;
    }

    protected virtual void Dispose(bool a)
    {
      // true comes from Dispose(), false from the finalizer; both free owned memory and clear the
      // pointers.
      if (a)
        DelHandler();
      else
        WarningDestructorMethodNameChanged();
    }

    public void Dispose()
    {
      // Finalization is suppressed again here (DelHandler already did) so the finalizer never runs
      // after explicit disposal.
      Dispose(true);
      System.GC.SuppressFinalize(this);
    }

    ~On3fVector()
    {
      // Runs only when Dispose was never called, and still frees owned native memory unless
      // AS.g_InShutDown is set.
      Dispose(false);
    }
  }
}

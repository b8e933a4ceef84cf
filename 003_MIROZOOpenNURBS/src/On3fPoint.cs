/*
 * Wraps a native 12-byte point of three floats in a managed class, with coordinate access,
 * arithmetic, comparison and geometry calls that pass the native block to routines in Module1.
 * Each instance holds two views of one block: constPointer serves every read and m_ptr every
 * write, so a wrapper whose m_ptr is null is read-only and its mutators throw ConstException.
 * Public constructors allocate a block and own it; the internal constructors, WrapNativePointer
 * and SetNativePointers attach to existing memory, owned or not. Disposal frees the block only
 * when m_ptr is set, m_bDoDelete is true and Module1.g_InShutDown is false, and then clears both
 * pointers.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using MIROZO.OpenNURBS.ValueTypes;

namespace MIROZO.OpenNURBS
{
  public class On3fPoint : object, IDisposable, IOn3fPoint
  {

    /// <summary>
    /// Write view of the native block; when null, every setter and mutating method throws
    /// ConstException before touching memory.
    /// </summary>
    internal unsafe ON_3fPoint* m_ptr;

    /// <summary>
    /// Read view, used by getters, comparisons and InternalPointer; it is the same address as m_ptr
    /// for owned or writable wrappers and the only address for read-only ones.
    /// </summary>
    internal unsafe ON_3fPoint* constPointer;

    /// <summary>
    /// Holding this reference keeps the owner object reachable for as long as the wrapper is, so
    /// memory that lives inside the owner is not collected out from under the pointers.
    /// </summary>
    internal object m_pOwnerObject;

    /// <summary>
    /// Decides whether disposal passes m_ptr to Module1.delete; a read-only wrapper never frees
    /// even with this flag set, because disposal checks m_ptr first.
    /// </summary>
    internal bool m_bDoDelete;

    public unsafe On3fPoint(Point3f arg1)
      : base()
    {
      this.m_bDoDelete = true;
      ON_3fPoint* onPtr;
      // Requests 12 bytes, room for three 4-byte floats, which matches the x, y and z offsets 0, 4
      // and 8 used by the properties and ToString.
      ON_3fPoint* onPtr1 = (ON_3fPoint*)(void*)Module1.@new(12u);
      // Both branches set flag, so the finally block frees the allocation only when ON_3fPoint_New
      // throws; after a normal return the block belongs to this wrapper.
      bool flag = false;
      try
      {
        if (onPtr1 != null)
        {
          onPtr = Module1.ON_3fPoint_New(onPtr1, arg1.X, arg1.Y, arg1.Z);
          flag = true;
        }
        else
        {
          // If allocation returned null, both pointers stay null and the object has no native
          // block.
          onPtr = null;
          flag = true;
        }
      }
      finally
      {
        if (!flag)
        {
          Module1.delete(onPtr1);
        }
      }
      this.m_ptr = onPtr;
      this.constPointer = onPtr;
    }

    public unsafe On3fPoint(IOn3fVector vector)
      : base()
    {
      this.m_bDoDelete = true;
      ON_3fPoint* onPtr;
      // The interface argument is cast to the concrete class to reach its native pointer, so any
      // other IOn3fVector implementation throws InvalidCastException here.
      ON_3fVector* mCptr = ((On3fVector)vector).m_cptr;
      ON_3fPoint* onPtr1 = (ON_3fPoint*)(void*)Module1.@new(12u);
      bool flag = false;
      try
      {
        if (onPtr1 != null)
        {
          onPtr = Module1.ON_3fPoint_New(onPtr1, mCptr);
          flag = true;
        }
        else
        {
          onPtr = null;
          flag = true;
        }
      }
      finally
      {
        if (!flag)
        {
          Module1.delete(onPtr1);
        }
      }
      this.m_ptr = onPtr;
      this.constPointer = onPtr;
    }

    public unsafe On3fPoint(IOn4fPoint point)
      : base()
    {
      this.m_bDoDelete = true;
      ON_3fPoint* onPtr;
      // Reads the 4D point through its const pointer, so a read-only On4fPoint is accepted as a
      // source.
      ON_4fPoint* mCptr = ((On4fPoint)point).constNativePointer;
      ON_3fPoint* onPtr1 = (ON_3fPoint*)(void*)Module1.@new(12u);
      bool flag = false;
      try
      {
        if (onPtr1 != null)
        {
          onPtr = Module1.ON_3fPoint_New(onPtr1, mCptr);
          flag = true;
        }
        else
        {
          onPtr = null;
          flag = true;
        }
      }
      finally
      {
        if (!flag)
        {
          Module1.delete(onPtr1);
        }
      }
      this.m_ptr = onPtr;
      this.constPointer = onPtr;
    }

    public unsafe On3fPoint(IOn2fPoint point)
      : base()
    {
      this.m_bDoDelete = true;
      ON_3fPoint* onPtr;
      ON_2fPoint* mCptr = ((On2fPoint)point).m_cptr;
      ON_3fPoint* onPtr1 = (ON_3fPoint*)(void*)Module1.@new(12u);
      bool flag = false;
      try
      {
        if (onPtr1 != null)
        {
          onPtr = Module1.ON_3fPoint_New(onPtr1, mCptr);
          flag = true;
        }
        else
        {
          onPtr = null;
          flag = true;
        }
      }
      finally
      {
        if (!flag)
        {
          Module1.delete(onPtr1);
        }
      }
      this.m_ptr = onPtr;
      this.constPointer = onPtr;
    }

    public unsafe On3fPoint(float x, float y, float z)
      : base()
    {
      this.m_bDoDelete = true;
      ON_3fPoint* onPtr;
      ON_3fPoint* onPtr1 = (ON_3fPoint*)(void*)Module1.@new(12u);
      bool flag = false;
      try
      {
        if (onPtr1 != null)
        {
          onPtr = Module1.ON_3fPoint_New(onPtr1, x, y, z);
          flag = true;
        }
        else
        {
          onPtr = null;
          flag = true;
        }
      }
      finally
      {
        if (!flag)
        {
          Module1.delete(onPtr1);
        }
      }
      this.m_ptr = onPtr;
      this.constPointer = onPtr;
    }

    public unsafe On3fPoint()
      : base()
    {
      this.m_bDoDelete = true;
      ON_3fPoint* onPtr;
      ON_3fPoint* onPtr1 = (ON_3fPoint*)(void*)Module1.@new(12u);
      bool flag = false;
      try
      {
        if (onPtr1 != null)
        {
          // The default point is the origin, (0, 0, 0).
          onPtr = Module1.ON_3fPoint_New(onPtr1, 0f, 0f, 0f);
          flag = true;
        }
        else
        {
          onPtr = null;
          flag = true;
        }
      }
      finally
      {
        if (!flag)
        {
          Module1.delete(onPtr1);
        }
      }
      this.m_ptr = onPtr;
      this.constPointer = onPtr;
    }

    /// <summary>
    /// Leaves both pointers null and m_bDoDelete false, so a derived class must attach memory later
    /// through SetNativePointers before any coordinate is read.
    /// </summary>
    protected unsafe On3fPoint(ValueType s)
      : base()
    {
      this.m_ptr = (ON_3fPoint*)null;
      this.constPointer = (ON_3fPoint*)null;
    }

    /// <summary>
    /// Read-only, non-owning wrapper: only constPointer is set, so setters throw, and disposal
    /// never frees the block.
    /// </summary>
    internal unsafe On3fPoint(ON_3fPoint* ptr, object owner)
    {
      this.constPointer = ptr;
      this.m_ptr = (ON_3fPoint*)null;
      this.m_bDoDelete = false;
      this.m_pOwnerObject = owner;
    }

    /// <summary>
    /// With handleDelete true the wrapper frees ptr on disposal; with false the caller keeps
    /// responsibility for it.
    /// </summary>
    internal unsafe On3fPoint(ON_3fPoint* ptr, bool handleDelete)
    {
      this.m_bDoDelete = handleDelete;
      this.m_ptr = ptr;
      this.constPointer = ptr;
      this.m_pOwnerObject = null;
    }

    internal unsafe On3fPoint(ON_3fPoint* ptr, bool handleDelete, object owner)
    {
      this.m_bDoDelete = handleDelete;
      this.m_ptr = ptr;
      this.constPointer = ptr;
      this.m_pOwnerObject = owner;
    }

    /// <summary>
    /// Clears only the delete flag; the pointers stay valid, so the wrapper can still be used while
    /// some other party takes over freeing the block.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      this.m_bDoDelete = false;
    }

    /// <summary>
    /// Replaces both views without checks or freeing; passing a null ptr with a non-null cptr turns
    /// the wrapper read-only.
    /// </summary>
    internal unsafe void SetPointers(ON_3fPoint* cptr, ON_3fPoint* ptr)
    {
      this.constPointer = cptr;
      this.m_ptr = ptr;
    }

    protected void SetDoDeleteFlag(bool on)
    {
      this.m_bDoDelete = on;
    }

    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      // Attaches only once: it succeeds when both pointers are still null and ptr is nonzero, and
      // otherwise returns false and changes nothing.
      if ((this.constPointer != null || this.m_ptr != null || !(ptr != IntPtr.Zero)) ? false : true)
      {
        this.constPointer = (ON_3fPoint*)((void*)ptr);
        // With bConstOnly, m_ptr stays null, so the attached point is read-only.
        if (!bConstOnly)
        {
          this.m_ptr = (ON_3fPoint*)((void*)ptr);
        }
        return true;
      }
      return false;
    }

    protected void SetOwnerReference(object owner)
    {
      this.m_pOwnerObject = owner;
    }

    public unsafe IntPtr InternalPointer
    {
      get
      {
        // Returns the read view, so a read-only wrapper still reports its address; after disposal
        // it is IntPtr.Zero.
        IntPtr intPtr = new IntPtr(this.constPointer);
        return intPtr;
      }
    }

    /// <summary>
    /// Explicit disposal path; it also cancels finalization because the native block has already
    /// been dealt with.
    /// </summary>
    private unsafe void ExplicitDispose()
    {
      ON_3fPoint* mPtr = this.m_ptr;
      if (mPtr != null)
      {
        if (this.m_bDoDelete)
        {
          // While Module1.g_InShutDown is set the block is not freed, though the pointers are
          // still cleared below.
          if (!Module1.g_InShutDown)
          {
            Module1.delete(mPtr);
          }
        }
      }
      // Clearing the flag and both pointers makes a second disposal a no-op, since m_ptr is then
      // null and nothing is freed twice.
      this.m_bDoDelete = false;
      this.m_ptr = (ON_3fPoint*)null;
      this.constPointer = (ON_3fPoint*)null;
      GC.SuppressFinalize(this);
    }

    /// <summary>
    /// Same release steps as ExplicitDispose, without the SuppressFinalize call.
    /// </summary>
    private unsafe void FinalDispose()
    {
      ON_3fPoint* mPtr = this.m_ptr;
      if (mPtr != null)
      {
        if (this.m_bDoDelete)
        {
          if (!Module1.g_InShutDown)
          {
            Module1.delete(mPtr);
          }
        }
      }
      this.m_bDoDelete = false;
      this.m_ptr = (ON_3fPoint*)null;
      this.constPointer = (ON_3fPoint*)null;
    }

    /// <summary>
    /// Returns null for a zero pointer. With isConst, doDelete is ignored: the wrapper
    /// is read-only, never frees, and keeps the owner alive.
    /// </summary>
    public static unsafe On3fPoint WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
      {
        return null;
      }
      // A writable wrapper honours doDelete and owner; for example WrapNativePointer(p, false,
      // true, o) frees p on disposal.
      if (!isConst)
      {
        return new On3fPoint((ON_3fPoint*)((void*)ptr), doDelete, owner);
      }
      return new On3fPoint((ON_3fPoint*)((void*)ptr), owner);
    }

    public static unsafe On3fPoint WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if (ptr == IntPtr.Zero)
      {
        return null;
      }
      if (!isConst)
      {
        return new On3fPoint((ON_3fPoint*)((void*)ptr), doDelete);
      }
      // Read-only wrapping here has no owner to keep alive, so the caller must keep the native
      // memory valid.
      return new On3fPoint((ON_3fPoint*)((void*)ptr), null);
    }

    public unsafe float x
    {
      get
      {
        // x is the float at offset 0 of the native block.
        return *((float*)this.constPointer);
      }
      set
      {
        // Writes go through m_ptr so a read-only wrapper fails with ConstException rather than
        // writing.
        ON_3fPoint* mPtr = this.m_ptr;
        if (mPtr == null)
        {
          throw new ConstException("On3fPoint", "property_x");
        }
        *((float*)mPtr) = value;
      }
    }

    public unsafe float y
    {
      get
      {
        // y is the float at byte offset 4.
        return *((float*)((byte*)this.constPointer + 4));
      }
      set
      {
        ON_3fPoint* mPtr = this.m_ptr;
        if (mPtr == null)
        {
          throw new ConstException("On3fPoint", "property_y");
        }
        *((float*)((byte*)mPtr + 4)) = value;
      }
    }

    public unsafe float z
    {
      get
      {
        // z is the float at byte offset 8.
        return *((float*)((byte*)this.constPointer + 8));
      }
      set
      {
        ON_3fPoint* mPtr = this.m_ptr;
        if (mPtr == null)
        {
          throw new ConstException("On3fPoint", "property_z");
        }
        *((float*)((byte*)mPtr + 8)) = value;
      }
    }

    /// <summary>
    /// Changes arg1's native block in place and returns the same object, so the result aliases arg1
    /// instead of being a new point.
    /// </summary>
    [SpecialName]
    public static unsafe On3fPoint op_MultiplicationAssignment(On3fPoint arg1, float arg2)
    {
      if (arg1.m_ptr == null)
      {
        throw new ConstException("On3fPoint", "op_MultiplicationAssignment");
      }
      Module1.ON_3fPoint_op_MulAssign(arg1.m_ptr, arg2);
      return arg1;
    }

    [SpecialName]
    public static unsafe On3fPoint op_DivisionAssignment(On3fPoint arg1, float arg2)
    {
      if (arg1.m_ptr == null)
      {
        throw new ConstException("On3fPoint", "op_DivisionAssignment");
      }
      Module1.ON_3fPoint_op_DivAssign(arg1.m_ptr, arg2);
      return arg1;
    }

    [SpecialName]
    public static unsafe On3fPoint op_AdditionAssignment(On3fPoint arg1, IOn3fVector arg2)
    {
      // The cast runs before the read-only check, so an argument of another IOn3fVector type
      // throws InvalidCastException even when arg1 is writable.
      On3fVector onv = (On3fVector)arg2;
      if (arg1.m_ptr == null)
      {
        throw new ConstException("On3fPoint", "op_AdditionAssignment");
      }
      Module1.ON_3fPoint_op_AddAssign(arg1.m_ptr, onv.m_cptr);
      return arg1;
    }

    [SpecialName]
    public static unsafe On3fPoint op_AdditionAssignment(On3fPoint arg1, IOn3fPoint arg2)
    {
      On3fPoint mCptr = (On3fPoint)arg2;
      if (arg1.m_ptr == null)
      {
        throw new ConstException("On3fPoint", "op_AdditionAssignment");
      }
      // The right-hand point is read through its const pointer, so it may be a read-only wrapper.
      Module1.ON_3fPoint_op_AddAssign(arg1.m_ptr, mCptr.constPointer);
      return arg1;
    }

    [SpecialName]
    public static unsafe On3fPoint op_SubtractionAssignment(On3fPoint arg1, IOn3fVector arg2)
    {
      On3fVector onv = (On3fVector)arg2;
      if (arg1.m_ptr == null)
      {
        throw new ConstException("On3fPoint", "op_SubtractionAssignment");
      }
      Module1.ON_3fPoint_op_SubAssign(arg1.m_ptr, onv.m_cptr);
      return arg1;
    }

    [SpecialName]
    public static unsafe On3fPoint op_SubtractionAssignment(On3fPoint arg1, IOn3fPoint arg2)
    {
      On3fPoint mCptr = (On3fPoint)arg2;
      if (arg1.m_ptr == null)
      {
        throw new ConstException("On3fPoint", "op_SubtractionAssignment");
      }
      Module1.ON_3fPoint_op_SubAssign(arg1.m_ptr, mCptr.constPointer);
      return arg1;
    }

    /// <summary>
    /// Both operands are read only through const pointers, so read-only wrappers work on either
    /// side.
    /// </summary>
    public static unsafe float operator *(On3fPoint arg1, IOn4fPoint arg2)
    {
      ON_4fPoint* onPtr = ((On4fPoint)arg2).constNativePointer;
      return Module1.ON_3fPoint_op_Mul(arg1.constPointer, onPtr);
    }

    public static unsafe float operator *(On3fPoint arg1, IOn3fVector arg2)
    {
      ON_3fVector* vector = ((On3fVector)arg2).m_cptr;
      return Module1.ON_3fPoint_op_Mul(arg1.constPointer, vector);
    }

    public static unsafe float operator *(On3fPoint arg1, IOn3fPoint arg2)
    {
      ON_3fPoint* onPtr = ((On3fPoint)arg2).constPointer;
      return Module1.ON_3fPoint_op_Mul(arg1.constPointer, onPtr);
    }

    public static unsafe bool operator ==(On3fPoint arg1, IOn3fPoint arg2)
    {
      // Both non-null: the result comes from the native comparison. Both null: true. Exactly one
      // null: false, so p == null is false for any live wrapper.
      if (((object)arg1 == null ? false : arg2 != (IOn3fPoint)null))
      {
        ON_3fPoint* mCptr = ((On3fPoint)arg2).constPointer;
        return Module1.ON_3fPoint_op_Eq(arg1.constPointer, mCptr);
      }
      if (((object)arg1 != null ? false : arg2 == (IOn3fPoint)null))
      {
        return true;
      }
      return false;
    }

    public static bool operator !=(On3fPoint arg1, IOn3fPoint arg2)
    {
      return !(arg1 == arg2);
    }

    /// <summary>
    /// Unlike ==, this operator and &lt;, &gt;, &gt;= have no null handling; both operands must be
    /// non-null On3fPoint instances.
    /// </summary>
    public static unsafe bool operator <=(On3fPoint arg1, IOn3fPoint arg2)
    {
      ON_3fPoint* mCptr = ((On3fPoint)arg2).constPointer;
      return Module1.ON_3fPoint_op_Le(arg1.constPointer, mCptr);
    }

    public static unsafe bool operator >=(On3fPoint arg1, IOn3fPoint arg2)
    {
      ON_3fPoint* mCptr = ((On3fPoint)arg2).constPointer;
      return Module1.ON_3fPoint_op_Ge(arg1.constPointer, mCptr);
    }

    public static unsafe bool operator <(On3fPoint arg1, IOn3fPoint arg2)
    {
      ON_3fPoint* mCptr = ((On3fPoint)arg2).constPointer;
      return Module1.ON_3fPoint_op_Lt(arg1.constPointer, mCptr);
    }

    public static unsafe bool operator >(On3fPoint arg1, IOn3fPoint arg2)
    {
      ON_3fPoint* mCptr = ((On3fPoint)arg2).constPointer;
      return Module1.ON_3fPoint_op_Gt(arg1.constPointer, mCptr);
    }

    /// <summary>
    /// Each double is narrowed to float, losing precision; for example 1e39 is beyond the float
    /// range and is stored as positive infinity.
    /// </summary>
    public unsafe void Set(double x, double y, double z)
    {
      ON_3fPoint* mPtr = this.m_ptr;
      if (mPtr == null)
      {
        throw new ConstException("On3fPoint", "Set");
      }
      Module1.ON_3fPoint_Set(mPtr, (float)x, (float)y, (float)z);
    }

    public unsafe void Set(float x, float y, float z)
    {
      ON_3fPoint* mPtr = this.m_ptr;
      if (mPtr == null)
      {
        throw new ConstException("On3fPoint", "Set");
      }
      Module1.ON_3fPoint_Set(mPtr, x, y, z);
    }

    /// <summary>
    /// The argument must be a non-null On3fPoint; it is read through its const pointer.
    /// </summary>
    public unsafe double DistanceTo(IOn3fPoint arg1)
    {
      ON_3fPoint* mCptr = ((On3fPoint)arg1).constPointer;
      return Module1.ON_3fPoint_DistanceTo(this.constPointer, mCptr);
    }

    public unsafe int MaximumCoordinateIndex()
    {
      return Module1.ON_3fPoint_MaximumCoordinateIndex(this.constPointer);
    }

    public unsafe double MaximumCoordinate()
    {
      return Module1.ON_3fPoint_MaximumCoordinate(this.constPointer);
    }

    public unsafe double Fuzz()
    {
      // Uses OnUtil.On_ZERO_TOLERANCE as the tolerance argument; the other overload takes it from
      // the caller.
      return Module1.ON_3fPoint_Fuzz(this.constPointer, OnUtil.On_ZERO_TOLERANCE);
    }

    public unsafe double Fuzz(double arg1)
    {
      return Module1.ON_3fPoint_Fuzz(this.constPointer, arg1);
    }

    public unsafe void Zero()
    {
      ON_3fPoint* mPtr = this.m_ptr;
      if (mPtr == null)
      {
        throw new ConstException("On3fPoint", "Zero");
      }
      Module1.ON_3fPoint_Zero(mPtr);
    }

    public unsafe void Transform(IOnXform arg1)
    {
      ON_3fPoint* mPtr = this.m_ptr;
      if (mPtr == null)
      {
        throw new ConstException("On3fPoint", "Transform");
      }
      // The transform is read through its m_cptr field, so the cast requires a concrete OnXform.
      OnXform onXform = (OnXform)arg1;
      Module1.ON_3fPoint_Transform(mPtr, onXform.m_cptr);
    }

    /// <summary>
    /// The caller supplies the sine and cosine directly; only this point is changed, and the centre
    /// is read through its const pointer, so it may be read-only.
    /// </summary>
    public unsafe void Rotate(double sin_angle, double cos_angle, IOn3fVector rotation_axis, IOn3fPoint rotation_center)
    {
      On3fPoint onPoint;
      ON_3fPoint* mPtr = this.m_ptr;
      if (mPtr == null)
      {
        throw new ConstException("On3fPoint", "Rotate");
      }
      On3fVector onv = (On3fVector)rotation_axis;
      onPoint = (On3fPoint)rotation_center;
      Module1.ON_3fPoint_Rotate(mPtr, sin_angle, cos_angle, onv.m_cptr, onPoint.constPointer);
    }

    public unsafe void Rotate(double radians, IOn3fVector rotation_axis, IOn3fPoint rotation_center)
    {
      On3fPoint onPoint;
      ON_3fPoint* mPtr = this.m_ptr;
      if (mPtr == null)
      {
        throw new ConstException("On3fPoint", "Rotate");
      }
      On3fVector onv = (On3fVector)rotation_axis;
      onPoint = (On3fPoint)rotation_center;
      Module1.ON_3fPoint_Rotate(mPtr, radians, onv.m_cptr, onPoint.constPointer);
    }

    public virtual unsafe bool Equals(IOn3fPoint other)
    {
      // A null argument gives false; a non-null argument of another IOn3fPoint type throws
      // InvalidCastException on the cast.
      if (null != other)
      {
        On3fPoint mCptr = (On3fPoint)other;
        return Module1.ON_3fPoint_op_Eq(this.constPointer, mCptr.constPointer);
      }
      return false;
    }

    public override bool Equals(object obj)
    {
      if (null == obj)
      {
        return false;
      }
      // Objects that do not implement IOn3fPoint compare unequal instead of throwing.
      IOn3fPoint iOn3fPoint = obj as IOn3fPoint;
      if (iOn3fPoint != null)
      {
        return this.Equals(iOn3fPoint);
      }
      return false;
    }

    public override unsafe String ToString()
    {
      String str;
      ON_3fPoint* mCptr = this.constPointer;
      // String.Format uses the current culture, so under a culture with a comma decimal separator
      // the point (1.5, 2, 3) prints as "1,5, 2, 3".
      str = String.Format("{0}, {1}, {2}", *((float*)mCptr), *((float*)((byte*)mCptr + 4)), *((float*)((byte*)mCptr + 8)));
      return str;
    }

    /// <summary>
    /// Orders by the native &lt; and &gt; results: less gives -1, greater gives 1, neither gives 0.
    /// A null argument sorts this point after it by returning 1.
    /// </summary>
    public virtual unsafe int CompareTo(IOn3fPoint other)
    {
      int num;
      if (null == other)
      {
        return 1;
      }
      On3fPoint mCptr = (On3fPoint)other;
      if (Module1.ON_3fPoint_op_Lt(this.constPointer, mCptr.constPointer))
      {
        num = -1;
      }
      else
      {
        num = (!Module1.ON_3fPoint_op_Gt(this.constPointer, mCptr.constPointer) ? 0 : 1);
      }
      return num;
    }

    protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool a)
    {
      // false selects the release path without SuppressFinalize; true selects ExplicitDispose.
      if (!a)
      {
        this.FinalDispose();
      }
      else
      {
        this.ExplicitDispose();
      }
    }

    public void Dispose()
    {
      // Dispose(true) already suppresses finalization, so the later call repeats that effect.
      this.Dispose(true);
      GC.SuppressFinalize(this);
    }
  }
}

/*
 * Wraps a native 3D vector of three doubles so managed code can read, change, compare and
 * transform it. Each instance holds a read pointer m_cptr and a write pointer m_ptr. A zero m_ptr
 * makes the instance read-only, and then setters and in-place operations throw ConstException
 * instead of writing. Public constructors allocate a native block, build the vector there and own
 * it, while WrapNativePointer and UnitVector wrap memory allocated elsewhere. Queries, operators
 * and comparisons cast interface arguments to their concrete classes to reach their pointers and
 * hand everything to native functions. Dispose frees the block only when the wrapper owns it, then
 * zeroes both pointers.
 */
using System;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// 3d vector
  /// </summary>
  public class On3dVector : IOn3dVector, System.IDisposable
  {
  #region methods
    /// <summary>
    /// Writable wrapper over existing memory; on_heap decides whether disposal frees it, and pOwner
    /// is held so the object whose memory this may point into stays reachable.
    /// </summary>
    internal unsafe On3dVector( ON_3dVector* nativePtr, bool on_heap, object pOwner)
    {
      this.m_cptr = nativePtr;
      this.m_ptr = nativePtr;
      this.m_bDoDelete = on_heap;
      this.m_pOwnerObject = pOwner;
    }
    /// <summary>
    /// Read-only form: m_ptr stays zero, so setters and in-place methods throw ConstException and
    /// disposal frees nothing.
    /// </summary>
    internal unsafe On3dVector( ON_3dVector* pRawPointer, object pOwner)
    {
      this.m_cptr = pRawPointer;
      this.m_ptr = (ON_3dVector*)0;
      this.m_bDoDelete = false;
      this.m_pOwnerObject = pOwner;
    }
    internal unsafe On3dVector( ON_3dVector* nativePtr, bool on_heap)
    {
      this.m_bDoDelete = on_heap;
      this.m_ptr = (ON_3dVector*)nativePtr;
      this.m_cptr = (ON_3dVector*)nativePtr;
      this.m_pOwnerObject = null;
    }
    /// <summary>
    /// Disposal afterwards still zeroes the pointers but leaves the native memory to whoever else
    /// holds it.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }
    /// <summary>
    /// Stores both pointers unchecked; a zero ptr with a non-zero cptr yields a read-only wrapper.
    /// </summary>
    internal unsafe void SetPointers( ON_3dVector* cptr, ON_3dVector* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }
    protected void SetDoDeleteFlag(bool on)
    {
      m_bDoDelete = on;
    }
    /// <summary>
    /// Fills only an empty wrapper, such as one made by the ValueType constructor, and only with a
    /// non-zero ptr; otherwise it returns false and changes nothing. bConstOnly sets m_cptr alone,
    /// so the result is read-only.
    /// </summary>
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      if (this.m_cptr==(ON_3dVector*)0 && this.m_ptr==(ON_3dVector*)0 && ptr!=IntPtr.Zero)
      {
        this.m_cptr = (ON_3dVector*)ptr;
        if( !bConstOnly )
          this.m_ptr = (ON_3dVector*)ptr;
        return true;
      }
      return false;
    }
    protected void SetOwnerReference(object owner)
    {
      m_pOwnerObject = owner;
    }
    /// <summary>
    /// Write pointer: every setter and in-place operation checks it for zero, and disposal frees
    /// only through it.
    /// </summary>
    internal unsafe ON_3dVector*  m_ptr;
    /// <summary>
    /// Read pointer used by getters, queries, comparisons and InternalPointer.
    /// </summary>
    internal unsafe ON_3dVector*  m_cptr;
    internal object m_pOwnerObject;
    /// <summary>
    /// True only when this wrapper must free the block on disposal; cleared by disposal and by
    /// ReleaseOwnership.
    /// </summary>
    internal bool m_bDoDelete;
    /// <summary>
    /// Each public constructor sets ownership first, allocates 24 bytes (three doubles) and builds
    /// the vector in that block through the native call.
    /// </summary>
    public unsafe On3dVector( MIROZO.OpenNURBS.ValueTypes.Vector3d arg1)
    {
      this.m_bDoDelete = true;
      ON_3dVector* ptr_i = null;
      ON_3dVector* ptrHeap = (ON_3dVector*) OpenNurbsPINVOKE.@new(24u);
      bool success = false;
      try
      {
        if (ptrHeap!=null)
        {
	        ptr_i = OpenNurbsPINVOKE.ON_3dVector_New(ptrHeap, arg1.X, arg1.Y, arg1.Z);
          success = true;
        }
        else
          ptr_i = (ON_3dVector*)0;
        success = true;
      }
      finally
      {
        // If the native call throws, success is still false and the raw block is freed before the
        // exception leaves the constructor.
        if (!success)
          OpenNurbsPINVOKE.delete(ptrHeap);
      }
      this.m_ptr = ptr_i;
      this.m_cptr = ptr_i;
    }
    public unsafe On3dVector( IOn3dPoint arg1)
    {
      this.m_bDoDelete = true;
      ON_3dVector* ptr_i = null;
      // The cast throws InvalidCastException for any other IOn3dPoint implementation; the point is
      // read through its const pointer.
      ON_3dPoint* ptr_arg1 = ((On3dPoint)arg1).constPointer;
      ON_3dVector* ptrHeap = (ON_3dVector*) OpenNurbsPINVOKE.@new(24u);
      bool success = false;
      try
      {
        if (ptrHeap!=null)
        {
	        ptr_i = OpenNurbsPINVOKE.ON_3dVector_New(ptrHeap, ptr_arg1);
          success = true;
        }
        else
          ptr_i = (ON_3dVector*)0;
        success = true;
      }
      finally
      {
        if (!success)
          OpenNurbsPINVOKE.delete(ptrHeap);
      }
      this.m_ptr = ptr_i;
      this.m_cptr = ptr_i;
    }
    public unsafe On3dVector( IOn2dVector arg1)
    {
      this.m_bDoDelete = true;
      ON_3dVector* ptr_i = null;
      // The 2D vector is read through its m_cptr, so a read-only On2dVector works here too.
      ON_2dVector* ptr_arg1 = ((On2dVector)arg1).m_cptr;
      ON_3dVector* ptrHeap = (ON_3dVector*) OpenNurbsPINVOKE.@new(24u);
      bool success = false;
      try
      {
        if (ptrHeap!=null)
        {
	        ptr_i = OpenNurbsPINVOKE.ON_3dVector_New(ptrHeap, ptr_arg1);
          success = true;
        }
        else
          ptr_i = (ON_3dVector*)0;
        success = true;
      }
      finally
      {
        if (!success)
          OpenNurbsPINVOKE.delete(ptrHeap);
      }
      this.m_ptr = ptr_i;
      this.m_cptr = ptr_i;
    }
    public unsafe On3dVector( double x,  double y,  double z)
    {
      this.m_bDoDelete = true;
      ON_3dVector* ptr_i = null;
      ON_3dVector* ptrHeap = (ON_3dVector*) OpenNurbsPINVOKE.@new(24u);
      bool success = false;
      try
      {
        if (ptrHeap!=null)
        {
	        ptr_i = OpenNurbsPINVOKE.ON_3dVector_New(ptrHeap, x, y, z);
          success = true;
        }
        else
          ptr_i = (ON_3dVector*)0;
        success = true;
      }
      finally
      {
        if (!success)
          OpenNurbsPINVOKE.delete(ptrHeap);
      }
      this.m_ptr = ptr_i;
      this.m_cptr = ptr_i;
    }
    public unsafe On3dVector()
    {
      this.m_bDoDelete = true;
      ON_3dVector* ptr_i = null;
      ON_3dVector* ptrHeap = (ON_3dVector*) OpenNurbsPINVOKE.@new(24u);
      bool success = false;
      try
      {
        if (ptrHeap!=null)
        {
	        // The parameterless constructor builds the zero vector (0, 0, 0).
	        ptr_i = OpenNurbsPINVOKE.ON_3dVector_New(ptrHeap, 0.0, 0.0, 0.0);
          success = true;
        }
        else
          ptr_i = (ON_3dVector*)0;
        success = true;
      }
      finally
      {
        if (!success)
          OpenNurbsPINVOKE.delete(ptrHeap);
      }
      this.m_ptr = ptr_i;
      this.m_cptr = ptr_i;
    }
    /// <summary>
    /// Leaves both pointers zero; SetNativePointers can attach memory afterwards.
    /// </summary>
    protected unsafe On3dVector(System.ValueType s)
    {
      m_ptr = (ON_3dVector*)0;
      m_cptr = (ON_3dVector*)0;
    }
    /// <summary>
    /// Exposes the read pointer, so it works for read-only wrappers and is zero after disposal.
    /// </summary>
    public unsafe IntPtr InternalPointer {
      get {
        IntPtr p = new IntPtr(m_cptr);
        return p;
      }
    }
  #endregion
  #region ptr wrappers

    /// <summary>
    /// Frees the block only for an owning writable wrapper outside library shutdown, with no native
    /// destructor call; the pointers are zeroed in every case, so a second call does nothing.
    /// </summary>
    private unsafe void InstanceDispose()
    {

      ON_3dVector* tmp = this.m_ptr;
      if (null != tmp && m_bDoDelete && !OpenNurbsPINVOKE.g_InShutDown)
        OpenNurbsPINVOKE.delete(tmp);
      m_bDoDelete = false;
      m_ptr = (ON_3dVector*)0;
      m_cptr = (ON_3dVector*)0;

      System.GC.SuppressFinalize(this);

    }

    /// <summary>
    /// Same release as InstanceDispose, reached from Dispose(false), without suppressing
    /// finalization.
    /// </summary>
    private unsafe void InstanceFinalize()
    {
      ON_3dVector* tmp = this.m_ptr;
      if (null != tmp && m_bDoDelete && !OpenNurbsPINVOKE.g_InShutDown)
        OpenNurbsPINVOKE.delete(tmp);
      m_bDoDelete = false;
      m_ptr = (ON_3dVector*)0;
      m_cptr = (ON_3dVector*)0;
    }

    /// <summary>
    /// Returns null for a zero pointer. A const wrapper ignores doDelete, so it is never
    /// freed, and it keeps the owner reference.
    /// </summary>
    public static unsafe On3dVector WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if( ptr==IntPtr.Zero )
        return null;
      if (isConst)
        return new On3dVector((ON_3dVector*) ptr, owner);
      return new On3dVector((ON_3dVector*) ptr, doDelete, owner);
    }

    /// <summary>
    /// Same as the owner overload, with no owner kept alive.
    /// </summary>
    public static unsafe On3dVector WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if( ptr==IntPtr.Zero )
        return null;
      if (isConst)
        return new On3dVector((ON_3dVector*) ptr, (object)null);
      return new On3dVector((ON_3dVector*) ptr, doDelete, null);
    }
  #endregion
  #region properties
    /// <summary>
    /// The coordinates are doubles 0, 1 and 2 of the block; reads go through m_cptr, while writes
    /// need m_ptr and throw ConstException on a read-only wrapper.
    /// </summary>
    public unsafe double x {
      get {
        unsafe{
          return ((double*)m_cptr)[0+0+0];
        }
      }
      set {
        unsafe{
          ON_3dVector* native_ptr = this.m_ptr;
          if (native_ptr == (ON_3dVector*)0) throw new MIROZO.OpenNURBS.ConstException("On3dVector", "property_x");
          ((double*)native_ptr)[0+0+0] = value;
        }
      }
    }
    public unsafe double y {
      get {
        unsafe{
          return ((double*)m_cptr)[0+1+0];
        }
      }
      set {
        unsafe{
          ON_3dVector* native_ptr = this.m_ptr;
          if (native_ptr == (ON_3dVector*)0) throw new MIROZO.OpenNURBS.ConstException("On3dVector", "property_y");
          ((double*)native_ptr)[0+1+0] = value;
        }
      }
    }
    public unsafe double z {
      get {
        unsafe{
          return ((double*)m_cptr)[0+2+0];
        }
      }
      set {
        unsafe{
          ON_3dVector* native_ptr = this.m_ptr;
          if (native_ptr == (ON_3dVector*)0) throw new MIROZO.OpenNURBS.ConstException("On3dVector", "property_z");
          ((double*)native_ptr)[0+2+0] = value;
        }
      }
    }
  #endregion
  #region outside class declarations
    /// <summary>
    /// The native result is wrapped read-only, with no owner and no ownership, so it can be neither
    /// changed nor freed through the returned wrapper; arg1 is passed unchanged to the native call.
    /// </summary>
    public static unsafe IOn3dVector UnitVector(int arg1)
    {
      ON_3dVector* ptr_result = OpenNurbsPINVOKE.ON_3dVector_UnitVector(arg1);
      On3dVector ret = null;
      ret = new On3dVector(ptr_result, (object)null);
      return ret;
    }
    /// <summary>
    /// Scales arg1 in place and returns the same instance; a read-only arg1 throws
    /// ConstException.
    /// </summary>
    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On3dVector op_MultiplicationAssignment(On3dVector arg1, double arg2)
    {
      ON_3dVector* ptr_arg1 = arg1.m_ptr;
      if (ptr_arg1==(ON_3dVector*)0) throw new MIROZO.OpenNURBS.ConstException("On3dVector", "op_MultiplicationAssignment");
      OpenNurbsPINVOKE.ON_3dVector_op_MulAssign(ptr_arg1, arg2);
      return arg1;
    }
    /// <summary>
    /// Same pattern as the multiplication form: arg1 must be writable, is divided in place by arg2
    /// and is returned.
    /// </summary>
    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On3dVector op_DivisionAssignment(On3dVector arg1, double arg2)
    {
      ON_3dVector* ptr_arg1 = arg1.m_ptr;
      if (ptr_arg1==(ON_3dVector*)0) throw new MIROZO.OpenNURBS.ConstException("On3dVector", "op_DivisionAssignment");
      OpenNurbsPINVOKE.ON_3dVector_op_DivAssign(ptr_arg1, arg2);
      return arg1;
    }
    /// <summary>
    /// Only arg1 must be writable; arg2 is read through m_cptr, so a read-only vector may be added,
    /// but a non-On3dVector arg2 fails the cast.
    /// </summary>
    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On3dVector op_AdditionAssignment(On3dVector arg1, IOn3dVector arg2)
    {
      On3dVector real_arg2 = ((On3dVector) arg2);
      ON_3dVector* ptr_arg1 = arg1.m_ptr;
      if (ptr_arg1==(ON_3dVector*)0) throw new MIROZO.OpenNURBS.ConstException("On3dVector", "op_AdditionAssignment");
      ON_3dVector* ptr_arg2 = real_arg2.m_cptr;
      OpenNurbsPINVOKE.ON_3dVector_op_AddAssign(ptr_arg1, ptr_arg2);
      return arg1;
    }
    /// <summary>
    /// Subtracts arg2 from arg1 in place under the same rules as addition.
    /// </summary>
    [System.Runtime.CompilerServices.SpecialName]
    public static unsafe On3dVector op_SubtractionAssignment(On3dVector arg1, IOn3dVector arg2)
    {
      On3dVector real_arg2 = ((On3dVector) arg2);
      ON_3dVector* ptr_arg1 = arg1.m_ptr;
      if (ptr_arg1==(ON_3dVector*)0) throw new MIROZO.OpenNURBS.ConstException("On3dVector", "op_SubtractionAssignment");
      ON_3dVector* ptr_arg2 = real_arg2.m_cptr;
      OpenNurbsPINVOKE.ON_3dVector_op_SubAssign(ptr_arg1, ptr_arg2);
      return arg1;
    }
    /// <summary>
    /// Each * overload casts arg2 to its concrete class, reads both operands through their read
    /// pointers and returns the double the native function computes; nulls are not checked, so a
    /// null operand throws NullReferenceException.
    /// </summary>
    public static unsafe double operator *(On3dVector arg1, IOn4dPoint arg2)
    {
      ON_4dPoint* ptr_arg2 = ((On4dPoint)arg2).m_cptr;
      double ret = 0.0F;
      ret = OpenNurbsPINVOKE.ON_3dVector_op_Mul(arg1.m_cptr, ptr_arg2);
      return ret;
    }
    public static unsafe double operator *(On3dVector arg1, IOn3fVector arg2)
    {
      ON_3fVector* ptr_arg2 = ((On3fVector)arg2).m_cptr;
      double ret = 0.0F;
      ret = OpenNurbsPINVOKE.ON_3dVector_op_Mul(arg1.m_cptr, ptr_arg2);
      return ret;
    }
    public static unsafe double operator *(On3dVector arg1, IOn3dPoint arg2)
    {
      ON_3dPoint* ptr_arg2 = ((On3dPoint)arg2).constPointer;
      double ret = 0.0F;
      ret = OpenNurbsPINVOKE.ON_3dVector_op_Mul(arg1.m_cptr, ptr_arg2);
      return ret;
    }
    public static unsafe double operator *(On3dVector arg1, IOn3dVector arg2)
    {
      ON_3dVector* ptr_arg2 = ((On3dVector)arg2).m_cptr;
      double ret = 0.0F;
      ret = OpenNurbsPINVOKE.ON_3dVector_op_Mul(arg1.m_cptr, ptr_arg2);
      return ret;
    }
    /// <summary>
    /// Null handling happens here: two nulls are equal, one null is unequal, and otherwise the
    /// native comparison decides. arg1 is cast to object and arg2 has interface type, so these null
    /// tests compare references instead of calling this operator again.
    /// </summary>
    public static unsafe bool operator ==(On3dVector arg1, IOn3dVector arg2)
    {
      if (((object)arg1)==null) { if (arg2==null) return true; else return false; }
      else if (arg2!=null)
      {
        ON_3dVector* ptr_arg2 = ((On3dVector)arg2).m_cptr;
        bool ret = false;
        ret = OpenNurbsPINVOKE.ON_3dVector_op_Eq(arg1.m_cptr, ptr_arg2);
        return ret;
      }
      return false;
    }
    /// <summary>
    /// Defined as the negation of ==, so its null rules carry over: a null and a non-null vector
    /// compare as unequal.
    /// </summary>
    public static bool operator !=(On3dVector arg1, IOn3dVector arg2)
    {
      bool ret = false;
      ret = !(arg1==arg2);
      return ret;
    }
    /// <summary>
    /// The four ordering operators pass both read pointers to native comparisons and do not check
    /// for null; CompareTo is built from the same &lt; and &gt; tests.
    /// </summary>
    public static unsafe bool operator <=(On3dVector arg1, IOn3dVector arg2)
    {
      ON_3dVector* ptr_arg2 = ((On3dVector)arg2).m_cptr;
      bool ret = false;
      ret = OpenNurbsPINVOKE.ON_3dVector_op_Le(arg1.m_cptr, ptr_arg2);
      return ret;
    }
    public static unsafe bool operator >=(On3dVector arg1, IOn3dVector arg2)
    {
      ON_3dVector* ptr_arg2 = ((On3dVector)arg2).m_cptr;
      bool ret = false;
      ret = OpenNurbsPINVOKE.ON_3dVector_op_Ge(arg1.m_cptr, ptr_arg2);
      return ret;
    }
    public static unsafe bool operator <(On3dVector arg1, IOn3dVector arg2)
    {
      ON_3dVector* ptr_arg2 = ((On3dVector)arg2).m_cptr;
      bool ret = false;
      ret = OpenNurbsPINVOKE.ON_3dVector_op_Lt(arg1.m_cptr, ptr_arg2);
      return ret;
    }
    public static unsafe bool operator >(On3dVector arg1, IOn3dVector arg2)
    {
      ON_3dVector* ptr_arg2 = ((On3dVector)arg2).m_cptr;
      bool ret = false;
      ret = OpenNurbsPINVOKE.ON_3dVector_op_Gt(arg1.m_cptr, ptr_arg2);
      return ret;
    }
    /// <summary>
    /// Read-only query; it works on read-only wrappers too, as do the other queries that use
    /// m_cptr.
    /// </summary>
    public virtual unsafe bool IsValid()
    {
      bool ret = false;
      ret = OpenNurbsPINVOKE.ON_3dVector_IsValid(m_cptr);
      return ret;
    }
    /// <summary>
    /// Writes all three coordinates natively; needs a writable wrapper.
    /// </summary>
    public unsafe void Set(double x, double y, double z)
    {
      ON_3dVector* ptr_i  = m_ptr;
      if (ptr_i==(ON_3dVector*)0) throw new MIROZO.OpenNURBS.ConstException("On3dVector", "Set");
      OpenNurbsPINVOKE.ON_3dVector_Set(ptr_i, x, y, z);
    }
    /// <summary>
    /// The index and value returned here and by the minimum methods come straight from the native
    /// functions.
    /// </summary>
    public unsafe int MaximumCoordinateIndex()
    {
      int ret = 0;
      ret = OpenNurbsPINVOKE.ON_3dVector_MaximumCoordinateIndex(m_cptr);
      return ret;
    }
    public unsafe double MaximumCoordinate()
    {
      double ret = 0.0F;
      ret = OpenNurbsPINVOKE.ON_3dVector_MaximumCoordinate(m_cptr);
      return ret;
    }
    public unsafe int MinimumCoordinateIndex()
    {
      int ret = 0;
      ret = OpenNurbsPINVOKE.ON_3dVector_MinimumCoordinateIndex(m_cptr);
      return ret;
    }
    public unsafe double MinimumCoordinate()
    {
      double ret = 0.0F;
      ret = OpenNurbsPINVOKE.ON_3dVector_MinimumCoordinate(m_cptr);
      return ret;
    }
    public unsafe double LengthSquared()
    {
      double ret = 0.0F;
      ret = OpenNurbsPINVOKE.ON_3dVector_LengthSquared(m_cptr);
      return ret;
    }
    public unsafe double Length()
    {
      double ret = 0.0F;
      ret = OpenNurbsPINVOKE.ON_3dVector_Length(m_cptr);
      return ret;
    }
    /// <summary>
    /// Without a tolerance, OnUtil.On_DEFAULT_ANGLE_TOLERANCE is used; the native int result is
    /// returned as is.
    /// </summary>
    public unsafe int IsParallelTo(IOn3dVector other)
    {
      ON_3dVector* ptr_other = ((On3dVector)other).m_cptr;
      int ret = 0;
      ret = OpenNurbsPINVOKE.ON_3dVector_IsParallelTo(m_cptr, ptr_other, OnUtil.On_DEFAULT_ANGLE_TOLERANCE);
      return ret;
    }
    public unsafe int IsParallelTo(IOn3dVector other, double angle_tolerance)
    {
      ON_3dVector* ptr_other = ((On3dVector)other).m_cptr;
      int ret = 0;
      ret = OpenNurbsPINVOKE.ON_3dVector_IsParallelTo(m_cptr, ptr_other, angle_tolerance);
      return ret;
    }
    /// <summary>
    /// Same default tolerance as IsParallelTo.
    /// </summary>
    public unsafe bool IsPerpendicularTo(IOn3dVector other)
    {
      ON_3dVector* ptr_other = ((On3dVector)other).m_cptr;
      bool ret = false;
      ret = OpenNurbsPINVOKE.ON_3dVector_IsPerpendicularTo(m_cptr, ptr_other, OnUtil.On_DEFAULT_ANGLE_TOLERANCE);
      return ret;
    }
    public unsafe bool IsPerpendicularTo(IOn3dVector other, double angle_tolerance)
    {
      ON_3dVector* ptr_other = ((On3dVector)other).m_cptr;
      bool ret = false;
      ret = OpenNurbsPINVOKE.ON_3dVector_IsPerpendicularTo(m_cptr, ptr_other, angle_tolerance);
      return ret;
    }
    /// <summary>
    /// Without a tolerance, OnUtil.On_ZERO_TOLERANCE is passed, the same default that IsTiny uses.
    /// </summary>
    public unsafe double Fuzz()
    {
      double ret = 0.0F;
      ret = OpenNurbsPINVOKE.ON_3dVector_Fuzz(m_cptr, OnUtil.On_ZERO_TOLERANCE);
      return ret;
    }
    public unsafe double Fuzz(double tolerance)
    {
      double ret = 0.0F;
      ret = OpenNurbsPINVOKE.ON_3dVector_Fuzz(m_cptr, tolerance);
      return ret;
    }
    /// <summary>
    /// Zero, Reverse, Unitize and LengthAndUnitize change the vector in place, so each checks m_ptr
    /// and throws ConstException on a read-only wrapper before calling native code.
    /// </summary>
    public unsafe void Zero()
    {
      ON_3dVector* ptr_i  = m_ptr;
      if (ptr_i==(ON_3dVector*)0) throw new MIROZO.OpenNURBS.ConstException("On3dVector", "Zero");
      OpenNurbsPINVOKE.ON_3dVector_Zero(ptr_i);
    }
    public unsafe void Reverse()
    {
      ON_3dVector* ptr_i  = m_ptr;
      if (ptr_i==(ON_3dVector*)0) throw new MIROZO.OpenNURBS.ConstException("On3dVector", "Reverse");
      OpenNurbsPINVOKE.ON_3dVector_Reverse(ptr_i);
    }
    /// <summary>
    /// Returns the native success flag unchanged.
    /// </summary>
    public unsafe bool Unitize()
    {
      ON_3dVector* ptr_i  = m_ptr;
      if (ptr_i==(ON_3dVector*)0) throw new MIROZO.OpenNURBS.ConstException("On3dVector", "Unitize");
      bool ret = false;
      ret = OpenNurbsPINVOKE.ON_3dVector_Unitize(ptr_i);
      return ret;
    }
    public unsafe double LengthAndUnitize()
    {
      ON_3dVector* ptr_i  = m_ptr;
      if (ptr_i==(ON_3dVector*)0) throw new MIROZO.OpenNURBS.ConstException("On3dVector", "LengthAndUnitize");
      double ret = 0.0F;
      ret = OpenNurbsPINVOKE.ON_3dVector_LengthAndUnitize(ptr_i);
      return ret;
    }
    public unsafe bool IsTiny()
    {
      bool ret = false;
      ret = OpenNurbsPINVOKE.ON_3dVector_IsTiny(m_cptr, OnUtil.On_ZERO_TOLERANCE);
      return ret;
    }
    public unsafe bool IsTiny(double tiny_tol)
    {
      bool ret = false;
      ret = OpenNurbsPINVOKE.ON_3dVector_IsTiny(m_cptr, tiny_tol);
      return ret;
    }
    /// <summary>
    /// Checks for zero without any tolerance argument, unlike IsTiny.
    /// </summary>
    public unsafe bool IsZero()
    {
      bool ret = false;
      ret = OpenNurbsPINVOKE.ON_3dVector_IsZero(m_cptr);
      return ret;
    }
    /// <summary>
    /// The result is written into this vector, so it must be writable; the points are cast in the
    /// order arg2, arg3, arg1, which only decides which invalid argument raises the cast error
    /// first, and are passed in the order arg1, arg2, arg3.
    /// </summary>
    public unsafe bool PerpendicularTo(IOn3dPoint arg1, IOn3dPoint arg2, IOn3dPoint arg3)
    {
      ON_3dVector* this_ptr = m_ptr;
      if (this_ptr==(ON_3dVector*)0) throw new MIROZO.OpenNURBS.ConstException("On3dVector", "PerpendicularTo");
      ON_3dPoint* ptr_arg2 = ((On3dPoint)arg2).constPointer;
      ON_3dPoint* ptr_arg3 = ((On3dPoint)arg3).constPointer;
      ON_3dPoint* ptr_arg1 = ((On3dPoint)arg1).constPointer;
      bool ret = false;
      ret = OpenNurbsPINVOKE.ON_3dVector_PerpendicularTo(this_ptr, ptr_arg1, ptr_arg2, ptr_arg3);
      return ret;
    }
    /// <summary>
    /// Writes into this vector a result computed natively from arg1, which is read through its
    /// const pointer.
    /// </summary>
    public unsafe bool PerpendicularTo(IOn3dVector arg1)
    {
      ON_3dVector* this_ptr = m_ptr;
      if (this_ptr==(ON_3dVector*)0) throw new MIROZO.OpenNURBS.ConstException("On3dVector", "PerpendicularTo");
      ON_3dVector* ptr_arg1 = ((On3dVector)arg1).m_cptr;
      bool ret = false;
      ret = OpenNurbsPINVOKE.ON_3dVector_PerpendicularTo(this_ptr, ptr_arg1);
      return ret;
    }
    /// <summary>
    /// The transform is read through OnXform's m_cptr; this vector must be writable.
    /// </summary>
    public unsafe void Transform(IOnXform arg1)
    {
      ON_3dVector* ptr_i  = m_ptr;
      if (ptr_i==(ON_3dVector*)0) throw new MIROZO.OpenNURBS.ConstException("On3dVector", "Transform");
      OnXform real_arg1 = ((OnXform) arg1);
      ON_Xform*  ptr_arg1 = real_arg1.m_cptr;
      OpenNurbsPINVOKE.ON_3dVector_Transform(ptr_i, ptr_arg1);
    }
    /// <summary>
    /// Takes the sine and cosine of the angle as separate values, while the next overload takes the
    /// angle itself; both need a writable vector and read the axis through its m_cptr.
    /// </summary>
    public unsafe void Rotate(double sin_angle, double cos_angle, IOn3dVector axis)
    {
      ON_3dVector* ptr_i  = m_ptr;
      if (ptr_i==(ON_3dVector*)0) throw new MIROZO.OpenNURBS.ConstException("On3dVector", "Rotate");
      On3dVector real_axis = ((On3dVector) axis);
      ON_3dVector* ptr_axis = real_axis.m_cptr;
      OpenNurbsPINVOKE.ON_3dVector_Rotate(ptr_i, sin_angle, cos_angle, ptr_axis);
    }
    public unsafe void Rotate(double angle, IOn3dVector axis)
    {
      ON_3dVector* ptr_i  = m_ptr;
      if (ptr_i==(ON_3dVector*)0) throw new MIROZO.OpenNURBS.ConstException("On3dVector", "Rotate");
      On3dVector real_axis = ((On3dVector) axis);
      ON_3dVector* ptr_axis = real_axis.m_cptr;
      OpenNurbsPINVOKE.ON_3dVector_Rotate(ptr_i, angle, ptr_axis);
    }
    /// <summary>
    /// Null gives false; otherwise the same native equality as == decides.
    /// </summary>
    public virtual unsafe bool Equals(IOn3dVector other)
    {
      if (null==other)
        return false;
      ON_3dVector* ptr_other = ((On3dVector)other).m_cptr;
      bool ret = false;
      ret = OpenNurbsPINVOKE.ON_3dVector_op_Eq(m_cptr, ptr_other);
      return ret;
    }
    /// <summary>
    /// Objects that do not implement IOn3dVector are unequal; others go to the typed Equals, where
    /// a non-On3dVector implementation fails the cast.
    /// </summary>
    public override bool Equals(object obj)
    {
      if (null==obj)
        return false;
      IOn3dVector vector = obj as IOn3dVector;
      if( null!=vector )
        return Equals(vector);
      return false;
    }
    /// <summary>
    /// Formats the three coordinates with the current culture; for (1, 2.5, -3) this gives "1, 2.5,
    /// -3" where the decimal separator is a point.
    /// </summary>
    public override unsafe System.String ToString()
    {
      ON_3dVector* p = this.m_cptr;
      double* pd = (double*)p;
      System.String s = String.Format("{0}, {1}, {2}", pd[0+0+0], pd[0+1+0], pd[0+2+0]);
      return s;
    }
    /// <summary>
    /// Orders by the native &lt; and &gt; tests: a null other returns 1, a smaller this gives -1, a
    /// larger one gives 1, and 0 is returned when neither test holds.
    /// </summary>
    public virtual unsafe int CompareTo(IOn3dVector other)
    {
      if (null==other)
        return 1;
      ON_3dVector* ptr_other = ((On3dVector)other).m_cptr;
      if( OpenNurbsPINVOKE.ON_3dVector_op_Lt(m_cptr, ptr_other) )
        return -1;
      if( OpenNurbsPINVOKE.ON_3dVector_op_Gt(m_cptr, ptr_other) )
        return 1;
      return 0;
    }
    #endregion
    /// <summary>
    /// Dispose passes true and also suppresses finalization; false runs the same release without
    /// that step.
    /// </summary>
    protected virtual void Dispose(bool disposing)
    {
      if (disposing)
      {
        this.InstanceDispose();
      }
      else
      {
        this.InstanceFinalize();
      }
    }
    public void Dispose()
    {
      this.Dispose(true);
      System.GC.SuppressFinalize(this);
    }


  }

}

/*
 * Wraps a native polynomial curve object in a managed class. Its fields are exposed by reading and
 * writing fixed byte offsets in native memory, and construction, Create and Destroy are forwarded
 * to Native_MIROZO calls. Each instance holds two pointers: m_cptr for reads and m_ptr for writes.
 * A null m_ptr makes the wrapper read-only, so setters and mutating methods throw ConstException.
 * m_bDoDelete decides whether disposal runs the native destructor and frees the block. The
 * wrappers returned by m_cv and m_domain point into this object's memory and hold this curve as
 * their owner.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{

  public class OnPolynomialCurve : IOnPolynomialCurve, IDisposable
  {
    /// <summary>
    /// Writable pointer, null for read-only wrappers; every setter and both Create and Destroy
    /// check it before touching native memory.
    /// </summary>
    internal unsafe ON_PolynomialCurve* m_ptr;

    /// <summary>
    /// Pointer used by every getter and by InternalPointer; it equals m_ptr except in read-only
    /// wrappers, where only this one is set.
    /// </summary>
    internal unsafe ON_PolynomialCurve* m_cptr;

    /// <summary>
    /// Keeps the object that owns the native memory reachable for as long as this wrapper is, since
    /// the raw pointers alone do not hold it.
    /// </summary>
    internal object m_pOwnerObject;

    /// <summary>
    /// When true, disposal calls the native destructor and releases the block through
    /// BytePtrHC.Delete; when false, disposal only clears the pointers.
    /// </summary>
    internal bool m_bDoDelete;

    /// <summary>
    /// Builds a new owned native curve from a Bezier curve. arg1 must be an OnBezierCurve or the
    /// cast throws InvalidCastException, and its m_cptr is read, so a read-only Bezier wrapper also
    /// works.
    /// </summary>
    public unsafe OnPolynomialCurve(IOnBezierCurve arg1)
    {
      this.m_bDoDelete = true;
      ON_PolynomialCurve* oNPolynomialCurvePointer1 = null;
      ON_BezierCurve* oNBezierCurvePointer1 = ((OnBezierCurve)arg1).m_cptr;
      // Allocates the raw block that the native call constructs into; if allocation returns null,
      // both pointers stay zero and the wrapper is empty while still marked for deletion.
      ON_PolynomialCurve* oNPolynomialCurvePointer2 = (ON_PolynomialCurve*)BytePtrHC.New(48L);
      bool b = false;
      try
      {
        ON_PolynomialCurve* oNPolynomialCurvePointer;
        if (oNPolynomialCurvePointer2 != null)
        {
          oNPolynomialCurvePointer = Native_MIROZO.ObjNS_PolynomialCurve_TempCToN(oNPolynomialCurvePointer2, oNBezierCurvePointer1);
          b = true;
        }
        else
        {
          oNPolynomialCurvePointer = (ON_PolynomialCurve*)0;
          b = true;
        }
        oNPolynomialCurvePointer1 = oNPolynomialCurvePointer;
      }
      finally
      {
        // b is set right after the native call returns, so the block is freed here only when that
        // call throws, which avoids leaking the unconstructed block.
        if (!b)
          BytePtrHC.Delete(oNPolynomialCurvePointer2);
      }
      this.m_ptr = oNPolynomialCurvePointer1;
      this.m_cptr = oNPolynomialCurvePointer1;
    }

    /// <summary>
    /// Creates an owned native curve with the given dimension, rationality and order; bIsRational
    /// reaches native code as an int, true becoming 1 and false 0.
    /// </summary>
    public unsafe OnPolynomialCurve(int dim, [MarshalAs(UnmanagedType.U1)] bool bIsRational, int order)
    {
      this.m_bDoDelete = true;
      int rational;
      if (!bIsRational)
        rational = 0;
      else
        rational = 1;
      ON_PolynomialCurve* oNPolynomialCurvePointer1 = null;
      int num = rational;
      ON_PolynomialCurve* oNPolynomialCurvePointer2 = (ON_PolynomialCurve*)BytePtrHC.New(48L);
      bool b = false;
      try
      {
        ON_PolynomialCurve* oNPolynomialCurvePointer;
        if (oNPolynomialCurvePointer2 != null)
        {
          oNPolynomialCurvePointer = Native_MIROZO.ObjNS_PolynomialCurve_CreateDio(oNPolynomialCurvePointer2, dim, num, order);
          b = true;
        }
        else
        {
          oNPolynomialCurvePointer = (ON_PolynomialCurve*)0;
          b = true;
        }
        oNPolynomialCurvePointer1 = oNPolynomialCurvePointer;
      }
      finally
      {
        if (!b)
          BytePtrHC.Delete(oNPolynomialCurvePointer2);
      }
      this.m_ptr = oNPolynomialCurvePointer1;
      this.m_cptr = oNPolynomialCurvePointer1;
    }

    /// <summary>
    /// Creates an owned, default-constructed native curve with the same allocate-then-construct
    /// steps as the other constructors.
    /// </summary>
    public unsafe OnPolynomialCurve()
    {
      this.m_bDoDelete = true;
      ON_PolynomialCurve* oNPolynomialCurvePointer1 = (ON_PolynomialCurve*)null;
      ON_PolynomialCurve* oNPolynomialCurvePointer2 = (ON_PolynomialCurve*)BytePtrHC.New(48L);
      bool b = false;
      try
      {
        ON_PolynomialCurve* oNPolynomialCurvePointer;
        if (oNPolynomialCurvePointer2 != null)
        {
          oNPolynomialCurvePointer = Native_MIROZO.ObjNS_PolynomialCurve_CreateDio(oNPolynomialCurvePointer2);
          b = true;
        }
        else
        {
          oNPolynomialCurvePointer = (ON_PolynomialCurve*)0;
          b = true;
        }
        oNPolynomialCurvePointer1 = oNPolynomialCurvePointer;
      }
      finally
      {
        if (!b)
          BytePtrHC.Delete((void*)oNPolynomialCurvePointer2);
      }
      this.m_ptr = oNPolynomialCurvePointer1;
      this.m_cptr = oNPolynomialCurvePointer1;
    }

    /// <summary>
    /// Copies another curve into a newly allocated native object owned by this wrapper. other must
    /// be an OnPolynomialCurve, and its read pointer is the copy source, so read-only wrappers can
    /// be copied.
    /// </summary>
    public unsafe OnPolynomialCurve(IOnPolynomialCurve other)
    {
      OnPolynomialCurve onPolynomialCurve = (OnPolynomialCurve)other;
      this.m_bDoDelete = true;
      ON_PolynomialCurve* oNPolynomialCurvePointer1 = (ON_PolynomialCurve*)null;
      ON_PolynomialCurve* oNPolynomialCurvePointer2 = onPolynomialCurve.m_cptr;
      ON_PolynomialCurve* oNPolynomialCurvePointer3 = (ON_PolynomialCurve*)BytePtrHC.New(48L);
      bool b = false;
      try
      {
        ON_PolynomialCurve* oNPolynomialCurvePointer;
        if (oNPolynomialCurvePointer3 != null)
        {
          oNPolynomialCurvePointer = Native_MIROZO.ObjNS_PolynomialCurve_TempConstructor(oNPolynomialCurvePointer3, oNPolynomialCurvePointer2);
          b = true;
        }
        else
        {
          oNPolynomialCurvePointer = (ON_PolynomialCurve*)0;
          b = true;
        }
        oNPolynomialCurvePointer1 = oNPolynomialCurvePointer;
      }
      finally
      {
        if (!b)
          BytePtrHC.Delete((void*)oNPolynomialCurvePointer3);
      }
      this.m_ptr = oNPolynomialCurvePointer1;
      this.m_cptr = oNPolynomialCurvePointer1;
    }

    /// <summary>
    /// Leaves both pointers null and m_bDoDelete at its default of false, so the instance wraps
    /// nothing until SetNativePointers attaches a pointer.
    /// </summary>
    protected unsafe OnPolynomialCurve(ValueType s)
    {
      this.m_ptr = (ON_PolynomialCurve*)null;
      this.m_cptr = (ON_PolynomialCurve*)null;
    }

    /// <summary>
    /// Builds a read-only, non-owning wrapper: only m_cptr is set, so setters throw and disposal
    /// frees nothing.
    /// </summary>
    internal unsafe OnPolynomialCurve(ON_PolynomialCurve* ptr, object owner)
    {
      this.m_cptr = ptr;
      this.m_ptr = (ON_PolynomialCurve*)null;
      this.m_bDoDelete = false;
      this.m_pOwnerObject = owner;
    }

    /// <summary>
    /// Builds a writable wrapper with no owner object; handleDelete decides whether disposal
    /// destroys the native object.
    /// </summary>
    internal unsafe OnPolynomialCurve(ON_PolynomialCurve* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete)
    {
      this.m_bDoDelete = handleDelete;
      this.m_ptr = ptr;
      this.m_cptr = ptr;
      this.m_pOwnerObject = (object)null;
    }

    internal unsafe OnPolynomialCurve(ON_PolynomialCurve* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
    {
      this.m_bDoDelete = handleDelete;
      this.m_ptr = ptr;
      this.m_cptr = ptr;
      this.m_pOwnerObject = owner;
    }

    /// <summary>
    /// After this call, disposal only clears the pointers and leaves the native object to whoever
    /// else holds it.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      this.m_bDoDelete = false;
    }

    internal unsafe void SetPointers(ON_PolynomialCurve* cptr, ON_PolynomialCurve* ptr)
    {
      this.m_cptr = cptr;
      this.m_ptr = ptr;
    }

    protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
    {
      this.m_bDoDelete = on;
    }

    /// <summary>
    /// Attaches a pointer only when the wrapper has none yet and ptr is non-zero, otherwise it
    /// returns false and changes nothing. With bConstOnly true only m_cptr is set, which gives a
    /// read-only wrapper.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
    {
      if (!(0 != (long)this.m_cptr) && !(0 != (long)this.m_ptr) && !(ptr == IntPtr.Zero))
      {
        this.m_cptr = (ON_PolynomialCurve*)ptr.ToPointer();
        if (!bConstOnly)
          this.m_ptr = (ON_PolynomialCurve*)ptr.ToPointer();
        return true;
      }
      return false;
    }

    protected void SetOwnerReference(object owner)
    {
      this.m_pOwnerObject = owner;
    }

    /// <summary>
    /// Returns the read pointer, so it works for read-only wrappers and returns zero after
    /// disposal.
    /// </summary>
    public unsafe System.IntPtr InternalPointer
    {
      get
      {
        System.IntPtr intPtr = new System.IntPtr((void*)this.m_cptr);
        return intPtr;
      }
    }

    /// <summary>
    /// Destroys and frees only when a writable pointer exists, this wrapper owns it and the library
    /// is not shutting down. It then zeroes both pointers and the flag, so a repeated call frees
    /// nothing.
    /// </summary>
    private unsafe void InternalDispose()
    {
      ON_PolynomialCurve* ptr;
      if ((ptr = this.m_ptr) != null && this.m_bDoDelete && !MIROZO_OpenNURBS.g_InShutDown)
      {
        Native_MIROZO.ObjNS_PolynomialCurve_Destructor(ptr);
        BytePtrHC.Delete(ptr);
      }
      this.m_bDoDelete = false;
      this.m_ptr = (ON_PolynomialCurve*)0;
      this.m_cptr = (ON_PolynomialCurve*)0;
      GC.SuppressFinalize((object)this);
    }

    /// <summary>
    /// Same release steps as InternalDispose, but without suppressing finalization; Dispose(false)
    /// uses this path.
    /// </summary>
    private unsafe void InternalDisposeFinalize()
    {
      ON_PolynomialCurve* ptr;
      if ((ptr = this.m_ptr) != null && this.m_bDoDelete && !MIROZO_OpenNURBS.g_InShutDown)
      {
        Native_MIROZO.ObjNS_PolynomialCurve_Destructor(ptr);
        BytePtrHC.Delete(ptr);
      }
      this.m_bDoDelete = false;
      this.m_ptr = (ON_PolynomialCurve*)0;
      this.m_cptr = (ON_PolynomialCurve*)0;
    }

    /// <summary>
    /// Returns null for a zero pointer. When isConst is true, doDelete is ignored and
    /// the result is a non-owning read-only wrapper that keeps the owner reference.
    /// </summary>
    public static unsafe OnPolynomialCurve WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
        return (OnPolynomialCurve)null;
      if (isConst)
        return new OnPolynomialCurve((ON_PolynomialCurve*)ptr.ToPointer(), owner);
      else
        return new OnPolynomialCurve((ON_PolynomialCurve*)ptr.ToPointer(), doDelete, owner);
    }

    /// <summary>
    /// Same as the four-argument overload, with no owner object.
    /// </summary>
    public static unsafe OnPolynomialCurve WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return (OnPolynomialCurve)null;
      if (isConst)
        return new OnPolynomialCurve((ON_PolynomialCurve*)ptr.ToPointer(), (object)null);
      else
        return new OnPolynomialCurve((ON_PolynomialCurve*)ptr.ToPointer(), doDelete, (object)null);
    }

    /// <summary>
    /// A 4-byte int at offset 0 of the native object; the getter reads through m_cptr, and the
    /// setter throws ConstException on a read-only wrapper.
    /// </summary>
    public unsafe int m_dim
    {
      get
      {
        return *(int*)this.m_cptr;
      }
      set
      {
        ON_PolynomialCurve* oNPolynomialCurvePointer = this.m_ptr;
        if (0 == (long)oNPolynomialCurvePointer)
          throw new ConstException("OnPolynomialCurve", "property_m_dim");
        *(int*)oNPolynomialCurvePointer = value;
      }
    }

    /// <summary>
    /// An int at byte offset 4, read through m_cptr and written only through m_ptr.
    /// </summary>
    public unsafe int m_is_rat
    {
      get
      {
        return *(int*)((byte*)this.m_cptr + 4);
      }
      set
      {
        ON_PolynomialCurve* oNPolynomialCurvePointer = this.m_ptr;
        if (0 == (long)oNPolynomialCurvePointer)
          throw new ConstException("OnPolynomialCurve", "property_m_is_rat");
        *(int*)((byte*)oNPolynomialCurvePointer + 4) = value;
      }
    }

    /// <summary>
    /// An int at byte offset 8, with the same read-only rule as m_dim.
    /// </summary>
    public unsafe int m_order
    {
      get
      {
        return *(int*)((byte*)this.m_cptr + 8);
      }
      set
      {
        ON_PolynomialCurve* oNPolynomialCurvePointer = this.m_ptr;
        if (0 == (long)oNPolynomialCurvePointer)
          throw new ConstException("OnPolynomialCurve", "property_m_order");
        *(int*)((byte*)oNPolynomialCurvePointer + 8) = value;
      }
    }

    /// <summary>
    /// Interface view of the point array embedded at byte offset 12; it is always returned as a
    /// read-only wrapper with this curve as its owner.
    /// </summary>
    unsafe IOn4dPointArray IOnPolynomialCurve.m_cv
    {
      get
      {
        return (IOn4dPointArray)new On4dPointArray((ON_4dPointArray*)((byte*)this.m_cptr + 12), (object)this);
      }
    }

    /// <summary>
    /// Wraps the array embedded at offset 12 instead of copying it. The wrapper is read-only when
    /// this curve is, and otherwise writable but non-deleting, because the memory belongs to this
    /// curve. The setter copies value's contents into the embedded array through a native assign
    /// call rather than swapping pointers.
    /// </summary>
    public unsafe On4dPointArray m_cv
    {
      get
      {
        ON_PolynomialCurve* oNPolynomialCurvePointer = this.m_ptr;
        if (0 == (long)oNPolynomialCurvePointer)
          return new On4dPointArray((ON_4dPointArray*)((byte*)this.m_cptr + 12), (object)this);
        return new On4dPointArray((ON_4dPointArray*)((byte*)oNPolynomialCurvePointer + 12), false, (object)this);
      }
      set
      {
        ON_PolynomialCurve* oNPolynomialCurvePointer = this.m_ptr;
        if (0 == (long)oNPolynomialCurvePointer)
          throw new ConstException("OnPolynomialCurve", "property_m_cv");
        Native_MIROZO.ObjNS_PolynomialCurve_CpArAssign((ON_4dPointArray*)((byte*)oNPolynomialCurvePointer + 12), value.m_cptr);
      }
    }

    /// <summary>
    /// Interface view of the interval embedded at byte offset 32, always read-only.
    /// </summary>
    unsafe IOnInterval IOnPolynomialCurve.m_domain
    {
      get
      {
        return (IOnInterval)new OnInterval((ON_Interval*)((byte*)this.m_cptr + 32), (object)this);
      }
    }

    /// <summary>
    /// Wraps the interval at offset 32, read-only or writable to match this curve and never owning
    /// the memory, so writes through it change this curve directly.
    /// </summary>
    public unsafe OnInterval m_domain
    {
      get
      {
        ON_PolynomialCurve* oNPolynomialCurvePointer = this.m_ptr;
        if (0 == (long)oNPolynomialCurvePointer)
          return new OnInterval((ON_Interval*)((byte*)this.m_cptr + 32), (object)this);
        return new OnInterval((ON_Interval*)((byte*)oNPolynomialCurvePointer + 32), false, (object)this);
      }
    }

    /// <summary>
    /// Re-initializes the existing native object in place and returns true only when the native
    /// call returns exactly 1.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Create(int dim, [MarshalAs(UnmanagedType.U1)] bool bIsRational, int order)
    {
      ON_PolynomialCurve* oNPolynomialCurvePointer = this.m_ptr;
      if (0 == (long)oNPolynomialCurvePointer)
        throw new ConstException("OnPolynomialCurve", "Create");
      int isRational;
      if (!bIsRational)
        isRational = 0;
      else
        isRational = 1;
      return 1 == Native_MIROZO.ObjNS_PolynomialCurve_Create2(oNPolynomialCurvePointer, dim, isRational, order);
    }

    /// <summary>
    /// Runs the native Destroy on the object in place; it keeps both pointers and does not free the
    /// block, which disposal still releases.
    /// </summary>
    public unsafe void Destroy()
    {
      ON_PolynomialCurve* oNPolynomialCurvePointer = this.m_ptr;
      if (0 == (long)oNPolynomialCurvePointer)
        throw new ConstException("OnPolynomialCurve", "Destroy");
      Native_MIROZO.ObjNS_PolynomialCurve_Destroy(oNPolynomialCurvePointer);
    }

    /// <summary>
    /// true runs InternalDispose, which also suppresses finalization; false runs the same release
    /// without that step.
    /// </summary>
    protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool a)
    {
      if (a)
        this.InternalDispose();
      else
        this.InternalDisposeFinalize();
    }

    /// <summary>
    /// Runs the full release path; a second call finds null pointers and frees nothing.
    /// </summary>
    public void Dispose()
    {
      this.Dispose(true);
      GC.SuppressFinalize((object)this);
    }
  }
}

/*
 * Wraps a native polynomial surface object in a managed class, with the same ownership scheme as
 * the curve wrapper. m_cptr serves reads, m_ptr serves writes, and a null m_ptr marks a read-only
 * wrapper whose setters throw ConstException. The order and domain fields are two-element native
 * arrays: get_m_order, set_m_order and the m_domain indexer accept only index 0 or 1 and compute
 * byte offsets from it. Point array and interval wrappers point into this object's memory and keep
 * it as their owner. m_bDoDelete decides whether disposal destroys and frees the native block.
 */
using System;
using System.Runtime.InteropServices;

namespace MIROZO.OpenNURBS
{

  public class OnPolynomialSurface : IOnPolynomialSurface, IDisposable
  {
    /// <summary>
    /// Writable pointer, null in read-only wrappers; every setter, Create and Destroy refuse to run
    /// without it.
    /// </summary>
    internal unsafe ON_PolynomialSurface* m_ptr;

    /// <summary>
    /// Read pointer used by all getters and InternalPointer; it is the only pointer set in
    /// read-only wrappers.
    /// </summary>
    internal unsafe ON_PolynomialSurface* m_cptr;

    /// <summary>
    /// Holds the owner of borrowed native memory so that owner stays reachable while this wrapper
    /// exists.
    /// </summary>
    internal object m_pOwnerObject;

    /// <summary>
    /// When true, disposal runs the native destructor and then BytePtrHC.Delete; when false, it
    /// only clears the pointers.
    /// </summary>
    internal bool m_bDoDelete;

    /// <summary>
    /// Builds an owned native surface from a Bezier surface. arg1 must be an OnBezierSurface or the
    /// cast throws, and its read pointer is the source.
    /// </summary>
    public unsafe OnPolynomialSurface(IOnBezierSurface arg1)
    {
      this.m_bDoDelete = true;
      ON_PolynomialSurface* oNPolynomialSurfacePointer1 = null;
      ON_BezierSurface* oNBezierSurfacePointer1 = ((OnBezierSurface)arg1).m_cptr;
      // Allocates the block the native call constructs into; a null allocation leaves the wrapper
      // with zero pointers.
      ON_PolynomialSurface* oNPolynomialSurfacePointer2 = (ON_PolynomialSurface*)BytePtrHC.New(64L);
      bool b = false;
      try
      {
        ON_PolynomialSurface* oNPolynomialSurfacePointer;
        if (oNPolynomialSurfacePointer2 != null)
        {
          oNPolynomialSurfacePointer = Native_MIROZO.ObjNS_PolynomialSurface_TempCToN(oNPolynomialSurfacePointer2, oNBezierSurfacePointer1);
          b = true;
        }
        else
        {
          oNPolynomialSurfacePointer = (ON_PolynomialSurface*)0;
          b = true;
        }
        oNPolynomialSurfacePointer1 = oNPolynomialSurfacePointer;
      }
      finally
      {
        // Frees the block only when the native constructor throws before b is set, so a failed
        // construction does not leak it.
        if (!b)
          BytePtrHC.Delete(oNPolynomialSurfacePointer2);
      }
      this.m_ptr = oNPolynomialSurfacePointer1;
      this.m_cptr = oNPolynomialSurfacePointer1;
    }

    /// <summary>
    /// Creates an owned surface with one order per direction; rational reaches native code as 1 for
    /// true and 0 for false.
    /// </summary>
    public unsafe OnPolynomialSurface(int dim, [MarshalAs(UnmanagedType.U1)] bool rational, int u_order, int v_order)
    {
      this.m_bDoDelete = true;
      int rational1;
      if (!rational)
        rational1 = 0;
      else
        rational1 = 1;
      ON_PolynomialSurface* oNPolynomialSurfacePointer1 = null;
      int num = rational1;
      ON_PolynomialSurface* oNPolynomialSurfacePointer2 = (ON_PolynomialSurface*)BytePtrHC.New(64L);
      bool b = false;
      try
      {
        ON_PolynomialSurface* oNPolynomialSurfacePointer;
        if (oNPolynomialSurfacePointer2 != null)
        {
          oNPolynomialSurfacePointer = Native_MIROZO.ObjNS_PolynomialSurface_CreateDio(oNPolynomialSurfacePointer2, dim, num, u_order, v_order);
          b = true;
        }
        else
        {
          oNPolynomialSurfacePointer = (ON_PolynomialSurface*)0;
          b = true;
        }
        oNPolynomialSurfacePointer1 = oNPolynomialSurfacePointer;
      }
      finally
      {
        if (!b)
          BytePtrHC.Delete(oNPolynomialSurfacePointer2);
      }
      this.m_ptr = oNPolynomialSurfacePointer1;
      this.m_cptr = oNPolynomialSurfacePointer1;
    }

    /// <summary>
    /// Creates an owned, default-constructed native surface.
    /// </summary>
    public unsafe OnPolynomialSurface()
    {
      this.m_bDoDelete = true;
      ON_PolynomialSurface* oNPolynomialSurfacePointer1 = (ON_PolynomialSurface*)null;
      ON_PolynomialSurface* oNPolynomialSurfacePointer2 = (ON_PolynomialSurface*)BytePtrHC.New(64L);
      bool b = false;
      try
      {
        ON_PolynomialSurface* oNPolynomialSurfacePointer;
        if (oNPolynomialSurfacePointer2 != null)
        {
          oNPolynomialSurfacePointer = Native_MIROZO.ObjNS_PolynomialSurface_CreateDio(oNPolynomialSurfacePointer2);
          b = true;
        }
        else
        {
          oNPolynomialSurfacePointer = (ON_PolynomialSurface*)0;
          b = true;
        }
        oNPolynomialSurfacePointer1 = oNPolynomialSurfacePointer;
      }
      finally
      {
        if (!b)
          BytePtrHC.Delete((void*)oNPolynomialSurfacePointer2);
      }
      this.m_ptr = oNPolynomialSurfacePointer1;
      this.m_cptr = oNPolynomialSurfacePointer1;
    }

    /// <summary>
    /// Copies another surface into newly allocated owned memory. other must be an
    /// OnPolynomialSurface, and its read pointer is used, so read-only sources work.
    /// </summary>
    public unsafe OnPolynomialSurface(IOnPolynomialSurface other)
    {
      OnPolynomialSurface onPolynomialSurface = (OnPolynomialSurface)other;
      this.m_bDoDelete = true;
      ON_PolynomialSurface* oNPolynomialSurfacePointer1 = (ON_PolynomialSurface*)null;
      ON_PolynomialSurface* oNPolynomialSurfacePointer2 = onPolynomialSurface.m_cptr;
      ON_PolynomialSurface* oNPolynomialSurfacePointer3 = (ON_PolynomialSurface*)BytePtrHC.New(64L);
      bool b = false;
      try
      {
        ON_PolynomialSurface* oNPolynomialSurfacePointer;
        if (oNPolynomialSurfacePointer3 != null)
        {
          oNPolynomialSurfacePointer = Native_MIROZO.ObjNS_PolynomialSurface_TempConstructor(oNPolynomialSurfacePointer3, oNPolynomialSurfacePointer2);
          b = true;
        }
        else
        {
          oNPolynomialSurfacePointer = (ON_PolynomialSurface*)0;
          b = true;
        }
        oNPolynomialSurfacePointer1 = oNPolynomialSurfacePointer;
      }
      finally
      {
        if (!b)
          BytePtrHC.Delete((void*)oNPolynomialSurfacePointer3);
      }
      this.m_ptr = oNPolynomialSurfacePointer1;
      this.m_cptr = oNPolynomialSurfacePointer1;
    }

    /// <summary>
    /// Leaves both pointers null and the delete flag false, so nothing is wrapped until
    /// SetNativePointers supplies a pointer.
    /// </summary>
    protected unsafe OnPolynomialSurface(ValueType s)
    {
      this.m_ptr = (ON_PolynomialSurface*)null;
      this.m_cptr = (ON_PolynomialSurface*)null;
    }

    /// <summary>
    /// Builds a read-only, non-owning wrapper: m_ptr stays null, so writes throw and disposal frees
    /// nothing.
    /// </summary>
    internal unsafe OnPolynomialSurface(ON_PolynomialSurface* ptr, object owner)
    {
      this.m_cptr = ptr;
      this.m_ptr = (ON_PolynomialSurface*)null;
      this.m_bDoDelete = false;
      this.m_pOwnerObject = owner;
    }

    /// <summary>
    /// Builds a writable wrapper without an owner; handleDelete gives it ownership or not.
    /// </summary>
    internal unsafe OnPolynomialSurface(ON_PolynomialSurface* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete)
    {
      this.m_bDoDelete = handleDelete;
      this.m_ptr = ptr;
      this.m_cptr = ptr;
      this.m_pOwnerObject = (object)null;
    }

    internal unsafe OnPolynomialSurface(ON_PolynomialSurface* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner)
    {
      this.m_bDoDelete = handleDelete;
      this.m_ptr = ptr;
      this.m_cptr = ptr;
      this.m_pOwnerObject = owner;
    }

    /// <summary>
    /// Hands ownership away, so later disposal only clears the pointers.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      this.m_bDoDelete = false;
    }

    internal unsafe void SetPointers(ON_PolynomialSurface* cptr, ON_PolynomialSurface* ptr)
    {
      this.m_cptr = cptr;
      this.m_ptr = ptr;
    }

    protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on)
    {
      this.m_bDoDelete = on;
    }

    /// <summary>
    /// Succeeds only on a wrapper with no pointers and a non-zero ptr; bConstOnly true sets just
    /// m_cptr, which leaves the wrapper read-only.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
    {
      if (!(0 != (long)this.m_cptr) && !(0 != (long)this.m_ptr) && !(ptr == IntPtr.Zero))
      {
        this.m_cptr = (ON_PolynomialSurface*)ptr.ToPointer();
        if (!bConstOnly)
          this.m_ptr = (ON_PolynomialSurface*)ptr.ToPointer();
        return true;
      }
      return false;
    }

    protected void SetOwnerReference(object owner)
    {
      this.m_pOwnerObject = owner;
    }

    /// <summary>
    /// Exposes the read pointer, which is zero after disposal.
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
    /// Releases native memory only for an owning, writable wrapper outside shutdown. It zeroes all
    /// state afterwards so a later call does nothing.
    /// </summary>
    private unsafe void InternalDispose()
    {
      ON_PolynomialSurface* ptr;
      if ((ptr = this.m_ptr) != null && this.m_bDoDelete && !MIROZO_OpenNURBS.g_InShutDown)
      {
        Native_MIROZO.ObjNS_PolynomialSurface_Destructor(ptr);
        BytePtrHC.Delete((void*)ptr);
      }
      this.m_bDoDelete = false;
      this.m_ptr = (ON_PolynomialSurface*)0;
      this.m_cptr = (ON_PolynomialSurface*)0;
      GC.SuppressFinalize((object)this);
    }

    /// <summary>
    /// The same release steps without suppressing finalization, used by Dispose(false).
    /// </summary>
    private unsafe void InternalDisposeFinalize()
    {
      ON_PolynomialSurface* ptr;
      if ((ptr = this.m_ptr) != null && this.m_bDoDelete && !MIROZO_OpenNURBS.g_InShutDown)
      {
        Native_MIROZO.ObjNS_PolynomialSurface_Destructor(ptr);
        BytePtrHC.Delete((void*)ptr);
      }
      this.m_bDoDelete = false;
      this.m_ptr = (ON_PolynomialSurface*)0;
      this.m_cptr = (ON_PolynomialSurface*)0;
    }

    /// <summary>
    /// Zero gives null; isConst ignores doDelete.
    /// </summary>
    public static unsafe OnPolynomialSurface WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
        return (OnPolynomialSurface)null;
      if (isConst)
        return new OnPolynomialSurface((ON_PolynomialSurface*)ptr.ToPointer(), owner);
      else
        return new OnPolynomialSurface((ON_PolynomialSurface*)ptr.ToPointer(), doDelete, owner);
    }

    /// <summary>
    /// Same as the four-argument overload, with a null owner.
    /// </summary>
    public static unsafe OnPolynomialSurface WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return (OnPolynomialSurface)null;
      if (isConst)
        return new OnPolynomialSurface((ON_PolynomialSurface*)ptr.ToPointer(), (object)null);
      else
        return new OnPolynomialSurface((ON_PolynomialSurface*)ptr.ToPointer(), doDelete, (object)null);
    }

    /// <summary>
    /// A 4-byte int at offset 0; reads use m_cptr, and writes need m_ptr or throw ConstException.
    /// </summary>
    public unsafe int m_dim
    {
      get
      {
        return *(int*)this.m_cptr;
      }
      set
      {
        ON_PolynomialSurface* oNPolynomialSurfacePointer = this.m_ptr;
        if (0 == (long)oNPolynomialSurfacePointer)
          throw new ConstException("OnPolynomialSurface", "property_m_dim");
        *(int*)oNPolynomialSurfacePointer = value;
      }
    }

    /// <summary>
    /// An int at byte offset 4, with the same read-only rule as m_dim.
    /// </summary>
    public unsafe int m_is_rat
    {
      get
      {
        return *(int*)((byte*)this.m_cptr + 4);
      }
      set
      {
        ON_PolynomialSurface* oNPolynomialSurfacePointer = this.m_ptr;
        if (0 == (long)oNPolynomialSurfacePointer)
          throw new ConstException("OnPolynomialSurface", "property_m_is_rat");
        *(int*)((byte*)oNPolynomialSurfacePointer + 4) = value;
      }
    }

    /// <summary>
    /// Reads one of two ints starting at byte offset 8: index 0 reads offset 8, index 1 reads
    /// offset 12.
    /// </summary>
    public int get_m_order(int index1)
    {
      unsafe
      {
        // Casting to uint makes one comparison reject negatives as well: -1 becomes 4294967295,
        // which is greater than 1, so it throws IndexOutOfRangeException.
        if ((uint) index1 <= 1U)
          return *(int*) ((byte*) this.m_cptr + 8 + index1 * 4);
      }
      throw new IndexOutOfRangeException();
    }

    /// <summary>
    /// Checks writability before the index, so a read-only wrapper throws ConstException even for
    /// an invalid index.
    /// </summary>
    public void set_m_order(int index1, int arg)
    {
      unsafe
      {
        ON_PolynomialSurface* oNPolynomialSurfacePointer = this.m_ptr;
        if (0 == (long) oNPolynomialSurfacePointer)
          throw new ConstException("OnPolynomialSurface", "property_m_order");
        // Same unsigned range check as the getter: only 0 and 1 write, to offsets 8 and 12.
        if ((uint) index1 <= 1U)
        {
          *(int*) ((byte*) oNPolynomialSurfacePointer + 8 + index1 * 4) = arg;
          return;
        }
      }
      throw new IndexOutOfRangeException();
    }

    /// <summary>
    /// Interface view of the point array at byte offset 16, always returned read-only with this
    /// surface as its owner.
    /// </summary>
    unsafe IOn4dPointArray IOnPolynomialSurface.m_cv
    {
      get
      {
        return (IOn4dPointArray)new On4dPointArray((ON_4dPointArray*)((byte*)this.m_cptr + 16), (object)this);
      }
    }

    /// <summary>
    /// Wraps the embedded array at offset 16, read-only or writable to match this surface but never
    /// owning it. The setter copies value's elements into that array through a native assign call.
    /// </summary>
    public unsafe On4dPointArray m_cv
    {
      get
      {
        ON_PolynomialSurface* oNPolynomialSurfacePointer = this.m_ptr;
        if (0 == (long)oNPolynomialSurfacePointer)
          return new On4dPointArray((ON_4dPointArray*)((byte*)this.m_cptr + 16), (object)this);
        return new On4dPointArray((ON_4dPointArray*)((byte*)oNPolynomialSurfacePointer + 16), false, (object)this);
      }
      set
      {
        ON_PolynomialSurface* oNPolynomialSurfacePointer = this.m_ptr;
        if (0 == (long)oNPolynomialSurfacePointer)
          throw new ConstException("OnPolynomialSurface", "property_m_cv");
        Native_MIROZO.ObjNS_PolynomialCurve_CpArAssign((ON_4dPointArray*)((byte*)oNPolynomialSurfacePointer + 16), value.m_cptr);
      }
    }

    /// <summary>
    /// Interface indexer over the two intervals, always read-only; the offset is (index1 + 2) * 16,
    /// so index 0 gives 32 and index 1 gives 48.
    /// </summary>
    IOnInterval IOnPolynomialSurface.this[int index1]
    {
      get
      {
        unsafe
        {
          if ((uint) index1 <= 1U)
            return (IOnInterval) new OnInterval((ON_Interval*) ((byte*) this.m_cptr + (index1 + 2) * 16), (object) this);
        }
        throw new IndexOutOfRangeException();
      }
    }

    /// <summary>
    /// IndexerName gives this indexer the metadata name m_domain instead of the default Item.
    /// </summary>
    [System.Runtime.CompilerServices.IndexerName("m_domain")]
    public OnInterval this[int index1]
    {
      get
      {
        unsafe
        {
          // Only indices 0 and 1 pass; the returned interval is writable and non-owning when m_ptr
          // is set, and read-only otherwise.
          if ((uint) index1 <= 1U)
          {
            ON_PolynomialSurface* oNPolynomialSurfacePointer = this.m_ptr;
            if (0 == (long) oNPolynomialSurfacePointer)
              return new OnInterval((ON_Interval*) ((byte*) this.m_cptr + (index1 + 2) * 16), (object) this);
            return new OnInterval((ON_Interval*) ((byte*) oNPolynomialSurfacePointer + (index1 + 2) * 16), false, (object) this);
          }
        }
        throw new IndexOutOfRangeException();
      }
    }

    /// <summary>
    /// Re-initializes the existing native surface in place; rational becomes 1 or 0, and the result
    /// is true only when native code returns exactly 1.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Create(int dim, [MarshalAs(UnmanagedType.U1)] bool rational, int u_order, int v_order)
    {
      ON_PolynomialSurface* oNPolynomialSurfacePointer = this.m_ptr;
      if (0 == (long)oNPolynomialSurfacePointer)
        throw new ConstException("OnPolynomialSurface", "Create");
      int rational1;
      if (!rational)
        rational1 = 0;
      else
        rational1 = 1;
      return 1 == Native_MIROZO.ObjNS_PolynomialSurface_Create(oNPolynomialSurfacePointer, dim, rational1, u_order, v_order);
    }

    /// <summary>
    /// Calls the native Destroy in place; the pointers remain set and the block is freed later by
    /// disposal.
    /// </summary>
    public unsafe void Destroy()
    {
      ON_PolynomialSurface* oNPolynomialSurfacePointer = this.m_ptr;
      if (0 == (long)oNPolynomialSurfacePointer)
        throw new ConstException("OnPolynomialSurface", "Destroy");
      Native_MIROZO.ObjNS_PolynomialSurface_Destroy(oNPolynomialSurfacePointer);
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
    /// Runs the full release; a repeated call sees null pointers and frees nothing.
    /// </summary>
    public void Dispose()
    {
      this.Dispose(true);
      GC.SuppressFinalize((object)this);
    }
  }
}

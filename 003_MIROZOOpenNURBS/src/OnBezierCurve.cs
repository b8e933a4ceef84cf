/*
 * Wraps a native ON_BezierCurve in a managed class. Each method forwards to a PInvoke entry point,
 * passing the raw native pointer of this curve and of each argument wrapper. Two pointers are
 * kept: every reading call uses m_cptr and every writing call uses m_ptr. A wrapper whose m_ptr is
 * null is read-only, and its writing methods and property setters throw ConstException. The public
 * constructors create native memory and mark the wrapper as its owner, while the internal
 * constructors and WrapNativePointer adopt existing memory with the ownership the caller chooses.
 * Dispose frees the curve only when m_bDoDelete is set and the runtime is not shutting down, then
 * clears both pointers.
 */
using System;
using System.Runtime.InteropServices;
using MIROZO.OpenNURBS;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Each instance is one view onto one native curve, and several wrappers can share the same
  /// native object. Only a wrapper with a non-null m_ptr and m_bDoDelete set releases the curve.
  /// Argument wrappers are cast to their concrete classes such as On3dPointArray or OnXform, so
  /// passing another implementation of the interface throws InvalidCastException.
  /// </summary>
  public class  OnBezierCurve : IOnBezierCurve, IDisposable {
    /// <summary>
    /// Writable native pointer. It is null for a read-only view, after the protected constructor
    /// until SetNativePointers attaches memory, and after Dispose. Dispose and RealFinalize free
    /// the curve only through this pointer.
    /// </summary>
    internal unsafe ON_BezierCurve* m_ptr;
    /// <summary>
    /// Readable native pointer, used by every getter and const method. Wrappers built by the public
    /// constructors set it equal to m_ptr, and a read-only view sets only this one.
    /// </summary>
    internal unsafe ON_BezierCurve* m_cptr;
    /// <summary>
    /// Managed object that holds the memory this wrapper views. It is stored but never read in this
    /// class, and holding the reference keeps the owner reachable for as long as this wrapper is.
    /// </summary>
    internal object m_pOwnerObject;
    /// <summary>
    /// True when this wrapper must release the native curve on Dispose. ReleaseOwnership and the
    /// read-only constructor clear it, and Dispose clears it after the first call.
    /// </summary>
    internal bool m_bDoDelete;

    //////////////////////////////////////////////////////
    unsafe public OnBezierCurve(IOn4dPointArray arg1) {
      // Ownership is claimed before allocation, so the block obtained below is freed by Dispose
      // while this flag stays set.
      m_bDoDelete = true;
      // The cast and field read run before any native allocation. A null argument throws
      // NullReferenceException and a foreign IOn4dPointArray throws InvalidCastException, and in
      // both cases no block has been obtained yet.
      ON_4dPointArray* a = ((On4dPointArray)arg1).m_cptr;
      // Raw memory is obtained first and _ON_BezierCurve_NEW is then called on it. Dispose later
      // passes the same block to _ON_BezierCurve_DELETE and PInvoke.delete.
      ON_BezierCurve *m = (ON_BezierCurve*) PInvoke.@new(24u);
      try {
        // If no block was obtained, both pointers stay null. The result is a wrapper whose writing
        // methods throw ConstException and whose reads hand a null pointer to native code.
        if( null != m ) {
          // Both pointers take the returned address, not m, so whatever _ON_BezierCurve_NEW
          // returns becomes the curve this wrapper reads, writes and later frees.
          ON_BezierCurve* pRet = PInvoke._ON_BezierCurve_NEW(m, a);
          m_ptr = pRet;
          m_cptr = pRet;
        } else {
          m_ptr = null;
          m_cptr = null;
        }
      }
      finally {
        // This runs whether or not _ON_BezierCurve_NEW throws. If the call threw or returned null,
        // m_ptr is still null and the block is released here. On success m_ptr is set and the
        // block stays with the wrapper.
        if( null == m_ptr )
          PInvoke.delete( m );
      }
    }

    //////////////////////////////////////////////////////
    unsafe public OnBezierCurve(IOn3dPointArray arg1) {
      m_bDoDelete = true;
      // Same allocate-then-initialize sequence as the 4d constructor above. Only the point array
      // type handed to _ON_BezierCurve_NEW differs, and the cast again runs before allocation.
      ON_3dPointArray* a = ((On3dPointArray)arg1).m_cptr;
      ON_BezierCurve *m = (ON_BezierCurve*) PInvoke.@new(24u);
      try {
        if( null != m ) {
          ON_BezierCurve* pRet = PInvoke._ON_BezierCurve_NEW(m, a);
          m_ptr = pRet;
          m_cptr = pRet;
        } else {
          m_ptr = null;
          m_cptr = null;
        }
      }
      finally {
        // Releases the block only when no curve was attached, exactly as in the other
        // constructors.
        if( null == m_ptr )
          PInvoke.delete( m );
      }
    }

    //////////////////////////////////////////////////////
    unsafe public OnBezierCurve(IOn2dPointArray arg1) {
      m_bDoDelete = true;
      // The pointer type of a decides which _ON_BezierCurve_NEW overload the call below binds to.
      ON_2dPointArray* a = ((On2dPointArray)arg1).m_cptr;
      ON_BezierCurve *m = (ON_BezierCurve*) PInvoke.@new(24u);
      try {
        if( null != m ) {
          ON_BezierCurve* pRet = PInvoke._ON_BezierCurve_NEW(m, a);
          m_ptr = pRet;
          m_cptr = pRet;
        } else {
          m_ptr = null;
          m_cptr = null;
        }
      }
      finally {
        if( null == m_ptr )
          PInvoke.delete( m );
      }
    }

    //////////////////////////////////////////////////////
    unsafe public OnBezierCurve(IOnPolynomialCurve arg1) {
      m_bDoDelete = true;
      // Only the source's readable pointer is needed, so a read-only OnPolynomialCurve view can be
      // used as input.
      ON_PolynomialCurve* a = ((OnPolynomialCurve)arg1).m_cptr;
      ON_BezierCurve *m = (ON_BezierCurve*) PInvoke.@new(24u);
      try {
        if( null != m ) {
          ON_BezierCurve* pRet = PInvoke._ON_BezierCurve_NEW(m, a);
          m_ptr = pRet;
          m_cptr = pRet;
        } else {
          m_ptr = null;
          m_cptr = null;
        }
      }
      finally {
        if( null == m_ptr )
          PInvoke.delete( m );
      }
    }

    //////////////////////////////////////////////////////
    unsafe public OnBezierCurve(int dim, [MarshalAs(UnmanagedType.U1)] bool bIsRational, int order) {
      m_bDoDelete = true;
      // The native call takes the rational flag as an int, with true sent as 1 and false as 0. For
      // example, OnBezierCurve(3, true, 4) calls _ON_BezierCurve_NEW(m, 3, 1, 4).
      int a;
      if( bIsRational )
        a = 1; else
        a = 0;
      ON_BezierCurve *m = (ON_BezierCurve*) PInvoke.@new(24u);
      try {
        if( null != m ) {
          ON_BezierCurve* pRet = PInvoke._ON_BezierCurve_NEW(m, dim, a, order);
          m_ptr = pRet;
          m_cptr = pRet;
        } else {
          m_ptr = null;
          m_cptr = null;
        }
      }
      finally {
        // The block is kept only when the native call produced a curve; otherwise it is returned
        // here.
        if( null == m_ptr )
          PInvoke.delete( m );
      }
    }

    //////////////////////////////////////////////////////
    unsafe public OnBezierCurve() {
      m_bDoDelete = true;
      ON_BezierCurve *m = (ON_BezierCurve*) PInvoke.@new(24u);
      try {
        if( null != m ) {
          // Only the block is passed, so the dimension, rational flag and order start at whatever
          // _ON_BezierCurve_NEW sets.
          ON_BezierCurve* pRet = PInvoke._ON_BezierCurve_NEW(m);
          m_ptr = pRet;
          m_cptr = pRet;
        } else {
          m_ptr = null;
          m_cptr = null;
        }
      }
      finally {
        if( null == m_ptr )
          PInvoke.delete( m );
      }
    }

    //////////////////////////////////////////////////////
    unsafe public OnBezierCurve(IOnBezierCurve other) {
      // Copy constructor. The cast runs before any allocation, so a foreign IOnBezierCurve throws
      // InvalidCastException and a null one throws NullReferenceException on the next field read.
      OnBezierCurve a = (OnBezierCurve)other;
      m_bDoDelete = true;
      // The source is read through its readable pointer, so a read-only view can be copied. The
      // new wrapper always gets its own block and owns it, whether or not the source owned its
      // curve.
      ON_BezierCurve* b = a.m_cptr;
      ON_BezierCurve *m = (ON_BezierCurve*) PInvoke.@new(24u);
      try {
        if( null != m ) {
          ON_BezierCurve* pRet = PInvoke._ON_BezierCurve_NEW(m, b);
          m_ptr = pRet;
          m_cptr = pRet;
        } else {
          m_ptr = null;
          m_cptr = null;
        }
      }
      finally {
        if( null == m_ptr )
          PInvoke.delete( m );
      }
    }

    //////////////////////////////////////////////////////
    unsafe protected OnBezierCurve(System.ValueType s) {
      // Attaches no native curve and leaves m_bDoDelete false. This state, with both pointers
      // null, is the only one in which SetNativePointers accepts a pointer.
      m_ptr = null;
      m_cptr = null;
    }

    //////////////////////////////////////////////////////
    unsafe internal OnBezierCurve(ON_BezierCurve* ptr, object owner) {
      // Read-only view. m_ptr stays null, so every writing method and setter throws
      // ConstException. m_bDoDelete is false, so Dispose never frees this memory.
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      // Holding the owner keeps it reachable as long as this view exists.
      m_pOwnerObject = owner;
    }

    /////////////////////////////////////////////////////
    unsafe internal OnBezierCurve(ON_BezierCurve* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete) {
      // Writable wrapper over existing memory. With handleDelete true, Dispose passes the pointer
      // to _ON_BezierCurve_DELETE and PInvoke.delete, so the pointer must be one PInvoke.delete
      // can release.
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    /// <summary>
    /// Same as the constructor above but also keeps a reference to owner. WrapNativePointer uses
    /// this form for its writable wraps.
    /// </summary>
    unsafe internal OnBezierCurve(ON_BezierCurve* ptr, [MarshalAs(UnmanagedType.U1)] bool handleDelete, object owner) {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Clears only the flag. The pointers stay, so the wrapper keeps working, but Dispose will then
    /// just null them. Call this when another object takes over freeing the curve, or the curve
    /// would be freed twice.
    /// </summary>
    internal virtual void ReleaseOwnership() {
      m_bDoDelete = false;
      //Note that we do not kill the owning object.
      //That will be done automatically when the owner is
      //killed, and might cause double-delete behavior if.
      //done here.
    }

    /////////////////////////////////////////////////////
    unsafe internal void SetPointers(ON_BezierCurve* cptr, ON_BezierCurve* ptr) {
      // Replaces both pointers without changing m_bDoDelete and without freeing what they pointed
      // to before. Passing null for ptr with a non-null cptr turns the wrapper into a read-only
      // view.
      m_cptr = cptr;
      m_ptr = ptr;
    }

    /// <summary>
    /// Lets a derived class claim ownership after SetNativePointers, which never changes the flag.
    /// With the flag off, Dispose only clears the pointers.
    /// </summary>
    protected void SetDoDeleteFlag([MarshalAs(UnmanagedType.U1)] bool on) {
      m_bDoDelete= on;
    }

    /// <summary>
    /// Attaches a pointer only once. It returns false and changes nothing when either pointer is
    /// already set or ptr is IntPtr.Zero. With bConstOnly true only m_cptr is set, giving a
    /// read-only view. For example, on a wrapper from the protected constructor,
    /// SetNativePointers(p, false) returns true, and a second call with another pointer returns
    /// false.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly) {
      if( null == m_cptr && null == m_ptr && ptr != System.IntPtr.Zero) {
        m_cptr = (ON_BezierCurve*)ptr.ToPointer();
        if( !bConstOnly )
          m_ptr = (ON_BezierCurve*)ptr.ToPointer();
        return true;
      }
      return false;
    }
    /////////////////////////////////////////////////////
    protected void SetOwnerReference(object owner) {
      m_pOwnerObject= owner;
    }

    /// <summary>
    /// Exposes the readable pointer, so it is non-zero for read-only views too and IntPtr.Zero
    /// after Dispose. Wrapping it again with WrapNativePointer and isConst true gives a second view
    /// of the same curve. Wrapping it with doDelete true while this wrapper also owns the curve
    /// makes both wrappers free it.
    /// </summary>
    public unsafe System.IntPtr InternalPointer {
      get {
        System.IntPtr a = new System.IntPtr(m_cptr);
        return a;
      }
    } //Const

    /// <summary>
    /// Teardown for the non-disposing path of Dispose(bool). It performs the same steps as the
    /// disposing path but does not call GC.SuppressFinalize.
    /// </summary>
    private void RealFinalize() {
      unsafe {
        ON_BezierCurve *m = m_ptr;
        // Frees only through m_ptr and only with the flag set, so read-only views and released
        // wrappers never free. While PInvoke.g_InShutDown is set, the native calls are skipped and
        // the pointers are simply dropped.
        if( null != m && m_bDoDelete && !PInvoke.g_InShutDown ) {
          // _ON_BezierCurve_DELETE runs on the block before PInvoke.delete releases it. This
          // reverses the constructors' order of PInvoke.@new followed by _ON_BezierCurve_NEW.
          PInvoke._ON_BezierCurve_DELETE(m);
          PInvoke.delete(m);
        }
        // Resetting all three fields means a repeated call finds a null m_ptr and does nothing.
        m_bDoDelete = false;
        m_ptr = null;
        m_cptr = null;
      }
    }

    /////////////////////////////////////////////////////
    public static unsafe OnBezierCurve WrapNativePointer(
    System.IntPtr ptr,
    [MarshalAs(UnmanagedType.U1)] bool isConst,
    [MarshalAs(UnmanagedType.U1)] bool doDelete,
    object owner) {
      // A zero pointer yields null instead of a wrapper, so callers must check the result.
      if( ptr == System.IntPtr.Zero )
        return null;

      // A const wrap ignores doDelete: such a wrapper never frees the memory, but it keeps the
      // owner referenced.
      if( isConst )
        return new OnBezierCurve( (ON_BezierCurve*)ptr.ToPointer(), owner );

      // Writable wrap: both pointers are set. With doDelete true this wrapper frees the curve on
      // Dispose, so the caller must not free it as well.
      return new OnBezierCurve( (ON_BezierCurve*)ptr.ToPointer(), doDelete, owner );
    }

    /// <summary>
    /// Same rules as the overload above, but no owner is kept. For example, WrapNativePointer(p,
    /// true, true) still returns a read-only view that never frees p, because isConst is tested
    /// before doDelete.
    /// </summary>
    public static unsafe OnBezierCurve WrapNativePointer(
    System.IntPtr ptr,
    [MarshalAs(UnmanagedType.U1)] bool isConst,
    [MarshalAs(UnmanagedType.U1)] bool doDelete) {
      if( ptr == System.IntPtr.Zero )
        return null;

      if( isConst )
        return new OnBezierCurve( (ON_BezierCurve*)ptr.ToPointer(), null );

      return new OnBezierCurve( (ON_BezierCurve*)ptr.ToPointer(), doDelete, null );
    }

    //////////////////////////////////////////////////////
    // int m_dim
    // Dimension of CVs.
    public unsafe int m_dim {
      // The getter reads the int at the start of the native struct through m_cptr, so it works on
      // read-only views. The setter writes the same int through m_ptr and throws ConstException on
      // a read-only view.
      get { ON_BezierCurve* m = m_cptr; return *(int*) m; }
      // The setter is a raw store and no native function runs. CV storage and the other fields are
      // not adjusted to the new value, whereas Create and ChangeDimension go through native calls.
      set { ON_BezierCurve* m = m_ptr; if(null == m) throw new ConstException("OnBezierCurve", "property_m_dim"); *(int*) m = value; }
    }

    //////////////////////////////////////////////////////
    // int m_is_rat
    // True if CVs are rational.
    public unsafe int m_is_rat {
      // Same pattern, at byte offset 4. IsRational reads the flag through a native call instead.
      get { ON_BezierCurve* m = m_cptr; return *(int*)((byte*) m + 4); }
      set { ON_BezierCurve* m = m_ptr; if(null == m) throw new ConstException("OnBezierCurve", "property_m_is_rat"); *(int*)((byte*) m + 4) = value; }
    }

    //////////////////////////////////////////////////////
    // int m_order
    // Order = degree+1.
    public unsafe int m_order {
      // Byte offset 8. Writing it directly resizes nothing, whereas IncreaseDegree goes through
      // native code.
      get { ON_BezierCurve* m = m_cptr; return *(int*)((byte*) m + 8); }
      set { ON_BezierCurve* m = m_ptr; if(null == m) throw new ConstException("OnBezierCurve", "property_m_order"); *(int*)((byte*) m + 8) = value; }
    }

    //////////////////////////////////////////////////////
    // int m_cv_stride
    public unsafe int m_cv_stride {
      // Byte offset 12. The SetWeight comment indexes CVs as cv[cv_index*cv_stride+dim], so this
      // is the step between consecutive CVs. With stride 4 and dim 3, the weight of CV 2 sits at
      // cv[2*4+3] = cv[11].
      get { ON_BezierCurve* m = m_cptr; return *(int*)((byte*) m + 12); }
      set { ON_BezierCurve* m = m_ptr; if(null == m) throw new ConstException("OnBezierCurve", "property_m_cv_stride"); *(int*)((byte*) m + 12) = value; }
    }

    //////////////////////////////////////////////////////
    // int m_cv_capacity
    // If > 0, the length of the cv array. In this case,
    // if cv != NULL, then it must point to at least m_cv_capacity
    // doubles.
    public unsafe int m_cv_capacity {
      // Read and written at byte offset 20. No property here touches the bytes between offsets 16
      // and 20.
      get { ON_BezierCurve* m = m_cptr; return *(int*)((byte*) m + 20); }
      set { ON_BezierCurve* m = m_ptr; if(null == m) throw new ConstException("OnBezierCurve", "property_m_cv_capacity"); *(int*)((byte*) m + 20) = value; }
    }

    //////////////////////////////////////////////////////
    // bool IsValid() const;
    //   Returns:
    //       true if Cv count and degree are >=0 and double CVs are valid.
    //CALLS: ON_BezierCurve::IsValid
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool IsValid() {
      // Reading methods copy m_cptr into a local and pass it without a null check, so a wrapper
      // with no curve hands a null pointer to the native call.
      ON_BezierCurve* m_cptr_local = m_cptr;
      return PInvoke._ON_BezierCurve_IsValid(m_cptr_local);
    } //Const

    //CALLS: ON_BezierCurve::Dump
    public unsafe void Dump(ref OnTextLog  arg1) {
      ON_BezierCurve* m_cptr_local = m_cptr;
      // The log is passed through its m_ptr field while the curve goes through m_cptr.
      ON_TextLog* a = arg1.m_ptr;
      PInvoke._ON_BezierCurve_Dump(m_cptr_local,  a);
    } //Const

    // int Dimension( void ) const;
    //   Returns dimension of the curve
    //CALLS: ON_BezierCurve::Dimension
    public unsafe int Dimension() {
      ON_BezierCurve* m_cptr_local = m_cptr;
      return PInvoke._ON_BezierCurve_Dimension(m_cptr_local);
    } //Const

    // bool Create( int, bool, int );
    //   Set dimension, rationality, and order of curve.
    //   Returns:
    //       true if successful.
    //CALLS: ON_BezierCurve::Create
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Create(int dim, [MarshalAs(UnmanagedType.U1)] bool bIsRational, int order) {
      // Writing methods take m_ptr and, on a read-only view, throw ConstException naming the
      // method before any native call. Nothing is changed when that happens.
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "Create");
      }
      // As in the constructor, true is sent as 1 and false as 0. For example, Create(2, false, 3)
      // calls _ON_BezierCurve_Create(m_ptr, 2, 0, 3).
      int a;
      if( bIsRational )
        a = 1; else
        a = 0;
      return PInvoke._ON_BezierCurve_Create(m_ptr_local, dim, a, order);
    }

    //CALLS: ON_BezierCurve::Destroy
    public unsafe void Destroy() {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "Destroy");
      }
      // Only the native call runs. The wrapper keeps both pointers and m_bDoDelete, so Dispose
      // still calls _ON_BezierCurve_DELETE and PInvoke.delete on the same block afterwards.
      PInvoke._ON_BezierCurve_Destroy(m_ptr_local);
    }

    //CALLS: ON_BezierCurve::EmergencyDestroy
    public unsafe void EmergencyDestroy() {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "EmergencyDestroy");
      }
      // Like Destroy, this leaves the managed pointers and the ownership flag unchanged.
      PInvoke._ON_BezierCurve_EmergencyDestroy(m_ptr_local);
    }

    // bool Loft( ON_3dPointArray )
    //                 - create a Bezier curve that is an interpolating Bezier
    //                 curve whose m_cv[i] = points[i].
    //CALLS: ON_BezierCurve::Loft
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Loft(IOn3dPointArray  points) {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "Loft");
      }
      // The points are read through the array's readable pointer. A null argument throws
      // NullReferenceException here, after the ConstException check has passed.
      ON_3dPointArray* b = ((On3dPointArray)points).m_cptr;
      return PInvoke._ON_BezierCurve_Loft(m_ptr_local,  b);
    }

    //CALLS: ON_BezierCurve::GetBoundingBox
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool GetBoundingBox(ref OnBoundingBox  bbox) {
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_BoundingBox* a = bbox.m_ptr;
      // Passes 0 for bGrowBox, so GetBoundingBox(ref box) sends the same arguments as
      // GetBoundingBox(ref box, 0). The result is written into bbox's native object, and the ref
      // is never reassigned.
      return PInvoke._ON_BezierCurve_GetBoundingBox(m_cptr_local,  a, 0);
    } //Const

    //CALLS: ON_BezierCurve::GetBoundingBox
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool GetBoundingBox(ref OnBoundingBox  bbox, int bGrowBox) {
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_BoundingBox* a = bbox.m_ptr;
      // bGrowBox is forwarded as an int unchanged, and the managed side gives no value special
      // treatment.
      return PInvoke._ON_BezierCurve_GetBoundingBox(m_cptr_local,  a, bGrowBox);
    } //Const

    //CALLS: ON_BezierCurve::GetTightBoundingBox
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool GetTightBoundingBox(ref OnBoundingBox  tight_bbox) {
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_BoundingBox* a = tight_bbox.m_ptr;
      // No transform is given, so the last argument is a null pointer.
      return PInvoke._ON_BezierCurve_GetTightBoundingBox(m_cptr_local,  a, 0, null);
    } //Const

    //CALLS: ON_BezierCurve::GetTightBoundingBox
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool GetTightBoundingBox(ref OnBoundingBox  tight_bbox, int bGrowBox) {
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_BoundingBox* a = tight_bbox.m_ptr;
      return PInvoke._ON_BezierCurve_GetTightBoundingBox(m_cptr_local,  a, bGrowBox, null);
    } //Const

    //CALLS: ON_BezierCurve::GetTightBoundingBox
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool GetTightBoundingBox(ref OnBoundingBox  tight_bbox, int bGrowBox, IOnXform  xform) {
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_Xform* b;
      OnXform c;
      ON_BoundingBox* a = tight_bbox.m_ptr;
      c = (OnXform)xform;
      b = null;
      // A null xform is allowed here and becomes a null native pointer, which is the same call the
      // shorter overloads make.
      if( null != c ) {
        b = c.m_cptr;
      }
      return PInvoke._ON_BezierCurve_GetTightBoundingBox(m_cptr_local,  a, bGrowBox,  b);
    } //Const

    // virtual geometry interface
    // bool Transform( ON_Xform );
    //CALLS: ON_BezierCurve::Transform
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Transform(IOnXform  xform) {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "Transform");
      }
      // Unlike GetTightBoundingBox, xform is not mapped from null. A null argument throws
      // NullReferenceException on .m_cptr, after the ConstException check and before the native
      // call.
      ON_Xform* b = ((OnXform)xform).m_cptr;
      return PInvoke._ON_BezierCurve_Transform(m_ptr_local,  b);
    }

    //CALLS: ON_BezierCurve::Morph
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Morph(IOnSpaceMorph  morph) {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "Morph");
      }
      // As with Transform, the morph must be a non-null OnSpaceMorph, or the cast or field read
      // throws.
      ON_SpaceMorph* b = ((OnSpaceMorph)morph).m_cptr;
      return PInvoke._ON_BezierCurve_Morph(m_ptr_local,  b);
    }

    //CALLS: ON_BezierCurve::Rotate
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Rotate(double rotation_angle,
                     IOn3dVector  rotation_axis,
                     IOn3dPoint  rotation_center) {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "Rotate");
      }
      ON_3dPoint* c;
      ON_3dVector* b = ((On3dVector)rotation_axis).m_cptr;
      // The axis wrapper provides its pointer through m_cptr and the center wrapper through
      // constPointer. A null axis or center throws before the native call.
      c = ((On3dPoint)rotation_center).constPointer;
      return PInvoke._ON_BezierCurve_Rotate(m_ptr_local, rotation_angle,  b,  c);
    }

    //CALLS: ON_BezierCurve::Rotate
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Rotate(double sin_angle, double cos_angle,
                     IOn3dVector  rotation_axis,
                     IOn3dPoint  rotation_center) {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "Rotate");
      }
      ON_3dPoint* c;
      ON_3dVector* b = ((On3dVector)rotation_axis).m_cptr;
      c = ((On3dPoint)rotation_center).constPointer;
      // The angle is given as its sine and cosine. Both go to the native overload as given, and
      // the managed side does not check that they describe one angle. For a quarter turn, pass sin
      // 1 and cos 0.
      return PInvoke._ON_BezierCurve_Rotate(m_ptr_local, sin_angle, cos_angle,  b,  c);
    }

    //CALLS: ON_BezierCurve::Translate
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Translate(IOn3dVector  translation_vector) {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "Translate");
      }
      // The vector is read through its readable pointer, so a read-only On3dVector view works as
      // input.
      ON_3dVector* b = ((On3dVector)translation_vector).m_cptr;
      return PInvoke._ON_BezierCurve_Translate(m_ptr_local,  b);
    }

    //CALLS: ON_BezierCurve::Scale
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Scale(double scale_factor) {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "Scale");
      }
      // scale_factor passes straight through, and no value, 0 included, is rejected on the managed
      // side.
      return PInvoke._ON_BezierCurve_Scale(m_ptr_local, scale_factor);
    }

    // reverse curve direction
    //CALLS: ON_BezierCurve::Reverse
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Reverse() {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "Reverse");
      }
      return PInvoke._ON_BezierCurve_Reverse(m_ptr_local);
    }

    //CALLS: ON_BezierCurve::EvPoint
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool EvPoint(double t, ref On3dPoint  point) {
      ON_BezierCurve* m_cptr_local = m_cptr;
      // The curve is read through m_cptr, but the point goes through its m_ptr field, so the
      // result lands in the caller's existing On3dPoint. The ref keyword does not replace that
      // object.
      ON_3dPoint* a = point.m_ptr;
      return PInvoke._ON_BezierCurve_EvPoint(m_cptr_local, t,  a);
    } //Const

    //CALLS: ON_BezierCurve::Ev1Der
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Ev1Der(double t, ref On3dPoint  point, ref On3dVector  first_derivative) {
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_3dVector* b;
      ON_3dPoint* a = point.m_ptr;
      b = first_derivative.m_ptr;
      // The point and the first derivative are filled in place through the two wrappers' m_ptr
      // fields.
      return PInvoke._ON_BezierCurve_Ev1Der(m_cptr_local, t,  a,  b);
    } //Const

    //CALLS: ON_BezierCurve::Ev2Der
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Ev2Der(double t, ref On3dPoint  point,
                     ref On3dVector  first_derivative,
                     ref On3dVector  second_derivative) {
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_3dVector* a;
      ON_3dVector* b;
      // The letters run backwards, with c the point, b the first derivative and a the second. The
      // call passes c, b, a, which matches the parameter order.
      ON_3dPoint* c = point.m_ptr;
      b = first_derivative.m_ptr;
      a = second_derivative.m_ptr;
      return PInvoke._ON_BezierCurve_Ev2Der(m_cptr_local, t,  c,  b,  a);
    } //Const

    //CALLS: ON_BezierCurve::EvTangent
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool EvTangent(double t, ref On3dPoint  point, ref On3dVector  tangent) {
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_3dVector* b;
      ON_3dPoint* a = point.m_ptr;
      b = tangent.m_ptr;
      return PInvoke._ON_BezierCurve_EvTangent(m_cptr_local, t,  a,  b);
    } //Const

    //CALLS: ON_BezierCurve::EvCurvature
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool EvCurvature(double t, ref On3dPoint  point, ref On3dVector  tangent, ref On3dVector  kappa) {
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_3dVector* a;
      ON_3dVector* b;
      // Same lettering: c is the point, b the tangent and a the curvature vector, passed in
      // parameter order.
      ON_3dPoint* c = point.m_ptr;
      b = tangent.m_ptr;
      a = kappa.m_ptr;
      return PInvoke._ON_BezierCurve_EvCurvature(m_cptr_local, t,  c,  b,  a);
    } //Const

    //CALLS: ON_BezierCurve::GetNurbForm
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool GetNurbForm(ref OnNurbsCurve  nurbs_curve) {
      ON_BezierCurve* m_cptr_local = m_cptr;
      // The NURBS curve is filled through its m_ptr field, and this Bezier curve is only read.
      ON_NurbsCurve* a = nurbs_curve.m_ptr;
      return PInvoke._ON_BezierCurve_GetNurbForm(m_cptr_local,  a);
    } //Const

    // bool IsRational() const; // Returns true if m_is_rat != 0
    //CALLS: ON_BezierCurve::IsRational
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool IsRational() {
      ON_BezierCurve* m_cptr_local = m_cptr;
      // A native counterpart to reading m_is_rat. By the comment above, any non-zero value counts,
      // so m_is_rat == 2 also reports true.
      return PInvoke._ON_BezierCurve_IsRational(m_cptr_local);
    } //Const

    // int CVSize( void ) const; // cv size = dim + IsRational()
    //CALLS: ON_BezierCurve::CVSize
    public unsafe int CVSize() {
      ON_BezierCurve* m_cptr_local = m_cptr;
      // By the comment above, the result is dim plus 1 when rational: a rational 3-dimensional
      // curve gives 4 and a non-rational one gives 3.
      return PInvoke._ON_BezierCurve_CVSize(m_cptr_local);
    } //Const

    // int CVCount( void ) const; // cv count
    //CALLS: ON_BezierCurve::CVCount
    public unsafe int CVCount() {
      ON_BezierCurve* m_cptr_local = m_cptr;
      return PInvoke._ON_BezierCurve_CVCount(m_cptr_local);
    } //Const

    //CALLS: ON_BezierCurve::Order
    public unsafe int Order() {
      ON_BezierCurve* m_cptr_local = m_cptr;
      return PInvoke._ON_BezierCurve_Order(m_cptr_local);
    } //Const

    //CALLS: ON_BezierCurve::Degree
    public unsafe int Degree() {
      ON_BezierCurve* m_cptr_local = m_cptr;
      // By the m_order comment, Degree() equals Order() minus 1, so an order-4 curve reports
      // degree 3.
      return PInvoke._ON_BezierCurve_Degree(m_cptr_local);
    } //Const

    //CALLS: ON_BezierCurve::CVStyle
    public unsafe OnEnumerations.point_style CVStyle() {
      ON_BezierCurve* m_cptr_local = m_cptr;
      // The native int is cast straight to OnEnumerations.point_style with no range check. A value
      // outside the enum is returned as that raw number.
      return (OnEnumerations.point_style)PInvoke._ON_BezierCurve_CVStyle(m_cptr_local);
    } //Const

    // double Weight( int ) const;
    //CALLS: ON_BezierCurve::Weight
    public unsafe double Weight(int cv_index) {
      ON_BezierCurve* m_cptr_local = m_cptr;
      // cv_index is forwarded unchecked, and the native call decides what an out-of-range index
      // returns.
      return PInvoke._ON_BezierCurve_Weight(m_cptr_local, cv_index);
    } //Const

    // bool SetWeight( int, double );
    //   Sets ON_BezierCurve::cv[cv_index*cv_stride+dim].
    //   Returns:
    //       false if cv_index is out of range or curve is not
    //       rational.
    //CALLS: ON_BezierCurve::SetWeight
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool SetWeight(int cv_index, double weight) {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "SetWeight");
      }
      // Applying the rule above: on a rational curve with dim 3 and stride 4, SetWeight(1, 0.5)
      // targets cv[1*4+3] = cv[7].
      return PInvoke._ON_BezierCurve_SetWeight(m_ptr_local, cv_index, weight);
    }

    //CALLS: ON_BezierCurve::SetCV
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool SetCV(int cv_index, IOn4dPoint  point) {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "SetCV");
      }
      // This 4d overload reads the point through m_cptr, while the 3d overload below uses
      // constPointer. The argument's pointer type selects the PInvoke overload.
      ON_4dPoint* b = ((On4dPoint)point).m_cptr;
      return PInvoke._ON_BezierCurve_SetCV(m_ptr_local, cv_index,  b);
    }

    //CALLS: ON_BezierCurve::SetCV
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool SetCV(int cv_index, IOn3dPoint  point) {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "SetCV");
      }
      ON_3dPoint* b = ((On3dPoint)point).constPointer;
      return PInvoke._ON_BezierCurve_SetCV(m_ptr_local, cv_index,  b);
    }

    // bool GetCV( int, ON_4dPoint& ) const;
    //CALLS: ON_BezierCurve::GetCV
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool GetCV(int cv_index, ref On4dPoint  point) {
      ON_BezierCurve* m_cptr_local = m_cptr;
      // Output goes into the caller's point through its m_ptr. The 4d and 3d overloads differ only
      // in the pointer type, which selects the native overload.
      ON_4dPoint* a = point.m_ptr;
      return PInvoke._ON_BezierCurve_GetCV(m_cptr_local, cv_index,  a);
    } //Const

    //CALLS: ON_BezierCurve::GetCV
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool GetCV(int cv_index, ref On3dPoint  point) {
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_3dPoint* a = point.m_ptr;
      return PInvoke._ON_BezierCurve_GetCV(m_cptr_local, cv_index,  a);
    } //Const

    // bool ZeroCVs();
    //CALLS: ON_BezierCurve::ZeroCVs
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool ZeroCVs() {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "ZeroCVs");
      }
      // Acts on the native CV data. The managed fields and ownership flag are not touched.
      return PInvoke._ON_BezierCurve_ZeroCVs(m_ptr_local);
    }

    //CALLS: ON_BezierCurve::MakeRational
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool MakeRational() {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "MakeRational");
      }
      // Changes rationality through native code rather than by writing m_is_rat, whose setter is a
      // plain memory store.
      return PInvoke._ON_BezierCurve_MakeRational(m_ptr_local);
    }

    // bool MakeNonRational();
    //CALLS: ON_BezierCurve::MakeNonRational
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool MakeNonRational() {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "MakeNonRational");
      }
      return PInvoke._ON_BezierCurve_MakeNonRational(m_ptr_local);
    }

    // bool IncreaseDegree( int desired_degree );
    //CALLS: ON_BezierCurve::IncreaseDegree
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool IncreaseDegree(int desired_degree) {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "IncreaseDegree");
      }
      // desired_degree is forwarded unchanged. A value at or below the current Degree() is left to
      // the native call to handle.
      return PInvoke._ON_BezierCurve_IncreaseDegree(m_ptr_local, desired_degree);
    }

    // bool ChangeDimension( int desired_dimension);
    //CALLS: ON_BezierCurve::ChangeDimension
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool ChangeDimension(int desired_dimension) {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "ChangeDimension");
      }
      return PInvoke._ON_BezierCurve_ChangeDimension(m_ptr_local, desired_dimension);
    }

    // bool ReserveCVCapacity( int );
    //CALLS: ON_BezierCurve::ReserveCVCapacity
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool ReserveCVCapacity(int desired_cv_capacity) {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "ReserveCVCapacity");
      }
      // After the call, m_cv_capacity reads back whatever the native code stored at offset 20.
      return PInvoke._ON_BezierCurve_ReserveCVCapacity(m_ptr_local, desired_cv_capacity);
    }

    // virtual bool Trim(const ON_Interval&);
    //CALLS: ON_BezierCurve::Trim
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Trim(IOnInterval  interval) {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "Trim");
      }
      // The interval is required: a null interval throws NullReferenceException on .m_cptr before
      // the native call. This differs from the optional domains of IntersectCurve, which are
      // mapped to null pointers.
      ON_Interval* b = ((OnInterval)interval).m_cptr;
      return PInvoke._ON_BezierCurve_Trim(m_ptr_local,  b);
    }

    // no side effect version of SplitAt
    //CALLS: ON_BezierCurve::Split
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Split(double t, ref OnBezierCurve  left_side, ref OnBezierCurve  right_side) {
      // This curve is read through m_cptr, so a read-only view can be split. Both outputs go
      // through their m_ptr fields, so a read-only output wrapper hands a null pointer to the
      // call.
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_BezierCurve* a;
      ON_BezierCurve* b = left_side.m_ptr;
      a = right_side.m_ptr;
      return PInvoke._ON_BezierCurve_Split(m_cptr_local, t,  b,  a);
    } //Const

    // Bezier Curve Specific
    //CALLS: ON_BezierCurve::ControlPolygonLength
    public unsafe double ControlPolygonLength() {
      ON_BezierCurve* m_cptr_local = m_cptr;
      return PInvoke._ON_BezierCurve_ControlPolygonLength(m_cptr_local);
    } //Const

    //CALLS: ON_BezierCurve::Reparameterize
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Reparameterize(double c) {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "Reparameterize");
      }
      // Reparametrize below calls the same native function. The two differ only in the method name
      // reported by ConstException.
      return PInvoke._ON_BezierCurve_Reparameterize(m_ptr_local, c);
    }

    // alias for reparameterize
    //CALLS: ON_BezierCurve::Reparameterize
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool Reparametrize(double c) {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "Reparametrize");
      }
      return PInvoke._ON_BezierCurve_Reparameterize(m_ptr_local, c);
    }

    //CALLS: ON_BezierCurve::ScaleConrolPoints
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool ScaleConrolPoints(int i, double w) {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "ScaleConrolPoints");
      }
      return PInvoke._ON_BezierCurve_ScaleConrolPoints(m_ptr_local, i, w);
    }

    //CALLS: ON_BezierCurve::ChangeWeights
    [return: MarshalAs(UnmanagedType.U1)]
    public unsafe bool ChangeWeights(int i0, double w0, int i1, double w1) {
      ON_BezierCurve* m_ptr_local = m_ptr;
      if( null == m_ptr_local ) {
        throw new ConstException("OnBezierCurve", "ChangeWeights");
      }
      // Forwards two index/weight pairs in the order i0, w0, i1, w1 without managed-side checks.
      return PInvoke._ON_BezierCurve_ChangeWeights(m_ptr_local, i0, w0, i1, w1);
    }

    // int IntersectSelf(
    //      ON_SimpleArray<ON_X_EVENT>& x,
    //      double intersection_tolerance=0.0
    //      ) const;
    //CALLS: ON_BezierCurve::IntersectSelf
    public unsafe int IntersectSelf(ref ArrayOnX_EVENT  x) {
      ON_BezierCurve* m_cptr_local = m_cptr;
      NativeXEventArray* a = x.m_ptr;
      // Passes 0.0 as the tolerance, so IntersectSelf(ref x) and IntersectSelf(ref x, 0.0) make
      // the same native call. Events go into x's native array through its m_ptr.
      return PInvoke._ON_BezierCurve_IntersectSelf1(m_cptr_local,  a, 0.0);
    } //Const

    //CALLS: ON_BezierCurve::IntersectSelf
    public unsafe int IntersectSelf(ref ArrayOnX_EVENT  x, double intersection_tolerance) {
      ON_BezierCurve* m_cptr_local = m_cptr;
      NativeXEventArray* a = x.m_ptr;
      return PInvoke._ON_BezierCurve_IntersectSelf1(m_cptr_local,  a, intersection_tolerance);
    } //Const

    // int IntersectCurve(
    //   const ON_BezierCurve*,
    //        ON_SimpleArray<ON_X_EVENT>&,
    //   double intersection_tolerance = ON_INTERSECTION_TOLERANCE,
    //   double overlap_tolerance  = 0.0,
    //   const ON_Interval* = 0,
    //   const ON_Interval* = 0
    // ) const;
    //
    // Arguments:
    //   bezierB  - [in] determine intersections of this curve with "this"
    //   ON_SimpleArray<ON_X_EVENT>
    //            - [out] array is emptied with Empty() and then
    //              curve/curve intersection events are appended to x[].
    //
    //   intersection_tolerance
    //            - [in] If intersection_tolerance > 0.0, then minimum
    //              distance between intersection events must be at least
    //              intersection_tolerance.
    //
    //   overlap_tolerance
    //            - [in] If overlap_tolerance > 0.0, then a line of intersection
    //              is included if the length of the overlapping pieces
    //              is at least overlap_tolerance. (Currently not supported)
    //
    //         bezierA_domain, bezierB_domain
    //            - [in] Restrict the bezier curves to these
    //              intervals during intersection calculations.
    //
    // Returns:
    //   Number of intersection events added to x[].  If the curves
    //   overlap along a curve segment, the number of added intersection
    //   events might be reported as zero.
    //CALLS: ON_BezierCurve::IntersectCurve
    public unsafe int IntersectCurve(IOnBezierCurve  bezierB, ref ArrayOnX_EVENT  x) {
      // The shorter overloads pass 0.0 for intersection_tolerance, not the native default named
      // above. By the comment above, a value that is not greater than 0.0 imposes no minimum
      // spacing between events.
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_BezierCurve* b;
      OnBezierCurve c;
      NativeXEventArray* a = x.m_ptr;
      c = (OnBezierCurve)bezierB;
      b = null;
      // A null bezierB becomes a null native pointer instead of throwing, and the same applies to
      // the optional domains in the longer overloads.
      if( null != c ) {
        b = c.m_cptr;
      }
      ON_Interval* d;
      ON_Interval* e;
      // No domain restriction in this overload: both interval pointers are null.
      d = null;
      e = null;
      return PInvoke._ON_BezierCurve_IntersectCurve(
        m_cptr_local,
        b,
        a,
        0.0,
        0.0,
        d,
        e
        );
    } //Const

    //CALLS: ON_BezierCurve::IntersectCurve
    public unsafe int IntersectCurve(
          IOnBezierCurve  bezierB, ref ArrayOnX_EVENT  x,
                    double intersection_tolerance
          ) {
      // The tolerance is forwarded, and the overlap tolerance stays 0.0.
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_BezierCurve* b;
      OnBezierCurve c;
      NativeXEventArray* a = x.m_ptr;
      c = (OnBezierCurve)bezierB;
      b = null;
      if( null != c ) {
        b = c.m_cptr;
      }
      ON_Interval* d;
      ON_Interval* e;
      d = null;
      e = null;
      return PInvoke._ON_BezierCurve_IntersectCurve(
        m_cptr_local,
        b,
        a,
        intersection_tolerance,
        0.0,
        d,
        e
        );
    } //Const

    //CALLS: ON_BezierCurve::IntersectCurve
    public unsafe int IntersectCurve(
          IOnBezierCurve  bezierB, ref ArrayOnX_EVENT  x,
                    double intersection_tolerance,
                    double overlap_tolerance) {
      // Both tolerances are forwarded. The two domain pointers stay null.
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_BezierCurve* b;
      OnBezierCurve c;
      NativeXEventArray* a = x.m_ptr;
      c = (OnBezierCurve)bezierB;
      b = null;
      if( null != c ) {
        b = c.m_cptr;
      }
      ON_Interval* d;
      ON_Interval* e;
      d = null;
      e = null;
      return PInvoke._ON_BezierCurve_IntersectCurve(
        m_cptr_local,
        b,
        a,
        intersection_tolerance,
        overlap_tolerance,
        d,
        e
        );
    } //Const

    //CALLS: ON_BezierCurve::IntersectCurve
    public unsafe int IntersectCurve(
          IOnBezierCurve  bezierB, ref ArrayOnX_EVENT  x,
                    double intersection_tolerance,
                    double overlap_tolerance,
          IOnInterval  bezierA_domain) {
      // Only the first domain, which restricts this curve, can be given here. The other curve's
      // domain pointer stays null.
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_BezierCurve* b;
      ON_Interval* c;
      OnInterval d;
      OnBezierCurve e;
      NativeXEventArray* a = x.m_ptr;
      e = (OnBezierCurve)bezierB;
      b = null;
      if( null != e ) {
        b = e.m_cptr;
      }
      d = (OnInterval)bezierA_domain;
      c = null;
      if(null != d) {
        c = d.m_cptr;
      }
      ON_Interval* f;
      f = null;
      return PInvoke._ON_BezierCurve_IntersectCurve(
        m_cptr_local,
        b,
        a,
        intersection_tolerance,
        overlap_tolerance,
        c,
        f
        );
    } //Const

    //CALLS: ON_BezierCurve::IntersectCurve
    public unsafe int IntersectCurve(
          IOnBezierCurve  bezierB, ref ArrayOnX_EVENT  x,
                    double intersection_tolerance,
                    double overlap_tolerance,
          IOnInterval  bezierA_domain,
          IOnInterval  bezierB_domain) {
      // Each optional argument is checked separately. c carries bezierA_domain and d carries
      // bezierB_domain, passed in that order.
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_BezierCurve* b;
      ON_Interval* c;
      ON_Interval* d;
      OnInterval e;
      OnInterval f;
      OnBezierCurve g;
      NativeXEventArray* a = x.m_ptr;
      g = (OnBezierCurve)bezierB;
      b = null;
      if( null != g ) {
        b = g.m_cptr;
      }
      f = (OnInterval)bezierA_domain;
      c = null;
      if(null != f) {
        c = f.m_cptr;
      }
      e = (OnInterval)bezierB_domain;
      d = null;
      if(null != e) {
        d = e.m_cptr;
      }
      return PInvoke._ON_BezierCurve_IntersectCurve(
        m_cptr_local,
        b,
        a,
        intersection_tolerance,
        overlap_tolerance,
        c,
        d
        );
    } //Const

    // int IntersectSurface(
    //      const ON_BezierSurface*,
    //      ON_SimpleArray<ON_CX_EVENT>&,
    //      double intersection_tolerance = ON_INTERSECTION_TOLERANCE,
    //      double overlap_tolerance  = 0.0
    //      const ON_Interval* = 0
    //      ) const;
    //CALLS: ON_BezierCurve::IntersectSurface
    public unsafe int IntersectSurface(
          IOnBezierSurface  bezsrfB, ref ArrayOnX_EVENT  x) {
      // The native call takes three interval pointers: this curve's domain, then the surface's u
      // and v domains. This overload passes null for all three and 0.0 for both tolerances.
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_BezierSurface* b;
      OnBezierSurface c;
      NativeXEventArray* a = x.m_ptr;
      c = (OnBezierSurface)bezsrfB;
      b = null;
      if( null != c ) {
        b = c.m_cptr;
      }
      ON_Interval* d;
      d = null;
      return PInvoke._ON_BezierCurve_IntersectSurface1(
        m_cptr_local,
        b,
        a,
        0.0,
        0.0,
        d,
        null,
        null
        );
    } //Const

    //CALLS: ON_BezierCurve::IntersectSurface
    public unsafe int IntersectSurface(
          IOnBezierSurface  bezsrfB, ref ArrayOnX_EVENT  x,
                    double intersection_tolerance
          ) {
      // Only the intersection tolerance is forwarded. The overlap tolerance stays 0.0 and all
      // three domains stay null.
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_BezierSurface* b;
      OnBezierSurface c;
      NativeXEventArray* a = x.m_ptr;
      c = (OnBezierSurface)bezsrfB;
      b = null;
      if( null != c ) {
        b = c.m_cptr;
      }
      ON_Interval* d;
      d = null;
      return PInvoke._ON_BezierCurve_IntersectSurface1(
        m_cptr_local,
        b,
        a,
        intersection_tolerance,
        0.0,
        d,
        null,
        null
        );
    } //Const

    //CALLS: ON_BezierCurve::IntersectSurface
    public unsafe int IntersectSurface(
          IOnBezierSurface  bezsrfB, ref ArrayOnX_EVENT  x,
                    double intersection_tolerance,
                    double overlap_tolerance
          ) {
      // Both tolerances are forwarded. All three domain pointers stay null.
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_BezierSurface* b;
      OnBezierSurface c;
      NativeXEventArray* a = x.m_ptr;
      c = (OnBezierSurface)bezsrfB;
      b = null;
      if( null != c ) {
        b = c.m_cptr;
      }
      ON_Interval* d;
      d = null;
      return PInvoke._ON_BezierCurve_IntersectSurface1(
        m_cptr_local,
        b,
        a,
        intersection_tolerance,
        overlap_tolerance,
        d,
        null,
        null
        );
    } //Const

    //CALLS: ON_BezierCurve::IntersectSurface
    public unsafe int IntersectSurface(
          IOnBezierSurface  bezsrfB, ref ArrayOnX_EVENT  x,
                    double intersection_tolerance,
                    double overlap_tolerance,
          IOnInterval  bezierA_domain) {
      // Only this curve's domain is set. The surface's u and v domain pointers stay null.
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_BezierSurface* b;
      ON_Interval* c;
      OnInterval d;
      OnBezierSurface e;
      NativeXEventArray* a = x.m_ptr;
      e = (OnBezierSurface)bezsrfB;
      b = null;
      if( null != e ) {
        b = e.m_cptr;
      }
      d = (OnInterval)bezierA_domain;
      c = null;
      if(null != d) {
        c = d.m_cptr;
      }
      return PInvoke._ON_BezierCurve_IntersectSurface1(
        m_cptr_local,
        b,
        a,
        intersection_tolerance,
        overlap_tolerance,
        c,
        null,
        null
        );
    } //Const

    //CALLS: ON_BezierCurve::IntersectSurface
    public unsafe int IntersectSurface(
          IOnBezierSurface  bezsrfB, ref ArrayOnX_EVENT  x,
                    double intersection_tolerance,
                    double overlap_tolerance,
          IOnInterval  bezierA_domain,
          IOnInterval  bezsrfB_udomain) {
      // The v domain stays null. bezierA_domain and bezsrfB_udomain go in the sixth and seventh
      // argument positions.
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_BezierSurface* b;
      ON_Interval* c;
      ON_Interval* d;
      OnInterval e;
      OnInterval f;
      OnBezierSurface g;
      NativeXEventArray* a = x.m_ptr;
      g = (OnBezierSurface)bezsrfB;
      b = null;
      if( null != g ) {
        b = g.m_cptr;
      }
      f = (OnInterval)bezierA_domain;
      c = null;
      if(null != f) {
        c = f.m_cptr;
      }
      e = (OnInterval)bezsrfB_udomain;
      d = null;
      if(null != e) {
        d = e.m_cptr;
      }
      return PInvoke._ON_BezierCurve_IntersectSurface1(
        m_cptr_local,
        b,
        a,
        intersection_tolerance,
        overlap_tolerance,
        c,
        d,
        null
        );
    } //Const

    //CALLS: ON_BezierCurve::IntersectSurface
    public unsafe int IntersectSurface(
          IOnBezierSurface  bezsrfB, ref ArrayOnX_EVENT  x,
                    double intersection_tolerance,
                    double overlap_tolerance,
          IOnInterval  bezierA_domain,
          IOnInterval  bezsrfB_udomain,
          IOnInterval  bezsrfB_vdomain) {
      // The letters are assigned in reverse: e holds bezierA_domain, d the u domain and c the v
      // domain. They are passed as e, d, c, which keeps the curve domain first.
      ON_BezierCurve* m_cptr_local = m_cptr;
      ON_BezierSurface* b;
      ON_Interval* c;
      ON_Interval* d;
      ON_Interval* e;
      OnInterval f;
      OnInterval g;
      OnInterval h;
      OnBezierSurface i;
      NativeXEventArray* a = x.m_ptr;
      i = (OnBezierSurface)bezsrfB;
      b = null;
      if( null != i ) {
        b = i.m_cptr;
      }
      h = (OnInterval)bezierA_domain;
      e = null;
      if(null != h) {
        e = h.m_cptr;
      }
      g = (OnInterval)bezsrfB_udomain;
      d = null;
      if(null != g) {
        d = g.m_cptr;
      }
      f = (OnInterval)bezsrfB_vdomain;
      c = null;
      if(null != f) {
        c = f.m_cptr;
      }
      return PInvoke._ON_BezierCurve_IntersectSurface1(
        m_cptr_local,
        b,
        a,
        intersection_tolerance,
        overlap_tolerance,
        e,
        d,
        c
        );
    } //Const

    ///////////////////////////////////////////////////////
    protected virtual void Dispose([MarshalAs(UnmanagedType.U1)] bool a) {
      // The disposing path repeats RealFinalize's steps inline and also suppresses finalization.
      // The other path delegates to RealFinalize.
      if(a) {
        unsafe {
          ON_BezierCurve *m = m_ptr;
          // Same rule as RealFinalize: only an owning writable wrapper frees, and nothing is freed
          // during shutdown.
          if( null != m && m_bDoDelete && !PInvoke.g_InShutDown ) {
            PInvoke._ON_BezierCurve_DELETE(m);
            PInvoke.delete(m);
          }
          m_bDoDelete = false;
          m_ptr = null;
          m_cptr = null;
          GC.SuppressFinalize(this);
        }
      } else {
        RealFinalize();
      }
    }
    /// <summary>
    /// After the first call both pointers are null and the flag is false, so further calls do
    /// nothing. The wrapper's writing methods then throw ConstException, and its reading methods
    /// pass null pointers to native code.
    /// </summary>
    public void Dispose() {
      Dispose(true);
      GC.SuppressFinalize(this);
    }

    public unsafe OnBoundingBox BoundingBox()
    {
      // Returns a new OnBoundingBox filled by native code, rather than writing into a caller's box
      // as GetBoundingBox does. The result does not report whether the call succeeded.
      OnBoundingBox rc = new OnBoundingBox();
      PInvoke.ON_BezierCurve_BoundingBox(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe OnInterval Domain()
    {
      // Domain uses the same new-object pattern for the parameter interval.
      OnInterval rc = new OnInterval();
      PInvoke.ON_BezierCurve_Domain(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe On3dPoint PointAt(double t)
    {
      // Unlike EvPoint, this returns a new point on each call and no bool. Use EvPoint to learn
      // whether evaluation succeeded.
      On3dPoint rc = new On3dPoint();
      PInvoke.ON_BezierCurve_PointAt(m_cptr, t, rc.m_ptr);
      return rc;
    }

    public unsafe On3dVector DerivativeAt(double t)
    {
      // Same pattern as PointAt, with the vector filled through rc.m_ptr.
      On3dVector rc = new On3dVector();
      PInvoke.ON_BezierCurve_DerivativeAt(m_cptr, t, rc.m_ptr);
      return rc;
    }

    public unsafe On3dVector TangentAt(double t)
    {
      // TangentAt and CurvatureAt below also return a new vector on each call and report no
      // success.
      On3dVector rc = new On3dVector();
      PInvoke.ON_BezierCurve_TangentAt(m_cptr, t, rc.m_ptr);
      return rc;
    }

    public unsafe On3dVector CurvatureAt(double t)
    {
      On3dVector rc = new On3dVector();
      PInvoke.ON_BezierCurve_CurvatureAt(m_cptr, t, rc.m_ptr);
      return rc;
    }

    public unsafe bool GetClosestPoint(IOn3dPoint P, ref double t)
    {
      // A null P becomes a null native pointer. t is passed by reference, so the native call can
      // write the parameter it finds straight into the caller's variable.
      return PInvoke.ON_BezierCurve_GetClosestPoint(m_cptr, P == null ? null : ((On3dPoint)P).constPointer, ref t);
    }

    public unsafe bool GetClosestPoint(IOn3dPoint P, ref double t, double maximum_distance)
    {
      // maximum_distance is forwarded without a managed-side range check.
      return PInvoke.ON_BezierCurve_GetClosestPoint(m_cptr, P == null ? null : ((On3dPoint)P).constPointer, ref t, maximum_distance);
    }

    public unsafe bool GetClosestPoint(IOn3dPoint P, ref double t, double maximum_distance, IOnInterval sub_domain)
    {
      // sub_domain may be null, in which case a null interval pointer is sent.
      return PInvoke.ON_BezierCurve_GetClosestPoint(m_cptr, P == null ? null : ((On3dPoint)P).constPointer, ref t, maximum_distance, sub_domain == null ? null : ((OnInterval)sub_domain).m_cptr);
    }

    public unsafe bool GetLocalClosestPoint(IOn3dPoint P, double seed_parameter, ref double t)
    {
      // seed_parameter goes by value and t by reference, so only t can change in the caller.
      return PInvoke.ON_BezierCurve_GetLocalClosestPoint(m_cptr, P == null ? null : ((On3dPoint)P).constPointer, seed_parameter, ref t);
    }

    public unsafe bool GetLocalClosestPoint(IOn3dPoint P, double seed_parameter, ref double t, IOnInterval sub_domain)
    {
      // Adds an optional sub_domain, mapped from null to a null pointer.
      return PInvoke.ON_BezierCurve_GetLocalClosestPoint(m_cptr, P == null ? null : ((On3dPoint)P).constPointer, seed_parameter, ref t, sub_domain == null ? null : ((OnInterval)sub_domain).m_cptr);
    }

    public unsafe bool GetLocalCurveIntersection(IOnBezierCurve other_bezcrv, double this_seed_t, double other_seed_t, ref double this_t, ref double other_t)
    {
      // this_t and other_t are both passed by reference and can receive results, while the seeds
      // go by value. A null other_bezcrv sends a null pointer.
      return PInvoke.ON_BezierCurve_GetLocalCurveIntersection(m_cptr, other_bezcrv == null ? null : ((OnBezierCurve)other_bezcrv).m_cptr, this_seed_t, other_seed_t, ref this_t, ref other_t);
    }

    public unsafe bool GetLocalCurveIntersection(IOnBezierCurve other_bezcrv, double this_seed_t, double other_seed_t, ref double this_t, ref double other_t, IOnInterval this_domain)
    {
      // Adds an optional domain for this curve, mapped from null to a null pointer in the same
      // way.
      return PInvoke.ON_BezierCurve_GetLocalCurveIntersection(m_cptr, other_bezcrv == null ? null : ((OnBezierCurve)other_bezcrv).m_cptr, this_seed_t, other_seed_t, ref this_t, ref other_t, this_domain == null ? null : ((OnInterval)this_domain).m_cptr);
    }

    public unsafe bool GetLocalCurveIntersection(IOnBezierCurve other_bezcrv, double this_seed_t, double other_seed_t, ref double this_t, ref double other_t, IOnInterval this_domain, IOnInterval other_domain)
    {
      // Both curves' domains are optional, and each is mapped from null to a null pointer
      // separately.
      return PInvoke.ON_BezierCurve_GetLocalCurveIntersection(m_cptr, other_bezcrv == null ? null : ((OnBezierCurve)other_bezcrv).m_cptr, this_seed_t, other_seed_t, ref this_t, ref other_t, this_domain == null ? null : ((OnInterval)this_domain).m_cptr, other_domain == null ? null : ((OnInterval)other_domain).m_cptr);
    }

    public unsafe bool GetLocalSurfaceIntersection(IOnBezierSurface bezsrf, double seed_t, double seed_u, double seed_v, ref double t, ref double u, ref double v)
    {
      // The three seeds go by value and t, u, v by reference. A null surface sends a null pointer.
      return PInvoke.ON_BezierCurve_GetLocalSurfaceIntersection(m_cptr, bezsrf == null ? null : ((OnBezierSurface)bezsrf).m_cptr, seed_t, seed_u, seed_v, ref t, ref u, ref v);
    }

    public unsafe bool GetLocalSurfaceIntersection(IOnBezierSurface bezsrf, double seed_t, double seed_u, double seed_v, ref double t, ref double u, ref double v, IOnInterval tdomain)
    {
      // Adds an optional domain for this curve's parameter t.
      return PInvoke.ON_BezierCurve_GetLocalSurfaceIntersection(m_cptr, bezsrf == null ? null : ((OnBezierSurface)bezsrf).m_cptr, seed_t, seed_u, seed_v, ref t, ref u, ref v, tdomain == null ? null : ((OnInterval)tdomain).m_cptr);
    }

    public unsafe bool GetLocalSurfaceIntersection(IOnBezierSurface bezsrf, double seed_t, double seed_u, double seed_v, ref double t, ref double u, ref double v, IOnInterval tdomain, IOnInterval udomain)
    {
      // Adds an optional u domain for the surface. Each interval is mapped from null
      // independently.
      return PInvoke.ON_BezierCurve_GetLocalSurfaceIntersection(m_cptr, bezsrf == null ? null : ((OnBezierSurface)bezsrf).m_cptr, seed_t, seed_u, seed_v, ref t, ref u, ref v, tdomain == null ? null : ((OnInterval)tdomain).m_cptr, udomain == null ? null : ((OnInterval)udomain).m_cptr);
    }

    public unsafe bool GetLocalSurfaceIntersection(IOnBezierSurface bezsrf, double seed_t, double seed_u, double seed_v, ref double t, ref double u, ref double v, IOnInterval tdomain, IOnInterval udomain, IOnInterval vdomain)
    {
      // Adds an optional v domain. All three intervals are mapped from null independently and
      // passed in the order t, u, v.
      return PInvoke.ON_BezierCurve_GetLocalSurfaceIntersection(m_cptr, bezsrf == null ? null : ((OnBezierSurface)bezsrf).m_cptr, seed_t, seed_u, seed_v, ref t, ref u, ref v, tdomain == null ? null : ((OnInterval)tdomain).m_cptr, udomain == null ? null : ((OnInterval)udomain).m_cptr, vdomain == null ? null : ((OnInterval)vdomain).m_cptr);
    }
  }
}

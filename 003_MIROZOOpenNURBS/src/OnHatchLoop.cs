/*
 * Wraps a native hatch loop so managed code can create, copy, query, change and serialize it
 * through Module1 calls. Each wrapper holds two native pointers: m_cptr for reads and m_ptr for
 * changes. A null m_ptr marks a read-only view and makes every mutator throw ConstException.
 * m_bDoDelete decides whether releasing the wrapper runs the native destructor and frees the
 * memory, and m_pOwnerObject keeps the object that really owns the native loop reachable while
 * this wrapper lives. Every release path clears both pointers, so a later release does nothing.
 */
namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Used for managing hatch boundary loops.
  /// </summary>
  public class OnHatchLoop : IOnHatchLoop, System.IDisposable
  {
    /// <summary>
    /// Null in read-only wrappers; Read, SetCurve and SetType check it before touching the loop.
    /// </summary>
    internal unsafe ON_HatchLoop* m_ptr; // pointer to non-const object
    internal unsafe ON_HatchLoop* m_cptr; // pointer to const object
    internal object m_pOwnerObject;
    /// <summary>
    /// True only when this wrapper must destroy and free the native loop; release clears it.
    /// </summary>
    internal bool m_bDoDelete;

    /// <summary>
    /// The constructor, using an ON_Curve pointer as argument.
    /// </summary>
    public unsafe OnHatchLoop( OnCurve pCurve2d)
    {
      // Hands the curve to the loop: the curve wrapper stops deleting its native curve and records
      // this loop as its owner, so the curve is not freed separately while the loop may still use
      // it.
      ON_Curve* native_pCurve2d = pCurve2d.m_ptr;
      pCurve2d.m_bDoDelete = false;
      pCurve2d.m_pOwnerObject = this;
      m_bDoDelete = true;
      ON_HatchLoop* tmpM_ptr;
      ON_HatchLoop* raw_ptr = (ON_HatchLoop*)Module1.@new(8);
      bool success = false;
      // If ON_HatchLoop_New throws, success stays false and the finally block frees the raw
      // storage. When allocation returns null, both pointers end up null and mutators throw
      // ConstException.
      try
      {
        if( null!=raw_ptr )
        {
          // Passes 0 as the loop type.
          tmpM_ptr = Module1.ON_HatchLoop_New(raw_ptr, native_pCurve2d, 0);
        } else {
          tmpM_ptr = null;
        }
        success = true;
      }
      finally
      {
          if( !success )
            Module1.delete( raw_ptr );
      }
      m_ptr = tmpM_ptr;
      m_cptr = tmpM_ptr;
    }

    /// <summary>
    /// The constructor, using an ON_Curve pointer and loop type as arguments.
    /// </summary>
    public unsafe OnHatchLoop( OnCurve pCurve2d, IOnHatchLoop.eLoopType type)
    {
      ON_Curve* native_pCurve2d = pCurve2d.m_ptr;
      pCurve2d.m_bDoDelete = false;
      pCurve2d.m_pOwnerObject = this;
      m_bDoDelete = true;
      ON_HatchLoop* tmpM_ptr;
      ON_HatchLoop* raw_ptr = (ON_HatchLoop*)Module1.@new(8);
      bool success = false;
      try
      {
        if( null!=raw_ptr )
        {
          // Converts the managed enum through int, so both enums must use the same numeric values.
          tmpM_ptr = Module1.ON_HatchLoop_New(raw_ptr, native_pCurve2d, (ON_HatchLoop.eLoopType)((int)type));
        } else {
          tmpM_ptr = null;
        }
        success = true;
      }
      finally
      {
          if( !success )
            Module1.delete( raw_ptr );
      }
      m_ptr = tmpM_ptr;
      m_cptr = tmpM_ptr;
    }

    /// <summary>
    /// The default constructor.
    /// </summary>
    public unsafe OnHatchLoop()
    {
      m_bDoDelete = true;
      ON_HatchLoop* tmpM_ptr;
      ON_HatchLoop* raw_ptr = (ON_HatchLoop*)Module1.@new(8);
      bool success = false;
      try
      {
        if( null!=raw_ptr )
        {
          tmpM_ptr = Module1.ON_HatchLoop_New(raw_ptr);
        } else {
          tmpM_ptr = null;
        }
        success = true;
      }
      finally
      {
          if( !success )
            Module1.delete( raw_ptr );
      }
      m_ptr = tmpM_ptr;
      m_cptr = tmpM_ptr;
    }

    /// <summary>
    /// Copy constructor.
    /// </summary>
    public unsafe OnHatchLoop(IOnHatchLoop other)
    {
      // other must be an OnHatchLoop or the cast throws. The copy is built from its read pointer,
      // so a read-only source also works, and this wrapper owns the new native loop.
      OnHatchLoop native_other = (OnHatchLoop)other;
      m_bDoDelete = true;
      ON_HatchLoop* tmpM_ptr;
      ON_HatchLoop* native_other_ptr = native_other.m_cptr;
      ON_HatchLoop* raw_ptr = (ON_HatchLoop*)Module1.@new(8);
      bool success = false;
      try
      {
        if( null!=raw_ptr )
        {
          tmpM_ptr = Module1.ON_HatchLoop_New(raw_ptr, native_other_ptr);
        } else {
          tmpM_ptr = null;
        }
        success = true;
      }
      finally
      {
          if( !success )
            Module1.delete( raw_ptr );
      }
      m_ptr = tmpM_ptr;
      m_cptr = tmpM_ptr;
    }

    /// <summary>
    /// Leaves both pointers null so a derived type can attach one later through SetNativePointers.
    /// </summary>
    protected unsafe OnHatchLoop(System.ValueType s)
    {
        m_ptr = null;
        m_cptr = null;
    }

    /// <summary>
    /// Read-only, non-owning view: m_ptr stays null so mutators throw, and holding owner keeps the
    /// real owner reachable while this view exists.
    /// </summary>
    internal unsafe OnHatchLoop(ON_HatchLoop* ptr, object owner)
    {
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Writable view; handleDelete alone decides whether release frees the native loop.
    /// </summary>
    internal unsafe OnHatchLoop(ON_HatchLoop* ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal unsafe OnHatchLoop(ON_HatchLoop* ptr, bool handleDelete, object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }

  #region AUTO-GEN InternalsSection
  internal 
  unsafe void SetPointers(ON_HatchLoop* cptr, ON_HatchLoop* ptr)
  {
    m_cptr = cptr;
    m_ptr = ptr;
  }

  protected 
  void SetDoDeleteFlag(bool on)
  {
    m_bDoDelete = on;
  }

  protected 
  unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly)
  {
    // Binds only an empty wrapper to a nonzero pointer, so an already bound wrapper is never
    // rebound. With bConstOnly set, m_ptr stays null and the wrapper is read-only.
    if( null==m_cptr && null==m_ptr && System.IntPtr.Zero!=ptr)
    {
      m_cptr = (ON_HatchLoop*)ptr.ToPointer();
      if( !bConstOnly )
        m_ptr = (ON_HatchLoop*)ptr.ToPointer();
      return true;
    }
    return false;
  }

  protected 
  void SetOwnerReference(object owner)
  {
    this.m_pOwnerObject = owner;
  }

    public unsafe nint InternalPointer
    {
      get 
      {
        // Exposes m_cptr, which is set for both read-only and writable wrappers.
        nint ret_val = new System.IntPtr( (void*)this.m_cptr );
        return ret_val;
      }
    }
  #endregion /* InternalsSection */

  #region AUTO-GEN MgdReleaseNativeSection
  unsafe void ReleaseNativePointer()
  {
    ON_HatchLoop* this_ptr = m_ptr;
    // Only a writable, owning wrapper destroys the native loop. Read-only wrappers have a null
    // m_ptr and skip this step, and nothing is deleted while Module1.g_InShutDown is set.
    if( null != this_ptr && m_bDoDelete && !Module1.g_InShutDown )
    {
      Module1.ON_HatchLoop_Dtor(this_ptr);
      Module1.delete(this_ptr);
    }
    // Clearing these fields makes a second release a no-op.
    m_bDoDelete = false;
    m_ptr = null;
    m_cptr = null;
  }
  #endregion /* MgdReleaseNativeSection */
  private unsafe void ReleaseNativePointerAndSuppressFinalize()
  {
    ON_HatchLoop* this_ptr = m_ptr;
    if( null != this_ptr && m_bDoDelete && !Module1.g_InShutDown )
    {
      Module1.ON_HatchLoop_Dtor(this_ptr);
      Module1.delete(this_ptr);
    }
    m_bDoDelete = false;
    m_ptr = null;
    m_cptr = null;
    System.GC.SuppressFinalize(this);
  }

      public static unsafe OnHatchLoop WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
      {
        if( System.IntPtr.Zero==ptr ) return null;
        // Read-only wrappers ignore doDelete and never free the pointer.
        if( isConst )
          return new OnHatchLoop((ON_HatchLoop*)ptr.ToPointer(), owner);
        return new OnHatchLoop((ON_HatchLoop*)ptr.ToPointer(), doDelete, owner);
      }

      public static unsafe OnHatchLoop WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
      {
        if( System.IntPtr.Zero==ptr ) return null;
        if( isConst )
          return new OnHatchLoop((ON_HatchLoop*)ptr.ToPointer(), null);
        return new OnHatchLoop((ON_HatchLoop*)ptr.ToPointer(), doDelete, null);
      }

    /// <summary>
    /// Creates a new OnHatchLoop holding a copy of arg1.
    /// </summary>
    public static unsafe OnHatchLoop FromIOnHatchLoop ( IOnHatchLoop arg1)
    {
      // Null input gives null. Otherwise the native loop is copied and the returned wrapper owns
      // the copy, unlike WrapNativePointer, which shares the given pointer.
      if (arg1 == null) return null;
      OnHatchLoop native_arg1 = (OnHatchLoop)arg1;
      ON_HatchLoop* native_arg1_ptr = native_arg1.m_cptr;
      ON_HatchLoop* tmpthis;
      ON_HatchLoop* raw_ptr = (ON_HatchLoop*)Module1.@new(8);
      bool success = false;
      try
      {
        if( null!=raw_ptr )
        {
          tmpthis = Module1.ON_HatchLoop_New(raw_ptr, native_arg1_ptr);
        } else {
          tmpthis = null;
        }
        success = true;
      }
      finally
      {
          if( !success )
            Module1.delete( raw_ptr );
      }
      return new OnHatchLoop(tmpthis, true);
    }
  #region AUTO-GEN PublicSection

    public unsafe bool IsValid()
    {
      // The native call returns an integer, and only 1 counts as valid; a null log means no
      // messages are written.
      return Module1.ON_HatchLoop_IsValid(this.m_cptr, null)== 1;
    }

    public unsafe bool IsValid(OnTextLog text_log)
    {
      ON_TextLog* native_text_log = null;
      if (text_log != null) native_text_log = text_log.m_ptr;
      return Module1.ON_HatchLoop_IsValid(this.m_cptr, native_text_log)== 1;
    }

    public unsafe void Dump(ref OnTextLog arg1)
    {
      Module1.ON_HatchLoop_Dump(this.m_cptr, arg1.m_ptr);
    }

    public unsafe bool Write(ref OnBinaryArchive arg1)
    {
      ON_BinaryArchive* native_arg1 = arg1.m_ptr;
      return Module1.ON_HatchLoop_Write(this.m_cptr, native_arg1)== 1;
    }

    public unsafe bool Read(ref OnBinaryArchive arg1)
    {
      // Reading overwrites the loop, so a read-only wrapper throws ConstException.
      ON_HatchLoop* ptr = this.m_ptr;
      if( 0==(nint)ptr )
      {
        throw new ConstException("OnHatchLoop", "Read");
      }
      ON_BinaryArchive* native_arg1 = arg1.m_ptr;
      return Module1.ON_HatchLoop_Read(ptr, native_arg1)== 1;
    }

    public unsafe IOnCurve Curve()
    {
      ON_Curve* wrapperRet = Module1.ON_HatchLoop_Curve(this.m_cptr);
      if( 0==(nint)wrapperRet ) return null;
      // The returned curve wrapper never deletes the native curve and keeps this loop reachable as
      // its owner.
      return new OnCurve(wrapperRet, this);
    }

    public unsafe bool SetCurve(IOnCurve curve)
    {
      ON_HatchLoop* ptr = this.m_ptr;
      if( 0==(nint)ptr )
      {
        throw new ConstException("OnHatchLoop", "SetCurve");
      }
      // Passes the curve's read pointer and leaves the curve wrapper's ownership flags unchanged.
      ON_Curve* native_curve = ((OnCurve)curve).m_cptr;
      return Module1.ON_HatchLoop_SetCurve(ptr, native_curve);
    }

    public unsafe IOnHatchLoop.eLoopType Type()
    {
      return (IOnHatchLoop.eLoopType)Module1.ON_HatchLoop_Type(this.m_cptr);
    }

    public unsafe void SetType(IOnHatchLoop.eLoopType type)
    {
      ON_HatchLoop* ptr = this.m_ptr;
      if( 0==(nint)ptr )
      {
        throw new ConstException("OnHatchLoop", "SetType");
      }
      Module1.ON_HatchLoop_SetType(ptr, (ON_HatchLoop.eLoopType)((int)type));
    }
  #endregion /* PublicSection */

  #region AUTO-GEN DisposeSection
    protected virtual 
    void Dispose(bool a_disposing)
    {
      // The disposing path also suppresses finalization; the other path only releases the native
      // pointer.
      if( a_disposing )
      {
          ReleaseNativePointerAndSuppressFinalize();
      }
      else
      {
          ReleaseNativePointer();
      }
    }
    public void Dispose()
    {
      Dispose(true);
      System.GC.SuppressFinalize(this);
    }
  #endregion /* DisposeSection */
  }
}

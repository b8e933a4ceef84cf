using System;
namespace MIROZO.OpenNURBS
{
/// <summary>
/// On3dmNotes
/// </summary>
public unsafe class On3dmNotes : IOn3dmNotes, IDisposable
{
  /// <summary>
  /// Setters, Default and Read go through this pointer and throw ConstException when it is null, so
  /// a wrapper with only m_cptr set is read-only.
  /// </summary>
  internal ON_3dmNotes* m_ptr;        // non const pointer(can be null)
  /// <summary>
  /// Getters, IsValid, Write, Dump and InternalPointer read through this pointer; it is cleared to
  /// null once the wrapper has been disposed.
  /// </summary>
  internal ON_3dmNotes* m_cptr;       // ALWAYS a valid const pointer
  /// <summary>
  /// Holding the owner keeps the containing wrapper reachable, so the native memory this points
  /// into is not released while this wrapper is still in use.
  /// </summary>
  internal object m_pOwnerObject;     // Keep a reference to owner object around

  /// <summary>
  /// HANDLE DELETES!
  /// </summary>
  internal bool m_bDoDelete;

  /// <summary>
  /// New unmanaged instance with HANDLE DELETES!
  /// </summary>
  public On3dmNotes()
  {
    m_bDoDelete = true;
    ON_3dmNotes* pTemp;
    // The 28 bytes cover the native object read here: a string at offset 0, then ints at 4, 8, 12,
    // 16, 20 and 24, the last ending at byte 28.
    void * p = TMethodsMarshal.@new( 28 );
    try {
        // The marshal cast constructs the native object inside the block from
        // TMethodsMarshal.@new; if it throws, the block is freed before rethrowing so nothing
        // leaks.
        if ( p != null ) { pTemp = TMethodsMarshal.dyna_MarshalCast__ON_3dmNotes_ptr( p ); }
        else             { pTemp    = null;                                                 }
    } catch {
        TMethodsMarshal.delete(p);
        throw;
    };
    // If the allocation returned null, both pointers stay null, and every later member access
    // dereferences null.
    m_ptr = pTemp;
    m_cptr = pTemp; // m_cptr = a copy of m_ptr
  }

  /// <param name="other">Other Pointer.</param>
  public On3dmNotes(IOn3dmNotes other)
  {
    // The cast throws InvalidCastException when other is some other IOn3dmNotes implementation,
    // and a null other fails at the p.m_cptr read.
    On3dmNotes p = (On3dmNotes)other;
    m_bDoDelete = true;
    ON_3dmNotes* pTemp, pOther = p.m_cptr;
    {
        // Copy-constructs a separate native object from other's const pointer, so this wrapper
        // owns and deletes its copy and other stays independent.
        void * p2 = TMethodsMarshal.@new( 28 );
        try {
            if ( p2 != null ) { pTemp = TMethodsMarshal.dyna_MarshalCast__ON_3dmNotes_ptr( p2, pOther ); }
            else              { pTemp    = null;                                                        }
        } catch {
            TMethodsMarshal.delete(p2);
            throw;
        }
    }
    m_ptr = pTemp;
    m_cptr = pTemp; // m_cptr = a copy of m_ptr
  }

  /// <summary>
  /// Do not use!
  /// </summary>
  protected On3dmNotes(ValueType s)
  {
    // Both pointers are null and no delete flag is set, so a derived class has to supply the
    // native object through SetNativePointers.
    m_ptr = null;
    m_cptr = null;
  }

  /// <summary>
  /// Initializes a new instance of the <see cref="On3dmNotes"/> class.
  /// </summary>
  /// <param name="ptr">The PTR.</param>
  /// <param name="owner">The owner.</param>
  internal On3dmNotes(ON_3dmNotes* ptr, object owner)
  {
    // Called by functions as a return type of this class
    m_cptr = ptr;
    // m_ptr is left null so that writes through this wrapper throw ConstException, and the delete
    // flag is false because the owner frees the memory.
    m_ptr = null;
    m_bDoDelete = false;
    m_pOwnerObject = owner;
  }
  /// <summary>WRAPS A NATIVE POINTER</summary>
  /// <param name="ptr">Wrapping from this referencing.</param>
  /// <param name="handleDelete">true means on delete the ptr handle</param>
  internal On3dmNotes(ON_3dmNotes* ptr, bool handleDelete)
  {
    // With handleDelete true, Dispose or finalization destroys and frees ptr, so only one wrapper
    // for a given pointer should ever have it set.
    m_bDoDelete = handleDelete;
    m_ptr = ptr;
    m_cptr = ptr;
    m_pOwnerObject = null;
  }

  /// <summary>WRAPS A NATIVE POINTER</summary>
  /// <param name="ptr">Wrapping from this referencing.</param>
  /// <param name="handleDelete">true means on delete the ptr handle</param>
  /// <param name="owner">Owner reference</param>
  internal On3dmNotes(ON_3dmNotes* ptr, bool handleDelete, object owner)
  {
    m_bDoDelete = handleDelete;
    m_ptr = ptr;
    m_cptr = ptr;
    m_pOwnerObject = owner;
  }

  /// <summary>
  /// Once cleared, disposing this wrapper leaves the native object alive, which lets the caller
  /// hand it to another owner.
  /// </summary>
  internal virtual void ReleaseOwnership()
  {
    m_bDoDelete = false;
  }

  /// <summary>
  /// Passing a null ptr with a non-null cptr turns this wrapper read-only.
  /// </summary>
  internal void SetPointers(ON_3dmNotes* cptr, ON_3dmNotes* ptr)
  {
    m_cptr = cptr;
    m_ptr = ptr;
  }

  /// <summary>Sets the delete flag.</summary>
  protected void SetDoDeleteFlag(bool on)
  {
    m_bDoDelete = on;
  }
  /// <summary>Sets the native pointers if none are set yet.</summary>
  protected bool SetNativePointers(IntPtr ptr, bool bConstOnly)
  {
    // Pointers that are already set are never replaced, and a zero ptr is ignored; both cases
    // return false.
    if ( m_cptr == null && m_ptr == null ) {
        if ( ptr != IntPtr.Zero )  {
            m_cptr = (ON_3dmNotes*)( ptr.ToPointer() );
            // With bConstOnly only the const pointer is set, so writes through this wrapper throw
            // ConstException.
            if ( ! bConstOnly )m_ptr = (ON_3dmNotes*)( ptr.ToPointer() );
            return true;
        }
    }
    return false;
  }

  protected void SetOwnerReference(object owner)
  {
    m_pOwnerObject = owner;
  }    

  /// <summary>
  /// RETURNS THE CONST PTR TO C++ OBJECT | GETS PTR TO C++ OBJECT - DO NOT USE
  /// </summary>
  public IntPtr InternalPointer
  {
    // Returns the const pointer even when the wrapper is writable, and returns zero after
    // disposal.
    get { return new IntPtr(m_cptr); }
  }

  /// <summary>
  /// DISPOSES AND HANDLES THE DELETE
  ///  DO NOT TOUCH THIS!
  /// </summary>
  private void HandleDestruction()
  {
    ON_3dmNotes* pPTR = m_ptr;
    // The native object is deleted only when this wrapper owns it and shutdown has not begun;
    // during shutdown it is left alone.
    if (pPTR != null && m_bDoDelete && !TMethodsMarshal.g_InShutDown) {
        TMethodsMarshal.ON_3dmNotes_destroy( pPTR );
        TMethodsMarshal.delete(pPTR);
    }
    // Clearing the flag and both pointers makes a second dispose a no-op instead of a double
    // delete.
    m_bDoDelete = false;
    System.GC.SuppressFinalize(this);
    m_ptr = null;
    m_cptr = null;
  }
  /// <summary>
  /// DISPOSES AND HANDLES THE DELETE WITHOUT SUPPRESSING FINALIZATION
  ///  DO NOT TOUCH THIS!
  /// </summary>
  private void HandleDestructionPre()
  {
    ON_3dmNotes* pPTR = m_ptr;
    // This is the same teardown as HandleDestruction without calling GC.SuppressFinalize, and it
    // is reached through the Dispose(false) path.
    if (pPTR != null && m_bDoDelete && !TMethodsMarshal.g_InShutDown) {
        TMethodsMarshal.ON_3dmNotes_destroy( pPTR );
        TMethodsMarshal.delete(pPTR);
    }
    m_bDoDelete = false;
    m_ptr = null;
    m_cptr = null;
  }

  /// <param name="ptr">Pointer that needs to be wrapped.</param>
  /// <param name="isConst">Is the pointer a const pointer.</param>
  /// <param name="doDelete">Does this instance is going to delete the memomry.</param>
  /// <param name="owner">Owner of the Pointer.</param>
  public static On3dmNotes WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
  {
    // A zero pointer gives null instead of a wrapper, so callers have to test the result.
    if (ptr == IntPtr.Zero)
      return null;
    else if(isConst)
      return new On3dmNotes( (ON_3dmNotes*)ptr.ToPointer(), owner );
    else
      return new On3dmNotes( (ON_3dmNotes*)ptr.ToPointer(), doDelete, owner );
  }
  /// <param name="ptr">Pointer that needs to be wrapped.</param>
  /// <param name="isConst">Is the pointer a const pointer.</param>
  /// <param name="doDelete">Does this instance is going to delete the memomry.</param>
  public static On3dmNotes WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
  {
    if (ptr == IntPtr.Zero)
      return null;
    else if(isConst)
      return new On3dmNotes( (ON_3dmNotes*)ptr.ToPointer(), null );
    else
      return new On3dmNotes( (ON_3dmNotes*)ptr.ToPointer(), doDelete, null );
  }


  /// <summary>
  /// CS Property for
  /// public m_notes; on Class ON_3dmNotes
  /// containing a C++ Call Wrapper for _get_m_notes 
  /// of C++ Class Member Function
  ///   ON_wString& ON_3dmNotes::m_notes();
  /// </summary>
  /// <value>The  m_notes.</value>
  public string m_notes {
    get {
      // Reads the string stored at offset 0 and returns a managed copy, so later changes to the
      // native string do not show up in the returned value.
      return new string(TMethodsMarshal.ON_wString_op_array_get((ON_wString*)((byte*)m_cptr + 0)));
      }
  }
  
  
  
  /// <summary>
  /// CS Property for
  /// public m_bVisible; on Class ON_3dmNotes
  /// containing a C++ Call Wrapper for _get_m_bVisible 
  /// of C++ Class Member Function
  ///   bool ON_3dmNotes::m_bVisible()
  /// </summary>
  /// <value>The  m_bVisible.</value>
  public bool m_bVisible {
    get {
      ON_3dmNotes* pNativeRef = m_cptr;
      // The native flag is read as a 4-byte int and any nonzero value counts as true.
      int bool_value = ( *( (int*)((byte*)pNativeRef + 4) ) );
      return bool_value != 0;
      }
    set {
      ON_3dmNotes* pNativeRef = m_ptr;
      if (null == pNativeRef) { throw new ConstException("On3dmNotes", "property_m_bVisible"); }
      // The flag is stored as 1 or 0 in a 4-byte int at offset 4, the same width the getter reads.
      int tmp = value ? 1 : 0;
      ( *( (int*)((byte*)pNativeRef + 4) ) ) = tmp;
      }
  }
  
  
  
  /// <summary>
  /// CS Property for
  /// public m_bHTML; on Class ON_3dmNotes
  /// containing a C++ Call Wrapper for _get_m_bHTML 
  /// of C++ Class Member Function
  ///   bool ON_3dmNotes::m_bHTML()
  /// </summary>
  /// <value>The  m_bHTML.</value>
  public bool m_bHTML {
    get {
      ON_3dmNotes* pNativeRef = m_cptr;
      // Same 4-byte int encoding as m_bVisible, stored at offset 8.
      int bool_value = ( *( (int*)((byte*)pNativeRef + 8) ) );
      return bool_value != 0;
      }
    set {
      ON_3dmNotes* pNativeRef = m_ptr;
      if (null == pNativeRef) { throw new ConstException("On3dmNotes", "property_m_bHTML"); }
      int tmp = value ? 1 : 0;
      ( *( (int*)((byte*)pNativeRef + 8) ) ) = tmp;
      }
  }
  
  
  
  /// <summary>
  /// CS Property for
  /// public m_window_left; on Class ON_3dmNotes
  /// containing a C++ Call Wrapper for _get_m_window_left 
  /// of C++ Class Member Function
  ///   int ON_3dmNotes::m_window_left()
  /// </summary>
  /// <value>The  m_window_left.</value>
  public int m_window_left {
    get {
      ON_3dmNotes* pNativeRef = m_cptr;
      // The four window edges are consecutive ints at offsets 12, 16, 20 and 24, and they are
      // passed through with no range or ordering check.
      return ( *( (int*)((byte*)pNativeRef + 12) ) );
      }
    set {
      ON_3dmNotes* pNativeRef = m_ptr;
      if (null == pNativeRef) { throw new ConstException("On3dmNotes", "property_m_window_left"); }
      ( *( (int*)((byte*)pNativeRef + 12) ) ) = value;
      }
  }
  
  
  
  /// <summary>
  /// CS Property for
  /// public m_window_top; on Class ON_3dmNotes
  /// containing a C++ Call Wrapper for _get_m_window_top 
  /// of C++ Class Member Function
  ///   int ON_3dmNotes::m_window_top()
  /// </summary>
  /// <value>The  m_window_top.</value>
  public int m_window_top {
    get {
      ON_3dmNotes* pNativeRef = m_cptr;
      return ( *( (int*)((byte*)pNativeRef + 16) ) );
      }
    set {
      ON_3dmNotes* pNativeRef = m_ptr;
      if (null == pNativeRef) { throw new ConstException("On3dmNotes", "property_m_window_top"); }
      ( *( (int*)((byte*)pNativeRef + 16) ) ) = value;
      }
  }
  
  
  
  /// <summary>
  /// CS Property for
  /// public m_window_right; on Class ON_3dmNotes
  /// containing a C++ Call Wrapper for _get_m_window_right 
  /// of C++ Class Member Function
  ///   int ON_3dmNotes::m_window_right()
  /// </summary>
  /// <value>The  m_window_right.</value>
  public int m_window_right {
    get {
      ON_3dmNotes* pNativeRef = m_cptr;
      return ( *( (int*)((byte*)pNativeRef + 20) ) );
      }
    set {
      ON_3dmNotes* pNativeRef = m_ptr;
      if (null == pNativeRef) { throw new ConstException("On3dmNotes", "property_m_window_right"); }
      ( *( (int*)((byte*)pNativeRef + 20) ) ) = value;
      }
  }
  
  
  
  /// <summary>
  /// CS Property for
  /// public m_window_bottom; on Class ON_3dmNotes
  /// containing a C++ Call Wrapper for _get_m_window_bottom 
  /// of C++ Class Member Function
  ///   int ON_3dmNotes::m_window_bottom()
  /// </summary>
  /// <value>The  m_window_bottom.</value>
  public int m_window_bottom {
    get {
      ON_3dmNotes* pNativeRef = m_cptr;
      return ( *( (int*)((byte*)pNativeRef + 24) ) );
      }
    set {
      ON_3dmNotes* pNativeRef = m_ptr;
      if (null == pNativeRef) { throw new ConstException("On3dmNotes", "property_m_window_bottom"); }
      ( *( (int*)((byte*)pNativeRef + 24) ) ) = value;
      }
  }
  
  
  
  /// <summary>
  /// CS Call Wrapper for C++ Member Function 
  ///   void ON_3dmNotes::Default()
  /// </summary>
  public void Default()
  {
    ON_3dmNotes* pNativeRef = m_ptr;
    if (null == pNativeRef) { throw new ConstException("On3dmNotes", "Default"); }
    // Resets the native object in place, so the wrapper must be writable.
    TMethodsMarshal.ON_3dmNotes_Default(pNativeRef);
  }
  
  
  /// <summary>
  /// CS Call Wrapper for C++ Member Function 
  ///   bool ON_3dmNotes::IsValid()
  /// </summary>
  public bool IsValid()
  {
    ON_3dmNotes* pNativeRef = m_cptr;
    // Only a native result of exactly 1 is taken as true.
    bool returnValue = ( 1 == TMethodsMarshal.ON_3dmNotes_IsValid(pNativeRef) );
    return returnValue;
  }
  
  
  /// <summary>
  /// CS Call Wrapper for C++ Member Function 
  ///   bool ON_3dmNotes::Read( ON_BinaryArchive& arg1 )
  /// </summary>
  public bool Read(ref OnBinaryArchive arg1)
  {
    ON_3dmNotes* pNativeRef = m_ptr;
    // Read changes the native object, so a read-only wrapper throws before the archive is touched.
    if (null == pNativeRef) { throw new ConstException("On3dmNotes", "Read"); }
    // The archive's writable pointer is passed through, and a null arg1 throws at this access.
    ON_BinaryArchive* pArg1 = arg1.m_ptr;
    bool returnValue = ( 1 == TMethodsMarshal.ON_3dmNotes_Read(pNativeRef, pArg1) );
    return returnValue;
  }
  
  
  /// <summary>
  /// CS Call Wrapper for C++ Member Function 
  ///   bool ON_3dmNotes::Write( ON_BinaryArchive& arg1 )
  /// </summary>
  public bool Write(ref OnBinaryArchive arg1)
  {
    ON_BinaryArchive* pArg1 = arg1.m_ptr;
    // Write only reads this object, so it goes through the const pointer and works on read-only
    // wrappers.
    bool returnValue = ( 1 == TMethodsMarshal.ON_3dmNotes_Write(m_cptr, pArg1) );
    return returnValue;
  }
  
  
  /// <summary>
  /// CS Call Wrapper for C++ Member Function 
  ///   void ON_3dmNotes::Dump( ON_TextLog& arg1 )
  /// </summary>
  public void Dump(ref OnTextLog arg1)
  {
    ON_TextLog* pArg1 = arg1.m_ptr;
    TMethodsMarshal.ON_3dmNotes_Dump(m_cptr, pArg1);
  }


  /// <summary>
  /// Releases the native object.
  /// </summary>
  /// <param name="disposing">if set to <c>true</c> called from Dispose.</param>
  protected virtual void Dispose(bool disposing)
  {
    // An explicit Dispose suppresses finalization; the finalizer path leaves that untouched.
    if (disposing)
    {
      // HANDLE DELETION
      this.HandleDestruction();
    }
    else
    {
      // Called by VM when object is being GC'd
      this.HandleDestructionPre();
    }
  }
  /// <summary> 
  /// Dispose memory. 
  /// </summary> 
  public void Dispose()
  {
    // HandleDestruction has already called SuppressFinalize, so this second call is redundant.
    Dispose(true);
    // No need to finalize the spawned destructor, if NoDelete is clear.
    System.GC.SuppressFinalize(this);
  }
 }
}

using System;
namespace MIROZO.OpenNURBS
{
/// <summary>
/// On3dmApplication
/// </summary>
public unsafe class On3dmApplication : IOn3dmApplication, IDisposable
{
  /// <summary>
  /// Setters are absent here, but Default and Read still need this pointer and throw ConstException
  /// when it is null.
  /// </summary>
  internal ON_3dmApplication* m_ptr;        // non const pointer(can be null)
  /// <summary>
  /// All three string getters read through this pointer, which is cleared to null once the wrapper
  /// is disposed.
  /// </summary>
  internal ON_3dmApplication* m_cptr;       // ALWAYS a valid const pointer
  /// <summary>
  /// Holding the owner keeps the containing object alive while this wrapper points into its memory.
  /// </summary>
  internal object m_pOwnerObject;     // Keep a reference to owner object around

  /// <summary>
  /// HANDLE DELETES!
  /// </summary>
  internal bool m_bDoDelete;

  /// <summary>
  /// New unmanaged instance with HANDLE DELETES!
  /// </summary>
  public On3dmApplication()
  {
    m_bDoDelete = true;
    ON_3dmApplication* pTemp;
    // The 12 bytes hold three strings at offsets 0, 4 and 8.
    void * p = TMethodsMarshal.@new( 12 );
    try {
        // If the in-place construction throws, the raw block is freed before the exception
        // propagates.
        if ( p != null ) { pTemp = TMethodsMarshal.dyna_MarshalCast__ON_3dmApplication_ptr( p ); }
        else             { pTemp    = null;                                                 }
    } catch {
        TMethodsMarshal.delete(p);
        throw;
    };
    m_ptr = pTemp;
    m_cptr = pTemp; // m_cptr = a copy of m_ptr
  }

  /// <param name="other">Other Pointer.</param>
  public On3dmApplication(IOn3dmApplication other)
  {
    // An IOn3dmApplication that is not an On3dmApplication fails this cast.
    On3dmApplication p = (On3dmApplication)other;
    m_bDoDelete = true;
    ON_3dmApplication* pTemp, pOther = p.m_cptr;
    {
        // Creates a separate native copy of other that this wrapper owns.
        void * p2 = TMethodsMarshal.@new( 12 );
        try {
            if ( p2 != null ) { pTemp = TMethodsMarshal.dyna_MarshalCast__ON_3dmApplication_ptr( p2, pOther ); }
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
  protected On3dmApplication(ValueType s)
  {
    // Both pointers are left null for a derived class to set through SetNativePointers.
    m_ptr = null;
    m_cptr = null;
  }

  /// <summary>
  /// Initializes a new instance of the <see cref="On3dmApplication"/> class.
  /// </summary>
  /// <param name="ptr">The PTR.</param>
  /// <param name="owner">The owner.</param>
  internal On3dmApplication(ON_3dmApplication* ptr, object owner)
  {
    // Called by functions as a return type of this class
    m_cptr = ptr;
    // This is the read-only, non-owning form: writes through it throw, and the owner frees the
    // memory.
    m_ptr = null;
    m_bDoDelete = false;
    m_pOwnerObject = owner;
  }
  /// <summary>WRAPS A NATIVE POINTER</summary>
  /// <param name="ptr">Wrapping from this referencing.</param>
  /// <param name="handleDelete">true means on delete the ptr handle</param>
  internal On3dmApplication(ON_3dmApplication* ptr, bool handleDelete)
  {
    // Only one wrapper for a given pointer should have handleDelete true, or the object gets
    // deleted twice.
    m_bDoDelete = handleDelete;
    m_ptr = ptr;
    m_cptr = ptr;
    m_pOwnerObject = null;
  }

  /// <summary>WRAPS A NATIVE POINTER</summary>
  /// <param name="ptr">Wrapping from this referencing.</param>
  /// <param name="handleDelete">true means on delete the ptr handle</param>
  /// <param name="owner">Owner reference</param>
  internal On3dmApplication(ON_3dmApplication* ptr, bool handleDelete, object owner)
  {
    m_bDoDelete = handleDelete;
    m_ptr = ptr;
    m_cptr = ptr;
    m_pOwnerObject = owner;
  }

  internal virtual void ReleaseOwnership()
  {
    // Clears ownership so that disposal leaves the native object alive for another owner.
    m_bDoDelete = false;
  }

  internal void SetPointers(ON_3dmApplication* cptr, ON_3dmApplication* ptr)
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
    // This sets pointers only once: when either is already set, or ptr is zero, it returns false
    // and changes nothing.
    if ( m_cptr == null && m_ptr == null ) {
        if ( ptr != IntPtr.Zero )  {
            m_cptr = (ON_3dmApplication*)( ptr.ToPointer() );
            if ( ! bConstOnly )m_ptr = (ON_3dmApplication*)( ptr.ToPointer() );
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
    get { return new IntPtr(m_cptr); }
  }

  /// <summary>
  /// DISPOSES AND HANDLES THE DELETE
  ///  DO NOT TOUCH THIS!
  /// </summary>
  private void HandleDestruction()
  {
    ON_3dmApplication* pPTR = m_ptr;
    // Deletes the object only when this wrapper owns it and shutdown has not begun.
    if (pPTR != null && m_bDoDelete && !TMethodsMarshal.g_InShutDown) {
        TMethodsMarshal.ON_3dmApplication_destroy( pPTR );
        TMethodsMarshal.delete(pPTR);
    }
    // Clearing the flag and pointers makes repeated disposal harmless.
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
    ON_3dmApplication* pPTR = m_ptr;
    // This matches HandleDestruction but leaves finalization as it is, for the finalizer path.
    if (pPTR != null && m_bDoDelete && !TMethodsMarshal.g_InShutDown) {
        TMethodsMarshal.ON_3dmApplication_destroy( pPTR );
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
  public static On3dmApplication WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
  {
    // A zero pointer gives null; in the const case doDelete is ignored.
    if (ptr == IntPtr.Zero)
      return null;
    else if(isConst)
      return new On3dmApplication( (ON_3dmApplication*)ptr.ToPointer(), owner );
    else
      return new On3dmApplication( (ON_3dmApplication*)ptr.ToPointer(), doDelete, owner );
  }
  /// <param name="ptr">Pointer that needs to be wrapped.</param>
  /// <param name="isConst">Is the pointer a const pointer.</param>
  /// <param name="doDelete">Does this instance is going to delete the memomry.</param>
  public static On3dmApplication WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
  {
    if (ptr == IntPtr.Zero)
      return null;
    else if(isConst)
      return new On3dmApplication( (ON_3dmApplication*)ptr.ToPointer(), null );
    else
      return new On3dmApplication( (ON_3dmApplication*)ptr.ToPointer(), doDelete, null );
  }


  /// <summary>
  /// CS Property for
  /// public m_application_name; on Class ON_3dmApplication
  /// containing a C++ Call Wrapper for _get_m_application_name 
  /// of C++ Class Member Function
  ///   ON_wString& ON_3dmApplication::m_application_name()
  /// </summary>
  /// <value>The  m_application_name.</value>
  public string m_application_name {
    get {
      // Each getter returns a managed copy of a string; the three strings sit 4 bytes apart at
      // offsets 0, 4 and 8.
      return new string(TMethodsMarshal.ON_wString_op_array_get((ON_wString*)((byte*)m_cptr + 0)));
      }
  }
  
  
  
  /// <summary>
  /// CS Property for
  /// public m_application_URL; on Class ON_3dmApplication
  /// containing a C++ Call Wrapper for _get_m_application_URL 
  /// of C++ Class Member Function
  ///   ON_wString& ON_3dmApplication::m_application_URL()
  /// </summary>
  /// <value>The  m_application_URL.</value>
  public string m_application_URL {
    get {
      return new string(TMethodsMarshal.ON_wString_op_array_get((ON_wString*)((byte*)m_cptr + 4)));
      }
  }
  
  
  
  /// <summary>
  /// CS Property for
  /// public m_application_details; on Class ON_3dmApplication
  /// containing a C++ Call Wrapper for _get_m_application_details 
  /// of C++ Class Member Function
  ///   ON_wString& ON_3dmApplication::m_application_details()
  /// </summary>
  /// <value>The  m_application_details.</value>
  public string m_application_details {
    get {
      return new string(TMethodsMarshal.ON_wString_op_array_get((ON_wString*)((byte*)m_cptr + 8)));
      }
  }
  
  
  
  /// <summary>
  /// CS Call Wrapper for C++ Member Function 
  ///   void ON_3dmApplication::Default()
  /// </summary>
  public void Default()
  {
    ON_3dmApplication* pNativeRef = m_ptr;
    if (null == pNativeRef) { throw new ConstException("On3dmApplication", "Default"); }
    // This resets the object in place, so it requires a writable wrapper.
    TMethodsMarshal.ON_3dmApplication_Default(pNativeRef);
  }
  
  
  /// <summary>
  /// CS Call Wrapper for C++ Member Function 
  ///   bool ON_3dmApplication::IsValid()
  /// </summary>
  public bool IsValid()
  {
    ON_3dmApplication* pNativeRef = m_cptr;
    // Only a native result of exactly 1 counts as true.
    bool returnValue = ( 1 == TMethodsMarshal.ON_3dmApplication_IsValid(pNativeRef) );
    return returnValue;
  }
  
  
  /// <summary>
  /// CS Call Wrapper for C++ Member Function 
  ///   bool ON_3dmApplication::Read( ON_BinaryArchive& arg1 )
  /// </summary>
  public bool Read(ref OnBinaryArchive arg1)
  {
    ON_3dmApplication* pNativeRef = m_ptr;
    // Read fills the native object, so a read-only wrapper throws here.
    if (null == pNativeRef) { throw new ConstException("On3dmApplication", "Read"); }
    ON_BinaryArchive* pArg1 = arg1.m_ptr;
    bool returnValue = ( 1 == TMethodsMarshal.ON_3dmApplication_Read(pNativeRef, pArg1) );
    return returnValue;
  }
  
  
  /// <summary>
  /// CS Call Wrapper for C++ Member Function 
  ///   bool ON_3dmApplication::Write( ON_BinaryArchive& arg1 )
  /// </summary>
  public bool Write(ref OnBinaryArchive arg1)
  {
    ON_BinaryArchive* pArg1 = arg1.m_ptr;
    // This uses the const pointer, so it works on read-only wrappers too.
    bool returnValue = ( 1 == TMethodsMarshal.ON_3dmApplication_Write(m_cptr, pArg1) );
    return returnValue;
  }
  
  
  /// <summary>
  /// CS Call Wrapper for C++ Member Function 
  ///   void ON_3dmApplication::Dump( ON_TextLog& arg1 )
  /// </summary>
  public void Dump(ref OnTextLog arg1)
  {
    ON_TextLog* pArg1 = arg1.m_ptr;
    TMethodsMarshal.ON_3dmApplication_Dump(m_cptr, pArg1);
  }


  /// <summary>
  /// Releases the native object.
  /// </summary>
  /// <param name="disposing">if set to <c>true</c> called from Dispose.</param>
  protected virtual void Dispose(bool disposing)
  {
    // Only an explicit Dispose suppresses finalization.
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
    Dispose(true);
    // No need to finalize the spawned destructor, if NoDelete is clear.
    System.GC.SuppressFinalize(this);
  }

  /// <summary>
  /// Finalizer releases the native object when Dispose was not called.
  /// </summary>
  ~On3dmApplication()
  {
    Dispose(false);
  }
 }
}

using System;
namespace MIROZO.OpenNURBS
{
/// <summary>
/// On3dmProperties
/// </summary>
public unsafe class On3dmProperties : IOn3dmProperties, IDisposable
{
  /// <summary>
  /// A null value here makes the property setters, Default and Read throw ConstException.
  /// </summary>
  internal ON_3dmProperties* m_ptr;        // non const pointer(can be null)
  /// <summary>
  /// The getters, Write and Dump read through this pointer; the child wrappers handed out also
  /// point into it.
  /// </summary>
  internal ON_3dmProperties* m_cptr;       // ALWAYS a valid const pointer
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
  public On3dmProperties()
  {
    m_bDoDelete = true;
    ON_3dmProperties* pTemp;
    // The 176 bytes span the embedded members used here: notes at offset 84, the preview image at
    // 112 and the application at 164, which is 12 bytes long and ends at 176.
    void * p = TMethodsMarshal.@new( 176 );
    try {
        // If the in-place construction throws, the raw block is freed before the exception is
        // rethrown.
        if ( p != null ) { pTemp = TMethodsMarshal.dyna_MarshalCast__ON_3dmProperties_ptr( p ); }
        else             { pTemp    = null;                                                 }
    } catch {
        TMethodsMarshal.delete(p);
        throw;
    };
    m_ptr = pTemp;
    m_cptr = pTemp; // m_cptr = a copy of m_ptr
  }

  /// <param name="other">Other Pointer.</param>
  public On3dmProperties(IOn3dmProperties other)
  {
    // An IOn3dmProperties that is not an On3dmProperties fails this cast.
    On3dmProperties p = (On3dmProperties)other;
    m_bDoDelete = true;
    ON_3dmProperties* pTemp, pOther = p.m_cptr;
    {
        // Creates a separate native copy of other, which this wrapper owns and deletes.
        void * p2 = TMethodsMarshal.@new( 176 );
        try {
            if ( p2 != null ) { pTemp = TMethodsMarshal.dyna_MarshalCast__ON_3dmProperties_ptr( p2, pOther ); }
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
  protected On3dmProperties(ValueType s)
  {
    // Both pointers are left null for a derived class to set through SetNativePointers.
    m_ptr = null;
    m_cptr = null;
  }

  /// <summary>
  /// Initializes a new instance of the <see cref="On3dmProperties"/> class.
  /// </summary>
  /// <param name="ptr">The PTR.</param>
  /// <param name="owner">The owner.</param>
  internal On3dmProperties(ON_3dmProperties* ptr, object owner)
  {
    // Called by functions as a return type of this class
    m_cptr = ptr;
    // This is the read-only, non-owning form used for values returned from native calls.
    m_ptr = null;
    m_bDoDelete = false;
    m_pOwnerObject = owner;
  }
  /// <summary>WRAPS A NATIVE POINTER</summary>
  /// <param name="ptr">Wrapping from this referencing.</param>
  /// <param name="handleDelete">true means on delete the ptr handle</param>
  internal On3dmProperties(ON_3dmProperties* ptr, bool handleDelete)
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
  internal On3dmProperties(ON_3dmProperties* ptr, bool handleDelete, object owner)
  {
    m_bDoDelete = handleDelete;
    m_ptr = ptr;
    m_cptr = ptr;
    m_pOwnerObject = owner;
  }

  /// <summary>
  /// Clears ownership so that disposal leaves the native object alive.
  /// </summary>
  internal virtual void ReleaseOwnership()
  {
    m_bDoDelete = false;
  }

  internal void SetPointers(ON_3dmProperties* cptr, ON_3dmProperties* ptr)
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
    // This sets pointers only once; it ignores a zero ptr and returns false.
    if ( m_cptr == null && m_ptr == null ) {
        if ( ptr != IntPtr.Zero )  {
            m_cptr = (ON_3dmProperties*)( ptr.ToPointer() );
            if ( ! bConstOnly )m_ptr = (ON_3dmProperties*)( ptr.ToPointer() );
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
    ON_3dmProperties* pPTR = m_ptr;
    // Deleting this object also frees the notes, image and application stored inside it, so child
    // wrappers taken from it must not outlive it.
    if (pPTR != null && m_bDoDelete && !TMethodsMarshal.g_InShutDown) {
        TMethodsMarshal.ON_3dmProperties_destroy( pPTR );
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
    ON_3dmProperties* pPTR = m_ptr;
    // This matches HandleDestruction but leaves finalization as it is, for the finalizer path.
    if (pPTR != null && m_bDoDelete && !TMethodsMarshal.g_InShutDown) {
        TMethodsMarshal.ON_3dmProperties_destroy( pPTR );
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
  public static On3dmProperties WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
  {
    // A zero pointer gives null; in the const case doDelete is ignored.
    if (ptr == IntPtr.Zero)
      return null;
    else if(isConst)
      return new On3dmProperties( (ON_3dmProperties*)ptr.ToPointer(), owner );
    else
      return new On3dmProperties( (ON_3dmProperties*)ptr.ToPointer(), doDelete, owner );
  }
  /// <param name="ptr">Pointer that needs to be wrapped.</param>
  /// <param name="isConst">Is the pointer a const pointer.</param>
  /// <param name="doDelete">Does this instance is going to delete the memomry.</param>
  public static On3dmProperties WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
  {
    if (ptr == IntPtr.Zero)
      return null;
    else if(isConst)
      return new On3dmProperties( (ON_3dmProperties*)ptr.ToPointer(), null );
    else
      return new On3dmProperties( (ON_3dmProperties*)ptr.ToPointer(), doDelete, null );
  }


  
  
 /// <summary>
 /// CS Property for 
 /// public m_Notes; on Class ON_3dmProperties
 /// containing a C++ Call Wrapper for _get_m_Notes
 /// of C++ Class Member Function
 ///   ON_3dmNotes& ON_3dmProperties::m_Notes()
 /// </summary>
  IOn3dmNotes IOn3dmProperties.m_Notes { 
      get {
        // Each access builds a new non-owning wrapper over the notes embedded at offset 84 and
        // passes this object as its owner.
        return new On3dmNotes( (ON_3dmNotes*)((byte*)m_cptr + 84), this );
        }
  }
  
  /// <summary>
 /// CS Property for 
 /// public m_Notes; on Class ON_3dmProperties
 /// containing a C++ Call Wrapper for _get_m_Notes
 /// and a C++ Call Wrapper for _set_m_Notes 
 /// of C++ Class Member Function
 ///   ON_3dmNotes& ON_3dmProperties::m_Notes()
 /// </summary>
  public On3dmNotes m_Notes { 
      get {
        ON_3dmProperties* pNativeRef = m_ptr;
        // A read-only parent gives a read-only child; a writable parent gives a writable child
        // with handleDelete false, because the memory belongs to the parent.
        if ( pNativeRef == null ) { return new On3dmNotes( (ON_3dmNotes*)((byte*)m_cptr + 84), this ); }
        else                      { return new On3dmNotes( (ON_3dmNotes*)((byte*)pNativeRef + 84), false, this ); }
        }
    set {
      ON_3dmProperties* pNativeRef = m_ptr;
      if (null == pNativeRef) { throw new ConstException("On3dmProperties", "property_m_Notes"); }
      // The native assignment copies value's contents into the embedded notes, so value stays
      // independent afterwards; a null value throws at the m_cptr read.
      TMethodsMarshal.ON_3dmNotes_operator_assignment( (ON_3dmNotes*)((byte*)pNativeRef + 84), value.m_cptr );
      }
  }
  
  
  
 /// <summary>
 /// CS Property for 
 /// public m_PreviewImage; on Class ON_3dmProperties
 /// containing a C++ Call Wrapper for _get_m_PreviewImage
 /// of C++ Class Member Function
 ///   ON_WindowsBitmap& ON_3dmProperties::m_PreviewImage()
 /// </summary>
  IOnWindowsBitmap IOn3dmProperties.m_PreviewImage { 
      get {
        // The preview image is embedded at offset 112 and wrapped without ownership.
        return new OnWindowsBitmap( (ON_WindowsBitmap*)((byte*)m_cptr + 112), this );
        }
  }
  
  /// <summary>
 /// CS Property for 
 /// public m_PreviewImage; on Class ON_3dmProperties
 /// containing a C++ Call Wrapper for _get_m_PreviewImage
 /// and a C++ Call Wrapper for _set_m_PreviewImage 
 /// of C++ Class Member Function
 ///   ON_WindowsBitmap& ON_3dmProperties::m_PreviewImage()
 /// </summary>
  public OnWindowsBitmap m_PreviewImage { 
      get {
        ON_3dmProperties* pNativeRef = m_ptr;
        // Writability passes from this wrapper to the image wrapper; the image memory is never
        // freed through the child.
        if ( pNativeRef == null ) { return new OnWindowsBitmap( (ON_WindowsBitmap*)((byte*)m_cptr + 112), this ); }
        else                      { return new OnWindowsBitmap( (ON_WindowsBitmap*)((byte*)pNativeRef + 112), false, this ); }
        }
    set {
      ON_3dmProperties* pNativeRef = m_ptr;
      if (null == pNativeRef) { throw new ConstException("On3dmProperties", "property_m_PreviewImage"); }
      // Copies the bitmap's contents into the embedded image; a null value throws.
      TMethodsMarshal.ON_WindowsBitmap_operator_assignment( (ON_WindowsBitmap*)((byte*)pNativeRef + 112), value.ConstNativePointer );
      }
  }
  
  
  
 /// <summary>
 /// CS Property for 
 /// public m_Application; on Class ON_3dmProperties
 /// containing a C++ Call Wrapper for _get_m_Application
 /// of C++ Class Member Function
 ///   ON_3dmApplication& ON_3dmProperties::m_Application()
 /// </summary>
  IOn3dmApplication IOn3dmProperties.m_Application { 
      get {
        // The application block is embedded at offset 164 and wrapped without ownership.
        return new On3dmApplication( (ON_3dmApplication*)((byte*)m_cptr + 164), this );
        }
  }
  
  /// <summary>
 /// CS Property for 
 /// public m_Application; on Class ON_3dmProperties
 /// containing a C++ Call Wrapper for _get_m_Application
 /// and a C++ Call Wrapper for _set_m_Application 
 /// of C++ Class Member Function
 ///   ON_3dmApplication& ON_3dmProperties::m_Application()
 /// </summary>
  public On3dmApplication m_Application { 
      get {
        ON_3dmProperties* pNativeRef = m_ptr;
        // Writability passes from this wrapper to the child, which never deletes the embedded
        // block.
        if ( pNativeRef == null ) { return new On3dmApplication( (ON_3dmApplication*)((byte*)m_cptr + 164), this ); }
        else                      { return new On3dmApplication( (ON_3dmApplication*)((byte*)pNativeRef + 164), false, this ); }
        }
    set {
      ON_3dmProperties* pNativeRef = m_ptr;
      if (null == pNativeRef) { throw new ConstException("On3dmProperties", "property_m_Application"); }
      // Copies value's three strings into the embedded application; a null value throws at the
      // m_cptr read.
      TMethodsMarshal.ON_3dmApplication_operator_assignment( (ON_3dmApplication*)((byte*)pNativeRef + 164), value.m_cptr );
      }
  }
  
 /// <summary>
 /// CS Property for 
 /// public m_RevisionHistory; on Class ON_3dmProperties
 /// containing a C++ Call Wrapper for _get_m_RevisionHistory
 /// of C++ Class Member Function
 ///   ON_3dmRevisionHistory& ON_3dmProperties::m_RevisionHistory()
 /// </summary>
  unsafe IOn3dmRevisionHistory IOn3dmProperties.m_RevisionHistory { 
      get {
        // The revision history is wrapped at offset 0 of this object, so it shares the parent's
        // base address.
        return new On3dmRevisionHistory( (ON_3dmRevisionHistory*)m_cptr, this );
        }
  }
  
  /// <summary>
 /// CS Property for 
 /// public m_RevisionHistory; on Class ON_3dmProperties
 /// containing a C++ Call Wrapper for _get_m_RevisionHistory
 /// of C++ Class Member Function
 ///   ON_3dmRevisionHistory& ON_3dmProperties::m_RevisionHistory()
 /// </summary>
  public On3dmRevisionHistory m_RevisionHistory { 
      get {
        ON_3dmProperties* pNativeRef = m_ptr;
        // A writable parent gives a writable, non-owning revision-history wrapper; this property
        // has no setter.
        if ( pNativeRef == null ) { return new On3dmRevisionHistory( (ON_3dmRevisionHistory*)m_cptr, this ); }
        else                      { return new On3dmRevisionHistory( (ON_3dmRevisionHistory*)pNativeRef, false, this ); }
        }
  }
  
  
  /// <summary>
  /// CS Call Wrapper for C++ Member Function 
  ///   void ON_3dmProperties::Default()
  /// </summary>
  public void Default()
  {
    ON_3dmProperties* pNativeRef = m_ptr;
    if (null == pNativeRef) { throw new ConstException("On3dmProperties", "Default"); }
    // Resets the whole properties object in place, so the wrapper must be writable.
    TMethodsMarshal.ON_3dmProperties_Default(pNativeRef);
  }
  
  
  /// <summary>
  /// CS Call Wrapper for C++ Member Function 
  ///   bool ON_3dmProperties::Read( ON_BinaryArchive& arg1 )
  /// </summary>
  public bool Read(ref OnBinaryArchive arg1)
  {
    ON_3dmProperties* pNativeRef = m_ptr;
    // Read fills every embedded member, so a read-only wrapper throws before the archive is used.
    if (null == pNativeRef) { throw new ConstException("On3dmProperties", "Read"); }
    ON_BinaryArchive* pArg1 = arg1.m_ptr;
    bool returnValue = ( 1 == TMethodsMarshal.ON_3dmProperties_Read(pNativeRef, pArg1) );
    return returnValue;
  }
  
  
  /// <summary>
  /// CS Call Wrapper for C++ Member Function 
  ///   bool ON_3dmProperties::Write( ON_BinaryArchive& arg1 )
  /// </summary>
  public bool Write(ref OnBinaryArchive arg1)
  {
    ON_BinaryArchive* pArg1 = arg1.m_ptr;
    // This goes through the const pointer, so it works on read-only wrappers too.
    bool returnValue = ( 1 == TMethodsMarshal.ON_3dmProperties_Write(m_cptr, pArg1) );
    return returnValue;
  }
  
  
  /// <summary>
  /// CS Call Wrapper for C++ Member Function 
  ///   void ON_3dmProperties::Dump( ON_TextLog& arg1 )
  /// </summary>
  public void Dump(ref OnTextLog arg1)
  {
    ON_TextLog* pArg1 = arg1.m_ptr;
    TMethodsMarshal.ON_3dmProperties_Dump(m_cptr, pArg1);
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
 }
}

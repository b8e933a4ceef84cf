namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Used to create and publish TextEntity2 objects.
  /// </summary>
  public partial class OnTextEntity2 : OnAnnotation2, IOnTextEntity2
  {
    /// <summary>
    /// m_ptr stays null for a read-only wrapper, and every mutating method throws ConstException
    /// when it is null, so it is the write guard.
    /// </summary>
    internal unsafe ON_TextEntity2* m_ptr; // pointer to non-const object
    internal unsafe ON_TextEntity2* m_cptr; // pointer to const object

    public unsafe OnTextEntity2() : this(Module1.ON_TextEntity2_New((ON_TextEntity2*)Module1.@new((uint)sizeof(ON_TextEntity2))), true, null) { }
    internal unsafe OnTextEntity2(ON_TextEntity2* ptr, object owner) : base((ON_Annotation2*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    internal unsafe OnTextEntity2(ON_TextEntity2* ptr, bool handleDelete, object owner) : base((ON_Annotation2*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }

    /// <summary>
    /// Starts with both pointers null so that SetNativePointers can attach a native object later.
    /// If the setup fails, the base is disposed.
    /// </summary>
    protected unsafe OnTextEntity2(System.ValueType s) : base(s)
    {
      bool success = false;
      try
      {
        m_ptr = null;
        m_cptr = null;
        success = true;
      } 
      finally
      {
        if (!success) 
          base.Dispose(true);
      }
    }


  #region AUTO-GEN InternalsSection
  /// <summary>
  /// Sets the typed pointers at every level of the hierarchy so that base-class methods see the
  /// same native object. Passing a null ptr with a non-null cptr makes every level read-only
  /// together.
  /// </summary>
  internal 
  unsafe void SetPointers(ON_TextEntity2* cptr, ON_TextEntity2* ptr)
  {
    m_cptr = cptr;
    m_ptr = ptr;
    base.m_cptr = (ON_Annotation2*)cptr;
    base.m_ptr = (ON_Annotation2*)ptr;
    ((OnGeometry)this).m_cptr = (ON_Geometry*)cptr;
    ((OnGeometry)this).m_ptr = (ON_Geometry*)ptr;
    ((OnObject)this).m_cptr = (ON_Object*)cptr;
    ((OnObject)this).m_ptr = (ON_Object*)ptr;
  }

  /// <summary>
  /// Attaches only once. It returns false when either pointer is already set or ptr is zero, and it
  /// leaves the existing state unchanged.
  /// </summary>
  protected 
  unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly)
  {
    if( null==m_cptr && null==m_ptr && System.IntPtr.Zero!=ptr)
    {
      m_cptr = (ON_TextEntity2*)ptr.ToPointer();
      if( !bConstOnly )
        m_ptr = (ON_TextEntity2*)ptr.ToPointer();
      base.SetNativePointers(ptr, bConstOnly);
      return true;
    }
    return false;
  }

  /// <summary>
  /// A const wrapper never deletes and ignores doDelete. A zero pointer gives null
  /// rather than an empty wrapper.
  /// </summary>
  public static unsafe OnTextEntity2 WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
  {
    if( System.IntPtr.Zero==ptr ) return null;
    if( isConst )
      return new OnTextEntity2((ON_TextEntity2*)ptr.ToPointer(), owner);
    return new OnTextEntity2((ON_TextEntity2*)ptr.ToPointer(), doDelete, owner);
  }

  public static unsafe OnTextEntity2 WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
  {
    if( System.IntPtr.Zero==ptr ) return null;
    if( isConst )
      return new OnTextEntity2((ON_TextEntity2*)ptr.ToPointer(), null);
    return new OnTextEntity2((ON_TextEntity2*)ptr.ToPointer(), doDelete, null);
  }
  #endregion /* InternalsSection */

  #region AUTO-GEN MgdReleaseNativeSection
  /// <summary>
  /// Only forgets the pointers here. Any deletion of the native object is left to the base Dispose.
  /// </summary>
  unsafe void ReleaseNativePointer()
  {
    m_ptr = null;
    m_cptr = null;
  }
  #endregion /* MgdReleaseNativeSection */

  #region AUTO-GEN PublicSection

// from public ON_TextEntity2::FontIndex
    /// <summary>
    /// Gets the font index of the font used by this entity.
    /// </summary>
    public unsafe int FontIndex()
{
  // Reads through m_cptr, so this works on read-only wrappers as well.
  return Module1.ON_TextEntity2_FontIndex(this.m_cptr);
}
// from public ON_TextEntity2::SetFontIndex
    /// <summary>
    /// Sets the font that this entity will use when it is drawn.
    /// </summary>
    public unsafe void SetFontIndex( int arg1)
{
  ON_TextEntity2* ptr = this.m_ptr;
  if( 0==(nint)ptr )
  {
    throw new ConstException("OnTextEntity2", "SetFontIndex");
  }
  Module1.ON_TextEntity2_SetFontIndex(ptr, arg1);
}
// from public ON_TextEntity2::GetV2Form
    /// <summary>
    /// Gets a v2 TextEntity form of this entity.
    /// </summary>
    public unsafe void GetV2Form( ref OnTextEntity text)
{
  ON_TextEntity2* ptr = this.m_ptr;
  if( 0==(nint)ptr )
  {
    throw new ConstException("OnTextEntity2", "GetV2Form");
  }
  Module1.ON_TextEntity2_GetV2Form(ptr, text.m_ptr);
}
// from public ON_TextEntity2::Duplicate
    /// <summary>
    /// Returns a copy of this text entity.
    /// </summary>
    /// <returns></returns>
    public unsafe OnTextEntity2 Duplicate( )
{
  // The copy is owned by the new wrapper (handleDelete true) and has no owner. A null native
  // result is passed on as null.
  ON_TextEntity2* wrapperRet = Module1.ON_TextEntity2_Duplicate(this.m_cptr);
  if( 0==(nint)wrapperRet ) return null;
  return new OnTextEntity2(wrapperRet, true, null);
}

    /// <summary>
    /// Attempts to cast a OnObject to a OnTextEntity2.
    /// </summary>
    public static unsafe OnTextEntity2 Cast(OnObject from)
    {
      // The wrapper shares the native object of from and does not delete it. Holding from as owner
      // keeps it alive while the cast result is in use.
      ON_TextEntity2* wrapperRet = Module1.ON_TextEntity2_Cast(from.m_ptr);
      if( 0==(nint)wrapperRet ) return null;
      return new OnTextEntity2(wrapperRet, false, from);
    }

    /// <summary>
    /// Attempts to cast a IOnObject to a IOnTextEntity2.
    /// </summary>
    public static unsafe IOnTextEntity2 ConstCast(IOnObject from)
    {
      // Uses from's const pointer, so the result is read-only even if from was writable.
      ON_TextEntity2* wrapperRet = Module1.ON_TextEntity2_ConstCast(((OnObject)from).m_cptr);
      if( 0==(nint)wrapperRet ) return null;
      return new OnTextEntity2(wrapperRet, from);
    }
  #endregion /* PublicSection */

  #region AUTO-GEN DisposeSection
  /// <summary>
  /// The pointers are cleared before the base releases the native object, so this wrapper never
  /// holds a dangling pointer even if the base throws.
  /// </summary>
  protected override void Dispose(bool a_disposing)
  {
    if( a_disposing )
    {
      try
      {
        ReleaseNativePointer();
      }
      finally
      {
        base.Dispose(true);
      }
    }
    else
    {
      base.Dispose(false);
    }
  }
  #endregion /* DisposeSection */
  }
}

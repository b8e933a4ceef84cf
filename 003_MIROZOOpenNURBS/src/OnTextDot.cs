namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Used to create and publish TextDot objects
  /// </summary>
  public class OnTextDot : OnGeometry, IOnTextDot
  {
    internal unsafe ON_TextDot* m_ptr; // pointer to non-const object
    internal unsafe ON_TextDot* m_cptr; // pointer to const object
    /// <summary>
    /// Read-only wrapper: only m_cptr is set, and the owner keeps the native object alive.
    /// </summary>
    public unsafe OnTextDot() : this(Module1.ON_TextDot_New((ON_TextDot*)Module1.@new((uint)sizeof(ON_TextDot))), true, null) { }
    internal unsafe OnTextDot(ON_TextDot* ptr, object owner) : base((ON_Geometry*)ptr, owner)
    {
      bool success = false;
      try
      {
        m_cptr = ptr;
        m_ptr = null;
        success = true;
      } 
      finally
      {
        if (!success) 
          base.Dispose(true);
      }
    }

    /// <summary>
    /// Writable wrapper. handleDelete decides whether the base frees the native object.
    /// </summary>
    internal unsafe OnTextDot(ON_TextDot* ptr, bool handleDelete, object owner) : base((ON_Geometry*)ptr, handleDelete, owner)
    {
      bool success = false;
      try
      {
        m_ptr = ptr;
        m_cptr = ptr;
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
  /// Both the TextDot level and the Geometry and Object levels must point at the same object. A
  /// null ptr makes every level read-only.
  /// </summary>
  internal 
  unsafe void SetPointers(ON_TextDot* cptr, ON_TextDot* ptr)
  {
    m_cptr = cptr;
    m_ptr = ptr;
    base.m_cptr = (ON_Geometry*)cptr;
    base.m_ptr = (ON_Geometry*)ptr;
    ((OnObject)this).m_cptr = (ON_Object*)cptr;
    ((OnObject)this).m_ptr = (ON_Object*)ptr;
  }

  /// <summary>
  /// Attaches only when nothing is attached yet and ptr is nonzero. Otherwise it returns false and
  /// leaves the wrapper unchanged.
  /// </summary>
  protected 
  unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly)
  {
    if( null==m_cptr && null==m_ptr && System.IntPtr.Zero!=ptr)
    {
      m_cptr = (ON_TextDot*)ptr.ToPointer();
      if( !bConstOnly )
        m_ptr = (ON_TextDot*)ptr.ToPointer();
      base.SetNativePointers(ptr, bConstOnly);
      return true;
    }
    return false;
  }

  /// <summary>
  /// Const wrappers ignore doDelete. A zero pointer yields null.
  /// </summary>
  public static unsafe OnTextDot WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
  {
    if( System.IntPtr.Zero==ptr ) return null;
    if( isConst )
      return new OnTextDot((ON_TextDot*)ptr.ToPointer(), owner);
    return new OnTextDot((ON_TextDot*)ptr.ToPointer(), doDelete, owner);
  }

  public static unsafe OnTextDot WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
  {
    if( System.IntPtr.Zero==ptr ) return null;
    if( isConst )
      return new OnTextDot((ON_TextDot*)ptr.ToPointer(), null);
    return new OnTextDot((ON_TextDot*)ptr.ToPointer(), doDelete, null);
  }
  #endregion /* InternalsSection */

  #region AUTO-GEN MgdReleaseNativeSection
  /// <summary>
  /// Only clears the pointers. The base Dispose decides whether to free the object.
  /// </summary>
  unsafe void ReleaseNativePointer()
  {
    m_ptr = null;
    m_cptr = null;
  }
  #endregion /* MgdReleaseNativeSection */

  #region AUTO-GEN PublicSection
  /// <summary>
  /// The fixed offsets (16 for the point, 40 for the height, 44 and 48 for the strings, 52 for the
  /// display value) follow the native ON_TextDot layout. A change to that layout must be mirrored
  /// here.
  /// </summary>
  unsafe IOn3dPoint IOnTextDot.m_point {
    get {
      // The point wrapper aliases memory inside this dot and passes this as owner, so the dot is
      // kept alive while the point is used.
      return new On3dPoint((ON_3dPoint*)((nint)this.m_cptr + 16), this);
    }
  }
  /// <summary>
  /// Gets the left bottom point
  /// </summary>
  public unsafe On3dPoint m_point {
    // A read-only dot gives a read-only point. A writable dot gives a writable, non-deleting view
    // of the same memory.
    get {
      ON_TextDot* ptr = this.m_ptr;
      if( 0==(nint)ptr)
      {
        return new On3dPoint( (ON_3dPoint*)((nint)this.m_cptr+16), this);
      }
      return new On3dPoint((ON_3dPoint*)((nint)ptr + 16), false, this);
    }
  }
  public unsafe int m_height {
    get {
      // The getter reads through m_cptr and works on const wrappers, while the setter needs m_ptr.
      return *((int*)((nint)this.m_cptr + 40));
    }
    set {
      ON_TextDot* ptr = this.m_ptr;
      if( 0==(nint)ptr)
      {
        throw new ConstException("OnTextDot", "property_m_height");
      }
      *((int*)((nint)ptr+40)) = value;
    }
  }
  public unsafe string m_text {
    get {
      // The string is copied into a managed string, so later edits to the dot do not change the
      // returned value.
      return new string( Module1.ON_wString_Array((ON_wString*)((nint)this.m_cptr + 44)) );
    }
  }
  public unsafe string m_fontface {
    get {
      return new string( Module1.ON_wString_Array((ON_wString*)((nint)this.m_cptr + 48)) );
    }
  }
  public unsafe int m_display {
    get {
      return *((int*)((nint)this.m_cptr + 52));
    }
    set {
      ON_TextDot* ptr = this.m_ptr;
      if( 0==(nint)ptr)
      {
        throw new ConstException("OnTextDot", "property_m_display");
      }
      *((int*)((nint)ptr+52)) = value;
    }
  }

// from public ON_TextDot::EmergencyDestroy
    public unsafe void EmergencyDestroy( )
{
  ON_TextDot* ptr = this.m_ptr;
  if( 0==(nint)ptr )
  {
    throw new ConstException("OnTextDot", "EmergencyDestroy");
  }
  // Writable wrappers only. After this the native object should not be used through this wrapper.
  Module1.ON_TextDot_EmergencyDestroy(ptr);
}

    /// <summary>
    /// Gets the point which locates the dot.
    /// </summary>
    /// <returns>(read-only) 3d point object.</returns>
    public unsafe IOn3dPoint Point( )
{
  // Like the m_point property, this getter reads through m_cptr and works on a read-only wrapper.
  ON_TextDot* ptr = this.m_cptr;
  if( 0==(nint)ptr )
  {
    throw new ConstException("OnTextDot", "Point");
  }
  ON_3dPoint* wrapperRet = Module1.ON_TextDot_Point(ptr);
  return new On3dPoint(wrapperRet, this);
}

    /// <summary>
    /// Sets the point which defines the dot.
    /// </summary>
    /// <param name="point">(read-only) 3d point object reference.</param>
    public unsafe void SetPoint( IOn3dPoint point)
{
  ON_TextDot* ptr = this.m_ptr;
  if( 0==(nint)ptr )
  {
    throw new ConstException("OnTextDot", "SetPoint");
  }
  On3dPoint ref_point = (On3dPoint)point;
  // The point must be the concrete On3dPoint type, or the cast throws.
  Module1.ON_TextDot_SetPoint(ptr, ref_point.constPointer);
}

    /// <summary>
    /// Gets the height of the text in pixels.
    /// </summary>
    /// <returns>Height value in pixels.</returns>
    public unsafe int Height( )
{
  // Reads through m_cptr, so this works on read-only wrappers, like the m_height property.
  ON_TextDot* ptr = this.m_cptr;
  if( 0==(nint)ptr )
  {
    throw new ConstException("OnTextDot", "Height");
  }
  return Module1.ON_TextDot_Height(ptr);
}

    /// <summary>
    /// Sets the height of the text in pixels
    /// </summary>
    /// <param name="arg1">Text height in pixels.</param>
    public unsafe void SetHeight( int arg1)
{
  ON_TextDot* ptr = this.m_ptr;
  if( 0==(nint)ptr )
  {
    throw new ConstException("OnTextDot", "SetHeight");
  }
  Module1.ON_TextDot_SetHeight(ptr, arg1);
}

    /// <summary>
    /// Gets the string of text to appear on the dot.
    /// </summary>
    /// <returns>Text string.</returns>
    public unsafe string TextString( )
{
  // Reads through m_cptr, so this works for const dots as well.
  return new string(Module1.ON_TextDot_TextString(this.m_cptr));
}

    /// <summary>
    /// Gets the name of the font to use to draw the dot.
    /// </summary>
    /// <returns>Font name or face.</returns>
    public unsafe string FontFace( )
{
  return new string(Module1.ON_TextDot_FontFace(this.m_cptr));
}

    /// <summary>
    /// Creates a copy of the OnTextDot object
    /// </summary>
    /// <returns>OnTextDot object.</returns>
    public unsafe OnTextDot Duplicate( )
{
  // The copy is owned by the new wrapper. A native null gives null.
  ON_TextDot* wrapperRet = Module1.ON_TextDot_Duplicate(this.m_cptr);
  if( 0==(nint)wrapperRet ) return null;
  return new OnTextDot(wrapperRet, true, null);
}

    /// <summary>
    /// Attempts to cast a OnObject to a OnTextDot.
    /// </summary>
    public static unsafe OnTextDot Cast(OnObject from)
    {
      // The result shares from's object, does not delete it, and holds from as owner.
      ON_TextDot* wrapperRet = Module1.ON_TextDot_Cast(from.m_ptr);
      if( 0==(nint)wrapperRet ) return null;
      return new OnTextDot(wrapperRet, false, from);
    }

    /// <summary>
    /// Attempts to cast a IOnObject to a IOnTextDot.
    /// </summary>
    public static unsafe IOnTextDot ConstCast(IOnObject from)
    {
      // The result is a read-only view built from from's const pointer.
      ON_TextDot* wrapperRet = Module1.ON_TextDot_ConstCast(((OnObject)from).m_cptr);
      if( 0==(nint)wrapperRet ) return null;
      return new OnTextDot(wrapperRet, from);
    }
  #endregion /* PublicSection */

  #region AUTO-GEN DisposeSection
  /// <summary>
  /// Pointers are cleared first, and the base Dispose still runs if that step throws.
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

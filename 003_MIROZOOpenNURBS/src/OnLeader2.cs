namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Used to create and publish Leader2 objects.
  /// </summary>
  public partial class OnLeader2 : OnAnnotation2, IOnLeader2
  {
    /// <summary>
    /// A null m_ptr marks a read-only wrapper. Every mutating method checks it and throws
    /// ConstException.
    /// </summary>
    internal unsafe ON_Leader2* m_ptr; // pointer to non-const object
    internal unsafe ON_Leader2* m_cptr; // pointer to const object

    public unsafe OnLeader2() : this(Module1.ON_Leader2_New((ON_Leader2*)Module1.@new((uint)sizeof(ON_Leader2))), true, null) { }
    internal unsafe OnLeader2(ON_Leader2* ptr, object owner) : base((ON_Annotation2*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    internal unsafe OnLeader2(ON_Leader2* ptr, bool handleDelete, object owner) : base((ON_Annotation2*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }

    protected unsafe OnLeader2(System.ValueType s) : base(s)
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
  /// Keeps the Leader2, Annotation2, Geometry and Object pointers pointing at the same native
  /// object. A null ptr makes all of them read-only.
  /// </summary>
  internal 
  unsafe void SetPointers(ON_Leader2* cptr, ON_Leader2* ptr)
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
  /// Works only on a wrapper with no attached object. It returns false when a pointer is already
  /// set or ptr is zero.
  /// </summary>
  protected 
  unsafe bool SetNativePointers(System.IntPtr ptr, bool bConstOnly)
  {
    if( null==m_cptr && null==m_ptr && System.IntPtr.Zero!=ptr)
    {
      m_cptr = (ON_Leader2*)ptr.ToPointer();
      if( !bConstOnly )
        m_ptr = (ON_Leader2*)ptr.ToPointer();
      base.SetNativePointers(ptr, bConstOnly);
      return true;
    }
    return false;
  }

  /// <summary>
  /// Const wrappers take no ownership, whatever doDelete says. A zero pointer returns
  /// null.
  /// </summary>
  public static unsafe OnLeader2 WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete, object owner)
  {
    if( System.IntPtr.Zero==ptr ) return null;
    if( isConst )
      return new OnLeader2((ON_Leader2*)ptr.ToPointer(), owner);
    return new OnLeader2((ON_Leader2*)ptr.ToPointer(), doDelete, owner);
  }

  public static unsafe OnLeader2 WrapNativePointer(System.IntPtr ptr, bool isConst, bool doDelete)
  {
    if( System.IntPtr.Zero==ptr ) return null;
    if( isConst )
      return new OnLeader2((ON_Leader2*)ptr.ToPointer(), null);
    return new OnLeader2((ON_Leader2*)ptr.ToPointer(), doDelete, null);
  }
  #endregion /* InternalsSection */

  #region AUTO-GEN MgdReleaseNativeSection
  /// <summary>
  /// Clears the pointers only. Freeing the native memory is left to the base Dispose.
  /// </summary>
  unsafe void ReleaseNativePointer()
  {
    m_ptr = null;
    m_cptr = null;
  }
  #endregion /* MgdReleaseNativeSection */

  #region AUTO-GEN PublicSection

// from public ON_Leader2::AddPoint
    /// <summary>
    /// Appends a point to the end of the leader.
    /// </summary>
    public unsafe void AddPoint( IOn2dPoint point)
{
  ON_Leader2* ptr = this.m_ptr;
  if( 0==(nint)ptr )
  {
    throw new ConstException("OnLeader2", "AddPoint");
  }
  // The point is passed by its const pointer, so an IOn2dPoint that is not really an On2dPoint
  // makes this cast throw InvalidCastException.
  On2dPoint ref_point = (On2dPoint)point;
  Module1.ON_Leader2_AddPoint(ptr, ref_point.m_cptr);
}
// from public ON_Leader2::RemovePoint
    /// <summary>
    /// Removes the last point from the list.
    /// </summary>
    public unsafe bool RemovePoint( )
{
  ON_Leader2* ptr = this.m_ptr;
  if( 0==(nint)ptr )
  {
    throw new ConstException("OnLeader2", "RemovePoint");
  }
  // An index of -1 asks the native call to remove the last point. The result reports whether a
  // point was removed.
  return Module1.ON_Leader2_RemovePoint(ptr, -1);
}

    /// <summary>
    /// Removes the point at a given index.
    /// </summary>
    public unsafe bool RemovePoint( int index)
{
  ON_Leader2* ptr = this.m_ptr;
  if( 0==(nint)ptr )
  {
    throw new ConstException("OnLeader2", "RemovePoint");
  }
  return Module1.ON_Leader2_RemovePoint(ptr, index);
}
// from public ON_Leader2::GetV2Form
    public unsafe void GetV2Form( ref MIROZO.OpenNURBS.OnLeader leader)
{
  ON_Leader2* ptr = this.m_ptr;
  if( 0==(nint)ptr )
  {
    throw new ConstException("OnLeader2", "GetV2Form");
  }
  // Writes into leader's native object, so leader must be a writable wrapper.
  Module1.ON_Leader2_GetV2Form(ptr, leader.m_ptr);
}
// from public ON_Leader2::CreateFromV2
    /// <summary>
    /// Sets this instance as the V2 equivalent of v2_ann.
    /// </summary>
    /// <param name="v2_ann">The annotation from which to generate the v5 annotation.</param>
    /// <param name="settings">The 'settings' instance defining coordinate systems and 
    /// scale factors.</param>
    /// <param name="dimstyle_index">If this value is bigger than -1 it is taken
    /// to be the index of the dimension style in settings that should 
    /// be used during the change. If it is -1, the current dimension
    /// style is used.</param>
    /// <returns></returns>
    public unsafe bool CreateFromV2( IOnAnnotation v2_ann, IOn3dmAnnotationSettings settings, int dimstyle_index)
{
  ON_Leader2* ptr = this.m_ptr;
  if( 0==(nint)ptr )
  {
    throw new ConstException("OnLeader2", "CreateFromV2");
  }
  ON_Annotation* native_v2_ann;
  ON_3dmAnnotationSettings* native_settings;
  {
    // Both casts need the concrete wrapper types, and a null argument throws before the native
    // call. A dimstyle_index of -1 means the current dimension style, as the parameter docs say.
    native_v2_ann = ((OnAnnotation)v2_ann).m_cptr;
  }
  {
    native_settings = ((On3dmAnnotationSettings)settings).m_cptr;
  }
  return Module1.ON_Leader2_CreateFromV2(ptr, native_v2_ann, native_settings, dimstyle_index);
}
// from public ON_Leader2::GetArrowHeadDirection
    /// <summary>
    /// Gets the vector representing the direction of the arrow head.
    /// </summary>
    /// <param name="arrowhead_dir"></param>
    /// <returns></returns>
    public unsafe bool GetArrowHeadDirection( ref On2dVector arrowhead_dir)
{
  // Even though this reads from a const leader, the output vector must be writable because its
  // m_ptr receives the result.
  ON_2dVector* ref_arrowhead_dir = arrowhead_dir.m_ptr;
  return Module1.ON_Leader2_GetArrowHeadDirection(this.m_cptr, ref_arrowhead_dir);
}
// from public ON_Leader2::GetArrowHeadTip
    /// <summary>
    /// Gets the leader's tip point.
    /// </summary>
    /// <param name="arrowhead_tip"></param>
    /// <returns></returns>
    public unsafe bool GetArrowHeadTip( ref On2dPoint arrowhead_tip)
{
  ON_2dPoint* ref_arrowhead_tip = arrowhead_tip.m_ptr;
  return Module1.ON_Leader2_GetArrowHeadTip(this.m_cptr, ref_arrowhead_tip);
}
// from public ON_Leader2::Duplicate
    /// <summary>
    /// Returns a copy of this leader.
    /// </summary>
    /// <returns></returns>
    public unsafe OnLeader2 Duplicate( )
{
  // The duplicate belongs to the new wrapper, which deletes it on dispose. A null result comes
  // back as null.
  ON_Leader2* wrapperRet = Module1.ON_Leader2_Duplicate(this.m_cptr);
  if( 0==(nint)wrapperRet ) return null;
  return new OnLeader2(wrapperRet, true, null);
}

    /// <summary>
    /// Attempts to cast a OnObject to a OnLeader2.
    /// </summary>
    public static unsafe OnLeader2 Cast(OnObject from)
    {
      // The result shares from's native object, does not delete it, and keeps from alive as its
      // owner.
      ON_Leader2* wrapperRet = Module1.ON_Leader2_Cast(from.m_ptr);
      if( 0==(nint)wrapperRet ) return null;
      return new OnLeader2(wrapperRet, false, from);
    }

    /// <summary>
    /// Attempts to cast a IOnObject to a IOnLeader2.
    /// </summary>
    public static unsafe IOnLeader2 ConstCast(IOnObject from)
    {
      // Built from the const pointer, so the result never allows edits.
      ON_Leader2* wrapperRet = Module1.ON_Leader2_ConstCast(((OnObject)from).m_cptr);
      if( 0==(nint)wrapperRet ) return null;
      return new OnLeader2(wrapperRet, from);
    }
  #endregion /* PublicSection */

  #region AUTO-GEN DisposeSection
  /// <summary>
  /// The pointers are cleared first, then the base disposes, even when clearing throws.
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

    public unsafe On2dPoint Dim2dPoint(int point_index)
    {
      On2dPoint rc = new On2dPoint();
      Module1.ON_Leader2_Dim2dPoint(m_cptr, point_index, rc.m_ptr);
      return rc;
    }

    public unsafe On3dPoint Dim3dPoint(int point_index)
    {
      On3dPoint rc = new On3dPoint();
      Module1.ON_Leader2_Dim3dPoint(m_cptr, point_index, rc.m_ptr);
      return rc;
    }
  }
}

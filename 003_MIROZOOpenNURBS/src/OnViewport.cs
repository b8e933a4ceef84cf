/*
 * Wraps a native viewport so callers can set up a camera and viewing frustum and read back planes,
 * corner rectangles, transforms and extents derived from it. The class redeclares m_ptr and m_cptr
 * with the viewport type, so each level of the class hierarchy holds its own copy of the pointers.
 * The constructors hand the same address to OnGeometry, and SetPointers writes the viewport,
 * geometry and object levels together. Queries read through m_cptr and work on read-only wrappers,
 * while setters take m_ptr and throw ConstException when it is null. Most methods forward their
 * arguments to the matching UnsafeNativeMethods call and return its result, filling output objects
 * through their own native pointers.
 */
namespace MIROZO.OpenNURBS
{
  using System;
  using System.Runtime.InteropServices;

  /// <summary>
  /// <para>OnViewport defines a viewing frustum.</para>
  /// </summary>
  public class OnViewport : OnGeometry, IOnViewport  
  {
    /// <summary>
    /// Hides the base pointer of the same name with the viewport type; it is null on read-only
    /// wrappers.
    /// </summary>
    internal new unsafe ON_Viewport* m_ptr;
    /// <summary>
    /// Read pointer, set by both constructors so queries work whether or not the wrapper is
    /// writable.
    /// </summary>
    internal new unsafe ON_Viewport* m_cptr;

    #region OnViewport child interitence constructors

    // internal management
    internal unsafe OnViewport(ON_Viewport* ptr, object owner) : base ((ON_Geometry*)ptr, owner)
    {
      // Becomes false once the fields are set. If an assignment throws, the finally block disposes
      // the base part, which already received the pointer through the base constructor.
      bool bLinkException = true;
      try
      {
        m_cptr = ptr;
        m_ptr = null;
        bLinkException = false;
      }
      finally
      {
        if (bLinkException)
        {
          base.Dispose(true);
        }
      }
    }


    /// <summary>
    /// Writable wrapper. handleDelete is passed only to the base constructor, so this class keeps
    /// no delete flag of its own.
    /// </summary>
    internal unsafe OnViewport(ON_Viewport* ptr, bool handleDelete, object owner) : base ((ON_Geometry*)ptr, handleDelete, owner)
    {
      bool bLinkException = true;
      try
      {
        m_ptr = ptr;
        m_cptr = ptr;
        bLinkException = false;
      }
      finally
      {
        if (bLinkException)
        {
          base.Dispose(true);
        }
      }
    }

    #endregion

    #region pointers


    /// <summary>
    /// Because each level redeclares the pointer fields, all three copies are written: the viewport
    /// fields here, the OnGeometry fields through base, and the OnObject fields through a cast.
    /// Skipping any one would leave that level reading a different pointer from the others.
    /// </summary>
    internal unsafe void SetPointers(ON_Viewport* cptr, ON_Viewport* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
      base.m_cptr = (ON_Geometry *)cptr;
      base.m_ptr = (ON_Geometry *)ptr;
      ((OnObject)this).m_cptr=(ON_Object *)cptr;
      ((OnObject)this).m_ptr=(ON_Object *)ptr;
    }

    [return:MarshalAs(UnmanagedType.U1)]
    protected bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      bool rc = false;
      unsafe
      {
      // Attaches only when this level has no pointers yet and ptr is non-zero. It then forwards
      // the same ptr and bConstOnly to OnGeometry so the levels match, and returns true here
      // whatever the base call returns.
      if (null == m_cptr && null == m_ptr && ptr != IntPtr.Zero)
        {
          m_cptr = (ON_Viewport*)ptr;
          if( !bConstOnly )
            m_ptr = (ON_Viewport*)ptr;
          base.SetNativePointers(ptr,bConstOnly);
          rc = true;
      }
      }
      return rc;
    }
    

    /// <summary>
    /// <para>This function is used internally.</para>
    /// </summary>
    /// <param name="ptr">
    /// <para>unmanaged pointer</para>
    /// </param>
    /// <param name="isConst">
    /// <para>true if this is a const pointer</para>
    /// </param>
    /// <returns>
    /// <para>an instance of this class</para>
    /// </returns>
    public static OnViewport WrapNativePointer( IntPtr ptr, bool isConst, bool doDelete, Object owner)
    {
          // A zero pointer yields null rather than a wrapper.
          if( ptr == IntPtr.Zero )
        return null;
      OnViewport result;
      unsafe
      {
      // Const wraps are not owned, so doDelete is not used on this path; owner is kept alive.
      if( isConst )
          result = new OnViewport( (ON_Viewport *)ptr, owner );
      else
          result = new OnViewport( (ON_Viewport *)ptr, doDelete, owner );
      }
      return result;
    }

    public static OnViewport WrapNativePointer( IntPtr ptr, bool isConst, bool doDelete)      
        {
          if( ptr == IntPtr.Zero )
        return null;
      OnViewport result;
      unsafe
      {
      // Behaves like the four-argument overload with no owner object.
      if( isConst )
          result = new OnViewport( (ON_Viewport *)ptr, null );
      else
          result = new OnViewport( (ON_Viewport *)ptr, doDelete, null );
      }
      return result;
    }
    #endregion

    #region Methods

    /// <summary>
    /// Clears only the viewport-level pointers; the base levels are left to base.Dispose.
    /// </summary>
    private void destruct()
    {
      unsafe
      {
        m_cptr = null;
        m_ptr = null;
    }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool IsValidCamera()
    {
      unsafe
      {
      // Reads through m_cptr, so this works on read-only wrappers; the other validity check does
      // the same.
      return UnsafeNativeMethods.ON_Viewport_IsValidCamera(m_cptr);
    }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool IsValidFrustum()
    {
      unsafe
      {
      return UnsafeNativeMethods.ON_Viewport_IsValidFrustum(m_cptr);
    }
    }

    public void Initialize()
    {
      unsafe
      {
      // Setters share this pattern: read m_ptr once, throw ConstException for a read-only wrapper,
      // then make the native call with the writable pointer.
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "Initialize");
        UnsafeNativeMethods.ON_Viewport_Initialize(ptr);
    }
  }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool SetProjection(OnEnumerations.view_projection arg1)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "SetProjection");
        // The enum travels to native code as its int value.
        return (UnsafeNativeMethods.ON_Viewport_SetProjection(ptr, (int)arg1));
    }
  }

    public OnEnumerations.view_projection Projection()
    {
      unsafe
      {
      // The cast accepts any int from native code, including values that match no named member of
      // view_projection.
      int rc = UnsafeNativeMethods.ON_Viewport_Projection(m_cptr);
      return (OnEnumerations.view_projection) rc;
      
    }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool SetCameraLocation(IOn3dPoint arg1)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "SetCameraLocation");
        // The interface argument is cast to On3dPoint, so any other IOn3dPoint implementation
        // throws InvalidCastException. The point's constPointer is what gets passed.
        ON_3dPoint * _xclass_arg1 = ((On3dPoint) arg1).constPointer;
        return (UnsafeNativeMethods.ON_Viewport_SetCameraLocation(ptr, _xclass_arg1));
    }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool SetCameraDirection(IOn3dVector arg1)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "SetCameraDirection");
        // The vector is cast to On3dVector and passed through its m_cptr; SetCameraUp below does
        // the same.
        ON_3dVector * _xclass_arg1 = ((On3dVector) arg1).m_cptr;
        return (UnsafeNativeMethods.ON_Viewport_SetCameraDirection(ptr, _xclass_arg1));
    }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool SetCameraUp(IOn3dVector arg1)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "SetCameraUp");
        ON_3dVector * _xclass_arg1 = ((On3dVector) arg1).m_cptr;
        return (UnsafeNativeMethods.ON_Viewport_SetCameraUp(ptr, _xclass_arg1));
    }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool GetCameraFrame(out On3dPoint camera_location, out On3dVector camera_x, out On3dVector camera_y, out On3dVector camera_z)
    {
      // New objects are created before the native call and filled through their m_ptr. Callers
      // therefore always receive new instances, even when the call returns false.
      camera_location = new On3dPoint(); 
      camera_x = new On3dVector(); 
      camera_y = new On3dVector(); 
      camera_z = new On3dVector(); 
      unsafe
      {
      return UnsafeNativeMethods.ON_Viewport_GetCameraFrame(m_cptr, camera_location.m_ptr, camera_x.m_ptr, camera_y.m_ptr, camera_z.m_ptr);
    }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool GetCameraExtents(ref On3dPoint center, double radius, ref OnBoundingBox cambox
    )
    {
      unsafe
      {
        // The native call receives the m_ptr of the caller's existing center and cambox objects,
        // and the references themselves are not replaced. This overload passes 0 as the final
        // argument, while the next one passes bGrowBox.
        ON_3dPoint * _xclass_center = center.m_ptr;
        ON_BoundingBox * _xclass_cambox = cambox.m_ptr;
        return (UnsafeNativeMethods.ON_Viewport_GetCameraExtents(m_cptr, _xclass_center, radius, _xclass_cambox, 0));
      }
    }
    [return:MarshalAs(UnmanagedType.U1)]
    public bool GetCameraExtents(ref On3dPoint center, double radius, ref OnBoundingBox cambox
    , int bGrowBox)
    {
      unsafe
      {
        ON_3dPoint * _xclass_center = center.m_ptr;
        ON_BoundingBox * _xclass_cambox = cambox.m_ptr;
        return (UnsafeNativeMethods.ON_Viewport_GetCameraExtents(m_cptr, _xclass_center, radius, _xclass_cambox, bGrowBox));
      }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool GetCameraExtents(IOnBoundingBox worldbbox, ref OnBoundingBox cambbox
    )
    {
      unsafe
      {
        // The world box is cast to OnBoundingBox and passed through m_cptr, and the camera box
        // through m_ptr. This overload passes 0 as the final argument, unlike the overload that
        // takes bGrowBox.
        ON_BoundingBox * _xclass_worldbbox = ((OnBoundingBox)worldbbox).m_cptr;
        ON_BoundingBox * _xclass_cambbox = cambbox.m_ptr;
        return (UnsafeNativeMethods.ON_Viewport_GetCameraExtents(m_cptr, _xclass_worldbbox, _xclass_cambbox, 0));
      }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool GetCameraExtents(IOnBoundingBox worldbbox, ref OnBoundingBox cambbox
    , int bGrowBox)
    {
      unsafe
      {
        ON_BoundingBox * _xclass_worldbbox = ((OnBoundingBox)worldbbox).m_cptr;
        ON_BoundingBox * _xclass_cambbox = cambbox.m_ptr;
        return (UnsafeNativeMethods.ON_Viewport_GetCameraExtents(m_cptr, _xclass_worldbbox, _xclass_cambbox, bGrowBox));
      }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool SetFrustum(double left, double right, double bottom, double top, double near_dist, double far_dist)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "SetFrustum");
        // The six bounds are forwarded in the order received.
        return (UnsafeNativeMethods.ON_Viewport_SetFrustum(ptr, left, right, bottom, top, near_dist, far_dist));
    }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool SetFrustumAspect(double arg1)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "SetFrustumAspect");
        return (UnsafeNativeMethods.ON_Viewport_SetFrustumAspect(ptr, arg1));
    }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool GetFrustumCenter(ref On3dPoint center)
    {
      // The new point is stored into center before the native call, so the caller's reference is
      // replaced even when the call returns false.
      On3dPoint xloc_center= new On3dPoint();
      center = xloc_center;
      unsafe
      {
        return (UnsafeNativeMethods.ON_Viewport_GetFrustumCenter(m_cptr, xloc_center.m_ptr));
      }
    }
    public double FrustumLeft()
    {
      unsafe
      {
      // Each of the six frustum getters returns one native value read through m_cptr.
      return UnsafeNativeMethods.ON_Viewport_FrustumLeft(m_cptr);
    }
    }

    public double FrustumRight()
    {
      unsafe
      {
      return UnsafeNativeMethods.ON_Viewport_FrustumRight(m_cptr);
    }
    }

    public double FrustumBottom()
    {
      unsafe
      {
      return UnsafeNativeMethods.ON_Viewport_FrustumBottom(m_cptr);
    }
    }

    public double FrustumTop()
    {
      unsafe
      {
      return UnsafeNativeMethods.ON_Viewport_FrustumTop(m_cptr);
    }
    }

    public double FrustumNear()
    {
      unsafe
      {
      return UnsafeNativeMethods.ON_Viewport_FrustumNear(m_cptr);
    }
    }

    public double FrustumFar()
    {
      unsafe
      {
      return UnsafeNativeMethods.ON_Viewport_FrustumFar(m_cptr);
    }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool SetFrustumNearFar(double near_dist, double far_dist, double min_near_dist, double min_near_over_far, double target_dist)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "SetFrustumNearFar");
        // This overload calls ON_Viewport_SetFrustumNearFar. The two-argument overload calls the
        // variant numbered 2, and the center-and-radius overload calls the variant numbered 3.
        return (UnsafeNativeMethods.ON_Viewport_SetFrustumNearFar(ptr, near_dist, far_dist, min_near_dist, min_near_over_far, target_dist));
    }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool SetFrustumNearFar(double near_dist, double far_dist)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "SetFrustumNearFar");
        return (UnsafeNativeMethods.ON_Viewport_SetFrustumNearFar2(ptr, near_dist, far_dist));
    }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool SetFrustumNearFar(IOn3dPoint center, double radius)
    {
      unsafe
      {
      // Checks m_ptr directly instead of copying it to a local first. The center is cast to
      // On3dPoint and passed by its constPointer.
      if (null == m_ptr)
        throw new ConstException("OnViewport", "SetFrustumNearFar");
      On3dPoint xlocCenter=(On3dPoint)center;
      return (UnsafeNativeMethods.ON_Viewport_SetFrustumNearFar3(m_ptr, xlocCenter.constPointer, radius));
    }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool GetNearPlane(ref OnPlane near_plane)
    {
      unsafe
      {
        // The native call writes into the caller's existing plane through its m_ptr. The far,
        // left, right, bottom and top plane getters work the same way.
        ON_Plane * _xclass_near_plane = near_plane.m_ptr;
        return (UnsafeNativeMethods.ON_Viewport_GetNearPlane(m_cptr, _xclass_near_plane));
      }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool GetFarPlane(ref OnPlane far_plane)
    {
      unsafe
      {
        ON_Plane * _xclass_far_plane = far_plane.m_ptr;
        return (UnsafeNativeMethods.ON_Viewport_GetFarPlane(m_cptr, _xclass_far_plane));
      }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool GetFrustumLeftPlane(ref OnPlane left_plane)
    {
      unsafe
      {
        ON_Plane * _xclass_left_plane = left_plane.m_ptr;
        return (UnsafeNativeMethods.ON_Viewport_GetFrustumLeftPlane(m_cptr, _xclass_left_plane));
      }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool GetFrustumRightPlane(ref OnPlane right_plane)
    {
      unsafe
      {
        ON_Plane * _xclass_right_plane = right_plane.m_ptr;
        return (UnsafeNativeMethods.ON_Viewport_GetFrustumRightPlane(m_cptr, _xclass_right_plane));
      }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool GetFrustumBottomPlane(ref OnPlane bottom_plane)
    {
      unsafe
      {
        ON_Plane * _xclass_bottom_plane = bottom_plane.m_ptr;
        return (UnsafeNativeMethods.ON_Viewport_GetFrustumBottomPlane(m_cptr, _xclass_bottom_plane));
      }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool GetFrustumTopPlane(ref OnPlane top_plane)
    {
      unsafe
      {
        ON_Plane * _xclass_top_plane = top_plane.m_ptr;
        return (UnsafeNativeMethods.ON_Viewport_GetFrustumTopPlane(m_cptr, _xclass_top_plane));
      }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool GetNearRect(ref On3dPoint left_bottom, ref On3dPoint right_bottom, ref On3dPoint left_top, ref On3dPoint right_top)
    {
      unsafe
      {
        // Each corner object's m_ptr is read before the call, so every ref argument must already
        // hold an object; a null one throws NullReferenceException. GetFarRect below follows the
        // same rule.
        ON_3dPoint * _xclass_left_bottom = left_bottom.m_ptr;
        ON_3dPoint * _xclass_right_bottom = right_bottom.m_ptr;
        ON_3dPoint * _xclass_left_top = left_top.m_ptr;
        ON_3dPoint * _xclass_right_top = right_top.m_ptr;
        return (UnsafeNativeMethods.ON_Viewport_GetNearRect(m_cptr, _xclass_left_bottom, _xclass_right_bottom, _xclass_left_top, _xclass_right_top));
      }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool GetFarRect(ref On3dPoint left_bottom, ref On3dPoint right_bottom, ref On3dPoint left_top, ref On3dPoint right_top)
    {
      unsafe
      {
        ON_3dPoint * _xclass_left_bottom = left_bottom.m_ptr;
        ON_3dPoint * _xclass_right_bottom = right_bottom.m_ptr;
        ON_3dPoint * _xclass_left_top = left_top.m_ptr;
        ON_3dPoint * _xclass_right_top = right_top.m_ptr;
        return (UnsafeNativeMethods.ON_Viewport_GetFarRect(m_cptr, _xclass_left_bottom, _xclass_right_bottom, _xclass_left_top, _xclass_right_top));
      }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool SetScreenPort(int port_left, int port_right, int port_bottom, int port_top)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "SetScreenPort");
        // Missing depth values become 0, so SetScreenPort(0, 800, 600, 0) passes 0 for both
        // port_near and port_far.
        return (UnsafeNativeMethods.ON_Viewport_SetScreenPort(ptr, port_left, port_right, port_bottom, port_top, 0, 0));
    }
    }
    [return:MarshalAs(UnmanagedType.U1)]
    public bool SetScreenPort(int port_left, int port_right, int port_bottom, int port_top, int port_near)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "SetScreenPort");
        // Only port_far defaults to 0 in this overload.
        return (UnsafeNativeMethods.ON_Viewport_SetScreenPort(ptr, port_left, port_right, port_bottom, port_top, port_near, 0));
    }
    }
    [return:MarshalAs(UnmanagedType.U1)]
    public bool SetScreenPort(int port_left, int port_right, int port_bottom, int port_top, int port_near, int port_far)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "SetScreenPort");
        return (UnsafeNativeMethods.ON_Viewport_SetScreenPort(ptr, port_left, port_right, port_bottom, port_top, port_near, port_far));
    }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool SetCameraAngle(double half_smallest_angle)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "SetCameraAngle");
        // The angle is forwarded unchanged to the native setter.
        return (UnsafeNativeMethods.ON_Viewport_SetCameraAngle(ptr, half_smallest_angle));
    }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool SetCamera35mmLenseLength(double lense_length)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "SetCamera35mmLenseLength");
        return (UnsafeNativeMethods.ON_Viewport_SetCamera35mmLenseLength(ptr, lense_length));
    }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool GetXform(OnEnumerations.coordinate_system srcCS, OnEnumerations.coordinate_system destCS, ref OnXform matrix)
    {
      unsafe
      {
        ON_Xform * _xclass_matrix = matrix.m_ptr;
        // Both coordinate systems are passed as int values, and the matrix is written through its
        // m_ptr.
        return (UnsafeNativeMethods.ON_Viewport_GetXform(m_cptr, (int)srcCS, (int)destCS, _xclass_matrix));
      }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool GetFrustumLine(double screenx, double screeny, ref OnLine world_line)
    {
      unsafe
      {
        ON_Line * _xclass_world_line = world_line.m_ptr;
        // The screen coordinates are passed through unchanged, and the line is filled through
        // world_line's m_ptr.
        return (UnsafeNativeMethods.ON_Viewport_GetFrustumLine(m_cptr, screenx, screeny, _xclass_world_line));
      }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool Extents(double half_view_angle, IOn3dPoint center, double radius)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "Extents");
        // The center is cast to On3dPoint and passed by its constPointer.
        ON_3dPoint * _xclass_center = ((On3dPoint) center).constPointer;
        return (UnsafeNativeMethods.ON_Viewport_Extents(ptr, half_view_angle, _xclass_center, radius));
    }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool Extents(double half_view_angle, IOnBoundingBox world_bbox)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "Extents");
        // The box is cast to OnBoundingBox and passed through its m_cptr.
        ON_BoundingBox * _xclass_world_bbox = ((OnBoundingBox) world_bbox).m_cptr;
          return (UnsafeNativeMethods.ON_Viewport_Extents2(ptr, half_view_angle, _xclass_world_bbox));
      }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool ZoomToScreenRect(int screen_x0, int screen_y0, int screen_x1, int screen_y1)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "ZoomToScreenRect");
        return (UnsafeNativeMethods.ON_Viewport_ZoomToScreenRect(ptr, screen_x0, screen_y0, screen_x1, screen_y1));
    }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool DollyCamera(IOn3dVector dolly_vector)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "DollyCamera");
        // The vector is cast to On3dVector and passed through its m_cptr.
        ON_3dVector * _xclass_dolly_vector = ((On3dVector) dolly_vector).m_cptr;
          return (UnsafeNativeMethods.ON_Viewport_DollyCamera(ptr, _xclass_dolly_vector));
      }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool GetDollyCameraVector(int screen_x0, int screen_y0, int screen_x1, int screen_y1, double proj_plane_dist, ref On3dVector dolly_vector)
    {
      unsafe
      {
        // The viewport is read through m_cptr, so this works on read-only wrappers, and the result
        // goes into dolly_vector through its m_ptr.
        ON_3dVector * _xclass_dolly_vector = dolly_vector.m_ptr;
        return (UnsafeNativeMethods.ON_Viewport_GetDollyCameraVector(m_cptr, screen_x0, screen_y0, screen_x1, screen_y1, proj_plane_dist, _xclass_dolly_vector));
      }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool DollyFrustum(double dolly_distance)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "DollyFrustum");
        return (UnsafeNativeMethods.ON_Viewport_DollyFrustum(ptr, dolly_distance));
    }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool SetViewScale(double x, double y)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "SetViewScale");
        return (UnsafeNativeMethods.ON_Viewport_SetViewScale(ptr, x, y));
    }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool ClipModXformIsIdentity()
    {
      unsafe
      {
        // A read-only query through m_cptr.
        return (UnsafeNativeMethods.ON_Viewport_ClipModXformIsIdentity(m_cptr));
      }
    }

    [return:MarshalAs(UnmanagedType.U1)]
    public bool SetTargetPoint(IOn3dPoint target_point)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "SetTargetPoint");
        ON_3dPoint * _xclass_target_point = ((On3dPoint) target_point).constPointer;
          // Unlike the other point arguments, this point is dereferenced and passed by value.
          return UnsafeNativeMethods.ON_Viewport_SetTargetPoint(ptr,*_xclass_target_point);
      }
    }

    public void SetPerspectiveMinNearOverFar(double min_near_over_far)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "SetPerspectiveMinNearOverFar");
        UnsafeNativeMethods.ON_Viewport_SetPerspectiveMinNearOverFar(ptr, min_near_over_far);
    }
    }

    public double PerspectiveMinNearOverFar()
    {
      unsafe
      {
        // Reads through m_cptr, so this works on read-only wrappers.
        return UnsafeNativeMethods.ON_Viewport_PerspectiveMinNearOverFar(m_cptr);
      }
    }

    public void SetPerspectiveMinNearDist(double min_near_dist)
    {
      unsafe
      {
      ON_Viewport* ptr = m_ptr;
      if (null == ptr)
        throw new ConstException("OnViewport", "SetPerspectiveMinNearDist");
        UnsafeNativeMethods.ON_Viewport_SetPerspectiveMinNearDist(ptr, min_near_dist);
    }
    }

    public double PerspectiveMinNearDist()
    {
      unsafe
      {
        return UnsafeNativeMethods.ON_Viewport_PerspectiveMinNearDist(m_cptr);
      }
    }

    public OnViewport Duplicate()
    {
      unsafe
      {
      // Duplication starts from the read pointer, so a read-only viewport can be copied. The copy
      // is wrapped as writable, with handleDelete true and no owner.
      ON_Viewport* cpp_rc = UnsafeNativeMethods.ON_Viewport_Duplicate(m_cptr);
      if (null == cpp_rc)
        return null;
      return new OnViewport(cpp_rc, true, null);
    }
    }

    public static OnViewport Cast(OnObject from)
    {
      unsafe
      {
      // Uses the source's writable m_ptr. The result is a writable wrapper that does not handle
      // deletion and holds from as its owner.
      ON_Viewport * ptr = UnsafeNativeMethods.ON_Viewport_Cast(from.m_ptr);
      if (null == ptr) return null;
      return new OnViewport(ptr,false, from);
    }
    }

    public static IOnViewport ConstCast(IOnObject from)
    {
      unsafe
      {
      // Uses the source's m_cptr and returns a read-only wrapper that holds from as its owner. An
      // IOnObject that is not an OnObject throws InvalidCastException at the cast.
      ON_Viewport * ptr = UnsafeNativeMethods.ON_Viewport_ConstCast(((OnObject)from).m_cptr);
      if (null == ptr) return null;
      return new OnViewport(ptr,from);
    }
    }

    #endregion

    protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool disposing)
    {
      if (disposing)
      {
        // The finally block runs base.Dispose(true) even if destruct throws, so the base cleanup
        // is never skipped on this path.
        try
      {
            destruct();
      }
          finally
          {
            base.Dispose(true);
        }
      }
      else
      {
        // The finalizer path leaves the viewport fields as they are and goes straight to the base.
        base.Dispose(false);
      }
    }
  }
}

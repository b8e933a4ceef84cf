using System;
using System.Runtime.InteropServices;
namespace MIROZO.OpenNURBS
{
 /// <summary>
 /// Point arrays, point lists and point clouds are commonly used to
 /// store locations of objects being rendered with points.
 /// </summary>
#pragma warning disable 1591
 public class OnPointCloud : OnGeometry, IOnPointCloud
#pragma warning restore 1591
 {
  /// <summary>
  /// Mutable pointer to the native cloud. It is null for read-only wrappers, and every setter and
  /// mutating method throws ConstException in that case.
  /// </summary>
  internal unsafe ON_PointCloud* m_ptr;
  /// <summary>
  /// Read-only pointer used by all getters and query methods.
  /// </summary>
  internal unsafe ON_PointCloud* PointCloudConstPtr;

  #region constructors
  public unsafe OnPointCloud() : this(Module1.ON_PointCloud_New((ON_PointCloud*)Module1.@new((uint)sizeof(ON_PointCloud))), true, null) { }
  /// <summary>
  /// Builds a read-only wrapper; m_ptr stays null, so any attempt to change the cloud throws.
  /// </summary>
  internal unsafe OnPointCloud( ON_PointCloud* ptr, object owner)
   : base( (ON_Geometry*)ptr, owner)
  {
   // If setup fails, the finally block calls the base Dispose so the partly built object is
   // cleaned up.
   bool success = false;
   try
   {
    PointCloudConstPtr = ptr;
    m_ptr = null;
#region selfinit

#endregion
    success = true;
   }
   finally
   {
    if( !success )
    {
     base.Dispose(true);
    }
   }
  }
  /// <summary>
  /// Builds a writable wrapper that uses one native pointer for both access paths; handleDelete
  /// decides in the base whether the native object is freed.
  /// </summary>
  internal unsafe OnPointCloud( ON_PointCloud* ptr
                           , [MarshalAs(UnmanagedType.U1)] bool handleDelete
                           , object owner)
   : base( (ON_Geometry*)ptr, handleDelete, owner)
  {
   bool success = false;
   try
   {
    m_ptr = ptr;
    PointCloudConstPtr = ptr;
#region selfinit

#endregion
    success = true;
   }
   finally
   {
    if( !success )
    {
     base.Dispose(true);
    }
   }
  }
  /// <summary>
  /// Keeps this level and the ON_Geometry base pointing at the same native cloud.
  /// </summary>
  internal unsafe void SetPointers( ON_PointCloud* cptr, ON_PointCloud* ptr)
  {
   PointCloudConstPtr = cptr;
   m_ptr = ptr;
   base.SetPointers((ON_Geometry*)cptr, (ON_Geometry*)ptr);
  }
  #endregion

  [return: MarshalAs(UnmanagedType.U1)]
  protected unsafe bool SetNativePointers(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool bConstOnly)
  {
   // Attaches pointers only to an empty wrapper and only for a non-zero IntPtr; otherwise it
   // returns false and changes nothing.
   if( PointCloudConstPtr==null && m_ptr==null && ptr!=System.IntPtr.Zero )
   {
    PointCloudConstPtr = (ON_PointCloud*)ptr.ToPointer();
    if( !bConstOnly ) m_ptr = (ON_PointCloud*)ptr.ToPointer();
    base.SetNativePointers( ptr, bConstOnly);
    return true;
   }
   return false;
  }

  /// <summary>
  /// WrapNativePointer is the only function whose use could allow construction of
  /// valid non-const OnPointCloud objects from an IntPtr to a const object.
  /// DO NOT USE THIS FUNCTION unless you are completely sure you know what you are doing.
  /// </summary>
  /// <returns>
  /// valid OnPointCloud</returns>
  /// <param name="ptr"></param>
  /// <param name="isConst"></param>
  /// <param name="doDelete"></param>
  /// <param name="owner"></param>
  public new static unsafe OnPointCloud WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete, object owner)
  {
   // Returns null for a zero pointer. A const wrapper drops doDelete.
   if( ptr==System.IntPtr.Zero )
    return null;
   else if( isConst )
    return new OnPointCloud((ON_PointCloud*) ptr.ToPointer(), owner );
   else
    return new OnPointCloud((ON_PointCloud*) ptr.ToPointer(), doDelete, owner);
  }
  /// <summary>
  /// WrapNativePointer is the only function whose use could allow construction of
  /// valid non-const OnPointCloud objects from an IntPtr to a const object.
  /// DO NOT USE THIS FUNCTION unless you are completely sure you know what you are doing.
  /// </summary>
  /// <returns>
  /// valid OnPointCloud</returns>
  /// <param name="ptr"></param>
  /// <param name="isConst"></param>
  /// <param name="doDelete"></param>
  public new static unsafe OnPointCloud WrapNativePointer(System.IntPtr ptr, [MarshalAs(UnmanagedType.U1)] bool isConst, [MarshalAs(UnmanagedType.U1)] bool doDelete)
  {
   // Same as the overload above, with no owner for the writable case.
   if( ptr==System.IntPtr.Zero )
    return null;
   else if( isConst )
    return new OnPointCloud((ON_PointCloud*) ptr.ToPointer(), (object)null);
   else
    return new OnPointCloud((ON_PointCloud*) ptr.ToPointer(), doDelete, (object)null );
  }

  #region methods
#region selfimp

  /// <summary>
  /// RemoveRef will do pointer manipulation.
  /// </summary>
  private unsafe void RemoveRef()
  {
    // Clears only the managed pointers. The base Dispose decides whether the native cloud is
    // freed.
    m_ptr = null;
    PointCloudConstPtr = null;
  }
#endregion
  #endregion

  #region IOnPointCloud specific
  /// <summary>Point locations.</summary>
  unsafe IOn3dPointArray IOnPointCloud.Points2
  {
   get
   {
    // The point array is read at byte offset 12 of ON_PointCloud. Together with offsets 28, 44,
    // 60, 76, 80, 208 and 256 below, this must match the native layout exactly.
    return new On3dPointArray((ON_3dPointArray*)((byte*)PointCloudConstPtr + 12),this);
   }
  }
  /// <summary>Point locations.</summary>
  public unsafe On3dPointArray Points2
  {
   get
   {
    // A writable wrapper gives a writable array view; a const wrapper gives a read-only one.
    if( m_ptr == null )
    return new On3dPointArray((ON_3dPointArray*)((byte*)PointCloudConstPtr + 12),this);
    else
    return new On3dPointArray((ON_3dPointArray*)((byte*)m_ptr + 12),false,this);
   }
   set
   {
    // The native setter replaces the array at offset 12 with the contents of value. value must not
    // be null, because its m_cptr is read.
    if( m_ptr == null ) throw new ConstException("OnPointCloud", "property_m_P");
    NativeMethods.ON_PointCloud_propset_m_P((ON_3dPointArray*)((byte*)m_ptr + 12),value.m_cptr);
   }
  }
  /// <summary>Point normal vectors.</summary>
  unsafe IArrayOn3dVector IOnPointCloud.Normals2
  {
   get
   {
    // The normals array starts at offset 28, which is 16 bytes after the point array.
    return new ArrayOn3dVector((NativeVector3dArray*)((byte*)PointCloudConstPtr + 28),this);
   }
  }
  /// <summary>Point normal vectors.</summary>
  public unsafe ArrayOn3dVector Normals2
  {
   get
   {
    if( m_ptr == null )
    return new ArrayOn3dVector((NativeVector3dArray*)((byte*)PointCloudConstPtr + 28),this);
    else
    return new ArrayOn3dVector((NativeVector3dArray*)((byte*)m_ptr + 28),false,this);
   }
  }
  /// <summary>Point colors.</summary>
  unsafe IArrayOnColor IOnPointCloud.Colors2
  {
   get
   {
    // The colors array starts at offset 44.
    return new ArrayOnColor((NativeColorArray*)((byte*)PointCloudConstPtr + 44),this);
   }
  }
  /// <summary>Point colors.</summary>
  public unsafe ArrayOnColor Colors2
  {
   get
   {
    if( m_ptr == null )
    return new ArrayOnColor((NativeColorArray*)((byte*)PointCloudConstPtr + 44),this);
    else
    return new ArrayOnColor((NativeColorArray*)((byte*)m_ptr + 44),false,this);
   }
  }
  /// <summary>
  /// For drawing point clouds (that have hidden points) from a set of cameras.
  /// </summary>
  unsafe IArraybool IOnPointCloud.HiddenFlags2
  {
   get
   {
    // The hidden-flag array starts at offset 60.
    return new Arraybool((NativeBoolArray*)((byte*)PointCloudConstPtr + 60),this);
   }
  }
  /// <summary>
  /// For drawing point clouds (that have hidden points) from a set of cameras.
  /// </summary>
  public unsafe Arraybool HiddenFlags2
  {
   get
   {
    if( m_ptr == null )
    return new Arraybool((NativeBoolArray*)((byte*)PointCloudConstPtr + 60),this);
    else
    return new Arraybool((NativeBoolArray*)((byte*)m_ptr + 60),false,this);
   }
  }
  /// <summary>
  /// Number of points flagged as hidden.
  /// </summary>
  public unsafe int m_hidden_count
  {
   get
   {
    // The hidden count is read as a raw int at offset 76. Writing it directly does not touch the
    // flag array, so a maintainer has to keep the two in step.
    return *(int*)((byte*)PointCloudConstPtr + 76);
   }
   set
   {
    if( m_ptr == null ) throw new ConstException("OnPointCloud", "property_m_hidden_count");
    *(int*)((byte*)m_ptr + 76) = value;
   }
  }
  /// <summary>
  /// The plane plane parameter is valid when the point locations are
  /// planar. (Then the plane.PlaneEquationt() = heights from plane).
  /// </summary>
  unsafe IOnPlane IOnPointCloud.m_plane
  {
   get
   {
    // The plane is stored inline at offset 80, and the view refers into the cloud itself.
    return new OnPlane((ON_Plane*)((byte*)PointCloudConstPtr + 80),this);
   }
  }
  /// <summary>
  /// The plane plane parameter is valid when the point locations are
  /// planar. (Then the plane.PlaneEquationt() = heights from plane).
  /// </summary>
  public unsafe OnPlane m_plane
  {
   get
   {
    if( m_ptr == null )
    return new OnPlane((ON_Plane*)((byte*)PointCloudConstPtr + 80),this);
    else
    return new OnPlane((ON_Plane*)((byte*)m_ptr + 80),false,this);
   }
  }
  /// <summary>If the bounding box is valid, then it bounds the points.</summary>
  unsafe IOnBoundingBox IOnPointCloud.m_bbox
  {
   get
   {
    // The bounding box is stored inline at offset 208, which leaves 128 bytes for the plane.
    return new OnBoundingBox((ON_BoundingBox*)((byte*)PointCloudConstPtr + 208),this);
   }
  }
  /// <summary>If the bounding box is valid, then it bounds the points.</summary>
  public unsafe OnBoundingBox m_bbox
  {
   get
   {
    if( m_ptr == null )
    return new OnBoundingBox((ON_BoundingBox*)((byte*)PointCloudConstPtr + 208),this);
    else
    return new OnBoundingBox((ON_BoundingBox*)((byte*)m_ptr + 208),false,this);
   }
  }
  /// <summary>
  /// Point cloud flags.
  /// </summary>
  public unsafe uint m_flags
  {
   get
   {
    // The flags are stored as a signed int at offset 256 and reinterpreted as uint, so the bit
    // pattern is kept.
    return (uint)(*(int*)((byte*)PointCloudConstPtr + 256));
   }
   set
   {
    if( m_ptr == null ) throw new ConstException("OnPointCloud", "property_m_flags");
    *(int*)((byte*)m_ptr + 256) = (int)value;
   }
  }
  #endregion


  #region methods specific
  /// <summary>
  /// \brief Completely destroys a point cloud.
  /// </summary>
  public unsafe void Destroy()
  {
   // Destroy and every other mutating call copies m_ptr into a local and throws ConstException
   // when the wrapper is read-only.
   ON_PointCloud* m_ptr0 = m_ptr;
   if( m_ptr0==null ) throw new ConstException("OnPointCloud", "Destroy");
   NativeMethods.ON_PointCloud_Destroy(m_ptr0);
  }

  /// <summary>
  /// Same as Destroy but will not attempt to do anything non-trivial
  /// like unhook menus, etc. Can be used in critical error situations
  /// and is called by Destroy().
  /// </summary>
  public unsafe void EmergencyDestroy()
  {
   ON_PointCloud* m_ptr0 = m_ptr;
   if( m_ptr0==null ) throw new ConstException("OnPointCloud", "EmergencyDestroy");
   NativeMethods.ON_PointCloud_EmergencyDestroy(m_ptr0);
  }

  /// <summary>
  /// Gets the number of points in the point array.
  /// </summary>
  public unsafe int PointCount()
  {
   int revalue = NativeMethods.ON_PointCloud_PointCount(PointCloudConstPtr);
   return revalue;
  }

  /// <summary>
  /// Appends a point to the point cloud.
  /// </summary>
  public unsafe void AppendPoint(IOn3dPoint pt)
  {
   ON_PointCloud* m_ptr0 = m_ptr;
   if( m_ptr0==null ) throw new ConstException("OnPointCloud", "AppendPoint");
   // pt must be a concrete On3dPoint, because the cast throws for any other IOn3dPoint.
   On3dPoint inp0 = (On3dPoint)pt;
   NativeMethods.ON_PointCloud_AppendPoint(m_ptr0, inp0.constPointer);
  }

  /// <summary>
  /// Marks the bounding box dirty.
  /// </summary>
  public unsafe void InvalidateBoundingBox()
  {
   ON_PointCloud* m_ptr0 = m_ptr;
   if( m_ptr0==null ) throw new ConstException("OnPointCloud", "InvalidateBoundingBox");
   NativeMethods.ON_PointCloud_InvalidateBoundingBox(m_ptr0);
  }

  /// <summary>
  /// Marks the point cloud as ordered, indicating that ordering 
  /// of trailing data, such as hidden points is important
  /// and should be preserved.
  /// </summary>
  public unsafe void SetOrdered([MarshalAs(UnmanagedType.U1)] bool bOrdered)
  {
   ON_PointCloud* m_ptr0 = m_ptr;
   if( m_ptr0==null ) throw new ConstException("OnPointCloud", "SetOrdered");
   NativeMethods.ON_PointCloud_SetOrdered(m_ptr0, bOrdered);
  }

  /// <summary>
  /// Gets whether or not the point cloud is ordered.  
  /// </summary>
  /// <returns>
  /// true if ordering of trailing data, such as hidden points
  /// is important and should be preserved.
  /// </returns>
  [return: MarshalAs(UnmanagedType.U1)]
  public unsafe bool IsOrdered()
  {
   bool revalue = NativeMethods.ON_PointCloud_IsOrdered(PointCloudConstPtr);
   return revalue;
  }

  /// <summary>
  /// Gets if there is a valid plane for this point cloud.
  /// </summary>
  /// <returns>
  /// true if there is a valid plane for the points.  
  /// </returns>
  [return: MarshalAs(UnmanagedType.U1)]
  public unsafe bool HasPlane()
  {
   bool revalue = NativeMethods.ON_PointCloud_HasPlane(PointCloudConstPtr);
   return revalue;
  }

  /// <summary>
  /// Sets the plane parameter for the point cloud.
  /// </summary>
  /// <param name="arg1"></param>
  public unsafe void SetPlane(IOnPlane arg1)
  {
   ON_PointCloud* m_ptr0 = m_ptr;
   if( m_ptr0==null ) throw new ConstException("OnPointCloud", "SetPlane");
   // arg1 must be an OnPlane, and its const pointer is passed to the native setter.
   OnPlane inp0 = (OnPlane)arg1;
   NativeMethods.ON_PointCloud_SetPlane(m_ptr0, inp0.m_cptr);
  }

  /// <summary>
  /// Gets the plane parameter for the point cloud.
  /// </summary>
  /// <returns>
  /// The plane parameter for the point cloud.
  /// </returns>
  public unsafe IOnPlane Plane()
  {
   // Plane needs a writable wrapper even though it only returns the plane. The result is owned by
   // this wrapper.
   ON_PointCloud* m_ptr0 = m_ptr;
   if( m_ptr0==null ) throw new ConstException("OnPointCloud", "Plane");
   return new OnPlane(NativeMethods.ON_PointCloud_Plane(m_ptr0),this);
  }

  /// <summary>
  /// \brief Returns the height of the i'th point above the plane.
  /// 
  /// \return floating point height.
  /// 
  /// \remarks If m_plane is valid, returns m_plane.PlaneEquation() height.
  ///          m_plane is not valid, returns 0.0.
  /// </summary>
  /// <param name="arg1">
  /// index of the point whose height is returned.
  /// </param>
  public unsafe double Height(int arg1)
  {
   // Height is also limited to writable wrappers; the index is passed to the native code without
   // any check here.
   ON_PointCloud* m_ptr0 = m_ptr;
   if( m_ptr0==null ) throw new ConstException("OnPointCloud", "Height");
   double revalue = NativeMethods.ON_PointCloud_Height(m_ptr0, arg1);
   return revalue;
  }

  /// <summary>
  /// Gets if there are valid normal vectors.
  /// </summary>
  /// <returns>
  /// true if there is a normal vector for each point.  
  /// </returns>
  [return: MarshalAs(UnmanagedType.U1)]
  public unsafe bool HasPointNormals()
  {
   bool revalue = NativeMethods.ON_PointCloud_HasPointNormals(PointCloudConstPtr);
   return revalue;
  }

  /// <summary>
  /// Gets if there are valid colors.
  /// </summary>
  /// <returns>
  /// true if colors are loaded.  
  /// </returns>
  [return: MarshalAs(UnmanagedType.U1)]
  public unsafe bool HasPointColors()
  {
   bool revalue = NativeMethods.ON_PointCloud_HasPointColors(PointCloudConstPtr);
   return revalue;
  }

  /// <summary>
  /// Gets the number of points currently flagged as hidden.
  /// </summary>
  /// <returns>
  /// If not ordered or the hidden point flags haven't been 
  /// created yet, 0 is returned.
  /// </returns>
  public unsafe int HiddenPointCount()
  {
   int revalue = NativeMethods.ON_PointCloud_HiddenPointCount(PointCloudConstPtr);
   return revalue;
  }

  /// <summary>
  /// Removes the hidden flags from all points.
  /// </summary>
  public unsafe void DestroyHiddenPointArray()
  {
   ON_PointCloud* m_ptr0 = m_ptr;
   if( m_ptr0==null ) throw new ConstException("OnPointCloud", "DestroyHiddenPointArray");
   NativeMethods.ON_PointCloud_DestroyHiddenPointArray(m_ptr0);
  }

  /// <summary>
  /// Marks a point as hidden or unhidden.
  /// </summary>
  /// <param name="point_index">Zero-based index of the point in 
  ///  the Points2 array that should be marked as hidden or unhidden.</param>
  /// <param name="bHidden">True to mark the point as hidden, False
  /// to remove the hidden flag and mark the point as visible.</param>
  public unsafe void SetHiddenPointFlag(int point_index, [MarshalAs(UnmanagedType.U1)] bool bHidden)
  {
   ON_PointCloud* m_ptr0 = m_ptr;
   if( m_ptr0==null ) throw new ConstException("OnPointCloud", "SetHiddenPointFlag");
   // point_index is passed through unchecked; its range is up to the native code.
   NativeMethods.ON_PointCloud_SetHiddenPointFlag(m_ptr0, point_index, bHidden);
  }

  /// <summary>
  /// Gets the hidden state of an indexed point.
  /// </summary>
  /// <returns>
  /// True if the point is marked as hidden, otherwise False.
  /// </returns>
  /// <param name="point_index">Zero-based index of the point in
  /// the Points2 array whose hidden state is being queried.</param>
  [return: MarshalAs(UnmanagedType.U1)]
  public unsafe bool PointIsHidden(int point_index)
  {
   bool revalue = NativeMethods.ON_PointCloud_PointIsHidden(PointCloudConstPtr, point_index);
   return revalue;
  }

  /// <summary>
  /// \brief Duplicates an existing point cloud.
  /// 
  /// \return the duplicate point cloud.
  /// 
  /// \remarks Calling code responsible for destroying duplicate point cloud.
  /// </summary>
  public unsafe OnPointCloud Duplicate()
  {
   // The duplicate owns its native copy, because handleDelete is true and there is no owner.
   ON_PointCloud* revalue = NativeMethods.ON_PointCloud_Duplicate(PointCloudConstPtr);
   if( revalue==null) return null;
   return new OnPointCloud(revalue, true, (object)null );
  }

  #endregion

  #region casting, not abstract
  /// <summary>
  /// Casts a <see cref="MIROZO.OpenNURBS.OnObject"/> to an OnPointCloud
  /// </summary>
  /// <returns>
  /// The OnPointCloud which points to the same native object as the left, or null if the
  /// cast failed because the native object is not an ON_PointCloud
  /// </returns>
  /// <param name="from">an OnObject</param>
  public static unsafe OnPointCloud Cast( OnObject from )
  {
   // The cast uses from's writable pointer, so a const source gives the native cast a null
   // pointer. The result never deletes the native object and keeps from alive as its owner.
   ON_PointCloud* ptr = NativeMethods.ON_PointCloud_Cast(from.m_ptr);
   if( ptr==null ) return null;
   return new OnPointCloud(ptr, false, (object)from);
  }

  /// <summary>
  /// Casts an <see cref="MIROZO.OpenNURBS.IOnObject"/> to an IOnPointCloud
  /// </summary>
  /// <returns>
  /// The const OnPointCloud or null if the
  /// cast failed because the native object is not an ON_PointCloud
  /// </returns>
  /// <param name="from">an IOnObject</param>
  public static unsafe IOnPointCloud ConstCast( IOnObject from )
  {
   // The cast to OnObject throws if from is not an OnObject.
   ON_PointCloud* ptr = NativeMethods.ON_PointCloud_ConstCast(((OnObject)from).m_cptr);
   if( ptr==null ) return null;
   return new OnPointCloud(ptr,(object)from);
  }
  #endregion

  /// <summary>
  /// Call Dispose to free unmanaged resources.
  /// </summary>
  /// <remarks>
  /// If called from Dispose(true) we will dispose the unmanaged memory
  /// If called from the finalizer we will not dispose the unmanaged memory
  /// because the finalizer order is undefined.
  /// </remarks>
  /// <param name="a"></param>
  protected override void Dispose([MarshalAs(UnmanagedType.U1)] bool a)
  {
   // When called from a finalizer, the wrapper's pointers are left as they are and only the base
   // runs.
   if( a ) // only delete managed memory if called explicitly
   {
    try {
#region selfdestruct

     // The try/finally makes sure the base dispose runs even if RemoveRef throws.
     RemoveRef();
#endregion
    }
    finally {
     base.Dispose(true);
    }
   }
   else
     base.Dispose(false); // let the base destructor take a crack at freeing memory.
  }

   public unsafe On3dPoint Point(IOnCOMPONENT_INDEX ci)
   {
     On3dPoint rc = new On3dPoint();
     NativeMethods.ON_PointCloud_Point(PointCloudConstPtr, ci == null ? null : ((OnCOMPONENT_INDEX)ci).m_cptr, rc.m_ptr);
     return rc;
   }

   public unsafe bool GetClosestPoint(IOn3dPoint P, ref int closest_point_index)
   {
     return NativeMethods.ON_PointCloud_GetClosestPoint(PointCloudConstPtr, P == null ? null : ((On3dPoint)P).constPointer, ref closest_point_index);
   }

   public unsafe bool GetClosestPoint(IOn3dPoint P, ref int closest_point_index, double maximum_distance)
   {
     return NativeMethods.ON_PointCloud_GetClosestPoint(PointCloudConstPtr, P == null ? null : ((On3dPoint)P).constPointer, ref closest_point_index, maximum_distance);
   }
 }
}

using System;

namespace MIROZO.OpenNURBS
{
  /// <summary>
  /// Array of 3d points (useful for physics, graphics, etc.). 
  /// Note: Do not use this class unless you have a specific reason for using 
  /// an array of ON_3dPoint objects.
  /// </summary>
  [System.Reflection.DefaultMember("Item")]
  public partial class On3dPointArray : ArrayOn3dPoint, IOn3dPointArray
  {
    /// <summary>
    /// Mutable native pointer; null when the wrapper is read-only, and every mutating method throws
    /// ConstException in that case.
    /// </summary>
    internal unsafe ON_3dPointArray* m_ptr;
    /// <summary>
    /// Read-only native pointer used by queries such as the bounding box methods; it is set
    /// whenever any pointer is set.
    /// </summary>
    internal unsafe ON_3dPointArray* m_cptr;

    public unsafe On3dPointArray() : this((ON_3dPointArray*)Module1.@new(16u), true, null) { }

    internal unsafe On3dPointArray(ON_3dPointArray* ptr, object owner) : base((NativeArrayOn3dPoint*)ptr, owner)
    {
      m_cptr = ptr;
      m_ptr = null;
    }

    internal unsafe On3dPointArray(ON_3dPointArray* ptr, bool handleDelete, object owner) : base((NativeArrayOn3dPoint*)ptr, handleDelete, owner)
    {
      m_ptr = ptr;
      m_cptr = ptr;
    }

    /// <summary>
    /// Keeps this class's typed pointers and the base class pointers in step; both must name the
    /// same native array or reads and writes would diverge.
    /// </summary>
    internal unsafe void SetPointers(ON_3dPointArray* cptr, ON_3dPointArray* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
      base.m_cptr = (NativeArrayOn3dPoint*)cptr;
      base.m_ptr = (NativeArrayOn3dPoint*)ptr;
    }
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    protected unsafe bool SetNativePointers(IntPtr ptr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]  bool bConstOnly)
    {
      // Binds only once: if either pointer is already set, or ptr is zero, nothing changes and
      // false is returned.
      if (null == m_cptr && null == m_ptr && ptr != IntPtr.Zero)
      {
        m_cptr = (ON_3dPointArray*)ptr.ToPointer();
        // With bConstOnly the mutable pointer stays null, so the wrapper is read-only.
        if (!bConstOnly)
        {
          m_ptr = (ON_3dPointArray*)ptr.ToPointer();
        }
        // The base wrapper must be bound to the same native array as this class.
        base.SetNativePointers(ptr, bConstOnly);
        return true;
      }
      return false;
    }

    /// <summary>
    /// Returns null for a zero pointer. A const wrapper ignores doDelete, so it never
    /// deletes the native array.
    /// </summary>
    public static unsafe On3dPointArray WrapNativePointer(IntPtr ptr,
                                                          [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool isConst,
                                                          [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
      {
        return null;
      }
      if (isConst)
      {
        return new On3dPointArray((ON_3dPointArray*)ptr.ToPointer(), owner);
      }
      return new On3dPointArray((ON_3dPointArray*)ptr.ToPointer(), doDelete, owner);
    }
    
    /// <summary>
    /// Same as the overload above, with no owner object.
    /// </summary>
    public static unsafe On3dPointArray WrapNativePointer(IntPtr ptr,
                                                          [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool isConst,
                                                          [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool doDelete)
    {
      if (ptr == IntPtr.Zero)
      {
        return null;
      }
      if (isConst)
      {
        return new On3dPointArray((ON_3dPointArray*)ptr.ToPointer(), null);
      }
      return new On3dPointArray((ON_3dPointArray*)ptr.ToPointer(), doDelete, null);
    }
    
    /// <summary>
    /// Only nulls the pointers; freeing native memory is left to the base Dispose.
    /// </summary>
    private unsafe void ClearPointers()
    {
      m_ptr = null;
      m_cptr = null;
    }
    
    /// <summary>
    /// Expand a 3d bounding box to include the points in this point list. 
    /// </summary>
    /// <param name="bbox">in/out bounding volume</param>
    /// <returns>True if successful.</returns>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe bool GetBoundingBox(ref OnBoundingBox bbox)
    {
      ON_BoundingBox* arg1 = bbox.m_ptr;
      // A zero grow flag, so the box is recomputed from the points rather than unioned with its
      // input.
      return Module1.ON_3dPointArray_GetBoundingBox(m_cptr, arg1, 0);
    }

    /// <summary>
    /// Expand a 3d bounding box to include the points in this point list. 
    /// </summary>
    /// <param name="bbox">in/out bounding volume</param>
    /// <param name="bGrowBox">
    /// true
    ///   If bbox is valid on input, then the returned bbox is the union of
    ///   the input bbox and eventual growth.
    /// false
    ///   If bbox is not valid on input, then the returned bbox is the bounding box
    ///   of the geometry.
    /// </param>
    /// <returns>True if successful.</returns>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe bool GetBoundingBox(ref OnBoundingBox bbox, int bGrowBox)
    {
      ON_BoundingBox* arg1 = bbox.m_ptr;
      // A nonzero bGrowBox unions with bbox when bbox is valid on input.
      return Module1.ON_3dPointArray_GetBoundingBox(m_cptr, arg1, bGrowBox);
    }

    /// <summary>
    /// Get the tight bounding box of the list.
    /// </summary>
    /// <param name="tight_bbox">in/out bounding volume</param>
    /// <returns>True if successful.</returns>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe bool GetTightBoundingBox(ref OnBoundingBox tight_bbox)
    {
      ON_BoundingBox* arg1 = tight_bbox.m_ptr;
      // No grow and no transform.
      return Module1.ON_3dPointArray_GetTightBoundingBox(m_cptr, arg1, 0, null);
    }

    /// <summary>
    /// Get list's tight bounding box.
    /// </summary>
    /// <param name="tight_bbox">in/out bounding volume</param>
    /// <param name="bGrowBox">
    /// true
    ///   If bbox is valid on input, then the returned bbox is the union of
    ///   the input bbox and eventual growth.
    /// false
    ///   If bbox is not valid on input, then the returned bbox is the bounding box
    ///   of the geometry.
    /// </param>
    /// <returns>True if successful.</returns>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe bool GetTightBoundingBox(ref OnBoundingBox tight_bbox, int bGrowBox)
    {
      ON_BoundingBox* arg1 = tight_bbox.m_ptr;
      return Module1.ON_3dPointArray_GetTightBoundingBox(m_cptr, arg1, bGrowBox, null);
    }

    /// <summary>
    /// Get list's tight bounding box.
    /// </summary>
    /// <param name="tight_bbox">in/out bounding volume</param>
    /// <param name="bGrowBox">
    /// true
    ///   If bbox is valid on input, then the returned bbox is the union of
    ///   the input bbox and eventual growth.
    /// false
    ///   If bbox is not valid on input, then the returned bbox is the bounding box
    ///   of the geometry.
    /// </param>
    /// <returns>True if successful.</returns>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe bool GetTightBoundingBox(ref OnBoundingBox tight_bbox, int bGrowBox, IOnXform xform)
    {
      ON_BoundingBox* arg1 = tight_bbox.m_ptr;
      OnXform arg3 = (OnXform)xform;
      // A null xform passes a null native transform.
      ON_Xform* arg2 = null;
      if (arg3 != null)
        arg2 = arg3.m_cptr;
      return Module1.ON_3dPointArray_GetTightBoundingBox(m_cptr, arg1, bGrowBox, arg2);
    }

    /// <summary>
    /// Transforms each vector using the supplied transformation matrix.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe bool Transform(IOnXform xform)
    {
      // A null mutable pointer means a read-only wrapper, so the change is refused with
      // ConstException instead of reaching native code.
      ON_3dPointArray* ptr = m_ptr;
      if (null != ptr)
      {
        // The cast throws InvalidCastException if xform is an IOnXform that is not an OnXform.
        ON_Xform* arg1 = ((OnXform)xform).m_cptr;
        return Module1.ON_3dPointArray_Transform(ptr, arg1);
      }
      else 
        throw new ConstException("On3dPointArray", "Transform");
    }

    /// <summary>
    /// Swaps coordinate i with coordinate j in every point; the native call checks the indices and
    /// reports the result.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe bool SwapCoordinates(int i, int j)
    {
      ON_3dPointArray* ptr = m_ptr;
      if (null != ptr)
        return Module1.ON_3dPointArray_SwapCoordinates(ptr, i, j);
      else 
        throw new ConstException("On3dPointArray", "SwapCoordinates");
    }

    /// <summary>
    /// Rotate points around a line.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe bool Rotate(double angle_in_radians, IOn3dVector axis_of_rotation, IOn3dPoint center_of_rotation)
    {
      ON_3dPointArray* ptr = m_ptr;
      if (null != ptr)
      {
        // Both casts throw if the arguments are not the concrete wrapper types.
        ON_3dVector* arg2 = ((On3dVector)axis_of_rotation).m_cptr;
        ON_3dPoint* arg3 = ((On3dPoint)center_of_rotation).constPointer;
        return Module1.ON_3dPointArray_Rotate(ptr, angle_in_radians, arg2, arg3);
      }
      else 
        throw new ConstException("On3dPointArray", "Rotate");
    }

    /// <summary>
    /// Rotate points around a line.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe bool Rotate(double sin_angle, double cos_angle, IOn3dVector axis_of_rotation, IOn3dPoint center_of_rotation)
    {
      ON_3dPointArray* ptr = m_ptr;
      if (null != ptr)
      {      
        ON_3dVector* arg3 = ((On3dVector)axis_of_rotation).m_cptr;
        ON_3dPoint* arg4 = ((On3dPoint)center_of_rotation).constPointer;
        // Takes a precomputed sine and cosine, which saves recomputing them when the angle is
        // already known as a sin/cos pair.
        return Module1.ON_3dPointArray_Rotate(ptr, sin_angle, cos_angle, arg3, arg4);
      }
      else 
        throw new ConstException("On3dPointArray", "Rotate");
    }

    /// <summary>
    ///  Move a geometric entity using the supplied displacement vector.
    /// </summary>
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    public unsafe bool Translate(IOn3dVector delta)
    {
      ON_3dPointArray* ptr = m_ptr;
      if (null != ptr)
      {
        ON_3dVector* arg1 = ((On3dVector)delta).m_cptr;
        return Module1.ON_3dPointArray_Translate(ptr, arg1);
      }
      else 
        throw new ConstException("On3dPointArray", "Translate");
    }

    /// <summary>
    /// Pointers are cleared before the base runs, and the finally block makes the base Dispose run
    /// even if clearing throws. On the finalizer path only the base runs.
    /// </summary>
    protected override void Dispose([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool disposing)
    {
      if (disposing)
      {
        try
        {
          ClearPointers();
        }
        finally
        {
          base.Dispose(disposing);
        }
      }
      else
      {
        base.Dispose(disposing);
      }

    }


    public unsafe OnBoundingBox BoundingBox()
    {
      OnBoundingBox rc = new OnBoundingBox();
      Module1.ON_3dPointArray_BoundingBox(m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe bool GetBBox(double[] boxmin, double[] boxmax)
    {
      return Module1.ON_3dPointArray_GetBBox(m_cptr, boxmin, boxmax);
    }

    public unsafe bool GetBBox(double[] boxmin, double[] boxmax, int bGrowBox)
    {
      return Module1.ON_3dPointArray_GetBBox(m_cptr, boxmin, boxmax, bGrowBox);
    }

    public unsafe bool GetClosestPoint(IOn3dPoint P, ref int closest_point_index)
    {
      return Module1.ON_3dPointArray_GetClosestPoint(m_cptr, P == null ? null : ((On3dPoint)P).constPointer, ref closest_point_index);
    }

    public unsafe bool GetClosestPoint(IOn3dPoint P, ref int closest_point_index, double maximum_distance)
    {
      return Module1.ON_3dPointArray_GetClosestPoint(m_cptr, P == null ? null : ((On3dPoint)P).constPointer, ref closest_point_index, maximum_distance);
    }
  }
}

/*
 * Wraps a native ON_ClippingRegion block and forwards visibility and transform queries to native
 * functions on Module1. The wrapper either owns the block or only views it. Two pointers drive
 * everything. m_cptr is used for every read and query. m_ptr is set only when writing is allowed,
 * so a null m_ptr makes the wrapper read-only and setters throw ConstException. m_bDoDelete
 * decides whether ReleaseCPointers frees the block, and a release always leaves both pointers
 * null. The transform and clip-plane wrappers handed out point into this block and receive this
 * object as their owner.
 */
using System;

namespace MIROZO.OpenNURBS
{
  #region class OnClippingRegion
  unsafe public class OnClippingRegion : IOnClippingRegion, IDisposable
  {
    /// <summary>
    /// Writable pointer, null whenever the wrapper is read-only; it is also the pointer a release
    /// frees.
    /// </summary>
    internal ON_ClippingRegion* m_ptr;
    /// <summary>
    /// Read pointer used by every getter and query. It equals m_ptr in writable wrappers and is the
    /// only pointer set in read-only views.
    /// </summary>
    internal ON_ClippingRegion* m_cptr;
    /// <summary>
    /// Owner passed in by the internal constructors or SetOwnerReference; in this class it is only
    /// stored, never read.
    /// </summary>
    internal object m_pOwnerObject;
    /// <summary>
    /// True only when this wrapper must free m_ptr; every release clears it, so the block is freed
    /// at most once.
    /// </summary>
    internal bool m_bDoDelete;

    #region Constructor(s)
    
    public OnClippingRegion()
    {
      m_bDoDelete = true;
      ON_ClippingRegion* ptr = null;
      // The raw block comes from Module1.@new and is then passed to MarshalHelp. If MarshalHelp
      // throws, f stays false and the finally block frees the raw allocation. Otherwise the
      // wrapper owns the result, because m_bDoDelete was already set.
      ON_ClippingRegion* tmp = (ON_ClippingRegion*) Module1.@new(0x288);
      {
        bool f = false;
        try
        {
          // A null allocation is not treated as an error: ptr stays null and the wrapper ends up
          // with both pointers null.
          ptr = (null != tmp) ? Module1.MarshalHelp(tmp) : (ON_ClippingRegion*) null;
          f = true;
        }
        finally
        {
          if (!f)
          {
            Module1.delete(tmp);
          }
        }
      }
      m_ptr = ptr;
      m_cptr = ptr;
    }
    
    /// <summary>
    /// Leaves both pointers null and m_bDoDelete false, so a derived class has to attach a block
    /// later through SetNativePointers.
    /// </summary>
    protected OnClippingRegion(ValueType s)
    {
      m_ptr = null;
      m_cptr = null;
    }
    
    #endregion

    #region internal constructors and methods

    /// <summary>
    /// Read-only view: only m_cptr is set, so getters work, setters throw ConstException, and a
    /// release never frees the block.
    /// </summary>
    internal OnClippingRegion(ON_ClippingRegion* ptr, object owner)
    {
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    internal OnClippingRegion(ON_ClippingRegion* ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal OnClippingRegion(ON_ClippingRegion* ptr, bool handleDelete, object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Afterwards a release still clears the pointers but no longer frees the block.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }

    /// <summary>
    /// Swaps both pointers without touching m_bDoDelete and without freeing the old block. A null
    /// ptr turns the wrapper read-only.
    /// </summary>
    internal void SetPointers(ON_ClippingRegion* cptr, ON_ClippingRegion* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    #endregion

    #region protected methods for setting the owner and deletion flag
    
    protected void SetDoDeleteFlag(bool on)
    {
      m_bDoDelete = on;
    }

    /// <summary>
    /// Attaches a block once only. It succeeds when both pointers are still null and ptr is
    /// nonzero; bConstOnly then sets m_cptr alone, giving a read-only wrapper. Any other call
    /// returns false and changes nothing.
    /// </summary>
    protected bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      if (m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
      {
        m_cptr = (ON_ClippingRegion*) ptr.ToPointer();
        if (!bConstOnly)
          m_ptr = (ON_ClippingRegion*) ptr.ToPointer();
        return true;
      }
      return false;
    }
    
    protected void SetOwnerReference(object owner)
    {
      m_pOwnerObject = owner;
    }
    
    #endregion

    #region property InternalPointer
    
    public IntPtr InternalPointer
    {
      get
      {
        // Returns the read pointer, so it is nonzero for read-only views too and zero after
        // Dispose.
        IntPtr rc = new System.IntPtr(m_cptr);
        return rc;
      }
    }
    
    #endregion
    
    #region ReleaseCPointers
    
    void ReleaseCPointers()
    {
      ON_ClippingRegion* p = m_ptr;
      // Frees only when a writable pointer exists, this wrapper owns it, and g_InShutDown is
      // false. Read-only views, non-owning wrappers and releases during shutdown just drop their
      // pointers.
      if (p != null && m_bDoDelete && !Module1.g_InShutDown)
      {
        Module1.delete(p);
      }
      // Resetting the flag and both pointers makes a second release do nothing.
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
      System.GC.SuppressFinalize(this);
    }
    
    /// <summary>
    /// Same release as ReleaseCPointers but without SuppressFinalize; Dispose(false) takes this
    /// path.
    /// </summary>
    void ReleaseCPointersFromDestructor()
    {
      ON_ClippingRegion* p = m_ptr;
      if (p != null && m_bDoDelete && !Module1.g_InShutDown)
      {
        Module1.delete(p);
      }
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
    }
    
    #endregion



    #region static OnClippingRegion WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    
    /// <summary>
    /// A zero pointer gives null; with isConst the doDelete argument is ignored and the
    /// wrapper never deletes.
    /// </summary>
    public static OnClippingRegion WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
      {
        // The const constructor leaves m_ptr null, so this wrapper is read-only.
        return new OnClippingRegion((ON_ClippingRegion*) ptr.ToPointer(), owner);
      }
      else
      {
        return new OnClippingRegion((ON_ClippingRegion*) ptr.ToPointer(), doDelete, owner);
      }
    }
    
    #endregion
    #region static OnClippingRegion WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    
    public static OnClippingRegion WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
      {
        return new OnClippingRegion((ON_ClippingRegion*) ptr.ToPointer(), (object)null);
      }
      else
      {
        return new OnClippingRegion((ON_ClippingRegion*) ptr.ToPointer(), doDelete, (object)null);
      }
    }
    
    #endregion

    #region Props and Functions
    
    /// <summary>
    /// The interface view of the transform is always built from m_cptr with the read-only
    /// constructor, even when this wrapper is writable.
    /// </summary>
    IOnXform IOnClippingRegion.m_xform
    {
      get {
        return new OnXform((ON_Xform*) (m_cptr + 0x00), this);
      }
    }
    
    public OnXform m_xform
    {
      get {
        ON_ClippingRegion* ptr = m_ptr;
        // Returns a writable, non-owning OnXform when m_ptr is set and a read-only one otherwise.
        // Either way it points at the start of this block.
        return (ptr == null) ? new OnXform((ON_Xform*) (m_cptr + 0x00), this) : new OnXform((ON_Xform*) (ptr + 0x00), false, this);
      }
    }
    
    public int m_clip_plane_count
    {
      get {
        // The count is a raw int 0x80 bytes into the block; the setter writes the same slot
        // through m_ptr.
        return *(int*) ((byte*) m_cptr + 0x80);
      }
      set {
        ON_ClippingRegion* ptr = m_ptr;
        if (ptr == null)
          throw new ConstException("OnClippingRegion", "property_m_clip_plane_count");
        *(int*) ((byte*) ptr + 0x80) = value;
      }
    }
    
    IOnPlaneEquation IOnClippingRegion.this[int index]
    {
      get {
        // The cast to uint covers both bounds in one test. Index -1 becomes 4294967295 and is
        // rejected, so only 0 through 15 pass.
        if (!((uint) index > 15))
        {
          ON_ClippingRegion* ptr = m_cptr;
          // Planes are 0x20 bytes apart starting at offset 0x88, so index 2 resolves to 0x88 +
          // 0x40 = 0xC8 bytes into the block.
          return new OnPlaneEquation((ON_PlaneEquation*) ((byte*) ptr + (index * 0x20) + 0x88), this);
        }
        else
        {
          throw new System.IndexOutOfRangeException();
        }
      }
    }
    
    /// <summary>
    /// IndexerName exposes this indexer to other .NET languages as m_clip_plane; C# still uses
    /// this[index].
    /// </summary>
    [System.Runtime.CompilerServices.IndexerNameAttribute("m_clip_plane")]
    public OnPlaneEquation this[int index]
    {
      get {
        if (!((uint) index > 15))
        {
          // As with m_xform, the returned plane points into this block and is writable only when
          // this wrapper is.
          ON_ClippingRegion* ptr = m_ptr;
          if (ptr == null)
            return new OnPlaneEquation((ON_PlaneEquation*) ((byte*) m_cptr + (index * 0x20) + 0x88), this);
          return new OnPlaneEquation((ON_PlaneEquation*) ((byte*) ptr + (index * 0x20) + 0x88), false, this);
        }
        else
        {
          throw new System.IndexOutOfRangeException();
        }
      }
    }
    
    #region InViewFrustum

    public int InViewFrustum(IArrayOn4dPoint p)
    {
      // The argument must be the concrete ArrayOn4dPoint, or the cast throws InvalidCastException.
      // The int stored 4 bytes into the native array is turned into an element pointer by
      // Handles.Ptr, and Count supplies the length.
      ArrayOn4dPoint a0 = (ArrayOn4dPoint) p;
      int a1 = a0.Count();
      ON_4dPoint* a2 = Handles.Ptr<ON_4dPoint>(*(int*)((byte*) a0.m_cptr + 0x04));
      // The native integer result is returned unchanged. The 3d and 3f overloads below follow the
      // same steps.
      return Module1.ClippingRegionInViewFrustum(m_cptr, a1, a2);
    }

    public int InViewFrustum(IArrayOn3dPoint p)
    {
      ArrayOn3dPoint a0 = (ArrayOn3dPoint) p;
      int a1 = a0.Count();
      ON_3dPoint* a2 = Handles.Ptr<ON_3dPoint>(*(int*)((byte*) a0.m_cptr + 0x04));
      return Module1.ClippingRegionInViewFrustum(m_cptr, a1, a2);
    }

    public int InViewFrustum(IArrayOn3fPoint p)
    {
      ArrayOn3fPoint a0 = (ArrayOn3fPoint) p;
      int a1 = a0.Count();
      ON_3fPoint* a2 = Handles.Ptr<ON_3fPoint>(*(int*)((byte*) a0.m_cptr + 0x04));
      return Module1.ClippingRegionInViewFrustum(m_cptr, a1, a2);
    }

    public int InViewFrustum(IOnBoundingBox bbox)
    {
      // Bounding boxes and points are passed through their read pointers, so read-only argument
      // wrappers are accepted.
      ON_BoundingBox* a0 = ((OnBoundingBox) bbox).m_cptr;
      return Module1.ClippingRegionInViewFrustum(m_cptr, a0);
    }

    public int InViewFrustum(IOn3dPoint P)
    {
      ON_3dPoint* a0 = ((On3dPoint) P).constPointer;
      // The point is dereferenced and passed to the native call by value.
      return Module1.ClippingRegionInViewFrustum(m_cptr, *a0);
    }
    
    #endregion

    #region InClipPlaneRegion

    /// <summary>
    /// Same marshalling as InViewFrustum, routed to the clip-plane test.
    /// </summary>
    public int InClipPlaneRegion(IArrayOn4dPoint p)
    {
      ArrayOn4dPoint a0 = (ArrayOn4dPoint) p;
      int a1 = a0.Count();
      ON_4dPoint* a2 = Handles.Ptr<ON_4dPoint>(*(int*)((byte*) a0.m_cptr + 0x04));
      return Module1.ClippingRegionInClipPlaneRegion(m_cptr, a1, a2);
    }

    public int InClipPlaneRegion(IArrayOn3dPoint p)
    {
      ArrayOn3dPoint a0 = (ArrayOn3dPoint) p;
      int a1 = a0.Count();
      ON_3dPoint* a2 = Handles.Ptr<ON_3dPoint>(*(int*)((byte*) a0.m_cptr + 0x04));
      return Module1.ClippingRegionInClipPlaneRegion(m_cptr, a1, a2);
    }

    public int InClipPlaneRegion(IArrayOn3fPoint p)
    {
      ArrayOn3fPoint a0 = (ArrayOn3fPoint) p;
      int a1 = a0.Count();
      ON_3fPoint* a2 = Handles.Ptr<ON_3fPoint>(*(int*)((byte*) a0.m_cptr + 0x04));
      return Module1.ClippingRegionInClipPlaneRegion(m_cptr, a1, a2);
    }

    public int InClipPlaneRegion(IOnBoundingBox bbox)
    {
      ON_BoundingBox* a0 = ((OnBoundingBox) bbox).m_cptr;
      return Module1.ClippingRegionInClipPlaneRegion(m_cptr, a0);
    }

    public int InClipPlaneRegion(IOn3dPoint P)
    {
      ON_3dPoint* a0 = ((On3dPoint) P).constPointer;
      return Module1.ClippingRegionInClipPlaneRegion(m_cptr, *a0);
    }
    
    #endregion
    
    #region IsVisible

    /// <summary>
    /// Same marshalling again, routed to ClippingRegionIsVisible.
    /// </summary>
    public int IsVisible(IArrayOn4dPoint p)
    {
      ArrayOn4dPoint a0 = (ArrayOn4dPoint) p;
      int a1 = a0.Count();
      ON_4dPoint* a2 = Handles.Ptr<ON_4dPoint>(*(int*)((byte*) a0.m_cptr + 0x04));
      return Module1.ClippingRegionIsVisible(m_cptr, a1, a2);
    }

    public int IsVisible(IArrayOn3dPoint p)
    {
      ArrayOn3dPoint a0 = (ArrayOn3dPoint) p;
      int a1 = a0.Count();
      ON_3dPoint* a2 = Handles.Ptr<ON_3dPoint>(*(int*)((byte*) a0.m_cptr + 0x04));
      return Module1.ClippingRegionIsVisible(m_cptr, a1, a2);
    }

    public int IsVisible(IArrayOn3fPoint p)
    {
      ArrayOn3fPoint a0 = (ArrayOn3fPoint) p;
      int a1 = a0.Count();
      ON_3fPoint* a2 = Handles.Ptr<ON_3fPoint>(*(int*)((byte*) a0.m_cptr + 0x04));
      return Module1.ClippingRegionIsVisible(m_cptr, a1, a2);
    }

    public int IsVisible(IOnBoundingBox bbox)
    {
      ON_BoundingBox* a0 = ((OnBoundingBox) bbox).m_cptr;
      return Module1.ClippingRegionIsVisible(m_cptr, a0);
    }

    public int IsVisible(IOn3dPoint P)
    {
      ON_3dPoint* a0 = ((On3dPoint) P).constPointer;
      return Module1.ClippingRegionIsVisible(m_cptr, *a0);
    }
    
    #endregion

    #region TransformPoint

    public uint TransformPoint(IOn3fPoint P, ref On3dPoint Q)
    {
      ON_3fPoint* a0 = ((On3fPoint) P).constPointer;
      // The result is written through Q's writable pointer into the caller's object; Q is taken by
      // ref but never reassigned.
      ON_3dPoint* a1 = Q.m_ptr;
      return Module1.ClippingRegionTransformPoint(m_cptr, a0, a1);
    }

    public uint TransformPoint(IOn3dPoint P, ref On3dPoint Q)
    {
      ON_3dPoint* a0 = ((On3dPoint) P).constPointer;
      ON_3dPoint* a1 = Q.m_ptr;
      return Module1.ClippingRegionTransformPoint(m_cptr, a0, a1);
    }

    public uint TransformPoint(IOn4dPoint P, ref On4dPoint Q)
    {
      ON_4dPoint* a0 = ((On4dPoint) P).m_cptr;
      ON_4dPoint* a1 = Q.m_ptr;
      return Module1.ClippingRegionTransformPoint(m_cptr, a0, a1);
    }
    
    #endregion

    #endregion

    #region delete, Dispose(bool)

    /// <summary>
    /// true comes from Dispose, which also suppresses finalization; false releases without
    /// suppressing it.
    /// </summary>
    protected virtual void Dispose(bool a)
    {
      if (a)
      {
        ReleaseCPointers();
      }
      else
      {
        ReleaseCPointersFromDestructor();
      }
    }
    
    public void Dispose()
    {
      Dispose(true);
      System.GC.SuppressFinalize(this);
    }
    
    #endregion

    public unsafe bool GetLineClipPlaneParamters(IOn4dPoint P0, IOn4dPoint P1, ref double t0, ref double t1)
    {
      // A null P0 or P1 reaches the native call as a null pointer. t0 and t1 are passed by
      // reference, and the bool comes straight from the native call.
      return Module1.ON_ClippingRegion_GetLineClipPlaneParamters(m_cptr, P0 == null ? null : ((On4dPoint)P0).m_cptr, P1 == null ? null : ((On4dPoint)P1).m_cptr, ref t0, ref t1);
    }
  }
  #endregion
}

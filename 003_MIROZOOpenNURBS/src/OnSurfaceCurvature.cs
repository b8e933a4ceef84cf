/*
 * Wraps a native ON_SurfaceCurvature behind a read pointer and a writable pointer. The getters and
 * the curvature queries read m_cptr, while the PrincipalCurvature setters write m_ptr and throw
 * ConstException when it is null. No constructor here allocates memory, so instances come from
 * WrapNativePointer or internal code that wraps an existing pointer. Dispose frees through m_ptr
 * only when the delete flag is set and the module is not shutting down, then nulls both pointers.
 */
using System;

using MIROZO.OpenNURBS;

namespace MIROZO.OpenNURBS
{
  public class OnSurfaceCurvature : IOnSurfaceCurvature, IDisposable
  {
    /// <summary>
    /// Null for read-only wraps, so the setters throw and disposal frees nothing.
    /// </summary>
    internal unsafe ON_SurfaceCurvature* m_ptr;
    internal unsafe ON_SurfaceCurvature* m_cptr;
    /// <summary>
    /// Stored only to keep the owning object reachable while this wrapper points into its memory.
    /// </summary>
    internal object m_pOwnerObject;
    internal bool m_bDoDelete;


    /// <summary>
    /// Leaves both pointers null so SetNativePointers, which accepts a pointer only while both are
    /// null, can attach memory later.
    /// </summary>
    protected unsafe OnSurfaceCurvature(ValueType s)
    {
      m_ptr = default(ON_SurfaceCurvature*);
      m_cptr = default(ON_SurfaceCurvature*);
    }

    /// <summary>
    /// Read-only wrap: m_ptr stays null and m_bDoDelete false, while owner stays reachable.
    /// </summary>
    internal unsafe OnSurfaceCurvature(ON_SurfaceCurvature* ptr, object owner)
    {
      m_cptr = ptr;
      m_ptr = default(ON_SurfaceCurvature*);
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    internal unsafe OnSurfaceCurvature(ON_SurfaceCurvature* ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal unsafe OnSurfaceCurvature(ON_SurfaceCurvature* ptr, bool handleDelete, object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Stops disposal from freeing the memory while keeping both pointers usable.
    /// </summary>
    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }

    /// <summary>
    /// Replaces both pointers without touching the delete flag or owner; a null ptr makes the
    /// wrapper read-only.
    /// </summary>
    internal unsafe void SetPointers(ON_SurfaceCurvature* cptr, ON_SurfaceCurvature* ptr)
    {
      m_cptr = cptr;
      m_ptr = ptr;
    }

    protected void SetDoDeleteFlag( bool on )
    {
      m_bDoDelete = on;
    }

    /// <summary>
    /// Attaches only once, when both pointers are null and ptr is nonzero; with bConstOnly the
    /// wrapper stays read-only.
    /// </summary>
    protected unsafe bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      if ((null == m_cptr) && (null == m_ptr) && (ptr != IntPtr.Zero))
      {
        m_cptr = (ON_SurfaceCurvature*)ptr.ToPointer();
        if (false == bConstOnly) m_ptr = (ON_SurfaceCurvature*)ptr.ToPointer();
				return true;
      }
      return false;
    }

    protected void SetOwnerReference( object owner )
    {
      m_pOwnerObject = owner;
    }

    /// <summary>
    /// Returns the read pointer, so it is nonzero for read-only wraps and zero after disposal.
    /// </summary>
    public unsafe IntPtr InternalPointer
    {
      get
      {
        IntPtr ptr = new IntPtr(m_cptr);
        return ptr;
      }
    }

    /// <summary>
    /// The delete is skipped for read-only wraps, when m_bDoDelete is false, and during module
    /// shutdown; both pointers are nulled regardless.
    /// </summary>
    private unsafe void DisposeNative()
    {
      ON_SurfaceCurvature* raw_ = m_ptr;
      {
        if ((null != raw_) && m_bDoDelete && !Module1.g_InShutDown)
          Module1.delete(raw_);
      }
      m_bDoDelete = false;
      m_ptr = default(ON_SurfaceCurvature*);
      m_cptr = default(ON_SurfaceCurvature*);
      GC.SuppressFinalize(this);
    }

    private unsafe void FinalizeNative()
    {
      ON_SurfaceCurvature* raw_ = m_ptr;
      {
        if ((null != raw_) && m_bDoDelete && !Module1.g_InShutDown)
          Module1.delete(raw_);
      }
      m_bDoDelete = false;
      m_ptr = default(ON_SurfaceCurvature*);
      m_cptr = default(ON_SurfaceCurvature*);
    }

    /// <summary>
    /// A const wrap ignores doDelete, so a read-only wrapper never frees the memory.
    /// </summary>
    public static unsafe OnSurfaceCurvature WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if( ptr == IntPtr.Zero )
        return null;

      if (true == isConst)
      {
        return new OnSurfaceCurvature((ON_SurfaceCurvature*)ptr.ToPointer(), owner);
      }
      return new OnSurfaceCurvature((ON_SurfaceCurvature*)ptr.ToPointer(), doDelete, owner);
    }

    public static unsafe OnSurfaceCurvature WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if( ptr == IntPtr.Zero )
        return null;

      if (true == isConst)
      {
        return new OnSurfaceCurvature((ON_SurfaceCurvature*)ptr.ToPointer(), null);
      }
      return new OnSurfaceCurvature((ON_SurfaceCurvature*)ptr.ToPointer(), doDelete, null);
    }
#region property accessors
    /// <summary>
    /// Reads through m_cptr; the setter writes through m_ptr and throws ConstException on a
    /// read-only wrap.
    /// </summary>
    public unsafe double PrincipalCurvature1
    {
      get { return m_cptr->k1; }
      set
      {
        ON_SurfaceCurvature* raw = m_ptr;
        if (null == raw)
          throw new ConstException("OnSurfaceCurvature", "property_k1");

        raw->k1 = value;
      }
    }

    public unsafe double PrincipalCurvature2
    {
      get { return m_cptr->k2; }
      set
      {
        ON_SurfaceCurvature* raw = m_ptr;
        if (null == raw)
          throw new ConstException("OnSurfaceCurvature", "property_k2");

        raw->k2 = value;
      }
    }

#endregion

#region methods
    /// <summary>
    /// These queries are computed natively from the read pointer, so they also work on read-only
    /// wraps.
    /// </summary>
    public unsafe double GaussianCurvature()
    {
      return Module1.ON_SurfaceCurvature_GaussianCurvature(m_cptr);
    }

    public unsafe double MeanCurvature()
    {
      return Module1.ON_SurfaceCurvature_MeanCurvature(m_cptr);
    }

    public unsafe double MinimumRadius()
    {
      return Module1.ON_SurfaceCurvature_MinimumRadius(m_cptr);
    }

    public unsafe double MaximumRadius()
    {
      return Module1.ON_SurfaceCurvature_MaximumRadius(m_cptr);
    }

    /// <summary>
    /// With disposing true, DisposeNative also suppresses finalization; with false, only
    /// FinalizeNative runs.
    /// </summary>
    protected virtual void Dispose(bool disposing)
    {
      if (disposing)
      {
        DisposeNative();
        return;
      }
      FinalizeNative();
    }

    public void Dispose()
    {
      this.Dispose(true);
      GC.SuppressFinalize(this);
    }
#endregion
  }
}

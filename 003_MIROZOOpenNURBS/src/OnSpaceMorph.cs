/*
 * Wraps a native space-morph object, owned or viewed, and forwards to Module1 functions its
 * tolerance, quick-preview and preserve-structure settings and its point, vector, derivative and
 * identity queries. The public constructor allocates a CNativeSpaceMorph, passes this wrapper into
 * MarshalHelp, and keeps the result as an ON_SpaceMorph pointer. Getters and queries use m_cptr.
 * Setters need m_ptr and throw ConstException in read-only views. An owned block is freed at most
 * once, and every release leaves both pointers null.
 */
using System;

namespace MIROZO.OpenNURBS
{
  #region class OnSpaceMorph
  unsafe public partial class OnSpaceMorph : IOnSpaceMorph, IDisposable
  {
    internal ON_SpaceMorph* m_ptr;
    internal ON_SpaceMorph* m_cptr;
    internal object m_pOwnerObject;
    internal bool m_bDoDelete;

    #region Constructor(s)
    
    public OnSpaceMorph()
    {
      m_bDoDelete = true;
      ON_SpaceMorph* ptr = null;
      // MarshalHelp receives this wrapper as well as the raw block. f is set on both branches, so
      // the finally block frees the raw allocation only when MarshalHelp throws.
      CNativeSpaceMorph* tmp_0 = (CNativeSpaceMorph*) Module1.@new(0x20);
      {
        bool f = false;
        try
        {
          CNativeSpaceMorph* tmp = null;
          if (tmp_0 != null)
          {
            tmp = Module1.MarshalHelp(tmp_0, this);
            f = true;
          }
          else
          {
            tmp = (CNativeSpaceMorph*) null;
            f = true;
          }
          // The CNativeSpaceMorph pointer is kept as ON_SpaceMorph*, the type every Module1 call
          // in this class takes.
          ptr = (ON_SpaceMorph*) tmp;
        }
        finally
        {
          if (!f)
          {
            Module1.delete(tmp_0);
          }
        }
      }
      m_ptr = ptr;
      m_cptr = ptr;
    }
    
    /// <summary>
    /// Leaves both pointers null for a derived class to fill through SetNativePointers.
    /// </summary>
    protected OnSpaceMorph(ValueType s)
    {
      m_ptr = null;
      m_cptr = null;
    }
    
    #endregion

    #region internal constructors and methods

    /// <summary>
    /// Read-only, non-owning view: m_ptr stays null, so every setter throws.
    /// </summary>
    internal OnSpaceMorph(ON_SpaceMorph* ptr, object owner)
    {
      m_cptr = ptr;
      m_ptr = null;
      m_bDoDelete = false;
      m_pOwnerObject = owner;
    }

    internal OnSpaceMorph(ON_SpaceMorph* ptr, bool handleDelete)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = null;
    }

    internal OnSpaceMorph(ON_SpaceMorph* ptr, bool handleDelete, object owner)
    {
      m_bDoDelete = handleDelete;
      m_ptr = ptr;
      m_cptr = ptr;
      m_pOwnerObject = owner;
    }

    internal virtual void ReleaseOwnership()
    {
      m_bDoDelete = false;
    }

    internal void SetPointers(ON_SpaceMorph* cptr, ON_SpaceMorph* ptr)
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
    /// Works only once, while both pointers are null and ptr is nonzero. bConstOnly keeps the
    /// result read-only.
    /// </summary>
    protected bool SetNativePointers(IntPtr ptr, bool bConstOnly)
    {
      if (m_cptr == null && m_ptr == null && ptr != IntPtr.Zero)
      {
        m_cptr = (ON_SpaceMorph*) ptr.ToPointer();
        if (!bConstOnly)
          m_ptr = (ON_SpaceMorph*) ptr.ToPointer();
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
        IntPtr rc = new System.IntPtr(m_cptr);
        return rc;
      }
    }
    
    #endregion

    #region static OnSpaceMorph WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    
    /// <summary>
    /// Zero gives null; with isConst the doDelete argument is ignored.
    /// </summary>
    public static OnSpaceMorph WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
      {
        // The const constructor sets only m_cptr, so the wrapper never frees ptr.
        return new OnSpaceMorph((ON_SpaceMorph*) ptr.ToPointer(), owner);
      }
      else
      {
        return new OnSpaceMorph((ON_SpaceMorph*) ptr.ToPointer(), doDelete, owner);
      }
    }
    
    #endregion
    #region static OnSpaceMorph WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    
    public static OnSpaceMorph WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete)
    {
      if (ptr == IntPtr.Zero)
        return null;
      if (isConst)
      {
        return new OnSpaceMorph((ON_SpaceMorph*) ptr.ToPointer(), (object)null);
      }
      else
      {
        return new OnSpaceMorph((ON_SpaceMorph*) ptr.ToPointer(), doDelete, (object)null);
      }
    }
    
    #endregion

    #region Props and Functions
    
    #region Tolerance
    
    public double Tolerance()
    {
      return Module1.SpaceMorphTolerance(m_cptr);
    }
    
    #endregion

    #region SetTolerance
    
    public void SetTolerance(double tolerance)
    {
      // Each setter checks m_ptr first; read-only views throw ConstException, while the matching
      // getters read through m_cptr.
      ON_SpaceMorph* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnSpaceMorph", "SetTolerance");
      Module1.SpaceMorphSetTolerance(ptr, tolerance);
    }
    
    #endregion

    #region QuickPreview
    
    public bool QuickPreview()
    {
      return Module1.SpaceMorphQuickPreview(m_cptr);
    }
    
    #endregion

    #region SetQuickPreview
    
    public void SetQuickPreview(bool bQuickPreview)
    {
      ON_SpaceMorph* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnSpaceMorph", "SetQuickPreview");
      Module1.SpaceMorphSetQuickPreview(ptr, bQuickPreview);
    }
    
    #endregion

    #region PreserveStructure
    
    public bool PreserveStructure()
    {
      return Module1.SpaceMorphPreserveStructure(m_cptr);
    }
    
    #endregion

    #region SetPreserveStructure
    
    public void SetPreserveStructure(bool bPreserveStructure)
    {
      ON_SpaceMorph* ptr = m_ptr;
      if (ptr == null)
        throw new ConstException("OnSpaceMorph", "SetPreserveStructure");
      Module1.SpaceMorphSetPreserveStructure(ptr, bPreserveStructure);
    }
    
    #endregion

    #endregion

    #region delete, Dispose(bool)

    /// <summary>
    /// Reuses the non-disposing release and only adds SuppressFinalize.
    /// </summary>
    private void ReleaseCPointers()
    {
      ReleaseCPointersFromDestructor();
      GC.SuppressFinalize(this);
    }

    private unsafe void ReleaseCPointersFromDestructor()
    {
      ON_SpaceMorph* ptr = m_ptr;
      // Frees only an owned, writable pointer outside shutdown. It then clears the flag and both
      // pointers, so a second call does nothing.
      if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
      {
        Module1.delete(ptr);
      }
      m_bDoDelete = false;
      m_ptr = null;
      m_cptr = null;
    }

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

    public unsafe On4dPoint MorphPoint(IOn4dPoint point)
    {
      // A fresh On4dPoint receives the result through its writable pointer. A null input reaches
      // the native call as a null pointer.
      On4dPoint rc = new On4dPoint();
      Module1.ON_SpaceMorph_MorphPoint(m_cptr, point == null ? null : ((On4dPoint)point).m_cptr, rc.m_ptr);
      return rc;
    }

    public unsafe On3dPoint MorphPoint(IOn3dPoint point)
    {
      On3dPoint rc = new On3dPoint();
      // Same as the 4d overload, but P is read through constPointer.
      Module1.ON_SpaceMorph_MorphPoint(m_cptr, point == null ? null : ((On3dPoint)point).constPointer, rc.m_ptr);
      return rc;
    }

    public unsafe bool Ev1Der(IOn3dPoint rst, ref On3dPoint xyz, ref On3dVector Dr, ref On3dVector Ds, ref On3dVector Dt)
    {
      // The morphed point and the three derivative vectors are written through the writable
      // pointers of the caller's objects; the ref parameters themselves are not reassigned.
      return Module1.ON_SpaceMorph_Ev1Der(m_cptr, rst == null ? null : ((On3dPoint)rst).constPointer, xyz.m_ptr, Dr.m_ptr, Ds.m_ptr, Dt.m_ptr);
    }

    public unsafe bool IsIdentity(IOnBoundingBox bbox)
    {
      // A null bbox is passed on as a null native pointer, and the bool comes straight from the
      // native call.
      return Module1.ON_SpaceMorph_IsIdentity(m_cptr, bbox == null ? null : ((OnBoundingBox)bbox).m_cptr);
    }

    public unsafe On3dVector MorphVector(IOn3dPoint tail_point, IOn3dVector vector)
    {
      On3dVector rc = new On3dVector();
      // Either argument may be null and is then passed as a null pointer. The result goes into a
      // new On3dVector.
      Module1.ON_SpaceMorph_MorphVector(m_cptr, tail_point == null ? null : ((On3dPoint)tail_point).constPointer, vector == null ? null : ((On3dVector)vector).m_cptr, rc.m_ptr);
      return rc;
    }
  }
  #endregion
}
